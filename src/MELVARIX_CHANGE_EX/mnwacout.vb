' Writes a net list as a WACOM simple net file: a '*' header line carrying the text of
' Fmain.ComboBox1, one block per net, and a closing END line. Each net record is split by ts1net.
' Its pins are written as ref - pin, separated by commas, with a '.' after the last one, and long
' nets wrap every six pins. nwacin can read this text back, because it drops spaces and turns the
' first inner '-' of a pin into '.'.
Namespace MELVARIX_CHANGE_EX
Module mnwacout
    Sub nwacout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        '
        'ﾈｯﾄﾘｽﾄをWACOMｼﾝﾌﾟﾙﾈｯﾄﾘｽﾄﾌｧｲﾙへ
        '
        '入力    fname       出力先ファイル名
        '        tempp()     ﾊﾟｰﾂﾘｽﾄ
        '        tempn()     ﾈｯﾄﾘｽﾄ
        '
        Dim ssout As String = ""                'ﾊﾟｰﾂﾘｽﾄ
        Dim temp1 As String = ""                'ﾊﾟｰﾂﾘｽﾄ
        Dim temp2 As String = ""                'ネット名
        Dim crlf As String                      '改行
        Dim cout2 As Integer                    'カウント
        Dim len2 As Integer                     '文字列の長さ
        Dim inti2 As Integer                    'Fordindex
        Dim char1 As String                     '文字
        Dim cntp As Integer                     'ﾍﾟｰｼﾞのｶｳﾝﾄ
        Dim cnt As Integer
        Dim iw1 As Integer, iw2 As Integer
        Dim ptspa(50000) As String              'ﾊﾟｰﾂﾘｽﾄを一時ｾｰﾌﾞしておく場所
        '
        '   ﾊﾟｰﾂﾘｽﾄＣｽﾄ
        '
        'ﾍｯﾀﾞｰ項目の作成
        crlf = Chr(13) & Chr(10)
        Dim temp(5) As String
        temp(0) = ssout
        temp(1) = "* "
        temp(2) = Fmain.ComboBox1.Text
        temp(3) = " ===> WACOM SIMPLE NET"
        temp(4) = crlf
        temp(5) = crlf
        ssout = Join(temp, "")
        '
        For iw2 = 1 To tempn(0)
            cntp = 1
            cout2 = 0
            Call ts1net(ptspa, tempn(iw2))
            ssout = ssout & ptspa(0) & " : "
            '
            '       ネットの最大数の次まで
            '
            For iw1 = 2 To (ptspa(1) + 1)
                ' The test is true only when cout2 = 6 × cntp, so with 14 pins new lines start
                ' before pins 7 and 13, each indented by 11 spaces.
                If cout2 / cntp / 6 = 1 Then
                    ssout = ssout & crlf
                    For cnt = 0 To 10 Step 1
                        ssout = ssout & " "
                    Next cnt
                    cntp = cntp + 1
                End If
                temp1 = ""
                len2 = Len(ptspa(iw1))
                len2 = len2 + 1
                '
                For inti2 = 1 To len2
                    char1 = Mid(ptspa(iw1), inti2, 1)
                    ' U1.3 becomes U1 - 3.
                    If char1 = "." Then char1 = " - "
                    temp2 = temp2 & char1
                Next inti2
                ptspa(iw1) = temp2
                temp2 = ""
                ' The last pin, at index count+1, ends with '.' and the others with a comma; a net
                ' with no pins leaves just "name : ".
                If iw1 = (ptspa(1) + 1) Then
                    ssout = ssout & ptspa(iw1) & "."
                Else
                    ssout = ssout & ptspa(iw1) & ", "
                End If
                cout2 = cout2 + 1               'ｶｳﾝﾄ(どこの表示を一行にするか使用)
            Next iw1
            ssout = ssout & crlf
        Next iw2
        '
        ssout = ssout & "END" & crlf
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, ssout)
        FileClose(1)
        Array.Clear(ptspa, 0, ptspa.Length)
    End Sub
End Module
End Namespace
