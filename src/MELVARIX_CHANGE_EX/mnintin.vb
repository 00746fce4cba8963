' Reads a netlist text file in two passes over one open file handle: lines up to the %NET marker
' are buffered and scanned for the parts that follow %PART, then the rest of the file is read as
' nets. Each part and each net is packed by a helper into one string and stored from index 1 of
' tempp and tempn, with the count written into index 0. checknet becomes good only when %NET
' follows %PART; partsout = 1 stops after the parts, and revprt picks which part packer is used.
Namespace MELVARIX_CHANGE_EX
Module mnintin
    Sub nintin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim n As Integer
        Dim t1 As String = ""
        Dim crlf1 As String = ControlChars.CrLf
        Dim crlf As String = ControlChars.Lf
        Dim rowP As Integer
        Dim length As Integer
        Dim stemp1(50000) As String
        Dim stemp2(50000) As String
        Dim stemp3(100) As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim k6 As String
        Dim t As String
        Dim z As Integer
        Dim z1 As Integer
        Dim m As Integer
        Dim tempcell As String
        Dim colP As Integer
        checknet = "bad"
        colP = 1
        FileOpen(1, fname, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
        z = 0
        ' Blank lines do not advance z, so the next line overwrites them; stemp1(0 to rowP) ends
        ' up holding the non-empty lines, with the %NET line last when it is found.
        While Not EOF(1)
            stemp1(z) = LineInput(1)
            stemp1(z) = UCase(stemp1(z))
            stemp3 = stemp1(z).Split(" "c)
            If stemp3(0) = "%NET" Then
                Exit While
            ElseIf Not stemp1(z) = "" Then
                z += 1
            End If
        End While
        rowP = z

        m = 0
        colP = 1

        For i = 0 To rowP
            mNReadTool.NetSplit(stemp1(i), " ", stemp3, length)
            ' Lines before %PART are ignored, and %NET is only recognised after %PART.
            If m = 0 And stemp3(0) = "%PART" Then
                m = 1
            ElseIf m = 1 And stemp3(0) = "%NET" Then
                checknet = "good"
                m = 2
                GoTo ec
            ElseIf m = 1 Then
                t1 = ""
                ' Tokens 0 to length - 2 are joined without separators into items 1 and 3, and
                ' token length - 1 goes into item 2; for R1 10K split with length 2, items 1 and 3
                ' are R1 and item 2 is 10K.
                For j = 0 To length - 2
                    t1 &= stemp3(j)
                Next
                stemp2(1) = t1
                stemp2(3) = t1
                stemp2(2) = stemp3(length - 1)
                t1 = ""
                If Not stemp2(1) = "" Then
                    If revprt = 1 Then
                        mptsoutr.ptsoutr(stemp2, t1)
                    Else
                        mptsout.ptsout(stemp2, t1)
                    End If
                    tempp(colP) = t1
                    colP += 1
                End If
            End If
        Next
ec:
        tempp(0) = colP - 1
        colP = 1

        If Not checknet = "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If

        ' The file is left just after the %NET line, so the net pass continues from there; file
        ' number 1 is closed on each of the three exit paths.
        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If

        n = 2
        stemp2(0) = ""
        While Not EOF(1)
            t1 = ""
            t = LineInput(1)
            t = UCase(t)
            k6 = Mid(t, 1, 1)
            ' A line not starting with * ends the pending net, so * marks a continuation line that
            ' adds more pins; item 1 gets the pin count n - 2.
            If Not k6 = "*" And Not stemp2(0) = "" Then
                stemp2(1) = n - 2
                mntsout.ntsout(stemp2, t1)
                tempn(colP) = t1
                colP += 1
                stemp2(0) = ""
                t1 = ""
                n = 2
            End If
            length = Len(t)
            length += 1
            ' The loop runs one past the end, where Mid returns an empty string that acts as the
            ' last delimiter. The first token of a new net becomes its name only if a space or tab
            ' follows it; later tokens become pins from item 2 on.
            For m = 1 To length
                k6 = Mid(t, m, 1)
                If (k6 = " " Or k6 = vbTab) And stemp2(0) = "" And Not t1 = "" Then
                    stemp2(0) = t1
                    t1 = ""
                ElseIf (k6 = " " Or k6 = "" Or k6 = vbTab) And Not stemp2(0) = "" And Not t1 = "" Then
                    j = 0
                    stemp2(n) = ""
                    z = Len(t1)
                    ' Only the first - that is not the first character becomes ., so U1-7-A gives
                    ' U1.7-A; the writers turn . back into -.
                    For z1 = 1 To z
                        tempcell = Mid(t1, z1, 1)
                        If tempcell = "-" And j = 0 And Not z1 = 1 Then
                            tempcell = "."
                            j = 1
                        End If
                        stemp2(n) += tempcell
                    Next
                    n += 1
                    t1 = ""
                ElseIf Not k6 = "*" And Not k6 = " " And Not k6 = "" And Not k6 = vbTab Then
                    t1 &= k6
                End If
            Next
        End While
        ' A net still pending at the end of the file is packed as well.
        If Not stemp2(0) = "" Then
            stemp2(1) = n - 2
            mntsout.ntsout(stemp2, t1)
            tempn(colP) = t1
            colP += 1
        End If
        FileClose(1)
        tempn(0) = colP - 1
        Array.Clear(stemp2, 0, stemp2.Length)
        Array.Clear(stemp1, 0, stemp1.Length)
        Array.Clear(stemp3, 0, stemp3.Length)
    End Sub
End Module
End Namespace
