' Joins net(3), net(2), net(1), then net(4) to net(13) into buf, each followed by '; ', so the
' first and third fields trade places.
Namespace MELVARIX_CHANGE_EX
Module mptsoutr
    '■■■データ編集
    Public Sub ptsoutr(ByRef net() As String, ByRef buf As String)
        buf = ""
        buf = net(3) & "; " & net(2) & "; " & net(1) & "; " & net(4) & "; " & net(5) & "; " & net(6) & "; " & net(7) & "; " & net(8) & "; " & net(9) & "; " & net(10) & "; " & net(11) & "; " & net(12) & "; " & net(13) & "; "
    End Sub


End Module
End Namespace
