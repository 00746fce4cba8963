' Writes tempp and tempn back out as a $PTS parts file and a $NET net file. The parts file name is
' built from fname with its extension replaced by PRT, and the net file overwrites fname itself.
' Each entry is passed with tempall to pts1in or ts1net, and its slots are then formatted into one
' string that a single PrintLine writes.
Namespace MELVARIX_CHANGE_EX
    Module mnmmcout
        Public Sub nmmcout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
            Dim temp1, temp2 As String
            temp1 = ""
            temp2 = ""
            Dim EnterCode As String
            Dim fname2 As String = ""
            Dim tempall(50000) As String
            Dim RCOUNT, LenP, EnterMark, NNN, NNN2, CCC, iNet, tab10, FF, B As Integer
            Dim ddcc, NNbc As String
            EnterCode = vbCrLf
            'ファイル名の加工
            Dim JS As Integer
            JS = Len(fname)
            JS = JS + 1
            ' The folder is kept and the file name is cut at its first '.', so "BOARD.NET" gives
            ' "BOARD.PRT". A name with no dot gets ".PRT" added.
            fname2 = Mid(fname, 1, Math.Max(InStrRev(fname, "/"), InStrRev(fname, "\")))
            For B = Len(fname2) + 1 To JS
                ddcc = Mid(fname, B, 1)
                Select Case ddcc
                    Case "."
                        fname2 = fname2 + ddcc + "PRT"
                        GoTo FNAME2END
                    Case Else
                        fname2 = fname2 + ddcc
                End Select
            Next B
            fname2 = fname2 + ".PRT"
FNAME2END:
            'パーツファイルの加工
            temp1 = temp1 + "$PTS" + EnterCode
            For RCOUNT = 1 To tempp(0)
                pts1in(tempall, tempp(RCOUNT))
                ' Each part line takes tempall(3), tempall(1) and tempall(2) around " !" and " ;",
                ' the same slots nmmcin fills at '!', ';' and end of line.
                temp1 = temp1 + tempall(3) + " !" + tempall(1) + " ;" + tempall(2) + EnterCode
            Next RCOUNT
            temp1 = temp1 + "$END"
            'パーツファイルに出力
            FileOpen(1, fname2, OpenMode.Output)
            PrintLine(1, temp1)
            FileClose(1)
            temp1 = ""

            temp1 = temp1 + "$NET" + EnterCode
            For RCOUNT = 1 To tempn(0)
                ts1net(tempall, tempn(RCOUNT))
                LenP = Len(tempall(0))
                ' Names up to nine characters get 9 - LenP spaces (the loop runs NNN - 2 times),
                ' so "GND" gets six and its ';' lands in column 10; longer names get no padding.
                If LenP > 10 Then       'ネットの長さが長すぎたらどうする?
                    temp1 = temp1 + tempall(0) + "; "
                Else
                    temp1 = temp1 + tempall(0)
                    NNN = 11 - LenP
                    For NNN2 = 0 To NNN - 3
                        temp1 = temp1 + " "
                    Next NNN2
                    temp1 = temp1 + "; "
                End If
                EnterMark = 1
                CCC = 0
                For iNet = 2 To tempall(1) + 1
                    ' CCC counts pins already written, so the quotient is 1 when CCC is 9, 18 and
                    ' so on, breaking before pins 10, 19 and so on. The previous pin already ended
                    ' in ", ", which nmmcin's RTrim turns into a trailing comma, so the indented
                    ' next line is read back as the same net.
                    If CCC / EnterMark / 9 = 1 Then         '9個ごとにエンター
                        temp1 = temp1 + EnterCode
                        For tab10 = 0 To 10
                            temp1 = temp1 + " "
                        Next tab10
                        EnterMark = EnterMark + 1
                    End If
                    LenP = Len(tempall(iNet))
                    LenP = LenP + 1
                    ' Every '.' becomes '-', so "U1.14" is written as "U1-14".
                    For FF = 1 To LenP
                        NNbc = Mid(tempall(iNet), FF, 1)
                        If NNbc = "." Then
                            NNbc = "-"
                        End If
                        temp2 = temp2 + NNbc
                    Next FF
                    tempall(iNet) = temp2
                    temp2 = ""
                    If iNet = tempall(1) + 1 Then
                        temp1 = temp1 + tempall(iNet)
                    Else
                        temp1 = temp1 + tempall(iNet) + ", "
                    End If
                    CCC = CCC + 1
                Next iNet
                '
                temp1 = temp1 + EnterCode
            Next RCOUNT
            temp1 = temp1 + "$END" + EnterCode
            temp1 = temp1 + "$THM" + EnterCode
            temp1 = temp1 + "$END" + EnterCode
            '
            FileOpen(1, fname, OpenMode.Output)
            PrintLine(1, temp1)
            FileClose(1)
            MsgBox("ＭＭ用ネットリストとパーツファイルが作成されました。パーツファイル名は" + fname2 + "になります。")
            Array.Clear(tempall, 0, tempall.Length)
        End Sub
    End Module
End Namespace
