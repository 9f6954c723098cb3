Imports Inventor

Public Class ButtonActions

    Public Shared Sub Button1_Execute()

        ' A new dialog is created on every click, and disposed when it closes. ShowDialog is modal
        ' and blocks Inventor input until it closes.
        Dim formatDialogInstance As formatDialog = New formatDialog()
        formatDialogInstance.ShowDialog()
        formatDialogInstance.Dispose()

    End Sub

End Class
