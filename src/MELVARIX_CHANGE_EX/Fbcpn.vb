' Lets the user edit character replacement rules, each a character plus start, middle and end
' replacement strings, kept in the net name settings file whose path is in Fmain.TextBox9. On
' load, the lines between "PNCHANGE START:" and "PNCHANGE END:" are parsed into the grid. Missing
' markers are added and written back so that a later save finds a section to fill. Saving rebuilds
' the file: lines outside the section are copied, the section body is replaced by the grid rows,
' and text after "NET SET END:" is dropped.
Namespace MELVARIX_CHANGE_EX
Public Class Fbcpn

    ''' <summary>
    ''' One rule in memory; the four fields map to grid columns 0 to 3 and to four consecutive lines
    ''' in the file.
    ''' </summary>
    Private Structure CSet
        Dim cha As String
        Dim first As String
        Dim center As String
        Dim last As String
    End Structure

    Private Sub Fbcpn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim pathw1 As String = ""
        Dim pathw2 As String = ""

        Dim dpath1Save_Set As String
        Dim Bname1Save_Set As String
        Dim Bname2Save_Set As String
        Dim Bname3Save_Set As String
        Dim ver1 As String
        Dim ver2 As String

        Dim pathw As String = ""
        dpath1Save_Set = ""
        Bname1Save_Set = ""
        Bname2Save_Set = ""
        Bname3Save_Set = ""
        ver1 = ""
        ver2 = ""

        fpath.fPathAll(pathw1, pathw2, pathw, dpath1Save_Set, Bname1Save_Set, Bname2Save_Set, Bname3Save_Set, ver1, ver2)


        Dim potest As Integer
        Dim fname_test As String
        ' New CSet(100) gives indexes 0 to 100, so at most 101 rules can be read.
        Dim dsave1 As CSet() = New CSet(100) {}
        potest = 0
        Dim cell_read_start As Integer
        Dim cell_read_end2 As Integer
        cell_read_start = 0
        cell_read_end2 = 0
        Dim save_all As String = ""
        Dim str1 As String
        Dim str2 As String
        str1 = vbCrLf
        str2 = vbLf

        fname_test = Fmain.TextBox9.Text

        If System.IO.File.Exists(fname_test) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If

        Dim inLine As String
        FileOpen(1, fname_test, OpenMode.Input)
        Dim i As Integer


        i = 0
        ' potest is the parse state: 0 before the rule section, 1 to 4 naming the next field of a
        ' rule, and 5 after the section.
        Do Until EOF(1)
            inLine = LineInput(1)
            ' Each rule is four consecutive lines (character, start, middle, end), so "PNCHANGE
            ' START:", "A", "x", "y", "z" fills one row and leaves i = 1. Fewer than four lines
            ' are not counted. After "PNCHANGE END:" potest is 5, so later lines are not read as rules.
            If inLine = "NET SET END:" Then
                cell_read_end2 = 1
                ' The loop exits before this marker is added to save_all, so any rewrite below
                ' ends the text here and appends the markers itself.
                Exit Do
            ElseIf inLine = "PNCHANGE START:" Then
                potest = 1
            ElseIf inLine = "PNCHANGE END:" Then
                cell_read_start = 1
                potest = 5
            Else
                If potest = 1 Then
                    dsave1(i).cha = inLine
                    potest = 2
                ElseIf potest = 2 Then
                    dsave1(i).first = inLine
                    potest = 3
                ElseIf potest = 3 Then
                    dsave1(i).center = inLine
                    potest = 4
                ElseIf potest = 4 Then
                    dsave1(i).last = inLine
                    potest = 1
                    i = i + 1
                End If
            End If
            ' Every line read, markers included, is kept so the file can be rewritten unchanged
            ' apart from the markers added below.
            save_all = save_all & inLine & str1

        Loop
        FileClose(1)
        ' With no "PNCHANGE START:" an empty rule section is appended before NET SET END:, so the
        ' save step has a start line to write rules under.
        If potest = 0 Then
            save_all = save_all & "PNCHANGE START:" & str1
            save_all = save_all & "PNCHANGE END:" & str1
            save_all = save_all & "NET SET END:" & str1
        ElseIf cell_read_start = 0 Then
            save_all = save_all & "PNCHANGE END:" & str1
            save_all = save_all & "NET SET END:" & str1
        ElseIf cell_read_end2 = 0 Then
            save_all = save_all & "NET SET END:" & str1
        End If
        ' The file is rewritten only when a marker was missing; a complete file is left as it is.
        If potest = 0 Or cell_read_start = 0 Or cell_read_end2 = 0 Then
            FileOpen(1, fname_test, OpenMode.Output)
            PrintLine(1, save_all)
            FileClose(1)
        End If
        Dim idvi As Integer
        ' i counts complete rules, so idvi is the last index; with no rules it is -1 and the fill
        ' loop below does not run.
        idvi = i - 1


        DataGridView1.Rows.Clear()

        DataGridView1.MultiSelect = False
        DataGridView1.DefaultCellStyle.DataSourceNullValue = ""  ' 消したセルは DBNull でなく ""
        ' The trailing new row lets the user add rules; its empty first cell makes the save
        ' handler skip it.
        DataGridView1.AllowUserToAddRows = True
        DataGridView1.Columns(0).ReadOnly = False  '変換文字
        DataGridView1.Columns(1).ReadOnly = False  '先頭置換え文字
        DataGridView1.Columns(2).ReadOnly = False  '途中
        DataGridView1.Columns(3).ReadOnly = False   '最後

        For i = 0 To idvi
            Me.DataGridView1.Rows.Add(dsave1(i).cha, dsave1(i).first, dsave1(i).center, dsave1(i).last)
        Next i

    End Sub


    Private Sub Fbcpn_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Collects the filled grid rows and checks that none of their four fields is exactly ";". It
    ''' then rewrites the settings file with those rules in its rule section and closes the form.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim pathw1 As String = ""
        Dim pathw2 As String = ""

        Dim dpath1Save_Set As String
        Dim Bname1Save_Set As String
        Dim Bname2Save_Set As String
        Dim Bname3Save_Set As String
        Dim ver1 As String
        Dim ver2 As String

        Dim pathw As String = ""
        dpath1Save_Set = ""
        Bname1Save_Set = ""
        Bname2Save_Set = ""
        Bname3Save_Set = ""
        ver1 = ""
        ver2 = ""

        fpath.fPathAll(pathw1, pathw2, pathw, dpath1Save_Set, Bname1Save_Set, Bname2Save_Set, Bname3Save_Set, ver1, ver2)


        Dim potest As Integer
        Dim dsave1 As CSet()
        Dim cell_read_start As Integer
        Dim save_all As String = ""
        Dim str1 As String
        Dim str2 As String
        str1 = vbCrLf
        str2 = vbLf


        Dim dr As DataGridViewRow
        Dim p_count As Integer
        Dim p_set_count As Integer
        potest = 0
        cell_read_start = 0
        ReDim dsave1(100)
        p_count = 0
        p_set_count = 0

        '入力データチェック　先頭;文字変換チェック
        For Each dr In Me.DataGridView1.Rows  'データーグリッドview

            ' Rows whose first cell is empty or Nothing, including the new-row placeholder, are
            ' skipped, so the rules are packed with no gaps; p_count follows the grid row and
            ' p_set_count the packed index.
            If DataGridView1.Item(0, p_count).Value <> "" Then   'データーがあればコピー

                '変換文字を取得
                dsave1(p_set_count).cha = Me.DataGridView1.Item(0, p_count).Value
                dsave1(p_set_count).first = Me.DataGridView1.Item(1, p_count).Value
                dsave1(p_set_count).center = Me.DataGridView1.Item(2, p_count).Value
                dsave1(p_set_count).last = Me.DataGridView1.Item(3, p_count).Value

                If ";" = dsave1(p_set_count).cha Or ";" = dsave1(p_set_count).first Or ";" = dsave1(p_set_count).center Or ";" = dsave1(p_set_count).last Then

                    MsgBox("文字置換え機能で（；）文字の置換えはできません。（；）の指定を無くして終了して下さい。")
                    ' Nothing is written and the form stays open so the user can correct the grid.
                    Exit Sub
                End If
                p_set_count = p_set_count + 1

            End If
            p_count = p_count + 1
        Next dr
        ' Now the last filled index; it is -1 when no rule was entered, which leaves the section
        ' empty.
        p_set_count = p_set_count - 1


        'ネットファイルの内容を取得

        Dim DirPath1 As String
        DirPath1 = Fmain.TextBox9.Text

        If System.IO.File.Exists(DirPath1) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If

        Dim inLine As String
        FileOpen(1, DirPath1, OpenMode.Input)

        Do Until EOF(1)
            inLine = LineInput(1)
            ' The grid rules replace the old section body; potest = 1 suppresses the old rule
            ' lines until PNCHANGE END: is reached.
            If inLine = "PNCHANGE START:" Then
                save_all = save_all & inLine & str1

                For p_count = 0 To p_set_count
                    If dsave1(p_count).cha = "" Then  '何もないときはカット
                    Else
                        save_all = save_all & dsave1(p_count).cha & str1
                        save_all = save_all & dsave1(p_count).first & str1
                        save_all = save_all & dsave1(p_count).center & str1
                        save_all = save_all & dsave1(p_count).last & str1
                    End If
                Next p_count
                potest = 1

            ElseIf inLine = "PNCHANGE END:" Then
                save_all = save_all & inLine & str1
                potest = 0
                cell_read_start = 1

            ElseIf inLine = "NET SET END:" Then
                save_all = save_all & inLine & str1
                potest = 10
                ' Lines after this marker are not copied, so they are lost when the file is
                ' overwritten.
                Exit Do
            Else
                If potest <> 1 Then
                    save_all = save_all & inLine & str1
                End If

            End If

        Loop
        '終端文字が見つからないままEOF　→　追加のうえ保存
        FileClose(1)
        If cell_read_start = 0 Then '終端文字がnothings
            save_all = save_all & "PNCHANGE END:" & str1
        End If

        If potest <> 10 Then '終端文字がnothings
            save_all = save_all & "NET SET END:" & str1
        End If

        FileOpen(1, DirPath1, OpenMode.Output)
        ' PrintLine adds its own line end after save_all, which already ends in CRLF, so the file
        ' ends with a blank line; Load stops at NET SET END: and never reads it.
        PrintLine(1, save_all)
        FileClose(1)
        Me.Close()

    End Sub

    ''' <summary>
    ''' Closes without writing, so grid edits are discarded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()

    End Sub
End Class
End Namespace
