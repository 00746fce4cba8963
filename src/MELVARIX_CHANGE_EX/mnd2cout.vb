' Writes the net records in tempn to fname as a brace-delimited net list inside a $CCF block. Each
' record is split by ts1net into dm, giving the name in dm(0), the pin count in dm(1) and pins
' from dm(2). Each pin is rewritten as part(pin). The output is gathered in revout and written
' with a single PrintLine after the footer.
Option Strict Off
Option Explicit On

Namespace MELVARIX_CHANGE_EX
Module mnd2cout

    Public Sub nd2cout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim revout As String
        Dim myname As String
        Dim comp As String
        Dim rev As String
        Dim et, i, j, k As Integer

        Dim nline, oneline, noro As String
        Dim index As Integer

        Dim dm(50000) As String

        myname = ""
        rev = vbCrLf

        revout = "/*" & rev
        revout = revout & " * " & Fmain.ComboBox1.Text & " ===> D2 CAD NET LIST FILE" & rev
        revout = revout & " */" & rev & rev
        revout = revout & "$CCF" & rev
        revout = revout & "{" & rev
        revout = revout & "  NET {" & rev

        Dim n0, et1, et0, cinb As Integer
        Dim kij As Double

        For kij = 1 To tempn(0)
            Call ts1net(dm, tempn(kij))
            '---------------------------NET---------------------------------
            et = Len(dm(0))
            ' Writes 17 minus the name length in spaces, so every name ends in the same column
            ' before " : ". For example, GND gets 14; names of 17 or more characters get none.
            i = 16 - et
            For k = 0 To i
                revout = revout & " "
            Next

            revout = revout & dm(0) & " : "

            cinb = 1
            et0 = 0
            For n0 = 2 To dm(1) + 1
                '*** ***********Revision 2 Mar 6 1998************************************
                If (et0 / cinb / 5 = 1) Then
                    revout = revout & rev

                    For j = 0 To 19
                        revout = revout & " "
                    Next

                    cinb = cinb + 1

                End If

                '**********************************************************************
                comp = ""

                et1 = Len(dm(n0))
                et1 = et1 + 1

                ' The extra step at i = et1, where Mid returns "", wraps the last segment in
                ' parentheses. U1.3 becomes U1(3), A.B.3 becomes AB(3) with earlier segments
                ' joined without dots, and a pin with no dot becomes (X).
                For i = 1 To et1
                    oneline = Microsoft.VisualBasic.Mid(dm(n0), i, 1)

                    If oneline = "." Then
                        comp = comp & myname
                        myname = ""
                        oneline = ""
                    ElseIf i = et1 Then
                        comp = comp & "(" & myname & ")"
                        myname = ""
                    Else
                        myname = myname & oneline
                    End If
                Next
                dm(n0) = comp
                myname = ""

                ' Only the last pin gets " ;"; every other pin gets " , ". A one-pin net takes the
                ' second branch because n0 = 2 equals dm(1) + 1.
                If n0 = 2 And dm(1) <> 1 Then
                    revout = revout & dm(n0) & " , "
                ElseIf n0 = dm(1) + 1 Then
                    revout = revout & dm(n0) & " ;"
                Else
                    revout = revout & dm(n0) & " , "
                End If

                et0 = et0 + 1

            Next

            revout = revout & rev
        Next

        revout = revout & "      }" & rev
        revout = revout & "}" & rev

        FileClose(1)

        '----------------Create Node Data-----------------
        FileOpen(1, fname, OpenMode.Output, OpenAccess.Default)

        PrintLine(1, revout)

        FileClose(1)

        Array.Clear(dm, 0, dm.Length)

    End Sub


End Module
End Namespace
