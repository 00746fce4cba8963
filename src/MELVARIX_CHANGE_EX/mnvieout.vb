' Writes a part list and a net list as a Viewlogic-style netlist text file. The text starts with a
' header of dot-keyword lines that carries the text of Fmain.ComboBox1. Each part record is split
' by pts1in and becomes one .ADD_COM line. Each net record is split by ts1net and becomes an
' .ADD_TER line for its first pin, followed by a .TER block for its other pins. Both lists hold
' the record count in element 0 and the records in elements 1 to that count, and the whole text is
' built in memory and written with one PrintLine on file number 1.
Namespace MELVARIX_CHANGE_EX
Module mnvieout
    Sub nvieout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        '
        'ﾈｯﾄﾘｽﾄをViewlogicﾈｯﾄﾘｽﾄﾌｧｲﾙへ
        '
        '入力    fname       出力先ファイル名
        '        tempp()     ﾊﾟｰﾂﾘｽﾄ
        '        tempn()     ﾈｯﾄﾘｽﾄ
        '
        Dim ssout As String = ""                'ﾊﾟｰﾂﾘｽﾄ
        Dim temp2 As String = ""
        '
        '   ﾊﾟｰﾂﾘｽﾄＣｽﾄ
        '
        'ﾍｯﾀﾞｰ項目の作成
        Dim item As String
        Dim len2 As Integer
        Dim inti2 As Integer
        Dim char1 As String
        Dim cout As Integer
        Dim iw1 As Integer, iw2 As Integer
        item = Chr(13) & Chr(10)
        Dim ptspa(50000) As String
        Dim temp(4) As String
        temp(0) = ssout
        temp(1) = ".HEA "
        temp(2) = Fmain.ComboBox1.Text
        temp(3) = " ===>  Viewlogic"
        temp(4) = item
        ssout = Join(temp, "")
        ssout = ssout & ".TIM" & item
        ssout = ssout & ".JOB" & item
        ssout = ssout & ".APP" & item
        ssout = ssout & ".UNI" & item
        ssout = ssout & ".TYP" & item
        ssout = ssout & item
        '
        For iw2 = 1 To tempp(0)
            Call pts1in(ptspa, tempp(iw2))
            ' Fields 2, 1 and 3 of the split part record are written in that order.
            ssout = ssout & ".ADD_COM " & ptspa(2) & " "
            ssout = ssout & ptspa(1) & " "
            ssout = ssout & ptspa(3) & item
        Next iw2
        '
        For iw1 = 0 To 1
            ssout = ssout & item
        Next iw1
        '
        For iw2 = 1 To tempn(0)
            Call ts1net(ptspa, tempn(iw2))
            ' Pins are held as ref.pin and dots become spaces, so U1.3 is written as U1 3; the
            ' extra pass at Len+1 reads past the end, where Mid returns an empty string.
            len2 = Len(ptspa(2))
            len2 = len2 + 1
            For inti2 = 1 To len2
                char1 = Mid(ptspa(2), inti2, 1)
                If char1 = "." Then char1 = " "
                temp2 = temp2 & char1
            Next inti2
            ssout = ssout & ".ADD_TER   " & temp2 & " "
            temp2 = ""
            ' ptspa(0) holds the net name and ptspa(1) the pin count, including the first pin
            ' already written above.
            ssout = ssout & ptspa(0) & item _
                          & ".TER       "
            ' 11 is the length of the .TER prefix, and continuation lines are indented by 11
            ' spaces to match.
            cout = 11
            '
            '       ネットの最大数の次まで
            '
            For iw1 = 3 To (ptspa(1) + 1)
                If cout > 83 Then              '83=.TER・・・の文字数
                    ssout = ssout & item _
                                  & "           "
                    cout = 11
                End If
                len2 = Len(ptspa(iw1))
                len2 = len2 + 1
                '
                For inti2 = 1 To len2
                    char1 = Mid(ptspa(iw1), inti2, 1)
                    If char1 = "." Then char1 = " "
                    temp2 = temp2 & char1
                Next inti2
                ptspa(iw1) = temp2
                temp2 = ""
                ssout = ssout & ptspa(iw1) & " "
                ' cout grows by the pin length plus two, so U1 3 adds 6; once cout passes 83, the
                ' next pin starts a new line.
                cout = cout + len2 + 1
            Next iw1
            ssout = ssout & item
        Next iw2
        For iw1 = 0 To 2
            ssout = ssout & item
        Next iw1
        ssout = ssout & ".END"
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, ssout)
        FileClose(1)
        Array.Clear(ptspa, 0, ptspa.Length)
    End Sub
End Module
End Namespace
