' Writes the part and net records held in tempp and tempn to fname as a text net list, with a comp
' block followed by a nets block. Part records are sorted, split into dm by pts1in and written one
' per line in padded columns. Net records are split by ts1net and written with their pins wrapped
' over several lines. The whole text is built in revout and written with a single PrintLine at the
' end. Slot 0 of each array must hold its record count.
Option Strict Off
Option Explicit On

Namespace MELVARIX_CHANGE_EX
Module mncvaout

    Public Sub ncvaout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)

        Dim cF As String
        Dim myname, revout, rev As String
        Dim ijt, kij As Double
        Dim et, cinb, i, j, k, m, nnn As Integer

        Dim nline, oneline As String
        Dim noro As String = ""
        Dim index As Integer

        Dim dm(50000) As String

        Dim sw As Integer
        Dim ttm As String
        Dim et1, et0, et2 As Integer
        Dim j0 As Integer

        myname = ""
        revout = ""

        rev = vbCrLf

        ' The range passed is slots 1 to the count in slot 0, so the count itself stays out of the
        ' sort.
        StrSort(tempp, 1, tempp(0), 0)

        revout = "/*" & rev
        revout = revout & "*     " & Fmain.ComboBox1.Text & " ===> CADVANCE NET LIST FILE" & rev
        revout = revout & "*/" & rev
        revout = revout & "$NET_LIST [ MM ] {" & rev
        revout = revout & "        comp {" & rev

        Dim result11 As DialogResult

        result11 = MessageBox.Show("部品座標データがある場合に座標データを取り込みますか？", "変換確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Yes keeps the coordinate fields dm(7) to dm(10); No blanks them for every part.
        If result11 = DialogResult.Yes Then
            nnn = 1
        ElseIf result11 = DialogResult.No Then
            nnn = 0
        End If

        '''COMP Block
        Dim comp As String
        comp = ""
        index = 0
        For ijt = 1 To tempp(0)
            index = index + 1
            Call pts1in(dm, tempp(ijt))

            ' Names containing +, - or / are wrapped in double quotes.
            If (dm(2).Contains("+")) Or (dm(2).Contains("-")) Or (dm(2).Contains("/")) Then
                dm(2) = Chr(34) & dm(2) & Chr(34)
            End If

            ' After the loop, i is 16, and j becomes the column after the name. For R1, j is 18,
            ' so four spaces follow and "[" lands in column 22.
            For i = 0 To 15
                comp = comp & " "
            Next
            comp = comp & dm(2)
            et = Len(dm(2))
            j = i + et

            ' If j is already past 21, the loop runs zero times but still leaves i equal to j.
            ' Either way, i carries the running column into the next field.
            For i = j To 21
                comp = comp & " "
            Next

            comp = comp & "["
            comp = comp & dm(4)

            et = Len(dm(4))
            j = i + et

            For i = j To 33
                comp = comp & " "
            Next

            comp = comp & "]={"
            comp = comp & dm(1)

            et = Len(dm(1))
            j = i + et

            For i = j To 52
                comp = comp & " "
            Next

            ' This blanking runs per part, after the earlier fields are already written.
            If nnn = 0 Then
                For m = 7 To 10
                    dm(m) = ""
                Next

            End If

            ' A and TOP become T and BOT becomes B; other values are written unchanged.
            If dm(7) = "A" Or dm(7) = "TOP" Then
                dm(7) = "T"
            ElseIf dm(7) = "BOT" Then
                dm(7) = "B"
            End If

            ' All four trailing fields are always written, empty when blanked, so every line ends
            ' with the same number of separators.
            comp = comp & "," & dm(7)
            comp = comp & ", " & dm(8)
            comp = comp & ", " & dm(9)
            comp = comp & ", " & dm(10)
            comp = comp & "};" & rev

        Next

        revout = revout & comp

        revout = revout & "        }" & rev
        revout = revout & "        nets{" & rev

        Dim n0 As Integer
        ' Each net record becomes one entry: the name padded to column 34, then "={" and its pins.
        For kij = 1 To tempn(0)
            Call ts1net(dm, tempn(kij))

            For i = 0 To 15
                revout = revout & " "
            Next

            revout = revout & dm(0)

            et1 = Len(dm(0))
            j = i + et1

            For i = j To 33
                revout = revout & " "
            Next
            revout = revout & "={"
            j = j + 2

            ' Pins wrap when et0 equals cinb * et2, where cinb is the line number. At the first
            ' wrap, et2 rises from 4 to 5 and et0 is bumped by one, so the first line holds 4 pins
            ' and each later line holds 5. With 12 pins, the breaks come before the 5th and 10th
            ' pins, and continuation lines are indented 24 spaces.
            cinb = 1
            et0 = 0
            et2 = 4
            For n0 = 2 To dm(1) + 1
                If (et0 / cinb / et2 = 1) Then
                    revout = revout & rev

                    For j = 0 To 23
                        revout = revout & " "
                    Next
                    If cinb = 1 Then
                        et2 = et2 + 1
                        et0 = et0 + 1
                    End If

                    cinb = cinb + 1

                End If

                cF = ""
                et1 = Len(dm(n0))
                et1 = et1 + 1

                ' Splitting on "." leaves the segment before the last dot in myname and the text
                ' after it in nline. For example, U1.3 gives U1 and 3, and A.B.3 gives B and 3.
                For j0 = 1 To et1
                    oneline = Microsoft.VisualBasic.Mid(dm(n0), j0, 1)

                    If oneline = "." Then
                        myname = noro
                        If (myname.Contains("-")) Or (myname.Contains("+")) Or (myname.Contains("/")) Then
                            myname = Chr(34) & myname & Chr(34)
                        End If
                        noro = ""
                        oneline = ""
                    Else
                        noro = noro & oneline
                    End If
                Next
                nline = noro

                ' Pin names are quoted for - or +, but not for /.
                If (nline.Contains("-")) Or (nline.Contains("+")) Then
                    nline = Chr(34) & nline & Chr(34)
                End If
                noro = ""
                revout = revout & myname
                et = Len(myname)
                j = et
                et = Len(nline)
                j = j + 2
                ' This writes 6 minus the length of myname spaces before "-", so U1 gets four.
                ' Names of six or more characters get none.
                For k = 0 To 7 - j
                    revout = revout & " "
                Next
                revout = revout & "-"
                ' A one-character pin gets an extra space, so one- and two-character pins end in
                ' the same column.
                If et = 1 Then
                    revout = revout & " "
                End If
                revout = revout & nline

                ' The last pin of a net closes the entry with "};".
                If n0 = dm(1) + 1 Then
                    revout = revout & "};"
                Else
                    revout = revout & ","
                End If
                et0 = et0 + 1
            Next

            revout = revout & rev

        Next

        revout = revout & "        }" & rev
        revout = revout & "}" & rev

        '----------------Create Node Data-----------------
        FileOpen(1, fname, OpenMode.Output, OpenAccess.Default)
        ' The file is opened for output only after the text is complete, so it is replaced in one
        ' write.
        PrintLine(1, revout)

        FileClose(1)

        Array.Clear(dm, 0, dm.Length)

    End Sub
End Module
End Namespace
