' Reads a CSI netlist in two passes over one open file: the component section into packed part
' records in tempp, then the signal section into packed net records in tempn. The first loop is
' left by a jump when a .NET keyword appears, and the second loop continues from the next line.
' checknet becomes good only after a .COM keyword; otherwise Form4 is hidden and the routine
' returns before either count is stored. With partsout set to 1, only the parts are read. The
' layout read is the one ncsiout writes.
Namespace MELVARIX_CHANGE_EX
Module mncsiin

    Sub ncsiin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim i, j, fieldnum, netstate As Integer
        Dim onechar As String
        Dim temp(50000), temp1, newnet, refnew As String
        Dim q1 As Integer
        Dim newstate, refnewb As String
        newstate = vbCrLf
        newnet = ""
        FileOpen(1, fname, OpenMode.Input)
        checknet = "bad"

        q1 = 1
        ' A jump to LOOPFW1 tests for the end of the file before the next line is read.
LOOPFW1:
        ' A jump to LOOPFW1 abandons the rest of the current line.
        Do While Not EOF(1)

            temp1 = LineInput(1)

            fieldnum = 0
            temp(1) = ""
            temp(2) = ""
            temp(3) = ""
            refnew = ""
            temp1 = UCase(temp1)
            i = Len(temp1)
            i = i + 1

            For j = 1 To i

                onechar = Mid(temp1, j, 1)

                ' A line starting with * is a comment and is dropped whole.
                If onechar = "*" And j = 1 Then

                    GoTo LOOPFW1

                End If

                ' Keyword tests run before each character is added. The loop runs one position
                ' past the line end, so a keyword that ends the line is still tested.
                If refnew = ".EODCOM" Then

                    GoTo LOOPFW1

                End If

                If refnew = ".NET" Then

                    refnew = ""

                    GoTo LOOPFW2

                End If
                If refnew = ".COM" Then
                    checknet = "good"
                    refnew = ""

                    GoTo LOOPFW1

                End If

                ' The first whitespace-ended token goes to temp(2), the second to temp(1), and any
                ' later ones to temp(3). For R1, tab, 10K, tab, *** as ncsiout writes it, temp(2)
                ' is R1 and temp(1) is 10K.
                If (onechar = " " Or onechar = vbTab) And fieldnum = 0 And refnew <> "" Then

                    temp(2) = refnew
                    refnew = ""
                    onechar = ""
                    fieldnum = 1

                ElseIf (onechar = " " Or onechar = vbTab) And fieldnum = 2 And refnew <> "" Then

                    temp(3) = refnew
                    refnew = ""
                    onechar = ""

                ElseIf (onechar = " " Or onechar = vbTab) And fieldnum = 1 And refnew <> "" Then

                    temp(1) = refnew
                    refnew = ""
                    onechar = ""
                    fieldnum = 2

                ElseIf onechar <> " " And onechar <> "" And onechar <> (vbTab) Then
                    refnew = refnew + onechar

                End If

            Next j

            ' A line becomes a part record only when it has at least two tokens, each followed by
            ' a space or tab.
            If temp(1) <> "" Then
                If revprt = 1 Then
                    Call ptsoutr(temp, refnew)
                Else
                    Call ptsout(temp, refnew)
                End If
                tempp(q1) = refnew
                q1 = q1 + 1

            End If

        Loop

LOOPFW2:

        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If
        ' With partsout set to 1, the net section is left unread and tempn is not touched.
        If partsout = 1 Then
            tempp(0) = CStr((q1) - 1)
            FileClose(1)
            Exit Sub
        End If

        tempp(0) = CStr((q1) - 1)

        q1 = 1
        fieldnum = 2
        refnewb = ""
        netstate = 1
        Do While Not EOF(1)

            temp1 = LineInput(1)
            temp1 = UCase(temp1)
            i = Len(temp1)
            i = i + 1

            For j = 1 To i
                onechar = Mid(temp1, j, 1)
                ' A colon starts a new net. For SIGNAL:, tab, NET1 0 {, the text before the colon
                ' is dropped, NET1 becomes temp(0) at the following space, and the rest of the
                ' line is skipped.
                If onechar = ":" Then
                    netstate = 1
                    refnewb = ""
                    temp(0) = ""

                ElseIf (onechar = " " Or onechar = vbTab) And netstate = 1 And refnewb <> "" And temp(0) = "" Then

                    temp(0) = refnewb
                    refnewb = ""
                    fieldnum = 2
                    netstate = 2
                    GoTo LOOPNET6

                ElseIf (onechar = " " Or onechar = "") And netstate = 2 And refnewb <> "" And temp(0) <> "" Then

                    ' On a node line such as tab, R1 1 0, the first token is the part and the
                    ' second the pin, stored as R1.1 from temp(2) upward. Only a space or the line
                    ' end closes a token here, not a tab.
                    newnet = refnewb
                    refnewb = ""
                    netstate = 3

                ElseIf (onechar = " " Or onechar = "") And netstate = 3 And refnewb <> "" And temp(0) <> "" Then

                    temp1 = refnewb
                    netstate = 2
                    refnewb = ""
                    temp(fieldnum) = newnet + "." + temp1
                    fieldnum = fieldnum + 1
                    GoTo LOOPNET6

                ElseIf onechar = "}" And netstate = 2 Then

                    ' A closing brace stores the node count and packs the net. For example, two
                    ' nodes leave fieldnum at 4 and temp(1) at 2. netstate 0 then ignores
                    ' everything until the next colon.
                    temp(1) = CStr(fieldnum - 2)
                    refnewb = ""

                    Call ntsout(temp, refnewb)

                    tempn(q1) = refnewb
                    q1 = q1 + 1
                    refnewb = ""
                    temp(0) = ""
                    netstate = 0
                ElseIf onechar <> " " And onechar <> "" And onechar <> (vbTab) Then
                    refnewb = refnewb + onechar
                End If

            Next j

' A jump here skips the rest of the current line and goes on with the next.
LOOPNET6:
        Loop

        FileClose(1)

        ' The net count is stored as text, in the same way as the part count in tempp(0).
        tempn(0) = CStr((q1) - 1)
        q1 = 1

        Array.Clear(temp, 0, (temp.Length))

        Exit Sub

    End Sub


End Module
End Namespace
