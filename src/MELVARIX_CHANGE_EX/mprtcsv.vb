' Writes a CSV file with a header row, a blank line, then fields 1 to 4 of each pts1in-split entry
' tempp(1) to tempp(tempp(0)), all built into one string and written with one PrintLine.
Namespace MELVARIX_CHANGE_EX
Module mprtcsv
    '■■■CSVファイル作成
    Public Sub prtcsv(ByRef fname As String, ByRef tempp() As String)
        Dim i1, cnt_k As Integer
        Dim bpart1(30) As String        '部品要素
        Dim data1, data2 As String

        data2 = vbNewLine
        data1 = "部品名称,リファレンス番号,その他情報," & data2 & data2

        For i1 = 1 To tempp(0)
            Call pts1in(bpart1, tempp(i1))
            data1 = data1 & bpart1(1) & "," & bpart1(2) & "," & bpart1(3) & "," & bpart1(4) & data2
        Next
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, data1) '抽出ファイル１行目
        FileClose(1)
    End Sub

End Module
End Namespace
