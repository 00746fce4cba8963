' Compares two net lists and appends a report of their differences to cmpOut. Lines that appear
' verbatim in both lists are dropped first. The leftovers are then paired by the key that ts1net
' places in element 0, and each paired net has its items compared one by one. Keys found on only
' one side are listed in two closing sections. Each reported block adds one to errneti, and when
' the form checkbox is ticked, differing items are also written into pnet from pi onward.
Namespace MELVARIX_CHANGE_EX

Module mnamecnv

    ''' <summary>
    ''' Element 0 of net1 and net2 holds the entry count, and entries start at index 1. Matched
    ''' entries in both caller arrays are overwritten with "*", so the inputs come back altered.
    ''' </summary>
    Sub nameCmp(ByRef net1() As String, _
                ByRef net2() As String, _
                ByRef cmpOut As String, _
                ByRef errOut As String, _
                ByRef pnet() As String, _
                ByRef pi As Integer, _
                ByRef errneti As Integer)

        Dim nameOut(50000) As String
        Dim tmpname(50000) As String
        Dim wnet1(50000) As String, wnet2(50000) As String
        Dim ln As String
        ln = vbCrLf

        Dim ni As Integer
        ni = 1
        ' For example, net1 {2,"A","B"} and net2 {2,"B","C"} leave nameOut {1,"A"} and, after the
        ' next loop, tmpname {1,"C"}.
        For k As Integer = 1 To net1(0)
            For m As Integer = 1 To net2(0)
                If net1(k) = net2(m) Then
                    net1(k) = "*"
                    net2(m) = "*"
                    ' Jumping past the append keeps a matched net1 entry out of nameOut, and each
                    ' entry uses up only the first equal net2 entry.
                    GoTo NextNet1
                End If
            Next
            nameOut(ni) = net1(k)
            ni = ni + 1
NextNet1:
        Next
        nameOut(0) = ni - 1

        Dim nj As Integer
        nj = 1
        For m As Integer = 1 To net2(0)
            If net2(m) <> "*" Then
                tmpname(nj) = net2(m)
                nj = nj + 1

            End If
        Next
        tmpname(0) = nj - 1

        Dim cnet1() As String
        Dim clen1 As Integer, clen2 As Integer, ci As Double, cj As Double
        ReDim cnet1(3)
        Dim netnam1(50000) As String, netnam2(50000) As String
        cmpOut = cmpOut & "＜異なるネット＞" & ln
        Form4.ProgressBar1.Value = 60
        Form4.Label1.Text = "比較処理中"
        For ni = 1 To nameOut(0)
            ' The code below reads wnet(0) as the pairing key and wnet(1) as the count of items
            ' stored from index 2 upward.
            ts1net(wnet1, nameOut(ni))
            For mj As Integer = 1 To tmpname(0)
                cnet1(0) = ""
                cnet1(1) = ""
                cnet1(2) = ""
                cnet1(3) = ""
                wnet2(0) = ""
                ts1net(wnet2, tmpname(mj))
                If wnet1(0) = wnet2(0) Then
                    nameOut(ni) = "*"
                    tmpname(mj) = "*"
                    cnet1(0) = wnet1(0)
                    clen1 = 0
                    clen2 = 0
                    ' Each wnet1 item takes the first equal wnet2 item. Both are marked "-", so
                    ' duplicates pair off one for one, and the shared items are gathered in
                    ' cnet1(3).
                    For ci = 2 To wnet1(1) + 1
                        For cj = 2 To wnet2(1) + 1
                            If wnet1(ci) = wnet2(cj) Then
                                cnet1(3) = cnet1(3) + wnet1(ci) + ", "
                                wnet1(ci) = "-"
                                wnet2(cj) = "-"
                                Exit For
                            End If
                        Next
                    Next
                    For ci = 2 To wnet1(1) + 1
                        If wnet1(ci) <> "-" Then
                            cnet1(1) = cnet1(1) + wnet1(ci) + ", "
                            clen1 = clen1 + 1
                        End If
                    Next
                    For ci = 2 To wnet2(1) + 1
                        If wnet2(ci) <> "-" Then
                            cnet1(2) = cnet1(2) + wnet2(ci) + ", "
                            clen2 = clen2 + 1
                        End If
                    Next

                    If fmaincmp.CheckBox1.CheckState = CheckState.Checked Then
                        ' With exactly one leftover on each side, the two ", "-terminated strings
                        ' form one pnet entry. Otherwise cmpr fills netnam arrays that are read as
                        ' pairs at odd indices, with the count in element 0.
                        If clen1 = 1 And clen2 = 1 Then
                            pnet(pi) = cnet1(1) & cnet1(2)
                            pi = pi + 1
                        Else
                            Call cmpr(cnet1(1), netnam1)
                            Call cmpr(cnet1(2), netnam2)
                            Dim i1, i2, lennet1, lennet2 As Integer
                            lennet1 = netnam1(0)
                            lennet2 = netnam2(0)
                            For i1 = 1 To lennet1 Step 2
                                For i2 = 1 To lennet2 Step 2
                                    ' Pairs whose first parts agree are written as "first.second,"
                                    ' for each side. Setting netnam2(i2) to "*" stops one pair
                                    ' from being used twice.
                                    If netnam1(i1) = netnam2(i2) Then
                                        pnet(pi) = netnam1(i1) & "." & netnam1(i1 + 1) & "," _
                                                 & netnam2(i2) & "." & netnam2(i2 + 1) & ","
                                        netnam2(i2) = "*"
                                        pi = pi + 1
                                        Exit For
                                    End If
                                Next
                            Next
                        End If
                    End If

                    ' Nets whose items all match produce no block and add nothing to errneti.
                    If cnet1(1) <> "" Or cnet1(2) <> "" Then
                        cmpOut = cmpOut & "ネット名; 　" & cnet1(0) & ln
                        cmpOut = cmpOut & "ネット１; 　" & cnet1(1) & ln
                        cmpOut = cmpOut & "ネット２;   " & cnet1(2) & ln
                        cmpOut = cmpOut & "同一個所;   " & cnet1(3) & ln
                        cmpOut = cmpOut & "----------------------------" & ln
                        errneti = errneti + 1
                    End If
                    ' Only the first tmpname entry with an equal key is paired with this net.
                    Exit For
                End If
            Next
        Next
        Form4.ProgressBar1.Value = 80
        Form4.Label1.Text = "比較処理中"

        ' Entries not marked "*" found no key partner on the other side.
        cmpOut = cmpOut & "＜ネット２に存在しないネット１のネット＞" & ln
        For ni = 1 To nameOut(0)
            If nameOut(ni) <> "*" Then
                cmpOut = cmpOut & nameOut(ni) & ln & "---------------------------------" & ln
                errneti = errneti + 1
            End If
        Next
        cmpOut = cmpOut & "＜ネット１に存在しないネット２のネット＞" & ln
        For ni = 1 To tmpname(0)
            If tmpname(ni) <> "*" Then
                cmpOut = cmpOut & tmpname(ni) & ln & "---------------------------------" & ln
                errneti = errneti + 1
            End If
        Next

        Array.Clear(nameOut, 0, nameOut.Length)
        Array.Clear(tmpname, 0, tmpname.Length)
        Array.Clear(wnet1, 0, wnet1.Length)
        Array.Clear(wnet2, 0, wnet2.Length)
        Array.Clear(netnam1, 0, netnam1.Length)
        Array.Clear(netnam2, 0, netnam2.Length)

        Exit Sub

    End Sub
End Module

End Namespace
