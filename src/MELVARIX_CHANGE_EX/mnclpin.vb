' Reads a netlist in which each net begins on a line whose column 2 holds the net name and turns
' every net into one string in tempn through ntsout. Lines that do not start with a space are
' skipped, and pins may continue on further lines. A net is written out when the next net header
' appears, and once more after the file ends.
Option Strict Off
Option Explicit On
Namespace MELVARIX_CHANGE_EX
Module mnclpin
    '*********************************************************************
    ' Module: mnclpin
    ' This module will trasfer the concentrat netlist to ENTITY netlist
    ' pin unit is pin-ruop e.g., 3-3-5-2
    '*********************************************************************
    Public Sub nclpin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim spc, ln, pinc As String
        Dim temp As Integer
        Dim logrcv As Integer
        Dim pntr As String
        Dim rline As Integer
        ' Layout handed to ntsout: index 0 holds the net name, index 1 the pin count as text, and
        ' index 2 onward the pins.
        Dim netname(50000) As String
        Dim ijij, ij, pin As Integer
        Dim logcnt As Integer

        pntr = Chr(13) + Chr(10)
        FileOpen(1, fname, OpenMode.Input)
        logcnt = 0
        tempp(0) = "0"

        If partsout = 1 Then
            FileClose(1)
            Exit Sub
        End If
        ijij = 1
        Do While Not EOF(1)
            spc = ""
            ln = LineInput(1)
            ln = UCase(ln)
            pinc = Mid(ln, 1, 1)
            If pinc <> " " Then
                GoTo NEXT0
            End If
            pinc = Mid(ln, 2, 1)
            ' A non-space in column 2 starts a new net, so the net gathered so far is flushed
            ' first; a net named ******** is built but not stored.
            If pinc <> " " And netname(0) <> "" Then
                Call ntsout(netname, spc)
                If netname(0) <> "********" Then

                    tempn(ijij) = spc
                    ijij = ijij + 1
                End If
            End If
            logrcv = Len(ln)
            ' Scanning one past the end makes Mid return an empty string there, which closes the
            ' line's last pin token.
            logrcv = logrcv + 1

            For rline = 1 To logrcv
                pinc = Mid(ln, rline, 1)
                If pinc <> " " And rline = 2 Then
                    logcnt = 2
                    spc = ""
                    ' The name runs from column 2 to the first space found up to column 25, and
                    ' logcnt restarts at 2 for the new net's pins.
                    For ij = rline To 25
                        pinc = Mid(ln, ij, 1)
                        If pinc = " " Then
                            netname(0) = spc
                            rline = ij
                            Exit For
                        End If
                        spc = spc & pinc
                    Next ij
                ElseIf pinc <> " " And pinc <> "" Then
                    spc = ""
                    temp = 0
                    For pin = rline To logrcv
                        pinc = Mid(ln, pin, 1)
                        ' Only the first dash after a token's first character becomes a dot, so
                        ' 3-3-5-2 is stored as 3.3-5-2.
                        If pinc = "-" And temp = 0 And rline <> pin Then
                            pinc = "."
                            temp = 1
                        End If
                        If pinc = " " Or pinc = "" Then
                            netname(logcnt) = spc
                            netname(1) = CStr(logcnt - 1)

                            logcnt = logcnt + 1
                            ' Moving rline to the token's end lets the outer loop resume after it.
                            rline = pin
                            Exit For
                        End If
                        spc = spc & pinc
                    Next pin
                End If
            Next rline

NEXT0:
        Loop
        FileClose(1)
        ' logcnt stays two past the last pin index, so this is the final net's pin count; no
        ' header follows that net to flush it.
        netname(1) = CStr(logcnt - 2)
        spc = ""
        Call ntsout(netname, spc)
        If netname(0) <> "********" Then
            tempn(ijij) = spc
            ijij = ijij + 1
        End If

        If netname(0) = "" Or netname(1) = "" Or netname(2) = "" Then
            Form4.Hide()
            checknet = "bad"
        Else
            tempn(0) = (ijij - 1)
            System.Array.Clear(netname, 0, netname.Length)
        End If
    End Sub
End Module
End Namespace
