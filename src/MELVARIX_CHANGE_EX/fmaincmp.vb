Namespace MELVARIX_CHANGE_EX
''' <summary>
''' ネットリスト比較: ネット１ and ネット２ are read with netr ("cmp"), compared by nameCmp and
''' prtcmp, and the results are saved to cmp.txt, cmpprt.txt and cmperrlog.txt.
''' </summary>
Public Class fmaincmp
    ''' <summary>
    ''' Holds the part comparison text of the last run, kept in the form so Button4 can show it
    ''' after Button3 ends. It is emptied at the start of each run, so it stays empty when a run
    ''' stops early.
    ''' </summary>
    Dim cmpprt As String = ""

    Private Sub fmaincmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fn(100) As String
        'ネットリストデータの検索
        netdisp(fn)
        ' Both lists get the same entries, 0 to 49 of the 101 slots netdisp fills, because either
        ' side of the comparison is an input net.
        For i As Integer = 0 To 49
            Me.ComboBox1.Items.Add(fn(i))
            Me.ComboBox2.Items.Add(fn(i))
        Next
        Array.Clear(fn, 0, fn.Length)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        netsel(TextBox1)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        netsel(TextBox2)
    End Sub

    ''' <summary>
    ''' Button1 and Button2 both use this. netkaku supplies the filter string, and setting tb.Text
    ''' raises that box's TextChanged, which runs netfmt to guess the format.
    ''' </summary>
    Private Sub netsel(ByVal tb As TextBox)
        Dim Dialog As New OpenFileDialog()
        Dim fn As String

        Dialog.FileName = ""
        Dialog.InitialDirectory = ""
        fn = ""            'ネットデータのリストアップ
        netkaku(fn)

        Dialog.Filter = fn
        Dialog.FilterIndex = 1
        Dialog.Title = "開くファイルを選択してください"
        Dialog.RestoreDirectory = True
        Dialog.CheckFileExists = True
        Dialog.CheckPathExists = True

        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            tb.Text = Dialog.FileName
        End If
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        netfmt(TextBox1.Text, ComboBox1)
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        netfmt(TextBox2.Text, ComboBox2)
    End Sub

    ' 入力ネットのフォーマット自動読込: one match is set, several or none are left to the user.
    Private Sub netfmt(ByVal fn As String, ByVal cb As ComboBox)
        Dim netformat(30) As String
        Dim nn As Long
        Dim cu As String = ""
        ' TextChanged fires on every edit, so a path typed part way that names no file returns
        ' quietly instead of showing a message.
        If System.IO.File.Exists(fn) = False Then
            Exit Sub
        End If
        yosoku(fn, netformat, nn)
        ' yosoku puts candidates at 1 to nn - 1, so nn is one more than their count. For example,
        ' nn = 2 sets the single match, nn = 3 lists netformat(1) and netformat(2) and leaves the
        ' box unchanged, and nn below 2 means no format was found.
        If nn = 2 Then
            cb.Text = netformat(nn - 1)
        ElseIf nn > 2 Then
            For rr As Integer = 1 To nn - 1
                cu = cu & vbCrLf & netformat(rr)
            Next
            MsgBox("ネットフォーマットの候補が複数あります。手動での設定をお願いいたします。" & cu)
        Else
            MsgBox("対応ネットフォーマットを判別出来ませんでした。手動での設定をお願いいたします。")
        End If
        Array.Clear(netformat, 0, netformat.Length)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim net1(50000) As String, net2(50000) As String
        Dim prt1(50000) As String, prt2(50000) As String
        Dim pnet(50000) As String
        Dim cmpOut As String = "", errOut As String = ""
        ' pi starts at 1 and is tested against 1 after nameCmp, which returns its pin pairs in
        ' pnet(1) to pnet(pi - 1). errneti and errprti are tested for 0 after the comparisons.
        Dim pi As Integer = 1, errneti As Integer = 0, errprti As Integer = 0
        Dim path As String = "", pathCfg As String = "", pathNN As String = "", pathCmp As String = ""
        Dim pathCmpXls As String = "", pathCmpPrt As String = "", pathCmpErr As String = ""
        Dim pathChaErr As String = "", pathChaLog As String = ""
        Dim netin1, netin1data As String
        '比較を主としたルーチン

        If Me.TextBox1.Text = "" Then
            MsgBox("ネット１のファイル名を指定してください。")
        ElseIf Me.TextBox2.Text = "" Then
            MsgBox("ネット２のファイル名を指定してください。")
        ElseIf Me.ComboBox1.Text = "" Then
            MsgBox("ネット１のフォーマットを指定してください。")
        ElseIf Me.ComboBox2.Text = "" Then
            MsgBox("ネット２のフォーマットを指定してください。")
        ElseIf Me.TextBox1.Text = Me.TextBox2.Text Then
            MsgBox("ネット１とネット２のファイル名が同一になっております。")
        Else
            cmpprt = ""
            ' Form4 is shown without blocking, and only a finished run enables its Command1, while
            ' an early exit just hides it.
            Form4.Show()
            Form4.ProgressBar1.Value = 0
            Form4.Label1.Text = "ネット１処理中"
            netin1 = Me.TextBox1.Text
            netin1data = Me.ComboBox1.Text
            ' The same errOut collects the read messages of both nets and then the name
            ' comparison's, and the whole text is saved through pathCmpErr.
            netr(netin1, netin1data, "", 0, prt1, net1, 0, errOut, "cmp")
            ' A net of another format leaves the net count empty; netr has already said so.
            If net1(0) = "" Then
                Form4.Hide()
                Exit Sub
            End If
            Form4.ProgressBar1.Value = 30
            Form4.Label1.Text = "ネット２処理中"
            netin1 = Me.TextBox2.Text
            netin1data = Me.ComboBox2.Text
            netr(netin1, netin1data, "", 0, prt2, net2, 0, errOut, "cmp")
            If net2(0) = "" Then
                Form4.Hide()
                Exit Sub
            End If
            Form4.ProgressBar1.Value = 50
            Form4.Label1.Text = "比較処理中"
            nameCmp(net1, net2, cmpOut, errOut, pnet, pi, errneti)
            ' For example, pi = 3 appends the heading and then pnet(1) and pnet(2), one per line.
            If pi > 1 Then
                cmpOut = cmpOut & "＜ピン対応＞" & vbCrLf
                For i As Integer = 1 To pi - 1
                    cmpOut = cmpOut & pnet(i) & vbCrLf
                Next
            End If
            Form4.ProgressBar1.Value = 90
            Form4.Label1.Text = "部品照合処理中"
            prtcmp(cmpprt, prt1, prt2, errprti)
            ' Each VCnv call runs only for its clean case: no net errors, no part errors, or an
            ' empty log.
            If errneti = 0 Then VCnvNGood(cmpOut)
            If errprti = 0 Then VCnvPGood(cmpprt)
            If errOut = "" Then VCnvLGood(errOut)

            ' fPathAll fills all nine paths by position, and only pathCmp, pathCmpPrt and
            ' pathCmpErr are used here.
            fPathAll(path, pathCfg, pathNN, pathCmp, pathCmpXls, pathCmpPrt, pathCmpErr, pathChaErr, pathChaLog)
            ' File number 1 is opened and closed for each file in turn, and Output mode replaces
            ' the previous run's contents.
            FileOpen(1, pathCmp, OpenMode.Output)
            PrintLine(1, cmpOut)
            FileClose(1)
            FileOpen(1, pathCmpPrt, OpenMode.Output)
            PrintLine(1, cmpprt)
            FileClose(1)
            FileOpen(1, pathCmpErr, OpenMode.Output)
            PrintLine(1, errOut)
            FileClose(1)
            ' The part result is left out here and is shown on demand by Button4.
            Me.TextBox3.Text = cmpOut & errOut

            Form4.ProgressBar1.Value = 100
            Form4.Label1.Text = "終了しました。"
            Form4.Command1.Enabled = True
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If cmpprt = "" Then
            MsgBox("部品比較結果は有りません。実行後に表示してください。")
        Else
            Me.TextBox3.Text = cmpprt
        End If
    End Sub
End Class
End Namespace
