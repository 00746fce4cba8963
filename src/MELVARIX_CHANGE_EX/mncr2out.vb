' Writes the nets held in tempn as a NETS section ending in $END and replaces the file's contents.
' ts1net splits each entry into netname, and the name is padded to a fixed-width column. The pins
' follow it, separated by commas, four to a line, with every dot turned back into a dash.
Option Strict Off
Option Explicit On
Namespace MELVARIX_CHANGE_EX
Module mncr2out
    '*********************************************************************
    ' Module: mncr2out
    ' This module will write the nets to the concentrate netlist file.
    '*********************************************************************
    Public Sub ncr2out(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        'change the net_header version form version1 to default version
        Dim str1, str2, pntr As String
        Dim dash, pin As Integer
        Dim pinc As String
        Dim ln As Integer
        Dim drvr As Integer
        Dim ijij As Integer
        Dim netname(50000) As String
        Dim count1, gap As Integer

        pntr = Chr(13) + Chr(10)
        str1 = ""
        str2 = ""
        str1 = str1 & "NETS" & pntr
        For ijij = 1 To tempn(0)
            ts1net(netname, tempn(ijij))
            ln = Len(netname(0))
            ' A name of up to 21 characters gets one leading space and 21 minus its length
            ' trailing spaces, so the pins start in column 23; for example, N5 becomes a space, N5
            ' and 19 spaces. Longer names are followed by a single space.
            If ln > 22 Then
                str1 = str1 & netname(0) & " "
            Else
                str1 = str1 & " " & netname(0)
                For dash = 0 To (23 - ln) - 3
                    str1 = str1 & " "
                Next dash
            End If
            gap = 1
            count1 = 0
            For drvr = 2 To netname(1) + 1
                ' count1 / gap / 4 equals 1 after 4, 8, 12 pins, so a line break comes every four
                ' pins; the 21-space indent plus the leading comma keeps the continued pins in
                ' column 23.
                If (count1 / gap / 4) = 1 Then
                    str1 = str1 & pntr
                    For dash = 0 To 20
                        str1 = str1 & " "
                    Next dash
                    gap = gap + 1
                End If
                ln = Len(netname(drvr))
                ln = ln + 1
                For pin = 1 To ln
                    pinc = Mid(netname(drvr), pin, 1)
                    If pinc = "." Then
                        pinc = "-"
                    End If
                    str2 = str2 & pinc
                Next pin
                netname(drvr) = str2
                str2 = ""
                If drvr = 2 Then
                    str1 = str1 & netname(drvr)
                Else
                    str1 = str1 & "," & netname(drvr)
                End If
                count1 = count1 + 1
            Next drvr
            str1 = str1 & pntr
        Next ijij
        str1 = str1 & "$END"
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, str1)
        FileClose(1)
        System.Array.Clear(netname, 0, netname.Length)

    End Sub
End Module
End Namespace
