' Loads a text file's nonblank lines into a caller-sized array and splits a line into nonempty
' fields, returning all results through ByRef arguments.
Namespace MELVARIX_CHANGE_EX
Module mNReadTool
    '*************************************************
    '*  ファイル読み込み NET file_open fclose関数含む
    '*
    '*  fname  ﾌｧｲﾙ名
    '*  filen  ファイル読み込み配列
    '*  FLCount 配列数
    Public Sub FRead(ByRef fname As String, ByRef filen() As String, ByRef FLCount As Integer)
        FileOpen(1, fname, OpenMode.Input)
        FLCount = 0
        Do Until EOF(1)
            filen(FLCount) = LineInput(1)
            ' A blank line is not counted, so the next line read overwrites its slot.
            If filen(FLCount) <> "" Then
                FLCount += 1
            End If
        Loop
        ' FLCount ends as the last filled index, not a count: two lines give 1, and a file with
        ' none gives -1.
        FLCount -= 1
        FileClose(1)  'ファイルクローズ
    End Sub

    '*************************************************
    '*  文字列分割プログラム split関数使用
    '*
    '*  Rline 元の文字列
    '*  SplitChe 分割文字
    '*  setはsegに格納
    '*  segi 分割数(結果に１を加える)
    Public Sub NetSplit(ByRef RLine As String, ByRef SplitChe As String, ByRef seg() As String, ByRef segi As Integer)
        Dim cnt1 As Integer
        Dim cnt2 As Integer
        If SplitChe = " " Then
            RLine = RLine.Replace(vbTab, " ")
        End If
        seg = RLine.Split(CChar(SplitChe))
        cnt1 = seg.Length

        segi = 0
        For cnt2 = 0 To cnt1 - 1
            ' Moves nonempty pieces to the front, so "A  B" split on a space gives A, B and
            ' segi=2; slots past segi keep their old pieces.
            If seg(cnt2) <> "" Then
                seg(segi) = seg(cnt2)
                segi += 1
            End If
        Next cnt2
    End Sub
End Module
End Namespace
