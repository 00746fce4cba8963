' Writes tempn as lines of NAME; followed by comma-separated entries with . replaced by ^, the
' format npovin reads. Each net ends with a blank line, and the whole text goes out in one
' PrintLine.
Namespace MELVARIX_CHANGE_EX
Module mpovout

    Public Sub npovout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)

        Dim i, j, k, c1, offset, l, h1 As Integer
        Dim S0 As String
        Dim S1 As String
        Dim cr As String
        Dim lf As String
        Dim templine(50000) As String
        Dim S01 As String
        Dim templinep(3) As String
        Dim S12 As String

        cr = vbCrLf

        S12 = ""
        S1 = ""

        For l = 1 To tempn(0)
            Call mnettool.ts1net(templine, tempn(l))
            S1 = S1 & templine(0) & ";"

            h1 = 1
            c1 = 0
            For j = 2 To templine(1) + 1

                ' True when c1 is 13 times h1, so after every 13 entries the list breaks onto a
                ' new line led by a space. The entry before the break ends in a comma, which lets
                ' npovin join the lines.
                If c1 / h1 / 13 = 1 Then
                    S1 = S1 & cr & " "
                    h1 = h1 + 1
                End If
                offset = Len(templine(j))
                offset = offset + 1
                For k = 1 To offset
                    S0 = Mid(templine(j), k, 1)
                    If S0 = "." Then
                        S0 = "^"
                    End If
                    S12 = S12 & S0
                Next k
                templine(j) = S12
                S12 = ""
                If j = templine(1) + 1 Then
                    S1 = S1 & templine(j) & cr
                Else
                    S1 = S1 & templine(j) & ","

                End If

                c1 = c1 + 1
            Next j
            S1 = S1 + cr
        Next l

        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, S1)
        FileClose(1)
        Array.Clear(templine, 0, templine.Length)

    End Sub

End Module
End Namespace
