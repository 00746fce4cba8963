Namespace MELVARIX_CHANGE_EX
''' <summary>
''' Result of the new/old parts comparison filled by prtcmpgv: changed parts (DataGridView1),
''' parts only in the new net (DataGridView2) and parts only in the old net (DataGridView3).
''' </summary>
Public Class Form6
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
End Namespace
