' Reads a schematic text file one character at a time and builds two string tables. tempp gets one
' formatted entry per part pin from the DEFINITION block, and tempn gets one formatted entry per
' net from the blocks that follow it. One integer state, kk, drives the parse: 0 until a $CCF or
' $ECF header, 1 between blocks, 2 and 3 inside DEFINITION (31 and 32 for pin ranges), 10 after
' it, 11 to 14 inside a net block and 99 inside a SYMBOL block. Text builds up in lnbf, and most
' tests compare it with the text gathered before the current character, so a character that
' matches a branch is not added. Net names found in GROUND and POWER blocks are passed to
' mnettool.PowerIn once the file has been read.
Namespace MELVARIX_CHANGE_EX
Module mncr5in
    ''' <summary>
    ''' tempp and tempn hold their entry count in slot 0 and their entries from slot 1. When
    ''' partsout is 1 the routine returns as soon as DEFINITION closes, so only tempp is filled.
    ''' revprt 1 makes pin entries use ptsoutr.
    ''' </summary>
    Public Sub ncr5in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim Line1 As String         '１行
        Dim lnbf As String          '部品定義のバッファー領域
        Dim cm2 As String           '２文字読み込み用
        Dim cm1 As String           '2文字読み込み用
        Dim flength As Integer
        Dim com As Object           '文字位置
        ' The slot layout is shared with ptsout and ntsout. For a pin, slots 1 and 3 hold the part
        ' name and slot 2 holds the pin. For a net, slot 0 holds the net name, slot 1 the
        ' connection count and slots 2 onward the connections.
        Dim myname(50000) As String '部品情報の各部分
        Dim CRLF As String          'CRLF
        Dim chr As String
        ' kk is never assigned before the loop, so it starts at Integer's default 0, the state
        ' that waits for the header.
        Dim kk As Integer           '部品情報とピンの状況のコード
        Dim j As Integer            'コロンの数
        ' grdp and pwrp are filled from index 1, because gndp and powp are set to 1 when such a
        ' block opens and 0 means no such block is open.
        Dim grdp(500) As String     'GND符号情報
        Dim pwrp(500) As String     'POWER符号情報
        Dim p As Integer            '符号情報数
        Dim q As Integer            '符号情報数
        Dim m As Integer            'ベクトル情報のループ
        Dim fromt As Integer        'ベクトル情報の開始番号
        Dim toptt As Integer        'ベクトル情報の終了番号
        Dim w As Integer            '部品情報の添え字
        Dim msub As Integer         'ソフトコメント中
        Dim oldname As Integer      '旧符号名
        Dim gndp As Integer         'GND判定用
        Dim powp As Integer         'POWER判定用
        ' Holds the name prefix in front of "<" while a pin range is expanded.
        Dim rvstate As String = ""  '1段前の符号状態

        gndp = 0            'GND判定用
        powp = 0            'POWER判定用

        '----------------------------------------------------------------------
        'begin ３．符号情報、部品情報テーブル作成処理
        '----------------------------------------------------------------------


        'リターンの形を決める
        CRLF = vbCrLf

        ' checknet stays "bad" unless a header line is met, and the end of the routine stops early
        ' when it is still "bad".
        checknet = "bad"

        '回路図データファイルOPEN
        FileOpen(1, fname, OpenMode.Input)

        '*****初期化
        q = 0
        j = 0                           'コロン数
        lnbf = ""
        ' p starts at 1 because tempp(0) is kept for the pin count.
        p = 1                           '符号配列用添え字
        msub = 0

        '*****ソフトコメント(*/*~*/*)を構文解析しない。
        Do Until EOF(1)

            cm1 = ""
            cm2 = ""

            Line1 = LineInput(1)
            Line1 = UCase(Line1)

            ' Uppercasing and removing spaces and tabs lets keyword tests such as "DEFINITION{"
            ' match regardless of case or spacing.
            Line1 = Line1.Replace(" ", "")
            Line1 = Line1.Replace(ControlChars.Tab, "")

            flength = Len(Line1)
            flength = flength + 1

            ' Lines shorter than two characters leave cm1 and cm2 empty, so they never open or
            ' close a soft comment.
            If flength > 2 Then

                cm1 = Mid(Line1, 1, 2)              '/*
                cm2 = Mid(Line1, flength - 2, 2)    '*/

            End If

            If cm1 = "/*" And cm2 = "*/" Then
            Else
                If cm1 = "/*" Then
                    msub = 1
                Else
                    If cm2 = "*/" Then
                        msub = 0
                    Else
                        If msub = 1 Then
                            GoTo jumplabl1      'ソフトコメントならば、ループの先頭へ
                        Else

                            For com = 1 To flength


                                chr = Mid(Line1, com, 1)            '１文字読込み

                                ' Pin references inside a net are rewritten: in "U1(3)", "("
                                ' becomes "." and falls through to be appended, and ")" becomes ""
                                ' and is dropped, giving "U1.3".
                                If kk = 12 And chr = "(" Then
                                    chr = "."
                                    kk = 13
                                ElseIf kk = 13 And chr = ")" Then
                                    chr = ""
                                    kk = 14
                                End If

                                '回路情報にきたら、回路情報読み込みへ
                                If (kk = 0 Or kk = 100) And (lnbf = "$CCF" Or lnbf = "$CCF{" Or lnbf = "$ECF{") Then              '回路情報にきたら

                                    checknet = "good"                   '回路情報処理=good

                                    lnbf = ""
                                    kk = 1                          '部品情報、符号情報にもどる

                                    '***1行の部品情報の処理　ネット情報
                                ElseIf (kk = 1 Or kk = 11) And lnbf = "DEFINITION{" Then       '部品情報にきたら

                                    lnbf = ""
                                    kk = 2             'kk=2 ここは部品情報開始前          '部品情報に入る。

                                ElseIf kk = 2 And chr = ":" And lnbf <> "" Then     ':に来たら

                                    '部品情報のライン名の格納

                                    myname(1) = lnbf
                                    ' A non-empty myname(1) also acts as the "inside a part" flag
                                    ' that the pin branches test.
                                    myname(3) = lnbf

                                    lnbf = ""
                                    kk = 3             'kk=3 ここは部品情報の部品名入れの際

                                ElseIf kk = 2 And lnbf = "}" Then

                                    lnbf = ""

                                    '部品情報　符号情報終了　符号配列の添え字、情報の数をtempp(0)に格納
                                    tempp(0) = CStr(p - 1)
                                    ' w restarts at 1 for tempn, whose slot 0 is written only
                                    ' after the whole file has been read.
                                    w = 1

                                    ' On this early return tempn stays untouched and
                                    ' mnettool.PowerIn is not called, but checknet is already
                                    ' "good".
                                    If partsout = 1 Then
                                        FileClose(1)                '回路図データファイルをCLOSE
                                        Exit Sub
                                    End If

                                    kk = 10

                                    '***部品情報の内容

                                ElseIf kk = 3 And chr = "," And myname(1) <> "" And lnbf = "" Then

                                    ' An empty item before a comma is reported, and the part stays
                                    ' open for its remaining pins.
                                    MsgBox("部品情報の" + myname(1) + "に不要なカンマがあります。")

                                    '部品名のの格納
                                    myname(2) = ""

                                    lnbf = ""

                                ElseIf kk = 3 And chr = "," And lnbf <> "" And myname(1) <> "" Then

                                    'ピン名を格納
                                    myname(2) = lnbf
                                    Call ptsout(myname, lnbf)
                                    If revprt = 1 Then
                                        Call ptsoutr(myname, lnbf)
                                    Else
                                        Call ptsout(myname, lnbf)
                                    End If

                                    ' Each pin entry takes the next tempp slot, and p - 1 becomes
                                    ' the count written to tempp(0) when DEFINITION closes.
                                    tempp(p) = lnbf

                                    p = p + 1

                                    myname(2) = ""                  '部品名のピン部分のクリア
                                    lnbf = ""

                                    '***ベクトル情報の開始　<

                                ElseIf kk = 3 And chr = "<" And lnbf <> "" And myname(1) <> "" Then
                                    ' Range syntax: "D<0-3>" gives prefix "D", start 0 and end 3,
                                    ' so pins D0, D1, D2 and D3 are each formatted and stored like
                                    ' a single pin.
                                    rvstate = lnbf              'rvstate　<-->　の左側を格納
                                    lnbf = ""
                                    kk = 31                     'kk=31

                                    '***ベクトル情報の区切り -
                                ElseIf kk = 31 And chr = "-" And rvstate <> "" And myname(1) <> "" Then

                                    fromt = lnbf
                                    lnbf = ""

                                    '***ベクトル情報の終了 >
                                ElseIf kk = 31 And chr = ">" And rvstate <> "" And myname(1) <> "" Then
                                    toptt = lnbf                    'toptt <-->　の右側を格納
                                    lnbf = ""

                                    ' If the start is above the end, the range adds no pins.
                                    For m = fromt To toptt
                                        myname(2) = rvstate + CStr(m)

                                        Call ptsout(myname, lnbf)

                                        'つなぐ指定　なつぐ　を反映
                                        If revprt = 1 Then
                                            Call ptsoutr(myname, lnbf)
                                        Else
                                            Call ptsout(myname, lnbf)
                                        End If


                                        tempp(p) = lnbf

                                        p = p + 1

                                        myname(2) = ""                  '部品名のピン部分のクリア
                                        lnbf = ""


                                    Next

                                    ' State 32 waits for "," to read more pins, or ";" to end the
                                    ' part.
                                    kk = 32


                                ElseIf kk = 32 And chr = "," Then

                                    kk = 3

                                    ' A ';' straight after the range closes the part.
                                ElseIf kk = 32 And chr = ";" Then

                                    myname(1) = ""
                                    myname(3) = ""

                                    kk = 2

                                    '***1行の部品情報の処理　ネット情報終了
                                ElseIf kk = 3 And chr = ";" And lnbf = "" And myname(1) <> "" Then

                                    ' An empty item before ";" shows the same message, and the
                                    ' part is closed without adding a pin.
                                    MsgBox("部品情報の" + myname(1) + "に不要なカンマがあります。")

                                    '***符号情報の終了
                                    myname(2) = ""

                                    myname(1) = ""
                                    myname(3) = ""

                                    lnbf = ""

                                    kk = 2

                                ElseIf kk = 3 And chr = ";" And lnbf <> "" And myname(1) <> "" Then

                                    'ピン名を格納
                                    myname(2) = lnbf

                                    ' The last pin before ";" is stored, then the part name is
                                    ' cleared and the parser returns to state 2 to wait for the
                                    ' next part.
                                    Call ptsout(myname, lnbf)
                                    If revprt = 1 Then
                                        Call ptsoutr(myname, lnbf)
                                    Else
                                        Call ptsout(myname, lnbf)
                                    End If

                                    tempp(p) = lnbf

                                    p = p + 1

                                    myname(2) = ""                  '部品名のピン部分のクリア
                                    myname(1) = ""
                                    myname(3) = ""

                                    lnbf = ""

                                    '部品情報のループに戻る

                                    kk = 2


                                    'ワンストロークネット用
                                ElseIf lnbf = "ONE_STROKE_NET{" Then

                                    ' This match is tested in every state, so a ONE_STROKE_NET
                                    ' block opens a net block even when it appears before the
                                    ' header.
                                    kk = 11

                                    '添え字を戻す
                                    q = 2

                                    lnbf = ""

                                    gndp = 0
                                    powp = 0

                                    'シンボルだった場合、かつ多段な時　現在の状態をoldnameに退避
                                    '再び処理を復旧する。
                                ElseIf lnbf = "SYMBOL{" Then

                                    ' The current state is saved and the parser waits in state 99
                                    ' until "}". Only one level is kept, so a second SYMBOL{
                                    ' before the first closes overwrites oldname.
                                    oldname = kk
                                    kk = 99

                                    q = 2
                                    lnbf = ""

                                    gndp = 0
                                    powp = 0


                                ElseIf kk = 1 And Line1 = "{" Then

                                    ' A line holding only "{" in state 1 throws away any text
                                    ' gathered so far.
                                    kk = 1
                                    lnbf = ""

                                    '部品情報、符号情報に戻る

                                ElseIf chr = "{" And (kk = 1 Or kk = 10) And lnbf = "GROUND" Then

                                    ' w is forced to at least 1 so net entries start at tempn(1)
                                    ' even when no DEFINITION block came first.
                                    If w = 0 Then w = 1

                                    q = 2

                                    lnbf = ""

                                    kk = 11

                                    ' gndp = 1 marks a ground block and is also the index of the
                                    ' next grdp slot.
                                    gndp = 1
                                    powp = 0

                                    '部品情報に入る

                                ElseIf chr = "{" And (kk = 1 Or kk = 10) And lnbf = "POWER" Then

                                    If w = 0 Then w = 1

                                    q = 2

                                    lnbf = ""

                                    kk = 11

                                    gndp = 0
                                    powp = 1


                                ElseIf chr = "{" And (kk = 1 Or kk = 10) And lnbf <> "DEFINITION" Then

                                    ' Any other name followed by "{" opens a plain net block,
                                    ' whose names are not recorded as ground or power.
                                    If w = 0 Then w = 1

                                    q = 2

                                    lnbf = ""

                                    kk = 11

                                    gndp = 0
                                    powp = 0


                                ElseIf lnbf = "{" Then

                                    lnbf = ""

                                    kk = 11

                                    '終了時　符号情報に戻す。
                                ElseIf kk = 99 And chr = "}" Then

                                    kk = oldname
                                    q = 2

                                    lnbf = ""

                                    '部品情報　情報と情報の間の文字(: ; :) 条件文
                                ElseIf kk = 11 And chr = ";" Then

                                    ' Inside a net block a ";" with no pending connection list is
                                    ' discarded.
                                    chr = ""

                                ElseIf kk = 11 And chr = ":" Then

                                    '部品情報のピン名等格納
                                    myname(0) = lnbf

                                    ' Net names are saved only while a GROUND or POWER block is
                                    ' open, each in the next free slot.
                                    If gndp <> 0 Then                               'GND情報

                                        grdp(gndp) = lnbf
                                        gndp = gndp + 1

                                    ElseIf powp <> 0 Then                           'POWER情報

                                        pwrp(powp) = lnbf
                                        powp = powp + 1

                                    End If

                                    lnbf = ""

                                    kk = 12

                                ElseIf kk = 14 And chr = "," Then

                                    ' Connections fill myname from slot 2, q pointing at the next
                                    ' free slot.
                                    myname(q) = lnbf
                                    q = q + 1
                                    lnbf = ""

                                    kk = 12

                                    '部品情報→符号情報へ
                                ElseIf kk = 14 And chr = ";" Then

                                    myname(q) = lnbf

                                    ' For "N1:U1(3),R2(1);", myname(0) is "N1", myname(2) is
                                    ' "U1.3" and myname(3) is "R2.1", so q is 3 and myname(1) is
                                    ' "2".
                                    myname(1) = CStr(q - 1)

                                    lnbf = ""

                                    Call ntsout(myname, lnbf)
                                    tempn(w) = lnbf
                                    w = w + 1

                                    lnbf = ""

                                    ' q goes back to 2 so the next net in the block fills its
                                    ' connections from slot 2 again.
                                    q = 2

                                    kk = 11

                                    '条件文の終了
                                ElseIf kk = 11 And Line1 = "}" Then

                                    ' The net block closes only when "}" stands alone on its line;
                                    ' the parser then returns to state 1.
                                    lnbf = ""

                                    kk = 1

                                ElseIf chr <> vbCr And _
                                       chr <> vbLf And _
                                       chr <> " " And _
                                       chr <> "" And _
                                       chr <> ControlChars.Tab Then

                                    ' Whitespace and the "" from the extra end-of-line pass are
                                    ' never added to lnbf.
                                    lnbf = lnbf + chr

                                End If
                                '----------------------------------------------------------------------
                                'end ３．符号情報、部品情報テーブル作成処理
                                '----------------------------------------------------------------------
                            Next com
                        End If
                    End If
                End If
            End If
jumplabl1:
        Loop

        '*****ワークファイルクローズ
        FileClose(1)

        'END 3番目の作業　符号情報と部品情報処理----------------------------------------------------------

        mnettool.PowerIn(pwrp, grdp)

        ' Without a header Form4 is hidden and tempn(0) is left unset.
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)                        'ファイルクローズ
            Exit Sub
        Else
            ' w - 1 is the number of net entries written to tempn.
            tempn(0) = CStr(w - 1)              '符号情報の添え字、情報の数    w-1
            w = 1
        End If

        '符号変数配列クリア
        Array.Clear(myname, 0, myname.Length)


    End Sub

End Module
End Namespace
