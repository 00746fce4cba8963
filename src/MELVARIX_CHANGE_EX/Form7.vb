' Applies pin renames typed into DataGridView1 to a netlist file picked on the main form. Button1
' builds aligned old/new "part.pin" pairs in ref and nref. It reads the file's lines with netr and
' splits each one with ts1net. It renames matching pins, rebuilds each line as "name; count: pin,
' pin, " and hands the array to netw before the form closes.
Namespace MELVARIX_CHANGE_EX
Public Class Form7

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim temp(100000) As String
        Dim tempn(50000) As String

        Dim ref(100) As String
        Dim nref(100) As String
        Dim crlf As String
        Dim ChgLine As String
        Dim temps As String
        Dim max_l(100000) As String
        Dim buf As String
        Dim InsCode As String
        Dim inddat1 As String
        Dim netfile As String           'DAT
        Dim fname As String
        Dim maxline As Integer
        Dim ref_max As Integer

        Dim i, j As Integer
        Dim k, m As Integer
        Dim p As Integer
        Dim Ld, Lf, Lg, Lh As Integer
        Dim itl As Integer

        'ピン番号変更
        'String クリア
        buf = ""
        InsCode = ""

        ChgLine = ""
        crlf = vbCrLf

        'Integer クリア
        ref_max = 0
        k = 0

        'グリッドから代入
        Dim rowe As DataGridViewRow
        j = 0
        For Each rowe In DataGridView1.Rows
            ' Only rows with a new pin in column 2 become pairs, and the Load handler makes
            ' cleared cells read as "", so a deleted entry is skipped here too.
            If DataGridView1(2, j).Value <> "" Then
                ' Example: a row U1 | 3 | 5 gives ref "U1.3" and nref "U1.5".
                ref(k) = DataGridView1(0, j).Value + "." + DataGridView1(1, j).Value
                nref(k) = DataGridView1(0, j).Value + "." + DataGridView1(2, j).Value
                k = k + 1
            End If
            j = j + 1
        Next

        ' Only the exact caption 入力ファイル selects the input path and its combo text; any other text
        ' selects the output side.
        If (TextBox1.Text = "入力ファイル") Then
            netfile = Fmain.TextBox1.Text
            temps = Fmain.ComboBox1.Text

        Else
            netfile = Fmain.TextBox2.Text
            temps = Fmain.ComboBox2.Text

        End If

        Call netr(netfile, temps, InsCode, maxline, max_l, temp, ref_max, ChgLine, "change")

        'RENZOKU ホトベーションましん　チャンジミー
        p = 1
        Lh = CInt(temp(0))
        While p <= Lh
            buf = ""
            Call ts1net(tempn, temp(p))
            buf = tempn(0) + "; " + tempn(1) + ": "
            ' ラインの数だけ繰り返し

            j = 2
            ' tempn(1) is the pin count and the pins sit at indices 2 to count+1. For a line split
            ' into N1, 2, U1.3, R2.1, Lf is 3, and with the pair above the line becomes "N1; 2:
            ' U1.5, R2.1, ".
            Lf = tempn(1) + 1
            While j <= Lf

                'ピン名読み込み
                For itl = 0 To k - 1
                    ' The first pair in grid order whose old pin matches renames the pin, and no
                    ' other pair is tried on it, so two rows can swap the pins of one part.
                    If tempn(j) = ref(itl) Then
                        tempn(j) = nref(itl)
                        Exit For
                    End If
                Next itl
                ' バッファに保存
                buf = buf + tempn(j) + ", "

                j = j + 1
            End While

            'ライン保存
            temp(p) = buf + crlf
            p = p + 1
        End While

        ' netw receives the same path, combo text, InsCode and max_l that netr filled.
        Call netw(netfile, temps, InsCode, max_l, temp)
        If TextBox1.Text = "入力ファイル" Then
            MsgBox("入力ファイルに対して変更いたしました。（注意）この後にネット変換を実行して下さい。")
        Else
            MsgBox("出力ファイルに対して変更いたしました。（注意）この後にネット変換を実行すると修正内容が元に戻ります。")
        End If

        '配列のクリア
        Array.Clear(tempn, 0, tempn.Length)
        Array.Clear(ref, 0, ref.Length)
        Array.Clear(nref, 0, nref.Length)
        Array.Clear(max_l, 0, max_l.Length)
        Array.Clear(temp, 0, temp.Length)

        Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub Form7_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        DataGridView1.DefaultCellStyle.DataSourceNullValue = ""  ' 消したセルは DBNull でなく ""
    End Sub
End Class
End Namespace
