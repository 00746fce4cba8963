Namespace SYVOLIN
''' <summary>
''' Lists the formats yosoku found for Form1's 新ネット (ComboBox4). Choosing a row sets ComboBox4 and closes.
''' </summary>
Public Class Form51
    ''' <summary>Each Show begins a new list, so a second file does not show the first file's rows.</summary>
    Public Shadows Sub Show()
        DataGridView1.Rows.Clear()
        MyBase.Show()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        Form1.ComboBox4.Text = DataGridView1(0, e.RowIndex).Value
        Me.Close()
    End Sub
End Class
End Namespace
