' Compares two Excel workbooks chosen by the user and shows the differences as a text report in
' Text4. The two browse buttons fill Text1 and Text2, and Text2_TextChanged enables the run
' button. Button4_Click passes each path to mnExcelIn.Excelr with its own 10000-by-26 string array
' and the start row. It then compares the arrays either by row position or by matching rows on one
' key column. Form4 serves as a progress dialog during the run, and Button9_Click writes whatever
' report is in Text4 to a file and opens it in Notepad, so it has content only after a run.
Imports System.Text      '  入力文字コードの指定
Imports System.IO        '  ファイル入力用の定義
Imports System.Windows.Forms
Imports Microsoft.Office.Interop


Namespace MELVARIX_CHANGE_EX
Public Class FExcelCmp
    Private Sub FExcelCmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '/* 変数の初期化 */
        Dim sd_ex1(10) As String
        Dim sn_ex1 As String = ""
        Dim sn_ex2 As String = ""
        Dim sl(3) As String
        Dim p(100) As String

        '/* フォーム名の表示 */
        Me.Text = My.Application.Info.Title
        ' Str puts a leading space before non-negative numbers, so version 1.2 shows as "Ver 1.
        ' 2".
        Me.Label3.Text = My.Application.Info.Title & " Ver" & Str(My.Application.Info.Version.Major) & "." _
                             & Str(My.Application.Info.Version.Minor) & "（エクセルデータ比較）"

        Dim sp_ex1 As String = ""
        Dim sp_sp As String = ""
        Dim sn_dtp As String = ""
        Dim sl_ex1 As String = ""
        Dim sl_ex2 As String = ""
        Dim sd_cnt As String = ""
        Dim sn_dtp2 As String = ""
        Dim fname As String = ""
        Dim fname2 As String = ""

        ' fPathAll is called with nine empty strings; of these, this handler afterwards uses only
        ' sn_dtp, as the settings file path.
        fpath.fPathAll(sp_ex1, sp_sp, sn_dtp, sl_ex1, sl_ex2, sd_cnt, sn_dtp2, fname, fname2)
        Dim snet As String = ""
        Dim sfile As String = sn_dtp
        '/*  設定ファイルが存在しなければ作成する */
        If Not File.Exists(sfile) Then
            ' The text left in snet by netsetFile becomes the new file's single line. File number
            ' 1 is opened and closed inside this block, so it is free again for Button9_Click.
            makefile.netsetFile(snet)
            FileOpen(1, sfile, OpenMode.Output, OpenAccess.Default)
            PrintLine(1, snet)
            FileClose(1)
        End If

        Text1.Text = ""
        Text2.Text = ""
        ' Starting checked selects comparison by row position; CheckBox1_CheckedChanged disables
        ' TextOrgC whenever the box is checked.
        CheckBox1.CheckState = CheckState.Checked
        TextOrgC.Text = "1"
        TextStartRow.Text = "1"

        ' The run button starts disabled and is enabled only by Text2_TextChanged once a second
        ' path is present.
        Button4.Text = "比較実行"
        Text4.TextAlign = HorizontalAlignment.Left ' 左寄せ
        Text4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)  '/* 文字色 */

        '/********************************************************************************************/
        Button4.Enabled = False
        '/********************************************************************************************/

        System.Array.Clear(sd_ex1, 0, sd_ex1.Length)
        System.Array.Clear(sl, 0, sl.Length)
        System.Array.Clear(p, 0, p.Length)

    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        '/* フォームの表示解除 */
        Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the chosen workbook path into Text1; cancelling leaves the previous path unchanged.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fd As New OpenFileDialog()
        'はじめのファイル名を指定する
        '「ファイル名」で表示される文字列を指定する
        fd.FileName = ""
        'はじめに表示されるフォルダを指定する
        '指定しない（空の文字列）の時は、現在のディレクトリが表示される
        fd.InitialDirectory = ""
        '[ファイルの種類]に表示される選択肢を指定する
        '指定しないとすべてのファイルが表示される
        fd.Filter = _
            "エクセルファイル (*.XLS) |*.XLS;*.XLSX|全てのファイル (*.*) |*.*"
        '[ファイルの種類]ではじめに選択されるものを指定する
        fd.FilterIndex = 1
        'タイトルを設定する
        fd.Title = "開くファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        fd.RestoreDirectory = True
        '存在しないファイルの名前が指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        fd.CheckFileExists = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        fd.CheckPathExists = True

        'ダイアログを表示する
        If fd.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき、選択されたファイル名を表示する
            Text1.Text = fd.FileName
        End If

    End Sub

    ''' <summary>
    ''' Same dialog as Button1_Click, but fills Text2, which in turn enables or disables the run
    ''' button.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim fd As New OpenFileDialog()
        'はじめのファイル名を指定する
        '「ファイル名」で表示される文字列を指定する
        fd.FileName = ""
        'はじめに表示されるフォルダを指定する
        '指定しない（空の文字列）の時は、現在のディレクトリが表示される
        fd.InitialDirectory = ""
        '[ファイルの種類]に表示される選択肢を指定する
        '指定しないとすべてのファイルが表示される
        fd.Filter = _
            "エクセルファイル (*.XLS) |*.XLS;*.XLSX|全てのファイル (*.*) |*.*"
        '[ファイルの種類]ではじめに選択されるものを指定する
        fd.FilterIndex = 1
        'タイトルを設定する
        fd.Title = "開くファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元するようにする
        fd.RestoreDirectory = True
        '存在しないファイルの名前が指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        fd.CheckFileExists = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        fd.CheckPathExists = True

        'ダイアログを表示する
        If fd.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき、選択されたファイル名を表示する
            Text2.Text = fd.FileName
        End If
    End Sub

    ''' <summary>
    ''' Validates the inputs, builds the report header, fills both arrays, takes one of two
    ''' comparison paths and writes the report to Text4. Every reported differing row or unmatched
    ''' row adds one to d_cnt, which appears as the error total at the end.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        '/* 変数の初期化 */
        Dim d_cnt As Integer
        Dim sd_lst As String = ""
        Dim sd_hed As String = ""
        Dim sl_out As String
        Dim sd_wk1 As String
        Dim sd_wk2 As String
        Dim sd_ex3 As String
        Dim sd_ex4 As String
        Dim i_dif As Integer
        Dim sn_ex1 As String
        Dim sl_ex1 As String
        Dim sl_fil As String
        Dim sm_ex1 As String
        Dim sl_ex3 As String
        Dim sl_ex2 As String
        Dim sl_dtp As String
        Dim sl_dtp2 As String
        Dim sd_ex1 As String
        Dim sd_ex2 As String
        Dim sl_ent As String = Chr(13) + Chr(10)  ' 改行コード
        Dim ii As Integer
        Dim c_cnt As Integer
        Dim i As Integer
        Dim orgC As Integer
        Dim strow As Integer
        Dim ii2 As Integer
        Dim ii3 As Integer
        Dim i_lst As Integer
        Dim siem_lst(,) As String


        '/* パラメータ未入力のチェック */
        If Text1.Text = "" Then
            MsgBox("比較１のファイル名を指定してください。")
            Return
        ElseIf Text2.Text = "" Then
            MsgBox("比較２のファイル名を指定してください。")
            Return
        ElseIf Text1.Text = Text2.Text Then
            MsgBox("比較１と比較２のファイル名が同一になっております。")
            Return
        ElseIf Not IsNumeric(TextStartRow.Text) Then
            ' The start row must be numeric because it is converted with CInt and added to every
            ' reported row number.
            MsgBox("比較開始行を数値で指定してください。")
            Return
        ElseIf CheckBox1.CheckState <> CheckState.Checked And Not (IsNumeric(TextOrgC.Text) AndAlso Val(TextOrgC.Text) >= 1 And Val(TextOrgC.Text) <= 26) Then
            MsgBox("比較基準列は１から２６で指定してください。")
            Return
        End If
        Text4.TextAlign = HorizontalAlignment.Left ' 左寄せ
        Text4.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF)  '/* 文字色 */

        '/* init */
        sn_ex1 = ""
        sl_ex1 = ""
        sl_ex2 = ""
        sl_out = ""
        sl_fil = ""
        ' sl_ex2 collects the start and later the end time, sl_fil the two paths, sm_ex1 the
        ' settings and sl_ex3 a separator; they are joined in that order ahead of the results.
        sl_ex2 = sl_ex2 & "_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/" & sl_ent & sl_ent
        sl_ex2 = sl_ex2 & "開始時間　　：　" & CStr(Today) & " " & CStr(TimeOfDay) & sl_ent
        sl_fil = sl_fil & "比較ファイル1　　：　" & Text1.Text & sl_ent
        sl_fil = sl_fil & "比較ファイル2　　：　" & Text2.Text & sl_ent & sl_ent
        sm_ex1 = "   　　 >>>>>>>>>>>>>>>>>>>>設定状態<<<<<<<<<<<<<<<<<<<<           " & sl_ent & sl_ent
        sm_ex1 = sm_ex1 & "＜比較基準列＞　　　" & TextOrgC.Text & "列目を基準に比較。　　　＊＊" & sl_ent & sl_ent
        sm_ex1 = sm_ex1 & "＜比較開始行＞　　　" & TextStartRow.Text & "行目から最終までを比較。＊＊" & sl_ent & sl_ent
        sl_ex3 = sl_ent & sl_ent
        sl_ex3 = sl_ex3 & "_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/_/" & sl_ent & sl_ent


        '/* 検索ダイアログ表示 */
        Form4.Show()

        '/* プログレスバー */
        Form4.ProgressBar1.Value = 0
        ' Show is modeless, so this handler keeps running while the progress moves through 0, 25,
        ' 50, 75 and 100 as each stage begins.
        Form4.Label1.Text = "変換処理中"
        '/* int 後  */
        Dim sp_ex1 As String
        Dim sp_ex2 As String

        '/* 出力ファイルの設定 */
        sp_ex1 = ""
        sp_ex2 = ""
        ' Indices run 0 to 10000 by 0 to 26. The comparison reads element (0,0) as the row count,
        ' column 0 of each row as a match flag in key mode, and columns 1 to 26 as cell values.
        ' Array row 1 corresponds to sheet row strow.
        Dim siem_ex1(10000, 26) As String
        Dim siem_ex2(10000, 26) As String
        sp_ex1 = Text1.Text
        sp_ex2 = Text2.Text
        strow = CInt(TextStartRow.Text)

        Form4.ProgressBar1.Value = 25
        Form4.Label1.Text = "比較1情報抽出中"

        ' Both files get the same start row, so row i refers to the same sheet row in both arrays.
        mnExcelIn.Excelr(sp_ex1, siem_ex1, strow)

        Form4.ProgressBar1.Value = 50
        Form4.Label1.Text = "比較2情報抽出中"

        mnExcelIn.Excelr(sp_ex2, siem_ex2, strow)
        Form4.ProgressBar1.Value = 75
        Form4.Label1.Text = "比較処理中"


        If CheckBox1.CheckState = CheckState.Checked Then
            ' CInt makes the counts compare as numbers; as strings "9" would sort after "10". The
            ' smaller count becomes c_cnt, the larger i_lst, and siem_lst refers to the longer
            ' array. With 8 rows in file 1 and 10 in file 2, rows 1 to 8 are compared cell by cell
            ' and rows 9 and 10 of file 2 are listed as missing from file 1. On equal counts the
            ' first branch runs and no rows are listed.
            If CInt(siem_ex1(0, 0)) <= CInt(siem_ex2(0, 0)) Then
                c_cnt = siem_ex1(0, 0)
                i_lst = siem_ex2(0, 0)
                siem_lst = siem_ex2
                sl_ex1 = sl_ent & "＜比較ファイル1に存在しない比較ファイル2の行＞" & sl_ent
            Else
                i_lst = siem_ex1(0, 0)
                c_cnt = siem_ex2(0, 0)
                siem_lst = siem_ex1
                sl_ex1 = sl_ent & "＜比較ファイル2に存在しない比較ファイル1の行＞" & sl_ent
            End If


            For i = 1 To i_lst
                If i > c_cnt Then
                    ' Row numbers are printed as sheet rows: with strow 5, array row 1 prints as
                    ' row 5.
                    sd_lst = sd_lst & sl_ent & "行　　　　　　; 　" & CStr(i + strow - 1) & sl_ent
                    For ii = 1 To 26
                        sd_lst = sd_lst & siem_lst(i, ii) & "/"
                    Next ii
                    sd_lst = sd_lst & sl_ent & "---------------------------------" & sl_ent & sl_ent
                    d_cnt = d_cnt + 1
                Else
                    ' Every per-row string is reset so nothing carries over from the previous row.
                    i_dif = 0
                    sd_ex3 = ""
                    sd_ex1 = ""
                    sl_dtp = ""
                    sd_wk1 = ""
                    sd_ex4 = ""
                    sd_ex2 = ""
                    sl_dtp2 = ""
                    sd_wk2 = ""
                    For ii = 1 To 26
                        ' Any differing cell marks the row. sd_ex3 and sd_ex4 collect only the
                        ' differing values, while sd_ex1 and sd_ex2 collect the full rows for
                        ' context.
                        If siem_ex1(i, ii) <> siem_ex2(i, ii) Then
                            i_dif = 1
                            sl_dtp = CStr(i + strow - 1)
                            sd_ex3 = sd_ex3 & siem_ex1(i, ii) & " , "
                            sd_ex4 = sd_ex4 & siem_ex2(i, ii) & " , "
                        End If
                        sd_ex1 = sd_ex1 & siem_ex1(i, ii) & " , "
                        sd_ex2 = sd_ex2 & siem_ex2(i, ii) & " , "
                    Next ii


                    ' A differing row adds four lines and a rule to the report and counts once,
                    ' however many of its cells differ.
                    If i_dif = 1 Then
                        '/* 結果の出力 */
                        sn_ex1 = sn_ex1 & "比較ファイル１; " & sl_dtp & "行 " & sd_ex1 & sl_ent
                        sn_ex1 = sn_ex1 & "比較ファイル２; " & sl_dtp & "行 " & sd_ex2 & sl_ent

                        sn_ex1 = sn_ex1 & "１の異なる箇所;  　" & sd_ex3 & sl_ent
                        sn_ex1 = sn_ex1 & "２の異なる箇所;    " & sd_ex4 & sl_ent
                        sn_ex1 = sn_ex1 & "----------------------------" & sl_ent
                        d_cnt = d_cnt + 1
                    End If
                End If

            Next i
            ' The list of extra rows is placed after all the cell differences.
            sn_ex1 = sn_ex1 & sl_ex1 & sd_lst
        Else
            '/* 基準列指定のロジック変更   030805 */


            orgC = TextOrgC.Text

            '/* 比較ファイルの最終行を求める */
            c_cnt = siem_ex1(0, 0)
            ' In this mode both row counts are used in full, since rows are paired by key value
            ' rather than by position.
            i_lst = siem_ex2(0, 0)

            '/* ii = orgC の行と一致する active 行を探し、１列目に 1 を入れる */
            For ii = 1 To c_cnt
                ' Rows whose key cell is "_" are skipped here and in both unmatched lists below.
                If siem_ex1(ii, orgC) <> "_" Then
                    ' Each file 1 row is paired with the first file 2 row that has the same key,
                    ' and both rows are flagged "1" in column 0. Flagged file 2 rows are not
                    ' skipped, so two file 1 rows sharing key K both pair with the first file 2
                    ' row holding K. A later file 2 row with K stays unflagged and is listed as
                    ' missing.
                    For ii2 = 1 To i_lst
                        '/* check */
                        If siem_ex1(ii, orgC) = siem_ex2(ii2, orgC) Then
                            siem_ex1(ii, 0) = "1"
                            siem_ex2(ii2, 0) = "1"
                            '/* 比較ロジック */
                            i_dif = 0
                            sd_ex3 = ""
                            sd_ex1 = ""
                            sl_dtp = ""
                            sd_wk1 = ""
                            sd_ex4 = ""
                            sd_ex2 = ""
                            sl_dtp2 = ""
                            sd_wk2 = ""
                            For ii3 = 1 To 26
                                If siem_ex1(ii, ii3) <> siem_ex2(ii2, ii3) Then
                                    i_dif = 1
                                    ' The paired rows can sit at different positions, so each side
                                    ' keeps its own sheet row: file 1 row 3 matched to file 2 row
                                    ' 7 with strow 2 prints rows 4 and 8.
                                    sl_dtp = CStr(ii + strow - 1)
                                    sl_dtp2 = CStr(ii2 + strow - 1)
                                    sd_ex3 = sd_ex3 & siem_ex1(ii, ii3) & " , "
                                    sd_ex4 = sd_ex4 & siem_ex2(ii2, ii3) & " , "
                                End If
                                sd_ex1 = sd_ex1 & siem_ex1(ii, ii3) & " , "
                                sd_ex2 = sd_ex2 & siem_ex2(ii2, ii3) & " , "
                            Next ii3
                            '/* 差分出力 */
                            If i_dif = 1 Then
                                '/* 結果の出力 */
                                sn_ex1 = sn_ex1 & "比較ファイル１; " & sl_dtp & "行 " & sd_ex1 & sl_ent
                                sn_ex1 = sn_ex1 & "比較ファイル２; " & sl_dtp2 & "行 " & sd_ex2 & sl_ent

                                sn_ex1 = sn_ex1 & "１の異なる箇所;  　" & sd_ex3 & sl_ent
                                sn_ex1 = sn_ex1 & "２の異なる箇所;    " & sd_ex4 & sl_ent
                                sn_ex1 = sn_ex1 & "----------------------------" & sl_ent
                                d_cnt = d_cnt + 1
                            End If

                            ' Stopping at the first match means each file 1 row is compared at
                            ' most once.
                            Exit For
                        End If
                    Next ii2
                End If
            Next ii
            sd_lst = ""
            sl_ex1 = sl_ent & "＜比較ファイル2に存在しない比較ファイル1の行＞" & sl_ent
            For ii = 1 To c_cnt
                ' An unflagged file 1 row with a real key found no row with that key in file 2.
                If siem_ex1(ii, 0) <> "1" And siem_ex1(ii, orgC) <> "_" Then
                    sd_lst = sd_lst & sl_ent & "行　　　　　　; 　" & CStr(ii + strow - 1) & sl_ent

                    For i = 1 To 26
                        sd_lst = sd_lst & siem_ex1(ii, i) & "/"
                    Next i
                    sd_lst = sd_lst & sl_ent & "---------------------------------" & sl_ent
                    d_cnt = d_cnt + 1
                End If
            Next ii
            sn_ex1 = sn_ex1 & sl_ex1 & sd_lst
            sd_lst = ""
            sl_ex1 = sl_ent & "＜比較ファイル1に存在しない比較ファイル2の行＞" & sl_ent
            For ii = 1 To i_lst
                ' Same test applied the other way: file 2 rows whose key never appeared in file 1.
                If siem_ex2(ii, 0) <> "1" And siem_ex2(ii, orgC) <> "_" Then
                    sd_lst = sd_lst & sl_ent & "行　　　　　　; 　" & CStr(ii + strow - 1) & sl_ent

                    For i = 1 To 26
                        sd_lst = sd_lst & siem_ex2(ii, i) & "/"
                    Next i
                    sd_lst = sd_lst & sl_ent & "---------------------------------" & sl_ent
                    d_cnt = d_cnt + 1
                End If
            Next ii
            sn_ex1 = sn_ex1 & sl_ex1 & sd_lst
        End If


        '/* ファイルの最終処理 */
        sn_ex1 = sn_ex1 & "================================================================" & sl_ent
        sn_ex1 = sn_ex1 & "                  エラー総数      " & CStr(d_cnt) & "件" & sl_ent
        sn_ex1 = sn_ex1 & "================================================================" & sl_ent
        sl_ex2 = sl_ex2 & "終了時間　　：　" & CStr(Today) & " " & CStr(TimeOfDay) & sl_ent & sl_ent
        ' The report is assembled as times, paths, settings, separator, then results, and this
        ' text is what Text4 shows.
        sd_lst = sl_ex2 & sl_fil & sm_ex1 & sl_ex3 & sn_ex1
        sn_ex1 = sd_lst
        sd_lst = sl_ex2 & sl_fil & sl_out
        sl_out = sd_lst

        '/* テキストボックスへ出力する */
        Text4.Text = sd_hed & sn_ex1


        '/* プログレスバーの表示を終了 */
        Form4.ProgressBar1.Value = 100
        ' Command1 on the progress dialog is enabled only here, after the report is in place.
        Form4.Command1.Enabled = True
        Form4.Label1.Text = "処理が終了しました。"

    End Sub
    ''' <summary>
    ''' Only Text2 controls the run button; an empty Text1 is caught by the check in Button4_Click.
    ''' </summary>
    Private Sub Text2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text2.TextChanged
        '/* テキスト2が記入されたときのみ実行ボタンをアクティブにする */
        '/********************************************************************************************/
        If Text2.Text = "" Then
            Button4.Enabled = False
        Else
            Button4.Enabled = True
        End If

        '/********************************************************************************************/

    End Sub

    ''' <summary>
    ''' TextOrgC is editable only in key-column mode, the only mode that reads it.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.CheckState = CheckState.Checked Then
            TextOrgC.Enabled = False
        Else
            TextOrgC.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the report in Text4 to the path that fPathAll leaves in sl_ex1 and opens it in
    ''' Notepad. OpenMode.Output replaces any earlier content of that file. The error handler is set
    ''' after fPathAll, so it covers the write and the Shell call but not the path lookup.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim sp_ex1 As String = ""
        Dim sp_sp As String = ""
        Dim sn_dtp As String = ""
        Dim sl_ex1 As String = ""
        Dim sl_ex2 As String = ""
        Dim sd_cnt As String = ""
        Dim sn_dtp2 As String = ""
        Dim fname As String = ""
        Dim fname2 As String = ""
        Dim fname3 As String
        Dim fname4 As String
        Dim sfile As String

        fpath.fPathAll(sp_ex1, sp_sp, sn_dtp, sl_ex1, sl_ex2, sd_cnt, sn_dtp2, fname, fname2)
        fname3 = ""

        '/* 結果チエック */

        On Error GoTo Err1
        ' An empty Text4 means no run has produced a report yet.
        fname4 = Text4.Text
        If fname4 = "" Then
            MsgBox("ネット比較結果は有りません。実行後に表示してください。")
            Exit Sub
        End If

        FileOpen(1, sl_ex1, OpenMode.Output, OpenAccess.Default)
        PrintLine(1, fname3 & fname4)
        FileClose(1)

        sfile = "notepad.exe " & sl_ex1
        Shell(sfile, AppWinStyle.NormalFocus)
        Exit Sub

' An error from writing the file or starting Notepad jumps here and is shown.
Err1:
        MsgBox("比較結果を表示できません。" & Err.Description)


    End Sub


    Private Sub 目次ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 目次ToolStripMenuItem.Click
        ' Opens the help page from a fixed absolute path on the local disk.
        Help.ShowHelp(Me, "C:\Users\SampleUser\Documents\Visual Studio 2008\Projects\MELVARIX CHANGE EX\MELVARIX CHANGE EX\HELP\4screen_ecm.htm")
    End Sub


    '/******************************************************************************/
    Private Sub バージョンToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョンToolStripMenuItem.Click
        ' Shows FABOUT without blocking this form.
        FABOUT.Show()

    End Sub

End Class
End Namespace
