' Reads a whitespace-separated circuit parts list into tempp. Lines before a separator line of
' underscores are skipped, and if no separator appears checknet stays "bad" and nothing is read.
' Each later line is uppercased and split into fields held in tempall by a small state machine in
' etpr. Then ptsout or ptsoutr, chosen by revprt, is called with tempall and temp2, and the temp2
' left afterwards becomes the next tempp entry, with the count going to tempp(0).
Imports System.Runtime.InteropServices.Marshal
'
Namespace MELVARIX_CHANGE_EX
    Module Module1
        Public Sub nobomin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
            Dim F, etpr, Tcount As Integer
            Dim temp, temp2 As String
            Dim CNUM As Integer
            Dim EnterCode, dH As String
            Dim tempall(13) As String
            EnterCode = vbCrLf
            '
            FileOpen(1, fname, OpenMode.Input)
            '(1)その後に回路部品ファイルを読み込む
            checknet = "bad"
            etpr = 0
            temp2 = ""
            F = 1

            ' File number 1 stays open across both loops, so the second loop resumes on the line
            ' after the separator.
            Do Until EOF(1)

                temp = LineInput(1)   ' 1ラインを読み込む
                If temp = "______________________________________________" Then
                    checknet = "good"
                    GoTo NEXT2
                End If
            Loop
NEXT2:
            Do Until EOF(1)
                tempall(1) = ""
                tempall(2) = ""
                tempall(3) = ""
                tempall(12) = ""
                tempall(13) = ""
                etpr = 0
                temp2 = ""
                temp = LineInput(1)   ' 1ラインを読み込む
                temp = UCase(temp)
                Tcount = Len(temp)
                Tcount = Tcount + 1
                ' Tcount is one past the last character, where Mid returns an empty string; that
                ' acts as an end-of-line marker so the last field can close. For "A B C D" the
                ' fields go to tempall(13), (12), (2) and (1) in that order; a leading space or
                ' tab skips the first two, so " X Y" gives tempall(2)="X" and tempall(1)="Y".
                For CNUM = 1 To Tcount            '一文字ずつ処理
                    dH = Mid(temp, CNUM, 1)
                    If CNUM = 1 And (dH = " " Or dH = vbTab) And etpr = 0 Then       '真ん中にネットが空白のとき
                        temp2 = ""
                        etpr = 2
                    ElseIf etpr = 0 And (dH = " " Or dH = vbTab) Then            'この上ど同じ
                        tempall(13) = temp2
                        temp2 = ""
                        etpr = 1
                    ElseIf etpr = 1 And (dH = " " Or dH = vbTab) And temp2 <> "" Then     '部品名
                        tempall(12) = temp2
                        temp2 = ""
                        etpr = 2
                    ElseIf etpr = 2 And (dH = " " Or dH = vbTab Or CNUM = Tcount) And temp2 <> "" Then     'ネット
                        tempall(2) = temp2
                        temp2 = ""
                        etpr = 3
                        'ネットの次は部品ナンバー
                    ElseIf etpr = 3 And (dH = " " Or dH = vbTab Or CNUM = Tcount) And temp2 <> "" Then
                        tempall(1) = temp2
                        temp2 = ""
                        etpr = 4
                    ElseIf dH <> " " And dH <> "" And dH <> vbTab Then    '先頭がタブやスペースやリターンであればとばす
                        temp2 = temp2 + dH
                    End If
                Next CNUM
                '
                If tempall(2) <> "" Then    '  データはタブセパレートとする。
                    If revprt = 1 Then
                        ptsoutr(tempall, temp2)
                    Else
                        ptsout(tempall, temp2)
                    End If
                    tempp(F) = temp2
                    F = F + 1
                End If
            Loop
            '
            FileClose(1)
            tempp(0) = F - 1         'パーツ数記録
            Array.Clear(tempall, 0, tempall.Length)
            '
        End Sub
    End Module
End Namespace
