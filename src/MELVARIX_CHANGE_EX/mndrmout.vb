' Writes the parts in tempp and the nets in tempn to fname as a $PARTS section and then a $NET
' section. All the text is built in one string and printed with a single PrintLine. Each entry is
' first split into a scratch array, and only that array's fields are written.
Namespace MELVARIX_CHANGE_EX
Module mndrmout
    Public Sub ndrmout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)

        Dim temp80, temp40 As String
        Dim j, jj, i, cntr, vcntr, xcntr, cnt As Integer
        Dim tempp2(50000), temppx(50000) As String
        temp80 = ""
        temp40 = vbCrLf
        temp80 = temp80 + "$PARTS"
        For jj = 1 To CInt(tempp(0))

            Call pts1in(tempp2, tempp(jj))
            j = jj - 1
            If j = 0 Then
            Else
                Call pts1in(temppx, tempp(j))
            End If
            ' An entry whose fields 1 and 3 match the previous entry joins that entry's line and
            ' adds only its field 2. Otherwise a new line starts with field 3, field 1 and field
            ' 2. Since cnt restarts at 1 on each new line, a line holds at most five entries.
            If tempp2(1) = temppx(1) And tempp2(3) = temppx(3) And cnt < 5 Then
                temp80 = temp80 + " " + tempp2(2)
                cnt = cnt + 1
            Else

                temp80 = temp80 + temp40
                temp80 = temp80 + tempp2(3) + " " + tempp2(1) + " " + tempp2(2)
                cnt = 1

            End If
        Next jj
        temp80 = temp80 + temp40 + "$END" + temp40
        temp80 = temp80 + "$NET" + temp40
        For jj = 1 To CInt(tempn(0))
            Call ts1net(tempp2, tempn(jj))
            temp80 = temp80 + tempp2(0).PadRight(9)
            temp80 = temp80 + "; "
            xcntr = 1
            cntr = 0
            For i = 2 To CInt(tempp2(1) + 1)
                tempp2(i) = tempp2(i).Replace(".", "-")
                temp80 = temp80 + tempp2(i)
                ' Dots become dashes, so U1.3 is written U1-3. The break test is true when cntr
                ' reaches 4, 8, 12 and so on. So the first line holds five pins and each later
                ' line holds four, indented 11 spaces. The last pin gets no comma.
                If (cntr / xcntr / 4 = 1 And i <> tempp2(1) + 1) Then
                    temp80 = temp80 + "," + temp40
                    For vcntr = 0 To 10
                        temp80 = temp80 + " "
                    Next vcntr
                    xcntr = xcntr + 1
                ElseIf i = tempp2(1) + 1 Then
                Else
                    temp80 = temp80 + ","
                End If
                cntr = cntr + 1
            Next i
            temp80 = temp80 + temp40
        Next jj
        temp80 = temp80 + "$END"
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, temp80)
        FileClose(1)
        Array.Clear(tempp2, 0, tempp2.Length)
        Array.Clear(temppx, 0, temppx.Length)
    End Sub
End Module
End Namespace
