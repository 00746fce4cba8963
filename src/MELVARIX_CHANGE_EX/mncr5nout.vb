' Builds a fixed-width listing with one row per net pin and writes it to fname. Each net in tempn
' is parsed by ts1net into a name and its pins, and each pin's part is looked up in tempp through
' pts1in. A row is built for each pin with a sort key in front. The rows are ordered by StrSort,
' the keys are cut off again, and all rows are written out as one block. tempn(0) and tempp(0)
' must hold the record counts.
Namespace MELVARIX_CHANGE_EX
Module mncr5nout

    Sub ncr5nout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)

        'text is the string being searched word is searched for
        Dim text As String
        Dim tempstr As String
        Dim x As Integer
        Dim netstr As String
        Dim prntln As String
        Dim tempstr2 As String
        Dim blnklgth As Integer
        Dim z As Integer
        Dim y As Integer
        Dim netcount As String
        Dim pinnum As String
        Dim tempnet As String
        ' strng gets one net from ts1net, with the name in slot 0, the pin count in slot 1 and the
        ' pins from slot 2 on; strng2 collects the rows of all nets from slot 1.
        Dim strng(50000) As String
        Dim strng2(50000) As String
        Dim tempchar As String
        Dim blanks As String
        Dim nettemp(20) As String
        Dim i As Integer
        Dim j As Integer
        Dim result As String
        Dim part As String
        Dim netchk As Integer
        Dim length As Integer
        Dim comment As String
        Dim comma As String
        Dim netchar As String
        netstr = ""
        text = ""
        netcount = ""
        netchk = 0
        part = ""
        netchar = ""

        prntln = ""

        netchar = ""
        comma = vbLf
        comment = vbCrLf

        ' j counts rows across all nets, so it is not reset for each net.
        j = 1
        'searches for parts list for the pins inside EX
        y = 1
        Do While y <= tempn(0)
            tempstr2 = ""
            Call ts1net(strng, tempn(y))

            '*****************************************************

            part = ""
            Dim k, netpin, m As Integer
            k = 2
            netstr = ""
            Do While k <= strng(1) + 1
                ' The scan runs one past the end, where Mid returns "", so the text after the last
                ' dot stays in netstr as the pin: "DB0.U92.22" gives part "U92" and pin "22".
                netpin = Len(strng(k)) + 1
                netstr = ""
                'expect strng(k): DB0.U92.22
                For m = 1 To netpin
                    netchar = Mid(strng(k), m, 1)
                    If netchar = "." Then
                        part = netstr
                        netstr = ""
                    Else
                        netstr = netstr + netchar
                    End If
                Next m
                'part : U92

                pinnum = netstr

                'find part in the part list
                Dim n, prekeep As Integer
                n = 1
                ' The first part record whose field 2 equals the part wins, and the jump skips the
                ' clear below.
                Do While n <= tempp(0)
                    Call pts1in(nettemp, tempp(n))
                    If nettemp(2) = part Then
                        GoTo Line7
                    End If
                    n = n + 1
                Loop
                ' A part missing from the list gets empty fields, not the last part's.
                Array.Clear(nettemp, 0, nettemp.Length)
Line7:

                'string on search list
                blnklgth = Len(part)
                blnklgth = blnklgth + 1
                'find the refdes
                tempchar = ""
                tempstr = ""
                For i = 1 To blnklgth
                    netchar = Mid(part, i, 1)
                    Select Case netchar
                        Case "A" To "Z"
                            tempstr = tempstr + netchar
                        Case Else
                            tempchar = tempchar + netchar
                    End Select
                Next i
                'Extract Refdes
                blnklgth = Len(tempchar)
                ' Pads the number to three digits so keys compare by value as text: "92" becomes
                ' "092", and three or more digits stay as they are.
                If blnklgth = 0 Then
                    tempchar = "000" + tempchar
                ElseIf blnklgth = 1 Then
                    tempchar = "00" + tempchar
                ElseIf blnklgth = 2 Then
                    tempchar = "0" + tempchar
                End If
                'append refdes to temp pin num
                blnklgth = Len(pinnum)
                tempstr2 = ""
                If blnklgth = 0 Then
                    tempstr2 = "000" + pinnum
                ElseIf blnklgth = 1 Then
                    tempstr2 = "00" + pinnum
                ElseIf blnklgth = 2 Then
                    tempstr2 = "0" + pinnum

                End If
                ' Key example: U92 pin 22 gives "U092022:", and U9 pin 3 gives "U009003:", which
                ' orders before it; the first colon marks where the key is cut off later.
                strng2(j) = tempstr + tempchar + tempstr2 + ":"
                'remove blank array
                blnklgth = Len(strng(0))
                ' Each field is padded to a fixed width, here 13 for the net name without its
                ' quotes; a value at or over the width gets no padding because the loop does not
                ' run.
                z = 13 - blnklgth
                blanks = ""
                For i = 1 To z
                    blanks = blanks + " "
                Next i
                'append tempstr with string based on strng array
                strng2(j) = strng2(j) + """" + strng(0) + """" + blanks + ":       :"
                'remove blank array one
                blnklgth = Len(nettemp(1))
                z = 17 - blnklgth
                blanks = ""
                For i = 1 To z
                    blanks = blanks + " "
                Next i
                strng2(j) = strng2(j) + " " + """" + nettemp(1) + """" + blanks + ":"

                'remove blank array three
                blnklgth = Len(nettemp(3))
                z = 16 - blnklgth
                blanks = ""
                For i = 1 To z
                    blanks = blanks + " "
                Next i
                strng2(j) = strng2(j) + " " + """" + nettemp(3) + """" + blanks + ":"

                'remove blank array two
                blnklgth = Len(part)
                z = 10 - blnklgth
                blanks = ""
                For i = 1 To z
                    blanks = blanks + " "
                Next i
                strng2(j) = strng2(j) + " " + """" + part + """" + blanks + ":"

                'remove blank array five
                blnklgth = Len(pinnum)
                z = 3 - blnklgth
                blanks = ""
                For i = 1 To z
                    blanks = blanks + " "
                Next i
                strng2(j) = strng2(j) + " " + """" + pinnum + """" + blanks + ":"
                'remove blank array ten
                blnklgth = Len(nettemp(6))
                z = 10 - blnklgth
                blanks = ""
                For i = 1 To z
                    blanks = blanks + " "
                Next i
                strng2(j) = strng2(j) + " " + nettemp(6) + blanks + ":"

                'remove blank array nineteen

                blnklgth = Len(nettemp(11))
                z = 19 - blnklgth
                blanks = ""
                For i = 1 To z
                    blanks = blanks + " "
                Next i
                strng2(j) = strng2(j) + " " + """" + nettemp(11) + """" + blanks + ":"

                ' Each row ends with its own CRLF, so joining the rows later gives one line per
                ' pin.
                strng2(j) = strng2(j) + "      :              ;" + comment

                j = j + 1
                k = k + 1
            Loop
            y = y + 1
        Loop

        ' sorts strng in number order
        strng2(0) = j - 1
        Call StrSort(strng2, 1, strng2(0), 0)

        'NET-ISH-CONN-35:0000023:
        For y = 1 To strng2(0) + 1

            ' Drops the text up to and including the first colon, which removes the key; later
            ' colons are field separators and stay. This loop also reaches the slot after the last
            ' row, which ends up empty.
            z = 0
            netstr = ""
            blnklgth = Len(strng2(y))
            blnklgth = blnklgth + 1
            For i = 1 To blnklgth
                netchar = Mid(strng2(y), i, 1)
                If netchar = ":" And z = 0 Then
                    netstr = ""
                    z = 1
                ElseIf netchar <> "" Then
                    netstr = netstr + netchar

                End If
            Next i
            strng2(y) = netstr

        Next y
        prntln = ""
        'appends string to prntln
        For y = 1 To y - 1
            ' The previous loop leaves y at the row count plus 2, so this joins rows 1 to count
            ' plus 1, and the last of these is empty.
            prntln = prntln + strng2(y)
        Next y
        ' Output mode replaces any existing file, and PrintLine adds one more line end after the
        ' block.
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, prntln)
        FileClose(1)
        ' clear strng after each .. part/.net .. g
        Array.Clear(strng, 0, strng.Length)
        Array.Clear(nettemp, 0, nettemp.Length)
        Array.Clear(strng2, 0, strng2.Length)

    End Sub
End Module
End Namespace
