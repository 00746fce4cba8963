' Reads a WACOM simple net file and turns each net into a net-list record in tempn, leaving the
' part list empty with tempp(0) set to "0". Lines are upper-cased and scanned character by
' character. Text before ':' is the net name, each ',' closes a pin, and '.' closes the last pin
' and the net, which ntsout then packs from temp1 into one record. temp1 and inetname carry over
' between lines, so a net may span several lines. When partsout is 1 nothing is read and checknet
' stays "bad"; otherwise checknet becomes "good" and tempn(0) receives the number of nets.
Namespace MELVARIX_CHANGE_EX
Module mnwacin
    Sub nwacin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        '
        'ﾈｯﾄﾘｽﾄをWACOM ｼﾝﾌﾟﾙﾈｯﾄﾌｧｲﾙからﾊﾟｰﾂﾘｽﾄ、ﾈｯﾄﾘｽﾄにする。
        '
        '入力   fname       ｼﾝﾌﾟﾙﾈｯﾄﾌｧｲﾙ
        '           checknet     good,badがある。
        '           revprt       1の場合はリバース指定
        '出力    partout     出力ﾌﾗｸﾞ
        '        tempp()     ﾊﾟｰﾂﾘｽﾄ
        '        tempn()     ﾈｯﾄﾘｽﾄ
        '
        Dim ssout As String = ""                'ﾊﾟｰﾂﾘｽﾄ
        Dim len1 As Integer                     '文字列の長さ
        Dim itemp2 As Integer, inet As Integer  'indexの1時変数
        Dim itemp1 As Integer                   'indexの1時変数
        Dim char1 As String, template As String '文字・文字の集合
        Dim char2 As String                     'ﾋﾟﾝ名の文字
        Dim crlf As String                      '改行
        Dim ictrl As Integer                    ';や.を判断する為のｶｳﾝﾄ 0 or 1
        Dim inetname As Integer                 'ﾈｯﾄ名で使うindex
        Dim temp1(50000) As String              '一時ｾｰﾌﾞ場所（ﾎﾟｲﾝﾄを変換する1時使用）
        '
        '   ネットリストCST
        '
        '      1. 行の始まりが*は無視
        crlf = Chr(13) & Chr(10)
        checknet = "bad"
        tempp(0) = "0"
        '
        '   ●ネットリストの読み込み
        '
        'パーツリストは作成しないので、'
        If partsout = 1 Then
        Else
            checknet = "good"
            If checknet <> "good" Then
                Form4.Hide()
                FileClose(1)
                Exit Sub
            Else
                inet = 1
                inetname = 0
                ictrl = 0
                ' The file is read through file number 1, which must not already be open.
                FileOpen(1, fname, OpenMode.Input)
                Do While Not EOF(1)
                    template = LineInput(1)
                    ' ssout is cleared for each line, so a token must end with ':', ',' or '.' on
                    ' the line where it starts; trailing text without one, such as an END line, is
                    ' dropped.
                    ssout = ""
                    template = UCase(template)
                    len1 = Len(template)
                    len1 = len1 + 1
                    For itemp2 = 1 To len1
                        char1 = Mid(template, itemp2, 1)
                        ' A '*' in column 1 marks a comment line whose rest is ignored, but a net
                        ' already open stays open.
                        If char1 = "*" And itemp2 = 1 Then Exit For
                        If char1 = ":" And ssout <> "" Then
                            temp1(0) = ssout
                            ssout = ""
                            ' Pins are stored from temp1(2) on, because temp1(1) is kept for the
                            ' pin count.
                            inetname = 2
                        ElseIf char1 = "," And ssout <> "" Then
                            ictrl = 0
                            temp1(inetname) = ""
                            For itemp1 = 1 To Len(ssout)
                                char2 = Mid(ssout, itemp1, 1)
                                ' Only the first '-' after position 1 becomes the ref/pin
                                ' separator '.', so U1-3 gives U1.3, while a leading '-' is kept
                                ' as it is.
                                If char2 = "-" And ictrl = 0 And itemp1 <> 1 Then
                                    char2 = "."
                                    ictrl = 1
                                End If
                                temp1(inetname) = temp1(inetname) & char2
                            Next itemp1
                            inetname = inetname + 1
                            ssout = ""
                        ElseIf char1 = "." And ssout <> "" Then
                            ictrl = 0
                            temp1(inetname) = ""
                            For itemp1 = 1 To Len(ssout)
                                char2 = Mid(ssout, itemp1, 1)
                                If char2 = "-" And ictrl = 0 And itemp1 <> 1 Then
                                    char2 = "."
                                    ictrl = 1
                                End If
                                temp1(inetname) = temp1(inetname) & char2
                            Next itemp1
                            ' The last pin is stored without advancing inetname, so the count is
                            ' inetname - 1: for N1:U1-1,U2-3. the pins sit at 2 and 3, inetname is
                            ' 3 and the count is 2.
                            temp1(1) = inetname - 1
                            ssout = ""
                            '
                            '   Net名、Node数＋ピンリストの順にする
                            '
                            Call ntsout(temp1, ssout)
                            ' Nets fill tempn from index 1 in file order.
                            tempn(inet) = ssout
                            inet = inet + 1
                            ssout = ""
                        Else
                            ' Spaces, tabs and line-end characters are dropped, so names cannot
                            ' contain spaces, and a '.' always ends the net rather than becoming
                            ' part of a name.
                            If char1 <> vbCr And _
                               char1 <> vbLf And _
                               char1 <> " " And _
                               char1 <> "" And _
                               char1 <> vbTab Then ssout = ssout & char1
                        End If
                    Next itemp2
                Loop
                FileClose(1)
                ' A net still without its closing '.' at end of file is neither stored nor
                ' counted.
                tempn(0) = inet - 1
                Array.Clear(temp1, 0, temp1.Length)
            End If
        End If
    End Sub
End Module
End Namespace
