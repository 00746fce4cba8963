' Reads a Protel 2 style netlist file into two string tables: part records go into tempp and net
' records into tempn, each with its count as text in element 0 and entries from 1. A first pass
' scans keyword lines, and after each PARTTYPE value it hands the working slots of ps1out to
' ptsoutr or ptsout (chosen by revprt) to build a part record. The first word starting with "("
' ends that pass. The file stays open, and a second pass collects each parenthesised net block for
' mntsout.ntsout. checknet reports whether a net block was found, and partsout = 1 stops after the
' parts.
Namespace SYVOLIN
Module mnpr2in
    Public Sub npr2in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        'Read Protel 2 netlist
        Dim buffer As String, tempbuffer As String
        Dim nextword, tempword, newcomp, newline, NL As String
        Dim templen, wordlen, linelen, i, j, k, f, mark As Integer
        ' ps1out is the shared working record. In the first pass slots 1 to 4 hold part fields; in
        ' the second, slot 0 holds the net name, slot 1 the pin count and slots 2 upward the pins.
        Dim ps1out(50000) As String


        tempbuffer = ""
        NL = vbCrLf
        FileOpen(1, fname, OpenMode.Input)
        ' checknet stays "bad" unless a "(" is met, so a file with parts but no net block is
        ' rejected below.
        checknet = "bad"
        j = 1
        Do While EOF(1) = False
            buffer = LineInput(1)
            templen = 0
            tempword = ""
            ' Keywords are matched after uppercasing, so field values also come out in upper case.
            buffer = UCase(buffer)
            linelen = Len(buffer)
            ' Scanning one position past the end makes Mid return "" on the last step, which is
            ' how the branches below detect end of line.
            linelen = linelen + 1
            For i = 1 To linelen
                nextword = Mid(buffer, i, 1)
                If nextword = Chr(34) Then
                    templen = templen + 1
                ElseIf tempword = "(" Then
                    tempbuffer = tempword
                    tempword = ""
                    checknet = "good"
                    GoTo finished
                ElseIf tempword = "PARTTYPE" And nextword = "" Then
                    tempword = ""
                    mark = 1
                ElseIf mark = 1 And nextword = "" Then
                    ps1out(1) = tempword
                    tempword = ""
                    mark = 0
                ElseIf tempword = "DESIGNATOR" And nextword = "" Then
                    tempword = ""
                    mark = 2
                    Exit For
                ElseIf mark = 2 And nextword = "" Then
                    ps1out(2) = tempword
                    tempword = ""
                    mark = 0
                ElseIf tempword = "FOOTPRINT" And nextword = "" Then
                    tempword = ""
                    mark = 3
                    Exit For
                ElseIf mark = 3 And nextword = "" Then
                    ps1out(3) = tempword
                    tempword = ""
                    mark = 0
                ElseIf tempword = "DESCRIPTION" And nextword = "" Then
                    tempword = ""
                    mark = 4
                    Exit For
                ElseIf mark = 4 And nextword = "" Then
                    ps1out(4) = tempword
                    tempword = ""
                    mark = 0
                ElseIf nextword <> " " And nextword <> "" And nextword <> vbTab And nextword <> Chr(34) And nextword <> ")" Then
                    tempword = tempword & nextword
                End If
            Next i
            ' A part is emitted as soon as its PARTTYPE value arrives, using whatever designator,
            ' footprint and description are held at that moment. Only slot 1 is cleared
            ' afterwards, so the other slots carry over to later parts until replaced.
            If ps1out(1) <> "" Then

                ' Either builder fills tempword with the record that is stored in tempp.
                If revprt = 1 Then
                    mptsoutr.ptsoutr(ps1out, tempword)
                Else
                    mptsout.ptsout(ps1out, tempword)
                End If

                tempp(j) = tempword
                j = j + 1
                ps1out(1) = ""
            End If
        Loop
finished:
        ' On rejection Form4 is hidden and the file closed, leaving tempp and tempn untouched.
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If

        ' Element 0 holds the part count as text; j restarts at 1 for the net table.
        tempp(0) = j - 1
        j = 1

        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If

        mark = 2
        tempword = ""
        templen = 1
        ' The opening "(" was consumed by the first pass, so the net name on the next line is read
        ' here, with spaces and tabs removed but case kept.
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
            ' mark is the next free pin slot, starting at 2, and templen = 2 means a net block is
            ' open.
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
                    ' Only the first word of each line becomes a pin; once it is stored, the GoTo
                    ' skips the rest of the line.
                    If (nextword = " " Or nextword = "") And templen = 2 And Not tempword = "" And Not ps1out(0) = "" Then
                        wordlen = Len(tempword)
                        wordlen = wordlen + 1
                        ps1out(mark) = ""
                        k = 0
                        For f = 1 To wordlen
                            tempbuffer = Mid(tempword, f, 1)
                            ' The first "-" after the first character becomes ".", so U1-5 is
                            ' stored as U1.5, while a leading "-" and any later dashes stay as
                            ' written.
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
        ' The net count goes in element 0, and the working slots are cleared before returning.
        tempn(0) = j - 1
        Array.Clear(ps1out, 0, ps1out.Length)           'clear in string array
    End Sub
End Module
End Namespace
