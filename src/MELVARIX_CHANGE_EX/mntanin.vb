Namespace MELVARIX_CHANGE_EX
Module mntanin
    ''' <summary>
    ''' Reads the file in two passes over one open handle. Part records go to tempp and nets go to
    ''' tempn; each array fills slots from 1 and holds its count in slot 0. checknet reports whether
    ''' a net section was reached, partsout = 1 stops after the parts, and revprt picks the part
    ''' formatter.
    ''' </summary>
    Public Sub ntanin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim linbuf As String
        Dim bufout As String
        Dim crlf As String
        Dim lenbuf As Integer
        Dim intch As Integer
        Dim intnt As String
        ' Shared scratch space: for parts, slots 1 to 4 hold fields; for nets, slot 0 is the name,
        ' slot 1 the pin count and slots 2 to 50000 the pins.
        Dim net(50000) As String
        Dim numnet As Integer
        Dim ntpos As Integer
        Dim inet As Integer
        Dim linbuf1 As String
        Dim ptsbeg As Integer
        Dim datback As Integer     'used for partsfile pin description at end of line
        Dim i As Integer
        Dim lennt As Integer
        Dim ntrec As String


        crlf = vbCrLf
        ' File number 1 is fixed, and every exit path closes it.
        FileOpen(1, fname, OpenMode.Input)
        checknet = "bad"
        numnet = 1
        ' In the parts section a part follows "[", one field per line, and ends at "]". This loop
        ' ends at a line starting with "(", the first net.
        Do Until EOF(1)

            linbuf = LineInput(1)
            ' In this section inet only counts quotes on the current line.
            inet = 0
            bufout = ""
            linbuf = UCase(linbuf)

            lenbuf = Len(linbuf)
            ' Looping one past the end makes Mid return "", which marks the end of the line and
            ' stores the field gathered so far.
            lenbuf = lenbuf + 1
            For intch = 1 To lenbuf
                intnt = Mid(linbuf, intch, 1)
                ' Quotes are counted but never kept in a field.
                If intnt = Chr(34) Then
                    inet = inet + 1
                ElseIf bufout = "(" Then
                    bufout = ""
                    checknet = "good"
                    Exit Do
                ElseIf ptsbeg = 1 And intnt = "" Then
                    net(1) = bufout
                    bufout = ""
                    ptsbeg = 4
                ElseIf intnt = "[" Then
                    bufout = ""
                    ptsbeg = 2
                    Exit For
                ElseIf ptsbeg = 2 And intnt = "" Then
                    net(2) = bufout
                    bufout = ""
                    ptsbeg = 3
                ElseIf ptsbeg = 3 And intnt = "" Then
                    net(3) = bufout
                    bufout = ""
                    ptsbeg = 1
                ElseIf ptsbeg = 4 And intnt = "" Then
                    net(4) = bufout
                    bufout = ""
                    ptsbeg = 5
                ElseIf ptsbeg = 5 And intnt = "" Then
                    net(4) = net(4) & " " & bufout
                    bufout = ""
                ElseIf intnt = "]" Then
                    bufout = ""
                    ptsbeg = 0
                    Exit For
                ElseIf intnt <> " " And intnt <> "" And intnt <> Chr(9) And _
                    intnt <> Chr(34) And intnt <> ")" Then
                    bufout = bufout & intnt
                End If

            Next intch

            ' The record is written at the end of the line that fills net(1). Clearing net(1)
            ' stops it being written twice.
            If net(1) <> "" Then
                If revprt = 1 Then
                    mptsoutr.ptsoutr(net, bufout)
                Else
                    mptsout.ptsout(net, bufout)
                End If
                tempp(numnet) = bufout
                numnet = numnet + 1
                net(1) = ""
            End If

        Loop

        ' If no "(" was found, neither count is set.
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If
        ' For example, three records leave numnet at 4, so tempp(0) becomes "3".
        tempp(0) = numnet - 1

        numnet = 1
        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If

        'get nets
        inet = 1
        ' ntpos is the next pin slot, because slots 0 and 1 hold the name and count.
        ntpos = 2
        ' The first net's "(" line was consumed above, so the next non-empty line becomes that
        ' net's name.
        bufout = ""
        Do Until EOF(1)
            linbuf = LineInput(1)
            linbuf = UCase(linbuf)
            lenbuf = Len(linbuf)
            lenbuf = lenbuf + 1
            For intch = 1 To lenbuf
                intnt = Mid(linbuf, intch, 1)
                If intnt = "(" Then
                    inet = 1
                    bufout = ""
                    net(0) = ""
                ElseIf intnt = "" And inet = 1 And bufout <> "" And net(0) = "" Then
                    net(0) = bufout
                    bufout = ""
                    ntpos = 2
                    inet = 2
                ElseIf (intnt = " " Or intnt = "") And inet = 2 And bufout <> "" And net(0) <> "" Then
                    lennt = Len(bufout)
                    lennt = lennt + 1
                    net(ntpos) = ""
                    For i = 1 To lennt
                        ntrec = Mid(bufout, i, 1)
                        If ntrec = "," And i <> 1 Then
                            ntrec = "."
                        End If

                        net(ntpos) = net(ntpos) & ntrec
                    Next i
                    ntpos = ntpos + 1
                    bufout = ""
                    Exit For
                ElseIf intnt = ")" And inet = 2 Then
                    ' ")" closes the net. The count is slots used, e.g. ntpos 5 gives 3 pins.
                    net(1) = ntpos - 2
                    bufout = ""
                    ' Whatever ntsout leaves in bufout is stored as this net's entry. Clearing
                    ' net(0) lets the next "(" start a new name.
                    mntsout.ntsout(net, bufout)
                    tempn(numnet) = bufout
                    numnet = numnet + 1
                    bufout = ""
                    net(0) = ""
                    inet = 0
                Else
                    If intnt <> " " And intnt <> "" And intnt <> Chr(9) Then
                        bufout = bufout & intnt
                    End If
                End If
            Next intch
        Loop
        FileClose(1)

        tempn(0) = numnet - 1


        Array.Clear(net, 0, net.Length)
        Exit Sub
    End Sub
End Module
End Namespace
