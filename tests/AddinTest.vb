' Each test starts from a clean config folder, loads the add-in into the host stand-in the way the
' host program does, and unloads it and removes the folder afterwards.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public MustInherit Class AddinTest
    Implements IDisposable

    Public Shared ReadOnly ConfigDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "drareMex", "AdvancedDrawingResizer")

    Protected App As Inventor.Application
    Protected Addin As AdvancedDrawingResizer

    Public Sub New()
        DeleteConfigRoot()
    End Sub

    Private Shared Sub DeleteConfigRoot()
        If Directory.Exists(Path.GetDirectoryName(ConfigDir)) Then Directory.Delete(Path.GetDirectoryName(ConfigDir), True)
    End Sub

    Protected Sub Load(ByVal ParamArray sheetNames As String())
        App = Host.CreateApplication(sheetNames)
        Addin = New AdvancedDrawingResizer()
        Addin.Activate(New Inventor.ApplicationAddInSite With {.Application = App}, True)
    End Sub

    ''' <summary>Unloads the add-in. Releasing the stand-in's button definition, which is no COM object, throws at the end.</summary>
    Protected Sub Unload()
        Assert.Throws(Of ArgumentException)(Sub() Addin.Deactivate())
        Addin = Nothing
    End Sub

    Protected Shared Sub WriteConfigFile(ByVal name As String, ByVal text As String)
        Directory.CreateDirectory(ConfigDir)
        File.WriteAllText(Path.Combine(ConfigDir, name), text)
    End Sub

    Protected Function PanelButtons() As Inventor.CommandControls
        Return App.UserInterfaceManager.Ribbons("Drawing").RibbonTabs("id_TabPlaceViews").RibbonPanels("id_PanelD_PlaceViewsModify").CommandControls
    End Function

    ''' <summary>
    ''' Runs the action. Each other window that opens meanwhile is handed to answer once; each
    ''' message box is closed with messageResult. Returns how many message boxes were shown.
    ''' </summary>
    Protected Shared Function RunModal(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing, Optional ByVal messageResult As DialogResult = DialogResult.OK) As Integer
        Dim messages As Integer = 0
        Dim answered As New List(Of Form)
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       For Each openForm As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                           If openForm.GetType().Name = "MessageBoxForm" Then
                                               messages += 1
                                               openForm.DialogResult = messageResult
                                           ElseIf openForm.Modal And Not answered.Contains(openForm) Then
                                               answered.Add(openForm)
                                               answer(openForm)
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            action()
        End Using
        Return messages
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Addin IsNot Nothing Then Unload()
        For Each openForm As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
            openForm.Dispose()
        Next
        DeleteConfigRoot()
    End Sub

End Class
