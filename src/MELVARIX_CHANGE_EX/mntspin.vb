' Copies the lines of fname into tempp starting at index 1. It stops at end of file or at the
' first blank line, then stores the line count in tempp(0).
Namespace MELVARIX_CHANGE_EX
Module mntspin
    Public Sub ntspin(ByRef fname As String, ByRef tempp() As String)

        Dim i As Integer = 1

        FileOpen(1, fname, OpenMode.Input)
        Do Until EOF(1)
            Dim linbuf As String = LineInput(1)
            If linbuf = "" Then
                Exit Do
            End If
            tempp(i) = linbuf
            i = i + 1
        Loop
        FileClose(1)
        ' i is one past the last filled index, so it is decremented to give the count.
        i = i - 1
        tempp(0) = i
        Exit Sub
    End Sub
End Module
End Namespace
