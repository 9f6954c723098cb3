''' <summary>
''' Welcome dialog that lets the user choose whether it appears at startup, shows the settings file
''' path, and opens help and sample links. Toggling the checkbox saves the choice as "True" or
''' "False" in show_welcome.conf under CommonApplicationData\drareMex\AdvancedDrawingResizer and
''' copies it into showSplash. The delete button removes that folder with everything in it,
''' including that file.
''' </summary>
Public Class welcomeScreen

    Private Sub checkShowAtStart_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkShowAtStart.CheckedChanged
        ' If anything fails, including the file write, the handler ends without a message.
        ' showSplash changes only after the file has been written.
        Try
            Dim configPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\drareMex"
            Dim adrPath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\drareMex\AdvancedDrawingResizer"

            ' The parent folder is created before the application folder, so the StreamWriter
            ' calls below always find their target directory.
            If IO.Directory.Exists(configPath) = False Then
                IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\drareMex")
            End If

            If IO.Directory.Exists(adrPath) = False Then
                IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\drareMex\AdvancedDrawingResizer")
            End If

            If Me.checkShowAtStart.Checked = True Then

                ' Append is False, so each toggle overwrites the file with a single line.
                Dim sw As New IO.StreamWriter(adrPath & "\show_welcome.conf", False, System.Text.Encoding.Default)
                sw.WriteLine("True")
                sw.Close()

                showSplash = True
            Else
                Dim sw As New IO.StreamWriter(adrPath & "\show_welcome.conf", False, System.Text.Encoding.Default)
                sw.WriteLine("False")
                sw.Close()

                showSplash = False

                ' The information box appears only when the option is switched off.
                MsgBox(My.Resources.splash_info, MsgBoxStyle.Information, "Advanced Drawing Resizer")


            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblOpenWebsite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOpenWebsite.Click
        Process.Start(My.Resources.link_help)
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cmdDownPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownPDF.Click
        Process.Start(My.Resources.link_conf_help)
    End Sub

    Private Sub cmdDownZip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownZip.Click
        Process.Start(My.Resources.link_sample_zip)
    End Sub

    Private Sub welcomeScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If showSplash is True, the box goes from unchecked to checked, and the CheckedChanged
        ' handler rewrites "True". If it is False, Checked does not change, no event fires, and no
        ' message box appears.
        checkShowAtStart.Checked = showSplash

        ' Both branches show the same path; only the label text depends on config_written.
        If config_written = True Then
            lblConfPathMessage.Text = My.Resources.file_created
            txtConfFilePath.Text = defFilePath
        Else
            lblConfPathMessage.Text = My.Resources.file_found
            txtConfFilePath.Text = defFilePath
        End If
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Cancel, or closing the box, leaves the result unequal to OK, so nothing is deleted.
        Dim userchoice As Integer = MessageBox.Show(My.Resources.deleteconfig_question, My.Resources.deleteconfig_title, MessageBoxButtons.OKCancel)

        If userchoice = DialogResult.OK Then

            Try
                Dim dirpath As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\drareMex\AdvancedDrawingResizer"
                ' Only the AdvancedDrawingResizer folder is removed and drareMex stays. If the
                ' folder is already missing, this throws and the error box is shown.
                My.Computer.FileSystem.DeleteDirectory(dirpath, Microsoft.VisualBasic.FileIO.DeleteDirectoryOption.DeleteAllContents)

                MsgBox(My.Resources.deleteconfig_success, MsgBoxStyle.Information, "Advanced Drawing Resizer")
            Catch ex As Exception
                ' The exception text goes on a new line below the localized error message.
                MsgBox(My.Resources.deleteconfig_error & vbNewLine & ex.Message, MsgBoxStyle.Critical, "Advanced Drawing Resizer")
            End Try

        End If

    End Sub
End Class
