' Reads a netlist with a PARTS section and a NETS section, the layout npnlout writes, filling
' tempp with one packed string per part and tempn with one per net, each with its count at index
' 0. Both passes share file number 1. The parts pass stops right after the NETS line and the nets
' pass continues from there, so the file stays open between them. If no NETS line is found, Form4
' is hidden and tempn is left untouched; partsout=1 stops after the parts.
Namespace MELVARIX_CHANGE_EX
Module mnpnlin

    Public Sub npnlin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, _
                      ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)


        Dim i, i1, i2, j, flag, cntparts As Integer
        Dim S0 As String
        Dim S01 As String
        Dim s1 As String
        Dim fline As String
        Dim cr As String
        Dim templine(50000) As String

        cr = vbCrLf

        checknet = "bad"
        cntparts = 1

        FileOpen(1, fname, OpenMode.Input)
        '****************************************************************************************
        ' タイトルヘッダの除去
        '****************************************************************************************
        flag = 0

        Do While Not EOF(1)
            fline = LineInput(1)
            S0 = ""
            fline = UCase(fline)
            j = Len(fline)
            j = j + 1

            For i1 = 1 To j
                S01 = Mid(fline, i1, 1)

                ' S01 is empty only at the extra Len+1 step, so this matches a line whose text,
                ' minus spaces, tabs and %, is exactly PARTS. Part parsing starts on the next
                ' line.
                If flag = 0 And S0 = "PARTS" And S01 = "" Then
                    S0 = ""
                    flag = 1
                    GoTo [continue]
                End If
                If flag = 1 And S01 = "" And S0 <> "" And templine(2) <> "" Then
                    templine(3) = S0
                    S0 = ""
                    S01 = ""

                ElseIf flag = 1 And S0 = "NETS" And S01 = "" Then
                    checknet = "good"
                    GoTo lblend

                ElseIf flag = 1 And S01 = "=" Then
                    If S0 = "" Then
                        MsgBox("部品名称の無い部品があります。")
                    End If
                    templine(1) = S0
                    S0 = ""
                    S01 = ""

                ElseIf (S01 = "," Or S01 = ";") And flag = 1 And S0 <> "" Then
                    templine(2) = S0
                    S0 = ""
                    S01 = ""
                    If revprt = 1 Then
                        Call mptsoutr.ptsoutr(templine, S0)
                    Else
                        Call mptsout.ptsout(templine, S0)
                    End If
                    tempp(cntparts) = S0
                    cntparts = cntparts + 1
                    templine(2) = ""
                    S0 = ""
                Else
                    If S01 <> "%" And S01 <> " " And S01 <> "" And S01 <> vbTab Then
                        S0 = S0 + S01
                    End If
                End If
            Next i1
[continue]:
        Loop
lblend:
        tempp(0) = cntparts - 1
        cntparts = 1

        '****************************************************************************************
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            GoTo lb0
        End If
        If partsout = 1 Then
            FileClose(1)
            GoTo lb0
        End If

        '****************************************************************************************
        ' 変換時のファイル名セット
        '****************************************************************************************
        flag = 2
        S0 = ""
        ' S0 is not cleared per line, so a net may run over several lines until its ;. In GND =
        ' U1/5 R2/1; the name GND goes to templine(0), and each token ended by a space or ;
        ' becomes an entry from index 2 with / turned into . (U1.5, R2.1). At ; templine(1)=2 is
        ' set before mntsout.ntsout packs the net.
        Do While Not EOF(1)
            fline = LineInput(1)
            fline = UCase(fline)
            j = Len(fline)
            j = j + 1
            For i1 = 1 To j
                S01 = Mid(fline, i1, 1)
                '
                If S01 = "=" And templine(0) = "" Then

                    templine(0) = S0
                    S0 = ""
                    ' Resetting flag to 2 makes each net's entries start at index 2.
                    flag = 2

                ElseIf (S01 = ";" Or S01 = " ") And templine(0) <> "" Then

                    If S0 = "" Then
                    Else
                        j = Len(S0)
                        j = j + 1
                        templine(flag) = ""
                        For i2 = 1 To j
                            s1 = Mid(S0, i2, 1)
                            ' *NETSでの（/）を（.)へ
                            If s1 = "/" And i2 <> 1 Then
                                s1 = "."
                            End If
                            templine(flag) = templine(flag) & s1
                        Next i2
                        flag = flag + 1
                        S0 = ""
                    End If

                    If S01 = ";" Then
                        templine(1) = flag - 2
                        Call mntsout.ntsout(templine, S0)
                        tempn(cntparts) = S0
                        cntparts = cntparts + 1
                        S0 = ""
                        ' Clearing templine(0) lets the next = start a new net.
                        templine(0) = ""
                    End If
                Else
                    If S01 <> " " And S01 <> "" And S01 <> vbTab Then
                        S0 = S0 + S01
                    End If
                End If
lb2:
            Next i1

        Loop

        FileClose(1)


        tempn(0) = cntparts - 1
        Array.Clear(templine, 0, templine.Length)
lb0:
    End Sub

End Module
End Namespace
