' Reads a netlist in two passes over one open file. The first pass looks for a line whose first
' non-blank characters spell NET or NETS, and the second pass reads the nets after it. Each net's
' name and comma-separated pins go into netname, are packed by ntsout into one string and are
' stored in tempn from index 1, with the count in tempn(0). Without the header, Form4 is hidden
' and checknet stays bad.
Option Strict Off
Option Explicit On
Namespace MELVARIX_CHANGE_EX
Module mncr2in
    '*********************************************************************
    ' Module: mncr2in
    ' This module will trasfer the concentrat netlist to ENTITY netlist
    '*********************************************************************
    Public Sub ncr2in(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        'check the netlist format
        'if it cut the repeat net number
        Dim temp, pntr As String
        Dim ln, chlen As Integer
        Dim pin As Integer
        Dim pinc As String
        Dim logdrv, logrcv As Integer
        Dim ist As Integer
        Dim i, pnt As Integer
        Dim netname(50000) As String
        Dim temp2 As String
        Dim netline As String
        pntr = Chr(13) + Chr(10)
        checknet = "bad"
        tempp(0) = "0"
        ist = 1
        FileOpen(1, fname, OpenMode.Input)
        Do While Not EOF(1)
            temp = ""
            netline = LineInput(1)
            ln = Len(netline)
            ln = ln + 1
            ' This test is case-sensitive, because this pass does not uppercase the line.
            For i = 1 To ln
                pinc = Mid(netline, i, 1)
                If pinc <> "" And pinc <> " " And pinc <> Chr(9) Then
                    temp = temp & pinc
                End If
                If temp = "NETS" Or temp = "NET" Then
                    checknet = "good"
                    Exit Do
                End If
            Next i
        Loop
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        ElseIf partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If
        temp = ""
        logdrv = 2
        ist = 1
        ' Reading goes on from the line after the header, since the file is still open.
        Do While Not EOF(1)
            netline = LineInput(1)
            netline = UCase(netline)
            ln = Len(netline)
            ln = ln + 1
            For pin = 1 To ln
                pinc = Mid(netline, pin, 1)
                ' An asterisk ends the useful part of the line.
                If pinc = "*" Then
                    Exit For
                End If
                If temp = "END" Then
                    FileClose(1)
                    GoTo NEXT0
                End If
                'if a new net starts in the line,then store the previous net
                If pin = 2 And pinc <> " " And netname(0) <> "" Then
                    ' A non-space in column 2 marks a new net; logdrv is two past the last stored
                    ' pin, so logdrv - 2 is the previous net's pin count.
                    netname(1) = CStr(logdrv - 2)
                    temp = ""
                    ntsout(netname, temp)
                    tempn(ist) = temp
                    ist = ist + 1
                    temp = ""
                    netname(0) = ""
                End If
                'if the network number is ending,then store the network
                If pinc = " " And temp <> "" And netname(0) = "" Then
                    'if the temp variable is not empty then store it to netname variable
                    netname(0) = temp
                    temp = ""
                    logdrv = 2
                ElseIf (pinc = "," Or pin = ln) And temp <> "" Then
                    logrcv = Len(temp)
                    logrcv = logrcv + 1
                    netname(logdrv) = ""
                    chlen = 0
                    For pnt = 1 To logrcv
                        temp2 = Mid(temp, pnt, 1)
                        ' Only the first dash that is not at the token start becomes a dot.
                        If temp2 = "-" And pnt <> 1 And chlen = 0 Then
                            temp2 = "."
                            chlen = 1
                        End If
                        netname(logdrv) = netname(logdrv) & temp2
                    Next pnt
                    logdrv = logdrv + 1
                    temp = ""
                ElseIf pinc <> "," And pinc <> " " And pinc <> "" And pinc <> Chr(9) Then
                    temp = temp & pinc
                End If
            Next pin
        Loop
        FileClose(1)
        temp = ""
        ' Flushes the last net, since no later header line triggers it.
        netname(1) = CStr(logdrv - 2)
        ntsout(netname, temp)
        tempn(ist) = temp
        ist = ist + 1
NEXT0:
        ' tempn(0) is the number of stored nets; the END jump reaches this line without passing
        ' through the flush above.
        tempn(0) = ist - 1
        System.Array.Clear(netname, 0, netname.Length)
    End Sub
End Module
End Namespace
