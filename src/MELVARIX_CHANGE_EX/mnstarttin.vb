' Reads a netlist in which a line "NAME : pins..." opens a net and later lines without ":" add
' more pins to it. Each line is uppercased and runs of spaces are collapsed before it is split.
' The open net builds up in the local net array: slot 0 holds the name, slot 1 the pin count, and
' slots 2 onward the pins. When the next header arrives, or the file ends, mntsout.ntsout formats
' that array into tempn, starting at index 1. No part records come from this format.
Namespace MELVARIX_CHANGE_EX
Module mnstarttin
    Public Sub nstarttin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim linbuf As String
        Dim bufout As String
        Dim ntrec As String
        Dim intnt As String
        Dim intch As Integer
        Dim lenbuf As Integer
        Dim ntpos As Integer
        Dim net(50000) As String
        Dim accept As Integer
        Dim n As Integer
        Dim nettools() As String
        Dim iitwe As Integer
        Dim lennt As Integer
        Dim numnet As Integer
        Dim i As Integer
        Dim linbuf1 As String
        Dim linvar As String = ""
        Dim crlf As String
        Dim lfonly As String
        Dim pastbl As Integer
        Dim ntflag As Integer

        crlf = vbCrLf
        lfonly = vbLf
        ' checknet stays "bad" unless at least one header line is seen; the check after the loop
        ' then hides Form4 and returns without setting tempn(0).
        checknet = "bad"
        bufout = ""
        FileOpen(1, fname, OpenMode.Input)
        ntpos = 0
        ' Entry 0 of tempp holds the record count, so "0" means no parts.
        tempp(0) = "0"
        numnet = 1

        ' With partsout = 1 the routine returns before reading nets and leaves tempn as it was.
        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If

        ntpos = 0
        ntflag = 0
        Do Until EOF(1)

            bufout = ""
            linbuf1 = LineInput(1)
            linbuf1 = UCase(linbuf1)

            If linbuf1 = "" Then
            Else
                ' take out spaces with in nets
                lenbuf = Len(linbuf1)
                ' The loop runs one position past the end, where Mid returns "", so nothing extra
                ' is appended.
                lenbuf = lenbuf + 1
                pastbl = 0
                For intch = 1 To lenbuf
                    intnt = Mid(linbuf1, intch, 1)
                    ' Only the first space of a run is kept, so "GND  :  U1(3)" becomes "GND :
                    ' U1(3)" and Split(" ") yields name, ":" and pins.
                    If pastbl = 0 And intnt = " " Then
                        pastbl = 1
                    ElseIf pastbl = 1 And intnt = " " Then
                        intnt = ""
                    Else
                        pastbl = 0
                    End If
                    linvar = linvar & intnt

                Next intch
                linbuf1 = linvar
                linvar = ""
                nettools = linbuf1.Split(" ")
                iitwe = nettools.Length
                ' Lines whose first token is "**" are ignored.
                If nettools(0) = "**" Then
                ElseIf ntflag = 0 And iitwe > 1 AndAlso nettools(1) = ":" Then
                    checknet = "good"
                    net(0) = nettools(0)
                    ' Pins start at slot 2 because slots 0 and 1 hold the name and the count.
                    ntpos = 2
                    ntflag = 1
                    ' Pins start at the third token. If the line ends in a space, the last token is
                    ' empty and skipped. "U1(3)" becomes "U1.3".
                    For n = 2 To iitwe - 1

                        If nettools(n) <> "" Then
                            nettools(n) = nettools(n).Replace("(", ".")
                            nettools(n) = nettools(n).Replace(")", "")
                            net(ntpos) = nettools(n)
                            ntpos = ntpos + 1
                        End If
                    Next n
                ElseIf ntflag = 1 And iitwe > 1 AndAlso nettools(1) = ":" Then
                    ' A new header closes the previous net: pins in slots 2..4 leave ntpos at 5,
                    ' so the count is 3.
                    net(1) = ntpos - 2
                    mntsout.ntsout(net, bufout)
                    tempn(numnet) = bufout
                    numnet = numnet + 1
                    net(0) = nettools(0)
                    ntpos = 2
                    For n = 2 To iitwe - 1

                        If nettools(n) <> "" Then
                            nettools(n) = nettools(n).Replace("(", ".")
                            nettools(n) = nettools(n).Replace(")", "")
                            net(ntpos) = nettools(n)
                            ntpos = ntpos + 1
                        End If
                    Next n
                ElseIf ntflag = 1 And iitwe > 0 AndAlso (iitwe = 1 OrElse nettools(1) <> ":") Then
                    ' On a continuation line, every token is a pin of the open net.
                    For n = 0 To iitwe - 1

                        If nettools(n) <> "" Then
                            nettools(n) = nettools(n).Replace("(", ".")
                            nettools(n) = nettools(n).Replace(")", "")
                            net(ntpos) = nettools(n)
                            ntpos = ntpos + 1
                        End If
                    Next n

                End If
            End If
        Loop
        FileClose(1)

        ' This flushes the last net after end of file, but only if it has at least one pin; a
        ' final header with no pins is not stored.
        If ntpos > 2 Then
            net(1) = ntpos - 2
            mntsout.ntsout(net, bufout)
            tempn(numnet) = bufout
            numnet = numnet + 1
            net(0) = ""
        End If


        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If


        ' numnet is one past the last stored index, so this gives the count.
        tempn(0) = numnet - 1

        Array.Clear(net, 0, net.Length)
        Exit Sub
    End Sub

End Module
End Namespace
