Imports Inventor

''' <summary>
''' What the add-in's classes share: the host application, the add-in's class id, its ribbon panel
''' and the buttons it has created.
''' </summary>
Public Class AddinGlobal

    Public Shared InventorApp As Inventor.Application

    Public Shared ClassId As String

    Public Shared RibbonPanel As RibbonPanel

    Public Shared RibbonPanelId As String

    Public Shared ButtonList As New List(Of InventorButton)

    ''' <summary>
    ''' Reads the class id from the Guid attribute of the add-in's type, in braces.
    ''' </summary>
    Public Shared Function GetAddinClassId(ByVal addinType As Type) As String
        Dim guidAttribute As System.Runtime.InteropServices.GuidAttribute = CType(Attribute.GetCustomAttribute(addinType, GetType(System.Runtime.InteropServices.GuidAttribute)), System.Runtime.InteropServices.GuidAttribute)
        ClassId = "{" & guidAttribute.Value & "}"
        Return ClassId
    End Function

End Class
