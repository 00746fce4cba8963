' Builds the same pin table (tempp) and net table (tempn) as ncr5in, but from a file where each
' record is one colon-separated line ending in ";". Each record is stored with a sort key taken
' from its fifth field and sorted with StrSort. Walking that sorted list keeps the first record
' for each key and turns it into a pin entry through ptsout or ptsoutr. Unless partsout is 1, the
' key is then removed and the records are sorted again. Each run of consecutive records with the
' same first field is merged into one net entry through ntsout, and the names of GROUND and POWER
' nets are passed to mnettool.PowerIn.
Namespace MELVARIX_CHANGE_EX
Module mncr5nin
    ''' <summary>
    ''' The parameters mean the same as in ncr5in: slot 0 of tempp and tempn holds the count,
    ''' partsout 1 stops after the pin table, and revprt 1 selects ptsoutr.
    ''' </summary>
    Public Sub ncr5nin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim sstr As String = ""                 '作業文字列
        Dim ntn As String = ""                  '比較用符号名
        Dim nbuf As String = ""                 '符号情報出力用
        Dim crlf As String
        Dim ln As String
        Dim l As Integer                        '行の長さ
        Dim gndp As Integer                     'GND符号数
        Dim i As Integer                        '汎用ループ１
        Dim j As Integer                        '汎用ループ２
        Dim k As Integer                        '汎用ループ３
        Dim oldp As Integer                     '行ループ
        ' parts(0) receives the record count, and records are stored from index 1.
        Dim parts(50000) As String              '行
        Dim chr As String
        Dim kk As Integer                       '文字ループ
        ' Each entry first holds "key:record" and later the record alone.
        Dim ptemp(50000) As String              'ソート用作業配列
        ' Uses the same slot layout as myname in ncr5in, so ptsout and ntsout can read it.
        Dim rpbf(50000) As String               '部品情報・符号情報の各部分
        Dim grdp(50) As String                  'GND符号
        Dim powp As Integer                     'POWER符号数
        Dim pwrp(50) As String                  'POWER符号
        Dim ntype As String = ""                '符号の種類
        Dim w As Integer                        '出力情報の添え字


        gndp = 0
        powp = 0

        crlf = vbCrLf
        ln = vbLf

        '回路図専用データファイルオープン
        FileOpen(1, fname, OpenMode.Input)

        ' A line starting with "#" does not advance i, so the next line read overwrites the same
        ' slot.
        i = 1

        'ファイル読み込みメインループ
        Do Until EOF(1)

            'CIRライン１行入力
            parts(i) = LineInput(1)

            '[#]--判定
            chr = Mid(parts(i), 1, 1)

            If chr = "#" Then                       'コメント文
            Else

                ' A record without ";" gets exactly one following line appended. A record spread
                ' over three or more lines stays split.
                If parts(i).Contains(";") = False And Not EOF(1) Then

                    parts(i) = parts(i) + LineInput(1)

                End If

                '--------------------------------------
                '""　空白　に形を合わせる
                '--------------------------------------

                '""　ダブルコーテーション　を　" "　空白　に変換
                parts(i) = parts(i).Replace(ControlChars.Quote, " ")

                '改行　を　" "　空白　に変換
                parts(i) = parts(i).Replace(vbCrLf, " ")
                '改行　を　" "　空白　に変換
                parts(i) = parts(i).Replace(vbLf, " ")
                '改行　を　" "　空白　に変換
                parts(i) = parts(i).Replace(vbCr, " ")
                ';　を ";\r\n"　に変換
                parts(i) = parts(i).Replace(";", ";" + vbCrLf)

                'スペース　を　""　空白無し　に変換
                parts(i) = parts(i).Replace(" ", "")

                ' After the replacements a record has no quotes or spaces, and each ";" is
                ' followed by CRLF. The later field walks stop at that ";".
                i = i + 1

            End If

        Loop

        parts(0) = CStr(i - 1)

        '回路図専用データファイルクローズ
        FileClose(1)


        sstr = ""

        checknet = "bad"

        w = 1
        ' i is reused as a colon counter for the format check, which runs until the format is
        ' confirmed.
        i = 0
        ' k is the next free slot of ptemp; slot 0 is kept for the count.
        k = 1

        For oldp = 1 To CInt(parts(0))

            sstr = ""
            j = 0

            ' The uppercase text is written back, so both later passes see uppercase records.
            parts(oldp) = UCase(parts(oldp))

            l = Len(parts(oldp))
            l = l + 1

            'まだ正規型と判定されていなければ
            If checknet = "bad" Then

                ' The colon count in i is never reset between records. For example, two records
                ' with four colons each reach 8, so the format is accepted on the second record.
                For kk = 1 To l

                    'パラメータを１文字抜取り
                    chr = Mid(parts(oldp), kk, 1)

                    '[:]の判定
                    If chr = ":" Then
                        i = i + 1
                    End If

                Next

                '[:] > 7ならば
                If i > 7 Then                                               '正規化されたデータ

                    checknet = "good"
                End If
            End If

            'sstr　符号名用変数に[:]で区切られた項目を格納する
            For kk = 1 To l

                'パラメータを１文字抜取り
                chr = Mid(parts(oldp), kk, 1)

                '[:]の判定
                If chr = ":" Then

                    ' sstr is cleared at every colon but not at the fifth, so it holds the fifth
                    ' field. For "A:B:C:D:E:F;" the key is "E". A record with fewer than five
                    ' colons keeps whatever follows its last colon.
                    j = j + 1

                    If j = 5 Then                 '[:]の数=5
                        Exit For
                    End If

                    sstr = ""                      '最初の比較ポイント

                Else
                    If chr <> " " And chr <> "" And chr <> ControlChars.Tab Then
                        sstr = sstr + chr                       '符号名等の格納
                    End If

                End If
            Next

            'partsは部品情報
            ptemp(k) = sstr + ":" + parts(oldp) + crlf               'ptemp配列に格納
            ' Putting the key in front lets StrSort order the records by that key.
            k = k + 1

        Next

        'ソート用作業配列
        ptemp(0) = CStr(k - 1)

        '文字型ソート
        Call StrSort(ptemp, 1, CInt(ptemp(0)), 0)

        '符番順に取り出し
        For i = 1 To CInt(ptemp(0) + 1)

            ' The loop runs to the count plus one. It reads one slot past the last sorted entry,
            ' which is empty because nothing was written there.
            j = 0
            sstr = ""                              '最初の比較ポイント

            l = Len(ptemp(i))
            l = l + 1

            For kk = 1 To l

                chr = Mid(ptemp(i), kk, 1)            '１文字読込み

                If chr = ":" Then
                    '符号情報の部分を格納

                    If j = 0 Then                                           'j [:]の数
                        ' The first field of each entry is the key. A key equal to the previous
                        ' one is skipped, so only the first record for each key becomes a pin.
                        If sstr = ntn Then
                            GoTo here0
                        Else
                            ntn = sstr
                        End If
                    ElseIf j = 3 Then
                        ' Counting the key as field 0, fields 3, 4 and 5 fill slots 1, 3 and 2,
                        ' and fields 7 and 8 fill slots 6 and 11.
                        rpbf(1) = sstr                                      'myname(1)
                    ElseIf j = 4 Then
                        rpbf(3) = sstr                                      'myname(3)
                    ElseIf j = 5 Then
                        rpbf(2) = sstr                                      'myname(2)
                    ElseIf j = 7 Then
                        rpbf(6) = sstr
                    ElseIf j = 8 Then
                        rpbf(11) = sstr
                    End If

                    j = j + 1
                    sstr = ""                                               '次の格納のために消去

                ElseIf chr = ";" Then                                           '終了の [;]が来たら

                    Exit For

                ElseIf chr <> " " And chr <> "" And chr <> ControlChars.Tab Then
                    sstr = sstr + chr                                           '符号名等の格納
                End If

            Next

            'ピン名の空白を飛ばす
            If rpbf(1) <> "" Then

                ' rpbf(1) is cleared after use, so a later record that lacks that field is not
                ' sent out with the previous part name.
                If revprt = 1 Then

                    'ネットリスト②
                    Call ptsoutr(rpbf, sstr)
                Else
                    'ネットリスト①
                    Call ptsout(rpbf, sstr)
                End If

                tempp(w) = sstr                                             '部品情報の格納

                w = w + 1

                rpbf(1) = ""
            End If

here0:
        Next


        ' If the format was not accepted, Form4 is hidden and neither tempp(0) nor tempn is
        ' written.
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)                        'ファイルクローズ
        Else

            tempp(0) = CStr(w - 1)              '部品情報の添え字、情報の数 tempp()
            w = 1


            If partsout = 1 Then
                Exit Sub
            End If

            '######################################################################################################

            '全部品情報数
            For i = 1 To CInt(ptemp(0) + 1)

                ' Everything up to the first colon, the key, is removed. Spaces and tabs are also
                ' dropped from the rest.
                j = 0
                sstr = ""                                       '最初の比較ポイント

                l = Len(ptemp(i))
                l = l + 1

                For kk = 1 To l

                    chr = Mid(ptemp(i), kk, 1)                   '１文字読込み

                    If chr = ":" And j = 0 Then                             '先頭の項目を外す

                        sstr = ""
                        j = 1

                    ElseIf chr <> " " And chr <> "" And chr <> ControlChars.Tab Then

                        sstr = sstr + chr                                    '符号名等の格納

                    End If

                Next

                ptemp(i) = sstr

            Next

            '符号情報ptemp　を sort をかける。
            Call StrSort(ptemp, 1, CInt(ptemp(0)), 0)

            '######################################################################################################

            ntn = ""
            ' k - 1 is the number of connections gathered for the current net, which start at
            ' rpbf(2). gndp and powp start at 1, the first slot of grdp and pwrp.
            k = 1
            powp = 1
            gndp = 1

            '取り出す
            For i = 1 To CInt(ptemp(0) + 1)

                j = 0
                sstr = ""

                l = Len(ptemp(i))
                l = l + 1

                For kk = 1 To l

                    chr = Mid(ptemp(i), kk, 1)                           '１文字読込み

                    If chr = ":" Then

                        'j=0　符号名更新
                        If j = 0 Then

                            '符号名が変わったら、前の符号情報を出力
                            If sstr <> ntn And ntn <> "" Then

                                ' When the first field changes, the previous net is sent out with
                                ' its connection count and k is reset for the next net.
                                rpbf(1) = CStr(k - 1)
                                Call ntsout(rpbf, nbuf)
                                tempn(w) = nbuf
                                w = w + 1
                                nbuf = ""
                                k = 1

                                ' ntype still holds the second field of the previous net's last
                                ' record, because the current record's second field is read only
                                ' after this block.
                                If ntype = "GROUND" Then
                                    grdp(gndp) = ntn
                                    gndp = gndp + 1
                                ElseIf ntype = "POWER" Then
                                    pwrp(powp) = ntn
                                    powp = powp + 1
                                End If

                            End If

                            ' A record with an empty first field, such as the empty slot past the
                            ' end, clears ntn and is skipped.
                            If sstr = "" Then
                                ntn = ""
                                Exit For
                            End If

                            ' Only the first record of a net sets the net name.
                            If k = 1 Then
                                rpbf(0) = sstr
                                ntn = sstr
                            End If

                        ElseIf j = 1 Then
                            ntype = sstr
                        ElseIf j = 4 Then
                            rpbf(k + 1) = sstr
                        ElseIf j = 5 Then
                            ' Fields 4 and 5 are joined into one connection, so "U1" and "3" give
                            ' "U1.3". The rest of the record is then ignored.
                            rpbf(k + 1) = rpbf(k + 1) + "." + sstr
                            k = k + 1
                            Exit For
                        End If

                        j = j + 1
                        sstr = ""

                    Else

                        If chr = ";" Then
                            Exit For
                        End If

                        If chr <> " " And chr <> "" And chr <> ControlChars.Tab Then
                            sstr = sstr + chr
                        End If

                    End If

                Next

            Next

            'ループが終了したから末尾の符号を出力する
            rpbf(1) = CStr(k - 1)
            ' The net held in rpbf after the last record is sent out with count k - 1, and its
            ' name is recorded according to ntype.
            Call ntsout(rpbf, sstr)
            tempn(w) = sstr
            w = w + 1

            If ntype = "GROUND" Then
                grdp(gndp) = ntn
                gndp = gndp + 1
            ElseIf ntype = "POWER" Then
                pwrp(powp) = ntn
                powp = powp + 1
            End If

            mnettool.PowerIn(pwrp, grdp)

            ' w - 1 is the number of net entries written to tempn.
            tempn(0) = CStr(w - 1)              '符号情報の添え字、情報の数 tempn()

            '作業配列クリア
            Array.Clear(ptemp, 0, ptemp.Length)
            ' The large work arrays are cleared before returning.
            Array.Clear(rpbf, 0, rpbf.Length)
            Array.Clear(parts, 0, parts.Length)

        End If

    End Sub
End Module
End Namespace
