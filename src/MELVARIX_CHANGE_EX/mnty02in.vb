' Reads a netlist in which each net starts with a NET line naming it, followed by one pin per
' line, with a blank line ending the net. Pins are gathered in tempnets, where slot 0 holds the
' net name, slot 1 the pin count and slot 2 onward the pins. Each finished net is passed to
' ntsout, and the resulting string goes into tempn. When partsout is 1 the file is closed and
' nothing is read.
Namespace MELVARIX_CHANGE_EX
Module mnty02in
    Sub nty02in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim textbox1 As String
        Dim rt1 As String
        Dim rt2 As String
        Dim netpins As Integer
        Dim tempnets(50000) As String

        rt1 = vbNewLine
        rt2 = vbLf
        ' Stays "bad" unless a NET name line is found, which decides between the Form4.Hide and
        ' store branches at the end.
        checknet = "bad"
        textbox1 = ""
        FileOpen(1, fname, OpenMode.Input)
        netpins = 0
        tempp(0) = "0"
        Dim x1() As String
        Dim portcnt As Integer
        Dim ic As Integer = 1
        Dim tstring As String
        If partsout = 1 Then 'CHECK TO SEE IF REV TABLE ONLY
            FileClose(1)   'CLOSE FILE IF REVERSE TABLE ONLY
        Else
            netpins = 0
            Do Until EOF(1)
                textbox1 = ""
                tstring = LineInput(1)
                tstring = UCase(tstring) 'MAKE ALL CAPS
                ' A net with no pins leaves netpins at 2, so it is skipped and its slots are
                ' reused.
                If tstring = "" Then 'BLANK LINE ENDS THE NET
                    If netpins > 2 Then
                        ' For example, NET "A" followed by U1.1 and R2.2 leaves netpins at 4, so
                        ' the count stored is 2.
                        tempnets(1) = netpins - 2 'NUMBER OF NET POINTS
                        ntsout(tempnets, textbox1) 'SEND TO NTSOUT
                        tempn(ic) = textbox1 'STORE IN TEMPN
                        ic = ic + 1
                        tempnets(0) = ""
                        netpins = 0
                    End If
                Else
                    x1 = tstring.Split(" ")
                    portcnt = x1.Length
                    If portcnt > 1 Then x1(1) = x1(1).Replace("""", "")
                    ' Exactly two tokens are needed here; a line such as NET A B is stored as a
                    ' pin named NET.
                    If x1(0) = "NET" And portcnt = 2 Then 'NET NAME LINE
                        checknet = "good"
                        tempnets(0) = x1(1)
                        netpins = 2
                    Else
                        ' Only the first token of a pin line is kept.
                        tempnets(netpins) = x1(0) 'STORE NET POINT
                        netpins = netpins + 1
                    End If
                End If
            Loop
            FileClose(1)
            ' Stores a final net when the file does not end with a blank line.
            If netpins > 2 And tempnets(0) <> "" Then 'STORE LAST NET
                tempnets(1) = netpins - 2
                ntsout(tempnets, textbox1)
                tempn(ic) = textbox1
                ic = ic + 1
                tempnets(0) = ""
            End If
            If checknet <> "good" Then
                Form4.Hide()
                FileClose(1) 'CLOSE FILE
            Else
                ' Slot 0 holds the number of net strings stored from slot 1 onward.
                tempn(0) = ic - 1
                Array.Clear(tempnets, 0, tempnets.Length)
            End If
        End If
    End Sub
End Module
End Namespace
