' Lets the user edit the character-replacement rules kept in the net-name settings file whose path
' is in Fmain.TextBox9. On load, the lines between NCHANGE START: and NCHANGE END: are read four
' at a time into CSet records and shown as grid rows with four columns. On save, the grid rows are
' gathered again and the file is reread. Its old rule lines are replaced by the grid's, the text
' is written back and the form closes. Load and save share only the file path and the marker
' lines, and each keeps its own record array.
Namespace MELVARIX_CHANGE_EX
Public Class Fbcn

    ''' <summary>
    ''' One rule as four strings, one per grid column and one per file line, in the order cha,
    ''' first, center, last.
    ''' </summary>
    Private Structure CSet
        Dim cha As String
        Dim first As String
        Dim center As String
        Dim last As String
    End Structure

    '----------------------------------
    'Form load 処理 
    '----------------------------------
    Private Sub Fbcn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cur As Integer
        Dim fpath1 As String = ""
        Dim fpath2 As String = ""
        Dim f_name As String
        Dim pl As String = ""
        Dim pl2 As String = ""
        Dim pl3 As String = ""
        Dim pl4 As String = ""
        Dim pl5 As String = ""
        Dim pl6 As String = ""
        Dim pl7 As String = ""

        fpath.fPathAll(fpath1, fpath2, pl, pl2, pl3, pl4, pl5, pl6, pl7)

        ' Indices 0 to 100 give room for 101 rules, and cur counts the complete rules read so far.
        Dim fcha(100) As CSet
        Dim str1 As String = ""
        Dim cr As String = vbCrLf
        Dim ln As String = vbLf
        Dim buf As String
        Dim s As Integer

        f_name = Fmain.TextBox9.Text

        If Not IO.File.Exists(f_name) Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If

        FileOpen(1, f_name, OpenMode.Input)
        cur = 0


        ' s tracks which field the next line fills: 1 is cha, 2 first, 3 center and 4 last, then
        ' back to 1. Lines before the start marker leave s at 0 and are skipped, and the end
        ' marker stops the read. For example, after NCHANGE START: the lines A, B, C, D fill
        ' record 0 and make cur 1.
        Do Until EOF(1)

            buf = LineInput(1)

            If buf = "NCHANGE START:" Then
                s = 1

            ElseIf buf = "NCHANGE END:" Then

                Exit Do

            ElseIf s = 1 Then
                fcha(cur).cha = buf
                s = 2

            ElseIf s = 2 Then
                fcha(cur).first = buf
                s = 3

            ElseIf s = 3 Then
                fcha(cur).center = buf
                s = 4
            ElseIf s = 4 Then
                fcha(cur).last = buf
                s = 1
                cur = cur + 1
            End If

            str1 = str1 & buf & cr
        Loop


        FileClose(1)


        Dim idx As Integer
        ' idx is the last filled index, so with no rules it is -1 and the fill loop adds no rows.
        idx = cur - 1

        DataGridView1.Rows.Clear()
        DataGridView1.MultiSelect = False
        DataGridView1.DefaultCellStyle.DataSourceNullValue = ""  ' 消したセルは DBNull でなく ""
        DataGridView1.AllowUserToAddRows = True
        DataGridView1.Columns(0).ReadOnly = False
        DataGridView1.Columns(1).ReadOnly = False
        DataGridView1.Columns(2).ReadOnly = False
        DataGridView1.Columns(3).ReadOnly = False


        For cur = 0 To idx

            DataGridView1.Rows.Add(fcha(cur).cha, fcha(cur).first, fcha(cur).center, fcha(cur).last)

        Next cur

    End Sub

    '----------------------------------
    'フォーム　クローズ処理 
    '----------------------------------
    Private Sub Fbcn_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


    End Sub


    '----------------------------------
    '保存して終了処理 
    '----------------------------------
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim fpath1 As String = ""
        Dim fpath2 As String = ""
        Dim f_name As String
        Dim pl As String = ""
        Dim pl2 As String = ""
        Dim pl3 As String = ""
        Dim pl4 As String = ""
        Dim pl5 As String = ""
        Dim pl6 As String = ""
        Dim pl7 As String = ""

        fpath.fPathAll(fpath1, fpath2, pl, pl2, pl3, pl4, pl5, pl6, pl7)

        Dim str2 As String = ""
        Dim cr As String = vbCrLf
        Dim ln As String = vbLf
        Dim buf As String
        Dim s As Integer = 0

        Dim fcha(100) As CSet
        Dim cur As Integer
        Dim idx As Integer

        Dim r As DataGridViewRow
        cur = 0
        idx = 0

        ' cur follows the grid row index and idx counts kept rules. Rows whose first cell is empty
        ' are skipped, including the blank new-row line the grid shows, so a rule is saved only if
        ' it has a cha value.
        For Each r In DataGridView1.Rows

            If DataGridView1.Item(0, cur).Value <> "" Then

                fcha(idx).cha = DataGridView1.Item(0, cur).Value
                fcha(idx).first = DataGridView1.Item(1, cur).Value
                fcha(idx).center = DataGridView1.Item(2, cur).Value
                fcha(idx).last = DataGridView1.Item(3, cur).Value

                ' A rule with any field exactly equal to ; stops the save before the file is
                ' opened, so the file stays unchanged and the form stays open.
                If ";" = fcha(idx).cha Or ";" = fcha(idx).first Or ";" = fcha(idx).center Or ";" = fcha(idx).last Then
                    MsgBox("文字置換え機能で（；）文字の置換えはできません。（；）の指定を無くして終了して下さい。")
                    Exit Sub
                End If

                idx = idx + 1

            End If

            cur = cur + 1

        Next
        ' idx becomes the last kept index, so three rows with one blank cha give idx 1.
        idx = idx - 1

        f_name = Fmain.TextBox9.Text

        If Not IO.File.Exists(f_name) Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If

        FileOpen(1, f_name, OpenMode.Input)

        ' s is 0 while lines are copied, 1 while old rule lines are dropped, and 10 once NET SET
        ' END: is copied. Lines after that marker are not copied.
        Do Until EOF(1)

            buf = LineInput(1)

            If buf = "NCHANGE START:" Then
                str2 = str2 & buf & cr

                For cur = 0 To idx

                    If fcha(cur).cha <> "" Then

                        str2 = str2 & fcha(cur).cha & cr
                        str2 = str2 & fcha(cur).first & cr
                        str2 = str2 & fcha(cur).center & cr

                        str2 = str2 & fcha(cur).last & cr

                    End If

                Next

                ' While s is 1, the old rule lines up to NCHANGE END: are dropped, because the
                ' grid rules were already written after the start marker.
                s = 1

            ElseIf buf = "NCHANGE END:" Then
                str2 = str2 & buf & cr
                s = 0

            ElseIf buf = "NET SET END:" Then
                str2 = str2 & buf & cr
                s = 10
                Exit Do

            ElseIf s = 1 Then

            Else
                str2 = str2 & buf & cr

            End If

        Loop

        FileClose(1)


        ' A file with no NET SET END: line gets one appended, so the insertion below has a place
        ' to go.
        If s <> 10 Then
            str2 = str2 & "NET SET END:" & cr
        End If
        ' A file with no NCHANGE START: line gets the section, with the grid rules, before NET SET END:.
        If InStr(cr & str2, cr & "NCHANGE START:" & cr) = 0 Then
            ' In the test above, cr is put before str2 so that a marker on the very first line
            ' still matches as a whole line.
            buf = "NCHANGE START:" & cr
            For cur = 0 To idx
                buf = buf & fcha(cur).cha & cr & fcha(cur).first & cr & fcha(cur).center & cr & fcha(cur).last & cr
            Next
            str2 = Replace(str2, "NET SET END:" & cr, buf & "NCHANGE END:" & cr & "NET SET END:" & cr)
        End If


        ' OpenMode.Output replaces the file's contents with str2.
        FileOpen(1, f_name, OpenMode.Output)

        PrintLine(1, str2)

        FileClose(1)


        ' The form closes only after a successful write, and the early exits above leave it open
        ' for correction.
        Me.Close()

    End Sub

    '----------------------------------
    'キャンセル処理 
    '----------------------------------
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Closes without writing, so any grid edits are discarded.
        Me.Close()

    End Sub
End Class
End Namespace
