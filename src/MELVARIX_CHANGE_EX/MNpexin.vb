' Reads a netlist text file of NODE net part pin lines and turns it into one packed string per net
' in tempn, with tempn(0) holding the net count. A first pass keeps the NODE lines and sets
' checknet to good on a FILE_TYPE=NETLIST; line. After sorting, a second pass groups adjacent
' lines of the same net into netline, with the name at 0, the pin count at 1 and part.pin entries
' from 2, which mntsout.ntsout packs. No parts are read: tempp(0) is 0, and partsout=1 returns
' before the file is opened.
Namespace MELVARIX_CHANGE_EX
Module mnpexin

    Public Sub npexin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, _
                      ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim tempp1 As String

        Dim i, i1, i2, j As Integer
        Dim S2 As String
        Dim S3 As String
        Dim fline As String
        Dim S0 As String = ""
        Dim S01 As String
        Dim sm As String
        Dim flag As Integer
        Dim cr As String
        Dim lf As String
        Dim vreverse As String
        Dim cntparts As Integer
        Dim cntnodes As Integer
        Dim cln As String = ""
        Dim templine(50000) As String
        Dim netline(50000) As String

        cr = vbCrLf
        lf = vbLf
        checknet = "bad"
        cntnodes = 1
        tempp(0) = "0"

        '****************************************************************************************
        ' 部品情報の抜き出し
        '****************************************************************************************
        If partsout = 1 Then
            FileClose(1)
            GoTo lb0

        End If
        '****************************************************************************************
        ' 変換時のファイル名セット
        '****************************************************************************************
        cntparts = 1
        FileOpen(1, fname, OpenMode.Input)

        Do While Not EOF(1)
            S0 = ""
            flag = 0
            tempp1 = LineInput(1)
            tempp1 = UCase(tempp1)
            If tempp1 = "" Then
                GoTo [continue]
            End If
            If tempp1 = "FILE_TYPE=NETLIST;" Then
                checknet = "good"
                GoTo [continue]
            End If
            If tempp1 = "END." Then
                GoTo [continue]
            End If
            j = Len(tempp1)
            j = j + 1
            ' The NODE test runs before each non-blank character is appended, so a line is kept
            ' when its first four non-blank characters are NODE. The step at Len+1, where Mid
            ' gives an empty string, lets a line of just NODE pass too.
            For i1 = 1 To j
                S01 = Mid(tempp1, i1, 1)
                If S0 = "NODE" Then
                    flag = 1
                    GoTo lb2
                End If
                If S01 <> "" And S01 <> vbTab Then
                    S0 = S0 & S01
                End If
            Next i1
lb2:
            If flag = 1 Then
                templine(cntparts) = tempp1
                cntparts = cntparts + 1
            End If
[continue]:
        Loop

lblend:
        templine(0) = cntparts - 1
        FileClose(1)
        '****************************************************************************************
        ' ｿｰﾄ
        '****************************************************************************************
        Call StrSort(templine, 1, templine(0), 0)

        S3 = ""
        cntparts = 1

        For i2 = 1 To templine(0) + 1
            flag = 0
            S0 = ""
            j = Len(templine(i2))
            j = j + 1
            ' A token ends at a space, a tab or the line end, but only once S0 has text, so runs
            ' of blanks collapse. flag 0 is the keyword, 1 the net, 2 the part and 3 the pin.
            For i1 = 1 To j
                S01 = Mid(templine(i2), i1, 1)

                If (S01 = " " Or S01 = vbTab Or S01 = "") And S0 <> "" Then
                    If flag = 0 Then
                        S0 = ""

                    ElseIf flag = 1 Then
                        ' A new net name flushes the previous group into tempn. This is why the
                        ' sort matters: lines of one net that are not adjacent would give two
                        ' entries.
                        If S0 <> S3 And S3 <> "" Then
                            netline(1) = cntparts - 1
                            Call mntsout.ntsout(netline, cln)
                            tempn(cntnodes) = cln
                            cntnodes = cntnodes + 1
                            cln = ""
                            cntparts = 1
                        End If
                        If S0 = "" Then
                            S3 = ""
                            GoTo lb3
                        End If
                        If cntparts = 1 Then
                            netline(0) = S0
                            S3 = S0
                            i = 1
                        End If

                    ElseIf flag = 2 Then
                        netline(cntparts + 1) = S0

                    ElseIf flag = 3 Then
                        ' For example, NODE GND U1 5 followed by NODE GND R2 1 gives
                        ' netline(0)=GND, entries U1.5 and R2.1, and netline(1)=2 once flushed.
                        ' Tokens after the pin are ignored.
                        netline(cntparts + 1) = netline(cntparts + 1) & "." & S0
                        cntparts = cntparts + 1
                        GoTo lb3
                    End If
                    flag = flag + 1
                    S0 = ""
                ElseIf S01 <> " " And S01 <> "" And S01 <> vbTab Then
                    S0 = S0 & S01

                End If
            Next i1
lb3:
        Next i2
        '****************************************************************************************
        '  終端の処理
        '****************************************************************************************

        netline(1) = cntparts - 1
        ' The last group is never followed by a new net name, so it is flushed here.
        Call mntsout.ntsout(netline, S0)
        tempn(cntnodes) = S0
        cntnodes = cntnodes + 1
        tempn(0) = cntnodes - 1

        Array.Clear(templine, 0, templine.Length)
        Array.Clear(netline, 0, netline.Length)
lba:
        Exit Sub

lb0:
    End Sub

End Module
End Namespace
