''' <summary>
''' Checks the welcome screen: its show-at-start box rewrites show_welcome.conf, its delete button
''' removes the config folder, and its message tells a newly created config from a found one. A
''' written False keeps the screen hidden on the next load.
''' </summary>
Public Class WelcomeTests
    Inherits AddinTest

    <Fact>
    Public Sub TheShowAtStartBoxWritesTheFileAndDeleteRemovesTheConfigFolder()
        Load("Blatt1")
        Dim welcome As welcomeScreen = global_var.splashScreenInstance
        Dim showWelcomeConf As String = Path.Combine(ConfigDir, "show_welcome.conf")

        ' Only turning the box off shows a message; turning it back on writes True silently.
        Assert.Equal({My.Resources.splash_info}, RunModal(Sub() welcome.checkShowAtStart.Checked = False))
        Assert.Equal("False", File.ReadAllText(showWelcomeConf).Trim())
        Assert.Empty(RunModal(Sub() welcome.checkShowAtStart.Checked = True))
        Assert.Equal("True", File.ReadAllText(showWelcomeConf).Trim())

        Assert.Equal({My.Resources.deleteconfig_question, My.Resources.deleteconfig_success}, RunModal(Sub() welcome.cmdDelete.PerformClick()))
        Assert.False(Directory.Exists(ConfigDir))
        ' The second delete finds no folder; StartsWith leaves room for details after the error
        ' text.
        Assert.StartsWith(My.Resources.deleteconfig_error, RunModal(Sub() welcome.cmdDelete.PerformClick()).Last())
    End Sub

    <Fact>
    Public Sub TheConfigMessageSaysCreatedOnTheFirstLoadAndFoundLater_AndFalseHidesTheScreen()
        Load("Blatt1")
        Assert.Equal(My.Resources.file_created, global_var.splashScreenInstance.lblConfPathMessage.Text)
        Assert.Equal(global_var.defFilePath, global_var.splashScreenInstance.txtConfFilePath.Text)
        Unload()

        Load("Blatt1")
        Assert.Equal(My.Resources.file_found, global_var.splashScreenInstance.lblConfPathMessage.Text)
        Unload()

        WriteConfigFile("show_welcome.conf", "False")
        Load("Blatt1")
        Assert.False(global_var.splashScreenInstance.Visible)
    End Sub

End Class
