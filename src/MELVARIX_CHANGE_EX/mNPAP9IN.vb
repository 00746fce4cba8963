' Reads a netlist whose parts follow *PART* as name and package lines, and whose nets follow *NET*
' or *CONNECTION* as pin-pair lines. Parts are encoded into tempp and nets into tempn, with each
' count in element 0. Both passes share file number 1: the first loop stops right after the net
' header and the second carries on from there to *END* or *MISC*. Lines starting with "!" are
' skipped in both passes. checknet turns "good" only when a net header is found; otherwise, or
' when partsout = 1, the file is closed after the parts.
Namespace MELVARIX_CHANGE_EX
Module mnpap9in
    Public Sub npap9in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim pnstr1, pnstr2, work As String
        Dim data As String
        Dim sp1(), sp2() As String
        Dim mm1, k, c, c1 As Integer
        Dim net As String = "", net1 As String
        Dim ptbuff() As String
        ReDim sp1(100)
        ReDim ptbuff(50000)
        Dim enter As String
        Dim tim1, tim2 As Date
        enter = vbNewLine
        Dim num As Integer = 1
        checknet = "bad"
        Dim flag As Integer = 0
        FileOpen(1, fname, OpenMode.Input)
20:     Do Until EOF(1)
            data = LineInput(1)
            work = ""
            ' GoTo 20 returns to the loop test, so blank lines and "!" lines are skipped without
            ' ending the loop.
            If data = "" Then
                GoTo 20
            End If
            data = UCase(data)
            pnstr1 = Mid(data, 1, 1)
            If pnstr1 = "!" Then GoTo 20
            ' The line is split on single spaces. The part name and package must be separated by
            ' exactly one space, or sp1(1) is empty; the added space gives a part with no package
            ' an empty sp1(1).
            sp1 = (data & " ").Split(" ")
            If pnstr1 = "!" Then GoTo 20
            If sp1(0) = "*PART*" Then
                sp1(0) = "" : ptbuff(1) = "" : ptbuff(2) = "" : ptbuff(3) = ""
                flag = 1
            ElseIf work = "*REMARK*" Then
                sp1(0) = ""
            ElseIf sp1(0) = "*NET*" Or sp1(0) = "*CONNECTION*" Then
                checknet = "good"
                flag = 2 : Exit Do
            ElseIf flag = 1 And sp1(0) <> "" And pnstr1 <> "*" Then
                ' The package goes to slots 1 and 3 and the name to slot 2, the same slot layout
                ' the other readers pass to ptsout and ptsoutr.
                ptbuff(1) = sp1(1)
                ptbuff(2) = sp1(0)
                ptbuff(3) = sp1(1)
                If revprt = 1 Then
                    ptsoutr(ptbuff, work)
                Else
                    ptsout(ptbuff, work)
                End If
                tempp(num) = work
                num = num + 1
            End If
        Loop
        tempp(0) = num - 1
        num = 1
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
        ElseIf partsout = 1 Then
            FileClose(1)
        Else
            k = 2 : work = ""
            Do Until EOF(1)
                data = LineInput(1)
                data = UCase(data)
                pnstr1 = Mid(data, 1, 1)
                If pnstr1 = "!" Then Continue Do
                sp1 = data.Split(" ")
                If sp1(0) = "*SIGNAL*" Or sp1(0) = "*SIG*" Then
                    '*SIGNAL*の後に"*"があると、書き込ませない。
                    '*SIGNAL*から"*"までの間にあるパーツ情報をネットに追加書出

                    If ptbuff(0) <> "" Then
                        ' Each connection line stores only its first pin and keeps its second in
                        ' net. That pending second pin is added as the last pin before the net is
                        ' emitted.
                        ptbuff(k) = net
                        net = ""
                        k = k + 1
                        ptbuff(1) = k - 2
                        work = ""
                        ntsout(ptbuff, work)
                        tempn(num) = work
                        num = num + 1
                        work = ""
                        k = 2
                    End If
                    ptbuff(0) = sp1(1)
                ElseIf sp1(0) = "*END*" Or sp1(0) = "*MISC*" Or sp1(0) = "*END" Or sp1(0) = "*MISC" Then
                    ' An end or misc marker closes the last net in the same way and ends the scan.
                    ptbuff(k) = net
                    net = ""
                    k = k + 1
                    ptbuff(1) = k - 2 : ntsout(ptbuff, work)
                    tempn(num) = work
                    num = num + 1
                    flag = 5
                    Exit Do

                ElseIf sp1(0) <> "" And flag = 2 And Mid(data, 1, 1) <> "*" And Mid(data, 1, 1) <> "}" And Mid(data, 1, 1) <> "{" Then
                    ' Pin pairs are expected to chain, each line starting with the previous line's
                    ' second pin. For example, "U1.1 U2.1" then "U2.1 U3.1" stores U1.1 and U2.1
                    ' and leaves U3.1 pending, giving three pins. A break in the chain raises a
                    ' message naming the net and the pin.
                    ptbuff(k) = sp1(0) : k = k + 1
                    If net <> "" And sp1(0) <> net Then
                        MsgBox("ネット名" + ptbuff(0) + "の" + sp1(0) + "の箇所の書式がおかしいです。")
                    End If
                    net = sp1(1)
                End If
            Loop
            FileClose(1)
            tempn(0) = num - 1
            Array.Clear(ptbuff, 0, ptbuff.Length)

        End If
    End Sub
End Module
End Namespace
