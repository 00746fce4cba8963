' Writes tempp and tempn back out in the Protel layout that nproin reads. Each part record is
' unpacked by pts1in into ps1out and written as a bracket block, and each net record is unpacked
' by ts1net and written as a parenthesised block. All text is built in memory and written with a
' single PrintLine.
Namespace SYVOLIN
Module mnproout
    Public Sub nproout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim buffer As String = ""
        Dim tempword As String = ""
        Dim NL, nextword As String
        Dim templen, tempbase, i, j, k, mark As Integer
        Dim ps1out(50000) As String

        NL = vbCrLf

        For i = 1 To tempp(0)
            pts1in(ps1out, tempp(i))
            buffer = buffer + "[" + NL
            buffer = buffer + ps1out(2) + NL
            buffer = buffer + ps1out(3) + NL
            ' Slots go out in the order 2, 3, 1, then three empty lines, so nproin reading it back
            ' takes the first empty line as slot 4.
            buffer = buffer + ps1out(1) + NL + NL + NL + NL + "]" + NL
        Next i

        For i = 1 To tempn(0)
            ts1net(ps1out, tempn(i))
            buffer = buffer + "(" + NL
            buffer = buffer + ps1out(0) + NL
            ' Slot 1 holds the pin count, so the pins sit in slots 2 to count + 1.
            For j = 2 To ps1out(1) + 1
                templen = Len(ps1out(j))
                templen = templen + 1
                For k = 1 To templen
                    nextword = Mid(ps1out(j), k, 1)
                    ' Every "." turns back into "-", e.g. U1.5 becomes U1-5.
                    If nextword = "." Then nextword = "-"
                    tempword = tempword + nextword
                Next k
                ps1out(j) = tempword
                tempword = ""
                buffer = buffer + ps1out(j) + NL
            Next j
            buffer = buffer + ")" + NL
        Next i

        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, buffer)
        FileClose(1)
        Array.Clear(ps1out, 0, ps1out.Length)           'clear in string array
    End Sub
End Module
End Namespace
