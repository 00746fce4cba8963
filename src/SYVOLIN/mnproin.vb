' Reads a Protel netlist file into part records in tempp and net records in tempn, each with its
' count as text in element 0. Parts are bracketed blocks: "[" starts a state machine in mark that
' assigns the following lines to working slots, and the closing "]" passes them to ptsoutr or
' ptsout, chosen by revprt. A line that is exactly "(" ends the part pass. The same open file then
' feeds a net pass that fills slot 0 with the name, slots 2 onward with pins and slot 1 with their
' count for mntsout.ntsout. checknet becomes "good" only when such a line exists, and partsout = 1
' stops after parts.
Namespace SYVOLIN
Module mnproin
    Public Sub nproin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        'Read Protel netlist
        Dim buffer As String, tempbuffer As String
        Dim nextword, tempword, newcomp, newline, NL As String
        Dim templen, wordlen, linelen, i, j, k, f, mark As Integer
        Dim ps1out(50000) As String

        tempbuffer = ""
        NL = vbCrLf
        FileOpen(1, fname, OpenMode.Input)
        checknet = "bad"
        j = 1
        mark = 0
        tempword = ""
        Do While EOF(1) = False
            buffer = LineInput(1)
            buffer = UCase(buffer)
            ' Lines are compared whole after uppercasing, with no trimming, so "[", "(" and "]"
            ' must stand alone without surrounding spaces.
            If buffer = "[" Then
                mark = 1
            ElseIf buffer = "(" Then
                tempbuffer = buffer
                checknet = "good"
                GoTo finished
            ElseIf mark = 3 Then
                ps1out(1) = buffer
                mark = 4
            ElseIf mark = 1 Then
                ps1out(2) = buffer
                mark = 2
            ElseIf mark = 2 Then
                ps1out(3) = buffer
                mark = 3
            ElseIf mark = 4 Then
                ps1out(4) = buffer
                mark = 5
            ElseIf buffer = "]" And mark = 5 Then
                If revprt = 1 Then
                    mptsoutr.ptsoutr(ps1out, tempword)
                Else
                    mptsout.ptsout(ps1out, tempword)
                End If

                tempp(j) = tempword
                j = j + 1
                mark = 0
            End If

        Loop
' On rejection Form4 is hidden and the file closed with the tables unchanged.
finished:   If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If

        ' Element 0 holds the part count as text; j restarts for the net table.
        tempp(0) = j - 1
        j = 1

        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If

        mark = 2
        tempword = ""
        templen = 1
        ' The first "(" was already consumed, so its net name line is read here before the loop.
        If tempbuffer = "(" Then
            templen = 2
            tempword = ""
            buffer = LineInput(1)
            buffer = buffer.Replace(" ", "")
            buffer = buffer.Replace(vbTab, "")
            ps1out(0) = buffer
            mark = 2
            GoTo JustKeepGoing
        End If

        Do While EOF(1) = False
            buffer = LineInput(1)
            buffer = UCase(buffer)
            linelen = Len(buffer)
            linelen = linelen + 1
            tempbuffer = buffer.Replace(" ", "")
            tempbuffer = tempbuffer.Replace(vbTab, "")
            If tempbuffer = "(" Then
                templen = 2
                tempword = ""
                buffer = LineInput(1)
                buffer = buffer.Replace(" ", "")
                buffer = buffer.Replace(vbTab, "")
                ps1out(0) = buffer
                mark = 2
            ElseIf tempbuffer = ")" And templen = 2 Then
                ps1out(1) = mark - 2
                tempword = ""
                mntsout.ntsout(ps1out, tempword)
                tempn(j) = tempword
                j = j + 1
                tempword = ""
                ps1out(0) = ""
                templen = 0 'reset condition
                GoTo JustKeepGoing
            Else
                For i = 1 To linelen
                    nextword = Mid(buffer, i, 1)
                    ' Only the first word of a line becomes a pin, and its first "-" after
                    ' position 1 becomes ".", so R3-1 is stored as R3.1.
                    If (nextword = " " Or nextword = "") And templen = 2 And Not tempword = "" And Not ps1out(0) = "" Then
                        wordlen = Len(tempword)
                        wordlen = wordlen + 1
                        ps1out(mark) = ""
                        k = 0
                        For f = 1 To wordlen
                            tempbuffer = Mid(tempword, f, 1)
                            If tempbuffer = "-" And f <> 1 And k = 0 Then
                                tempbuffer = "."
                                k = 1
                            End If
                            ps1out(mark) = ps1out(mark) + tempbuffer
                        Next f
                        mark = mark + 1
                        tempword = ""
                        GoTo nxtntout
                    End If
                    If nextword <> " " And nextword <> "" And nextword <> vbTab Then
                        tempword = tempword & nextword
                    End If
                Next i
            End If
nxtntout:
JustKeepGoing:
        Loop

        FileClose(1)
        ' The net count goes in element 0 and the working slots are cleared.
        tempn(0) = j - 1
        Array.Clear(ps1out, 0, ps1out.Length)           'clear in string array
    End Sub
End Module
End Namespace
