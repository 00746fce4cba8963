' Joins net(1) to net(13) into buf, each followed by '; ', leaving out element 0 and anything past
' 13.
Namespace MELVARIX_CHANGE_EX
Module mptsout
    '■■■データ編集
    Public Sub ptsout(ByRef net() As String, ByRef buf As String)
        buf = ""
        buf = net(1) & "; " & net(2) & "; " & net(3) & "; " & net(4) & "; " & net(5) & "; " & net(6) & "; " & net(7) & "; " & net(8) & "; " & net(9) & "; " & net(10) & "; " & net(11) & "; " & net(12) & "; " & net(13) & "; "
    End Sub


End Module
End Namespace
