' Writes parts and nets to fname as one brace-delimited block. Part records in tempp are sorted,
' parsed by pts1in and grouped by field 1 into DEFINITION, with the field-2 values of each group
' joined by commas and wrapped. Each net in tempn is parsed by ts1net, its pins are rewritten and
' listed eight per line, and the net goes to the ground or power buffer if its name matches a slot
' from PowerOut. Any other net goes to NET.
Namespace MELVARIX_CHANGE_EX
Module mncr5out

    Sub ncr5out(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)


        Dim skip As String
        Dim blnklgth As Integer
        'text is the string being searched word is searched for
        Dim text As String
        Dim tempstr As String
        Dim x As Integer
        Dim tempstr2 As String
        Dim y As Integer
        Dim netchar As String
        Dim netcount As Integer
        ' netnum is Object, so its arithmetic is late-bound; it tracks the line width in
        ' DEFINITION and counts pin lines in NET.
        Dim netnum As Object
        Dim z As Integer
        Dim pinnum As String
        Dim netold As String
        Dim comment As String
        Dim comma As String
        Dim k As Integer
        Dim i As Integer
        netnum = 0
        skip = ""
        text = ""
        Dim netout(50) As String
        Dim nettemp(50) As String
        Dim ctr As Integer
        Dim ntbcd As String
        Dim npbcd As String
        Dim pwrnet As String
        Dim gndnet As String
        ntbcd = ""
        npbcd = ""
        pwrnet = ""
        gndnet = ""
        Dim component(50000) As String
        Dim netstr As String

        tempstr2 = ""
        netchar = ""
        comma = vbLf
        comment = vbCrLf

        ' netout holds power net names and nettemp ground net names. Slots 1 to 50 are compared
        ' below.
        Call PowerOut(netout, nettemp)

        ' tempp is sorted in place, so the caller sees the new order; the grouping below only
        ' merges consecutive records with equal field 1.
        Call StrSort(tempp, 1, tempp(0), 0)

        text = "$CCF{" + comment
        text = text + "       DEFINITION {" + comment
        tempstr2 = ""
        netcount = 0
        For x = 1 To tempp(0)
            netcount = netcount + 1
            Call pts1in(component, tempp(x))
            'Find non-power nets
            If netold = component(1) Then
                blnklgth = Len(component(2))
                netnum = netnum + blnklgth
                ' The value stays on the current line while the running width is under 84;
                ' otherwise a comma, a line break and an indent come first.
                If netnum < 84 Then
                    'convert ts1 "component(2)" in itar format ptin
                    tempstr2 = tempstr2 + "," + component(2)
                Else
                    tempstr2 = tempstr2 + "," + comment
                    blnklgth = Len(component(1))
                    ' The wrap indent is netnum+1 spaces. For a 6-letter name, first-line values
                    ' start after 15 spaces plus the name and ": ", which is 23 characters, and
                    ' wrap lines also get 23 spaces, so the values line up.
                    netnum = 14 + blnklgth + 2
                    For z = 0 To netnum
                        tempstr2 = tempstr2 + " "
                    Next z
                    tempstr2 = tempstr2 + component(2)
                End If
            Else
                'concatenate the string to tempstr2
                If netcount = 1 Then
                    'first line need ":"
                    For z = 0 To 14
                        tempstr2 = tempstr2 + " "
                    Next z
                    ' A new group gets 15 spaces, the name and ": "; each group after the first
                    ' closes the previous one with ";" and a line break before this.
                    tempstr2 = tempstr2 + component(1) + ": "
                    tempstr2 = tempstr2 + component(2)
                    blnklgth = Len(component(1))
                    y = Len(component(2))
                    netnum = 15 + blnklgth + y
                Else
                    'concatenate the string to tempstr2
                    tempstr2 = tempstr2 + ";" + comment
                    'not first line
                    For z = 0 To 14
                        tempstr2 = tempstr2 + " "
                    Next z

                    tempstr2 = tempstr2 + component(1) + ": "
                    tempstr2 = tempstr2 + component(2)
                    blnklgth = Len(component(1))
                    y = Len(component(2))
                    netnum = 14 + blnklgth + y
                End If
            End If
            netold = component(1)
        Next x
        'fixes miss COMP
        If tempstr2 <> "" Then
            ' Closes the last group; with no part records nothing is added.
            tempstr2 = tempstr2 + ";" + comment
        End If
        'goes without needing a semicolon
        text = text + tempstr2

        For z = 0 To 6
            text = text + " "
        Next
        text = text + "}" + comment

        text = text + "       NET{" + comment
        For x = 1 To tempn(0)
            'netycrud1 deals with net
            Call ts1net(component, tempn(x))
            blnklgth = Len(component(0))
            ' The name is right-aligned with 17 minus its length in spaces plus one more, so "GND"
            ' gets 15 spaces and the colon is the 19th character for any name of up to 17
            ' characters.
            y = 16 - blnklgth
            For z = 0 To y
                netstr = netstr + " "
            Next
            'append tempstr with string based on component array
            netstr = netstr + " " + component(0) + ":"

            'first
            netnum = 1
            netcount = 0
            For k = 2 To component(1) + 1
                ' Breaks after every 8 pins: 8/1/8 = 1 before the 9th pin, then netnum is 2 and
                ' 16/2/8 = 1 before the 17th pin; no other count gives exactly 1.
                If netcount / netnum / 8 = 1 Then
                    netstr = netstr + comment
                    For y = 0 To 18
                        netstr = netstr + " "
                    Next
                    netnum = netnum + 1
                End If
                npbcd = ""
                blnklgth = Len(component(k))
                blnklgth = blnklgth + 1
                ' The segments before each dot are joined, and the last segment, reached one past
                ' the end, goes in parentheses: "DB0.U92.22" becomes "DB0U92(22)".
                For i = 1 To blnklgth
                    netchar = Mid(component(k), i, 1)
                    '.\.\pin.\FUNTEST.P1
                    If netchar = "." Then
                        'append tempchar to data array
                        ntbcd = ntbcd + npbcd
                        npbcd = ""
                        netchar = ""
                        'string based on component(k) netbcd
                    ElseIf i = blnklgth Then
                        'append tempstr with string based on strng array
                        ntbcd = ntbcd + "(" + npbcd + ")"
                        npbcd = ""
                    Else
                        npbcd = npbcd + netchar
                    End If
                Next i
                component(k) = ntbcd
                'clear  temp variables
                npbcd = ""
                ' The first pin follows a space and later pins follow a comma; the last pin, even
                ' a lone first pin, ends with ";".
                If k = 2 Then
                    If component(1) = 1 Then
                        netstr = netstr + " " + component(k) + ";"
                    Else
                        netstr = netstr + " " + component(k)
                    End If

                ElseIf k = component(1) + 1 Then
                    netstr = netstr + "," + component(k) + ";"
                Else
                    netstr = netstr + "," + component(k)
                End If
                ntbcd = ""
                netcount = netcount + 1

            Next k

            For z = 1 To 50
                ' At each slot power is tested before ground, so the first matching slot decides;
                ' a matched net is left out of NET.
                If component(0) = netout(z) Then
                    'append to power nets
                    pwrnet = pwrnet + netstr + comment
                    GoTo Nexnet
                ElseIf component(0) = nettemp(z) Then
                    'append to ground nets
                    gndnet = gndnet + netstr + comment
                    GoTo Nexnet
                End If

            Next

            'Output  non-power nets
            text = text + netstr + comment
Nexnet:
            'clear netstr variables
            netstr = ""
        Next

        'Power nets output
        text = text + "       }" + comment
        ' The ground and power nets held back earlier are written after NET closes, ground first;
        ' ONE_STROKE_NET is always empty.
        text = text + "       GROUND {" + comment
        text = text + gndnet
        text = text + "       }" + comment
        text = text + "       POWER {" + comment
        text = text + pwrnet
        text = text + "       }" + comment
        text = text + "       ONE_STROKE_NET {" + comment
        text = text + "       }" + comment
        text = text + "}" + comment

        ' Output mode replaces any existing file.
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, text)
        FileClose(1)
        ' clear strng after each .. part/.net .. g
        Array.Clear(component, 0, component.Length)
    End Sub
End Module
End Namespace
