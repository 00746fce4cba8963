' Writes part and net records to a text file, overwriting it, in the layout that mnicadin reads.
' The PART section has lines of slot 3, slot 1 : entries, and the NET section has lines of name :
' pins. The record count of each array is taken from its slot 0.
Namespace MELVARIX_CHANGE_EX
Module mnicadout
    Public Sub nicadout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)


        Dim temp As String
        Dim nl As String
        Dim x As Integer
        Dim j As Integer
        Dim acount As Integer
        Dim runcount As Integer
        Dim reccount As Integer
        Dim pintemp(50000) As String
        Dim pintemp2(50000) As String
        nl = vbCrLf
        temp = ""
        temp = temp & "PART" & nl

        For x = 1 To tempp(0)
            Call pts1in(pintemp, tempp(x))
            reccount = x - 1
            If (reccount <> 0) Then
                Call pts1in(pintemp2, tempp(reccount))
            End If
            ' Adjacent records sharing slots 1 and 3 share a line, with at most five entries per
            ' line. A sixth starts a new line that repeats the same header.
            If (pintemp(1) = pintemp2(1) And pintemp(3) = pintemp2(3) And acount < 5) Then
                temp = temp & "," & pintemp(2)
                acount += 1

            Else
                If (x <> 1) Then
                    temp = temp & ";" & nl
                End If
                temp = temp & " " & pintemp(3).PadRight(9) & "," & pintemp(1).PadRight(19) & ":" & pintemp(2)
                acount = 1
            End If
        Next x

        temp = temp & ";" & nl & nl
        temp = temp & "NET" & nl
        For x = 1 To tempn(0)
            Call ts1net(pintemp, tempn(x))
            temp = temp & " " & pintemp(0).PadRight(9)
            temp = temp & ":"
            reccount = 1
            acount = 0
            For j = 2 To pintemp(1) + 1

                pintemp(j) = pintemp(j).Replace(".", "-")
                temp = temp & pintemp(j)

                ' acount counts pins already written and reccount counts lines, so lines wrap
                ' after pin 5, then after pins 9, 13 and so on. The comma before each break lets
                ' mnicadin keep the net open on the next line.
                If ((acount / reccount) / 4 = 1 And j <> pintemp(1) + 1) Then
                    temp = temp & "," & nl
                    For runcount = 0 To 10
                        temp = temp & " "
                    Next
                    reccount = reccount + 1
                Else
                    If (j = pintemp(1) + 1) Then
                        'nothing needed here
                    Else
                        temp = temp & ","
                    End If
                End If

                acount = acount + 1
            Next j
            temp = temp & ";" & nl
        Next x


        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, temp)
        FileClose(1)
        Array.Clear(pintemp, 0, pintemp.Length)
        Array.Clear(pintemp2, 0, pintemp2.Length)


    End Sub
End Module
End Namespace
