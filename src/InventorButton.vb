Imports Inventor

''' <summary>
''' A button of the add-in: it creates its button definition in the host, and runs Execute when
''' the host fires that definition.
''' </summary>
Public Class InventorButton

    Public ButtonDef As ButtonDefinition

    Public Execute As Action

    Public DisplayBigIcon As Boolean
    Public DisplayText As Boolean
    Public InsertBeforeTarget As Boolean

    Public Sub New(ByVal displayName As String, ByVal internalName As String, ByVal description As String, ByVal tooltip As String, _
                   ByVal standardIcon As Icon, ByVal largeIcon As Icon, _
                   ByVal commandType As CommandTypesEnum, ByVal buttonDisplay As ButtonDisplayEnum)
        ' The icons are handed on as they are: there is no conversion to a COM picture here.
        ButtonDef = AddinGlobal.InventorApp.CommandManager.ControlDefinitions.AddButtonDefinition(displayName, internalName, commandType, AddinGlobal.ClassId, _
                                                                                              description, tooltip, standardIcon, largeIcon, buttonDisplay)
        AddHandler ButtonDef.OnExecute, AddressOf ButtonDef_OnExecute
        AddinGlobal.ButtonList.Add(Me)
    End Sub

    Public Sub SetBehavior(ByVal displayBigIcon As Boolean, ByVal displayText As Boolean, ByVal insertBeforeTarget As Boolean)
        Me.DisplayBigIcon = displayBigIcon
        Me.DisplayText = displayText
        Me.InsertBeforeTarget = insertBeforeTarget
    End Sub

    Private Sub ButtonDef_OnExecute()
        Execute.Invoke()
    End Sub

End Class
