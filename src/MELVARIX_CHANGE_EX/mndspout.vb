' Writes each net in tempn to fname as a Net line with the name in double quotes, then one pin per
' line and a blank line, which is the layout ndspin reads; tempp is not used.
Namespace MELVARIX_CHANGE_EX
Module mndspout
    Public Sub ndspout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)

        Dim temp80, temp40 As String
        Dim i, jj As Integer
        Dim tempp2(50000), temppx(50000) As String

        temp80 = ""
        temp40 = vbCrLf

        For jj = 1 To CInt(tempn(0))

            Call ts1net(tempp2, tempn(jj))

            temp80 = temp80 + "Net """ + tempp2(0) + """" + temp40

            For i = 2 To CInt(tempp2(1) + 1)
                temp80 = temp80 + tempp2(i) + temp40
            Next i

            temp80 = temp80 + temp40

        Next jj

        FileOpen(1, fname, OpenMode.Output)

        PrintLine(1, temp80)


        FileClose(1)

        Array.Clear(tempp2, 0, tempp2.Length)
        Array.Clear(temppx, 0, temppx.Length)

    End Sub
End Module
End Namespace
