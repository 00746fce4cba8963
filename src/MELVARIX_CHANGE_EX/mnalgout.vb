' Writes part and net records as an Allegro-style netlist. A $PACKAGES section has one line per
' part, followed by a $NETS section and a closing $END, and the text is printed once to file
' number 1.
Namespace MELVARIX_CHANGE_EX
Module mnalgout
    '*****************************************************************************************
    '* allegro書き込み
    '*
    Public Sub nalgout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)

        Dim tempstr As String
        Dim wstr(50000) As String
        Dim ret As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        Dim n As Integer
        tempstr = ""
        ret = vbNewLine

        tempstr = tempstr & "$PACKAGES" & ret

        For j = 1 To tempp(0)
            mpts1in.pts1in(wstr, tempp(j))

            ' An empty wstr(11) takes wstr(3)'s text, so the line's first field then repeats the
            ' second.
            If wstr(11) = "" Then
                wstr(11) = wstr(3)
            End If
            tempstr = tempstr & wstr(11) & "! " & wstr(3) & "! " & wstr(1) & "; " & wstr(2) & ret
        Next j

        tempstr = tempstr & "$NETS" & ret

        For i = 1 To tempn(0)
            ts1net(wstr, tempn(i))

            wstr(0) = wstr(0) + ";"
            tempstr = tempstr & wstr(0).PadRight(19)
            m = 1
            k = 0
            For j = 2 To CInt(wstr(1) + 1)
                ' k/m/4 equals 1 when k is 4*m, so a comma and a new line indented by 19 spaces
                ' come after every four nodes, but never before the last one. For example, eight
                ' nodes make two lines of four, while nine put five on the second line.
                If (k / m) / 4 = 1 And j <> wstr(1) + 1 Then
                    tempstr = tempstr & "," & ret
                    For n = 0 To 18
                        tempstr = tempstr & " "
                    Next
                    m = m + 1
                End If
                tempstr = tempstr & " " & wstr(j)
                k = k + 1
            Next j
            tempstr = tempstr & ret
        Next i
        tempstr = tempstr & "$END"

        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, tempstr)
        FileClose(1)  'ファイルクローズ

        Array.Clear(wstr, 0, wstr.Length)
    End Sub

End Module
End Namespace
