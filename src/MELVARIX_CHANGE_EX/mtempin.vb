' Sets tempp(0) to "0". With partsout = 1 it closes file number 1 instead of also setting tempn(0)
' to "0".
Namespace MELVARIX_CHANGE_EX
Module mtempin
    Public Sub ntempin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        tempp(0) = "0"
        If partsout = 1 Then
            FileClose(1)
        Else
            tempn(0) = "0"
        End If
        Exit Sub

    End Sub
End Module
End Namespace
