' Writes the part and net lists held in tempp and tempn, each with its count in element 0, to
' fname as a PADS2000 text file. Records are decoded with pts1in and ts1net, and the whole text
' goes out in one PrintLine on file number 1.
Namespace MELVARIX_CHANGE_EX
Module mnpa2out
    Public Sub npa2out(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)

        Dim work As String
        Dim n, i, c, ii, j, k As Integer
        Dim enter As String
        Dim wrote() As String
        ReDim wrote(50000)
        enter = vbNewLine
        work = ""

        work = work + "*PADS2000*" + enter
        If tempp(0) <> 0 Then
            work = work + "*PART*" + enter
        End If
        For i = 1 To tempp(0) '部品データの書き込み
            pts1in(wrote, tempp(i))
            n = Len(wrote(2))
            ' Names of up to six characters are padded to seven, so "R1" gets five spaces; longer
            ' names get a single space.
            If n > 6 Then
                work = work + wrote(2) + " "
            Else
                work = work + wrote(2)
                For ii = 0 To 6 - n
                    work = work + " "
                Next
            End If
            work = work + wrote(1) + enter
        Next
        work = work + enter + "*NET*" + enter
        For i = 1 To tempn(0)
            ts1net(wrote, tempn(i))
            work = work + "*SIGNAL* " + wrote(0) + enter
            k = 1
            j = 0
            For ii = 2 To wrote(1) + 1
                work = work + wrote(ii)
                ' The test j / k / 7 = 1 holds when j = 7k, so the first line carries eight pins
                ' and each later line seven.
                If (j / k / 7) = 1 Then
                    work = work + enter
                    k = k + 1
                ElseIf wrote(ii + 1) <> "" Then
                    work = work + " "
                End If
                j = j + 1
            Next
            work = work + enter
        Next
        work = work + "*END*"
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, work)
        FileClose(1)

        Array.Clear(wrote, 0, wrote.Length)

    End Sub
End Module
End Namespace
