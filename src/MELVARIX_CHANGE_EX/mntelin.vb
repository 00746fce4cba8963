' Reads a two-section file: first package lines, then a "$NETS" section ending at "$END" or a
' blank line. Each line before "$NETS" other than "$PACKAGES" is split on "!" and ";" into net
' slots 11, 3, 1 and 2. That line is then formatted into tempp by mptsout or mptsoutr, depending
' on revprt. The second loop continues on the same open file. It scans net lines one character at
' a time, and each finished net goes through mntsout.ntsout into tempn.
Namespace MELVARIX_CHANGE_EX
Module mntelin
    Public Sub ntelin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim linbuf As String
        Dim bufout As String
        Dim temp As String
        Dim netstr As String
        Dim inet As Integer
        Dim crlf As String
        Dim lfonly As String
        Dim lenbuf As Integer
        Dim ntpos As Integer
        Dim intch As Integer
        Dim kk As String
        Dim intnt As String
        Dim linbuf1 As String
        Dim net(50000) As String
        Dim inside As Integer
        Dim nethunks() As String
        Dim nethunksize As Integer
        Dim numnet As Integer
        Dim netrec As String
        Dim mark As Integer
        Dim start As Integer
        Dim temp3 As String
        Dim len2 As Integer
        Dim i As Integer
        Dim strsize As Integer


        crlf = vbCrLf
        lfonly = vbLf
        checknet = "bad"
        bufout = ""
        temp = ""
        numnet = 1


        FileOpen(1, fname, OpenMode.Input)
        ntpos = 0
        Do Until EOF(1)

            ' The slots are cleared for each line so a line without a field does not inherit the
            ' previous line's value.
            net(1) = ""
            net(2) = ""
            net(3) = ""
            net(11) = ""
            bufout = ""
            linbuf1 = LineInput(1)
            linbuf1 = UCase(linbuf1)
            ' All spaces are removed, so "R1 ! RES ; 0805" becomes "R1!RES;0805".
            linbuf1 = linbuf1.Replace(" ", "")
            If linbuf1.Contains("$") Then
                ' A line such as "$NETS" splits into "" and "NETS", so the section name is in
                ' element 1.
                nethunks = linbuf1.Split("$")
                nethunksize = nethunks.Length
                If nethunks(1) = "PACKAGES" Then
                    Continue Do
                ElseIf nethunks(1) = "NETS" Then
                    checknet = "good"
                    inside = 10
                    ' Exit Do keeps file 1 open and positioned just after "$NETS" for the net loop
                    ' below.
                    Exit Do
                End If
            End If
            nethunks = linbuf1.Split("!")
            nethunksize = nethunks.Length
            ' With two fields, "R1!RES;0805" gives net(3) = "R1", net(1) = "RES" and net(2) =
            ' "0805".
            If nethunksize = 2 Then
                net(3) = nethunks(0)
                nethunks = nethunks(1).Split(";")
                net(1) = nethunks(0)
                net(2) = nethunks(1)
            ElseIf nethunksize = 3 Then
                net(11) = nethunks(0)
                net(3) = nethunks(1)
                nethunks = nethunks(2).Split(";")
                net(1) = nethunks(0)
                net(2) = nethunks(1)
            End If
            ' Empty slots 3 and 11 fall back to net(1).
            If net(3) = "" Then
                net(3) = net(1)
            End If
            If net(11) = "" Then
                net(11) = net(1)
            End If
            ' ignoring 11 for now becomes a group with enabled code Ci
            mptsout.ptsout(net, bufout)
            If revprt = 1 Then
                mptsoutr.ptsoutr(net, bufout)
            Else
                mptsout.ptsout(net, bufout)
            End If
            tempp(numnet) = bufout
            numnet = numnet + 1
        Loop

        ' The part count is set even when "$NETS" was never found.
        tempp(0) = numnet - 1

        numnet = 1
        ' Without "$NETS" the first loop ran to end of file, so tempn is not touched.
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If

        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If

        'get nets
        inet = 0
        Do Until EOF(1)

            bufout = ""
            linbuf1 = LineInput(1)
            linbuf1 = UCase(linbuf1)
            If linbuf1 = "$END" Or linbuf1 = "" Then
                Exit Do
            End If

            lenbuf = Len(linbuf1)
            lenbuf = lenbuf + 1
            ' inside = 10 collects the name up to ";", and inside = 11 collects pins; spaces and
            ' tabs are never added to bufout.
            For intch = 1 To lenbuf
                intnt = Mid(linbuf1, intch, 1)
                If inside = 10 And intnt = ";" Then
                    net(0) = bufout
                    bufout = ""
                    inet = 2
                    kk = ""
                    inside = 11
                ElseIf inside = 11 And intnt = "," Then
                    If bufout <> "" Then
                        net(inet) = bufout
                        bufout = ""
                        inet = inet + 1
                    End If
                    Exit For
                ElseIf inside = 11 And (intnt = vbTab Or intnt = " " Or intch = lenbuf Or intnt = vbCrLf) And bufout <> "" And net(0) <> "" Then

                    If bufout <> "" Then
                        net(inet) = bufout
                        bufout = ""
                        inet = inet + 1
                    End If

                ElseIf intnt <> " " And intnt <> vbTab And intnt <> "" Then
                    bufout = bufout & intnt
                End If
            Next intch
            ' A line that did not end on a comma closes the net: "GND; U1-3 U2-7" stores pins in
            ' slots 2 and 3, so inet is 4 and the count is 2.
            If inside = 11 And intnt <> "," Then
                net(1) = inet - 2
                mntsout.ntsout(net, bufout)
                tempn(numnet) = bufout
                numnet = numnet + 1
                net(0) = ""
                inside = 10
            End If
        Loop
        FileClose(1)

        ' numnet is one past the last stored index, so this gives the net count.
        tempn(0) = numnet - 1

        Array.Clear(net, 0, net.Length)
        Exit Sub
    End Sub
End Module
End Namespace
