Imports Inventor

Public Class ButtonActions

    Public Shared Sub Button1_Execute()

        ' A new dialog is created on every click. ShowDialog is modal and blocks Inventor input
        ' until it closes.
        Dim formatDialogInstance As formatDialog = New formatDialog()
        formatDialogInstance.ShowDialog()

    End Sub

End Class
