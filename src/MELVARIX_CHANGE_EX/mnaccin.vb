' Reads an Accel-style netlist from one open file in two passes. First, component blocks become
' part records in tempp; then, from the first "(NET " token on, nets become net records in tempn.
' Each line is scanned one character at a time, building a token in pts and following quoted
' strings by counting double quotes in j. The shared wstr holds part fields in slots 1 to 3, then
' a net's name in slot 0, its node count in slot 1 and its nodes from slot 2. Slot 0 of tempp and
' of tempn receives that array's record count.
Namespace MELVARIX_CHANGE_EX
Module mnaccin
    '**********************************************************************************************
    '* accelデータ入力
    '*
    Public Sub naccin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim ch As String
        Dim pts As String
        Dim wstr(50000) As String
        Dim ret As String
        Dim tempstr As String
        Dim cnt1 As Integer
        Dim cnt2 As Integer

        Dim l As Integer

        ret = vbNewLine

        tempstr = ""
        ' Stays "bad" unless a "(NET " token is met, which is the only way out of the parts pass
        ' before end of file.
        checknet = "bad"

        k = 0
        l = 1
        FileOpen(1, fname, OpenMode.Input)

        Do Until EOF(1)
            tempstr = LineInput(1)
            j = 0
            pts = ""
            tempstr = UCase(tempstr)
            i = Len(tempstr)
            ' The extra pass reads an empty character, so a value whose closing quote ends the
            ' line is still stored before j is reset on the next line.
            i = i + 1
            For cnt1 = 1 To i
                ch = Mid(tempstr, cnt1, 1)
                ' Trace: (compvalue "10K")) matches the keyword on the following space and sets k
                ' to 3, gathers 10K, and stores it on the first ) after the second quote.
                If ch = Chr(34) Then  '"の場合はカウント
                    j += 1
                ElseIf pts = "(COMPVALUE" Then  '部品端子を認識
                    pts = ""
                    k = 3
                ElseIf k = 3 And j = 2 Then  '部品端子情報格納
                    wstr(3) = pts
                    pts = ""
                    ch = ""
                    j = 0
                    k = 0
                ElseIf pts = "(NET" And ch = " " Then  'ネットを認識
                    cnt1 += 1
                    pts = ""
                    k = 2
                    checknet = "good"
                    GoTo label1
                ElseIf pts = "(PATTERNNAME" Then  '部品名を認識
                    pts = ""
                    k = 1
                ElseIf k = 1 And j = 2 Then  '部品名情報格納
                    wstr(1) = pts
                    pts = ""
                    ch = ""
                    j = 0
                    k = 0
                ElseIf pts = "(COMPINST" Then  '部品リファレンスを認識
                    pts = ""
                    k = 2
                ElseIf k = 2 And j = 2 Then  '部品リファレンス情報格納
                    wstr(2) = pts
                    pts = ""
                    ch = ""
                    j = 0
                    k = 0
                ElseIf ch <> " " And ch <> "" And ch <> vbTab And ch <> Chr(34) And ch <> ")" Then
                    pts = pts & ch
                End If
            Next cnt1
            ' A record is made only once a value is stored, using the name and reference kept from
            ' earlier lines; an empty value string gives no record.
            If wstr(3) <> "" Then
                If revprt = 1 Then ' 逆部品リスト出力
                    ptsoutr(wstr, pts)
                Else
                    ptsout(wstr, pts)
                End If

                tempp(l) = pts
                l += 1
                wstr(3) = ""
            End If
        Loop
label1:
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1) 'ファイルクローズ

        Else
            tempp(0) = l - 1
            l = 1
            If partsout = 1 Then
                FileClose(1) 'ファイルクローズ
                GoTo label4
            End If
            ' Skips LineInput so the line holding the first "(NET " is parsed again; k is already
            ' 2, so nodes start at wstr(2).
            GoTo label2

label5:
            tempstr = LineInput(1)
            'netlist読み込み
label2:
            pts = ""
            tempstr = UCase(tempstr)
            i = Len(tempstr)
            i = i + 1
            For cnt1 = 1 To i
                ch = Mid(tempstr, cnt1, 1)

                If pts = "(NET" And ch = " " Then
                    pts = ""
                    For cnt2 = cnt1 To i - 1
                        ch = Mid(tempstr, cnt2, 1)
                        If ch <> " " And ch <> Chr(34) Then
                            pts = pts & ch
                        End If
                    Next cnt2

                    cnt1 = cnt2
                    wstr(0) = pts
                    pts = ""
                ElseIf pts = "(NODE" Then
                    pts = ""
                    j = 0
                    ' Joins the node's two quoted strings as reference.pin, so (node "U1" "3")
                    ' gives U1.3; the text after the fourth quote stays in pts.
                    For cnt2 = cnt1 To i
                        ch = Mid(tempstr, cnt2, 1)
                        If ch = Chr(34) Then '"の場合
                            j += 1
                        End If
                        If j = 2 And ch = Chr(34) Then '２回目の"の場合
                            wstr(k) = pts
                            pts = ""
                        ElseIf j = 4 And ch = Chr(34) Then '４回目の"の場合
                            wstr(k) = wstr(k) & "." & pts
                            pts = ""
                        ElseIf ch <> " " And ch <> Chr(34) Then
                            pts = pts & ch
                        End If

                    Next cnt2
                    k = k + 1
                ElseIf ch = "," Then
                ElseIf pts = "))" Then
                    wstr(k) = pts
                    wstr(1) = k - 2

                    pts = ""
                    ntsout(wstr, pts)
                    tempn(l) = pts
                    l += 1
                    pts = ""
                    k = 2
                ElseIf pts = ")))" Then
                    wstr(k) = pts
                    wstr(1) = k - 2

                    pts = ""
                    ntsout(wstr, pts)
                    tempn(l) = pts
                    l += 1
                    pts = ""
                    k = 2
                    GoTo label3
                ElseIf ch <> " " And ch <> "" And ch <> vbTab And ch <> Chr(34) Then
                    pts = pts & ch
                End If

            Next cnt1

            If Not EOF(1) Then
                GoTo label5
            End If
label3:
            FileClose(1) 'ファイルクローズ

            tempn(0) = l - 1
            If Err.Number = 53 Then ' ファイルがない
                MsgBox("読み込みファイルが見つかりません。")
                End
            End If
            Array.Clear(wstr, 0, wstr.Length)
label4:
        End If
    End Sub
End Module
End Namespace
