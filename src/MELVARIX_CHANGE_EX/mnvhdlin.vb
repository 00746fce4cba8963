Namespace MELVARIX_CHANGE_EX
Module mnvhdlin
    ''' <summary>
    ''' Parts come from lines after BEGIN whose fourth field is "MAP(", net names from SIGNAL lines,
    ''' and pins from "port =&gt; net" lines inside each map.
    ''' </summary>
    Sub nvhdlin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim linecunt As Integer
        Dim i, portcnt As Integer
        Dim rt1 As String = vbNewLine
        Dim rt2 As String = vbLf
        checknet = "bad"
        Dim tempnets(50000) As String
        Dim tempa(50000) As String
        Dim textbox1 As String = ""
        i = 0
        FileOpen(1, fname, OpenMode.Input)
        Do Until EOF(1)
            tempa(i) = LineInput(1)
            ' Blank lines are dropped, and lines are not uppercased, so "BEGIN", "MAP(", "SIGNAL"
            ' and net names match only in this exact case.
            If tempa(i) <> "" Then
                i = i + 1
            End If
        Loop
        FileClose(1)
        ' A file with no non-blank lines gives -1, so nothing is parsed and checknet stays "bad".
        linecunt = i - 1 'LAST STORED LINE

        Dim netloop As Integer = 0
        Dim itemp As Integer
        Dim x1() As String
        Dim t6 As Integer = 1

        For i = 0 To linecunt
            ' Split is on each single space, so an indented line or a double space shifts every
            ' field and the tests below miss it.
            x1 = tempa(i).Split(" ")
            portcnt = x1.Length
            If netloop = 0 And x1(0) <> "BEGIN" Then
                GoTo 22
            ElseIf netloop = 0 And x1(0) = "BEGIN" Then
                checknet = "good"
                ' itemp marks the BEGIN line; net pins are searched only from there.
                itemp = i
                netloop = 1
            ElseIf portcnt < 4 Then
                'PASS
            ElseIf netloop = 1 And x1(3) = "MAP(" Then
                ' Replace removes every "\" and every "PORT" in the field, not only at its ends.
                x1(2) = x1(2).Replace("\", "")
                x1(2) = x1(2).Replace("PORT", "")
                ' The cleaned field fills slots 1 and 3, and the instance name fills slot 2,
                ' before ptsout.
                tempnets(1) = x1(2)
                tempnets(3) = tempnets(1)
                tempnets(2) = x1(0)
                ptsout(tempnets, textbox1)
                tempp(t6) = textbox1
                t6 = t6 + 1
            End If
22:     Next
        '*****************************
        'GET ALL PART NUMBERS INTO ARRAY
        'THEN GET '
        '****************************

        tempp(0) = t6 - 1
        t6 = 1 'RESET

        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1) 'CLOSE FILE
            Return
        End If

        If partsout = 1 Then 'CHECK TO SEE IF REV TABLE ONLY
            FileClose(1) 'CLOSE FILE
            Return
        End If

        Dim tempn1(50000) As String 'BUFFER STORAGE FOR JUST NETS
        Dim i4 As Integer = 0
        Dim pr2c As Integer
        i = 0
        For i = 0 To linecunt
            x1 = tempa(i).Split(" ") 'GET REFID NAMES AND POSSIBLE NETLIST NAMES
            portcnt = x1.Length 'CHECK LENGTH
            If portcnt < 2 Then
                'PASS
            ElseIf x1(0) = "SIGNAL" Then 'GET NETNAMES TO AN ARRAY 
                tempn1(i4) = x1(1)
                i4 = i4 + 1
            End If
        Next i
        pr2c = i4 - 1 'NUMBER OF NETS IN TEMPN1  
        Dim netpins As Integer
        Dim pr2s As String = ""
        Dim refid As String = ""
        Dim net As String = ""
        netloop = 1 'FLAG FOR FOR LOOPS
        ' With no SIGNAL lines pr2c is -1, so no nets are stored and tempn(0) becomes 0.
        For i = 0 To pr2c 'LOOP TILL NETS FOUND
            netpins = 2 'INIT TEMPN NET # FOR POSITION PAST 2
            tempnets(0) = tempn1(i) 'SAVE NET NAME IN POSSITION 1 OF TEMPN FOR NTSOUT USE
            ' Each net rescans every line from BEGIN, so the work grows with nets times lines.
            For i1 = itemp To linecunt 'LOOP FROM BEGIN MARK TO END OF FILE
                x1 = tempa(i1).Split(" ") 'GET REFID NAMES AND POSSIBLE NETLIST NAMES
                portcnt = x1.Length 'CHECK LENGTH
                ' ");" as the first field closes the map, so later "=>" lines are not credited to
                ' this instance.
                If netloop = 2 And x1(0) = ");" Then 'SET FLAG FINISHED WITH PART LIST
                    netloop = 1
                ElseIf portcnt < 3 Then
                    'PASS
                ElseIf netloop = 2 And x1(1) = "=>" Then 'START GETTING THE NETS IF NOTHING YET IN NET THEN SKIP
                    ' Inside a map opened by a line starting "U1", the line "A => N1," gives net
                    ' "N1" and, when that is the current net, pin "U1.A".
                    net = x1(2).Replace(",", "") 'LOAD NET PARSED END PORT REMOVE COMMA
                    ' Exact, case-sensitive match.
                    If tempn1(i) = net Then 'IF NET NAME MATCHES IN TEMPN NET
                        refid = x1(0).Replace("\", "") 'GRAB REFID
                        tempnets(netpins) = pr2s + "." + refid 'GRAB REFID & PIN
                        netpins = netpins + 1 'INC NET PIN CNTR
                    End If
                ElseIf portcnt < 4 Then
                    'PASS
                ElseIf netloop = 1 And x1(3) = "MAP(" Then 'LOOK FOR PART NUMBER IN EACH LINE
                    pr2s = x1(0) 'PUT PART IN PR2S
                    netloop = 2 'SET FLAG
                End If
            Next i1
            tempnets(1) = netpins - 2 'NUMBER OF NET POINTS
            ntsout(tempnets, textbox1) 'SEND TO NTSOUT POINT NETS IN TEMPN
            tempn(t6) = textbox1 'STORE IN NT2 SAVE IT !
            t6 = t6 + 1 'INCREMENT NT2 GET THE NEXT NET
            tempnets(0) = "" 'BLANK TEMPN(1)
        Next i

        tempn(0) = t6 - 1
        Array.Clear(tempnets, 0, tempnets.Length)
        Array.Clear(tempa, 0, tempa.Length)
        Array.Clear(tempn1, 0, tempn1.Length)

    End Sub
End Module
End Namespace
