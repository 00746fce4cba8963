' Writes the parts and nets in tempp and tempn to fname as one text block: a header naming the
' ComboBox1 selection, one padded line per part, and one line per net with all of its pins.
' OpenMode.Output replaces any existing content.
Namespace MELVARIX_CHANGE_EX
Module mnme1out

    Sub nme1out(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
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
            ' Padding is 19 - length spaces, because the loop runs from 0 to 21 - length - 3, so
            ' the next column starts at character 20 for values of up to 18 characters; longer
            ' values get no padding.
            spaces = 21 - length
            For n = 0 To spaces - 3
                t = t + " "
            Next
            ' An empty item 3 is printed as PART.
            If stemp2(3) = "" Then stemp2(3) = "PART"
            t = t + stemp2(3) + " "
            t = t + stemp2(1) + crlf
        Next
        For line = 1 To tempn(0)
            mnettool.ts1net(stemp2, tempn(line))
            t = t + "NET : '" & stemp2(0) & "'"
            pitch = 1
            spaces = 0
            For n = 2 To stemp2(1) + 1
                length = Len(stemp2(n))
                length += 1
                ' Every . in a pin is turned back into -, reversing the reader's change; the extra
                ' pass where Mid returns an empty string adds nothing.
                For n1 = 1 To length
                    k = Mid(stemp2(n), n1, 1)
                    If k = "." Then
                        k = "-"
                    End If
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
