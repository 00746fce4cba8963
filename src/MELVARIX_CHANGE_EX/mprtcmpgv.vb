' Compares two part lists, tempp1 and tempp2, each with its count at index 0, pairing entries
' whose field 2 from pts1in matches. Paired entries with a different field 1 become change rows,
' and entries left unpaired on either side are listed separately; the three lists fill
' DataGridView1, 2 and 3 on Form6, or a message says no parts changed. Consumed entries are
' overwritten with '-' so later passes skip them, and the first empty slot ends each scan.
Namespace MELVARIX_CHANGE_EX
Module mprtcmpgv
    '■■■部品表を作成する
    Public Sub prtcmpgv(ByRef cmpouth As String, ByRef tempp1() As String, ByRef tempp2() As String)
        Dim data1 As String
        Dim i1, i2, cnt_k, cnt_l, cnt_m As Integer
        Dim bpart1(20) As String        '部品要素
        Dim bpart2(20) As String        '部品要素
        Dim bpart3(20) As String        '部品要素
        Dim ref1(1000) As String
        Dim ref2(1000) As String
        Dim ref3(1000) As String
        Dim ref4(3000) As String
        Dim ref5(3000) As String
        Dim data2, data3 As String()

        ReDim ref4(3000)
        ReDim ref5(3000)
        ReDim data2(20)
        ReDim data3(20)

        ' Any runtime error, such as error 9 (subscript out of range) when more entries arrive
        ' than the arrays hold, jumps to L1 for the message and cleanup.
        On Error GoTo L1
        data1 = vbNewLine
        i1 = 0

        ' Entries are copied from index 1 into zero-based ref4 and ref5 so that the first empty
        ' slot marks the end of each list.
        For i2 = 1 To tempp1(0)
            ref4(i1) = tempp1(i2)
            i1 = i1 + 1
        Next i2

        i1 = 0

        For i2 = 1 To tempp2(0)
            ref5(i1) = tempp2(i2)
            i1 = i1 + 1
        Next i2

        i1 = 0
        cnt_k = 0
        cnt_l = 0
        cnt_m = 0
        While ref4(i1) <> ""
            Call pts1in(data2, ref4(i1))
            i2 = 0
            While (ref5(i2) <> "")
                ' A '-' entry was already paired with an earlier ref4 entry, so each ref5 entry
                ' pairs at most once.
                If ref5(i2) = "-" Then
                    i2 = i2 + 1
                    Continue While
                End If

                Call pts1in(data3, ref5(i2))

                ' Records pair by field 2. A differing field 1 is stored as field 2, old field 1,
                ' new field 1.
                If (data2(2) = data3(2)) Then
                    If (data2(1) <> data3(1)) Then
                        ' Columns are field 2, then field 1 from tempp2, then field 1 from tempp1;
                        ' a pair equal in both fields is consumed without being listed.
                        ref1(cnt_k) = data2(2) & "," & data3(1) & "," & data2(1) & ","
                        cnt_k = cnt_k + 1
                        ' The thousandth changed pair ends the comparison; L1 recognises this case
                        ' by cnt_k.
                        If cnt_k = 1000 Then GoTo L1
                    End If

                    ref4(i1) = "-"
                    ref5(i2) = "-"
                    Exit While
                End If

                i2 = i2 + 1
            End While
            i1 = i1 + 1
        End While

        i1 = 0
        ' Entries not marked '-' had no field-2 partner in tempp2 and are stored as field 2, field
        ' 1.
        While (ref4(i1) <> "")
            If ref4(i1) <> "-" Then
                Call pts1in(data2, ref4(i1))
                ref2(cnt_l) = data2(2) & "," & data2(1) & ","
                cnt_l = cnt_l + 1
            End If

            i1 = i1 + 1
        End While
        i1 = 0
        i2 = 0
        ' The same for tempp2 entries with no partner in tempp1.
        While (ref5(i2) <> "")
            If ref5(i2) <> "-" Then
                Call pts1in(data3, ref5(i2))
                ref3(cnt_m) = data3(2) & "," & data3(1) & ","
                cnt_m = cnt_m + 1
            End If
            i2 = i2 + 1
        End While

        If (cnt_k = 0) And (cnt_l = 0) And (cnt_m = 0) Then
            MsgBox("変更部品はありません。")
        Else
            Form6.Show()
            Form6.DataGridView1.Rows.Clear()
            Form6.DataGridView2.Rows.Clear()
            Form6.DataGridView3.Rows.Clear()
            ' Each row gets a 1-based number followed by the comma-split columns; the trailing
            ' comma only adds an empty last element that is not read.
            For i1 = 0 To cnt_k - 1
                bpart1 = ref1(i1).Split(New Char() {","c})
                Form6.DataGridView1.Rows.Add(i1 + 1, bpart1(0), bpart1(1), bpart1(2))
            Next
            For i1 = 0 To cnt_l - 1
                bpart2 = ref2(i1).Split(New Char() {","c})
                Form6.DataGridView2.Rows.Add(i1 + 1, bpart2(0), bpart2(1))
            Next
            For i1 = 0 To cnt_m - 1
                bpart3 = ref3(i1).Split(New Char() {","c})
                Form6.DataGridView3.Rows.Add(i1 + 1, bpart3(0), bpart3(1))
            Next
        End If

' Reached after normal completion too, where Err.Number is 0 and no message appears.
L1:
        If cnt_k = 1000 Then
            Form4.Hide()
            MsgBox("部品変更が１０００件を超えました。もう一度比較データを確認してください。")
        Else
            If Err.Number = 9 Then
                Form4.Hide()
                MsgBox("ネット数の許容量が越えました。")
            End If
        End If

        Array.Clear(bpart1, 0, bpart1.Length)
        Array.Clear(bpart2, 0, bpart2.Length)
        Array.Clear(bpart3, 0, bpart3.Length)
        Array.Clear(ref4, 0, ref4.Length)
        Array.Clear(ref5, 0, ref5.Length)
        Array.Clear(data2, 0, data2.Length)
        Array.Clear(data3, 0, data3.Length)
        Array.Clear(ref1, 0, ref1.Length)
        Array.Clear(ref2, 0, ref2.Length)
        Array.Clear(ref3, 0, ref3.Length)

    End Sub

End Module
End Namespace
