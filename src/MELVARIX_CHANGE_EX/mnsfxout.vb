' Writes the parts in tempp and the nets in tempn in the quoted, tab-separated layout that nsfxin
' reads back. A fixed header block comes first. Then comes one line per part, unpacked by
' mpts1in.pts1in. Each net follows as a name line with width and class attributes, and its pins as
' 'REF'/'PIN' pairs, four to a line. The text is built in memory and written in one PrintLine,
' replacing fname.
Namespace MELVARIX_CHANGE_EX
Module mnsfxout
    Public Sub nsfxout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim toprht As String
        Dim textall As String = ""
        Dim textall2 As String = ""
        Dim partn As String
        Dim crlf As String
        Dim j, ttlnetpart As Integer
        Dim netpart(50000) As String
        Dim trtn As String
        Dim actlnetname As String
        Dim k As Integer
        Dim i As Integer
        Dim lr As String
        Dim tsp As Integer
        Dim tspcal As Integer
        Dim strgpt As Integer
        Dim toplft As String

        crlf = vbCrLf
        toprht = vbTab
        textall = "#" & crlf
        textall = textall & "#---------- header -------------------------------------" & crlf
        textall = textall & "#" & crlf
        textall = textall & toprht & "*TITLE" & toprht & toprht & "''" & crlf
        textall = textall & toprht & "*DATE" & toprht & toprht & "''" & crlf
        textall = textall & toprht & "*REVISION" & toprht & "''" & crlf
        textall = textall & toprht & "*DATABASE" & toprht & "''" & crlf
        textall = textall & toprht & "*POWER" & toprht & toprht & "''" & crlf
        textall = textall & toprht & "*GROUND" & toprht & toprht & "''" & crlf
        textall = textall & toprht & "*TYPE" & toprht & toprht & "''" & crlf
        textall = textall & "#" & crlf
        textall = textall & "#---------- part -------------------------------------" & crlf
        textall = textall & "#" & crlf
        textall = textall & "    *PARTS *REFNO *PARTSNAME *PARTSNUM *PACKAGE *VALUE *RATING *TOLERANCE *CELL *GROUP *OFFSET *ANGLE *SYMBOL *SPEC *SWITCH *ADD1 *ADD2 *ADD3 *ADD4 *ADD5 *ADD6 *ADD7 *ADD8 " & crlf
        For k = 1 To tempp(0)

            Call mpts1in.pts1in(netpart, tempp(k))
            ' Field 3 is left empty; nsfxin joins fields 3 and 4, so it reads back just
            ' netpart(3).
            textall = textall & toprht & "'" & netpart(2) & "'" & toprht & "'" & netpart(1) & "'" & toprht & "''" & toprht & "'" & netpart(3) & "'"
            ' The 18 extra empty fields bring each part line to 22 fields, one per column name in
            ' the *PARTS line.
            For i = 1 To 18
                textall = textall & toprht & "''"
            Next
            textall = textall & crlf

        Next
        textall = textall & "#" & crlf
        textall = textall & "#---------- net --------------------------------------" & crlf
        textall = textall & "#" & crlf
        textall = textall & "    *NET ''" & crlf
        textall = textall & "#" & toprht & " name -- pin1 ---------- pin2 ---------- pin3 ---------- pin4 ----------" & crlf
        For k = 1 To tempn(0)

            Call mnettool.ts1net(netpart, tempn(k))
            ' The '*' after the quoted name is what nsfxin takes as a net header.
            textall = textall & toprht & "'" & netpart(0) & "'" & toprht
            textall = textall & "*WIDTH= 0.200" & toprht & "*NETATTR= 'NetClass {Default_Net_Class} PatternWidth {0.20}'" & crlf
            textall = textall & toprht
            'working on the reference-pin

            tspcal = 1 'use to calculate new line of output file
            strgpt = 0
            For i = 2 To netpart(1) + 1
                ' The break fires when strgpt = 4 × tspcal, that is before pins 5, 9 and 13, so at
                ' most four pins share a line.
                If strgpt / tspcal / 4 = 1 Then
                    textall = textall & crlf & toprht
                    tspcal = tspcal + 1
                End If
                partn = ""
                tsp = Len(netpart(i))
                tsp = tsp + 1
                ' Each "." closes a quoted piece and adds "/", and the step one past the end
                ' closes the last piece. So "U1.3" becomes 'U1'/'3', and a pin with no dot becomes
                ' just 'U1'.
                For j = 1 To tsp
                    lr = Mid(netpart(i), j, 1)
                    If lr = "." Then
                        partn = partn & "'" & trtn & "'" & "/"
                        trtn = ""
                        lr = ""
                    ElseIf j = tsp Then
                        partn = partn & "'" & trtn & "'"
                        trtn = ""
                    Else
                        trtn = trtn & lr
                    End If
                Next
                netpart(i) = partn
                trtn = ""

                ' Only the last pin ends the line. With no pins, the line holds just a tab, and
                ' the next net's name line continues it.
                If i = netpart(1) + 1 Then
                    textall = textall & toprht & netpart(i) & crlf

                ElseIf i = 2 Then
                    textall = textall & toprht & netpart(i)
                Else : textall = textall & toprht & netpart(i)
                End If
                strgpt = strgpt + 1
            Next

        Next
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, textall)
        FileClose(1)
        Erase netpart
    End Sub
End Module
End Namespace
