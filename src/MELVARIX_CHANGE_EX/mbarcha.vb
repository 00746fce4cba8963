' Rewrites names inside parsed text records using substitution rules read from a settings file,
' and checks names against a length limit. barChaCount reads a limit from the file that
' fPath.fPathAll reports and flags records whose first field is longer. barcha, barref, barpin,
' barPNcha and barPRcha each load four-line rule groups between their own START and END marker
' lines in the file named in Fmain.TextBox9. Each then walks the records in the array it is given
' (count in element 0, records from index 1), parses each one into nets1, rewrites one field or
' one side of dotted entries, and writes the rebuilt record back into the same slot. Every routine
' that finds its file appends a report section to chalog, and rules apply in file order, so each
' rule works on the output of the rules before it.
Imports System.IO

Namespace MELVARIX_CHANGE_EX
Module mbarcha
    ''' <summary>
    ''' One substitution rule, filled from four consecutive lines: the search text, then the
    ''' replacement used at the first character, in the middle, and at the last character of a name.
    ''' count is the length of the search text. A count above 1 makes the rule replace every
    ''' occurrence with first, and center and last are then ignored.
    ''' </summary>
    Private Structure CSet
        Public cha As String
        Public first As String
        Public center As String
        Public last As String
        Public count As Integer
    End Structure

    ''' <summary>
    ''' Measures element 0 of every record against a limit and sets errYesNo to 1 when any name is
    ''' longer. No path here sets errYesNo back to 0, so the caller's initial value stands when
    ''' nothing is too long. Only the fpn path from fPath.fPathAll is read.
    ''' </summary>
    Sub barChaCount(ByRef chalog As String, ByRef tempn() As String, ByRef errYesNo As Integer)
        Dim chaerrCount As Integer           '禁止文字置換え数
        Dim otex1 As String = ""
        Dim chaerr1 As String
        Dim nets1() As String = New String(50000) {}
        Dim tnl, tnlk As String
        tnl = vbCrLf
        tnlk = vbLf
        Dim filename, filenameP As String
        filename = ""
        filenameP = ""
        Dim fpn, fpc, fpr, fpb, fpp, Pfpn, Pfpc As String
        fpn = ""
        fpc = ""
        fpr = ""
        fpb = ""
        fpp = ""
        Pfpn = ""
        Pfpc = ""
        fPath.fPathAll(filename, filenameP, fpn, fpc, fpr, fpb, fpp, Pfpn, Pfpc)

        chaerr1 = ""
        Dim fff As String
        ' If the file is missing, a message box is shown and chalog is left unchanged.
        If System.IO.File.Exists(fpn) Then
            FileOpen(1, fpn, OpenMode.Input)
            Do Until EOF(1)
                fff = LineInput(1)
                ' The limit is the line right after the first "COUNT:" line, converted to Integer
                ' implicitly, so non-numeric text throws. Without that marker the limit stays 0
                ' and every non-empty name is reported.
                If fff = "COUNT:" Then
                    fff = LineInput(1)
                    chaerrCount = fff
                    Exit Do
                End If
            Loop
            FileClose(1)
        Else
            System.Windows.Forms.MessageBox.Show("禁止文字置換えファイルがありません")
            Exit Sub
        End If

        Dim bn, en As Integer
        Dim lensn As Integer '字数カウント
        bn = 1
        ' tempn(0) holds the record count as text and records sit at indexes 1 through that count;
        ' a count of 0 skips the loop.
        en = tempn(0)
        For ibb = bn To en
            ' ts1net splits the record into nets1, and only the name in element 0 is measured.
            ts1net(nets1, tempn(ibb))
            lensn = Len(nets1(0))
            ' The test is strictly greater than: with a limit of 8, a 9-character name is reported
            ' and an 8-character name is not. Each report gives the name and its length, followed
            ' by a blank line.
            If chaerrCount < lensn Then
                errYesNo = 1
                chaerr1 = chaerr1 & "  ネット名＝ " & nets1(0) & tnl & "  文字数: " & lensn & tnl & tnl
            End If
        Next
        ' When no name is reported, a single note is appended instead, so chalog always gains a
        ' section once the limit file exists.
        If chaerr1 = "" Then
            chaerr1 = "　文字数オーバーは有りませんでした。" & tnl
        End If
        chalog = chalog & tnl & chaerr1
        Array.Clear(nets1, 0, nets1.Length)
    End Sub

    ''' <summary>
    ''' Applies the NCHANGE rules to element 0 of every record in tempn, logging each name that
    ''' changes as old ---&gt; new and rebuilding every record with ntsout.
    ''' </summary>
    Sub barcha(ByRef chalog As String, ByRef tempn() As String)
        Dim otex1 As String = ""
        Dim chaerr1 As String
        chaerr1 = ""
        Dim nets1() As String = New String(50000) {}
        Dim tnl, tnlk As String
        tnl = vbCrLf
        tnlk = vbLf
        Dim filename As String

        Dim cha() As CSet = New CSet(100) {}      '文字の設定

        Dim sq As Integer
        Dim leng As Integer
        Dim r1net As String
        Dim rcha As Integer
        rcha = 0
        ' The rules file path is read from the form's text box on every call, so an edit there
        ' takes effect on the next run.
        filename = My.Forms.Fmain.TextBox9.Text
        If System.IO.File.Exists(filename) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If
        ' File number 1 is used by every routine in this module, and each one closes it before
        ' touching the records.
        FileOpen(1, filename, OpenMode.Input)
        sq = 0
        Dim fff As String
        ' Lines before the START marker leave rcha at 0 and are skipped. Inside the block rcha
        ' cycles 1, 2, 3, 4, so each group of four lines fills one CSet, and sq counts the
        ' completed groups. Reading stops at the END marker or at end of file. The array has room
        ' for indexes 0 to 100.
        Do Until EOF(1)
            fff = LineInput(1)

            If fff = "NCHANGE START:" Then
                rcha = 1
            ElseIf fff = "NCHANGE END:" Then
                Exit Do
            Else
                If rcha = 1 Then
                    cha(sq).cha = fff
                    rcha = 2
                ElseIf rcha = 2 Then
                    cha(sq).first = fff
                    rcha = 3
                ElseIf rcha = 3 Then
                    cha(sq).center = fff
                    rcha = 4
                ElseIf rcha = 4 Then
                    cha(sq).last = fff
                    rcha = 1
                    sq = sq + 1
                End If
            End If
            ' Runs after every line, marker lines included. An entry's count is settled by its
            ' search-text line. After the fourth line advances sq, the fresh slot gets
            ' Len(Nothing), which is 0.
            cha(sq).count = Len(cha(sq).cha)
            otex1 = otex1 & fff & tnl
        Loop
        FileClose(1)
        Dim qqq As Integer                              '設定-中
        ' qqq is the index of the last complete group. A trailing group with fewer than four lines
        ' is never applied. With no complete group, qqq is -1 and the rule loop does nothing.
        qqq = sq - 1
        Dim bn, en As Integer
        bn = 1
        en = tempn(0)
        Dim fmks1, fmks2, fmks, fmks3 As String
        fmks1 = ""
        fmks2 = ""
        fmks3 = ""
        Dim chaend As Integer
        For ibb = bn To en
            ts1net(nets1, tempn(ibb))        'temp-->nets1
            r1net = nets1(0)
            ' Rules run in file order, each on the previous result, so a later rule can match text
            ' that an earlier rule produced.
            For i = 0 To qqq
                fmks1 = ""
                fmks2 = ""
                fmks3 = ""
                ' Worked example of the single-character branch below: for "_A_B_" with search
                ' "_", first "", center "-" and last "", the pieces "_", "A_B" and "_" become "",
                ' "A-B" and "", giving "A-B". A two-character name has no middle piece, and a
                ' one-character name uses only first.
                leng = Len(r1net)
                'fmks1---はじめ
                'fmks2---中
                'fmks3---終わり
                If cha(i).count > 1 Then
                    fmks1 = r1net.Replace(cha(i).cha, cha(i).first)
                Else
                    If leng > 2 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks2 = Mid(r1net, 2, leng - 2)
                        fmks3 = Mid(r1net, leng, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                        fmks2 = fmks2.Replace(cha(i).cha, cha(i).center)
                        fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                    ElseIf leng > 1 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks3 = Mid(r1net, leng, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                        fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                    ElseIf leng = 1 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                    End If
                End If
                r1net = fmks1 + fmks2 + fmks3

                leng = Len(r1net)
                ' An emptied name abandons this record at aa6, so nets1(0) keeps its old value and
                ' the record is rebuilt unchanged. chaend starts at 0 and limits this warning to
                ' one message box per call, however many records empty out.
                If leng = 0 Then
                    If chaend = 0 Then
                        MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                        chaend = 1
                    End If
                    GoTo aa6
                End If
            Next
            otex1 = ""                  '前の出力を消去する

            leng = Len(r1net)
            If leng = 0 Then
                If chaend = 0 Then
                    MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                    chaend = 1
                End If
            Else
                ' A name counts as empty when it holds nothing but ASCII spaces. The spaces are
                ' dropped only for this test, and r1net is stored with them.
                For i = 1 To leng
                    fmks = Mid(r1net, i, 1)
                    If fmks <> " " Then
                        otex1 = otex1 & fmks
                    End If
                Next
                If otex1 = "" Then
                    If chaend = 0 Then
                        MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                        chaend = 1
                    End If
                Else
                    ' Only names that actually changed are logged, so a rule whose output equals
                    ' its input adds nothing to the report.
                    If nets1(0) <> r1net Then
                        chaerr1 = chaerr1 & "  " & nets1(0) & "  --->  " & r1net & tnl
                    End If
                    nets1(0) = r1net
                End If
            End If
' Reached for every record, whether or not it changed. ntsout builds the record text from nets1,
' and that text replaces the caller's entry in tempn.
aa6:
            otex1 = ""
            ntsout(nets1, otex1)
            tempn(ibb) = otex1          '変換し結果をtempに戻す
        Next

        ' With no changed name, a single note is appended instead of an empty section.
        If chaerr1 = "" Then
            chaerr1 = "　置換えた文字は有りません。" & tnl
        End If
        chalog = chalog & tnl & chaerr1
        Array.Clear(nets1, 0, nets1.Length)
        Array.Clear(cha, 0, cha.Length)

    End Sub

    ''' <summary>
    ''' Applies the RCHANGE rules to the text before the last dot of each entry of every record,
    ''' keeping the text after the dot, then rebuilds each record with ntsout.
    ''' </summary>
    Sub barref(ByRef chalog As String, ByRef tempn() As String)
        Dim otex1 As String = ""
        Dim chaerr1 As String
        chaerr1 = ""
        Dim nets1() As String = New String(50000) {}
        Dim tnl, tnlk As String
        tnl = vbCrLf
        tnlk = vbLf
        Dim filename As String

        Dim cha() As CSet = New CSet(100) {}      '文字の設定

        Dim sq As Integer
        Dim otex, aout As String
        Dim r3net As String = ""
        otex = ""
        aout = ""
        filename = My.Forms.Fmain.TextBox9.Text
        If System.IO.File.Exists(filename) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If
        FileOpen(1, filename, OpenMode.Input)
        sq = 0
        Dim ff As String
        Dim rcha As Integer
        rcha = 0
        ' Same four-line state machine as in barcha, keyed on the RCHANGE markers.
        Do Until EOF(1)
            ff = LineInput(1)

            If ff = "RCHANGE START:" Then
                rcha = 1
            ElseIf ff = "RCHANGE END:" Then
                Exit Do
            Else
                If rcha = 1 Then
                    cha(sq).cha = ff
                    rcha = 2
                ElseIf rcha = 2 Then
                    cha(sq).first = ff
                    rcha = 3
                ElseIf rcha = 3 Then
                    cha(sq).center = ff
                    rcha = 4
                ElseIf rcha = 4 Then
                    cha(sq).last = ff
                    rcha = 1
                    sq = sq + 1
                End If
            End If
            cha(sq).count = Len(cha(sq).cha)
            otex1 = otex1 & ff & tnl
        Loop
        FileClose(1)
        Dim qqq As Integer                              '設定-中
        qqq = sq - 1
        Dim bn, en As Integer
        bn = 1
        en = tempn(0)
        Dim chaend As Integer
        Dim r2net As String
        Dim ts7, r1net As String
        Dim fmks1, fmks2, fmks3, fmks As String
        Dim leng As Integer
        fmks1 = ""
        fmks2 = ""
        fmks3 = ""

        For ibb = bn To en
            ts1net(nets1, tempn(ibb))        'temp-->nets1
            ' nets1(1) holds the number of entries, converted to a number here, so the entries sit
            ' at 2 through count + 1.
            For ib As Integer = 2 To nets1(1) + 1
                otex = ""
                r3net = ""
                leng = Len(nets1(ib))
                leng = leng + 1
                ' The loop runs one position past the end; Mid returns "" there, so nothing is
                ' added. For a single-dot entry such as "U1.5", r3net ends as "U1" and otex as
                ' "5", and "DB0.U92.22" gives "DB0.U92" and "22".
                For is1 As Integer = 1 To leng
                    r2net = Mid(nets1(ib), is1, 1)
                    If r2net = "." Then
                        r3net = Mid(nets1(ib), 1, is1 - 1)
                        otex = ""
                    Else
                        otex = otex & r2net
                    End If
                Next
                ' aout keeps the text after the last dot and r1net the text before it. An entry
                ' with no dot gives an empty r1net.
                aout = otex
                r1net = r3net

                For i = 0 To qqq
                    fmks1 = ""
                    fmks2 = ""
                    fmks3 = ""
                    ' The rules apply exactly as in barcha, but only to the text before the dot,
                    ' so a first or last replacement acts on that part's own ends.
                    leng = Len(r1net)     'Len(target)
                    'fmks1---はじめ
                    'fmks2---中
                    'fmks3---終わり
                    If cha(i).count > 1 Then
                        fmks1 = r1net.Replace(cha(i).cha, cha(i).first)
                    Else
                        If leng > 2 Then
                            fmks1 = Mid(r1net, 1, 1)
                            fmks2 = Mid(r1net, 2, leng - 2)
                            fmks3 = Mid(r1net, leng, 1)
                            fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                            fmks2 = fmks2.Replace(cha(i).cha, cha(i).center)
                            fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                        ElseIf leng > 1 Then
                            fmks1 = Mid(r1net, 1, 1)
                            fmks3 = Mid(r1net, leng, 1)
                            fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                            fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                        ElseIf leng = 1 Then
                            fmks1 = Mid(r1net, 1, 1)
                            fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                        End If
                    End If
                    r1net = fmks1 + fmks2 + fmks3

                    leng = Len(r1net)
                    ' An emptied prefix jumps past every remaining entry of this record. Entries
                    ' already rewritten keep their new values in nets1 and are still written out
                    ' at aa6.
                    If leng = 0 Then
                        If chaend = 0 Then
                            MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                            chaend = 1
                        End If
                        GoTo aa6
                    End If
                Next
                otex = ""

                ts7 = r1net
                r1net = ""                  '前の出力を消去する

                leng = Len(ts7)
                ' When no complete rule exists, the loop above never runs, so an entry with no dot
                ' arrives here empty and also ends work on its record.
                If leng = 0 Then
                    If chaend = 0 Then
                        MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                        chaend = 1
                    End If
                    GoTo aa6
                Else
                    For i = 1 To leng
                        fmks = Mid(ts7, i, 1)
                        If fmks <> " " Then
                            otex = otex & fmks
                        End If
                    Next
                    If otex = "" Then
                        If chaend = 0 Then
                            MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                            chaend = 1
                        End If
                        GoTo aa6
                    Else
                        ' Rejoins the rewritten prefix with the untouched suffix. For example,
                        ' with search "U" and first "IC", "U1.5" has prefix "U1", which becomes
                        ' "IC1", giving "IC1.5".
                        r1net = ts7 & "." & aout
                        If nets1(ib) <> r1net Then
                            chaerr1 = chaerr1 & "  " & nets1(ib) & "  --->  " & r1net & tnl
                        End If
                        nets1(ib) = r1net
                    End If
                End If
            Next
' Also the target of the early exits above. ntsout rebuilds the record from nets1, including any
' entries changed before the exit.
aa6:
            otex = ""
            ntsout(nets1, otex)
            tempn(ibb) = otex          '変換し結果をtempに戻す
        Next

        If chaerr1 = "" Then
            chaerr1 = "　置換えた文字は有りません。" & tnl
        End If
        chalog = chalog & tnl & chaerr1
        Array.Clear(nets1, 0, nets1.Length)
        Array.Clear(cha, 0, cha.Length)

    End Sub

    ''' <summary>
    ''' Counterpart of barref driven by the PCHANGE block. The rules rewrite the text after the last
    ''' dot of each entry, and the text before the dot is kept.
    ''' </summary>
    Sub barpin(ByRef chalog As String, ByRef tempn() As String)
        Dim otex1 As String = ""
        Dim chaerr1 As String
        chaerr1 = ""
        Dim nets1() As String = New String(50000) {}
        Dim tnl, tnlk As String
        tnl = vbCrLf
        tnlk = vbLf
        Dim filename As String

        Dim cha() As CSet = New CSet(100) {}      '文字の設定

        Dim sq As Integer
        Dim otex, aout As String
        Dim r3net As String = ""
        otex = ""
        aout = ""
        filename = My.Forms.Fmain.TextBox9.Text
        If System.IO.File.Exists(filename) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If
        FileOpen(1, filename, OpenMode.Input)
        sq = 0
        Dim ff As String
        Dim rcha As Integer
        rcha = 0
        ' Same four-line rule reader, keyed on the PCHANGE markers.
        Do Until EOF(1)
            ff = LineInput(1)

            If ff = "PCHANGE START:" Then
                rcha = 1
            ElseIf ff = "PCHANGE END:" Then
                Exit Do
            Else
                If rcha = 1 Then
                    cha(sq).cha = ff
                    rcha = 2
                ElseIf rcha = 2 Then
                    cha(sq).first = ff
                    rcha = 3
                ElseIf rcha = 3 Then
                    cha(sq).center = ff
                    rcha = 4
                ElseIf rcha = 4 Then
                    cha(sq).last = ff
                    rcha = 1
                    sq = sq + 1
                End If
            End If
            cha(sq).count = Len(cha(sq).cha)
            otex1 = otex1 & ff & tnl
        Loop
        FileClose(1)
        Dim qqq As Integer                              '設定-中
        qqq = sq - 1
        Dim bn, en As Integer
        bn = 1
        en = tempn(0)
        Dim chaend As Integer
        Dim r2net As String
        Dim ts7, r1net As String
        Dim fmks1, fmks2, fmks3, fmks As String
        Dim leng As Integer
        fmks1 = ""
        fmks2 = ""
        fmks3 = ""

        For ibb = bn To en
            ts1net(nets1, tempn(ibb))        'temp-->nets1
            For ib As Integer = 2 To nets1(1) + 1
                otex = ""
                r3net = ""
                leng = Len(nets1(ib))
                leng = leng + 1
                For is1 As Integer = 1 To leng
                    r2net = Mid(nets1(ib), is1, 1)
                    If r2net = "." Then
                        r3net = Mid(nets1(ib), 1, is1 - 1)
                        otex = ""
                    Else
                        otex = otex & r2net
                    End If
                Next
                aout = otex
                ' The rules act on the suffix. An entry ending in a dot gives an empty suffix,
                ' which empties under any rule path and ends the record early.
                r1net = aout

                For i = 0 To qqq
                    fmks1 = ""
                    fmks2 = ""
                    fmks3 = ""
                    ' The first, middle and last positions are those of the suffix alone. For
                    ' example, in "U1.-5" the "-" is the suffix's first character.
                    leng = Len(r1net)     'Len(target)
                    'fmks1---はじめ
                    'fmks2---中
                    'fmks3---終わり
                    If cha(i).count > 1 Then
                        fmks1 = r1net.Replace(cha(i).cha, cha(i).first)
                    Else
                        If leng > 2 Then
                            fmks1 = Mid(r1net, 1, 1)
                            fmks2 = Mid(r1net, 2, leng - 2)
                            fmks3 = Mid(r1net, leng, 1)
                            fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                            fmks2 = fmks2.Replace(cha(i).cha, cha(i).center)
                            fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                        ElseIf leng > 1 Then
                            fmks1 = Mid(r1net, 1, 1)
                            fmks3 = Mid(r1net, leng, 1)
                            fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                            fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                        ElseIf leng = 1 Then
                            fmks1 = Mid(r1net, 1, 1)
                            fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                        End If
                    End If
                    r1net = fmks1 + fmks2 + fmks3

                    leng = Len(r1net)
                    If leng = 0 Then
                        If chaend = 0 Then
                            MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                            chaend = 1
                        End If
                        GoTo aa6
                    End If
                Next
                otex = ""

                ts7 = r1net
                r1net = ""                  '前の出力を消去する
                otex = ""

                leng = Len(ts7)
                If leng = 0 Then
                    If chaend = 0 Then
                        MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                        chaend = 1
                    End If
                    GoTo aa6
                Else
                    For i = 1 To leng
                        fmks = Mid(ts7, i, 1)
                        If fmks <> " " Then
                            otex = otex & fmks
                        End If
                    Next
                    If otex = "" Then
                        If chaend = 0 Then
                            MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                            chaend = 1
                        End If
                        GoTo aa6
                    Else
                        ' Rejoins the untouched prefix with the rewritten suffix. With search "-"
                        ' and first "", the suffix "-5" becomes "5", so "U1.-5" is rewritten to
                        ' "U1.5".
                        r1net = r3net & "." & ts7
                        If nets1(ib) <> r1net Then
                            chaerr1 = chaerr1 & "  " & nets1(ib) & "  --->  " & r1net & tnl
                        End If
                        nets1(ib) = r1net
                    End If
                End If
            Next
' The record is rebuilt from nets1 whether the entry loop finished or left early.
aa6:
            otex = ""
            ntsout(nets1, otex)
            tempn(ibb) = otex          '変換し結果をtempに戻す
        Next

        If chaerr1 = "" Then
            chaerr1 = "　置換えた文字は有りません。" & tnl
        End If
        chalog = chalog & tnl & chaerr1
        Array.Clear(nets1, 0, nets1.Length)
        Array.Clear(cha, 0, cha.Length)

    End Sub
    ''' <summary>
    ''' Same whole-field rule loop as barcha, but driven by the PNCHANGE block and applied to
    ''' element 1 of records that pts1in parses from tempp. Each record is rebuilt with ptsout.
    ''' </summary>
    Sub barPNcha(ByRef chalog As String, ByRef tempp() As String)              '文字置換え  DRC nets部分---->共通部分実行
        Dim otex1 As String = ""
        Dim chaerr1 As String
        chaerr1 = ""
        Dim nets1() As String = New String(50000) {}
        Dim tnl, tnlk As String
        tnl = vbCrLf
        tnlk = vbLf
        Dim filename As String

        Dim cha() As CSet = New CSet(100) {}      '文字の設定

        Dim sq As Integer
        Dim leng As Integer
        Dim r1net As String
        Dim rcha As Integer
        rcha = 0
        filename = My.Forms.Fmain.TextBox9.Text
        If System.IO.File.Exists(filename) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If
        FileOpen(1, filename, OpenMode.Input)
        sq = 0
        Dim fff As String
        Do Until EOF(1)
            fff = LineInput(1)

            ' Only the PNCHANGE block is loaded. Groups in the other blocks of the same file are
            ' skipped because rcha stays 0 until this marker.
            If fff = "PNCHANGE START:" Then
                rcha = 1
            ElseIf fff = "PNCHANGE END:" Then
                Exit Do
            Else
                If rcha = 1 Then
                    cha(sq).cha = fff
                    rcha = 2
                ElseIf rcha = 2 Then
                    cha(sq).first = fff
                    rcha = 3
                ElseIf rcha = 3 Then
                    cha(sq).center = fff
                    rcha = 4
                ElseIf rcha = 4 Then
                    cha(sq).last = fff
                    rcha = 1
                    sq = sq + 1
                End If
            End If
            cha(sq).count = Len(cha(sq).cha)
            otex1 = otex1 & fff & tnl
        Loop
        FileClose(1)
        Dim qqq As Integer                              '設定-中
        qqq = sq - 1
        Dim bn, en As Integer
        bn = 1
        ' tempp(0) holds the record count as text, and records sit at 1 through that count.
        en = tempp(0)
        Dim fmks1, fmks2, fmks, fmks3 As String
        fmks1 = ""
        fmks2 = ""
        fmks3 = ""
        Dim chaend As Integer
        For ibb = bn To en
            pts1in(nets1, tempp(ibb))        'temp-->nets1
            ' Element 1 of the pts1in layout is the field rewritten here, and it is the value
            ' compared against when logging.
            r1net = nets1(1)
            For i = 0 To qqq
                fmks1 = ""
                fmks2 = ""
                fmks3 = ""
                leng = Len(r1net)
                'fmks1---はじめ
                'fmks2---中
                'fmks3---終わり
                If cha(i).count > 1 Then
                    fmks1 = r1net.Replace(cha(i).cha, cha(i).first)
                Else
                    If leng > 2 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks2 = Mid(r1net, 2, leng - 2)
                        fmks3 = Mid(r1net, leng, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                        fmks2 = fmks2.Replace(cha(i).cha, cha(i).center)
                        fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                    ElseIf leng > 1 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks3 = Mid(r1net, leng, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                        fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                    ElseIf leng = 1 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                    End If
                End If
                r1net = fmks1 + fmks2 + fmks3

                leng = Len(r1net)
                ' An empty result leaves nets1(1) unchanged and jumps to the rebuild, with the
                ' warning shown at most once per call.
                If leng = 0 Then
                    If chaend = 0 Then
                        MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                        chaend = 1
                    End If
                    GoTo aa6
                End If
            Next
            otex1 = ""                  '前の出力を消去する

            leng = Len(r1net)
            If leng = 0 Then
                If chaend = 0 Then
                    MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                    chaend = 1
                End If
            Else
                For i = 1 To leng
                    fmks = Mid(r1net, i, 1)
                    If fmks <> " " Then
                        otex1 = otex1 & fmks
                    End If
                Next
                ' A field of only ASCII spaces is refused, while a field with content is stored
                ' with its spaces intact.
                If otex1 = "" Then
                    If chaend = 0 Then
                        MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                        chaend = 1
                    End If
                Else
                    If nets1(1) <> r1net Then
                        chaerr1 = chaerr1 & "  " & nets1(1) & "  --->  " & r1net & tnl
                    End If
                    nets1(1) = r1net
                End If
            End If
' ptsout rebuilds the record text from nets1, and that text replaces the caller's entry in tempp.
aa6:
            otex1 = ""
            ptsout(nets1, otex1)
            tempp(ibb) = otex1          '変換し結果をtempに戻す
        Next

        If chaerr1 = "" Then
            chaerr1 = "　置換えた文字は有りません。" & tnl
        End If
        chalog = chalog & tnl & chaerr1
        Array.Clear(nets1, 0, nets1.Length)
        Array.Clear(cha, 0, cha.Length)

    End Sub
    ''' <summary>
    ''' Reads the same RCHANGE block that barref uses, but applies it to the whole of element 2 of
    ''' records parsed by pts1in instead of to a dotted prefix. Editing that block therefore changes
    ''' the results of both routines.
    ''' </summary>
    Sub barPRcha(ByRef chalog As String, ByRef tempp() As String)              '文字置換え  DRC nets部分---->共通部分実行
        Dim otex1 As String = ""
        Dim chaerr1 As String
        chaerr1 = ""
        Dim nets1() As String = New String(50000) {}
        Dim tnl, tnlk As String
        tnl = vbCrLf
        tnlk = vbLf
        Dim filename As String

        Dim cha() As CSet = New CSet(100) {}      '文字の設定

        Dim sq As Integer
        Dim leng As Integer
        Dim r1net As String
        Dim rcha As Integer
        rcha = 0
        filename = My.Forms.Fmain.TextBox9.Text
        If System.IO.File.Exists(filename) = False Then
            MsgBox("ネット名設定ファイルがありません。")
            Exit Sub
        End If
        FileOpen(1, filename, OpenMode.Input)
        sq = 0
        Dim fff As String
        Do Until EOF(1)
            fff = LineInput(1)

            ' These marker lines are shared with barref, so both routines load the same rule list.
            If fff = "RCHANGE START:" Then
                rcha = 1
            ElseIf fff = "RCHANGE END:" Then
                Exit Do
            Else
                If rcha = 1 Then
                    cha(sq).cha = fff
                    rcha = 2
                ElseIf rcha = 2 Then
                    cha(sq).first = fff
                    rcha = 3
                ElseIf rcha = 3 Then
                    cha(sq).center = fff
                    rcha = 4
                ElseIf rcha = 4 Then
                    cha(sq).last = fff
                    rcha = 1
                    sq = sq + 1
                End If
            End If
            cha(sq).count = Len(cha(sq).cha)
            otex1 = otex1 & fff & tnl
        Loop
        FileClose(1)
        Dim qqq As Integer                              '設定-中
        qqq = sq - 1
        Dim bn, en As Integer
        bn = 1
        en = tempp(0)
        Dim fmks1, fmks2, fmks, fmks3 As String
        fmks1 = ""
        fmks2 = ""
        fmks3 = ""
        Dim chaend As Integer
        For ibb = bn To en
            pts1in(nets1, tempp(ibb))        'temp-->nets1
            ' Element 2 of the pts1in layout is rewritten as one string. A single-character rule's
            ' first and last positions are therefore the ends of the whole field.
            r1net = nets1(2)
            For i = 0 To qqq
                fmks1 = ""
                fmks2 = ""
                fmks3 = ""
                leng = Len(r1net)
                'fmks1---はじめ
                'fmks2---中
                'fmks3---終わり
                If cha(i).count > 1 Then
                    fmks1 = r1net.Replace(cha(i).cha, cha(i).first)
                Else
                    If leng > 2 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks2 = Mid(r1net, 2, leng - 2)
                        fmks3 = Mid(r1net, leng, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                        fmks2 = fmks2.Replace(cha(i).cha, cha(i).center)
                        fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                    ElseIf leng > 1 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks3 = Mid(r1net, leng, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                        fmks3 = fmks3.Replace(cha(i).cha, cha(i).last)
                    ElseIf leng = 1 Then
                        fmks1 = Mid(r1net, 1, 1)
                        fmks1 = fmks1.Replace(cha(i).cha, cha(i).first)
                    End If
                End If
                r1net = fmks1 + fmks2 + fmks3

                leng = Len(r1net)
                ' An emptied field abandons the record at aa6, leaving nets1(2) as parsed.
                If leng = 0 Then
                    If chaend = 0 Then
                        MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                        chaend = 1
                    End If
                    GoTo aa6
                End If
            Next
            otex1 = ""                  '前の出力を消去する

            leng = Len(r1net)
            If leng = 0 Then
                If chaend = 0 Then
                    MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                    chaend = 1
                End If
            Else
                For i = 1 To leng
                    fmks = Mid(r1net, i, 1)
                    If fmks <> " " Then
                        otex1 = otex1 & fmks
                    End If
                Next
                If otex1 = "" Then
                    If chaend = 0 Then
                        MsgBox("文字置換え機能により文字が無くなったか、もしくは最初から情報が無い可能性があります。文字置換え処理を行っていない可能性があります。")
                        chaend = 1
                    End If
                Else
                    ' Changed fields are logged as old ---> new, and nets1(2) takes the new value,
                    ' spaces included.
                    If nets1(2) <> r1net Then
                        chaerr1 = chaerr1 & "  " & nets1(2) & "  --->  " & r1net & tnl
                    End If
                    nets1(2) = r1net
                End If
            End If
' Every record is rebuilt through ptsout and written back into tempp, changed or not.
aa6:
            otex1 = ""
            ptsout(nets1, otex1)
            tempp(ibb) = otex1          '変換し結果をtempに戻す
        Next

        If chaerr1 = "" Then
            chaerr1 = "　置換えた文字は有りません。" & tnl
        End If
        chalog = chalog & tnl & chaerr1
        Array.Clear(nets1, 0, nets1.Length)
        Array.Clear(cha, 0, cha.Length)

    End Sub
End Module
End Namespace
