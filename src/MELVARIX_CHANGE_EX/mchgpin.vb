' Rewrites pin names inside netlist lines held in a string array whose element 0 is the line
' count. Each routine splits a line with ts1net, walks its pins from index 2, and rebuilds the
' line in place as "name; count: pin, pin, ". chgpin renames pins from a banded table.
' ChangePinRead loads a space-separated change file that ChangePinWright then matches against each
' pin.
Namespace MELVARIX_CHANGE_EX
Module mchgpin

    Public Sub chgpin(ByRef tempn() As String, ByRef ref() As String, ByRef nref() As String)

        Dim buf As String            'バッファー
        Dim crlf As String           '改行
        Dim p, s, Lf, Lg, j, i As Integer  ' 汎用ループカウンター

        Dim max_l(50000) As String   ' 途中行保持バッファー

        Dim kigo As String           '１文字
        Dim mae As String               '自作RefNの前なる文字列
        Dim ushiro As String            'Refのナンバー
        Dim temp As String

        'String クリア
        buf = ""
        mae = ""
        ushiro = ""

        crlf = vbCrLf

        'RENZOKU ホトベーションましん　チャンジミー
        For p = 1 To CInt(tempn(0))

            Call ts1net(max_l, tempn(p))
            buf = max_l(0) + "; " + max_l(1) + ": "
            ' ラインの数だけ繰り返し

            For j = 2 To (max_l(1) + 1)

                mae = ""
                ushiro = ""
                'ピン名読み込み
                s = Len(max_l(j))
                ' With s = Len+1, the Mid$ length s-i-1 below equals the count of characters after
                ' the dot; e.g. "R12.1" gives s 6 and the dot at i 4, so temp is "1".
                s = s + 1

                ''使用されているピン名のチェック
                For i = 1 To s
                    kigo = Mid$(max_l(j), i, 1)
                    Select Case kigo
                        ' Only capital letters before the dot form mae, so "R12" yields the prefix
                        ' "R".
                        Case "A" To "Z"
                            mae = mae + kigo

                        Case "."
                            temp = Mid$(max_l(j), i + 1, s - i - 1)
                            'ネットの使用されているピンをチェック
                            For Lf = 0 To 9
                                ' ref is read in three bands: slots 0–9 hold part-letter prefixes,
                                ' 10–19 the old pin for the same slot, and 20–29 its replacement.
                                If mae = ref(Lf) Then
                                    '使用されているピン名をチェック
                                    For Lg = 0 To 30
                                        ' If nref(0..30) lists the whole part name before the dot,
                                        ' the pin is left unchanged.
                                        If (nref(Lg) = Mid$(max_l(j), 1, i - 1)) Then
                                            GoTo pinjump1
                                        End If
                                    Next Lg
                                    If temp = ref(Lf + 10) Then
                                        ' Example: ref(0)="R", ref(10)="1" and ref(20)="2" turn
                                        ' "R12.1" into "R12.2".
                                        max_l(j) = Mid$(max_l(j), 1, i - 1) + "." + ref(Lf + 20)
                                    End If
                                End If
                            Next Lf
                            GoTo pinjump1
                        Case Else
                            ushiro = ushiro + kigo
                    End Select

                Next i
pinjump1:
                ' バッファに保存
                buf = buf + max_l(j) + ", "
            Next j
            'ライン保存
            tempn(p) = buf + crlf
        Next p

        '配列のクリア
        Array.Clear(max_l, 0, max_l.Length)

    End Sub
    ' 　変更ピンファイルの処理　デモ用
    Public Sub ChangePinRead(ByRef fname As String, ByRef ChangeFile() As String)

        FileOpen(1, fname, OpenMode.Input)  ' 開く

        Dim s As Integer
        Dim buf As String

        '  ファイルからエリアに読み込みます

        s = 1
        Do Until EOF(1)
            buf = LineInput(1)
            ' Reading stops at the first blank line. ChangeFile(0) then holds the number of lines
            ' stored from index 1.
            If buf = "" Then Exit Do

            ChangeFile(s) = buf
            s = s + 1
        Loop
        FileClose(1)
        s = s - 1
        ChangeFile(0) = CStr(s)
    End Sub

    Public Sub ChangePinWright(ByRef tempn() As String, ByRef ChangeFile() As String)

        Dim buf As String            'バッファー
        Dim crlf As String           '改行
        Dim p, s, Lf, j, Lh As Integer  ' 汎用ループカウンター

        Dim max_l(50000) As String   ' 途中行保持バッファー

        ' ここに
        Dim pot As String               'Refのナンバー
        Dim temp() As String

        'String クリア
        buf = ""

        crlf = vbCrLf

        'RENZOKU ホトベーションましん　チャンジミー
        For p = 1 To CInt(tempn(0))

            Call ts1net(max_l, tempn(p))
            buf = max_l(0) + "; " + max_l(1) + ": "
            ' ラインの数だけ繰り返し

            For j = 2 To (max_l(1) + 1)

                For s = 1 To CInt(ChangeFile(0))
                    ' Each entry is split on single spaces, and fields 1 to 3 serve as part, old
                    ' pin and new pin; the first match wins. For example, the entry "x U1 3 5"
                    ' turns pin "U1.3" into "U1.5".
                    temp = ChangeFile(s).Split(New Char() {" "c})
                    If max_l(j) = temp(1) + "." + temp(2) Then
                        max_l(j) = temp(1) + "." + temp(3)
                        GoTo pinjump2
                    End If
                Next s

pinjump2:
                ' バッファに保存
                buf = buf + max_l(j) + ", "
            Next j
            'ライン保存
            tempn(p) = buf + crlf
        Next p

        '配列のクリア
        Array.Clear(max_l, 0, max_l.Length)

    End Sub
End Module
End Namespace
