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
        Addin = Host.LoadAddin(App, Nothing)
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

    ''' <summary>
    ''' Runs the action. Each message box that opens meanwhile (Mono's MessageBoxForm) is closed with OK;
    ''' once none is open, each other modal window is handed to answer once. Returns the texts of the
    ''' message boxes.
    ''' </summary>
    Protected Shared Function RunModal(ByVal action As Action, Optional ByVal answer As Action(Of Form) = Nothing) As List(Of String)
        Dim messages As New List(Of String)
        Dim answered As New List(Of Form)
        Using timer As New Timer With {.Interval = 200}
            AddHandler timer.Tick, Sub()
                                       Dim openForms As List(Of Form) = System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                       Dim messageBoxes As List(Of Form) = openForms.Where(Function(openForm) openForm.GetType().Name = "MessageBoxForm").ToList()
                                       For Each messageBox As Form In messageBoxes.Except(answered)
                                           answered.Add(messageBox)
                                           messages.Add(CStr(messageBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(messageBox)))
                                           messageBox.DialogResult = DialogResult.OK
                                       Next
                                       If messageBoxes.Count > 0 Then Return
                                       For Each openForm As Form In openForms.Where(Function(candidate) candidate.Modal And Not answered.Contains(candidate))
                                           answered.Add(openForm)
                                           ' Answered outside the tick: the timer does not tick again while its handler runs.
                                           openForm.BeginInvoke(answer, openForm)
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
