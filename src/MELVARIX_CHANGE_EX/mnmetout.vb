' Writes the same text as nme1out, including the part lines and the . to - pin translation. The
' difference is that each net line reads NET 'name', and a long net is wrapped onto several such
' lines, which nmetin merges back into one net.
Namespace MELVARIX_CHANGE_EX
Module mnmetout

    Sub nmetout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim line As Integer
        Dim t As String = ""
        Dim t2 As String = ""
        Dim crlf As String = ControlChars.CrLf
        Dim n As Integer
        Dim length As Integer
        Dim stemp2(50000) As String
        Dim pitch As Integer
        Dim spaces As Integer
        Dim n1 As Integer
        Dim j As Integer
        Dim k As String


        t = t & "#" & Fmain.ComboBox1.Text & " ===>  MENTOR NET LIST" & crlf
        t = t & "# Reference        Value      PCB Property" & crlf
        For line = 1 To tempp(0)
            mpts1in.pts1in(stemp2, tempp(line))
            length = Len(stemp2(2))
            t = t + stemp2(2)
            spaces = 21 - length
            For n = 0 To spaces - 3
                t = t + " "
            Next
            If stemp2(3) = "" Then stemp2(3) = "PART"
            t = t + stemp2(3) + " "
            t = t + stemp2(1) + crlf
        Next
        For line = 1 To tempn(0)
            mnettool.ts1net(stemp2, tempn(line))
            t = t & "NET '" & stemp2(0) & "'"
            pitch = 1
            spaces = 0
            For n = 2 To stemp2(1) + 1
                ' The quotient is exactly 1 when spaces equals 5 times pitch, so a new NET 'name'
                ' line starts after every five pins: spaces 5 with pitch 1, then spaces 10 with
                ' pitch 2. Twelve pins therefore give lines of 5, 5 and 2. The wrap also requires
                ' slot n + 1 to hold text.
                If spaces / pitch / 5 = 1 And Not stemp2(n + 1) = "" Then
                    t = t + crlf + "NET '" & stemp2(0) & "'"
                    pitch += 1
                End If
                length = Len(stemp2(n))
                length += 1
                For n1 = 1 To length
                    k = Mid(stemp2(n), n1, 1)
                    If k = "." Then k = "-"
                    t2 &= k
                Next
                stemp2(n) = t2
                t2 = ""
                t = t + " " + stemp2(n)
                spaces += 1
            Next
            t = t + crlf
        Next
        FileOpen(1, fname, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        PrintLine(1, t)
        FileClose(1)
        Array.Clear(stemp2, 0, stemp2.Length)

    End Sub

End Module
End Namespace
