' Writes tempp and tempn as a text netlist with a %PCAD(NLT) NET header, a PARTS section and a
' NETS section, the layout npnlin reads back. Part strings are unpacked by mpts1in.pts1in and net
' strings by mnettool.ts1net into the same templinep array. The text is built in memory and
' written in one PrintLine.
Namespace MELVARIX_CHANGE_EX
Module mnpnlout

Public Sub npnlout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim i, j, k, l, m, n, linecntp, linecntn, cntpn, i1, i2 As Integer
        Dim S1 As String
        Dim S11 As String
        Dim S12 As String
        Dim S0 As String
        Dim S01 As String
        Dim cr As String
        Dim lf As String
        Dim templinep(50000) As String

        cr = vbCrLf
        S1 = ""
        S11 = ""
        S1 = S1 & "%PCAD(NLT) NET" & cr & cr '1行目
        S1 = S1 & "BOARD = ;" & cr & cr      '２行目

        ' 部品情報のファイルを*PARTS
        S1 = S1 & "PARTS" & cr

        For i1 = 1 To tempp(0)
            Call mpts1in.pts1in(templinep, tempp(i1))
            i = Len(templinep(1))
            Dim m2 As Integer
            ' Names of up to 29 characters are padded so that = lines up: U1 gets 26 spaces,
            ' putting = in column 29. Longer names are followed directly by =.
            If i > 29 Then
                S1 = S1 & templinep(1) + "="
            Else
                S1 = S1 & templinep(1)
                m = 30 - i
                For m2 = 0 To m - 3
                    S1 = S1 & " "
                Next m2
                S1 = S1 & "= "
            End If
            S1 = S1 & templinep(2) & "; " & "% " & templinep(3) & " " & templinep(4) & cr
        Next i1

        ' ネット情報のファイルを*NETS
        S1 = S1 & cr & "NETS" & cr & cr
        ' 変換時のファイル名セット

        For i2 = 1 To tempn(0)

            Call mnettool.ts1net(templinep, tempn(i2))
            i = Len(templinep(0))
            Dim m3 As Integer
            ' Net names get the same treatment with a width of 20: GND gets 15 spaces, so = lands
            ' in column 19.
            If i > 19 Then
                S1 = S1 & templinep(0) + "="
            Else
                S1 = S1 & templinep(0)
                m = 20 - i
                For m3 = 0 To m - 3
                    S1 = S1 & " "
                Next m3
                S1 = S1 & "= "
            End If

            linecntp = 1
            cntpn = 0
            For j = 2 To templinep(1) + 1

                ' The test holds when cntpn is 4 times linecntp, so after every fourth entry the
                ' list continues on a new line indented by 20 spaces.
                If (cntpn / linecntp / 4 = 1) Then
                    S1 = S1 & cr
                    For k = 0 To 19
                        S1 = S1 & " "
                    Next k
                    linecntp = linecntp + 1
                End If

                '*********************ピリオドを'/'へ変換
                i = Len(templinep(j))
                i = i + 1
                ' Dots become slashes, the reverse of the conversion in npnlin.
                For k = 1 To i
                    S0 = Mid(templinep(j), k, 1)
                    If S0 = "." Then
                        S0 = "/"
                    End If
                    S11 = S11 & S0
                Next k
                templinep(j) = S11
                S11 = ""
                S1 = S1 & templinep(j) & " "
                cntpn = cntpn + 1
            Next j
            S1 = S1 & ";" & cr
        Next i2

lba:
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, S1)
        FileClose(1)

        Array.Clear(templinep, 0, templinep.Length)


    End Sub

End Module
End Namespace
