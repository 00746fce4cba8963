' Lets the user edit the character-replacement rules kept in the net name settings file named in
' Fmain.TextBox9. On load, the lines between "RCHANGE START:" and "RCHANGE END:" are read four at
' a time into the grid, one row per rule. Button2 reads the rules back from the grid and refuses
' any cell that is exactly "," or ".". It then rewrites the file with that section replaced,
' keeping other lines only up to "NET SET END:". Button1 closes the form without writing.
Option Explicit On

Namespace MELVARIX_CHANGE_EX
Public Class Fbcr


    ''' <summary>
    ''' One replacement rule; the field order matches both the four-line group order in the file and
    ''' grid columns 0 to 3.
    ''' </summary>
    Private Structure CSet
        Public cha As String        '禁止文字
        Public first As String      '置き換え文字(先頭)
        Public center As String     '置き換え文字(中程)
        Public last As String       '置き換え文字(最後)
    End Structure


    Private Sub Fbcr_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Dim Spath As String = ""
        Dim Dpath As String = ""
        Dim Errpath As String = ""
        Dim Csvpath As String = ""
        Dim Pdfpath As String = ""
        Dim Rcdpath As String = ""
        Dim Macropath As String = ""
        Dim Mcdpath As String = ""
        Dim DRpath As String = ""
        Call fpath.fPathAll(Spath, Dpath, Errpath, Csvpath, _
                                Pdfpath, Rcdpath, Macropath, Mcdpath, _
                                DRpath)
        ' Indices 0 to 100, so at most 101 rules fit.
        Dim cset(100) As CSet

        Dim sbuf As String
        Dim totalstr As String
        Dim crlf As String
        Dim lf As String
        Dim fname As String

        Dim rstatus As Integer
        Dim i As Integer
        Dim maxi As Integer

        totalstr = ""
        crlf = vbCrLf
        lf = vbLf
        fname = Fmain.TextBox9.Text
        If System.IO.File.Exists(fname) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If

        FileOpen(1, fname, OpenMode.Input)
        i = 0
        ' rstatus starts at 0, so lines before "RCHANGE START:" are skipped. States 1 to 4 take
        ' the forbidden character, then the first, middle and last replacements, and i advances
        ' only after the fourth. Example: START, "a", "b", "c", "d", "e", END gives one rule; the
        ' lone "e" stays partial and is not shown.
        While (EOF(1) = False)
            sbuf = LineInput(1)
            If (sbuf = "RCHANGE START:") Then
                rstatus = 1
            ElseIf (sbuf = "RCHANGE END:") Then
                Exit While
            ElseIf (rstatus = 1) Then
                cset(i).cha = sbuf
                rstatus = 2
            ElseIf (rstatus = 2) Then
                cset(i).first = sbuf
                rstatus = 3
            ElseIf (rstatus = 3) Then
                cset(i).center = sbuf
                rstatus = 4
            ElseIf (rstatus = 4) Then
                cset(i).last = sbuf
                rstatus = 1
                i = i + 1
            End If
            totalstr = totalstr + sbuf + crlf
        End While
        FileClose(1)
        ' i counts complete rules, so with none maxi is -1 and the loop below adds no rows.
        maxi = i - 1
        DataGridView1.Rows.Clear()
        DataGridView1.MultiSelect = False
        DataGridView1.DefaultCellStyle.DataSourceNullValue = ""  ' 消したセルは DBNull でなく ""
        ' The extra blank row lets the user type new rules; Button2 skips any row whose first cell
        ' is empty.
        DataGridView1.AllowUserToAddRows = True
        DataGridView1.Columns(0).ReadOnly = False

        DataGridView1.Columns(1).ReadOnly = False
        DataGridView1.Columns(2).ReadOnly = False
        DataGridView1.Columns(3).ReadOnly = False

        For i = 0 To maxi
            DataGridView1.Rows.Add(New Object() {cset(i).cha, cset(i).first, _
                                        cset(i).center, cset(i).last})
        Next i

        Exit Sub

    End Sub
    Private Sub Fbcr_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing


    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Dim Spath As String = ""
        Dim Dpath As String = ""
        Dim Errpath As String = ""
        Dim Csvpath As String = ""
        Dim Pdfpath As String = ""
        Dim Rcdpath As String = ""
        Dim Macropath As String = ""
        Dim Mcdpath As String = ""
        Dim DRpath As String = ""
        Call fpath.fPathAll(Spath, Dpath, Errpath, Csvpath, _
                                Pdfpath, Rcdpath, Macropath, Mcdpath, _
                                DRpath)

        Dim totalstr As String
        Dim crlf As String
        Dim lf As String

        totalstr = ""
        crlf = vbCrLf
        lf = vbLf

        Dim sbuf As String
        Dim fname As String

        Dim rstatus As Integer

        Dim i As Integer
        Dim row As DataGridViewRow
        Dim cset(100) As CSet
        Dim maxi As Integer
        rstatus = 0
        i = 0
        ' i follows the grid row index while maxi counts kept rules; maxi starts at 0, the Integer
        ' default. Rows with an empty first cell are skipped, including the blank new row, whose
        ' Nothing value compares equal to "". Clearing the forbidden character therefore drops
        ' that rule.
        For Each row In DataGridView1.Rows
            If (DataGridView1(0, i).Value <> "") Then
                cset(maxi).cha = DataGridView1(0, i).Value
                cset(maxi).first = DataGridView1(1, i).Value
                cset(maxi).center = DataGridView1(2, i).Value
                cset(maxi).last = DataGridView1(3, i).Value
                '(,)文字の置換え禁止　２０１４．６．６
                If ("," = cset(maxi).cha Or "," = cset(maxi).first Or "," = cset(maxi).center Or _
                    "," = cset(maxi).last) Then
                    MsgBox("文字置換え機能で（，）文字の置換えはできません。（，）の指定を無くして終了して下さい。")
                    ' Leaving here writes nothing and keeps the form open so the cell can be
                    ' corrected.
                    Exit Sub
                End If
                If ("." = cset(maxi).cha Or "." = cset(maxi).first Or "." = cset(maxi).center Or _
                    "." = cset(maxi).last) Then
                    MsgBox("文字置換え機能で（．）文字の置換えはできません。（．）の指定を無くして終了して下さい。")
                    Exit Sub
                End If
                maxi = maxi + 1
            End If
            i = i + 1
        Next row
        ' maxi now holds the last used index, or -1 when no rule was kept.
        maxi = maxi - 1

        fname = Fmain.TextBox9.Text

        If System.IO.File.Exists(fname) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If

        FileOpen(1, fname, OpenMode.Input)
        ' Lines inside the old rule section are dropped while rstatus is 1, and the grid rules are
        ' written right after "RCHANGE START:". Reading stops at the first "NET SET END:", so
        ' later lines are not written back. If "RCHANGE END:" is missing, every line between the
        ' start marker and "NET SET END:" is dropped.
        While (EOF(1) = False)
            sbuf = LineInput(1)
            If (sbuf = "RCHANGE START:") Then
                totalstr = totalstr + sbuf + crlf
                For i = 0 To maxi
                    If cset(i).cha <> "" Then
                        totalstr = totalstr + cset(i).cha + crlf
                        totalstr = totalstr + cset(i).first + crlf
                        totalstr = totalstr + cset(i).center + crlf
                        totalstr = totalstr + cset(i).last + crlf
                    End If
                Next i
                rstatus = 1
            ElseIf (sbuf = "RCHANGE END:") Then
                totalstr = totalstr + sbuf + crlf
                rstatus = 0
            ElseIf (sbuf = "NET SET END:") Then
                totalstr = totalstr + sbuf + crlf
                ' 10 records that the end marker was copied, so it is not appended again below.
                rstatus = 10
                Exit While
            ElseIf (rstatus <> 1) Then
                totalstr = totalstr + sbuf + crlf
            End If
        End While
        FileClose(1)
        If (rstatus <> 10) Then
            totalstr = totalstr + "NET SET END:" + crlf
        End If
        ' A file with no "RCHANGE START:" line gets the section, with the grid rules, before "NET SET END:".
        If InStr(crlf + totalstr, crlf + "RCHANGE START:" + crlf) = 0 Then
            sbuf = "RCHANGE START:" + crlf
            For i = 0 To maxi
                sbuf = sbuf + cset(i).cha + crlf + cset(i).first + crlf + cset(i).center + crlf + cset(i).last + crlf
            Next i
            totalstr = Replace(totalstr, "NET SET END:" + crlf, sbuf + "RCHANGE END:" + crlf + "NET SET END:" + crlf)
        End If
        ' OpenMode.Output truncates the file; PrintLine adds one more line break after the text,
        ' which already ends in crlf.
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, totalstr)
        FileClose(1)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing, so grid edits are discarded.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
End Namespace
