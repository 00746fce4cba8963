' Fills the about box with the application's title and version from My.Application.Info, and
' Button1 closes it.
Namespace MELVARIX_CHANGE_EX
''' <summary>
''' Version information: title and version from My.Application.Info.
''' </summary>
Public Class FABOUT
    Private Sub FABOUT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = My.Application.Info.Title
        Label2.Text = "Ver " & My.Application.Info.Version.ToString()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
End Namespace
