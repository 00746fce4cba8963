' Reads a netlist file made of comma-separated records, using one open file handle in two passes.
' It first skips to the "NETLIST,2" line. It then collects each symbol's fields into netw and
' packs them into tempp with ptsout, or with ptsoutr when revprt is 1. Each signal's name and pins
' are packed into tempn with ntsout. Both arrays keep their entry count as a string in element 0
' and fill from index 1. The symbol loop hands over at the first signal record with that signal's
' name already stored, so the two loops must run in order on the same file position.
Namespace MELVARIX_CHANGE_EX
Module mnfucin
    Sub nfucin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim netw(50000) As String
        Dim stmp As String
        Dim partfrag As String
        Dim b As String
        Dim ls As Integer
        Dim pv As String
        Dim linenodes As Integer
        Dim refprefix As String = ""

        '********************************************************************
        '* This subroutine reads a netlist file in HP NelisttoBoard 3.1 format.
        '* The file is fname$.
        '* The subroutine populates the array tempp$(i).  Each element of
        '* the array contains one part number.  The number of parts in
        '* tempp$(i) is stored in tempp$(0)
        '* The subroutine also populates the array tempn$(i).  Each element of
        '* the array contains a nodename.  The number of nodes in the array
        '* tempn is stored in tempn$(0)
        '*********************************************************************

        b = vbCrLf
        ' checknet starts as "bad" so that a file without the header line is reported, and the
        ' header search leaves file 1 positioned just after that line.
        checknet = "bad"


        '**************************************************************************
        '* Read in the netlist section of the file.
        '* This section starts immediatly after the characters "NETLIST,2" and ends
        '* with EOF
        '**************************************************************************
        FileOpen(1, fname, OpenMode.Input)
        Do While Not (EOF(1))
            partfrag = LineInput(1)
            If (partfrag = "NETLIST,2") Then
                checknet = "good"
                Exit Do
            End If
        Loop
        Dim netenable As Integer
        Dim vv As Integer
        vv = 1
        netenable = 0
        ' netenable drives a character-level state machine: 0 waits for a record, 1 is inside a
        ' symbol, 2 reads a DATA field code, and 3 to 6 mark where the rest of the line goes once
        ' the line ends.
        Do While Not (EOF(1))
            partfrag = LineInput(1)
            stmp = ""
            partfrag = UCase(partfrag)
            ls = Len(partfrag)
            ls = ls + 1
            Dim j As Integer
            For j = 1 To ls Step 1
                pv = Mid(partfrag, j, 1)
                ' Exit For discards the rest of the symbol line, so nothing after the symbol
                ' keyword is kept.
                If (netenable = 0 And stmp = "(SYM" And pv = ",") Then
                    stmp = ""
                    netenable = 1
                    Exit For
                ElseIf (netenable = 1 And pv = ")") Then
                    stmp = ""
                    If (revprt = 1) Then
                        ptsoutr(netw, stmp)
                    Else
                        ptsout(netw, stmp)
                    End If
                    tempp(vv) = stmp
                    vv = vv + 1
                    netw(1) = ""
                    stmp = ""
                    netenable = 0
                    Exit For
                ElseIf (netenable = 0 And stmp = "(SIG," And pv = ",") Then
                    stmp = ""
                    netenable = 10
                ElseIf (netenable = 10 And pv = ",") Then
                    netw(0) = stmp
                    stmp = ""
                    linenodes = 2
                    netenable = 14
                    ' Jumping out keeps netenable at 14 and linenodes at 2, so the signal loop
                    ' carries on with this signal's pins.
                    GoTo end2
                ElseIf (netenable = 1 And stmp = "DATA" And pv = ",") Then
                    stmp = ""
                    netenable = 2
                ElseIf (netenable = 2 And stmp = "2" And pv = ",") Then
                    stmp = ""
                    netenable = 4
                ElseIf (netenable = 2 And stmp = "4" And pv = ",") Then
                    stmp = ""
                    netenable = 5
                ElseIf (netenable = 2 And stmp = "3" And pv = ",") Then
                    stmp = ""
                    netenable = 6
                ElseIf (netenable = 2 And pv = ",") Then
                    stmp = ""
                    netenable = 3
                ElseIf (pv <> " " And pv <> "" And pv <> vbTab And pv <> ")") Then
                    stmp = stmp + pv
                End If
            Next j
            ' The stored value is the rest of the line, including any further commas, because no
            ' branch matches in states 3 to 6 and every character is appended.
            If (netenable = 4) Then
                netw(2) = stmp
                stmp = ""
                netenable = 1
            ElseIf (netenable = 5) Then
                netw(3) = stmp
                stmp = ""
                netenable = 1
            ElseIf (netenable = 6) Then
                netw(1) = stmp
                stmp = ""
                netenable = 1
            ElseIf (netenable = 3) Then
                stmp = ""
                netenable = 1
            End If
        Loop
end2:
        ' If the file ends before a signal record, the part count is still written.
        tempp(0) = CStr(vv - 1)

        '**************************************************************************
        '* Read in the netlist part of the file.  This section starts with (SIG, ID1)
        '* and ends with (END.
        '**************************************************************************
        vv = 1
        If (checknet <> "good") Then
            Form4.Hide()
            FileClose(1)
        ElseIf (partsout = 1) Then
            FileClose(1)
        Else
            stmp = ""
            Do While Not (EOF(1))
                stmp = ""
                partfrag = LineInput(1)

                partfrag = UCase(partfrag)
                ls = Len(partfrag)
                ls = ls + 1
                Dim j1 As Integer
                For j1 = 1 To ls Step 1
                    pv = Mid(partfrag, j1, 1)
                    ' Net records fill netw as follows: 0 holds the signal name, 1 the pin count,
                    ' and 2 onward one "ref.pin" string per pin, which is the layout ntsout packs.
                    If (netenable = 12 And stmp = "(SIG," And pv = ",") Then
                        stmp = ""
                        linenodes = 2
                        netenable = 13
                    ElseIf (netenable = 14 And pv = ")") Then
                        stmp = ""
                        ' linenodes starts at 2, so two stored pins leave it at 4 and give a count
                        ' of 2.
                        netw(1) = CStr(linenodes - 2)
                        ntsout(netw, stmp)
                        tempn(vv) = stmp
                        vv = vv + 1
                        netenable = 12
                    ElseIf (netenable = 13 And pv = ",") Then
                        netw(0) = stmp
                        stmp = ""
                        netenable = 14
                        Exit For
                    ElseIf (netenable = 14 And stmp = "PIN" And pv = ",") Then
                        stmp = ""
                        netenable = 15
                    ElseIf (netenable = 15 And pv = ",") Then
                        stmp = ""
                        netenable = 16
                    ElseIf (netenable = 16 And pv = ",") Then
                        stmp = ""
                        netenable = 17
                    ElseIf (netenable = 17 And pv = ",") Then
                        refprefix = stmp + "."
                        stmp = ""
                        netenable = 18
                    ElseIf (netenable = 18 And pv = ",") Then
                        stmp = ""
                        netenable = 19
                    ElseIf (pv <> " " And pv <> "" And pv <> vbTab And pv <> ")") Then
                        stmp = stmp + pv
                    End If
                Next j1
                If (netenable = 19) Then
                    ' For example, a reference "U3" and a remaining text of "7" store "U3.7" in
                    ' the next slot.
                    netw(linenodes) = refprefix + stmp
                    stmp = ""
                    linenodes = linenodes + 1
                    netenable = 14
                End If
            Loop
            FileClose(1)
            tempn(0) = CStr(vv - 1)

            Array.Clear(netw, 0, netw.Length)
        End If

        Exit Sub
    End Sub
End Module
End Namespace
