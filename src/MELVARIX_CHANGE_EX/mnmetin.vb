' Reads a netlist whose part lines hold three space-separated tokens and whose net lines read NET
' 'name' followed by pins, and fills tempp and tempn in the same packed form with counts at index
' 0. Parts are collected until a line whose first token is NET, and control then jumps to the
' netline label so that the same line is parsed as the first net line. Each later net line is
' packed into stemp1. Lines that share a net name are then merged into one entry in first-seen
' order, so nets split over several lines, as nmetout writes them, come back whole.
Namespace MELVARIX_CHANGE_EX
Module mnmetin
    Sub nmetin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim t1 As String = ""
        Dim crlf As String = ControlChars.CrLf
        Dim colP, prn, rv, length, r, c, length1, m As Integer
        Dim t, k1, k2 As String
        Dim ind, n, n1, pin, partout, z, j As Integer
        Dim stempa(50000), stempu(50000), stemp1(50000), stemp2(50000) As String

        checknet = "bad"
        colP = 1
        pin = 0

        FileOpen(1, fname, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
        While Not EOF(1)
            t = LineInput(1)
            stempu(1) = ""
            stempu(2) = ""
            stempu(3) = ""
            t1 = ""
            t = (UCase(t))
            length = Len(t)
            length += 1
            ' A line starting with # yields no part, because item 1 stays empty. Text between (
            ' and ) is not added to tokens, although a space inside it still ends one.
            For r = 1 To length
                k1 = Mid(t, r, 1)
                If k1 = "#" And r = 1 Then Exit For
                ' t1 is tested before the current character is used, so this fires when a line's
                ' first token is NET.
                If t1 = "NET" And stempu(2) = "" And (k1 = " " Or k1 = vbTab) Then
                    t1 = ""
                    checknet = "good"
                    tempp(0) = colP - 1
                    GoTo netline
                End If

                If k1 = "(" Then
                    pin = 1
                ElseIf k1 = ")" Then
                    pin = 0
                ElseIf k1 = " " And Not t1 = "" And stempu(2) = "" Then
                    stempu(2) = t1
                    t1 = ""
                    k1 = ""
                ElseIf k1 = " " And Not t1 = "" And Not stempu(2) = "" And stempu(3) = "" Then
                    stempu(3) = t1
                    t1 = ""
                    k1 = ""
                ElseIf (k1 = " " Or k1 = "") And Not t1 = "" And Not stempu(2) = "" And Not stempu(3) = "" Then
                    stempu(1) = t1
                    t1 = ""
                    k1 = ""
                ElseIf pin = 0 And Not k1 = " " And Not k1 = "" And Not k1 = vbTab Then
                    t1 &= k1
                End If
            Next
            If Not stempu(1) = "" Then
                If revprt = 1 Then
                    mptsoutr.ptsoutr(stempu, t1)
                Else
                    mptsout.ptsout(stempu, t1)
                End If
                tempp(colP) = t1
                colP += 1
            End If
        End While
        If Not checknet = "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If
        tempp(0) = colP - 1
        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If

        partout = 2
        t1 = ""
        m = 0
        pin = 0


        While Not EOF(1)
            t = LineInput(1)
            z = 0
            If t = "" Then Continue While
            t = UCase(t)
            length = Len(t)
            length += 1
netline:
            For r = 1 To length
                k1 = Mid(t, r, 1)
                If k1 = "#" And r = 1 Then Continue While
                ' z tracks the position on a line: 0 before the NET keyword, 1 after it and before
                ' the quoted name, and 2 once the name is read and the remaining tokens are pins.
                If z = 0 And t1 = "NET" Then
                    t1 = ""
                    z = 1
                ElseIf k1 = "(" Then
                    pin = 1
                ElseIf k1 = ")" Then
                    pin = 0
                ElseIf z = 1 And k1 = "'" And stempu(0) = "" Then
                    ' The name is everything between the quotes, spaces included. partout restarts
                    ' at 2 so that pins fill items 2 onward.
                    r += 1
                    t1 = ""
                    k1 = ""
                    ' A name with no closing quote runs to the end of the line.
                    While Not k1 = "'" And r <= length
                        k1 = Mid(t, r, 1)
                        If Not k1 = "'" Then t1 &= k1
                        r += 1
                    End While
                    stempu(0) = t1
                    t1 = ""
                    partout = 2
                    z = 2
                ElseIf z = 2 And (k1 = " " Or k1 = "") Then
                    ' Empty tokens are skipped, and a pin's first - that is not the first
                    ' character becomes ., so U1-7 is stored as U1.7.
                    If Not (t1 = "" Or t1 = "NET" And stempu(0) = "") Then
                        length1 = Len(t1)
                        length1 += 1
                        stempu(partout) = ""
                        n = 0
                        For n1 = 1 To length1
                            k2 = Mid(t1, n1, 1)
                            If k2 = "-" And Not n1 = 1 And n = 0 Then
                                k2 = "."
                                n = 1
                            End If
                            stempu(partout) &= k2
                        Next
                        partout += 1
                        t1 = ""
                    End If
                ElseIf z = 0 And t1 = "PIN" Then
                    Continue While
                ElseIf pin = 0 And Not k1 = " " And Not k1 = "" And Not k1 = vbTab Then
                    t1 &= k1
                End If
            Next
            ' Each line that reaches this point becomes one entry with its pin count; NET 'GND'
            ' U1-7 C3-2 ends with partout 4, so item 1 records 2 pins.
            stempu(1) = partout - 2
            t1 = ""
            mntsout.ntsout(stempu, t1)
            stemp1(m) &= t1
            m += 1
            t1 = ""
            stempu(0) = ""
        End While
        FileClose(1)

        n = m - 1
        ' Each entry goes into the first empty slot of stemp2 unless an earlier slot holds the
        ' same name. In that case its pins are appended after that slot's pins and the count is
        ' raised. With m entries, at most colP slots are in use when entry colP is placed, so a
        ' free slot always exists within 0 to n.
        For colP = 0 To n
            mnettool.ts1net(stempu, stemp1(colP))
            z = 0
            For z = 0 To n
                If stemp2(z) = "" Then
                    stemp2(z) = stemp1(colP)
                    Exit For
                Else
                    mnettool.ts1net(stempa, stemp2(z))
                    If stempu(0) = stempa(0) Then
                        ind = stempa(1) + 2
                        For j = 2 To stempu(1) + 1
                            stempa(ind) = stempu(j)
                            ind += 1
                        Next
                        stempa(1) = ind - 2
                        mntsout.ntsout(stempa, t1)
                        stemp2(z) = t1
                        t1 = ""
                        Exit For
                    End If
                End If
            Next
        Next
        colP = 1
        ind = 0
        ' Slots are filled in order without gaps, so stopping at the first empty one copies every
        ' merged net.
        While Not stemp2(ind) = ""
            tempn(colP) = stemp2(ind)
            colP += 1
            ind += 1
        End While
        tempn(0) = colP - 1
        Array.Clear(stempu, 0, stempu.Length)
        Array.Clear(stempa, 0, stempa.Length)
        Array.Clear(stemp1, 0, stemp1.Length)
        Array.Clear(stemp2, 0, stemp2.Length)
    End Sub

End Module
End Namespace
