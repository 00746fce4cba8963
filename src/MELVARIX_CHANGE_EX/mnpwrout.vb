' Writes the nets in tempn in the column layout that npwrin reads. Each net is unpacked by
' mnettool.ts1net; its name goes at column 3 and its pins, with dots turned back into hyphens, go
' from column 27, two to a line. The text is built in memory and written in one PrintLine,
' replacing fname.
Namespace MELVARIX_CHANGE_EX
Module mnpwrout
    Sub npwrout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim toprht As String
        Dim textall As String
        Dim partn As String
        Dim textall2 As String
        Dim textall3 As String
        Dim tab As Integer
        Dim j As Integer
        Dim tab2 As Integer
        Dim netpart(50000) As String
        Dim cnt9 As Integer
        Dim pn As Integer
        Dim lr As String
        Dim cnt22 As Integer
        Dim crlf As String
        Dim pnt20 As Integer
        Dim pts As Integer
        Dim k As Integer

        textall = ""
        textall2 = ""
        crlf = vbCrLf
        textall = textall & "%" & crlf
        textall = textall & "% NODE                    REF. DESIGNATOR-PIN" & crlf
        textall = textall & "% ----                    -------------------" & crlf
        textall = textall & "%" & crlf

        For k = 1 To tempn(0)

            Call mnettool.ts1net(netpart, tempn(k))
            pts = Len(netpart(0))
            If pts > 23 Then
                textall = textall & "  " & netpart(0) & " "
            Else
                textall = textall & "  " & netpart(0)
                ' A short name gets 24 minus its length in spaces, so "VCC" gives 2 + 3 + 21 = 26
                ' characters and the pins start at column 27; a name longer than 23 gets one space
                ' and pushes the pins right.
                pn = 28 - pts - 2
                For j = 0 To pn - 3
                    textall = textall & " "
                Next
            End If
            cnt22 = 1
            cnt9 = 1
            pnt20 = 0
            For j = 2 To netpart(1) + 1
                'working on the reference-pin
                pts = Len(netpart(j))
                pts = pts + 1
                For pn = 1 To pts
                    lr = Mid(netpart(j), pn, 1)
                    If lr = "." Then
                        lr = "-"
                    End If
                    textall2 = textall2 & lr

                Next
                netpart(j) = textall2
                textall2 = ""

                'working on set results to first part of ouput file
                If cnt9 = 1 Then
                Else

                    ' The test holds when cnt9 = 2 × cnt22, so pins 2, 4 and 6 stay on the line.
                    ' Pins 3, 5 and 7 open a new line indented 26 spaces, which keeps column 3
                    ' blank so npwrin reads it as a continuation.
                    If (cnt9 / cnt22) / 2 = 1 Then
                        For pn = 0 To pnt20
                            textall = textall & " "
                        Next
                        cnt22 = cnt22 + 1
                    Else
                        textall = textall & crlf
                        For pn = 0 To 25
                            textall = textall & " "
                        Next
                    End If

                End If
                textall = textall & netpart(j)
                ' pts is the pin length plus one, so the next pin gets 20 minus that length in
                ' spaces and starts 20 columns after this one.
                pnt20 = 20 - pts
                cnt9 = cnt9 + 1
            Next
            textall = textall & crlf
        Next
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, textall)
        FileClose(1)
        Erase netpart
    End Sub
End Module
End Namespace
