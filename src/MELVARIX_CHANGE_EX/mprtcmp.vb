' Compares two part lists by part number, appends a text report to cmpprt and adds one to errprti
' for each difference. Records are first copied from the count-prefixed lists into zero-based
' arrays, where the first empty entry ends each scan. Each part in list 1 is paired with the first
' unused part in list 2 that has the same field 2. If field 1 differs, the pair is reported, and
' both entries are then replaced by '-' so neither is paired again. Parts left unpaired in either
' list are reported under a heading for that list, and a message box appears when the report is
' not empty.
Namespace MELVARIX_CHANGE_EX
Module mprtcmp
    Sub prtcmp(ByRef cmpprt As String, _
               ByRef tempp1() As String, _
               ByRef tempp2() As String, ByRef errprti As Integer)
        '
        '入力①のみのパーツ、入力②のみのパーツ、パーツ名違いを比較結果に出力する。
        '
        '入力   cmpprt      比較結果ｵﾐｼｴ
        '       tempp1()    ﾊﾟｰﾂﾘｽﾄ1
        '       tempp2()    ﾊﾟｰﾂﾘｽﾄ2（比較対象）
        '
        '出力   cmpprt      比較結果
        '       errprti     相違の数
        '
        Dim ssout As String = ""                'ﾊﾟｰﾂﾘｽﾄ１
        Dim crlf As String = Chr(13) & Chr(10)  '改行
        Dim iw1 As Integer, iw2 As Integer      'index
        Dim intpts As Integer                   'ｵﾐｯﾄされた時のIndex,if分に使用
        Dim ptspa1(40000) As String               'ﾊﾟｰﾂﾘｽﾄ1を一時ｾｰﾌﾞしておく場所
        Dim ptspa2(40000) As String               'ﾊﾟｰﾂﾘｽﾄ2を一時ｾｰﾌﾞしておく場所
        Dim ptsnum1(30) As String               'IC_1005,30000J01，のようにｶﾝﾏで区切った前半
        Dim ptsnum2(30) As String               'IC_1005,30000J01，のようにｶﾝﾏで区切った前半
        '
        '   ●比較される時共通部分を消してセーブする場所に代入
        '
        intpts = 0
        ' Index 0 receives record 1, so the scans below stop at the first empty string; an empty
        ' record inside a list also ends the scan at that point.
        For iw3 As Double = 1 To tempp1(0)
            ptspa1(intpts) = tempp1(iw3)
            intpts = intpts + 1
        Next iw3
        intpts = 0
        For iw3 As Double = 1 To tempp2(0)
            ptspa2(intpts) = tempp2(iw3)
            intpts = intpts + 1
        Next iw3
        '
        '　パーツ番号をキーに比較し、パーツ名違いを出力
        '
        iw1 = 0
        Do While ptspa1(iw1) <> ""
            Call pts1in(ptsnum1, ptspa1(iw1))
            iw2 = 0
            Do While ptspa2(iw2) <> ""
                '-はスルー
                If ptspa2(iw2) = "-" Then
                Else
                    Call pts1in(ptsnum2, ptspa2(iw2)) '部品名をキーに比較
                    ' Example: R1 named 10K in list 1 and R1 named 4K7 in list 2 give one
                    ' name-difference block and raise errprti by 1; equal names give no output but
                    ' still mark both entries as paired.
                    If ptsnum1(2) = ptsnum2(2) Then    'パーツNo
                        If ptsnum1(1) <> ptsnum2(1) Then '部品名
                            '
                            '   パーツ名違いがあった場合
                            '
                            ssout = ssout & "**********" & ptsnum1(2) & "**********" & crlf
                            ssout = ssout & "比較１パーツ名=" & ptsnum1(1) & crlf
                            ssout = ssout & "比較２パーツ名=" & ptsnum2(1) & crlf & crlf
                            errprti = errprti + 1
                        End If
                        ptspa1(iw1) = "-"
                        ptspa2(iw2) = "-"
                        ' Only the first match is taken, so a duplicate part number in list 1
                        ' pairs with the next unused duplicate in list 2, or is reported as
                        ' missing.
                        Exit Do
                    End If
                End If
                iw2 = iw2 + 1
            Loop
            iw1 = iw1 + 1
        Loop
        intpts = 0
        iw1 = 0
        ' The heading is written once, before the first leftover, and only if a leftover exists.
        Do While ptspa1(iw1) <> ""
            If ptspa1(iw1) <> "-" Then
                If intpts = 0 Then
                    ssout = ssout & "**********ネット２に無い部品**********" & crlf
                    intpts = 1
                End If
                Call pts1in(ptsnum1, ptspa1(iw1))
                ssout = ssout & "部品番号=" & ptsnum1(2) & "   部品名=" & ptsnum1(1) & crlf
                errprti = errprti + 1
            End If
            iw1 = iw1 + 1
        Loop
        intpts = 0
        iw2 = 0
        Do While ptspa2(iw2) <> ""
            If ptspa2(iw2) <> "-" Then
                If intpts = 0 Then
                    ssout = ssout & "**********ネット１に無い部品**********" & crlf
                    intpts = 1
                End If
                Call pts1in(ptsnum2, ptspa2(iw2))
                ssout = ssout & "部品番号=" & ptsnum2(2) & "   部品名=" & ptsnum2(1) & crlf
                errprti = errprti + 1
            End If
            iw2 = iw2 + 1
        Loop

        ' errprti is not reset here, so it adds to whatever value the caller passed in; cmpprt
        ' likewise keeps its earlier text.
        If ssout <> "" Then MsgBox("部品の異なる箇所がありました。部品比較結果ボタンで確認してください。")
        cmpprt = cmpprt & ssout
        Array.Clear(ptspa1, 0, ptspa1.Length)                           'ﾊﾟｰﾂﾘｽﾄ1を一時ｾｰﾌﾞしていた場所
        Array.Clear(ptspa2, 0, ptspa2.Length)                           'ﾊﾟｰﾂﾘｽﾄ2を一時ｾｰﾌﾞしていた場所
        Array.Clear(ptsnum1, 0, ptsnum1.Length)                          '部品属性(3ｱｲﾃﾑ)
        Array.Clear(ptsnum2, 0, ptsnum2.Length)                          '部品属性(3ｱｲﾃﾑ)
    End Sub
End Module
End Namespace
