' Parses a netlist, read through FRead, into two lists of encoded records. Part lines become
' entries of tempp through ptsout or ptsoutr, and signal blocks become entries of tempn through
' ntsout; element 0 of each list receives its count. State i is 0 before *PART*, 1 among the parts
' and 2 once *NET* is seen. A first scan collects the parts, then a second pass starts at the line
' after *NET* and gathers pins into wrote until *END*. checknet is "good" only if *NET* follows
' *PART*, and partsout = 1 stops after the part list.
Namespace MELVARIX_CHANGE_EX
Module mnpa2in
    Public Sub npa2in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim mm1, k, c As Integer
        Dim pnstr1 As String, j, b As String
        Dim ptbuff() As String
        ReDim ptbuff(50000)
        Dim n, i, pi, ni, wi As Integer
        Dim work As String
        Dim wrote() As String
        Dim sp1(), sp2() As String
        Dim count As Integer, count1 As Integer
        Dim formatpad As Boolean
        ReDim sp1(100)
        ReDim wrote(50000)

        Dim enter As String
        enter = vbNewLine
        checknet = "bad"
        pi = 1
        Call FRead(fname, ptbuff, n)
        ni = 0 : i = 0 : pi = 1
        For mm1 = 0 To n
            ' j takes the last character of the first token, so a token that starts and ends with
            ' an asterisk counts as a section keyword and is skipped.
            Call NetSplit(ptbuff(mm1), " ", sp1, count)
            c = Len(sp1(0))
            pnstr1 = Mid(sp1(0), 1, 1)
            j = Mid(sp1(0), c, 1)
            If i = 0 And sp1(0) = "*PART*" Then
                i = 1
            ElseIf i = 1 And sp1(0) = "*NET*" Then
                checknet = "good"
                i = 2
                ni = mm1
                Exit For
            ElseIf pnstr1 = "*" And j = "*" Then
            Else
                ' The package is all later tokens joined with no separator, so "U1 SOIC 8" gives
                ' U1 and "SOIC8"; a bare name gets one space as its package so its record is still
                ' written.
                work = ""
                For k = 1 To count - 1
                    work = work & sp1(k)
                Next
                If work = "" Then
                    count1 = 1
                    work = " "
                End If
                wrote(1) = work
                wrote(3) = work
                wrote(2) = sp1(0)
                work = ""
                If wrote(1) <> "" Then
                    If revprt = 1 Then
                        ptsoutr(wrote, work)
                    Else
                        ptsout(wrote, work)
                    End If
                    tempp(pi) = work
                    pi = pi + 1
                End If
            End If
        Next
        tempp(0) = pi - 1
        pi = 1
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
        ElseIf partsout = 1 Then
            FileClose(1)
        Else
            ni = ni + 1 : wi = 2
            For mm1 = ni To n
                ptbuff(mm1) = UCase(ptbuff(mm1))
                Call NetSplit(ptbuff(mm1), " ", sp1, count)
                c = Len(sp1(0))
                pnstr1 = Mid(sp1(0), 1, 1)
                j = Mid(sp1(0), c, 1)
                If i = 2 And sp1(0) = "*SIGNAL*" Then
                    '*SIGNAL*の後に"*"があると、書き込ませない。
                    '*SIGNAL*から"*"までの間にあるパーツ情報をネットに追加書出

                    If wrote(0) <> "" Then
                        ' A new *SIGNAL* first emits the block gathered so far. wrote(0) stays
                        ' empty until the first signal name is stored below, so nothing is emitted
                        ' then.
                        wrote(1) = wi - 2
                        work = ""
                        ntsout(wrote, work)
                        tempn(pi) = work
                        pi = pi + 1
                        work = ""
                    End If
                    wrote(0) = sp1(1)
                    wi = 2
                ElseIf sp1(0) = "*END*" Then
                    work = ""
                    ' For example, "*SIGNAL* GND" followed by "U1.1 U2.3" leaves pins in slots 2
                    ' and 3 and wi = 4, so the stored count is 2.
                    wrote(1) = wi - 2
                    ntsout(wrote, work)
                    tempn(pi) = work
                    pi = pi + 1

                    Exit For
                ElseIf pnstr1 = "*" And j = "*" Then
                Else
                    For k = 0 To count - 1
                        wrote(wi) = sp1(k)
                        wi = wi + 1
                    Next
                End If
            Next
            tempn(0) = pi - 1
            Array.Clear(ptbuff, 0, ptbuff.Length)
            Array.Clear(sp1, 0, sp1.Length)
            Array.Clear(wrote, 0, wrote.Length)

        End If
    End Sub
End Module
End Namespace
