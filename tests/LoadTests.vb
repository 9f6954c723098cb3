''' <summary>
''' Checks what a load and an unload leave in the shared global_var state: the five default format
''' rows and welcome flag on a first load, the welcome screen, and the panel button with its enabled
''' state. The later-load test carries the panel's kept control names from one session into a new
''' application, as the host program does across starts.
''' </summary>
Public Class LoadTests
    Inherits AddinTest

    <Fact>
    Public Sub FirstLoadWritesTheDefaultsShowsTheWelcomeScreenAndPlacesTheButton()
        Load("Blatt1")

        ' Column 1 of configArray holds each row's format name, in the order the defaults are
        ' written.
        Assert.Equal({"A4-landscape", "A3-landscape", "A3-portrait", "A0-landscape", "Custom"}, Enumerable.Range(0, 5).Select(Function(row) global_var.configArray(row, 1)))
        Assert.Equal("250", global_var.configArray(4, 2))
        Assert.Equal("True", File.ReadAllText(Path.Combine(ConfigDir, "show_welcome.conf")).Trim())
        Assert.True(global_var.splashScreenInstance.Visible)
        ' Single fails unless exactly one control sits on the panel, and Same requires it to be
        ' this button's own definition object.
        Assert.Same(global_var.button1.ButtonDef, Host.PanelButtons(App).Single())
        Assert.True(global_var.button1.ButtonDef.Enabled)
    End Sub

    <Fact>
    Public Sub BrokenShowWelcomeConfGivesTheErrorAndDisablesTheButton()
        ' A value that is neither True nor False is expected to make the read in Activate fail;
        ' RunModal closes the resulting message box and returns its text.
        WriteConfigFile("show_welcome.conf", "vielleicht")

        Assert.Equal({My.Resources.error1 & vbCrLf & My.Resources.error2}, RunModal(Sub() Load("Blatt1")))
        Assert.True(global_var.readConfFailed)
        Assert.False(global_var.button1.ButtonDef.Enabled)
        Assert.False(global_var.splashScreenInstance.Visible)
    End Sub

    <Fact>
    Public Sub ALaterLoadReadsTheConfigShowsTheWelcomeScreenAndTheKeptControlOpensTheDialog()
        Load("Blatt1")
        ' Taken before Unload, as the host program writes its kept controls before Deactivate.
        Dim keptControls As String() = Host.KeptControls(App)
        Unload()

        ' A fresh application with a different sheet name, so the listed sheet can only come from
        ' this session's drawing.
        App = Host.CreateApplication({"Blatt2"})
        Addin = Host.LoadAddin(App, keptControls)
        Dim listed As String() = Nothing
        ' The dialog is modal, so it is read inside the answer, which RunModal posts once the
        ' dialog is open; closing it lets Execute return.
        RunModal(Sub() Host.PanelButtons(App).Single().Execute(), Sub(form)
                                                                      Dim dialog As formatDialog = CType(form, formatDialog)
                                                                      listed = dialog.listFormats.Items.Cast(Of ListViewItem).Select(Function(item) item.Text.Trim()).Concat(dialog.listSheets.Items.Cast(Of String)).ToArray()
                                                                      dialog.Close()
                                                                  End Sub)

        ' The five format rows written by the first session are read back from the config,
        ' followed by this drawing's one sheet.
        Assert.Equal({"A4-landscape", "A3-landscape", "A3-portrait", "A0-landscape", "Custom", "Blatt2"}, listed)
        Assert.True(global_var.splashScreenInstance.Visible)
    End Sub

    <Fact>
    Public Sub UnloadResetsTheSharedState()
        Load("Blatt1")
        Dim welcome As welcomeScreen = global_var.splashScreenInstance
        Unload()

        ' Each shared field must be back at its starting value, because the tests load the add-in
        ' again in the same process, as WelcomeTests does three times in a row.
        Assert.False(global_var.config_written)
        Assert.False(global_var.showSplash)
        Assert.Equal("", global_var.defFilePath)
        Assert.Null(global_var.configArray(0, 1))
        Assert.True(welcome.IsDisposed)
        Assert.Null(global_var.button1)
    End Sub

End Class
