' Rewrites each net line tempn(1) to tempn(tempn(0)) in place: ts1net splits it into parts,
' entries parts(2) to parts(parts(1)+1) are checked against ref(0) to ref(10), and the line is
' rebuilt as parts(0); parts(1): followed by each entry with ', ' and a line break.
Namespace MELVARIX_CHANGE_EX
Module modchgr
    Public Sub tchgref(ByRef tempn As String(), ByRef ref As String())
        Dim data As String
        Dim i As Integer
        Dim j, k, l As Short
        Dim pt As String   'リファレンス番号+部品名称
        Dim ptr As String   'リファレンス番号
        Dim parts() As String   '部品名称
        Dim pin As String   'ピン番号
        Dim data2 As String

        ReDim parts(50000)
        pt = ""
        ptr = ""
        data2 = vbNewLine

        For i = 1 To tempn(0)
            Call ts1net(parts, tempn(i))
            data = parts(0) & "; " & parts(1) & ": "

            For j = 2 To parts(1) + 1
                k = Len(parts(j))
                k = k + 1
                pt = ""
                ptr = ""
                ' Uppercase letters go to pt and all other characters to ptr up to the first '.',
                ' so 'R12.3' gives pt 'R' and ptr '12'; if pt or pt & ptr equals a ref entry, the
                ' entry becomes 'R12.*'. Entries with no dot, or no letters before it, stay
                ' unchanged.
                For l = 1 To k
                    pin = Mid(parts(j), l, 1)
                    Select Case pin
                        Case "A" To "Z"
                            pt = pt & pin
                        Case "."
                            If pt = "" Then Exit For
                            Select Case pt
                                Case ref(0), ref(1), ref(2), ref(3), ref(4), ref(5), ref(6), ref(7), ref(8), ref(9), ref(10)
                                    parts(j) = pt & ptr & ".*"
                            End Select
                            Select Case pt & ptr
                                Case ref(0), ref(1), ref(2), ref(3), ref(4), ref(5), ref(6), ref(7), ref(8), ref(9), ref(10)
                                    parts(j) = pt & ptr & ".*"
                            End Select
                            pt = ""
                            ptr = ""
                            Exit For
                        Case Else
                            ptr = ptr & pin
                    End Select
                Next
                data = data & parts(j) & ", "
            Next
            tempn(i) = data & data2
        Next
    End Sub
End Module
End Namespace
