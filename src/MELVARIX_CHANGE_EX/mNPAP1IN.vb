' Reads a netlist made of *SIG lines and pin tokens, character by character, into encoded net
' records in tempn, with their count in tempn(0). No parts are read, so tempp(0) is set to "0".
' checknet is always left "good", so partsout = 1 only closes file number 1. Tokens collect in
' ptbuff from slot 2, with slot 0 holding the signal name and slot 1 the pin count passed to
' ntsout.
Namespace MELVARIX_CHANGE_EX
Module mnpap1in
    Public Sub npap1in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim i, count, k As Integer
        Dim j, j1 As Object
        Dim data As String
        Dim net, net1 As String
        Dim enter, enter2 As String
        Dim ptbuff() As String
        ReDim ptbuff(50000)
        enter = vbNewLine : enter2 = vbLf
        checknet = "bad"
        checknet = "good"
        Dim num As Integer = 1
        tempp(0) = "0"
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
        ElseIf partsout = 1 Then
            FileClose(1)
        Else
            i = 1 : k = 2 : net = ""
            FileOpen(1, fname, OpenMode.Input)
            Do Until EOF(1)
                data = LineInput(1)
                data = UCase(data)
                count = Len(data)
                ' One position past the end of the line yields an empty character, and that empty
                ' character closes the last token on the line.
                count = count + 1
                For j = 1 To count
                    net1 = Mid(data, j, 1)
                    ' The check runs before the current character is used. Once "*SIG" is built,
                    ' the character at j is skipped as the separator and the rest of the line
                    ' becomes the name, so "*SIG GND" gives "GND".
                    If net = "*SIG" And i = 1 Then
                        net = ""
                        For j1 = j + 1 To count
                            net1 = Mid(data, j1, 1)
                            If net1 <> "" Then
                                net = net & net1
                            End If
                        Next
                        ptbuff(0) = net : net = ""
                        ' Resetting k here drops any tokens gathered before the first signal line.
                        k = 2 : i = 2
                        Exit For
                    ElseIf net = "*SIG" Then
                        ' Each later signal line first emits the previous net, with its pin count
                        ' k - 2.
                        If ptbuff(0) <> "" Then
                            ptbuff(1) = k - 2 : net = ""
                            ntsout(ptbuff, net)
                            tempn(num) = net
                            num = num + 1
                            net = ""
                            k = 2
                        End If
                        net = ""
                        For j1 = j + 1 To count
                            net1 = Mid(data, j1, 1)
                            If net1 <> "" Then
                                net = net & net1
                            End If
                        Next
                        ptbuff(0) = net : net = ""
                        Exit For
                    ElseIf net = "*END*" Or net = "*END" Then
                        net = ""
                        GoTo 130
                    ElseIf (net1 = " " Or net1 = vbTab Or net1 = "") And net <> "" Then
                        ptbuff(k) = net
                        k = k + 1
                        net = ""
                    ElseIf net1 <> " " And net1 <> "" And net1 <> vbTab Then
                        net = net & net1
                    End If
                Next
            Loop
130:        net = ""
            ' Emits the last net, whether control arrives by an end marker or by reaching the end
            ' of the file.
            ptbuff(1) = k - 2
            ntsout(ptbuff, net)
            tempn(num) = net
            num = num + 1
            FileClose(1)
            tempn(0) = num - 1

            Array.Clear(ptbuff, 0, ptbuff.Length)

        End If
    End Sub
End Module
End Namespace
