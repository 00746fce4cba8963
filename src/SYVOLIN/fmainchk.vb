' Checks a net file of a chosen format and exports its nets to Excel. At load the format list
' comes from netdisp, and Button1's dialog filter comes from netkaku. Button6 reads the net
' through netr into bddata and saifile and runs the checks over one shared message buffer and
' error count. It then writes that log where fpath.fPathAll says and lays the nets out on the
' first sheet of a new workbook. Button2 opens the logs in Notepad once a run has written them.
Namespace SYVOLIN
''' <summary>
''' Net check assist: reads a net, runs the checks of mcheck into the log, and writes the net out
''' as Excel data in the layout nexcel1in reads back.
''' </summary>
Public Class fmainchk

    Private Sub fmainchk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fn() As String
        'ネットリストデータの検索
        ReDim fn(100)
        netdisp(fn)
        ' Only the input formats (0 to 49) are listed.
        For i As Integer = 0 To 49
            ' Nothing equals "" in a VB string comparison, so the first unfilled slot ends the
            ' list, and any names after a gap are not shown.
            If fn(i) = "" Then
                Exit For
            Else
                Me.ComboBox1.Items.Add(fn(i))
            End If
        Next
        Array.Clear(fn, 0, fn.Length)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Dialog As New OpenFileDialog()
        Dim fn As String

        Dialog.FileName = ""
        Dialog.InitialDirectory = ""
        fn = ""            'ネットデータのリストアップ
        ' fn goes in empty and comes back from netkaku holding the filter string the dialog uses.
        netkaku(fn)

        Dialog.Filter = fn
        Dialog.FilterIndex = 1
        Dialog.Title = "開くファイルを選択してください"
        Dialog.RestoreDirectory = True
        Dialog.CheckFileExists = True
        Dialog.CheckPathExists = True

        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Textin.Text = Dialog.FileName
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim Dialog As New OpenFileDialog()

        Dialog.FileName = ""
        Dialog.InitialDirectory = ""
        Dialog.Filter = "エクセルファイル(*.xls;*.xlsx)|*.xls;*.xlsx|すべてのファイル(*.*)|*.*"
        Dialog.FilterIndex = 1
        Dialog.Title = "開くファイルを選択してください"
        Dialog.RestoreDirectory = True
        Dialog.CheckFileExists = False
        Dialog.CheckPathExists = True

        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Textout.Text = Dialog.FileName
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim netin1, netin1data, netout1, chalog As String
        Dim buferr As String
        Dim erri As Integer
        Dim r, q, p As Integer
        ' saifile(0) holds the net count and the nets sit from index 1, so at most 100000 nets
        ' fit; net is the buffer ts1net fills for one net at a time.
        Dim saifile(100000) As String
        Dim bddata(100000) As String
        Dim net(50000) As String
        Dim sp_ex1 As String = "", sp_sp As String = "", sn_dtp As String = "", sl_ex1 As String = ""
        Dim sl_ex2 As String = "", sd_cnt As String = "", sn_dtp2 As String = "", fname As String = "", fname2 As String = ""

        If Me.Textin.Text = "" Then
            MsgBox("チェックするファイル名を指定してください。")
        ElseIf Me.ComboBox1.Text = "" Then
            MsgBox("ネットフォーマットを指定してください。")
        ElseIf Me.Textout.Text = "" Then
            MsgBox("エクセルデータの出力ファイル名を指定してください。")
        Else
            ' Form4 is shown modeless, so this handler keeps running while it updates the bar and
            ' the label.
            Form4.Show()
            Form4.ProgressBar1.Value = 10
            Form4.Label1.Text = "ネット読込中"

            netin1 = Me.Textin.Text
            netin1data = Me.ComboBox1.Text
            netout1 = Me.Textout.Text
            chalog = ""
            ' partsout 0 reads the nets as well as the parts; "cmp" skips the length check and
            ' the replacements.
            netr(netin1, netin1data, netout1, 0, bddata, saifile, 0, chalog, "cmp")
            ' A net of another format leaves the net count unset; netr has already said so.
            If saifile(0) = "" Then
                Form4.Hide()
                Exit Sub
            End If

            Form4.ProgressBar1.Value = 30
            Form4.Label1.Text = "ネットチェック中"
            buferr = ""
            erri = 0
            ' Each check is handed the same buferr and erri, so their messages share one log;
            ' checkpo gets neither, so nothing it finds reaches this log or count.
            checkBk(buferr, bddata, erri)
            checkdp(buferr, bddata, erri)
            checkdn(buferr, saifile, erri)
            checknn(buferr, saifile, erri)
            checkn1(buferr, saifile, erri)
            checkpo(bddata, saifile)

            ' The log is kept for the log display button.
            fpath.fPathAll(sp_ex1, sp_sp, sn_dtp, sl_ex1, sl_ex2, sd_cnt, sn_dtp2, fname, fname2)
            ' Output mode replaces the previous run's log, and the error total is written after
            ' the messages.
            FileOpen(1, fname, OpenMode.Output)
            PrintLine(1, buferr & "エラー件数：" & erri)
            FileClose(1)

            Form4.ProgressBar1.Value = 60
            Form4.Label1.Text = "エクセルデータ出力中"
            Dim xls As Microsoft.Office.Interop.Excel.Application = CType(CreateObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
            Dim book As Microsoft.Office.Interop.Excel.Workbook = xls.Workbooks.Add()
            Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = CType(book.Worksheets(1), Microsoft.Office.Interop.Excel.Worksheet)

            ' The net name goes in column A on the net's first row, one pin a row in column B,
            ' and a row with ";" in column B closes the net.
            r = 1
            ' When a net's net(1) is 3, net(0) goes in row r, pins net(2) to net(4) fill rows r to
            ' r+2, ";" lands on r+3 and the next net starts at r+4.
            For q = 1 To CInt(saifile(0))
                ts1net(net, saifile(q))
                sheet.Cells(r, 1).Value = net(0)
                For p = 2 To CInt(net(1)) + 1
                    sheet.Cells(r, 2).Value = net(p)
                    r = r + 1
                Next p
                sheet.Cells(r, 2).Value = ";"
                r = r + 1
            Next q
            ' SaveAs writes the whole workbook to netout1; Close(False) then drops it without
            ' asking to save again, and Quit ends the Excel instance.
            sheet.SaveAs(netout1)
            book.Close(False)
            xls.Quit()
            sheet = Nothing
            book = Nothing
            xls = Nothing

            Form4.ProgressBar1.Value = 100
            Form4.Label1.Text = "終了しました。"
            ' Only now can the user close Form4; the early exit above just hides it.
            Form4.Command1.Enabled = True
            Array.Clear(saifile, 0, saifile.Length)
            Array.Clear(bddata, 0, bddata.Length)
            Array.Clear(net, 0, net.Length)
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sp_ex1 As String = "", sp_sp As String = "", sn_dtp As String = "", sl_ex1 As String = ""
        Dim sl_ex2 As String = "", sd_cnt As String = "", sn_dtp2 As String = "", fname As String = "", fname2 As String = ""
        Dim fname3 As String

        fpath.fPathAll(sp_ex1, sp_sp, sn_dtp, sl_ex1, sl_ex2, sd_cnt, sn_dtp2, fname, fname2)
        ' checkpo writes the power log beside the check log.
        fname3 = System.IO.Path.GetPathRoot(Application.StartupPath) & "TS_SOFT\DATA\powerlog.txt"
        ' Only the check log is tested; the power log is passed to Notepad whether or not it
        ' exists.
        If System.IO.File.Exists(fname) = False Then
            MsgBox("ログファイルは有りません。実行後に表示してください。")
            Exit Sub
        End If

        ' If either Shell fails, control jumps to the end with no message, and a failure on the
        ' first call skips the second.
        On Error GoTo Err1
        Shell("notepad.exe " & fname, AppWinStyle.NormalFocus)
        Shell("notepad.exe " & fname3, AppWinStyle.NormalFocus)
Err1:
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        FExcelCmp.Show()
    End Sub
End Class
End Namespace
