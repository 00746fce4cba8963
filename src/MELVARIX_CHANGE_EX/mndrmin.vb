' Parses a keyword-delimited text net list into part records in tempp and net records in tempn,
' reading both passes from file number 1. The first pass reads whitespace-separated part lines,
' takes up to three tokens per line into dummy slots and builds a record whenever a second token
' is present. It stops at $NET, setting checknet to "good". Unless that keyword was missing or
' partsout is 1, a second pass reads net lines of the form "name;pin,pin ..." until $END or an
' empty line. Slot 0 of each array gets its record count.
Option Strict Off
Option Explicit On
Namespace MELVARIX_CHANGE_EX
Module mndrmin

    Public Sub ndrmin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim tmp1, nlin, revin, rev, rev0 As String
        Dim aaa, aline As String
        ' ij48 starts at 0 from its declaration, which only the very first line relies on.
        Dim et, ent, ij48, i, j, cinb As Integer

        Dim dummy(50000) As String
        Dim sw As Integer

        rev = vbCrLf
        rev0 = vbLf

        checknet = "bad"

        tmp1 = ""
        aline = ""

        sw = 1

        FileOpen(1, fname, OpenMode.Input, OpenAccess.Default)
        '---------------------PArt Block data -----------------------------

        cinb = 0
        Do While Not EOF(1)

            ' Clearing dummy(1) to dummy(3) per line stops a short line from reusing an earlier
            ' line's tokens. A line with a single token builds no record.
            dummy(1) = ""
            dummy(2) = ""
            dummy(3) = ""

            nlin = LineInput(1)
            tmp1 = ""
            nlin = UCase(nlin)
            et = Len(nlin)
            et = et + 1

            For i = 1 To (et)
                aline = Mid(nlin, i, 1)

                ' ij48 is 0 only on the first line, because it is set to 1 after every line. So
                ' $PARTS is recognised only there, and the rest of that line is skipped.
                If ij48 = 0 And tmp1 = "$PARTS" Then
                    tmp1 = ""
                    ij48 = 1
                    Exit For

                ElseIf ij48 <> 2 And aline = ";" Then
                    aline = ""
                ElseIf ((ij48 = 1) And (aline = " ") And (tmp1 <> "")) Then
                    dummy(3) = tmp1
                    tmp1 = ""
                    aline = ""
                    ij48 = 2
                ElseIf tmp1 = "$END" Then
                    ' Once the collected text is $END, the remaining characters of the line are
                    ' skipped without being collected.
                    Continue For '--------------- End Part block -----------------
                ElseIf tmp1 = "$NET" Then
                    ' $NET matches as soon as the collected text equals it, so a longer word
                    ' starting with $NET also ends the part pass.
                    checknet = "good"
                    ij48 = 10
                    Exit Do 'VB0615.Jan01-2000

                ElseIf ((ij48 = 2) And (aline = " ") And (tmp1 <> "")) Then
                    dummy(1) = tmp1
                    tmp1 = ""
                    aline = ""
                    ij48 = 3

                ElseIf ((ij48 = 3) And ((aline = " ") Or (aline = Chr(9)) Or (aline = "")) And (tmp1 <> "")) Then
                    ' The state stays 3 after a record. Each further token on the same line builds
                    ' another record with the same dummy(1) and dummy(3).
                    dummy(2) = tmp1
                    tmp1 = ""
                    If dummy(1) <> "" Then

                        If revprt = 1 Then
                            ptsoutr(dummy, tmp1)
                        Else
                            ptsout(dummy, tmp1)
                        End If

                        tempp(sw) = tmp1

                        sw = sw + 1

                    End If

                    tmp1 = ""
                    aline = ""

                ElseIf (aline <> " ") And (aline <> "") And (aline <> Chr(9)) Then
                    tmp1 = tmp1 + aline

                End If
            Next

            ' Every line therefore starts in state 1, with its first token going to dummy(3).
            ij48 = 1
        Loop

        '---------Read from push data at net data header
        '-------------- End part --------------
        '----------- checking block -------------------

        tempp(0) = sw - 1
        ' sw is reused as the next free index in tempn.
        sw = 1


        If (checknet <> "good") Then
            Form4.Hide()
            FileClose(1)
        ElseIf (partsout = 1) Then
            FileClose(1)
        Else

            'Net drop
            cinb = 0
            Do While Not EOF(1)
                tmp1 = ""
                nlin = LineInput(1)

                nlin = UCase(nlin)
                ' Only an exact $END or a truly empty line stops the pass; a line of spaces is
                ' still processed.
                If nlin = "$END" Or nlin = "" Then
                    Exit Do
                End If

                et = Len(nlin)
                et = et + 1

                For i = 1 To et
                    aline = Mid(nlin, i, 1)

                    If ij48 = 10 And aline = ";" Then
                        ' The text before ";" is the net name. cinb = 2 makes the pins fill
                        ' dummy(2) upward.
                        dummy(0) = tmp1
                        tmp1 = ""
                        cinb = 2
                        aline = ""
                        ij48 = 11

                    ElseIf ij48 = 11 And aline = "," Then
                        ' An empty field between commas adds no slot.
                        If tmp1 <> "" Then
                            PinStopHyp(tmp1, dummy(cinb))
                            tmp1 = ""
                            cinb = cinb + 1
                        End If

                    ElseIf (ij48 = 11) And ((aline = Chr(9)) Or (aline = " ") Or (i = et) Or (aline = rev)) And (tmp1 <> "") And (dummy(0) <> "") Then
                        'for PTS DROP
                        If tmp1 <> "" Then
                            ' A space, tab or the end-of-line step ends the last pin and moves to
                            ' state 12. If a line ends with a comma, tmp1 is empty there, so the
                            ' state stays 11 and the pins continue on the next line with dummy(0)
                            ' and cinb kept.
                            PinStopHyp(tmp1, dummy(cinb))
                            tmp1 = ""
                            cinb = cinb + 1
                            ij48 = 12
                        End If

                    ElseIf aline <> " " And aline <> Chr(9) And aline <> "" Then
                        tmp1 = tmp1 + aline
                    End If
                Next

                If ij48 = 12 Then
                    ' For GND;U1.1,U2.3 the pins fill slots 2 and 3 and cinb reaches 4, so
                    ' dummy(1) is 2. ntsout then builds the record into tmp1.
                    dummy(1) = cinb - 2
                    ntsout(dummy, tmp1)
                    tempn(sw) = tmp1
                    sw = sw + 1

                    dummy(0) = ""
                    ' Returning to state 10 makes the next ";" start a new net.
                    ij48 = 10
                End If
            Loop
            FileClose(1)

            tempn(0) = sw - 1

            Array.Clear(dummy, 0, dummy.Length)


        End If
    End Sub

End Module
End Namespace
