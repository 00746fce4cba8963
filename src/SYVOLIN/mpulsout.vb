' Writes the net records in tempn as a Pulsonix netlist: a "Net name" line, then the pins in
' padded columns four to a line, with a blank line between nets. The text is built in memory and
' written once.
Namespace SYVOLIN
Module mpulsout
    Public Sub npulsout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        'Writes Pulsonix netlist
        Dim buffer As String = ""
        Dim templen, tempbase, i, j, k, q, r, mark As Integer
        Dim NL As String
        Dim ps1out(50000) As String

        NL = vbCrLf

        For i = 1 To tempn(0)
            ts1net(ps1out, tempn(i))
            buffer = buffer + "Net " + ps1out(0) + NL
            mark = 1
            k = 1
            For j = 2 To ps1out(1) + 1
                templen = Len(ps1out(j))
                buffer = buffer + ps1out(j)
                ' The loop adds 12 - templen spaces, padding each pin to 12 columns, e.g. 8 spaces
                ' after U1.5; names of 12 or more characters get none.
                For r = 0 To 14 - templen - 3
                    buffer = buffer + " "
                Next r
                ' k / mark / 4 equals 1 when k = 4 × mark, and mark rises after each break, so
                ' lines break after pins 4, 8, 12 and so on, but never after the last pin.
                If k / mark / 4 = 1 And j <> ps1out(1) + 1 Then
                    buffer = buffer + NL
                    mark = mark + 1
                End If
                k = k + 1
            Next j
            ' Two line breaks end the pin line and leave a blank line before the next net.
            buffer = buffer + NL + NL
        Next i

        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, buffer)
        FileClose(1)
        Array.Clear(ps1out, 0, ps1out.Length)           'clear in string array
    End Sub
End Module
End Namespace
