' Reads one open file in two passes. The first pass skips lines starting with # and stops at the
' first line whose non-blank text begins with CHANGE; without such a line, Form4 is hidden and the
' file closed. The second pass continues from that point. When partsout is not 1, it collects nets
' from SIGNAL lines holding quoted name, part and pad values, passes each to ntsout and counts
' them in tempn(0).
Namespace MELVARIX_CHANGE_EX
Module mneagin1
    Public Sub neagin1(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim temp40, temp90, temp12, temp22 As String
        Dim cnt, fcnt, lent, jj, stt As Integer
        Dim tents, tline As String
        Dim temp80(50000) As String

        temp12 = vbCrLf
        temp22 = ""
        checknet = "bad"
        jj = 1

        FileOpen(1, fname, OpenMode.Input)

        While Not EOF(1)
            tline = LineInput(1)
            cnt = 0
            temp80(1) = ""
            temp80(2) = ""
            temp80(3) = ""
            temp40 = ""
            tline = UCase(tline)
            lent = Len(tline)
            lent = lent + 1

            For fcnt = 1 To lent
                tents = Mid(tline, fcnt, 1)
                If (tents = "#" And fcnt = 1) Then

                    Exit For
                ElseIf temp40 = "CHANGE" Then
                    checknet = "good"
                    temp40 = ""
                    Exit While
                ElseIf tents <> " " And tents <> "" And tents <> vbTab Then

                    temp40 = temp40 + tents


                End If
            Next fcnt
            If temp80(1) <> "" Then
                If revprt = 1 Then
                    Call ptsoutr(temp80, temp40)
                Else
                    Call ptsout(temp80, temp40)
                End If
                tempp(jj) = temp40
                jj = jj + 1
            End If

        End While

        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
        Else
            ' jj restarts at 1 so the nets fill tempn from index 1.
            tempp(0) = CStr(jj - 1)
            jj = 1
            If partsout = 1 Then
                FileClose(1)
            Else
                temp40 = ""
                cnt = 2

                ' Each quote moves stt along. SIGNAL followed by ' starts a net, and the closing
                ' quotes of the name, part and pad store the name, the part and the pin in turn.
                ' For example, SIGNAL 'GND' 'U1' '3' sets name GND and stores U1.3, and a later
                ' line 'U2' '7' adds U2.7.
                While Not EOF(1)
                    tline = LineInput(1)
                    tline = UCase(tline)
                    lent = Len(tline)
                    lent = lent + 1

                    For fcnt = 1 To lent
                        tents = Mid(tline, fcnt, 1)
                        ' In this pass a CHANGE token skips the rest of its line.
                        If temp40 = "CHANGE" Then
                            temp40 = ""
                            Exit For
                        ElseIf temp40 = "SIGNAL" And tents = "'" Then
                            temp40 = ""
                            cnt = 2
                            stt = 11
                        ElseIf tents = "'" And stt = "11" Then
                            temp80(0) = temp40
                            temp40 = ""
                            stt = 21
                        ElseIf tents = "'" And stt = 21 Then
                            temp40 = ""
                            stt = 22
                        ElseIf tents = "'" And stt = 22 Then
                            temp22 = temp40
                            temp40 = ""
                            stt = 31
                        ElseIf tents = "'" And stt = 31 Then
                            temp40 = ""
                            stt = 32
                        ElseIf tents = "'" And stt = 32 Then
                            temp90 = temp40
                            temp40 = ""
                            temp80(cnt) = temp22 + "." + temp90
                            cnt = cnt + 1
                            stt = 21
                            Exit For
                        ElseIf tents = ";" And stt = 21 Then
                            temp80(1) = cnt - 2
                            temp40 = ""
                            Call ntsout(temp80, temp40)
                            tempn(jj) = temp40
                            jj = jj + 1
                            temp40 = ""
                            temp80(0) = ""
                        ElseIf tents <> " " And tents <> "" And tents <> vbTab Then
                            temp40 = temp40 + tents
                        End If
                    Next fcnt

                End While

                FileClose(1)
                tempn(0) = CStr(jj - 1)
                Array.Clear(temp80, 0, temp80.Length)
            End If
        End If
    End Sub
End Module
End Namespace
