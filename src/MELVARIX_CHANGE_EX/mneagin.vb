' Reads a column-aligned netlist, the layout neagout writes, into tempn by scanning each line one
' character at a time through the state stt. Nothing is taken before a line whose first token is
' NET followed by a space. After that, a line not starting with a space gives a net name, part and
' pad, and indented lines add more part and pad pairs. Each finished net goes to ntsout as its
' name, pin count and part.pad pins. With partsout = 1 no file is read.
Namespace MELVARIX_CHANGE_EX
Module mneagin
    Public Sub neagin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim temp40, temp90, temp12, temp22 As String
        Dim cnt, fcnt, lent, jj, stt As Integer
        Dim tents, tline As String
        Dim temp80(50000) As String

        temp12 = vbCrLf
        temp22 = ""
        checknet = "bad"
        jj = 1
        tempp(0) = "0"
        If partsout = 1 Then
        Else

            temp40 = ""
            cnt = 2
            stt = 0
            FileOpen(1, fname, OpenMode.Input)

            While Not EOF(1)

                temp40 = ""
                tline = LineInput(1)

                tline = UCase(tline)
                lent = Len(tline)
                lent = lent + 1
                tents = Mid(tline, 1, 1)
                ' A line that does not begin with a space, blank lines included, ends the current
                ' net. stt 1 then makes that line's first token the next net name.
                If stt = 2 And tents <> " " Then
                    temp80(1) = cnt - 2
                    temp40 = ""
                    Call ntsout(temp80, temp40)
                    tempn(jj) = temp40
                    jj = jj + 1
                    temp40 = ""
                    temp80(0) = ""
                    cnt = 2
                    stt = 1
                End If

                ' lent is one past the line length, so the last pass sees the empty character Mid
                ' returns past the end, and state 3 can finish a pad there. For example, GND U1 3
                ' gives name GND and pin U1.3, and an indented U2 7 on the next line adds U2.7.
                For fcnt = 1 To lent
                    tents = Mid(tline, fcnt, 1)

                    If (temp40 = "NET" And tents = " ") And stt = 0 Then
                        temp40 = ""

                        stt = 1
                        checknet = "good"
                        Exit For

                    ElseIf (stt = 1 And temp40 <> "" And (tents = " " Or tents = vbTab)) Then

                        temp80(0) = temp40
                        temp40 = ""
                        stt = 2

                    ElseIf (stt = 2 And temp40 <> "" And (tents = " " Or tents = vbTab)) Then

                        temp22 = temp40
                        temp40 = ""
                        stt = 3

                    ElseIf (stt = 3 And temp40 <> "" And (tents = " " Or tents = vbTab Or tents = "")) Then

                        temp90 = temp40
                        temp40 = ""
                        temp80(cnt) = temp22 + "." + temp90
                        cnt = cnt + 1
                        stt = 2
                        Exit For


                    ElseIf tents <> " " And tents <> "" And tents <> vbTab Then
                        temp40 = temp40 + tents

                    End If
                Next fcnt

            End While

            FileClose(1)

            If checknet <> "good" Then
                Form4.Hide()
            Else
                'logic to handle last net
                If stt = 2 Then
                    temp80(1) = cnt - 2
                    temp40 = ""
                    Call ntsout(temp80, temp40)
                    tempn(jj) = temp40
                    jj = jj + 1
                    temp40 = ""
                    temp80(0) = ""
                    cnt = 2
                    stt = 1
                End If

                tempn(0) = CStr(jj - 1)
                Array.Clear(temp80, 0, temp80.Length)
            End If

        End If


    End Sub

End Module
End Namespace
