' Edits per-customer parts lists kept as comma-separated text files in the folder typed into
' Form1.TextBox1. On load, the customer combo box is filled from KOKYAKU.TXT in that folder.
' Picking a customer loads its own file into a 10-column grid, and the name in ComboBox1 is also
' used to build the file name when saving. Delete removes a grid row only; Save rewrites the whole
' file from the grid. Every handler opens file number 1 and closes it before returning.
Namespace MELVARIX_CHANGE_EX
Public Class Form2

    ''' <summary>
    ''' Closes without saving, so grid edits not yet saved are lost.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim buf As String
        Dim Element(10) As String
        Me.Text = "顧客別部品情報"
        DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        DataGridView1.MultiSelect = False
        DataGridView1.DefaultCellStyle.DataSourceNullValue = ""  ' 消したセルは DBNull でなく ""
        DataGridView1.AllowUserToAddRows = True


        ' Only the first comma field of each line is kept as the customer name. For example,
        ' "A001,Tokyo" adds "A001".
        buf = Form1.TextBox1.Text + "\KOKYAKU.TXT"
        If Not System.IO.File.Exists(buf) Then
            MsgBox("顧客情報ファイルがありません。")

        Else
            FileOpen(1, buf, OpenMode.Input)
            Do While (Not EOF(1))
                buf = LineInput(1)
                If buf <> "" Then
                    ' Split returns a new array, so the declared size of Element does not limit
                    ' how many fields a line may have.
                    Element = buf.Split(",")
                    ComboBox1.Items.Add(Element(0))
                End If
            Loop
            FileClose(1)
            Array.Clear(Element, 0, Element.Length)
        End If
    End Sub



    Private Sub Form2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim Element(50) As String
        Dim buf As String
        Dim Path As String
        Dim kokyaku As String
        ' The grid is cleared before the file check, so picking a customer with no file still
        ' empties it.
        DataGridView1.Rows.Clear()
        kokyaku = ComboBox1.Text
        ' A customer "A001" maps to folder\A001.TXT. Saving builds the same name.
        Path = Form1.TextBox1.Text + "\" + kokyaku + ".TXT"
        ' A customer with no parts file yet starts with an empty grid; saving makes the file.
        If Not System.IO.File.Exists(Path) Then Exit Sub

        FileOpen(1, Path, OpenMode.Input)
        Do While (Not EOF(1))
            buf = LineInput(1)
            If buf <> "" Then
                ' A line needs at least 10 comma fields, one for each of the 10 columns.
                Element = buf.Split(",")
                DataGridView1.Rows.Add(Element(0), Element(1), Element(2), Element(3), Element(4), _
                                                                 Element(5), Element(6), Element(7), Element(8), Element(9))

            End If
        Loop
        FileClose(1)
        Array.Clear(Element, 0, Element.Length)
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ret As DialogResult
        Dim DataCol As DataGridViewColumn
        Dim DataRow As DataGridViewRow
        Dim Element(11) As String
        Dim kaigyo As String
        Dim kaigyo2 As String
        Dim output As String
        Dim i, j, k As Integer
        Dim Path As String
        kaigyo = vbCrLf
        kaigyo2 = vbLf
        ret = MessageBox.Show("保存してよろしいですか？", "保存確認", MessageBoxButtons.YesNo)

        i = 0
        output = ""
        If ret = System.Windows.Forms.DialogResult.Yes Then


            j = 0
            ' j follows the row index for the indexer, because For Each also visits the
            ' placeholder new row.
            For Each DataRow In DataGridView1.Rows
                i = 0
                For Each DataCol In DataGridView1.Columns
                    ' An empty cell gives Nothing. InStr treats Nothing as empty and returns 0.
                    Element(i) = DataGridView1(i, j).Value
                    ' A comma would split the value into two fields when the file is read again.
                    If InStr(Element(i), ",") > 0 Then
                        MsgBox("部品情報に（，）は使用できません。（，）を無くして保存して下さい。")
                        ' Returning here happens before the file is opened, so the existing file
                        ' stays unchanged.
                        Exit Sub
                    End If
                    i = i + 1
                Next
                ' VB compares a Nothing string as equal to "". Rows with an empty first column are
                ' therefore dropped, including the placeholder row.
                If Element(0) <> "" Then
                    ' i is 10 here, so 11 fields are written; Element(10) is never filled, so each
                    ' line ends "v9,,". The loader reads the first 10.
                    For k = 0 To i
                        output = output + Element(k) + ","
                    Next
                    ' PrintLine adds one more line end after the last CRLF. The loader skips the
                    ' resulting blank line.
                    output = output + kaigyo
                End If
                j = j + 1
            Next
            Path = Form1.TextBox1.Text + "\" + ComboBox1.Text + ".TXT"
            ' Output mode replaces the file's whole contents with the grid rows built above.
            FileOpen(1, Path, OpenMode.Output)
            PrintLine(1, output)
            FileClose(1)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim Row As DataGridViewRow
        Dim row_num(11) As Integer
        Dim i As Integer
        Dim ret As DialogResult
        Dim code_num As String
        i = 0
        Console.WriteLine("選択されている行")
        ' MultiSelect is off, so at most one row is collected. The blank new-row line is skipped.
        For Each Row In DataGridView1.SelectedRows
            Console.WriteLine(Row.Index)
            If Not Row.IsNewRow Then
                row_num(i) = Row.Index
                i = i + 1
            End If
        Next

        For j = 0 To i - 1
            ' The first column holds the code shown in the confirmation.
            code_num = DataGridView1(0, row_num(j)).Value
            ret = (MessageBox.Show(code_num + "を削除しますか？", _
                                "削除確認", MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question))

            If ret = System.Windows.Forms.DialogResult.Yes Then
                ' The row leaves only the grid. The file changes only when Save is pressed.
                DataGridView1.Rows.RemoveAt(row_num(j))
            End If
        Next
    End Sub
End Class
End Namespace
