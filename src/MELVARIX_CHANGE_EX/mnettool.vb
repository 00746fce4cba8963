' Parses and rebuilds net record strings, sorts them, rewrites pin names, and moves power and
' ground net names between two arrays and the third grid on Fmain. A net record has the form
' name;count:node,node,... and ts1net and ts1nets split it into net(0), net(1) and nodes from
' net(2). tssort relies on ts1net together with the separately defined StrSort and ntsout to
' rebuild each record.
Namespace MELVARIX_CHANGE_EX
Module mnettool

    '****************************************************************
    '* ts ネット 読み込みサブルーチン
    '*　CE1
    '*　CE1~5:CE1~Vss,Vp
    Public Sub ts1net(ByRef net() As String, ByRef x As String)
        Dim tempstr As String
        Dim tempstr0 As String

        tempstr = ""
        Dim i As Integer
        Dim k As Integer
        Dim cnt As Integer
        Dim ocp As Integer
        i = Len(x)
        i = i + 1
        For j = 1 To i
            tempstr0 = Mid(x, j, 1)
            If tempstr0 = ";" And ocp = 0 Then
                net(0) = tempstr
                tempstr = ""
                tempstr0 = " "
                ' Advancing the loop variable skips the character right after ';', and likewise
                ' after ':' below.
                j += 1
                ocp = 1
            ElseIf tempstr0 = ":" And ocp = 1 Then
                net(1) = tempstr
                tempstr = ""
                tempstr0 = " "
                j += 1
                k = 2
                ocp = 2
            ElseIf (tempstr0 = "," Or j = i) And ocp = 2 Then
                ' A node with no dot borrows the reference of the node before it: U1.3,4 gives
                ' U1.3 and U1.4.
                If tempstr.Contains(".") = False And tempstr <> "" Then
                    Dim tempa() As String = net(k - 1).Split(".")
                    tempstr = tempa(0) & "." & tempstr
                End If
                net(k) = tempstr
                tempstr0 = " "
                tempstr = ""
                k += 1
                cnt += 1

            End If

            ' Separators are blanked to a space here, and every space is dropped, including any
            ' inside names.
            If tempstr0 <> " " Then
                tempstr = tempstr & tempstr0
            End If
        Next
        ' The count is one less than the number of entries stored, so the entry stored at the end
        ' is not counted: U1.3,R1.1, yields U1.3, R1.1 and an empty entry, with net(1)=2.
        net(1) = cnt - 1
    End Sub

    '****************************************************************
    '* ts ネット 読み込みサブルーチン
    '*　CE1, VA
    '*　CE1~5:CE1~Vss,Vp
    Public Sub ts1nets(ByRef net() As String, ByRef x As String)
        Dim tempstr As String
        Dim tempstr0 As String

        tempstr = ""
        Dim i As Integer
        Dim k As Integer
        Dim ocp As Integer
        Dim j As Integer
        j = Len(x)
        j = j + 1
        For i = 1 To j
            tempstr0 = Mid(x, i, 1)
            ' Unlike ts1net, no character is skipped, no reference is borrowed, and net(1) keeps
            ' the text between ';' and ':'.
            If tempstr0 = ";" And ocp = 0 Then
                net(0) = tempstr
                tempstr = ""
                tempstr0 = " "
                ocp = 1
            ElseIf tempstr0 = ":" And ocp = 1 Then
                net(1) = tempstr
                tempstr = ""
                tempstr0 = " "
                k = 2
                ocp = 2
            ElseIf (tempstr0 = "," Or i = j) And ocp = 2 Then
                net(k) = tempstr
                tempstr0 = " "
                tempstr = ""
                k += 1
            End If

            If tempstr0 <> " " Then
                tempstr = tempstr & tempstr0
            End If
        Next

    End Sub
    '****************************************************************
    '* ソート
    '* net(0):net名
    '* net(1):_端子数+1
    '* net(i):_
    '*
    Public Sub tssort(ByRef tempn() As String)
        Dim tempstr As String = ""
        Dim ret As String
        Dim net(50000) As String
        Dim nett(50000) As String
        Dim i As Integer
        ret = vbNewLine

        For i = 1 To tempn(0)
            ts1net(net, tempn(i))
            ' Passes the node slots net(2) through net(1)+1 to StrSort, then ntsout rebuilds the
            ' record.
            StrSort(net, 2, net(1) + 1, 0)
            ntsout(net, tempstr)

            nett(i - 1) = tempstr
        Next i

        ' After the loop i is tempn(0)+1, so here i becomes the record count and nett holds
        ' entries 0 to i-1.
        i = i - 1
        StrSort(nett, LBound(nett), i - 1, 0)
        For j = 0 To i
            ' Empty entries are skipped, leaving that tempn slot unchanged; each record written
            ' back gets a trailing line break.
            If nett(j) <> "" Then
                tempn(j + 1) = nett(j) & ret
            End If
        Next

        Array.Clear(net, 0, net.Length)
        Array.Clear(nett, 0, nett.Length)
    End Sub

    '************************************************************************
    '* ピン強調
    '* ピン名の表示をピンセルに変更
    '*　
    Public Sub PinStopHyp(ByRef bufin As String, ByRef bufout As String)
        Dim i As Integer
        Dim j, k, st As Integer
        Dim tempstr0 As String
        st = 0
        bufout = ""
        j = Len(bufin)
        j = j + 1
        For i = 1 To j
            tempstr0 = Mid(bufin, i, 1)
            ' Quoted text is copied unchanged, and the jump resumes after its closing quote.
            If tempstr0 = Chr(34) Then
                bufout = bufout & tempstr0
                For k = i + 1 To j
                    tempstr0 = Mid(bufin, k, 1)
                    bufout = bufout & tempstr0
                    If tempstr0 = Chr(34) Then
                        i = k
                        GoTo label1
                    End If
                Next
            ElseIf tempstr0 = "-" And i <> 1 And st <> 1 Then
                tempstr0 = "."
                st = 1
            End If

            bufout = bufout & tempstr0
label1:
        Next
    End Sub

    '******************************************************************************
    '*  電源ネット表示処理
    '*  power()とgnd()にDataGridviewに表示
    Public Sub PowerIn(ByRef power() As String, ByRef gnd() As String)
        Dim j As Integer
        Fmain.DataGridView3.Rows.Clear()

        Fmain.DataGridView3.MultiSelect = False '複数行選択禁止
        Fmain.DataGridView3.DefaultCellStyle.DataSourceNullValue = ""  ' 消したセルは DBNull でなく ""
        Fmain.DataGridView3.AllowUserToAddRows = False '行追加禁止
        Fmain.DataGridView3.Columns(0).ReadOnly = False
        Fmain.DataGridView3.Columns(1).ReadOnly = True
        ' Adds exactly fifty rows, with power in the editable first column and gnd in the
        ' read-only second.
        For j = 1 To 50
            Fmain.DataGridView3.Rows.Add(power(j), gnd(j))
        Next
    End Sub
    '******************************************************************************
    '*  電源ネット格納
    '*  power()とgnd()にDataGridviewの値を格納
    Public Sub PowerOut(ByRef power() As String, ByRef gnd() As String)
        ' Reads rows 0 to 49 into indices 1 to 50, as PowerIn fills them, so the grid must hold
        ' at least 50 rows.
        Dim j As Integer
        For j = 1 To 50
            power(j) = Fmain.DataGridView3.Item(0, j - 1).Value
            gnd(j) = Fmain.DataGridView3.Item(1, j - 1).Value
        Next j
    End Sub
End Module
End Namespace
