Namespace MELVARIX_CHANGE_EX
''' <summary>
''' Progress dialog. Command1 is enabled when the work is done and closes the dialog.
''' </summary>
Public Class Form4
    Private Sub Command1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Command1.Click
        Me.Close()
    End Sub
End Class
End Namespace
