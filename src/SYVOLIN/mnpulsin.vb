' Reads a Pulsonix netlist, which carries nets only: tempp gets a count of "0" and tempn receives
' net records with the count in element 0. A first pass just checks that some line contains a dot.
' The file is then reopened and scanned again; each "NET name" line closes the pending net through
' mntsout.ntsout and opens a new one.
Namespace SYVOLIN
Module mnpulsin
    Public Sub npulsin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        'Read Pulsonix netlist
        Dim buffer As String, oldword As String = ""
        Dim nextword, tempword, newcomp, newline, NL As String
        Dim templen, tempbase, linelen, i, j, mark As Integer
        Dim ps1out(50000) As String


        NL = vbCrLf
        checknet = "bad"

        j = 1
        tempbase = 0
        FileOpen(1, fname, OpenMode.Input)
        Do While EOF(1) = False
            buffer = LineInput(1)
            ' Any dot anywhere counts as valid; otherwise Form4 is hidden and nothing is read.
            If buffer.Contains(".") Then
                checknet = "good"
                GoTo finished
            End If
        Loop
finished:
        FileClose(1)

        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If

        tempp(0) = "0"
        j = 1

        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If

        FileOpen(1, fname, OpenMode.Input)
        tempbase = 0
        mark = 0
        Do While EOF(1) = False
            tempword = ""
            buffer = LineInput(1)
            mark = 0
            buffer = UCase(buffer)
            linelen = Len(buffer)
            linelen = linelen + 1
            For i = 1 To linelen
                nextword = Mid(buffer, i, 1)
                nextword = UCase(nextword)
                ' mark turns on at the first dot on a line and stays on, so a line is a header
                ' only if "NET" and its space come before any dot.
                If nextword = "." Then mark = 1
                ' A new header flushes the pending net, with slot 1 set to tempbase - 2, the
                ' number of pins stored from slot 2 up.
                If tempword = "NET" And nextword = " " And mark = 0 Then
                    If ps1out(0) <> "" Then
                        ps1out(1) = tempbase - 2
                        mntsout.ntsout(ps1out, oldword)
                        tempn(j) = oldword
                        j = j + 1
                    End If
                    ' linelen is the length plus one, so this takes exactly the rest of the line:
                    ' for "NET GND" the space is at 4 and Mid(buffer, 5, 3) gives GND.
                    ps1out(0) = Mid(buffer, i + 1, linelen - i - 1)
                    ps1out(0) = ps1out(0).Replace(" ", "")
                    tempword = ""
                    tempbase = 2
                    Exit For
                ElseIf mark = 1 And (nextword = vbTab Or nextword = " " Or i = linelen) And tempword <> "" And ps1out(0) <> "" Then
                    If tempword <> "" Then
                        ps1out(tempbase) = tempword
                        tempword = ""
                        tempbase = tempbase + 1
                    End If
                ElseIf nextword <> " " And nextword <> "" And nextword <> vbTab Then
                    tempword = tempword & nextword
                End If
            Next i
        Loop
        ' The last net has no following header, so it is flushed after the loop.
        ps1out(1) = tempbase - 2
        mntsout.ntsout(ps1out, oldword)
        tempn(j) = oldword
        j = j + 1
        FileClose(1)
        tempn(0) = j - 1
        Array.Clear(ps1out, 0, ps1out.Length)

    End Sub
End Module
End Namespace
