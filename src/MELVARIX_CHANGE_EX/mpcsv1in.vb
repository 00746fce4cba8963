' Fills field 4 of each part record in tempp from a CSV file: the first column is matched against
' the part's field 2, and the second column supplies the value. The file is read once into ptsCSV.
' For each part record split by pts1in, the CSV lines are split at commas until a match is found,
' and ptsout then rebuilds the record, which is stored back with CR LF appended. Parts with no
' matching line keep the field 4 that pts1in produced.
Namespace MELVARIX_CHANGE_EX
Module mpcsv1in
    Sub pcsv1in(ByRef fname As String, ByRef tempp() As String)
        '
        'Pin1:Net番,Pin2:ピン名 を *はを取り除いて取り込む。
        '
        '入力   fname       ﾋﾟﾝﾘｽﾄｼｰｹﾑﾌｧｲﾙ
        '        tempp()     ﾊﾟｰﾂﾘｽﾄ
        '
        Dim temp1 As String                    '一時あずかり場所
        Dim ssout As String                    '出力一時あずかり場所
        Dim crlf As String                      '改行
        Dim len1 As Integer                     '文字列の長さ
        Dim inti1 As Integer                    'Forのindex
        Dim inti2 As Integer                    '取込んだﾊﾟｰﾂﾘｽﾄ一時あずかり場所
        Dim intL1 As Integer                    '入力csvファイルの行数
        Dim iw1 As Integer
        Dim char1 As String                     '文字
        Dim ptspa(50000) As String              'ﾊﾟｰﾂﾘｽﾄを一時ｾｰﾌﾞしておく場所
        Dim ptsCSV(50000) As String              '入力’CSVリスト一時保管
        Dim iCSV As Integer                     '入力CSVリストの項目（カンマで区切られた）
        Dim csvpa(10) As String                 'カンマで区切ったcsvリスト
        '
        crlf = Chr(13) & Chr(10)   '改行
        intL1 = 0
        FileOpen(1, fname, OpenMode.Input)
        Do While Not EOF(1)
            temp1 = LineInput(1)
            ssout = ""
            ' Lines are stored from index 0, so intL1 ends as the line count.
            ptsCSV(intL1) = temp1
            intL1 = intL1 + 1
        Loop
        FileClose(1)
        ssout = ""
        '
        For iw1 = 1 To tempp(0)
            Call pts1in(ptspa, tempp(iw1))
            ' The first matching line wins, and later lines with the same key are ignored.
            For inti2 = 0 To intL1 - 1      'まとめる前のincclement
                len1 = Len(ptsCSV(inti2))
                len1 = len1 + 1
                iCSV = 0
                temp1 = ""
                ' A field this line lacks is empty, not the one of an earlier line.
                Array.Clear(csvpa, 0, csvpa.Length)
                '
                '       カンマで区切る（csvリスト）
                '
                For inti1 = 1 To len1
                    char1 = Mid(ptsCSV(inti2), inti1, 1)
                    If char1 = "," Then          'ｶﾝﾏで区切る
                        csvpa(iCSV) = temp1
                        iCSV = iCSV + 1
                        temp1 = ""
                    ElseIf char1 <> " " And _
                           char1 <> vbTab And _
                           char1 <> "" And _
                           char1 <> "," Then
                        temp1 = temp1 & char1
                    End If
                Next inti1
                ' The last field has no trailing comma, so it is stored here; an empty last field
                ' leaves its slot cleared.
                If temp1 <> "" Then csvpa(iCSV) = temp1
                If ptspa(2) = csvpa(0) Then         'ネット名が一致
                    ptspa(4) = csvpa(1)
                    Exit For
                End If
            Next inti2
            Call ptsout(ptspa, ssout)
            ' Every part record, matched or not, is rebuilt by ptsout.
            tempp(iw1) = ssout & crlf
        Next iw1
        Array.Clear(ptspa, 0, ptspa.Length)
        Array.Clear(ptsCSV, 0, ptsCSV.Length)
        Array.Clear(csvpa, 0, csvpa.Length)
    End Sub
End Module
End Namespace
