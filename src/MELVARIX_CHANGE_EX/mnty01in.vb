Namespace MELVARIX_CHANGE_EX
Module mnty01in
    ''' <summary>
    ''' Reads nets where a net line holds a skipped first token, the net name, then pins, and lines
    ''' starting with a space continue that net. Fills tempn(1..) with one row per net and tempn(0)
    ''' with the count; tempp gets only tempp(0) = "0".
    ''' </summary>
    Sub nty01in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim rtstring As String
        ' Lines go in slots 1 to 50000, so a longer file overflows this array.
        Dim tempa() As String = New String(50000) {}
        Dim newrt As String
        Dim stringlen As Integer
        Dim c1 As String
        Dim i As Integer
        Dim ic As Integer
        Dim inet As Integer
        Dim formloop As Integer
        Dim vh As Integer
        Dim num_points As Integer
        Dim ll As Integer
        Dim tempnet() As String = New String(50000) {}

        rtstring = vbNewLine
        FileOpen(1, fname, OpenMode.Input)

        '*********************************
        '*** GET PART PIN # and PART #
        inet = 0
        tempp(0) = "0"
        ' With partsout = 1 the file is closed unread and tempn is left as passed in.
        If partsout = 1 Then 'CHECK TO SEE IF REV TABLE ONLY
            FileClose(1)   'CLOSE FILE IF REVERSE TABLE ONLY
        Else
            ic = 1 'GET PARTS ON REV TABLE
            inet = 1
            Do Until EOF(1)
                tempa(inet) = LineInput(1)
                tempa(inet) = UCase(tempa(inet))
                inet = inet + 1 'INCREMENT INET
            Loop
            FileClose(1)
            ' inet is one past the last line stored, so three lines leave inet at 4 and tempa(0) =
            ' 3.
            tempa(0) = inet - 1 'NUMBER OF PINS +1 SO DECREMENT BY 1
            formloop = 1
            vh = tempa(0)
            newrt = ""
            checknet = "good"
            For i = 1 To vh
                stringlen = Len(tempa(i))
                ' The extra step makes Mid return "", which matches no branch, so the last token
                ' stays in newrt for the flush after the loop.
                stringlen = stringlen + 1
                For cc = 1 To stringlen
                    c1 = Mid(tempa(i), cc, 1)
                    ' The first token of a net line is dropped; the second one becomes the net
                    ' name.
                    If formloop = 1 And newrt <> "" And (c1 = " " Or c1 = vbTab) Then
                        newrt = ""
                        formloop = 2
                    ElseIf formloop = 2 And newrt <> "" And (c1 = " " Or c1 = vbTab) Then 'FOUND PARTS NUMBER SET FLAGS
                        tempnet(0) = newrt
                        newrt = ""
                        formloop = 3
                        ' Pins are stored from slot 2 so that slot 1 can take the count, the same
                        ' layout the other readers pass to ntsout.
                        inet = 2
                    ElseIf formloop = 3 And newrt <> "" And (c1 = " " Or c1 = vbTab) Then
                        tempnet(inet) = ""
                        num_points = 0 'ALLOW ONLY ONE DECIMAL PER NUMBER
                        ll = Len(newrt) - 0
                        For xm = 1 To ll
                            Dim c2 As String = Mid(newrt, xm, 1) 'IF NUMBER HAS - SIGN CHANGE TO .
                            ' Only the first "-" after the first character becomes ".": "U1-3"
                            ' gives "U1.3", "U1-3-4" gives "U1.3-4", and a leading "-" is kept.
                            If c2 = "-" And xm <> 1 And num_points = 0 Then
                                c2 = "."
                                num_points = 1
                            End If
                            tempnet(inet) = tempnet(inet) + c2
                        Next
                        inet = inet + 1
                        newrt = ""
                    ElseIf c1 <> " " And c1 <> "" And c1 <> vbTab Then
                        newrt = newrt + c1 'ADD C1 BY C1 TO NEWRT
                    End If
                Next cc
                ' Stores the token that ended the line, with the same "-" to "." rule; a line ending
                ' in a space or tab has already stored its last token, and the empty slot is reused.
                tempnet(inet) = ""
                num_points = 0 'ALLOW ONLY ONE DECIMAL PER NUMBER
                ll = Len(newrt) - 0
                For xm = 1 To ll
                    Dim c2 As String = Mid(newrt, xm, 1) 'IF NUMBER HAS - SIGN CHANGE TO .
                    If c2 = "-" And xm <> 1 And num_points = 0 Then
                        c2 = "."
                        num_points = 1
                    End If
                    tempnet(inet) = tempnet(inet) + c2
                Next
                If newrt <> "" Then inet = inet + 1
                newrt = ""

                '****************************************************************************************
                '**READ TWO STRINGS AHEAD IF CHECKPART = 3 AND CHECK FOR NON SPACES IN BEGINNING OF LINE**
                '**IF NOT EQUAL TO SPACE IE DIFFERENT SECTION, THEN THERE WAS LESS THEN 3 PIN IN NET  **
                '**AND THE TEMPN WILL CONTAIN LESS THEN 3 ARRAY DECREMENT ARRAY COUNT BY 1            **
                c1 = Mid(tempa(i + 1), 1, 1)
                ' A net ends when the next line does not start with a space; tempa(i + 1) was
                ' never read at the last line, so the final net is flushed when the file ends.
                If formloop = 3 And c1 <> " " Then
                    ' A name with pins in slots 2 to 4 leaves inet at 5, so the count is 3.
                    tempnet(1) = inet - 2
                    newrt = ""
                    ntsout(tempnet, newrt)
                    tempn(ic) = newrt
                    ic = ic + 1
                    newrt = ""
                    tempnet(0) = "" 'CLEAR FIRST POSITION
                    formloop = 1 'RESET TO ONE 
                End If
            Next 'GET NEXT TSTRING
            If checknet <> "good" Then
                Form4.Hide()
            Else
                tempn(0) = ic - 1
                Array.Clear(tempnet, 0, tempnet.Length)
                Array.Clear(tempa, 0, tempa.Length)
            End If

        End If
    End Sub
End Module
End Namespace
