' Regroups a part list so that records with the same part name become one or more records that
' list their reference designators together. The records are copied into a zero-based array and
' sorted with StrSort. Consecutive records with equal field 1 are then merged, with their field 2
' values joined by commas. ptsout builds each finished group record into a slot of temppp. The
' slots are sorted again, stripped of the text up to their first ';', and split at CR back into
' tempp, with tempp(0) set to the new count.
Namespace MELVARIX_CHANGE_EX
Module popeout
    Sub opeout(ByRef tempp() As String)
        'PE PWBのパーツリストをRefdesで実装与に並び替える。
        '入力   tempp()     ﾊﾟｰﾂﾘｽﾄ
        Dim ssout As String = ""                'ﾊﾟｰﾂﾘｽﾄを一時ｾｰﾌﾞしておく場所 
        Dim temp1 As String = ""                'ﾊﾟｰﾂﾘｽﾄを一時ｾｰﾌﾞしておく場所 
        Dim iw1 As Integer, iw2 As Integer
        Dim inet1 As Integer, iw4 As Integer              'indexの1時変数
        Dim inet2 As Integer                    'indexの1時変数
        Dim iout As Integer
        Dim itemp1 As Integer
        Dim intlen As Integer
        Dim char1 As String                     '抜き出された文字
        Dim crlf As String                      '改行
        Dim tempnp(10000) As String 'パーツリスト1時あずかり場所
        Dim temppp(10000) As String 'パーツリスト1時あずかり場所
        Dim spart1(17) As String
        Dim spart2(17) As String
        Dim spart3(17) As String
        '
        crlf = Chr(13) & Chr(10)   '改行
        '
        '入力されたパーツリストをseq順にする
        '
        inet2 = 0
        For iw1 = 1 To tempp(0)
            tempnp(inet2) = tempp(iw1)
            inet2 = inet2 + 1
        Next iw1
        ' The grouping below only joins neighbouring records, so records with the same name must
        ' be adjacent after this sort.
        StrSort(tempnp, 0, inet2 - 1, 0)
        ' While groups are built, inet1 is one past the last used slot of temppp; after the loop
        ' it becomes the count of used slots.
        inet1 = 1
        '
        '必要な項目のパーツリストを作る
        '
        For iw1 = 0 To inet2 - 1
            itemp1 = 0
            ssout = ""
            Call pts1in(spart1, tempnp(iw1))
            iw2 = 1
            ' The bound is evaluated once, with iw2 = 1, giving inet2 - iw1, so the scan can reach
            ' tempnp(inet2), the empty entry after the last record, where the empty-name check
            ' stops it.
            For iw2 = 1 To inet2 - iw1 - iw2 + 1
                Call pts1in(spart2, tempnp(iw1 + iw2))
                If spart2(1) = "" Then Exit For     'nodeあたりで終っている場合
                If spart1(1) = spart2(1) Then
                    itemp1 = itemp1 + 1
                    intlen = Len(spart1(2))
                    ' A refdes list grows until its length reaches 20, e.g. R1,R2,R3,R4,R5,R6,R7;
                    ' the next record with the same name then closes that list as a record of its
                    ' own and starts a new list.
                    If intlen < 20 Then         'これは必要にいないが、念ため
                        spart1(2) = spart1(2) & "," & spart2(2)
                        spart2(1) = ""
                        spart2(2) = ""
                    Else                        'ここからは自己置換のため必要に応じて使う
                        'indexを入れて置き換える
                        spart3(1) = spart1(2) & ";" & spart1(1)
                        spart3(2) = spart1(2)
                        spart3(12) = spart1(12)
                        spart3(13) = spart1(13)
                        ' itemp1 above 4999 means the group has already spilled once, so this
                        ' piece drops fields 1, 12 and 13 and is appended to the group's existing
                        ' slot instead of taking a new one.
                        If itemp1 > 4999 Then
                            spart3(1) = ""
                            spart3(12) = ""
                            spart3(13) = ""
                        Else
                            spart3(0) = spart3(2)
                            inet1 = inet1 + 1
                        End If
                        Call ptsout(spart3, ssout)
                        temppp(inet1 - 1) = temppp(inet1 - 1) & ssout & crlf
                        spart1(2) = spart2(2)
                        spart2(1) = ""
                        spart2(2) = ""
                        ' 5000 marks the group as spilled, both for the checks above and for the
                        ' one after the loop.
                        itemp1 = 5000
                    End If
                Else
                    spart3(1) = spart1(2) & ";" & spart1(1)
                    spart3(2) = spart1(2)
                    ' iw2 is the index of the first record with a different name, which equals the
                    ' group size, e.g. 2 for A, A, B.
                    spart3(12) = iw2           'XYのn番目
                    spart3(13) = spart1(13)
                    If itemp1 > 4999 Then
                        spart3(1) = ""
                        spart3(13) = ""
                    Else
                        spart3(0) = spart3(2)
                        inet1 = inet1 + 1
                    End If
                    Call ptsout(spart3, ssout)
                    temppp(inet1 - 1) = temppp(inet1 - 1) & ssout & crlf
                    Exit For
                End If
            Next iw2
            ' Skips the records merged into this group; Next then adds one, landing on the first
            ' record of the next group.
            iw1 = iw1 + iw2 - 1
            spart2(1) = ""
            spart2(2) = ""
        Next iw1
        ' The last group never meets a different name inside the loop, so it is written here. A
        ' fresh group takes slot inet1 without advancing it; a spilled group joins slot inet1 - 1
        ' and inet1 is lowered. Either way inet1 ends as the number of used slots.
        spart3(1) = spart1(2) & ";" & spart1(1)
        spart3(2) = spart1(2)
        spart3(12) = iw2           'XYのn番目
        spart3(13) = spart1(13)
        If itemp1 > 4999 Then
            spart3(1) = ""
            spart3(13) = ""
            Call ptsout(spart3, ssout)
            temppp(inet1 - 1) = temppp(inet1 - 1) & ssout & crlf
            inet1 = inet1 - 1
        Else
            spart3(0) = spart3(2)
            Call ptsout(spart3, ssout)
            temppp(inet1) = temppp(inet1) & ssout & crlf
        End If
        ' An empty list has no last group, and no slot is used.
        If inet2 = 0 Then inet1 = 0
        StrSort(temppp, 1, inet1, 0)
        iout = 1
        '
        'パーツリストを組み立てる
        '
        For iw1 = 1 To inet1
            ' The text up to and including the first ';' in each slot is dropped; field 1 was
            ' built as the refdes list, then ';', then the part name.
            inet2 = Len(temppp(iw1))
            itemp1 = 1
            For iw4 = 1 To inet2
                char1 = Mid(temppp(iw1), iw4, 1)
                If char1 = ";" And itemp1 = 1 Then
                    ssout = ""
                    itemp1 = 2
                Else
                    ssout = ssout & char1
                End If
            Next iw4
            tempnp(iout) = ssout
            iout = iout + 1
        Next iw1
        tempnp(0) = iout - 1
        '
        '
        'パーツリストを組み立てる
        '
        iout = 1
        ' Each record in a slot ends with CR LF, so each CR closes one output line; LF and spaces
        ' are dropped, and any text after the last CR is not kept.
        For iw1 = 1 To tempnp(0)
            ssout = ""
            inet2 = Len(tempnp(iw1))
            inet2 = inet2 + 1
            For iw4 = 1 To inet2
                char1 = Mid(tempnp(iw1), iw4, 1)
                If char1 = vbCr Then
                    tempp(iout) = ssout
                    iout = iout + 1
                    ssout = ""
                Else
                    If char1 <> vbLf And _
                       char1 <> " " Then ssout = ssout & char1
                End If
            Next iw4
        Next iw1
        ' The new record count can be smaller than the input count because records were merged.
        tempp(0) = iout - 1
        Array.Clear(tempnp, 0, tempnp.Length)
        Array.Clear(temppp, 0, temppp.Length)
        Array.Clear(spart1, 0, spart1.Length)
        Array.Clear(spart2, 0, spart2.Length)
        Array.Clear(spart3, 0, spart3.Length)
    End Sub
End Module
End Namespace
