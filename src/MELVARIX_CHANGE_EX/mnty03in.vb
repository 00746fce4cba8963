Namespace MELVARIX_CHANGE_EX
Module mnty03in
    ''' <summary>
    ''' Reads blocks split by blank lines: the first line of a block is the net name, and each
    ''' following line is a pin written as part-pin. checknet is always "good" for this format.
    ''' </summary>
    Sub nty03in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim ntstring As String
        Dim cpin1 As String = ""
        Dim cpin2 As String = ""
        Dim newrt As String
        Dim tpt() As String = New String(50000) {}
        Dim rtstring As String
        Dim i As Integer
        Dim ic As Integer
        Dim formloop As Integer
        Dim fringe() As String
        Dim tstring As String = ""


        rtstring = vbNewLine
        newrt = ""
        ic = 1
        FileOpen(1, fname, OpenMode.Input)
        checknet = "good"
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1) 'CLOSE FILE
        Else

            '*****************
            ' net / type /
            '*****************
            tpt(0) = "" 'BLANK TPT(0)
            i = 2
            formloop = 0
            Do Until EOF(1)
                ntstring = "" 'CLEAR NTSTRING
                tstring = LineInput(1)
                tstring = UCase(tstring)

                '********************
                ' FORMLOOP = 0
                ' GET FIRST STRING
                ' AND NOT SPACES
                '********************
                If formloop = 0 Then 'FIND FIRST NET
                    ' A blank line here starts no net, so the next line is still taken as the name.
                    tpt(0) = tstring
                    If tstring <> "" Then formloop = 1
                Else
                    '********************************
                    '* FORMLOOP = 1 IF NOT BLANK
                    '*DOES THE STRING =NET = P/N ??
                    '********************************
                    If tstring = "" Then
                        formloop = 0
                        ' Pins start at slot 2, so pins in slots 2 and 3 leave i at 4 and the
                        ' count is 2.
                        tpt(1) = i - 2 'IF NOT FIRST NET THEN STORE PREVIOUS STRINGS
                        ntsout(tpt, ntstring)

                        tempn(ic) = ntstring 'STORE IN TEMPN
                        ic = ic + 1
                        i = 2
                        tpt(0) = "" 'BLANK TPT(0)
                    Else
                        '*** FOR FOR:
                        '*** LOOP TILL LAST " - " LINE
                        '*** SAVE PORT AND PIN # ETC

                        fringe = tstring.Split("-") 'PUT DATA INTO ARRAY FRINGE - STRING PORT AND PART PIN #
                        ' Only the first two "-" pieces are kept: "U5-12" and "U5-12-A" both give
                        ' "U5.12". A pin line with no "-" raises IndexOutOfRangeException.
                        tpt(i) = fringe(0) & "." & fringe(1) 'PUT DATA INTO SPECIAL ARRAY FOR NTSOUT
                        i = i + 1
                    End If
                End If

            Loop
            ''*STORE LAST NET ONCE EOF - 1*
            tpt(1) = i - 2 'IF NOT FIRST NET THEN STORE PREVIOUS STRINGS
            ' A blank line has already stored the last block, and formloop is then 0.
            If formloop = 1 Then
                ntsout(tpt, ntstring) 'SEND TO NTSOUT
                tempn(ic) = ntstring 'STORE IN TEMPN
                ic = ic + 1
            End If
            FileClose(1)
            tempn(0) = ic - 1
            Array.Clear(tpt, 0, tpt.Length)
        End If

    End Sub
End Module
End Namespace
