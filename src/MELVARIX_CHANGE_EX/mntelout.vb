' Writes tempp and tempn to fname in the "$PACKAGES" / "$NETS" / "$END" layout that mntelin reads.
' Each part line is written as "slot3! slot1; slot2". Each net name is given a ";" and padded to
' 19 characters, followed by its pins. Pins wrap onto continuation lines, and each wrapped line
' ends with a comma.
Namespace MELVARIX_CHANGE_EX
Module mntelout
    Public Sub ntelout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim bufout As String = ""
        Dim crlf As String
        Dim i As Integer
        Dim net(50000) As String
        Dim numnet As Integer
        Dim pastnet As Integer
        Dim inet As Integer
        Dim netpar As Integer
        Dim intch As Integer
        Dim intnt As String
        Dim lenbuf As Integer
        Dim pinpos As Integer


        crlf = vbCrLf
        '.PACKAGES 
        bufout = bufout & "$PACKAGES" & crlf
        For i = 1 To tempp(0)
            mpts1in.pts1in(net, tempp(i))
            bufout = bufout & net(3) & "! " & net(1) & "; " & net(2) & crlf
        Next i
        bufout = bufout & "$NETS" & crlf
        For i = 1 To tempn(0)
            mnettool.ts1net(net, tempn(i))
            net(0) = net(0) & ";"
            bufout = bufout & net(0).PadRight(19)
            pastnet = 1
            netpar = 0
            For inet = 2 To net(1) + 1
                ' The test is true when netpar = 4 × pastnet, so a wrap comes after 4, 8, 12 …
                ' pins. No wrap happens before the last pin, so a 5-pin net stays on one line.
                If netpar / pastnet / 4 = 1 And inet <> net(1) + 1 Then
                    bufout = bufout & "," & crlf
                    ' 19 spaces line continuation pins up under the padded name.
                    For intch = 0 To 18
                        bufout = bufout & " "
                    Next intch
                    pastnet = pastnet + 1
                End If
                bufout = bufout & " " & net(inet)
                netpar = netpar + 1
            Next inet
            bufout = bufout & crlf
        Next i
        bufout = bufout & "$END"
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, bufout)
        FileClose(1)

        Array.Clear(net, 0, net.Length)
        Exit Sub
    End Sub
End Module
End Namespace
