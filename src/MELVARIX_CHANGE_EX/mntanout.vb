' Writes parts and nets to fname as one text block that starts with a "tango" header. Each part
' record in tempp is decoded by mpts1in.pts1in and written as a "[ ... ]" block: slots 2, 3 and 1
' each on their own line, then blank lines. Each net record in tempn is decoded by mnettool.ts1net
' and written as "(", the name, one pin per line, then ")". The whole text is built in bufout and
' written in a single PrintLine.
Namespace MELVARIX_CHANGE_EX
Module mntanout
    Public Sub ntanout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim bufout As String = ""
        Dim temp As String = ""
        Dim crlf As String
        Dim i As Integer
        Dim lenbuf As Integer
        Dim intch As Integer
        Dim intnt As String
        Dim net(50000) As String
        Dim part2() As String
        Dim numnet As String
        Dim netpar As Integer
        Dim doublequ As Integer
        Dim inet As Integer
        Dim pinpos As Integer
        Dim ptsplc As Integer
        Dim ptnpos1 As Integer
        Dim ptnpos2 As Integer

        crlf = vbCrLf
        bufout = bufout & crlf & "tango" & crlf & crlf & crlf & crlf & crlf & crlf & crlf
        ' tempp(0) holds the count as a string, so a count of "0" skips the loop.
        For i = 1 To tempp(0)
            'call routine
            mpts1in.pts1in(net, tempp(i))
            bufout = bufout & "[" & crlf
            bufout = bufout & net(2) & crlf
            bufout = bufout & net(3) & crlf
            ' Join concatenates the accumulated text with the new fields in array order.
            ReDim part2(7)
            part2(0) = bufout
            part2(1) = net(1)
            part2(2) = crlf
            part2(3) = crlf
            part2(4) = crlf
            part2(5) = crlf
            part2(6) = "]"
            part2(7) = crlf
            bufout = Join(part2, "")

        Next i
        For i = 1 To tempn(0)
            'call routines
            mnettool.ts1net(net, tempn(i))
            ReDim part2(4)
            part2(0) = bufout
            part2(1) = "("
            part2(2) = crlf
            part2(3) = net(0)
            part2(4) = crlf
            bufout = Join(part2, "")

            ' Pins are in slots 2 through net(1)+1, where net(1) is the pin count.
            For inet = 2 To net(1) + 1
                pinpos = Len(net(inet))
                pinpos = pinpos + 1
                ' Each "." becomes ",", so "U1.3" is written as "U1,3"; the extra position past
                ' the end yields "".
                For ptnpos1 = 1 To pinpos
                    intnt = Mid(net(inet), ptnpos1, 1)
                    If intnt = "." Then intnt = ","
                    temp = temp & intnt
                Next ptnpos1
                net(inet) = temp
                temp = ""
                bufout = bufout & net(inet) & crlf
            Next inet
            bufout = bufout & ")" & crlf

        Next i

        'Print to fname
        FileOpen(1, fname, OpenMode.Output)
        ' PrintLine adds a line end after the whole block.
        PrintLine(1, bufout)
        FileClose(1)

        Array.Clear(net, 0, net.Length)
        Exit Sub
    End Sub
End Module
End Namespace
