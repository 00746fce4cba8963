' Writes part and net records back out as one Accel-style netlist, building the whole text in
' memory and printing it once to file number 1. Each part record is unpacked by pts1in into slots
' 1 to 3 of wstr. Each net record is unpacked by ts1net into a name, a node count and
' reference.pin nodes.
Namespace MELVARIX_CHANGE_EX
Module mnaccout
    '*********************************************************************
    '*　accel書き込み
    '****************************************************************************************
    Public Sub naccout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim tempstr As String
        tempstr = ""
        Dim i, j, k, m, n As Integer
        Dim ntpts As String
        Dim oneletter As String
        Dim wstr(50000) As String
        Dim ret As String
        ret = vbNewLine

        tempstr = tempstr & "(netlist """"" & ret

        For j = 1 To tempp(0)
            mpts1in.pts1in(wstr, tempp(j))
            tempstr = tempstr & "  (compinst " & """" & wstr(2) & """" & ret
            tempstr = tempstr & "    (patternName " & """" & wstr(1) & """" & ")" & ret
            tempstr = tempstr & "    (compvalue " & """" & wstr(3) & """" & "))" & ret
        Next j

        n = 0
        For i = 1 To tempn(0)
            ' Puts the line break before every net after the first, so the last net's closing "))"
            ' is followed directly by the netlist's final ")".
            If n <> 0 Then
                tempstr = tempstr & ret
            End If
            n = 1
            ts1net(wstr, tempn(i))

            tempstr = tempstr & "  (net " & """" & wstr(0) & """" & ret

            For j = 2 To CInt(wstr(1) + 1)
                ntpts = ""

                m = Len(wstr(j))
                m = m + 1
                For k = 1 To m
                    oneletter = Mid(wstr(j), k, 1)
                    ' A dot ends the reference, so U1.3 is written as (node "U1" "3").
                    If oneletter = "." Then
                        tempstr = tempstr & "    (node " & """" & ntpts & """"
                        ntpts = ""
                        oneletter = ""
                    End If
                    ntpts = ntpts & oneletter
                Next

                ' The last node also closes the net with a second parenthesis.
                If j = wstr(1) + 1 Then
                    tempstr = tempstr & " """ & ntpts & """))"
                Else
                    tempstr = tempstr & " """ & ntpts & """)" & ret
                End If

            Next j

        Next i

        tempstr = tempstr & ")"

        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, tempstr)
        FileClose(1)  'ファイルクローズ

        Array.Clear(wstr, 0, wstr.Length)
    End Sub

End Module
End Namespace
