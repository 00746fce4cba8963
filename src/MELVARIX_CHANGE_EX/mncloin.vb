Option Strict Off
Option Explicit On
Namespace MELVARIX_CHANGE_EX
''' <summary>
''' Reads a layout whose nets sit between two lines starting with "---". A net closes when the next
''' line starts with a non-space, so continuation lines must begin with a space.
''' </summary>
Module mncloin
    '*********************************************************************
    ' Module: mncloin                                   Date: OCT.2007
    ' This module will trasfer the concentrat netlist to ENTITY netlist
    '*********************************************************************
    Public Sub ncloin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        'check the netlist format
        'if it cut the repeat net number
        Dim pntr, crflpin As String
        Dim smln, revid, chlen As Integer
        Dim temp As Integer
        Dim rline As Integer
        Dim idntcl As String
        Dim partsin As Integer
        Dim crfle As String
        Dim slen As Integer
        Dim i, ij As Integer

        Dim ijij, ist As Integer
        ' Holds at most 50000 lines, and index 0 is reused for the line count.
        Dim netline(50000) As String
        Dim netname(50000) As String
        pntr = Chr(13) + Chr(10)
        FileOpen(1, fname, OpenMode.Input)
        partsin = 0

        tempp(0) = "0"

        If partsout = 1 Then

            FileClose(1)
            Exit Sub
        End If
        'store the crfl pin to text array
        ijij = 1
        partsin = 1
        Do While Not EOF(1)
            netline(partsin) = LineInput(1)
            netline(partsin) = UCase(netline(partsin))
            partsin = partsin + 1
        Loop
        FileClose(1)
        ' Stored as text and read back into slen by implicit conversion.
        netline(0) = partsin - 1
        'read each pin number for each partnumber
        ist = 0
        slen = netline(0)
        crfle = ""
        For rline = 1 To slen
            idntcl = Mid(netline(rline), 1, 3)
            ' Only a line before the first "---" marks the file good; otherwise checknet keeps the
            ' caller's value.
            If ist = 0 And idntcl <> "---" Then
                checknet = "good"
            ElseIf ist = 0 And idntcl = "---" Then
                'if the component partnumber start
                ist = 1
            ElseIf ist = 1 And idntcl = "---" Then
                ' The second "---" ends the net block and any later lines are ignored.
                Exit For
            Else
                chlen = Len(netline(rline))
                ' One step past the end, where the added space closes the line's last token.
                chlen = chlen + 1
                For i = 1 To chlen
                    idntcl = Mid(netline(rline) & " ", i, 1)
                    ' A token completes only when a space follows it; tabs are dropped, not
                    ' treated as separators.
                    If ist = 1 And crfle <> "" And idntcl = " " Then
                        'if ist=1 then this line is the beginning of each component part number header
                        netname(0) = crfle
                        crfle = ""
                        ist = 2 'the partnumber header completed
                        revid = 2
                    ElseIf ist = 2 And crfle <> "" And idntcl = " " Then
                        netname(revid) = ""
                        temp = 0
                        smln = Len(crfle)
                        'this is after the partnumber header complete, then change the first "-" to "." in pin number
                        For ij = 1 To smln
                            crflpin = Mid(crfle, ij, 1)
                            If crflpin = "-" And ij <> 1 And temp = 0 Then
                                crflpin = "."
                                temp = 1
                            End If
                            netname(revid) = netname(revid) & crflpin
                        Next ij
                        revid = revid + 1
                        crfle = ""
                    ElseIf idntcl <> " " And idntcl <> "" And idntcl <> Chr(9) Then
                        crfle = crfle & idntcl
                    End If
                Next i
                ' Past the last line, netline holds Nothing and Mid returns "", so the final net
                ' is stored too.
                idntcl = Mid(netline(rline + 1), 1, 1)
                If ist = 2 And idntcl <> " " Then
                    ' revid points one past the last pin, so three pins give revid 5 and a count
                    ' of 3.
                    netname(1) = CStr(revid - 2)
                    'this net is complete, then store the net to tempn
                    crfle = ""
                    ntsout(netname, crfle)
                    tempn(ijij) = crfle
                    ijij = ijij + 1
                    crfle = ""
                    netname(0) = ""
                    'this net complete, ready for next new net header
                    ist = 1
                End If
            End If
        Next rline
        If checknet <> "good" Then
            Form4.Hide()
        Else
            tempn(0) = (ijij - 1)
            System.Array.Clear(netname, 0, netname.Length)
            System.Array.Clear(netline, 0, netline.Length)
        End If
    End Sub
End Module
End Namespace
