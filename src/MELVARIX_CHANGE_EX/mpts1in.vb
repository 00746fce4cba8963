Namespace MELVARIX_CHANGE_EX
''' <summary>
''' Splits a semicolon-delimited string into uppercase fields, with spaces and tabs removed, and
''' stores them in net from index 1.
''' </summary>
Module mpts1in
    '■■■データ分解１
    Public Sub pts1in(ByRef net() As String, ByRef x As String)
        Dim j, k As Integer
        Dim y As String

        y = ""
        j = Len(x) + 1
        k = 1
        ' The loop runs one past the end, where Mid returns ""; only a semicolon stores a field,
        ' so text after the last semicolon is dropped and net needs one slot per semicolon.
        For i As Integer = 1 To j
            Dim cm As String = Mid(x, i, 1)
            If cm = ";" Then
                net(k) = UCase(y)
                y = ""
                cm = " "
                k = k + 1
            ElseIf cm <> " " And cm <> "" And cm <> vbTab Then
                y = y & cm
            End If
        Next
    End Sub

End Module
End Namespace
