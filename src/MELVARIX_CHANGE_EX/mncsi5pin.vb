' Parses a tab-separated parts file into packed part records in tempp, using a per-character state
' machine held in newstate. Nothing is taken until a line whose first non-blank characters are
' ===, which sets checknet to good. After that, each row's columns are gathered into fixed temp
' slots. A second column listing several comma-separated names gives one record per name, and all
' of them share the other fields. Reading stops at a row starting *ENDOFPARTLIST or at the end of
' the file, and the count is left in tempp(0) as text for ncsi5out.
Namespace MELVARIX_CHANGE_EX
Module mncsi5pin

    '**** PAD PIN DEFINE NCSI Level 5 ******
    '**** CSIEDA 	5.9.1.0 version *****

    Sub ncsi5pin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim linenum, j, k, i As Integer
        Dim onechar, refpartn, refpin As String
        Dim refnew, temp1 As String
        Dim temp(20), newstring As String
        Dim newstate As Integer

        newstring = vbCrLf
        j = 1

        FileOpen(1, fname, OpenMode.Input)
        checknet = "bad"
        refnew = ""
        newstate = 0

        Do While Not EOF(1)

            ' Clearing temp for every line keeps a short row from carrying over fields of the row
            ' before it.
            For i = 0 To 20

                temp(i) = ""

            Next i

            refnew = ""
            temp1 = LineInput(1)
            ' Input is upper-cased, and spaces are never kept in a field, so "r 1" is read as R1.
            temp1 = UCase(temp1)
            linenum = Len(temp1)
            linenum = linenum + 1

            For k = 1 To linenum

                ' One step past the end, the added tab closes the row's last column.
                onechar = Mid(temp1 & vbTab, k, 1)

                ' The marker tests run before the current character is added, so a marker is
                ' caught at the character after it. For a row holding only the marker, that
                ' character is the added tab.
                If newstate = 0 And refnew = "===" Then
                    newstate = 1
                    refnew = ""
                    checknet = "good"
                    ' The header's remaining text is skipped, and at LOOPheader1 temp(2) is still
                    ' empty, so no record is added.
                    GoTo LOOPheader1
                ElseIf newstate = 1 And refnew = "*ENDOFPARTLIST" Then
                    GoTo LOOPpinend
                ElseIf newstate = 1 And onechar = vbTab Then
                    ' Column 1 goes to temp(1), 2 to temp(2), 4 to temp(5), 5 to temp(12) and 6 to
                    ' temp(11). Columns 3, 7 and 12 are joined with / into temp(6), and 8 to 11
                    ' into temp(3). Two tabs in a row store an empty column.
                    temp(1) = refnew 'Ref name
                    refnew = ""
                    newstate = 2
                ElseIf newstate = 2 And onechar = vbTab Then
                    temp(2) = refnew
                    refnew = ""
                    newstate = 3
                ElseIf newstate = 3 And onechar = vbTab Then
                    temp(6) = refnew
                    refnew = ""
                    newstate = 4
                ElseIf newstate = 4 And onechar = vbTab Then
                    temp(5) = refnew
                    refnew = ""
                    newstate = 5
                ElseIf newstate = 5 And onechar = vbTab Then
                    temp(12) = refnew
                    refnew = ""
                    newstate = 6
                ElseIf newstate = 6 And onechar = vbTab Then
                    temp(11) = refnew
                    refnew = ""
                    newstate = 7
                ElseIf newstate = 7 And onechar = vbTab Then
                    temp(6) = temp(6) + "/" + refnew
                    refnew = ""
                    newstate = 8
                ElseIf newstate = 8 And onechar = vbTab Then
                    temp(3) = refnew
                    refnew = ""
                    newstate = 9
                ElseIf newstate = 9 And onechar = vbTab Then
                    temp(3) = temp(3) + "/" + refnew
                    refnew = ""
                    newstate = 10
                ElseIf newstate = 10 And onechar = vbTab Then
                    temp(3) = temp(3) + "/" + refnew
                    refnew = ""
                    newstate = 11
                ElseIf newstate = 11 And onechar = vbTab Then
                    temp(3) = temp(3) + "/" + refnew
                    refnew = ""
                    newstate = 12

                ElseIf newstate = 12 And onechar = vbTab Then
                    temp(6) = temp(6) + "/" + refnew
                    refnew = ""
                    ' The twelfth column ends the row, and the rest of it is skipped.
                    newstate = 1
                    GoTo LOOPheader1
                ElseIf onechar <> " " And onechar <> "" And onechar <> vbTab Then
                    refnew = refnew + onechar
                End If
            Next k
            ' A row with fewer than twelve columns ends at its line end too.
            If newstate > 1 Then newstate = 1
LOOPheader1:
            refpin = ""
            ' For R1,R2 the record is packed for R1 at the comma and for R2 after this loop, with
            ' temp(2) swapped before each pack.
            refpartn = temp(2) ' part name
            linenum = Len(refpartn)
            linenum = linenum + 1

            For k = 1 To linenum

                onechar = Mid(refpartn, k, 1)

                If onechar = "," Then
                    temp(2) = refpin
                    refpin = ""
                    If revprt = 1 Then
                        ' revprt chooses which of two packing routines turns the same temp layout
                        ' into a record string.
                        Call ptsoutr(temp, refnew)
                    Else
                        Call ptsout(temp, refnew)
                    End If
                    ' j carries across rows, so the records from all rows are numbered
                    ' consecutively from 1.
                    tempp(j) = refnew
                    j = j + 1
                ElseIf onechar <> " " And onechar <> "" And onechar <> (vbTab) Then

                    refpin = refpin + onechar
                End If

            Next k

            ' A row whose name column is empty, as with blank lines, adds no record.
            If temp(2) <> "" Then
                temp(2) = refpin
                refpin = ""

                If revprt = 1 Then
                    Call ptsoutr(temp, refnew)
                Else
                    Call ptsout(temp, refnew)
                End If

                tempp(j) = refnew
                j = j + 1

            End If

        Loop

LOOPpinend:

        FileClose(1)

        ' The count is stored as text, and ncsi5out converts it back for its loop bound.
        tempp(0) = CStr(j - 1)

    End Sub


End Module
End Namespace
