Namespace MELVARIX_CHANGE_EX
    Module mnmypin
        Public Sub nmypin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
            '最初にパーツファイルを処理
            '
            Dim F, etpr, Tcount, eprr As Integer
            Dim temp, temp2 As String
            Dim temp3 As String = ""
            Dim CNUM As Integer
            Dim EnterCode, dH As String
            Dim tempall(50000) As String
            EnterCode = vbCrLf
            checknet = "bad"
            F = 1
            etpr = 0
            FileOpen(1, fname, OpenMode.Input)
            Do Until EOF(1)
                tempall(1) = ""
                tempall(2) = ""
                tempall(3) = ""
                temp = LineInput(1)    ' 1ラインを読み込む
                etpr = 0
                temp2 = ""
                temp = UCase(temp)
                Tcount = Len(temp)
                Tcount = Tcount + 1
                For CNUM = 1 To Tcount            '一文字ずつ処理
                    dH = Mid(temp, CNUM, 1)
                    ' Header lines end here: "SYM*" and any other word ending in '*', such as a
                    ' HDR* line, jump to Ls1 with tempall(1) empty and add no part.
                    If temp2 = "SYM*" Then       '部品のピンの始まり
                        temp2 = ""
                        GoTo Ls1
                    ElseIf dH = "*" And temp2 <> "SYM" And temp2 <> "NET" Then
                        temp2 = ""
                        GoTo Ls1
                    ElseIf temp2 = "NET*" Then    'ネットの始まり
                        checknet = "good"
                        GoTo Ns1
                    ElseIf (dH = " " Or dH = "") And temp2 <> "" And etpr = 1 Then   '部品ピンにいらないスペースがあれば戻す
                        tempall(1) = temp2   '部品あれそしてピンがほしい
                        tempall(3) = temp2   '部品(タブセパレート付属)いらない
                        temp2 = ""
                        dH = ""
                    ElseIf dH = " " And temp2 <> "" And etpr = 0 Then                 '部品のおわり
                        tempall(2) = temp2
                        etpr = 1
                        temp2 = ""
                        dH = ""
                    ElseIf dH <> " " And dH <> "" And dH <> vbTab Then   '先頭がタブやスペースやリターンであればとばす
                        temp2 = temp2 + dH        'データ蓄積
                    End If
                    '
                Next CNUM
                '
Ls1:            If tempall(1) <> "" Then    '  データはタブセパレートとする。
                    If revprt = 1 Then
                        ptsoutr(tempall, temp2)
                    Else
                        ptsout(tempall, temp2)
                    End If
                    tempp(F) = temp2
                    F = F + 1
                End If
                '
            Loop
            '（４）サブルーチンが呼び出されたら、
            '            回路部品ファイルを読み込む
            '
Ns1:
            tempp(0) = F - 1         'パーツ数記録
            F = 1
            If checknet <> "good" Then
                Form4.Hide()
                FileClose(1)
                Exit Sub
            ElseIf partsout = 1 Then         '
                FileClose(1)
                '
            Else
                etpr = 0
                eprr = 0
Ns2:            Do Until EOF(1)
                    temp2 = ""
                    temp = LineInput(1)     ' 1ラインを読み込む
                    eprr = 0
                    temp = UCase(temp)
                    ' No RTrim here, so an END* line must match exactly; an empty line also ends
                    ' the nets.
                    If temp = "END*" Or temp = "" Then     'おしまい
                        GoTo NTSEND
                    End If
                    Tcount = Len(temp)      ' １行の文字数
                    Tcount = Tcount + 1
                    For CNUM = 1 To Tcount       ' 全ての文字を定型かのチェック
                        dH = Mid(temp, CNUM, 1)
                        ' eprr is reset for each line and set once a '.' appears. Until then, the
                        ' first space or the end of line makes the text so far a net name and
                        ' first stores the net being built, so each pin line needs a '.' before
                        ' its first space. "GND" starts a net, then "R1.1    R2.2" adds
                        ' tempall(2)="R1.1" and tempall(3)="R2.2".
                        If dH = "." Then       '小数点があれば次から部品名とする
                            eprr = 1
                        End If
                        If (dH = "" Or dH = " ") And eprr = 0 Then     '最初にリターンかスペースがあればネットプリント
                            If tempall(0) <> "" Then
                                tempall(1) = etpr - 2
                                ntsout(tempall, temp3)
                                tempn(F) = temp3
                                F = F + 1
                                tempall(0) = ""
                            End If
                            tempall(0) = temp2
                            temp2 = ""
                            etpr = 2
                            dH = ""

                        ElseIf eprr = 1 And (dH = vbTab Or dH = " " Or CNUM = Tcount) And temp2 <> "" And tempall(0) <> "" Then
                            'データ処理
                            If temp2 <> "" Then
                                tempall(etpr) = temp2
                                temp2 = ""
                                etpr = etpr + 1
                            End If
                        ElseIf dH = "," And CNUM = Tcount - 1 Then
                            If temp2 <> "" Then
                                tempall(etpr) = temp2
                                temp2 = ""
                                etpr = etpr + 1
                            End If
                            GoTo Ns2
                        ElseIf dH <> " " And dH <> vbTab And dH <> "" Then   '先頭がタブやスペースやカンマみたいので終わらせないもの
                            temp2 = temp2 + dH      'データ蓄積
                        End If
                    Next CNUM

                Loop
' Nets are otherwise stored only when the next name begins, so the one still being built is stored
' here, on END*, on an empty line or at end of file.
NTSEND:
                tempall(1) = etpr - 2
                ntsout(tempall, temp3)
                tempn(F) = temp3
                F = F + 1
                FileClose(1)
                tempn(0) = F - 1
                Array.Clear(tempall, 0, tempall.Length)
            End If
            '終り
        End Sub
    End Module
End Namespace
