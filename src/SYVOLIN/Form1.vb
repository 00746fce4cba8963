' Runs a window that turns a net file's part list into an Excel parts-table workbook and compares
' the parts of a new and an old net file. Form1_Load fills the data-folder and extension boxes
' from NETCHG.CFG in the SYS folder on the executable's drive, and Form1_FormClosing writes them
' back. Choosing a file by dialog, by drag and drop or by typing sets a path box, and that box's
' TextChanged handler guesses the net format with yosoku. Button6 reads the net through netr and
' fills the template's sheets. Button14 reads both nets through netr and passes them to prtcmpgv.
' Every FileOpen here uses file number 1, so it must be closed before the next open.
Namespace SYVOLIN
Public Class Form1
    Private Structure syoki
        Dim cu As String
    End Structure

    ''' <summary>
    ''' Rewrites NETCHG.CFG so that Form1_Load restores the data folder from TextBox1 and the
    ''' extension from TextBox2 next time. Only keys already in the file are updated, so a file with
    ''' no M_SETPATH line still has none afterwards and that value is not saved.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim outdata As String
        Dim rootdrv As String
            Dim databasepath As String
            Dim systempath As String
            ' Settings live on the same drive as the executable. For example, a startup path of
            ' "D:\Tools" gives "D:\LANVIREX\SYS\NETCHG.CFG". NETCHG.CFG must exist, because opening
            ' a missing file for Input raises an error.
            rootdrv = System.IO.Path.GetPathRoot(Application.StartupPath)
            databasepath = rootdrv & "LANVIREX\DATA\"           'データーベースパス
            systempath = rootdrv & "LANVIREX\SYS\"
        outdata = ""
            Dim i As Integer
            Dim inp As String
            Dim co(2) As String
            Dim nextline As String
            Dim chgchar As String
            Dim cfgpath As String


            nextline = vbCrLf
            chgchar = vbLf

            cfgpath = systempath & "NETCHG.CFG"
            FileOpen(1, cfgpath, OpenMode.Input)
            ' Lines are collected into outdata before the file is reopened for Output, because
            ' opening for Output empties the file.
            While Not EOF(1)
                inp = LineInput(1)
                ' Reading stops at the first empty line, so any lines after it are dropped when
                ' the file is rewritten.
                If inp = "" Then
                    Exit While
                Else
                    co = inp.Split(",")
                    ' Only the first field is compared. For example, "M_SETPATH,D:\old" with
                    ' TextBox1 holding "E:\db" becomes "M_SETPATH,E:\db", and every other line is
                    ' copied unchanged.
                    If co(0) = "M_SETPATH" Then
                        inp = "M_SETPATH," & TextBox1.Text
                    ElseIf co(0) = "M_KAKUTYOU" Then
                        inp = "M_KAKUTYOU," & TextBox2.Text
                    End If
                outdata = outdata & inp & nextline
            End If
        End While
            FileClose(1)

        FileOpen(1, cfgpath, OpenMode.Output)
            ' outdata already ends in a line break and PrintLine adds another, so the file ends in
            ' an empty line; the loop above stops there on the next close.
            PrintLine(1, outdata)
        FileClose(1)

        Array.Clear(co, 0, co.Length)

    End Sub
    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Form2 is modal, so this window waits until it closes.
        Dim dlg As New Form2
        dlg.ShowDialog()
    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.Close()
    End Sub

    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim form As New Form3
        ' Form3 is modeless and owned by this window, so it stays above it and closes with it.
        form.Owner = Me
        form.Show()
    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Dialog As New OpenFileDialog()
        Dim fn As String

        Dialog.FileName = ""
        Dialog.InitialDirectory = ""
        fn = ""            'ネットデータのリストアップ
        ' netkaku receives an empty string, and whatever it leaves in fn becomes the filter. A
        ' filter must be description and pattern pairs separated by '|', or setting it raises an
        ' error.
        netkaku(fn)

        Dialog.Filter = fn
        Dialog.FilterIndex = 1
        Dialog.Title = "開くファイルを選択してください"
        Dialog.RestoreDirectory = True
        Dialog.CheckFileExists = True
        Dialog.CheckPathExists = True

        ' Writing Textin fires Textin_TextChanged, which guesses the format into ComboBox1.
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
        ' CheckFileExists is off so that the name of a workbook that does not exist yet can be
        ' typed. Setting Textout enables Button6 through Textout_TextChanged.
        Dialog.CheckFileExists = False
        Dialog.CheckPathExists = True

        If Dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.Textout.Text = Dialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Restores the saved settings, makes sure a customer file exists in the data folder and fills
    ''' the format lists. Button6 and Button14 stay disabled until an output name or an old net is
    ''' given.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cfgpath, cfilepath As String
        Dim inp As String
        Dim cfg() As String
        Dim fn() As String
            Dim databasepath As String       'データベースパス
            Dim systempath As String       'システムパス
            Dim rootdrv As String
            rootdrv = System.IO.Path.GetPathRoot(Application.StartupPath)
            databasepath = rootdrv & "LANVIREX\DATA\"           'データーベースパス
            systempath = rootdrv & "LANVIREX\SYS\"              'システムデータパス
        cfilepath = rootdrv & "LANVIREX\SYS"                 'インストール時の情報保管フォルダ
        ReDim cfg(100)
            Me.Text = "Ts Material Operate"
        ' Str puts a leading space before a non-negative number, so version 2.3 shows as "Ver 2.
        ' 3".
        Label14.Text = My.Application.Info.Title & " Ver" & Str(My.Application.Info.Version.Major) & "." & Str(My.Application.Info.Version.Minor) & "（部品表作成）"
        Button6.Enabled = False
        Button14.Enabled = False
            cfgpath = systempath & "NETCHG.CFG"
            'その他設定項目の初期画面表示
            FileOpen(1, cfgpath, OpenMode.Input)
            ' Each line is split on commas and only field 1 is kept, so a value containing a comma
            ' is cut there when restored. An empty line splits into one empty field and matches
            ' neither key.
            While Not EOF(1)
                inp = LineInput(1)
                cfg = inp.Split(",")
                If cfg(0) = "M_SETPATH" Then
                    TextBox1.Text = cfg(1)
                ElseIf cfg(0) = "M_KAKUTYOU" Then
                    TextBox2.Text = cfg(1)
                End If
            End While
        FileClose(1)

        ' With no saved folder, the SYS folder itself (no trailing backslash) becomes the data
        ' folder. A customer file holding the single line "マスター," is created there along with an
        ' empty マスター.TXT, the same pair Button8 creates.
        If TextBox1.Text = "" Then
            TextBox1.Text = cfilepath
            If System.IO.File.Exists(cfilepath & "\KOKYAKU.TXT") = False Then
                MsgBox("顧客情報ファイルがありません。新規に顧客情報ファイルを作成いたします。")
                If cfilepath = "" Then
                    MsgBox("データベース保管場所を指定して下さい。")
                    Exit Sub
                Else
                    FileOpen(1, cfilepath & "\KOKYAKU.TXT", OpenMode.Output)
                    inp = "マスター,"
                    PrintLine(1, inp)
                    FileClose(1)
                    FileOpen(1, cfilepath & "\マスター.TXT", OpenMode.Output)
                    FileClose(1)
                End If
            End If
        End If

        'ネットリストデータの検索
        ReDim fn(100)
        ' netdisp fills fn. At most its first 50 entries are read, and the first empty entry ends
        ' the list.
        netdisp(fn)


        For i As Integer = 0 To 49
            If fn(i) = "" Then
                Exit For
            Else
                Me.ComboBox1.Items.Add(fn(i))
                Me.ComboBox4.Items.Add(fn(i))
                Me.ComboBox5.Items.Add(fn(i))
            End If
        Next
            ' "Excel Data" is appended after the names from netdisp. Button6 and Button14 compare
            ' against this exact text to decide whether Excel column numbers are required.
            Me.ComboBox1.Items.Add("Excel Data")
            Me.ComboBox4.Items.Add("Excel Data")
            Me.ComboBox5.Items.Add("Excel Data")

            ' ComboBox2 chooses individual or summary output, and ComboBox3 chooses whether part
            ' information or the value goes into the library column. Summary output is the
            ' default.
            Me.ComboBox2.Items.Add("個別出力")
            Me.ComboBox2.Items.Add("まとめ出力")
            Me.ComboBox2.Text = "まとめ出力"

            Me.ComboBox3.Items.Add("部品情報")
            Me.ComboBox3.Items.Add("値(val)")
            Me.ComboBox3.Text = "部品情報"
        Array.Clear(cfg, 0, cfg.Length)
        Array.Clear(fn, 0, fn.Length)
    End Sub


    ''' <summary>
    ''' Converts the net in Textin into the workbook named in Textout. netr reads the net into
    ''' bddata, the template is opened in Excel and saved under the output name, the settings sheet
    ''' gets the paths and the customer list, and the input sheet gets one row per part. The checks
    ''' below show one message and stop at the first failure.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim answer As DialogResult
        Dim bf, bf2, bf3 As String
        Dim dev As String = ""
        Dim devdata1, devdata2(), devfmw, devfwt, devkokyaku As String
        Dim devkk, devi, devjj As Integer
        Dim devmasterdata2(), devjigyou() As String
        Dim devcar As Integer
        Dim hfnn, foldern As String
            Dim databasepath As String 'データベースパス
            Dim systempath As String 'システムパス
            Dim rootdrv As String
            rootdrv = System.IO.Path.GetPathRoot(Application.StartupPath)
            databasepath = rootdrv & "LANVIREX\DATA\"           'データーベースパス
            systempath = rootdrv & "LANVIREX\SYS\"              'システムデータパス
        hfnn = Application.StartupPath

        Dim sRec, dRec As Integer
        ' saifile and bddata hold 100001 slots each. The loop further down reads bddata(0) as the
        ' number of rows stored from slot 1 onward.
        Dim saifile(100000) As String
        Dim bddata(100000) As String
        Dim netin1data, netin1, netout1, InoMotto As String
        Dim cr As String
        netin1data = ""
        bf = ""
        bf2 = ""
        cr = vbCrLf

        ReDim devjigyou(54)
        dRec = 1

        Dim revprt As Integer
        Dim i2, se As Integer
        ' revprt is 1 when CheckBox7 is ticked and 0 otherwise, and is handed to netr.
        If CheckBox7.CheckState = CheckState.Checked Then
            revprt = 1
        Else
            revprt = 0
        End If

        ReDim devmasterdata2(100)
        ReDim devdata2(10000)

        devkokyaku = TextBox1.Text & "\KOKYAKU.TXT"
        foldern = TextBox1.Text
        If System.IO.Directory.Exists(foldern) = False Then
            MsgBox("情報保管フォルダーが見つかりませんもう一度設定してください。")
        ElseIf System.IO.File.Exists(devkokyaku) = False Then
            MsgBox("情報保管フォルダー内に顧客情報が見つかりませんもう一度設定してください。")
        ElseIf Me.Textin.Text = "" Then
            MsgBox("変換するファイル名を指定してください。")
        ElseIf Me.Textout.Text = "" Then
            MsgBox("変換後ファイル名を指定してください。")
        ElseIf Me.ComboBox1.Text = "" Then
            MsgBox("変換ファイルフォーマットを指定してください。")
        ElseIf Me.Textin.Text = Me.Textout.Text Then
            MsgBox("変換するネットと変換後のネットが同じです。変換後のネットネイムを変えてください。")
        Else
            ' An existing output file is overwritten only after the user answers Yes.
            If System.IO.File.Exists(Me.Textout.Text) = True Then
                answer = MessageBox.Show("出力ファイルと同じファイルが存在しますが実行してもよろしいでしょうか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If answer = System.Windows.Forms.DialogResult.No Then '「いいえ」が選択された時
                    Exit Sub
                End If
            End If
            ' For Excel input, texcel1, texcel2 and texcel4 must each hold a column number that is
            ' neither blank nor "0". texcel3 is not required.
            If ComboBox1.Text = "Excel Data" And (texcel1.Text = "" Or texcel1.Text = "0") Then
                MsgBox("読込用エクセルの部品名の列番号を指定して下さい。")
            ElseIf ComboBox1.Text = "Excel Data" And (texcel2.Text = "" Or texcel2.Text = "0") Then
                MsgBox("読込用エクセルの部品番号の列番号を指定して下さい。")
            ElseIf ComboBox1.Text = "Excel Data" And (texcel4.Text = "" Or texcel4.Text = "0") Then
                MsgBox("読込用エクセルの部品番号の列番号を指定して下さい。")
            Else
                ' An error from here on goes to Err1, where its number picks the message.
                On Error GoTo Err1
                Form4.Show()
                Form4.ProgressBar1.Value = 10
                Form4.Label1.Text = "ネット変換処理中"

                netin1 = Me.Textin.Text
                netin1data = Me.ComboBox1.Text
                ' With CheckBox1 ticked, "1" is appended to the format name, so netr receives
                ' "Excel Data1" instead of "Excel Data".
                If ComboBox1.Text = "Excel Data" And CheckBox1.Checked = True Then
                    netin1data = netin1data & 1
                End If
                netout1 = Me.Textout.Text
                devdata1 = ""
                ' netr gets the input path, the format name, the output path, dRec starting at 1,
                ' and both arrays. The run goes on only if devdata1 does not read "bad"
                ' afterwards.
                netr(netin1, netin1data, netout1, dRec, bddata, saifile, revprt, dev, "parts", devdata1)

                If devdata1 = "bad" Then
                    Form4.Hide()
                    MsgBox("ネットフォーマットが一致しません。")
                Else
                    ' opeout runs on bddata only in summary mode, and it runs before any rows are
                    ' written to Excel.
                    If Me.ComboBox2.Text = "まとめ出力" Then
                        opeout(bddata)
                    End If
                    Form4.ProgressBar1.Value = 30
                    Form4.Label1.Text = "エクセル起動中"
                    ' Excel is started through CreateObject and made visible. It is not closed
                    ' here, so the workbook stays open after the run.
                    Dim xls As Microsoft.Office.Interop.Excel.Application = CType(CreateObject("Excel.Application"), Microsoft.Office.Interop.Excel.Application)
                    ' The template is read from the DATA folder beside the executable, not from
                    ' the LANVIREX data path.
                    Dim book As Microsoft.Office.Interop.Excel.Workbook = xls.Workbooks.Open(hfnn & "\DATA\部品表T1V1.xls")
                    Dim sheet As Microsoft.Office.Interop.Excel.Worksheet = CType(book.Worksheets("設定"), Microsoft.Office.Interop.Excel.Worksheet)
                    xls.Visible = True

                    ' SaveAs on a sheet saves its whole workbook under the output path. From here
                    ' on the open workbook is the output file, and the template file is left as it
                    ' was.
                    sheet.SaveAs(netout1)


                    Form4.ProgressBar1.Value = 60
                    Form4.Label1.Text = "エクセル設定中"

                    ' netin1 is reused for one file path after another, and the Err1 message shows
                    ' whichever path it holds when an error occurs.
                    netin1 = systempath & "NETCHG.CFG"
                    sheet.Cells(1, 6).Value = "データパス"
                    sheet.Cells(1, 7).Value = TextBox1.Text
                    sheet.Cells(2, 6).value = "パーツ拡張子"
                    sheet.Cells(2, 7).Value = TextBox2.Text
                    sheet.Cells(3, 6).value = "設定データパス"
                    sheet.Cells(3, 7).Value = netin1

                    sRec = 1

                    ' Row n of columns A to C gets n and the first two fields of line n of
                    ' KOKYAKU.TXT. A blank line still advances sRec and leaves an empty row. Each
                    ' non-blank line needs at least one comma, as the file created by Form1_Load
                    ' has, or reading field 1 raises error 9.
                    netin1 = TextBox1.Text & "\KOKYAKU.TXT"
                    FileOpen(1, netin1, OpenMode.Input)
                    While Not EOF(1)
                        bf = LineInput(1)
                        If bf <> "" Then
                            devmasterdata2 = bf.Split(",")
                            sheet.Cells(sRec, 1).Value = sRec
                            sheet.Cells(sRec, 2).Value = devmasterdata2(0)
                            sheet.Cells(sRec, 3).Value = devmasterdata2(1)
                        End If
                        sRec = sRec + 1
                    End While
                    FileClose(1)

                    sheet = CType(book.Worksheets("入力画面"), Microsoft.Office.Interop.Excel.Worksheet)

                    Form4.ProgressBar1.Value = 70
                    Form4.Label1.Text = "エクセル変換処理中"

                    ' Parts are written from sheet row 4 down, one for each bddata entry from slot
                    ' 1 to the count in bddata(0). pts1in splits each entry into devdata2 slots 1
                    ' to 12.
                    sRec = 1
                    devi = 1
                    For se = 1 To bddata(0)
                        pts1in(devdata2, bddata(se))
                        ' In value mode, column E gets the value from slot 3 instead of the
                        ' library name. ComboBox2_SelectedIndexChanged turns this mode off when
                        ' summary output is chosen.
                        If ComboBox3.Text <> "部品情報" Then
                            devdata2(1) = devdata2(3)
                        End If
                        sheet.Cells(sRec + 3, 2).Value = sRec
                        sheet.Cells(sRec + 3, 5).Value = devdata2(1)    'ライブラリー名
                        sheet.Cells(sRec + 3, 4).Value = devdata2(2)    '部品番号
                        sheet.Cells(sRec + 3, 8).Value = devdata2(3)    '定数※
                        sheet.Cells(sRec + 3, 9).Value = devdata2(4)
                        sheet.Cells(sRec + 3, 7).Value = devdata2(5)
                        sheet.Cells(sRec + 3, 14).Value = devdata2(6)
                        sheet.Cells(sRec + 3, 18).Value = devdata2(7)
                        sheet.Cells(sRec + 3, 19).Value = devdata2(8)
                        sheet.Cells(sRec + 3, 20).Value = devdata2(9)
                        sheet.Cells(sRec + 3, 21).Value = devdata2(10)
                        sheet.Cells(sRec + 3, 10).Value = devdata2(11)
                        sheet.Cells(sRec + 3, 3).Value = devdata2(12)    '部品名
                        sRec = sRec + 1
                    Next
                    ' i2 is the number of rows written. The second pass renumbers column B and
                    ' gathers part names: a row with a library name in E gets the next number and
                    ' becomes the target row devjj, and any part name in C moves to that row.
                    ' Example: with E holding "X", "", "Y" and C holding "a", "b", "c", row 1 is
                    ' numbered 1 and ends with "b", row 2 is left blank in B and C, and row 3 is
                    ' numbered 2 with "c".
                    i2 = sRec - 1
                    devcar = 1
                    devjj = 1
                    For sRec = 1 To i2
                        sheet.Cells(sRec + 3, 2).Value = ""
                        devdata2(12) = sheet.Cells(sRec + 3, 3).Value
                        devdata2(1) = sheet.Cells(sRec + 3, 5).Value

                        If devdata2(1) <> "" Then
                            sheet.Cells(sRec + 3, 2).Value = devcar
                            devcar = devcar + 1
                            devjj = sRec
                        End If
                        If devdata2(12) <> "" Then
                            ' The cell is cleared before the name is written to devjj. When this
                            ' row is itself the target, both cells are the same, and the reverse
                            ' order would erase the name.
                            sheet.Cells(sRec + 3, 3).Value = ""
                            sheet.Cells(devjj + 3, 3).Value = devdata2(12)
                        End If
                    Next

                    ' On success the code falls through into Err1 with Err.Number 0, so no message
                    ' appears and only the cleanup runs.
                    Form4.ProgressBar1.Value = 100
                    Form4.Label1.Text = "終了しました。"
                    Form4.Command1.Enabled = True
Err1:
                    ' 53 is a file that is not found, 1004 one that Excel cannot open.
                    If Err.Number = 1004 Or Err.Number = 53 Then
                        MsgBox(netin1 & "ファイルが見つかりません。ファイル名およびファイルの保管場所が正しいかどうか確認してください。")
                        FileClose(1)
                    ElseIf Err.Number = 7 Then
                        MsgBox("出力指定のファイルがエクセルデータではありません。もう一度確認してください。")
                        FileClose(1)
                    ElseIf Err.Number = 9 Then
                        Form4.Hide()
                        MsgBox("ネット数の許容量が越えました。")
                        FileClose(1)
                    End If
                    '終了
                    Array.Clear(saifile, 0, saifile.Length)
                    Array.Clear(bddata, 0, bddata.Length)
                    Array.Clear(devmasterdata2, 0, devmasterdata2.Length)
                    Array.Clear(devdata2, 0, devdata2.Length)
                    Array.Clear(devjigyou, 0, devjigyou.Length)
                    sheet = Nothing
                    book = Nothing
                    xls = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub Textout_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textout.TextChanged
        ' Button6 is enabled only while an output name is present.
        If Me.Textout.Text = "" Then
            Button6.Enabled = False
        Else
            Button6.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Lets the user choose the data folder and creates the customer files there if they are
    ''' absent. If the dialog is cancelled and no file is found, both messages appear and nothing is
    ''' created.
    ''' </summary>
    Private Sub Button8_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim Dlg As New FolderBrowserDialog
        Dim outdata As String
        Dim SELECTEDCTRT As String
        SELECTEDCTRT = ""

        Dlg.Description = "フォルダを指定してください。"
        Dlg.RootFolder = System.Environment.SpecialFolder.Desktop
        ' The dialog opens at C:\Windows under the desktop root. The chosen folder reaches
        ' NETCHG.CFG only when the form closes.
        Dlg.SelectedPath = "C:\Windows"
        Dlg.ShowNewFolderButton = True
        '「フォルダの参照」ダイアログを表示する
        If Dlg.ShowDialog(Me) = DialogResult.OK Then
            '選択されたフォルダを表示する
            SELECTEDCTRT = Dlg.SelectedPath
            TextBox1.Text = SELECTEDCTRT
        End If

        If System.IO.File.Exists(SELECTEDCTRT & "\KOKYAKU.TXT") = False Then
            MsgBox("顧客情報ファイルがありません。新規に顧客情報ファイルを作成いたします。")
            If SELECTEDCTRT = "" Then
                MsgBox("データベース保管場所を指定して下さい。")
                Exit Sub
            Else
                FileOpen(1, SELECTEDCTRT & "\KOKYAKU.TXT", OpenMode.Output)
                outdata = "マスター,"
                PrintLine(1, outdata)
                FileClose(1)
                FileOpen(1, SELECTEDCTRT & "\マスター.TXT", OpenMode.Output)
                FileClose(1)
            End If
        End If
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        '空データの出現
        If Me.Textout.Text = "" Then
            MsgBox("変換後ファイル名を指定してください。")
        Else
            ' Produces an output workbook without a net file. Textin and ComboBox1 are set to
            ' "TEMP", which Textin_TextChanged skips without guessing, and Button6_Click then runs
            ' with that text as both path and format.
            Me.Textin.Text = "TEMP"
            Me.ComboBox1.Text = "TEMP"
            Call Button6_Click(Button6, New System.EventArgs)
        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        'Netフォーマット選択により出力方法の変更
        If ComboBox1.Text = "Or-CAD BOMLIST" Then
            ComboBox2.Text = "個別出力"
            ComboBox2.Enabled = False
        Else
            ComboBox2.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Picks the new net for the comparison. Setting TextBox3 fires TextBox3_TextChanged, which
    ''' guesses its format into ComboBox4.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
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
            Me.TextBox3.Text = Dialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Setting TextBox4 fires its TextChanged handler, which guesses the format into ComboBox5 and
    ''' enables Button14.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        '旧ネットの参照方法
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
            Me.TextBox4.Text = Dialog.FileName
        End If
    End Sub

    ''' <summary>
    ''' Guesses the old net's format from its name, or from its content, each time TextBox4 changes.
    ''' </summary>
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        Dim netformat(30) As String
        Dim fn, fnn, cuu, finam As String
        Dim nn, rr As Long
        Dim fnlen As Integer
        '入力ネットのフォーマット自動読込
        fn = TextBox4.Text
        If fn = "" Then
            MsgBox("旧ネットファイルを指定後に実行してください。")
            Exit Sub
        End If

        fnlen = Len(fn)
        cuu = UCase(fn)
        ' These are the last three characters of the name in upper case: "a.xls" gives "XLS",
        ' "a.xlsx" gives "LSX". A shorter name is taken whole.
        cuu = Mid(cuu, Math.Max(fnlen - 2, 1), 3)
        ' Any name ending in "xls" or "lsx", in any case, is taken as Excel without being read, so
        ' "data.mlsx" counts too.
        If cuu = "XLS" Or cuu = "LSX" Then
            ComboBox5.Text = "Excel Data"
        ElseIf System.IO.File.Exists(fn) Then
            ' Only a name of an existing file is guessed, so nothing is read while a path is typed.
            ' netformat has 31 slots.
            yosoku(fn, netformat, nn)
            ' nn is one more than the number of candidates yosoku leaves in netformat from slot 1.
            ' For example, nn = 2 means one match, which is set directly; nn = 3 lists slots 1 and
            ' 2 on Form52 to choose from; below 2 means no match.
            If nn = 2 Then
                ComboBox5.Text = netformat(nn - 1)
            ElseIf nn > 2 Then
                Form52.Show()
                For rr = 1 To nn - 1
                    Form52.DataGridView1.Rows.Add(netformat(rr))
                Next
            Else
                MsgBox("対応ネットフォーマットを判別出来ませんでした。手動での設定をお願いいたします。")
            End If
        End If
        Array.Clear(netformat, 0, netformat.Length)
        ' Button14 follows whether TextBox4 holds a name.
        finam = TextBox4.Text
        If finam = "" Then
            Button14.Enabled = False
        Else
            Button14.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Reads the new net (TextBox3, ComboBox4) and then the old net (TextBox4, ComboBox5) through
    ''' netr, and passes both part lists to prtcmpgv, new first. The old net is read only if the new
    ''' one is not reported "bad".
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim ef, bf1, bf2, bf3 As String
        Dim dev As String = ""
        Dim devdataz1(), devdataz2() As String
        Dim netin1, netout1, netin1data, InoMotto As String
        Dim sno As Integer
            Dim chu As String
        '比較を主としたルーチン

        netin1data = ""
        chu = ""
        sno = 1
        ' Each list has 50001 slots, about half the room Button6 gives bddata.
        Dim saidata(50000) As String
        Dim kyudata(50000) As String
        ReDim devdataz1(50000)
        ReDim devdataz2(50000)

        Dim revprt As Integer
        If CheckBox7.CheckState = CheckState.Checked Then
            revprt = 1
        Else
            revprt = 0
        End If

        If Me.TextBox3.Text = "" Then
            MsgBox("新ネットのファイル名を指定してください。")
        ElseIf Me.TextBox4.Text = "" Then
            MsgBox("旧ネットのファイル名を指定してください。")
        ElseIf Me.ComboBox4.Text = "" Then
            MsgBox("新ネットのフォーマットを指定してください。")
        ElseIf Me.ComboBox5.Text = "" Then
            MsgBox("旧ネットのフォーマットを指定してください。")
        ElseIf Me.TextBox3.Text = Me.TextBox4.Text Then
            MsgBox("新と旧のファイル名が同一になっております。")
        ElseIf Me.ComboBox4.Text = "Excel Data" And (texcel1.Text = "" Or texcel1.Text = "0") Then
            MsgBox("読込用エクセルの部品名の列番号を指定して下さい。")
        ElseIf Me.ComboBox4.Text = "Excel Data" And (texcel2.Text = "" Or texcel2.Text = "0") Then
            MsgBox("読込用エクセルの部品番号の列番号を指定して下さい。")
        ElseIf Me.ComboBox4.Text = "Excel Data" And (texcel4.Text = "" Or texcel4.Text = "0") Then
            MsgBox("読込用エクセルの部品番号の列番号を指定して下さい。")
        Else
            Form4.Show()
            Form4.ProgressBar1.Value = 0
            Form4.Label1.Text = "新ネット処理中"
            netin1 = Me.TextBox3.Text
            netin1data = Me.ComboBox4.Text
            If Me.ComboBox4.Text = "Excel Data" And CheckBox1.Checked = True Then
                netin1data = netin1data & 1
            End If
            netout1 = ""
            ef = ""
            ' netout1 is empty because no output file is written. The same sno variable is passed
            ' to both netr calls.
            netr(netin1, netin1data, netout1, sno, devdataz2, saidata, revprt, dev, "parts", ef)
            If ef = "bad" Then
                MsgBox("比較１のネットフォーマットが一致していません。もう一度フォーマットを確認してください。")
                Form4.Hide()
            Else
                Form4.ProgressBar1.Value = 30
                Form4.Label1.Text = "旧ネット処理中"
                netin1 = Me.TextBox4.Text
                netin1data = Me.ComboBox5.Text
                If Me.ComboBox5.Text = "Excel Data" And CheckBox1.Checked = True Then
                    netin1data = netin1data & 1
                End If
                netout1 = ""
                ef = ""
                netr(netin1, netin1data, netout1, sno, devdataz1, kyudata, revprt, dev, "parts", ef)
                If ef = "bad" Then
                    MsgBox("旧ネットのネットフォーマットが一致していません。もう一度フォーマットを確認してください。")
                    Form4.Hide()
                Else
                    Form4.ProgressBar1.Value = 50
                    Form4.Label1.Text = "部品照合処理中"
                    ' prtcmpgv receives chu, which is empty here, then the new list, then the old
                    ' list.
                    prtcmpgv(chu, devdataz2, devdataz1)
                    Form4.ProgressBar1.Value = 100
                    Form4.Label1.Text = "終了しました。"
                    Form4.Command1.Enabled = True
                    Array.Clear(saidata, 0, saidata.Length)
                    Array.Clear(kyudata, 0, kyudata.Length)
                    Array.Clear(devdataz1, 0, devdataz1.Length)
                    Array.Clear(devdataz2, 0, devdataz2.Length)
                End If
            End If
        End If
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub 目次ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 目次ToolStripMenuItem.Click
        ' Opens the topic "4screen_m.htm" in the help file set on HelpProvider1.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.Topic, "4screen_m.htm")
    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem.Click
        FABOUT.Show()
    End Sub

    ''' <summary>
    ''' Summary output resets ComboBox3 to part information and locks it. ComboBox2.Text is also set
    ''' by Form1_Load and by ComboBox1_SelectedIndexChanged.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        '個数表示の変更
        If ComboBox2.Text = "個別出力" Then
            ComboBox3.Enabled = True
        ElseIf ComboBox2.Text = "まとめ出力" Then
            ComboBox3.Text = "部品情報"
            ComboBox3.Enabled = False
        End If
    End Sub

    Private Sub Textin_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Textin.DragEnter
        'ファイルのドラッグアンドドロップイベント
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Textin_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Textin.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ドロップされたすべてのファイル名を取得する
            Dim fileName As System.Object = e.Data.GetData(DataFormats.FileDrop)
            Dim strArray As String() = CType(fileName, String())
            ' Only the first of several dropped files is used, and setting Textin starts the
            ' format guess.
            Textin.Text = strArray(0)
        End If
    End Sub

    ''' <summary>
    ''' Same guess as for TextBox4 but into ComboBox1, with candidates listed on Form5. "TEMP", set
    ''' by Button9, returns early so that no file is read.
    ''' </summary>
    Private Sub Textin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Textin.TextChanged
        Dim netformat(30) As String
        Dim fn, cuu As String
        Dim nn, rr As Long
        Dim fnlen As Integer

        fn = Textin.Text
        If fn = "" Then
            MsgBox("入力ファイルを指定後に実行してください。")
            Exit Sub
        ElseIf fn = "TEMP" Then
            Exit Sub
        End If

        '入力ファイルのフォーマット自動読込

        fnlen = Len(fn)
        cuu = UCase(fn)
        cuu = Mid(cuu, Math.Max(fnlen - 2, 1), 3)

        If cuu = "XLS" Or cuu = "LSX" Then
            ComboBox1.Text = "Excel Data"
        ElseIf System.IO.File.Exists(fn) Then
            yosoku(fn, netformat, nn)
            If nn = 2 Then
                ComboBox1.Text = netformat(nn - 1)
            ElseIf nn > 2 Then
                Form5.Show()
                For rr = 1 To nn - 1
                    Form5.DataGridView1.Rows.Add(netformat(rr))
                Next
            Else
                MsgBox("対応ネットフォーマットを判別出来ませんでした。手動での設定をお願いいたします。")
            End If
        End If
        Array.Clear(netformat, 0, netformat.Length)
    End Sub

    ''' <summary>
    ''' Same guess for the new net, into ComboBox4, with candidates listed on Form51.
    ''' </summary>
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Dim netformat(30) As String
        Dim fn, cuu As String
        Dim nn, rr As Long
        Dim fnlen As Integer
        '入力ネットのフォーマット自動読込
        fn = TextBox3.Text
        If fn = "" Then
            MsgBox("新ネットファイルを指定後に実行してください。")
            Exit Sub
        End If

        fnlen = Len(fn)
        cuu = UCase(fn)
        cuu = Mid(cuu, Math.Max(fnlen - 2, 1), 3)
        If cuu = "XLS" Or cuu = "LSX" Then
            ComboBox4.Text = "Excel Data"
        ElseIf System.IO.File.Exists(fn) Then
            yosoku(fn, netformat, nn)
            If nn = 2 Then
                ComboBox4.Text = netformat(nn - 1)
            ElseIf nn > 2 Then
                Form51.Show()
                For rr = 1 To nn - 1
                    Form51.DataGridView1.Rows.Add(netformat(rr))
                Next
            Else
                MsgBox("対応ネットフォーマットを判別出来ませんでした。手動での設定をお願いいたします。")
            End If
        End If
        Array.Clear(netformat, 0, netformat.Length)
    End Sub

    Private Sub texcel1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles texcel1.KeyPress
        ' Only '0' to '9' get through; every other key, Backspace included, is swallowed. Text
        ' pasted into the box does not pass through KeyPress.
        If e.KeyChar < "0"c Or "9"c < e.KeyChar Then
            e.Handled = True
        End If
    End Sub

    Private Sub texcel2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles texcel2.KeyPress
        ' Same digit-only filter as texcel1.
        If e.KeyChar < "0"c Or "9"c < e.KeyChar Then
            e.Handled = True
        End If
    End Sub

    Private Sub texcel3_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles texcel3.KeyPress
        ' Same filter. Neither Button6 nor Button14 checks texcel3.
        If e.KeyChar < "0"c Or "9"c < e.KeyChar Then
            e.Handled = True
        End If
    End Sub

    Private Sub texcel4_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles texcel4.KeyPress
        ' Same digit-only filter as texcel1.
        If e.KeyChar < "0"c Or "9"c < e.KeyChar Then
            e.Handled = True
        End If
    End Sub
End Class
End Namespace
