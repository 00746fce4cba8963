Namespace MELVARIX_CHANGE_EX
Module mnexpout
    ''' <summary>
    ''' Writes the nets section, then the parts section, and replaces fname in a single write.
    ''' </summary>
    Sub nexpout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim stmp As String
        Dim ttmp As String
        Dim pt As Integer
        Dim netlen As Integer
        Dim netw(50000) As String
        Dim i As Integer
        Dim j As Integer
        Dim stmp3 As String
        Dim snet As String

        Dim id As Object = 0
        Dim pre As String = ""
        Dim num As Integer
        Dim bp As String

        '*******************************************************************************
        '* This subroutine outputs the net list file in expanded net list format.
        '* The parameters are passed as follows:
        '*    fname$  = 	the name of the file to be written to
        '*    tempp$  =		the array containing a list of part numbers
        '*    tempn$	=		the array containing a list of"net nodes"
        '******************************************************************************
        stmp = ""

        'set end line character to carriage return/line feed combination as required for pc based windows

        bp = vbCrLf              ' bp is end line character string

        stmp = stmp + ";; V4.1.0" + bp
        stmp = stmp + "%net" + bp
        stmp = stmp + "%Prior=1" + bp + bp
        stmp = stmp + "%page=0" + bp

        For i = 1 To tempn(0) Step 1
            ts1net(netw, tempn(i))
            stmp = stmp + "\" + netw(0) + "\" + "    "
            netlen = 0
            netlen = Len(netw(0))
            ' This is the width of the "\NAME\" prefix plus four spaces. For net GND it is 9.
            netlen = netlen + 6
            For pt = 2 To netw(1) + 1 Step 1
                num = Len(netw(pt))
                ' Each node costs its length plus 5: two delimiters, the trailing space, and two
                ' more because "." is written as "\-\". Node U1.3 after GND gives 9 + 4 + 5 = 18.
                netlen = netlen + num + 5
                ' The check runs before the node is written. A node that would pass 78 columns
                ' moves to a continuation line starting "*  ", which counts as width 3.
                If (netlen > 78) Then
                    stmp = stmp + bp + "*  "
                    netlen = 3 + num + 5
                End If
                num = num + 1
                stmp = stmp + "\"
                ' The loop reads one character past the end. Mid returns an empty string there,
                ' which adds nothing.
                For j = 1 To num Step 1
                    ttmp = Mid(netw(pt), j, 1)
                    If (ttmp = ".") Then
                        ttmp = "\-\"
                    End If
                    stmp = stmp + ttmp
                Next j
                stmp = stmp + "\ "
            Next pt
            stmp = stmp + bp
        Next i
        stmp = stmp + bp
        snet = stmp

        '**************************************************************************
        '* Output the parts section
        '******************************************************************************
        StrSort(tempp, 1, tempp(0), 0)

        'tempp$(0) contains partlist size
        stmp = ""
        stmp = "%Part" + bp
        stmp3 = ""
        pt = 0
        Dim partleng As Integer
        For i = 1 To tempp(0) Step 1
            pt = pt + 1
            pts1in(netw, tempp(i))
            ' When the part matches the previous entry, its value is appended to the current line.
            ' The line wraps to a "* " continuation line at 76 columns.
            If (pre = netw(1)) Then
                num = Len(netw(2))
                id = id + num + 3
                If (id < 76) Then
                    stmp3 = stmp3 + " \" + netw(2) + "\"
                Else
                    stmp3 = stmp3 + " " + bp + "* "
                    partleng = Len(netw(2))
                    id = 2 + partleng + 3
                    stmp3 = stmp3 + " \" + netw(2) + "\"
                End If
            Else
                ' The first part opens without a preceding line break. Every later part first ends
                ' the previous line with " " and a line break.
                If (pt = 1) Then
                    stmp3 = stmp3 + "\" + netw(1) + "\" + "   "
                    stmp3 = stmp3 + " \" + netw(2) + "\"
                    partleng = Len(netw(1))
                    Dim lline As Integer
                    lline = Len(netw(2))
                    ' This is the width of "\NAME\", three spaces, " \" and the closing "\". That
                    ' equals the part name length plus the value length plus 8.
                    id = 5 + partleng + 3 + lline
                Else
                    stmp3 = stmp3 + " " + bp
                    stmp3 = stmp3 + "\" + netw(1) + "\" + "   "
                    stmp3 = stmp3 + " \" + netw(2) + "\"
                    partleng = Len(netw(1))
                    Dim lline As Integer
                    lline = Len(netw(2))
                    id = 5 + partleng + 3 + lline
                End If
            End If
            pre = netw(1)
        Next i
        If (stmp3 <> "") Then
            stmp3 = stmp3 + " " + bp
        End If
        stmp = stmp + stmp3
        snet = snet + stmp
        FileOpen(1, fname, OpenMode.Output)
        ' PrintLine adds its own line break after the text.
        PrintLine(1, snet)
        FileClose(1)
        'prepare arrays to be used by other subroutines

        Array.Clear(netw, 0, netw.Length)

        Exit Sub
    End Sub
End Module
End Namespace
