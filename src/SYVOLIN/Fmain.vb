Namespace SYVOLIN
''' <summary>
''' Net conversion: the input net is read by netr and written by netw in the output format. The
''' replacement checks, the rule editors and the pin change all work on the files named here.
''' </summary>
Public Class Fmain

    Private Sub Fmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fn() As String
        Dim pwr(50) As String
        Dim gnd(50) As String
        Dim p1 As String = "", p2 As String = "", pnn As String = "", p4 As String = "", p5 As String = ""
        Dim p6 As String = "", p7 As String = "", p8 As String = "", p9 As String = ""

        ' Of the nine paths only the third is used here, as the starting replacement information
        ' file that Button3 can change.
        fPathAll(p1, p2, pnn, p4, p5, p6, p7, p8, p9)
        TextBox9.Text = pnn

        'ネットリストデータの検索
        ReDim fn(100)
        ' netdisp fills the 101-slot array with the format names that the two combo boxes list.
        netdisp(fn)
        ' 0 to 49 are input names and 50 to 86 output names.
        For i As Integer = 0 To 49
            Me.ComboBox1.Items.Add(fn(i))
        Next
        For i As Integer = 50 To 86
            Me.ComboBox2.Items.Add(fn(i))
        Next

        ' PowerOut reads 50 rows, so the power and GND grid starts with 50 empty rows.
        PowerIn(pwr, gnd)
        Array.Clear(fn, 0, fn.Length)
    End Sub

    ''' <summary>
    ''' The chosen path goes to TextBox1, the file that Button10 converts.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Dialog As New OpenFileDialog()
        Dim fn As String

        Dialog.FileName = ""
        Dialog.InitialDirectory = ""
        fn = ""            'ネットデータのリストアップ
        ' netkaku returns the filter string for net files, and the output dialog below uses the
        ' same one.
        netkaku(fn)

        Dialog.Filter = fn
        Dialog.FilterIndex = 1
        Dialog.Title = "開くファイルを選択してください"
        Dialog.RestoreDirectory = True
        Dialog.CheckFileExists = True
        Dialog.CheckPathExists = True

        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.TextBox1.Text = Dialog.FileName
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim Dialog As New OpenFileDialog()
        Dim fn As String

        Dialog.FileName = ""
        Dialog.InitialDirectory = ""
        fn = ""
        netkaku(fn)

        Dialog.Filter = fn
        Dialog.FilterIndex = 1
        Dialog.Title = "保存するファイルを選択してください"
        Dialog.RestoreDirectory = True
        ' The output may be a new file, so only the folder has to exist.
        Dialog.CheckFileExists = False
        Dialog.CheckPathExists = True

        ' TextBox2 receives the file that netw will write.
        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.TextBox2.Text = Dialog.FileName
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Dialog As New OpenFileDialog()
        Dim fn As String

        Dialog.FileName = ""
        Dialog.InitialDirectory = ""
        fn = ""            '置き換え情報ファイル
        ' BarChaKaku gives the filter for replacement information files, and the choice goes to
        ' TextBox9, the same box Load filled.
        BarChaKaku(fn)

        Dialog.Filter = fn
        Dialog.FilterIndex = 1
        Dialog.Title = "開くファイルを選択してください"
        Dialog.RestoreDirectory = True
        Dialog.CheckFileExists = True
        Dialog.CheckPathExists = True

        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.TextBox9.Text = Dialog.FileName
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The editors open through their default instances without blocking this form.
        Fbcpn.Show()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Fbcn.Show()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Fbcr.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Fbcp.Show()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Form7 serves both sides, so its TextBox1 is set before Show to say whether the input or
        ' the output file is meant.
        Form7.TextBox1.Text = "入力ファイル"
        Form7.Show()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Form7.TextBox1.Text = "出力ファイル"
        Form7.Show()
    End Sub

    ''' <summary>
    ''' Reads the input net with netr, writes it with netw and saves netr's change log.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' temp receives the nets from netr, with temp(0) holding their count, while max_l is
        ' filled by netr and passed on to netw.
        Dim temp(100000) As String
        Dim max_l(100000) As String
        Dim netin1, netin1data, netout1, netout1data As String
        ' netr sets InsCode and netw receives it, and ChgLine collects netr's change log, which is
        ' written to the log file.
        Dim InsCode As String = ""
        Dim ChgLine As String = ""
        Dim maxline As Integer
        Dim ref_max As Integer
        Dim p1 As String = "", p2 As String = "", p3 As String = "", p4 As String = "", p5 As String = ""
        Dim p6 As String = "", p7 As String = "", p8 As String = "", pLog As String = ""

        ' Only the first missing item is reported, and nothing runs until all four are set.
        If Me.TextBox1.Text = "" Then
            MsgBox("変換するファイル名を指定してください。")
        ElseIf Me.ComboBox1.Text = "" Then
            MsgBox("ネットフォーマットを指定して下さい。")
        ElseIf Me.TextBox2.Text = "" Then
            MsgBox("変換後ファイル名を指定してください。")
        ElseIf Me.ComboBox2.Text = "" Then
            MsgBox("変換ファイルのネットフォーマットを指定して下さい。")
        Else
            Form4.Show()
            Form4.ProgressBar1.Value = 10
            Form4.Label1.Text = "ネット変換処理中"

            netin1 = Me.TextBox1.Text
            netin1data = Me.ComboBox1.Text
            netout1 = Me.TextBox2.Text
            netout1data = Me.ComboBox2.Text
            ' Mode "change" makes netr run the length check and the replacements that "cmp" skips.
            Call netr(netin1, netin1data, InsCode, maxline, max_l, temp, ref_max, ChgLine, "change")
            ' A reader that did not match leaves the net count empty, and netr has shown why.
            If temp(0) = "" Then
                Form4.Hide()
                Exit Sub
            End If
            Form4.ProgressBar1.Value = 60
            ' netw writes the nets to netout1 in the output format, using InsCode and max_l as
            ' netr left them.
            Call netw(netout1, netout1data, InsCode, max_l, temp)

            ' Only the ninth path, the change log, is used, and Output mode replaces the previous
            ' run's log.
            fPathAll(p1, p2, p3, p4, p5, p6, p7, p8, pLog)
            FileOpen(1, pLog, OpenMode.Output)
            PrintLine(1, ChgLine)
            FileClose(1)

            Form4.ProgressBar1.Value = 100
            Form4.Label1.Text = "終了しました。"
            ' Enabling Command1 lets the user close the progress dialog only after the log is
            ' saved.
            Form4.Command1.Enabled = True
        End If
        ' The early exit above skips these clears, and the arrays are locals either way.
        Array.Clear(temp, 0, temp.Length)
        Array.Clear(max_l, 0, max_l.Length)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim p1 As String = "", p2 As String = "", p3 As String = "", p4 As String = "", p5 As String = ""
        Dim p6 As String = "", p7 As String = "", p8 As String = "", pLog As String = ""

        ' This opens the same log file that Button10 writes, so it shows the last conversion's
        ' changes.
        fPathAll(p1, p2, p3, p4, p5, p6, p7, p8, pLog)
        On Error GoTo Err1
        Shell("notepad.exe " & pLog, AppWinStyle.NormalFocus)
' An error starting Notepad ends the click without a message.
Err1:
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Me.Close()
    End Sub
End Class
End Namespace
