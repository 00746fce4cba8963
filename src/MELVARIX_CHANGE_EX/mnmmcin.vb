' Reads an optional parts file and then a net file in the $PTS/$NET text format, filling tempp
' with one entry per part and tempn with one per net, with each count written to element 0. Both
' files go through file number 1, one after the other. Part lines are split at '!', ';' and end of
' line into tempall and passed to ptsout or ptsoutr according to revprt. Net lines are split into
' a name and comma-separated pins and passed to ntsout. checknet becomes "good" only once a $NET
' line is met, and partsout = 1 skips the net file entirely.
Namespace MELVARIX_CHANGE_EX
    Module mnmmcin
        Public Sub nmmcin(ByRef fname As String, ByRef fpname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
            '
            '最初にパーツファイルを処理
            '
            Dim F, etpr, Tcount, String_len, eprr As Integer
            Dim temp, temp2 As String
            Dim MinusCheck As Object
            Dim CNUM, CNUM_N As Integer
            Dim EnterCode, dH, dH_N As String
            Dim tempall(50000) As String
            EnterCode = vbCrLf
            checknet = "bad"
            '
            '                                   ネットを処理するサブルーチンはここから
            'これより先にパーツファイルを処理するとこがあります。
            'パーツファイルは、次に示す書式になっていなればなりません。
            '            A     , B
            '            $PTS
            '            FET2; IRF123
            '            FET3; IRF123
            '            TR3 ; 2SC1815
            '            FET4; IRF123
            '            FET1; IRF840
            '            FET6; IRF840
            '            FET5; IRF840
            '            $END
            'なんだ、次のような書き方は邪道だな! 
            '            FET2; IRF123 FET3 ; IRF123          '正常なものとは言えない
            '            TR3 ; 2SC1815                    '正常なものとは言えない
            '            FET4; IRF123 FET1; IRF840 FET6;    '正常なものとは言えない
            '            IRF840 FET5; IRF840                '正常なものとは言えない
            '
            'なるべくきちんとしたパーツファイルを作りましょう! !
            '
            'パーツを処理するサブルーチンに先だって、パーツの個数をカウントしておく必要がある。
            '
            If fpname = "" Then
                '回路部品得(oユーザが指定しなかったときスキップ
            Else
                F = 1               'ｆは、パーツの個数
                etpr = 0
                FileOpen(1, fpname, OpenMode.Input)
                'パーツをカウントしておく
                Do Until EOF(1)
                    tempall(1) = ""
                    tempall(2) = ""
                    tempall(3) = ""
                    temp = LineInput(1)    ' 1ラインを読み込む
                    temp2 = ""
                    temp = UCase(temp)
                    Tcount = Len(temp)
                    Tcount = Tcount + 1
                    For CNUM = 1 To Tcount            '一文字ずつ処理
                        dH = Mid(temp, CNUM, 1)
                        ' The test runs before the current character is handled, so it fires one
                        ' character after "$PTS" is complete (at the end-of-line marker at the
                        ' latest) and jumps to Ls1 with tempall(1) still empty, so the marker line
                        ' adds no part.
                        If temp2 = "$PTS" Then
                            temp2 = ""
                            GoTo Ls1
                        End If
                        ' For "FET2; IRF123" the ';' closes tempall(1)="FET2" and the empty Mid
                        ' result one past the end closes tempall(2)="IRF123"; text before a '!'
                        ' goes to tempall(3). Spaces and tabs are dropped, so they never separate
                        ' fields here.
                        If dH = "!" And temp2 <> "" Then   '部品やピン名を読み込む
                            tempall(3) = temp2
                            temp2 = ""
                            dH = ""
                        ElseIf dH = ";" And temp2 <> "" Then
                            tempall(1) = temp2
                            temp2 = ""
                            dH = ""
                        ElseIf dH = "" And temp2 <> "" Then
                            tempall(2) = temp2
                            temp2 = ""
                            dH = ""
                        ElseIf temp2 = "$END" Then
                            GoTo LEND
                        ElseIf dH <> " " And dH <> "" And dH <> vbTab Then
                            temp2 = temp2 + dH
                        End If
                    Next CNUM
Ls1:                If tempall(1) <> "" Then    '  データはタブセパレートとする。
                        If revprt = 1 Then
                            ptsoutr(tempall, temp2)
                        Else
                            ptsout(tempall, temp2)
                        End If
                        tempp(F) = temp2
                        F = F + 1
                        tempall(3) = ""
                    End If
                Loop
LEND:
                '
                FileClose(1)
            End If
            tempp(0) = F - 1         'パーツ数記録
            '
            '（４）サブルーチンが呼び出されたら、回路部品ファイルを読み込む
            '
            F = 1
            If partsout = 1 Then
            Else
                FileOpen(1, fname, OpenMode.Input)
                '
                etpr = 0
                eprr = 0
                Do Until EOF(1)
Ns1:                temp2 = ""
                    temp = LineInput(1)     ' 1ラインを読み込む
                    ' RTrim lets a line ending in ", " be seen with the comma as its last
                    ' character, so it is read as continuing onto the next line; nmmcout wraps
                    ' long nets in exactly that way.
                    temp = RTrim(UCase(temp))
                    If temp = "$END" Or temp = "" Then
                        GoTo NTSEND
                    End If
                    Tcount = Len(temp)      ' １行の文字数
                    Tcount = Tcount + 1
                    For CNUM = 1 To Tcount       ' 全ての文字を定型かのチェック
                        dH = Mid(temp, CNUM, 1)
                        '
                        If temp2 = "$NET" Then
                            checknet = "good"
                            GoTo Ns1
                        End If
                        ' A ';' met before $NET hides Form4, closes the file and returns with
                        ' tempn unfilled. A net with no name gets "un" plus eprr, which counts
                        ' across the whole file, so unnamed nets become un0, un1 and so on.
                        If dH = ";" Then
                            If checknet <> "good" Then
                                Form4.Hide()
                                FileClose(1)
                                Exit Sub
                            End If
                            If temp2 = "" Then
                                temp2 = "un" + CStr(eprr)
                                eprr = eprr + 1
                            End If
                            tempall(0) = temp2
                            temp2 = ""
                            etpr = 2
                            dH = " "
                            '
                        ElseIf (dH = "," And temp2 <> "" And tempall(0) <> "") Or (tempall(0) <> "" And CNUM = Tcount And (dH = vbTab Or dH = "")) Then  'カンマがきたら一旦パーツピンデータを終わらせる
                            'データ処理
                            String_len = Len(temp2)
                            String_len = String_len + 1
                            tempall(etpr) = ""
                            MinusCheck = 0
                            For CNUM_N = 1 To String_len            ' -を.に
                                dH_N = Mid(temp2, CNUM_N, 1)
                                If dH_N = "-" And CNUM_N <> 1 And MinusCheck = 0 Then
                                    dH_N = "."
                                    MinusCheck = 1
                                End If
                                tempall(etpr) = tempall(etpr) + dH_N
                            Next CNUM_N
                            etpr = etpr + 1
                            temp2 = ""
                            ' A trailing comma continues the net. Ns1 keeps tempall(0) and etpr,
                            ' so the next line's pins join this net; on the last line the net is
                            ' stored as it is.
                            If dH = "," And CNUM = Tcount - 1 Then
                                If EOF(1) Then Exit For
                                GoTo Ns1
                            End If

                        ElseIf dH <> " " And dH <> vbTab And dH <> "" Then   '先頭がタブやスペースやリターンであればとばす
                            temp2 = temp2 + dH      'データ蓄積
                        End If
                        '
                    Next CNUM
                    '
                    tempall(1) = etpr - 2
                    ntsout(tempall, temp2)
                    tempn(F) = temp2         'ネット名は一行するのを対策
                    F = F + 1
                    tempall(0) = ""
                Loop
' Reached on $END, on an empty line or at end of file; a net after a blank line is never read.
NTSEND:
                FileClose(1)
                tempn(0) = F - 1
                Array.Clear(tempall, 0, tempall.Length)
            End If
            '終り
        End Sub
    End Module
End Namespace
