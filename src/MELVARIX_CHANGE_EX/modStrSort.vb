' Sorts strArray from lngStart to lngEnd in place by recursive quicksort, taking the middle
' element as pivot, gathering smaller items right after the start slot and placing the pivot
' between the two groups before each side is sorted.
Namespace MELVARIX_CHANGE_EX
Module modStrSort

    Public Sub StrSort(ByRef strArray As String(), ByVal lngStart As Integer, ByVal lngEnd As Integer, Optional ByVal lngCompare As Integer = 0)
        Dim i As Integer
        Dim lngMiddle As Integer
        Dim i_last As Integer
        Dim strMiddle As String
        Dim strTemp As String

        ' Ranges of one element, and empty ones such as i_last - 1 falling below lngStart, end the
        ' recursion.
        If lngStart >= lngEnd Then
            Exit Sub
        End If

        lngMiddle = (lngStart + lngEnd) \ 2
        strMiddle = strArray(lngMiddle)
        '基準値に使用したデータを保存
        strArray(lngMiddle) = strArray(lngStart)
        '最初の要素を空にする
        i_last = lngStart
        For i = lngStart + 1 To lngEnd
            '文字列を大小比較する
            If StrComp(strArray(i), strMiddle, lngCompare) = -1 Then
                '比較対象より小さい場合の処理
                i_last = i_last + 1
                strTemp = strArray(i_last)
                strArray(i_last) = strArray(i)
                strArray(i) = strTemp
            End If
        Next
        '基準要素を本来の位置に移動
        strArray(lngStart) = strArray(i_last)
        strArray(i_last) = strMiddle

        '子供を調べる
        Call StrSort(strArray, lngStart, i_last - 1, lngCompare)
        Call StrSort(strArray, i_last + 1, lngEnd, lngCompare)


    End Sub
End Module
End Namespace
