' Reads a netlist of NET name lines, each followed by one pin per line, into tempn. It uses the
' same scratch layout and ntsout call as ndsp1in and accepts the layout ndspout writes. Parts are
' not read, and tempp(0) is set to "0".
Namespace MELVARIX_CHANGE_EX
Module mndspin
    Public Sub ndspin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)


        Dim temp40ss, temp40, danet As String
        Dim cnt, cntt, jj As Integer
        Dim temp80(50000) As String

        temp40 = vbCrLf
        danet = vbLf
        checknet = "bad"
        temp40ss = ""
        FileOpen(1, fname, OpenMode.Input)
        Dim tempss As String
        cnt = 0
        tempp(0) = "0"


        Dim ssas() As String
        Dim lena As Integer
        jj = 1

        If partsout = 1 Then
            FileClose(1)

        Else

            cnt = 0
            cntt = 0

            While Not EOF(1)

                temp40ss = ""
                tempss = LineInput(1)

                tempss = UCase(tempss)
                If tempss = "" Then
                Else

                    ssas = tempss.Split(" ")

                    lena = ssas.Length

                    ' A header is exactly two space-separated tokens with NET first, and the name
                    ' has its quotes removed.
                    If lena = 2 And ssas(0) = "NET" And cntt = 0 Then
                        checknet = "good"
                        ssas(1) = ssas(1).Replace(Chr(34), "")
                        temp80(0) = ssas(1)
                        cnt = 2
                        cntt = 1

                    ElseIf lena = 2 And ssas(0) = "NET" Then
                        ssas(1) = ssas(1).Replace(Chr(34), "")

                        temp80(1) = cnt - 2
                        Call ntsout(temp80, temp40ss)

                        tempn(jj) = temp40ss
                        jj = jj + 1
                        temp80(0) = ssas(1)
                        cnt = 2

                    Else

                        ' A pin line is a single token with no spaces, and it is kept whole.
                        If lena = 1 And temp80(0) <> "" Then
                            temp80(cnt) = ssas(0)
                            cnt = cnt + 1

                        End If

                    End If
                End If
            End While

            FileClose(1)

            ' Only the last net is dropped when it has no pins, since no later header forces it to
            ' be stored.
            If cnt > 2 Then
                temp80(1) = cnt - 2
                Call ntsout(temp80, temp40ss)
                tempn(jj) = temp40ss
                jj = jj + 1
                temp80(0) = ""
            End If

            If checknet <> "good" Then
                Form4.Hide()
                FileClose(1)
            Else

                tempn(0) = CStr(jj - 1)
                Array.Clear(temp80, 0, temp80.Length)

            End If

        End If
    End Sub
End Module
End Namespace
