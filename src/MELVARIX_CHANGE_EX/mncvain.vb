' Parses a text net list into flat record strings, in two passes over one open file. The first
' pass walks each uppercased line one character at a time, with ij48 as the parser state. It
' collects field tokens into dummy slots and, at each ";", builds one part record into tempp.
' Reaching the NETS keyword ends that pass and sets checknet to "good". Unless that keyword never
' appeared or partsout is 1, a second pass continues from the next line and turns each "name =
' pin, pin ...;" entry into a net record in tempn. Records start at index 1, and slot 0 of each
' array receives its record count.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO

Namespace MELVARIX_CHANGE_EX
Module mncvain

    ''' <summary>
    ''' fname is read on file number 1, so that number must not already be open when this is called.
    ''' tempp and tempn must be large enough for every record plus the count kept in slot 0.
    ''' </summary>
    Public Sub ncvain(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim tmp1 As String = ""
        Dim nlin, revin, rev, rev0 As String
        Dim aaa As String = ""
        Dim et, ent, ij48, i, j, cinb As Integer

        ' Holds the fields of the record being built. Slots 0 to 11 are used for a part and are
        ' cleared after each one; a net uses slot 0 for its name and slot 2 upward for its pins.
        Dim dummy(50000) As String
        Dim sw As Integer

        rev = vbCrLf
        rev0 = vbLf

        checknet = "bad"

        FileOpen(1, fname, OpenMode.Input, OpenAccess.Default)
        ij48 = 0
        For i = 0 To 8
            dummy(i) = ""
        Next

        Dim nblin As String = ""
        Dim aline As String

        ' sw is the next free index in tempp. It starts at 1 because slot 0 is reserved for the
        ' count.
        sw = 1

        Do While Not EOF(1)
            nblin = LineInput(1)

            ' tmp1 carries across a line break only in states 17 and 19, so the last brace field
            ' or a PLTYPE value may continue on the next line. In every other state, a partial
            ' token left at the end of a line is dropped.
            If ij48 <> 17 And ij48 <> 19 Then
                tmp1 = ""
            End If

            nblin = UCase(nblin)
            et = Len(nblin)
            ' One extra pass beyond the last character makes Mid return "". That lets the keyword
            ' tests on tmp1 fire for a token that ends the line, such as a line holding only COMP.
            et = et + 1

            For i = 1 To (et)
                aline = Mid(nblin, i, 1)

                ' Keyword tests run before the current character is appended, so a keyword matches
                ' as soon as the collected text equals it. For example, COMPONENT triggers at
                ' COMP, and Exit For discards the rest of that line.
                If tmp1 = "COMP" Then
                    tmp1 = ""
                    ij48 = 1
                    Exit For


                ElseIf ((ij48 = 2) And (aline = "]")) Then
                    ' Commas collected inside the brackets are dropped, so 1,000 is stored as
                    ' 1000.
                    tmp1 = tmp1.Replace(",", "")
                    dummy(4) = tmp1
                    dummy(3) = tmp1
                    tmp1 = ""

                    aline = ""
                    ij48 = 3

                ElseIf tmp1 = "NETS" Then
                    tmp1 = ""
                    checknet = "good"
                    Exit Do

                ElseIf ((ij48 = 3) And (aline = ",") And (tmp1 <> "")) Then
                    dummy(1) = tmp1
                    tmp1 = ""

                    aline = ""
                    ij48 = 14

                ElseIf ((ij48 = 1) And (aline = "[") And (tmp1 <> "")) Then
                    dummy(2) = tmp1
                    tmp1 = ""

                    aline = ""
                    ij48 = 2

                ElseIf ((ij48 = 14) And (aline = ",")) Then
                    dummy(7) = tmp1
                    tmp1 = ""
                    aline = ""
                    ij48 = 15

                ElseIf ((ij48 = 15) And (aline = ",")) Then
                    dummy(8) = tmp1
                    tmp1 = ""
                    aline = ""
                    ij48 = 16

                ElseIf ((ij48 = 16) And (aline = ",")) Then
                    dummy(9) = tmp1
                    tmp1 = ""
                    aline = ""
                    ij48 = 17

                ElseIf ((ij48 = 17) And (aline = "," Or aline = "}")) Then
                    dummy(10) = tmp1
                    tmp1 = ""
                    aline = ""
                    ij48 = 18

                ElseIf ((ij48 = 18) And (aline = ",")) Then
                    tmp1 = ""

                ElseIf ((aline = "=") And (tmp1 = "PLTYPE")) Then
                    tmp1 = ""
                    ij48 = 19

                ElseIf ((ij48 = 19) And ((aline = ("}")) Or (aline = ",")) And (tmp1 <> "")) Then
                    dummy(11) = tmp1
                    tmp1 = ""
                    aline = ""
                    ij48 = 20

                ElseIf ((ij48 = 3) And (aline = "{")) Then
                    tmp1 = ""
                    aline = ""

                ElseIf aline = ";" Then
                    ptsout(dummy, tmp1)

                    If revprt = 1 Then
                        ptsoutr(dummy, tmp1)
                    Else
                        ptsout(dummy, tmp1)
                    End If

                    ' Double quotes are never collected from the input, so this only removes
                    ' quotes present in the built record.
                    tmp1 = tmp1.Replace(Chr(34), "")

                    tempp(sw) = tmp1
                    sw = sw + 1

                    For cinb = 0 To 11
                        dummy(cinb) = ""
                    Next

                    tmp1 = ""
                    ' Returning to state 1 makes the next token before "[" the name of the
                    ' following part.
                    ij48 = 1

                ElseIf ((aline <> Chr(34)) And (aline <> " ") And (aline <> "") And (aline <> Chr(9))) Then
                    tmp1 = tmp1 + aline
                End If
            Next
        Loop

        ' The count is stored as text in slot 0; Option Strict Off allows the conversion.
        tempp(0) = sw - 1


        ' sw is reused as the next free index in tempn.
        sw = 1

        If (checknet <> "good") Then
            ' Without a net section, tempn and its slot 0 are left untouched.
            Form4.Hide()
            FileClose(1)
        ElseIf (partsout = 1) Then
            FileClose(1)
        Else

            '---------- net list drop  ---------------------------
            cinb = 0
            ' Reading resumes at the line after the one holding NETS; whatever followed NETS on
            ' that line is never parsed.
            Do While Not EOF(1)
                nlin = LineInput(1)
                nlin = UCase(nlin)

                et = Len(nlin)
                et = et + 1

                nblin = nlin.Replace(" ", "")
                nblin = nblin.Replace(Chr(9), "")

                ' Two consecutive lines that hold only "}" (ignoring spaces and tabs) end the net
                ' section. aaa records that the previous line was one.
                If nblin = "}" And aaa = "end" Then
                    Exit Do
                ElseIf nblin = "}" Then
                    aaa = "end"
                Else
                    aaa = ""
                End If

                For i = 1 To et
                    aline = Mid(nlin, i, 1)


                    ' The first "=" of an entry ends the net name. cinb = 2 makes the pins fill
                    ' dummy(2) upward.
                    If aline = "=" And dummy(0) = "" Then
                        dummy(0) = tmp1
                        tmp1 = ""
                        cinb = 2
                    ElseIf aline = "," And tmp1 <> "" And dummy(0) <> "" Then
                        PinStopHyp(tmp1, dummy(cinb))
                        cinb = cinb + 1
                        tmp1 = ""
                    ElseIf aline = ";" Then
                        PinStopHyp(tmp1, dummy(cinb))
                        cinb = cinb + 1
                        tmp1 = ""
                        dummy(1) = cinb - 2
                        ' ntsout builds the net record into tmp1 from the name in dummy(0), the
                        ' count in dummy(1) and the pin slots.
                        ntsout(dummy, tmp1)
                        tmp1 = tmp1.Replace(Chr(34), "")
                        tempn(sw) = tmp1
                        sw = sw + 1
                        tmp1 = ""
                        ' Clearing dummy(0) lets the next "=" start a new net. tmp1 is not reset
                        ' per line here, so an entry may span several lines.
                        dummy(0) = ""
                    ElseIf aline = "{" Or aline = "}" Or aline = "" Then
                        Continue For
                    ElseIf aline <> " " And aline <> "" And aline <> Chr(9) Then
                        tmp1 = tmp1 + aline
                    End If
                Next
            Loop
            FileClose(1)
            tempn(0) = sw - 1

            Array.Clear(dummy, 0, dummy.Length)
        End If
    End Sub

End Module
End Namespace
