' Reads a quoted, tab-separated file in two passes over one open handle. The first pass turns each
' line after *PARTS into a packed part string in tempp and stops at *NET. The second pass resumes
' on the next line and builds packed nets in tempn. Counts go into tempp(0) and tempn(0). Spaces,
' tabs and quotes are dropped from every field. Without a *PARTS line, checknet stays "bad", Form4
' is hidden and nothing more is read; partsout = 1 stops after the parts.
Namespace MELVARIX_CHANGE_EX
Module mnsfxin
    Public Sub nsfxin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim templine1 As String
        Dim temptext As String
        Dim crlf, tab As String
        Dim drv As Integer
        Dim netname As String
        Dim k As Integer
        Dim pos As Integer
        Dim graph As String
        Dim graph1 As String
        Dim i As Integer
        Dim s As Integer
        Dim cnt As Integer
        Dim state As Integer
        Dim j As Integer
        Dim partn, tspartn1, tspartn2, tslayer As String
        Dim tsn(50000) As String

        crlf = vbCrLf
        temptext = ""
        checknet = "bad"
        k = 1
        FileOpen(1, fname, OpenMode.Input)
        Do While Not EOF(1)
            templine1 = LineInput(1)
            cnt = 0
            ' These slots are cleared on every line, including the *NET line, so the second pass
            ' starts with tsn(2) empty.
            tsn(1) = ""
            tsn(2) = ""
            tsn(3) = ""
            netname = ""
            templine1 = UCase(templine1)

            drv = Len(templine1)
            drv = drv + 1
            For pos = 1 To drv
                graph = Mid(templine1, pos, 1)
                If graph = "#" And pos = 1 Then
                    Continue Do
                End If
                ' The check runs on the character after the word, so "*PARTS" followed by a space
                ' or the line end switches mode and skips the rest of that line.
                If netname = "*PARTS" Then
                    temptext = "parts"
                    checknet = "good"
                    Continue Do
                End If
                If graph = "'" Then
                    cnt = cnt + 1
                End If
                If netname = "*NET" Then
                    netname = ""
                    temptext = "net"
                    Exit Do
                End If
                ' cnt counts quotes, so fields 1, 2 and 4 close at quotes 2, 4 and 8. Field 3 is
                ' never cut off and runs into field 4 in tsn(3). An empty field 2 is stored as
                ' "X".
                If graph = "'" And cnt = 2 And temptext = "parts" Then
                    tsn(2) = netname
                    netname = ""
                    graph = ""
                ElseIf graph = "'" And cnt = 8 And temptext = "parts" Then
                    tsn(3) = netname
                    netname = ""
                    graph = ""
                    Exit For
                ElseIf graph = "'" And cnt = 4 And temptext = "parts" Then
                    If netname = "" Then
                        netname = "X"
                    End If
                    tsn(1) = netname
                    netname = ""
                    graph = ""
                ElseIf graph <> "'" And graph <> " " And graph <> "" And graph <> vbTab Then
                    netname = netname & graph
                End If

            Next
            If temptext = "parts" Then
                If revprt = 1 Then
                    Call mptsoutr.ptsoutr(tsn, netname)
                Else : Call mptsout.ptsout(tsn, netname)

                End If
                tempp(k) = netname

                k = k + 1
            End If
        Loop
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            GoTo nextpart
        End If
        tempp(0) = k - 1
        k = 1

        If partsout = 1 Then
            FileClose(1)
            GoTo nextpart
        End If
        j = 2
        netname = ""
        Do Until EOF(1)
            templine1 = LineInput(1)
            netname = ""
            graph1 = ""
            cnt = 0
            state = 1
            If templine1 = "" Then
                GoTo next1
            Else
                templine1 = UCase(templine1)
                drv = Len(templine1)
                drv = drv + 1
            End If
            For pos = 1 To drv
                graph = Mid(templine1, pos, 1)
                If graph = "#" And pos = 1 Then
                    GoTo next1
                End If
                If graph = "'" Then
                    cnt = cnt + 1
                End If
                ' A '*' after the second quote marks a net header such as 'VCC' followed by
                ' *WIDTH=, and netname then holds the bare name.
                If graph = "*" And cnt = 2 Then
                    ' tsn(2) is empty only until the first pin of the file is stored. Before that,
                    ' headers just record the name; after it, every header packs the previous net.
                    If tsn(2) = "" Then
                        tsn(0) = netname
                        netname = ""
                        GoTo next1
                    Else
                        tsn(1) = j - 2 'how many parts in the melvarix
                        ' ntsout returns its result in netname, so the new name is saved in graph1
                        ' first.
                        graph1 = netname
                        Call mntsout.ntsout(tsn, netname)
                        tempn(k) = netname
                        k = k + 1
                        tsn(0) = graph1
                        j = 2
                        GoTo next1
                    End If

                ElseIf graph = "'" And cnt / (state * 4) = 1 And tsn(0) <> "" Then
                    s = Len(netname)
                    s = s + 1
                    tsn(j) = ""
                    For i = 1 To s
                        graph1 = Mid(netname, i, 1)
                        If graph1 = "/" Then
                            graph1 = "."
                        End If
                        tsn(j) = tsn(j) & graph1
                    Next
                    j = j + 1
                    state = state + 1
                    netname = ""
                ElseIf graph <> "'" And graph <> " " And graph <> "" And graph <> vbTab Then
                    netname = netname & graph
                End If
            Next
next1:
        Loop
        tsn(1) = j - 2
        graph1 = netname
        Call mntsout.ntsout(tsn, netname)
        tempn(k) = netname
        k = k + 1
        netname = ""
        tsn(0) = graph1
        FileClose(1)
        tempn(0) = k - 1
        Erase tsn
nextpart:
    End Sub
End Module
End Namespace
