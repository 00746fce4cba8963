' Reads a netlist text file in two passes into the caller's arrays. Each array keeps its entry
' count in slot 0 and its entries from slot 1. The first pass starts after the line PINLIST,2; for
' each (SYM block it collects the DATA,2, DATA,3 and DATA,4 values into one part record for tempp,
' built by ptsoutr or mptsout.ptsout depending on revprt. Unless that header is missing or
' partsout is 1, the file is read again and each PIN line becomes a one-pin net record. These
' records are then merged by net name into tempn, in order of first appearance.
Namespace MELVARIX_CHANGE_EX
Module mnfutin

    Public Sub nfutin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim net1 As String
        Dim net2 As String
        Dim key As String

        Dim tempstr As String
        Dim nl As String
        Dim cl As String
        Dim newchar As String
        Dim t As String
        Dim i As Integer
        Dim j As Integer
        Dim x As Integer
        Dim k As Integer
        Dim m As Integer
        Dim parts As Integer
        Dim noprint As Integer
        Dim pinpos As Integer

        Dim pintemp() As String
        Dim pintemp2() As String
        Dim pinarr(50000) As String
        Dim pinarr2(50000) As String
        pintemp = New String(50000) {}
        pintemp2 = New String(50000) {}

        net1 = ""
        net2 = ""
        key = ""
        cl = ""
        nl = vbCrLf
        checknet = "bad"
        ' The header match is exact and case-sensitive. Without it, this loop reads to end of
        ' file, so no parts are read and tempp(0) becomes 0.
        FileOpen(1, fname, OpenMode.Input)
        Do While EOF(1) = False
            t = LineInput(1)
            If (t = "PINLIST,2") Then
                checknet = "good"
                Exit Do
            End If
        Loop
        x = 1
        parts = 0
        Do While EOF(1) = False
            t = LineInput(1)
            parts = 0
            tempstr = ""
            t = UCase(t)
            i = t.Length
            ' Scanning one position past the end makes Mid return an empty string, which ends the
            ' last field just as a comma would.
            i += 1

            For j = 1 To i
                newchar = Mid(t, j, 1)

                If (tempstr = "(SYM" And newchar = ",") Then
                    tempstr = ""
                    parts = 0
                    net1 = "SYM" 'start of part 
                    Exit For
                End If

                ' parts restarts on each line, so the first comma puts the keyword in net2 and the
                ' second puts the number in key; the third field is captured here. For example,
                ' DATA,2,R1 stores R1 in pintemp(2) at the end of the line.
                If (net1 = "SYM" And net2 = "DATA" And key = "2" And (newchar = "" Or newchar = ",")) Then
                    pintemp(2) = tempstr
                    tempstr = ""
                    net2 = ""
                    key = ""

                ElseIf (net1 = "SYM" And net2 = "DATA" And key = "3" And (newchar = "" Or newchar = ",")) Then
                    pintemp(1) = tempstr 'part name
                    tempstr = ""
                    net2 = ""
                    key = ""

                ElseIf (net1 = "SYM" And net2 = "DATA" And key = "4" And (newchar = "" Or newchar = ",")) Then
                    pintemp(3) = tempstr
                    tempstr = ""
                    net1 = ""
                    net2 = ""
                    key = ""

                ElseIf (newchar = ",") Then

                    parts = parts + 1
                    If (net1 = "SYM" And parts = 1) Then
                        net2 = tempstr
                    ElseIf (net1 = "SYM" And parts = 2) Then
                        key = tempstr
                    End If
                    tempstr = ""

                ElseIf (newchar <> " " And newchar <> "" And newchar <> vbTab And newchar <> "," And newchar <> ")") Then
                    tempstr = tempstr & newchar
                End If

            Next j

            ' The record is emitted at the end of the DATA,4 line that sets slot 3 and ends the
            ' part, so slots 1 and 2 must be read before it.
            If (pintemp(3) <> "") Then
                If (revprt = 1) Then
                    ptsoutr(pintemp, tempstr)
                Else
                    mptsout.ptsout(pintemp, tempstr)
                End If
                tempp(x) = tempstr
                x = x + 1
                ' Only slot 3 is cleared, so slots 1 and 2 keep the previous part's values until
                ' new DATA lines replace them.
                pintemp(3) = ""
            End If
        Loop
        FileClose(1)
        tempp(0) = x - 1
        x = 1


        ' Without the header, Form4 is hidden and tempn is left untouched. partsout = 1 asks for
        ' parts only, so the pin pass is skipped.
        If (checknet <> "good") Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If
        If (partsout = 1) Then
            FileClose(1)
            Exit Sub
        End If


        parts = 2
        tempstr = ""
        k = 0
        j = 0
        m = 0
        net1 = ""
        net2 = ""
        key = ""
        ' The second pass reads from the top of the file, not from the header. A ) anywhere ends
        ' the current symbol by clearing net1.
        FileOpen(1, fname, OpenMode.Input)
        Do While EOF(1) = False

            tempstr = ""
            parts = 0

            t = LineInput(1)


            t = UCase(t)
            i = t.Length

            i += 1

            For j = 1 To i
                newchar = Mid(t, j, 1)
                If (newchar = ")") Then
                    net1 = ""

                ElseIf (tempstr = "(SYM" And newchar = ",") Then
                    tempstr = ""
                    parts = 0
                    net1 = "SYM" 'start of part 
                    net2 = ""
                    key = ""
                    cl = ""

                    Exit For
                End If

                If (net1 = "SYM" And net2 = "DATA" And key = "2" And (newchar = "" Or newchar = ",")) Then
                    ' The DATA,2 value plus a dot prefixes every pin of the symbol; for example,
                    ' R1 and pin 2 give R1.2. cl is cleared at each (SYM, so a symbol without
                    ' DATA,2 gets bare pins.
                    cl = tempstr & "."
                    tempstr = ""
                    net2 = ""
                    key = ""

                ElseIf (net1 = "SYM" And net2 = "PIN" And parts = 2 And (newchar = "" Or newchar = ",")) Then
                    pintemp(0) = tempstr
                    parts = parts + 1
                    tempstr = ""
                    ''''''''''''''''''''
                    ''''''''''''''''''''
                ElseIf (net1 = "SYM" And net2 = "PIN" And parts = 6 And (newchar = "" Or newchar = ",")) Then
                    ' Each pin is stored as a one-pin net record, with count 1 in slot 1 and the
                    ' prefixed pin in slot 2. pinarr has slots 0 to 50000, so more pins raise an
                    ' IndexOutOfRangeException.
                    pintemp(2) = cl & tempstr
                    tempstr = ""
                    net2 = ""
                    key = ""
                    pintemp(1) = 1
                    tempstr = ""
                    mntsout.ntsout(pintemp, tempstr)


                    pinarr(k) = pinarr(k) & tempstr
                    k = k + 1
                    tempstr = ""
                    pintemp(0) = "" 'net
                ElseIf (newchar = ",") Then
                    parts = parts + 1
                    If (net1 = "SYM" And parts = 1) Then
                        net2 = tempstr
                    ElseIf (net1 = "SYM" And parts = 2) Then
                        key = tempstr
                    End If
                    tempstr = ""


                ElseIf (newchar <> " " And newchar <> "" And newchar <> vbTab And newchar <> "," And newchar <> ")") Then
                    tempstr = tempstr & newchar

                End If


            Next j


        Loop
        FileClose(1)
        ' parts is now the last record index, or -1 when there were no PIN lines, which skips the
        ' merge.
        parts = k - 1

        k = 0

        ' Each record joins the first pinarr2 entry with the same net name or fills the first
        ' empty entry, which keeps first-seen order. Unset entries are Nothing, which VB treats as
        ' equal to an empty string.
        For m = 0 To parts

            Call ts1net(pintemp, pinarr(k)) ' pull net name into pintemp(0).

            j = 0

''''''''''''''''''''''''''''''''''''''''''''''''''''''
            For j = 0 To parts
                If (pinarr2(j) = "") Then
                    pinarr2(j) = pinarr(k) ' create new net.
                    Exit For
                Else

                    Call ts1net(pintemp2, pinarr2(j))


                    If (pintemp(0) = pintemp2(0)) Then ' if names are the same then add pins to current list.
                        ' For example, a stored net with 2 pins in slots 2-3 plus a one-pin record
                        ' gives pinpos = 4. The pin goes to slot 4 and the count becomes 5 - 2 =
                        ' 3.
                        pinpos = pintemp2(1) + 2
                        For noprint = 2 To pintemp(1) + 1
                            pintemp2(pinpos) = pintemp(noprint)
                            pinpos = pinpos + 1
                        Next noprint
                        pintemp2(1) = pinpos - 2
                        mntsout.ntsout(pintemp2, tempstr)
                        pinarr2(j) = tempstr
                        tempstr = ""
                        Exit For
                    End If
                    '''''''''''''''''''''''''''''''''''''''''''
                End If
            Next j

            k = k + 1
        Next m
        j = 0
        Do While pinarr2(j) <> ""
            tempn(x) = pinarr2(j)
            x = x + 1
            j = j + 1 ''''''''''''''''''''''''''''''

        Loop

        tempn(0) = x - 1
        x = 1

        Array.Clear(pintemp, 0, pintemp.Length)
        Array.Clear(pintemp2, 0, pintemp2.Length)
        Array.Clear(pinarr, 0, pinarr.Length)
        Array.Clear(pinarr2, 0, pinarr2.Length)

    End Sub
End Module
End Namespace
