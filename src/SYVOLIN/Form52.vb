Namespace SYVOLIN
''' <summary>
''' Lists the formats yosoku found for Form1's 旧ネット (ComboBox5). Choosing a row sets ComboBox5 and closes.
''' </summary>
Public Class Form52
    ''' <summary>Each Show begins a new list, so a second file does not show the first file's rows.</summary>
    Public Shadows Sub Show()
        DataGridView1.Rows.Clear()
        MyBase.Show()
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then
            Exit Sub
        End If
        Form1.ComboBox5.Text = DataGridView1(0, e.RowIndex).Value
        Me.Close()
    End Sub
End Class
End Namespace
