Namespace MELVARIX_CHANGE_EX
Module mnviein
    ''' <summary>
    ''' Reads .ADD_COM part lines into tempp, then net blocks into tempn from the first .ADD_TER
    ''' until .END. checknet becomes "good" only when .ADD_TER is found.
    ''' </summary>
    Sub nviein(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim tstring As String
        Dim stringlen As Integer
        Dim pincnt As Integer
        Dim c1 As String
        Dim formloop As Integer
        Dim ic As Integer
        Dim pinno As String
        Dim a As String = ""
        Dim refid As String = ""
        ' x is shared: slots 1 to 3 hold a part row, then slots 0 onward hold the net being built.
        Dim x(50000) As String

        Dim rt1 As String = vbNewLine
        checknet = "bad"
        ic = 1
        Dim j As Integer
        pincnt = 0
        a = ""
        FileOpen(1, fname, OpenMode.Input)
        Do Until EOF(1)
            tstring = LineInput(1)
            formloop = 0
            x(1) = ""
            x(2) = ""
            x(3) = ""
            a = ""
            tstring = UCase(tstring) 'MAKE ALL CAPS
            stringlen = Len(tstring) 'GET LENGTH OF STRING
            ' The extra step gives Mid "" after the last character, so the token ending the line
            ' is still stored or tested against the keywords.
            stringlen = stringlen + 1
            For j = 1 To stringlen
                c1 = Mid(tstring, j, 1)

                ' Keywords are tested before the current character is added, so ".ADD_TER" matches
                ' on the character after it, including the "" at line end.
                If a = ".ADD_TER" Then
                    a = "" 'RESET A
                    checknet = "good" 'MARK CHECKNET AS GOOD
                    ' Counts the part rows stored; ic restarts at 1 for nets.
                    tempp(0) = ic - 1  'NUMBER OF NETS-1
                    ic = 1 '
                    formloop = 0 'MARK PART
                    ' Parts-only output stops at the first net, as it does below.
                    If partsout = 1 Then
                        FileClose(1)
                        Exit Sub
                    End If
                    ' Jumps into the net loop on this same line. For restarts at j = 1, so
                    ' ".ADD_TER" is rebuilt there and opens the first net. The steps between here
                    ' and label 12 are passed over on this path.
                    GoTo 12 'TO SAFE TO UNDO SO USE GOTO!!**

                ElseIf a = ".ADD_COM" And c1 = " " Then
                    ' After .ADD_COM the next token goes to x(2), the one after to x(1), and all
                    ' later tokens to x(3) joined with no spaces.
                    formloop = 1 'FIND COMPONENT REF #
                    a = "" 'RESET A
                ElseIf formloop = 1 And c1 = " " Then
                    x(2) = a
                    a = ""
                    formloop = 2

                ElseIf formloop = 2 And c1 = " " Then
                    x(1) = a 'STORE COMPONENT SYMBOL  # SOMETHING LIKE R12 U232
                    a = "" 'CLEAR A
                    formloop = 3 ' SET FORMLOOP FLAG TO 3

                ElseIf c1 <> " " And c1 <> "" And c1 <> vbTab Then
                    'WHEN BLANK SPACE RESET A
                    a = a & c1

                End If
            Next

            x(3) = a
            a = "" 'CLEAR A
            ' x(1) is set only when a space follows the second token after .ADD_COM, so other
            ' lines store no row.
            If x(1) <> "" Then 'NO NET NAME NO DATA
                ' revprt = 1 formats the row with ptsoutr, otherwise with ptsout.
                If revprt = 1 Then
                    ptsoutr(x, a)
                Else
                    ptsout(x, a)
                End If
                tempp(ic) = a 'SAVE TO TEMPP
                ic = ic + 1 'INCREMENT IC BY ONE FOR NEXT NET 
            End If
        Loop

        If checknet <> "good" Then 'CHECK FOR CORRECT PIN DATA ENDING IN FILE
            Form4.Hide()
            FileClose(1) 'CLOSE FILE
            Return ' EXIT SUB
        Else
            tempp(0) = ic - 1  'NUMBER OF NETS-1
            ic = 1  'RESET FOR NEXT RUN
        End If

        If partsout = 1 Then 'CHECK TO SEE IF REV TABLE ONLY
            FileClose(1)   'CLOSE FILE IF REVERSE TABLE ONLY
            Exit Sub     'LEAVE SUBROUTINE
        End If
        '*******************************************
        '*******************************************
        'READ THE NET LINES AND ASSEMBLE INTO "STRING"
        '*******************************************
        pincnt = 2
        a = ""
        formloop = 0

        Do Until EOF(1) 'LOOP TILL END OF FILE
            tstring = LineInput(1) 'GET LINE FROM FILE
            ' Blank lines skip straight to the next read.
            If tstring = "" Then GoTo 22 'CHECK IF BLANK LINE
            tstring = UCase(tstring) 'MAKE ALL CAPS
            stringlen = Len(tstring) 'GET LENGTH OF STRING
            stringlen = stringlen + 1
12:         For j = 1 To stringlen 'START LOOP 
                c1 = Mid(tstring, j, 1) 'MID TSTRING LOOP 1 CHAR PER LOOP

                If a = ".ADD_TER" Then 'START OF A NEW NET
                    ' formloop is 0 only before the first net, so the first .ADD_TER stores
                    ' nothing.
                    If formloop <> 0 Then 'STORE PREVIOUS NET
                        ' pincnt is one past the last pin slot: a first pin plus two .TER pins
                        ' leave it at 5, so the count is 3.
                        x(1) = pincnt - 2
                        a = ""
                        ntsout(x, a) 'SEND TO OUTPUT SUB GET READY TO STORE
                        tempn(ic) = a
                        ic = ic + 1
                    End If
                    a = ""
                    x(0) = ""
                    ' The .ADD_TER line then gives the first pin's part, its pin and the net name,
                    ' in that order. The first pin takes x(2), so a net without a .TER line has one.
                    pincnt = 3
                    formloop = 2

                ElseIf formloop = 4 And a = ".TER" Then 'LOOK FOR PIN MARK 
                    ' Pins after .TER are read as part and pin pairs from x(3), and the state
                    ' carries on over following lines.
                    pincnt = 3
                    a = "" ' CLEAR A
                    formloop = 5

                ElseIf a = ".END" Then 'TEST FOR END TAG
                    ' .END stores the open net and skips the rest of its line; later lines are
                    ' still read.
                    x(1) = pincnt - 2
                    a = ""
                    ntsout(x, a) 'SEND TO OUTPUT SUB GET READY TO STORE
                    tempn(ic) = a
                    ic = ic + 1
                    a = "" 'AND BLANK OUT A
                    x(0) = ""
                    GoTo 22
                ElseIf formloop = 1 And (c1 = " " Or c1 = "") And a <> "" Then
                    x(0) = a 'STORE NET NAME
                    a = "" 'CLEAR A
                    formloop = 4

                ElseIf formloop = 2 And a <> "" And (c1 = " " Or c1 = "") Then
                    refid = a 'GET REFID OF FIRST PIN
                    a = ""
                    formloop = 3

                ElseIf formloop = 3 And a <> "" And (c1 = " " Or c1 = "") Then
                    pinno = a 'GET PIN # OF FIRST PIN
                    ' The first pin always takes x(2).
                    x(2) = refid & "." & pinno
                    refid = ""
                    pinno = ""
                    a = ""
                    formloop = 1

                ElseIf formloop = 5 And a <> "" And (c1 = " " Or c1 = "") Then
                    refid = a 'GET REFID OF NEXT PIN
                    a = ""
                    formloop = 6

                ElseIf formloop = 6 And a <> "" And (c1 = " " Or c1 = "") Then
                    pinno = a 'GET PIN # OF NEXT PIN
                    x(pincnt) = refid & "." & pinno
                    refid = ""
                    pinno = ""
                    a = ""
                    pincnt = pincnt + 1
                    formloop = 5

                ElseIf c1 <> " " And c1 <> "" And c1 <> vbTab Then
                    a = a & c1

                End If
            Next
22:     Loop
        FileClose(1) 'DONE W/ FILE
        tempn(0) = ic - 1
        Array.Clear(x, 0, x.Length)
    End Sub

End Module
End Namespace
