' Writes the part and net lists held in tempp and tempn to fname as one text block framed by
' *PADS*, *PART*, *NET* and *END* lines. pts1in and ts1net unpack each stored entry into data
' before it is formatted.
Namespace MELVARIX_CHANGE_EX
Module mnpapout
    Public Sub npapout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim data(50000) As String
        Dim putout As String
        Dim ii As Integer

        putout = ""
        Dim bb As String
        bb = vbCrLf
        putout = putout & "*PADS*" & bb
        If tempp(0) <> 0 Then
            putout = putout & "*PART*" & bb
        End If
        For ii = 1 To tempp(0)
            Call pts1in(data, tempp(ii))
            Dim mojisu As Integer
            mojisu = Len(data(2))
            Dim spase As Integer
            Dim ac As Integer
            ' References of up to six characters are padded to seven so that values line up: R1
            ' gets five spaces, because the loop from 0 to 6 - 2 adds spase + 1 of them.
            If mojisu > 6 Then
                putout = putout & data(2) & " "
            Else
                putout = putout & data(2)
                spase = 6 - mojisu
                For ac = 0 To spase
                    putout = putout & " "
                Next ac
            End If
            putout = putout & data(1) & bb
        Next ii
        putout = putout & bb
        putout = putout & "*NET*" & bb
        For ii = 1 To tempn(0)
            Call ts1net(data, tempn(ii))
            putout = putout & "*SIGNAL* " & data(0) & bb
            Dim jj As Integer
            jj = 1
            Dim test As Integer
            test = 0
            Dim ab As Integer
            For ab = 2 To CInt(data(1) + 1)
                putout = putout & data(ab)
                ' test counts the pins already written, so a line break follows the pin where test
                ' equals 7 * jj, that is after pins 8, 15, 22 and so on, and only if another pin
                ' follows.
                If test / jj / 7 = 1 And data(ab + 1) <> "" Then
                    putout = putout & bb
                    jj = jj + 1
                ElseIf (data(ab + 1)) <> "" Then
                    putout = putout & " "
                End If
                test = test + 1
            Next ab
            putout = putout & bb
        Next ii
        putout = putout & "*END*"
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, putout)
        FileClose(1)
        Array.Clear(data, 0, data.Length)
    End Sub
End Module
End Namespace
