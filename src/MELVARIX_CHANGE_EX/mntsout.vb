' Formats a net array as "NAME; COUNT: P1, P2, ", e.g. "GND; 2: U1.3, U2.7, ", with a comma after
' every pin.
Namespace MELVARIX_CHANGE_EX
Module mntsout
    Public Sub ntsout(ByRef net() As String, ByRef buf As String)
        Dim temp As String
        Dim intotn As Integer
        Dim ntpos As Integer
        buf = ""
        buf = net(0) & "; " & net(1) & ": "
        For ntpos = 2 To net(1) + 1
            buf = buf & net(ntpos) & ", "
        Next ntpos
        Exit Sub
    End Sub
End Module
End Namespace
