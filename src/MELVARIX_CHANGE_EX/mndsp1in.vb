' Reads a netlist whose nets start with .NET header lines into tempn, one string per net, built by
' ntsout. The scratch array holds the net name at index 0, the pin count at index 1 and the pins
' from index 2. Parts are not read: tempp(0) is set to "0", and with partsout = 1 the file is
' closed unread. checknet becomes "good" once a header is seen; otherwise Form4 is hidden and
' tempn(0) is left unchanged.
Namespace MELVARIX_CHANGE_EX
Module mndsp1in
    Public Sub ndsp1in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim temp40ss, temp12, temp40 As String
        Dim cnt, cntt, jj As Integer
        Dim temp80(50000) As String

        temp12 = vbCrLf
        temp40 = vbLf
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

                    ' A header needs at least three space-separated tokens, and the second token,
                    ' with quotes removed, is the net name. cntt marks the first header, which has
                    ' no earlier net to store.
                    If lena > 2 And ssas(0) = ".NET" And cntt = 0 Then
                        checknet = "good"
                        ssas(1) = ssas(1).Replace(Chr(34), "")
                        temp80(0) = ssas(1)
                        cnt = 2
                        cntt = 1

                    ElseIf lena > 2 And ssas(0) = ".NET" Then

                        ssas(1) = ssas(1).Replace(Chr(34), "")

                        ' If cnt is still 2, the previous net got no pins and is dropped.
                        ' Otherwise cnt - 2 is its pin count: pins at indexes 2 to 4 leave cnt at
                        ' 5, for a count of 3.
                        If cnt <> 2 Then
                            temp80(1) = cnt - 2
                            Call ntsout(temp80, temp40ss)

                            tempn(jj) = temp40ss
                            jj = jj + 1
                        End If

                        temp80(0) = ssas(1)
                        cnt = 2

                    ElseIf ssas(0) = ".PINS" Then
                        If ssas(1) = "0" Then
                        End If

                    ElseIf ssas(0) = ".VIAS" Then

                    Else
                        ' temp80(0) stays empty until the first header, so pin-like lines before
                        ' it are ignored.
                        If temp80(0) <> "" Then
                            ' After spaces are removed, a pin line needs at least two dots, and a
                            ' line with fewer is skipped. The text before the first dot is
                            ' dropped, so "A.U1.3" becomes "U1.3".
                            tempss = tempss.Replace(" ", "")
                            If tempss.Split(".").Length > 2 Then
                                ssas = tempss.Split(".")
                                temp80(cnt) = ssas(1) + "." + ssas(2)
                                cnt = cnt + 1
                            End If
                        End If

                    End If
                End If
            End While
            FileClose(1)

            ' this gets the last net

            If cnt > 2 Then
                ' The last net has no following header to store it, so it is stored here if it got
                ' any pins.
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
