Namespace MELVARIX_CHANGE_EX
Module mncsi5in

    ''' <summary>
    ''' Reads the part list and then the net list from one open file. Each part becomes one entry in
    ''' tempp and each net one entry in tempn, starting at index 1, with the count stored as text in
    ''' element 0. checknet ends as "good" only when a *PARTLIST or *NETLIST marker is seen.
    ''' partsout = 1 stops after the parts.
    ''' </summary>
    Sub ncsi5in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        'ncsi5in inputs the teradyne.asc file
        '
        'the files are stored in strings
        Dim tempwrd As String
        Dim tempchar As String
        Dim tempstr As String
        Dim tempcomp() As String
        Dim tempdip As String
        Dim tempnet As String
        Dim current As String
        Dim z, swtch, n, m, netcount, i As Integer
        Dim temparr(), temparr2() As String
        Dim j As Integer
        Dim temparr3() As String
        Dim temparr4() As String
        Dim temparr5(), temparr6() As String
        Dim temp, temp6 As String
        Dim tempp2() As String
        Dim word3 As String
        Dim PrevPartnet As String
        Dim sendch As String
        Dim y As Integer
        'array to hold data for connectors
        tempcomp = New String(50000) {}
        tempwrd = ""
        tempstr = ""
        tempchar = ""
        tempdip = ""
        PrevPartnet = ""
        tempnet = ""
        temp6 = "" 'Temp current mark
        current = "" 'Temp current rating
        sendch = vbCrLf
        temp = "" 'devotes a temp value
        y = 1
        'opens the net file to be search for extraction information

        FileOpen(1, fname, OpenMode.Input)
        'find netlist and start storing in array
        checknet = "bad"
        swtch = 0 'converts to 1 once "*PARTLIST" is found

        Do While Not EOF(1) ' Read until end of file

            tempstr = LineInput(1)
            i = 0
            tempwrd = ""
            ' Uppercasing lets the markers and keys match in any case. Stored values come out
            ' uppercase too.
            tempstr = UCase(tempstr)


            netcount = Len(tempstr)
            netcount = netcount + 1
            ' Running one position past the end gives Mid an empty string, so a word closed by the
            ' end of the line, such as *PARTLIST, is still tested.
            For j = 1 To netcount


                tempchar = Mid(tempstr, j, 1)
                ' The jump skips the rest of the marker line and the field handling below it.
                If tempwrd = "*PARTLIST" And swtch = 0 Then
                    swtch = 1
                    tempwrd = ""
                    checknet = "good"
                    GoTo Line4
                ElseIf tempwrd = "*NETLIST" And swtch = 0 Then
                    checknet = "good"
                    PrevPartnet = "*NETLIST"
                    If revprt = 1 Then
                        Call mptsoutr.ptsoutr(tempcomp, temp)
                    Else
                        Call mptsout.ptsout(tempcomp, temp)
                    End If
                    'stores refdes value in temp array
                    tempp(y) = temp
                    y = y + 1
                    tempwrd = ""
                    Exit Do
                ElseIf swtch = 1 And tempwrd = "PART" And tempchar = "." Then
                    tempwrd = ""
                    swtch = 2
                ElseIf swtch = 2 And tempchar = "." And tempwrd <> tempcomp(2) And tempcomp(2) <> "" Then
                    If revprt = 1 Then
                        Call mptsoutr.ptsoutr(tempcomp, temp)
                    Else
                        Call mptsout.ptsout(tempcomp, temp)
                    End If
                    'stores refdes value in temp array
                    tempp(y) = temp
                    y = y + 1
                    'clear refdes array
                    i = 0
                    Do While i <= 20
                        tempcomp(i) = ""
                        i = i + 1
                    Loop
                    tempcomp(2) = tempwrd
                    tempwrd = ""
                    swtch = 3

                ElseIf swtch = 1 And tempwrd = "**********" Then

                    'writes the refdes data if lines indicate end-of-part
                    If revprt = 1 Then
                        Call mptsoutr.ptsoutr(tempcomp, temp)
                    Else
                        Call mptsout.ptsout(tempcomp, temp)
                    End If
                    tempp(y) = temp
                    y = y + 1
                    tempwrd = ""
                    Exit Do
                ElseIf swtch = 2 And tempchar = "." Then

                    tempcomp(2) = tempwrd
                    tempwrd = ""
                    swtch = 3

                ElseIf swtch = 3 And tempchar = "=" Then
                    tempdip = tempwrd
                    tempwrd = ""
                    swtch = 4


                ElseIf tempchar <> " " And tempchar <> "" And tempchar <> vbTab Then

                    'adds the character to a temporary string
                    tempwrd = tempwrd + tempchar

                End If
            Next
            'got the PartName, need refdes
            If swtch = 4 And tempdip = "PACKAGETOP" And tempwrd <> "" Then
                tempcomp(11) = tempwrd
                tempwrd = ""
                swtch = 1
            ElseIf swtch = 4 And tempdip = "PACKAGEBOT" And tempwrd <> "" Then
                tempcomp(11) = tempcomp(11) + "/" + tempwrd
                tempwrd = ""
                swtch = 1

            ElseIf swtch = 4 And tempdip = "VALUE" And tempwrd <> "" Then
                tempcomp(1) = tempwrd
                tempcomp(3) = tempwrd
                tempwrd = ""
                swtch = 1


            ElseIf swtch = 4 And tempdip = "PARTNUMBER" And tempwrd <> "" Then
                tempcomp(6) = tempwrd
                tempwrd = ""
                swtch = 1


            ElseIf swtch = 4 And tempdip = "SCH" And tempwrd <> "" Then
                tempcomp(6) = tempcomp(6) + "/" + tempwrd
                tempwrd = ""
                swtch = 1


            ElseIf swtch = 4 And tempdip = "UNIQID" And tempwrd <> "" Then
                tempcomp(4) = tempwrd
                tempwrd = ""
                swtch = 1


            ElseIf swtch = 4 And tempdip = "CLASS" And tempwrd <> "" Then
                tempcomp(6) = tempcomp(6) + "/" + tempwrd
                tempwrd = ""
                swtch = 1


            ElseIf swtch = 4 And tempdip = "X" And tempwrd <> "" Then
                tempcomp(8) = tempwrd
                tempwrd = ""
                swtch = 1

            ElseIf swtch = 4 And tempdip = "Y" And tempwrd <> "" Then
                tempcomp(9) = tempwrd
                tempwrd = ""
                swtch = 1

            ElseIf swtch = 4 Then
                tempwrd = ""
                swtch = 1

            End If

Line4:
        Loop

        'creates the part list array
        If checknet <> "good" Then
            Form4.Hide()

            FileClose(1)
            Exit Sub
        End If


        tempp(0) = y - 1
        y = 1
        If partsout = 1 Then
            'closes the file after it is read
            FileClose(1)
            Exit Sub
        End If
        tempcomp(0) = ""
        swtch = 0
        ' Pins are stored from index 2. Index 0 holds the net name and index 1 the pin count.
        netcount = 2


        Do While Not EOF(1)
            'loops through asc file
            'finds "NET" and get the other one


            tempwrd = ""
            tempstr = LineInput(1) 'reads each line from file
            tempstr = UCase(tempstr) 'converts string to upper case chars
            temparr = tempstr.Split("*") 'finds * in str and splites
            j = temparr.Length 'finds length of split array
            ' j counts the asterisks in the line.
            j = j - 1 'subtracts one to make code identical to ncs1in.vb file

            temparr3 = tempstr.Split(".") 'search for . in the line and splits
            m = temparr3.Length 'finds length of line array

            If m > 1 Then
                tempcomp(0) = temparr3(1) 'get netname
            End If


            'expect input "=net-a-b-c-d-e-f, , ,XXXXXX.XXX"
            temparr4 = tempstr.Split("=") 'search for = in the line and splits

            n = temparr4.Length 'finds length of line array
            If n > 1 Then
                tempwrd = temparr4(1) ' tempwrd = "net-9-C70N1-2, , ,FUNTEST.P1"
            End If

            If n > 1 And tempwrd <> "" Then
                ' Only the first two dot pieces are used. The text after the dot is split on
                ' commas, and each piece gets the text before the dot. Example: "U1.1,2" stores
                ' "U1.1" and "U1.2".
                If tempwrd.Contains(",") Then
                    'net-a-b-c-d-e-f, , ,XXXXXX.XXX
                    'net-a-b-c-d-e-f
                    temparr5 = tempwrd.Split(".")    'net-a-b-c-d-e-f   and    XXXXXX.XXX
                    ' XXXXXX.XXX   for example:   FUNTEST.P1
                    temparr6 = temparr5(1).Split(",")  'FUNTEST.P1

                    For Each word3 In temparr6
                        ' FUNTEST.P1
                        tempcomp(netcount) = temparr5(0) + "." + word3
                        netcount = netcount + 1
                    Next
                Else
                    tempcomp(netcount) = tempwrd
                    netcount = netcount + 1
                End If

            End If

            ' A line with more than 40 asterisks ends the net list: the current net is written and
            ' reading stops.
            If j > 40 And tempcomp(0) <> "" Then
                ' Example: pins stored at indexes 2 to 6 leave netcount at 7, so the count is 5.
                tempcomp(1) = netcount - 2
                temp = ""

                Call ntsout(tempcomp, temp)
                tempn(y) = temp
                y = y + 1
                GoTo List
            ElseIf j > 20 And tempcomp(0) <> "" Then
                tempcomp(1) = netcount - 2
                temp = ""
                netcount = 2
                'calls the extraction subroutine
                Call ntsout(tempcomp, temp)
                tempn(y) = temp
                y = y + 1
            End If

        Loop
List:


        FileClose(1)

        ' clear net array after each .. part/.net .. g
        tempn(0) = y - 1
        Array.Clear(tempcomp, 0, tempcomp.Length)

    End Sub
End Module
End Namespace
