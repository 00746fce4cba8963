Namespace SYVOLIN
''' <summary>
''' Edits the customer list KOKYAKU.TXT in Form1.TextBox1's folder, one "name,second field" line per customer.
''' </summary>
Public Class Form3

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim buf As String
        Dim Element() As String
        DataGridView1.DefaultCellStyle.DataSourceNullValue = ""  ' 消したセルは DBNull でなく ""

        buf = Form1.TextBox1.Text + "\KOKYAKU.TXT"
        If Not System.IO.File.Exists(buf) Then
            MsgBox("顧客情報ファイルがありません。")
        Else
            FileOpen(1, buf, OpenMode.Input)
            Do While (Not EOF(1))
                buf = LineInput(1)
                If buf <> "" Then
                    Element = buf.Split(",")
                    DataGridView1.Rows.Add(Element(0), Element(1))
                End If
            Loop
            FileClose(1)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites KOKYAKU.TXT from the grid and makes an empty name.TXT for a customer that has none,
    ''' because Form2 opens that file when the customer is chosen.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ret As DialogResult
        Dim DataRow As DataGridViewRow
        Dim kokyaku As String
        Dim output As String
        Dim Path As String

        ret = MessageBox.Show("保存してよろしいですか？", "保存確認", MessageBoxButtons.YesNo)
        output = ""
        If ret = System.Windows.Forms.DialogResult.Yes Then
            For Each DataRow In DataGridView1.Rows
                kokyaku = DataRow.Cells(0).Value
                If kokyaku <> "" Then
                    If InStr(kokyaku & DataRow.Cells(1).Value, ",") > 0 Then
                        MsgBox("顧客情報に（，）は使用できません。（，）を無くして保存して下さい。")
                        Exit Sub
                    End If
                    output = output & kokyaku & "," & DataRow.Cells(1).Value & vbCrLf
                    Path = Form1.TextBox1.Text + "\" + kokyaku + ".TXT"
                    If Not System.IO.File.Exists(Path) Then
                        FileOpen(1, Path, OpenMode.Output)
                        FileClose(1)
                    End If
                End If
            Next
            FileOpen(1, Form1.TextBox1.Text + "\KOKYAKU.TXT", OpenMode.Output)
            PrintLine(1, output)
            FileClose(1)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim Row As DataGridViewRow
        Dim ret As DialogResult

        ' MultiSelect is off and whole rows are selected, so the current row is the selected one.
        ' The blank new-row line is skipped. Only the grid changes; the file changes when saved.
        Row = DataGridView1.CurrentRow
        If Row IsNot Nothing AndAlso Not Row.IsNewRow Then
            ret = MessageBox.Show(Row.Cells(0).Value + "を削除しますか？", "削除確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ret = System.Windows.Forms.DialogResult.Yes Then
                DataGridView1.Rows.Remove(Row)
            End If
        End If
    End Sub
End Class
End Namespace
