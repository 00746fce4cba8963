' Writes the nets in tempn in the space-separated layout nstartin reads. After a fixed first line,
' each net gets a header line ending in net(6), a line ending in gap(20) and one "REF PIN
' net(add)" line per pin.
Namespace MELVARIX_CHANGE_EX
Module mnstartout
    Sub nstartout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim toprht As String
        Dim textall As String
        Dim partn As String
        Dim textall2 As String = ""
        Dim textall3 As String
        Dim j As Integer
        Dim tab2 As Integer
        Dim netpart(50000) As String
        Dim netpart2(50000) As String
        Dim dshmt As String
        Dim partQnt As Integer
        Dim cntOut As Integer
        Dim tabStart As Integer
        Dim lastBear As Integer
        Dim k As Integer
        Dim crlf As String

        crlf = vbCrLf

        textall = "3.6 " & "1030600 version(2)" & crlf

        For k = 1 To tempn(0)

            Call mnettool.ts1net(netpart, tempn(k))
            textall = textall & netpart(0) & " c0c0c0 ON ON ON ON net(6)" & crlf
            textall = textall & "* * * * * * * * * * * * * * * *  * * N " & netpart(0) & " * gap(20)" & crlf
            For j = 2 To netpart(1) + 1
                ' Every dot becomes a space, so "U1.3" is written "U1 3". A pin with two dots
                ' gives four words, and nstartin, which tests only the third word, skips it.
                netpart(j) = netpart(j).Replace(".", " ")
                textall = textall & netpart(j) & " net(add)" & crlf
            Next
        Next
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, textall)
        FileClose(1)
        Erase netpart
        Erase netpart2
    End Sub
End Module
End Namespace
