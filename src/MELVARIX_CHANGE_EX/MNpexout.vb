' Writes the nets in tempn out as a NODE-line netlist: a FILE_TYPE=NETLIST; header, one line per
' entry, then END. Each tempn entry is unpacked by mnettool.ts1net into templine, read as the net
' name at 0, the entry count at 1 and part.pin entries from 2. The text is built in memory, so the
' file is only opened after every net is formatted. tempp is not read.
Namespace MELVARIX_CHANGE_EX
Module mnpexout

    Public Sub npexout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)



        Dim i, j, k, scale, hl As Integer
        Dim s1 As String
        Dim cr As String
        Dim lf As String
        Dim ln As String
        Dim partnm As String
        Dim templine(50000) As String
        Dim bl As String
        Dim i1, i2 As Integer '*NETS用

        lf = vbLf
        cr = vbCrLf
        ln = "FILE_TYPE=NETLIST;" & cr
        '************************************************************************************
        ' *net の編集
        '************************************************************************************
        For i2 = 1 To tempn(0)
            Call mnettool.ts1net(templine, tempn(i2))
            partnm = ""
            For j = 2 To templine(1) + 1
                hl = Len(templine(j))
                hl = hl + 1
                s1 = ""
                ' Every dot sets partnm to the text before it and restarts s1, so the split falls
                ' at the last dot: U1.5 gives part U1 and pin 5.
                For k = 1 To hl
                    bl = Mid(templine(j), k, 1)
                    If bl = "." Then
                        partnm = Mid(templine(j), 1, k - 1)
                        s1 = ""
                    Else
                        s1 = s1 + bl
                    End If
                Next k
                Dim pn As String
                pn = s1

                hl = Len(templine(0))
                ' Pads the net name to 21 characters, so GND gets 18 spaces; longer names get none
                ' because the loop does not run for a negative count. Part names are padded the
                ' same way to 8, plus one space.
                scale = 21 - hl
                Dim kakko As String = ""
                For i1 = 1 To scale
                    kakko = kakko & " "
                Next
                ln = ln & "NODE " & templine(0) & kakko

                hl = Len(partnm)
                scale = 8 - hl
                kakko = ""
                For i1 = 1 To scale
                    kakko = kakko & " "
                Next
                ln = ln & partnm & kakko & " " & pn & cr

            Next j
        Next i2
        ln = ln & "END."

lba:
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, ln)
        FileClose(1)
        Erase templine

    End Sub

End Module
End Namespace
