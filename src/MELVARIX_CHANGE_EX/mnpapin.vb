' Reads a keyword-sectioned text netlist (*PART*, *NET, *SIGNAL*, *END*) through file number 1 in
' two stages: part lines until a *NET line, then signal blocks from the same open file. Each part
' line is split into tokens in data and passed to ptsout, or to ptsoutr when revprt is 1, and the
' result is stored in tempp from index 1. Each signal's name and pins are passed to ntsout and the
' result is stored in tempn from index 1. tempp(0) always receives the part count as a string, and
' tempn(0) receives the net count only when nets are read. partsout = 1 stops reading after the
' parts.
Namespace MELVARIX_CHANGE_EX
Module mnpapin
    Public Sub npapin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim i As Integer
        Dim bb As String
        Dim ii As Integer
        Dim tab As Integer
        Dim temp As String
        Dim moji As String
        Dim data(50000) As String

        bb = vbCrLf
        ' Stays "bad" unless a *NET line is reached, and the same flag decides below whether the
        ' net section is read at all.
        checknet = "bad"
        i = 1
        FileOpen(1, fname, OpenMode.Input)
        Do While Not EOF(1)
            Dim pto As String
            pto = LineInput(1)
            tab = 0
            temp = ""
            If pto = "" Then
                Continue Do
            End If
            pto = UCase(pto)
            ii = Len(pto)
            ii = ii + 1
            ' Runs one past the line length, so Mid returns an empty string at the end, and that
            ' empty string ends the last token.
            For ab = 1 To ii
                moji = Mid(pto, ab, 1)
                ' A ! drops the rest of the line and skips its store; only a keyword already
                ' matched earlier on the line still acts.
                If moji = "!" Then
                    Continue Do
                End If
                ' Keyword tests look at the token built so far before the current character is
                ' added, so they fire one character after the keyword is complete.
                If temp = "*PART*" Then
                    temp = ""
                    data(1) = ""
                    data(2) = ""
                    data(3) = ""
                    Exit For
                ElseIf temp = "*REMARK*" Then
                    temp = ""
                    Exit For
                ElseIf temp = "*NET" Then
                    checknet = "good"
                    GoTo jj
                ElseIf tab = 1 And moji = "" And temp <> "" Then
                    data(1) = temp
                    data(3) = temp
                    temp = ""
                    moji = ""
                ElseIf tab = 0 And (moji = "" Or moji = " " Or moji = Chr(9)) And temp <> "" Then
                    data(2) = temp
                    temp = ""
                    moji = ""
                    tab = 1
                Else
                    If moji <> " " And moji <> "" And moji <> Chr(9) Then
                        temp = temp & moji
                    End If
                End If
            Next ab
            If data(1) <> "" Then
                If revprt = 1 Then
                    ptsoutr(data, temp)
                Else
                    ptsout(data, temp)
                End If
                tempp(i) = temp
                i = i + 1
                ' A later line without a value, or a keyword line, stores nothing.
                data(1) = ""
            End If
        Loop
jj:
        tempp(0) = CStr(i - 1)
        i = 1
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
        Else
            If partsout = 1 Then
                FileClose(1)
            Else
                Dim pto As String
                ' tab is the next free pin slot; slots 0 and 1 hold the signal name and pin count,
                ' so the count is always tab - 2.
                tab = 2
                temp = ""
                ' temp is not reset per line, but every token is flushed at the line's empty end
                ' position, so it starts each line empty.
                Do While Not EOF(1)
                    pto = LineInput(1)
                    pto = UCase(pto)
                    ii = Len(pto)
                    ii = ii + 1
                    For ab = 1 To ii
                        moji = Mid(pto, ab, 1)
                        ' A new header first packs the previous signal from data(0) and data(2) to
                        ' data(tab - 1); at the first header data(0) is still empty, so nothing is
                        ' packed.
                        If temp = "*SIGNAL*" Or temp = "*SIG*" Then
                            If data(0) <> "" Then
                                data(1) = CStr(tab - 2)
                                temp = ""
                                ntsout(data, temp)
                                tempn(i) = temp
                                i = i + 1
                                temp = ""
                                tab = 2
                            End If
                            temp = ""
                            ' The name is everything after the character that follows the keyword,
                            ' spaces included, so *SIGNAL* GND gives GND.
                            For ac = ab + 1 To ii
                                moji = Mid(pto, ac, 1)
                                If moji <> "" Then
                                    temp = temp & moji
                                End If
                            Next ac
                            data(0) = temp
                            temp = ""
                            Exit For
                        ElseIf temp = "*END*" Or temp = "*MISC*" Or temp = "*END" Or temp = "*MISC" Then
                            temp = ""
                            data(1) = CStr(tab - 2)
                            ntsout(data, temp)
                            tempn(i) = temp
                            i = i + 1
                            GoTo kk
                        ElseIf (moji = " " Or moji = Chr(9) Or moji = "") And temp <> "" Then
                            data(tab) = temp
                            tab = tab + 1
                            temp = ""
                        Else
                            If moji <> " " And moji <> "" And moji <> Chr(9) Then
                                temp = temp & moji
                            End If
                        End If
                    Next ab
                Loop
kk:
                FileClose(1)
                tempn(0) = CStr(i - 1)
                Array.Clear(data, 0, data.Length)
            End If
        End If
    End Sub
End Module
End Namespace
