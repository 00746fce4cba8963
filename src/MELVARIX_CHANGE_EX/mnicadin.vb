' Reads a text netlist with a PART section and a NET section into the caller's arrays, with counts
' in slot 0 and entries from slot 1. Each part line gives one record per listed entry, built by
' ptsoutr or mptsout.ptsout depending on revprt, and stored in tempp. Reaching the NET header sets
' checknet to good and leaves the file positioned just after it. Unless partsout is 1, the net
' lines that follow are read into tempn, one record per net. Without the NET header, Form4 is
' hidden and tempn is left unchanged.
Namespace MELVARIX_CHANGE_EX
Module mnicadin
    Public Sub nicadin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim word1 As String
        Dim lword1 As String
        Dim nl As String
        Dim lf As String
        Dim i As Integer
        Dim j As Integer
        Dim x As Integer
        Dim lx As Integer
        Dim newchar As String
        Dim key As Integer
        Dim t As String

        Dim pinarr(50000) As String

        nl = vbCrLf
        lf = vbLf

        checknet = "bad"
        word1 = ""
        lword1 = ""


        x = 1

        FileOpen(1, fname, OpenMode.Input)
        lx = 0
        Do While EOF(1) = False
            pinarr(1) = ""
            pinarr(2) = ""
            pinarr(3) = ""

            t = LineInput(1)


            word1 = ""
            t = UCase(t)
            i = t.Length

            i += 1
            For j = 1 To i
                lword1 = Mid(t, j, 1)
                ' key is 0 when first used and acts as a state: 1 before the first field, 2 before
                ' the field ended by :, 3 inside the entry list, and 10 to 12 in the net section.
                ' Each word is tested before the current character is added, so PART is recognised
                ' at the character after it.
                If (key = 0 And word1 = "PART") Then
                    word1 = ""
                    key = 1
                    Exit For
                ElseIf (key <> 3 And lword1 = ";") Then
                    lword1 = ""
                ElseIf (key = 1 And lword1 = "," And word1 <> "") Then
                    pinarr(3) = word1
                    key = 2
                    word1 = ""
                    lword1 = ""
                ElseIf (word1 = "NET") Then
                    checknet = "good"
                    key = 10 'scan for the start of a net in the file
                    Exit Do
                ElseIf (key = 2 And lword1 = ":" And word1 <> "") Then

                    pinarr(1) = word1
                    key = 3
                    word1 = ""
                    lword1 = ""
                    ''''''''''''''''''''''''''''''''''''''''''''''''

                ElseIf (key = 3 And (lword1 = "," Or lword1 = ";") And word1 <> "") Then
                    pinarr(2) = word1
                    word1 = ""
                    If pinarr(1) <> "" Then
                        If (revprt = 1) Then
                            ptsoutr(pinarr, word1)
                        Else
                            mptsout.ptsout(pinarr, word1)
                        End If
                        tempp(x) = word1
                        x = x + 1
                    End If
                    word1 = ""
                    lword1 = ""
                ElseIf (lword1 <> " " And lword1 <> "" And lword1 <> vbTab) Then
                    word1 = word1 & lword1
                End If
            Next j
            ' Every new line restarts at key 1, so each line is read as a separate part entry.
            key = 1
        Loop
        tempp(0) = x - 1
        x = 1
        If (checknet <> "good") Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If
        If (partsout = 1) Then
            FileClose(1)
            Exit Sub
        End If


        'start of net read
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        lx = 0
        Do While EOF(1) = False
            word1 = ""        'NET name
            t = LineInput(1)  'pin section of net
            t = UCase(t)
            ' A $END line or a blank line ends the net section.
            If t = "$END" Or t = "" Then

                Exit Do

            End If
            i = t.Length
            i += 1
            For j = 1 To i
                lword1 = Mid(t, j, 1)
                If (key = 10 And lword1 = ":") Then
                    pinarr(0) = word1 'net name stored
                    word1 = ""
                    lx = 2
                    lword1 = ""
                    key = 11
                ElseIf (key = 11 And lword1 = ",") Then
                    If (word1 <> "") Then
                        mnettool.PinStopHyp(word1, pinarr(lx))
                        word1 = ""
                        lx = lx + 1
                    End If

                ElseIf (key = 11 And lword1 = ";" And word1 <> "" And pinarr(0) <> "") Then
                    If (word1 <> "") Then

                        mnettool.PinStopHyp(word1, pinarr(lx)) 'pulls the last pin in the net
                        word1 = ""
                        lx = lx + 1
                        key = 12
                    End If
                    ''''''''''''''''''''''''''''''''''''''''''''''''
                ElseIf (lword1 <> " " And lword1 <> vbTab And lword1 <> "") Then
                    word1 = word1 & lword1
                End If
            Next j
            ' For example, GND:R1-1,R2-2; leaves lx = 4, so slot 1 holds the pin count 2 before
            ' the record is built.
            If (key = 12) Then
                pinarr(1) = lx - 2 'length of how many pins are in the net
                mntsout.ntsout(pinarr, word1)
                tempn(x) = word1
                x = x + 1
                pinarr(0) = ""
                key = 10 'scan for the start of a net in the file

            End If
        Loop
        FileClose(1)

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        tempn(0) = x - 1

        Array.Clear(pinarr, 0, pinarr.Length)
    End Sub
End Module
End Namespace
