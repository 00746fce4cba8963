Namespace MELVARIX_CHANGE_EX
Module mnexpin
    ''' <summary>
    ''' Reads the file twice. The first pass puts the %Part section into tempp. Unless partsout is
    ''' 1, the second pass puts the net section into tempn and merges nets that share a name.
    ''' tempp(0) and tempn(0) hold the counts as strings.
    ''' </summary>
    Sub nexpin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim netw(50000) As String
        Dim t1w(50000) As String
        Dim t2w(50000) As String
        Dim t3w(50000) As String
        Dim a As String
        Dim lline As String
        Dim segbl As Integer
        Dim pt As Integer
        Dim refs As Integer
        Dim leng As Integer
        Dim pval As String
        Dim bpr As String
        Dim dpr As String

        bpr = vbCrLf
        dpr = vbLf

        '********************************************************************
        '* This subroutine reads a netlist file in HP NelisttoBoard 4.0 format.
        '* The file is fname$.
        '* The subroutine populates the array tempp$(i).  Each element of
        '* the array contains one part number.  The number of parts in
        '* tempp$(i) is stored in tempp$(0)
        '* The subroutine also populates the array tempn$(i).  Each element of
        '* the array contains a nodename.  The number of nodes in the array
        '* tempn is stored in tempn$(0)
        '*********************************************************************

        '**************************************************************************
        '* Read in the parts section of the file.  This section starts
        '* with %Part and ends with the end of the file.
        '**************************************************************************
        FileOpen(1, fname, OpenMode.Input)
        refs = 0
        Dim vv As Integer
        vv = 1
        Do While Not (EOF(1))
            lline = LineInput(1)
            ' This pass skips everything before the "%Part" line. The match is exact and
            ' case-sensitive.
            If (segbl = 0) Then
                If (lline = "%Part") Then
                    segbl = 1
                End If
            Else
                pval = Mid(lline, 1, 1)
                ' A line starting with "*" continues the previous part. The part name in netw(1)
                ' is kept, and each further \value\ pair becomes another entry for that part.
                If (pval <> "*") Then
                    netw(1) = ""
                End If
                netw(2) = ""
                netw(3) = ""
                a = ""
                Dim pinnotbl As String
                pinnotbl = "off"
                lline = UCase(lline)
                leng = Len(lline)
                leng = leng + 1
                ' The loop runs one position past the end. Mid returns an empty string there,
                ' which is ignored.
                For pt = 1 To leng Step 1
                    pval = Mid(lline, pt, 1)
                    If (pval = "\" And pinnotbl = "off") Then
                        pinnotbl = "on"
                    ElseIf (pinnotbl = "on" And pval = "\" And netw(1) = "" And a <> "") Then
                        netw(1) = a
                        a = ""
                        pval = ""
                        pinnotbl = "off"
                    ElseIf (pinnotbl = "on" And pval = "\" And netw(1) <> "" And a <> "") Then
                        netw(2) = a
                        a = ""
                        If (netw(1) <> "") Then
                            If (revprt = 1) Then
                                ptsoutr(netw, a)
                            Else
                                ptsout(netw, a)
                            End If
                            tempp(vv) = a
                            vv = vv + 1
                        End If
                        a = ""
                        pval = ""
                        pinnotbl = "off"
                    ElseIf (pval <> "*" And pval <> " " And pval <> "" And pval <> vbTab) Then
                        a = a + pval
                    End If
                Next pt
            End If
        Loop
        FileClose(1)
        tempp(0) = CStr(vv - 1)
        vv = 1
        If (partsout = 1) Then
            FileClose(1)
        Else
            Dim nenable As String

            '**************************************************************************
            '* Read in the netlist part of the file.  This section starts at the
            '* beginning of the file and ends with %Part.
            '**************************************************************************
            nenable = "off"
            FileOpen(1, fname, OpenMode.Input)
            Do While Not (EOF(1))
                a = ""
                lline = LineInput(1)
                'check if line has comment
                pval = Mid(lline, 1, 1)
                ' A net is stored only when the next line not starting with "*" is read. The
                ' "%Part" line also triggers this, so the last net before it is kept. netw(1)
                ' becomes the node count because nodes start at index 2.
                If (pval <> "*" And nenable = "refoff" And netw(0) <> "") Then
                    netw(1) = CStr(refs - 2)
                    ntsout(netw, a)
                    tempn(vv) = a
                    vv = vv + 1
                    netw(0) = ""
                    a = ""
                    nenable = "netoff"
                End If
                If (pval = "\") Then
                    nenable = "nameon"
                ElseIf (lline = "%Part") Then
                    GoTo end2
                End If
                If (pval = "%" Or lline = "") Then

                Else
                    lline = UCase(lline)
                    leng = Len(lline)
                    leng = leng + 1
                    ' Scanning starts at the second character so the leading "\" or "*" is not
                    ' taken as a delimiter.
                    For pt = 2 To leng Step 1
                        pval = Mid(lline, pt, 1)
                        ' The states run nameon, refoff, refon, pinoff, pinon, then back to
                        ' refoff. Each ref and pin pair is stored as "REF.PIN" at netw(refs), with
                        ' refs starting at 2. Text between the closing ref delimiter and the
                        ' opening pin delimiter is discarded.
                        If (pval = "\" And nenable = "nameon" And netw(0) = "") Then
                            netw(0) = a
                            a = ""
                            pval = ""
                            nenable = "refoff"
                            refs = 2
                        ElseIf (nenable = "refoff" And pval = "\") Then
                            nenable = "refon"
                            a = ""
                        ElseIf (nenable = "refon" And pval = "\" And a <> "") Then
                            netw(refs) = a
                            a = ""
                            nenable = "pinoff"
                        ElseIf (nenable = "pinoff" And pval = "\") Then
                            nenable = "pinon"
                            a = ""
                        ElseIf (nenable = "pinon" And pval = "\" And a <> "") Then
                            netw(refs) = netw(refs) + "." + a
                            a = ""
                            nenable = "refoff"
                            refs = refs + 1
                        ElseIf (pval <> " " And pval <> vbTab And pval <> "" And pval <> ",") Then
                            a = a + pval
                        End If
                    Next pt
                End If
            Loop
end2:
            FileClose(1)
            tempn(0) = CStr(vv - 1)
            '*************************************************************************
            '* Sort through the net array to strip out erroneous entries created
            '* by the parts section entries.  This problem originates in the fact
            '* that it is sometimes necessary to split a long part entry in the
            '* parts file into 2 seperate entries.  The serparate entries are
            '* combined if they belong to the same part and so require 2 entries
            '* in the netlist part of the file, and remain seperate if they belong
            '* to 2 different parts.  In the netlist section of the file, the 2nd
            '* set of pin and net entries, and the split marker can overwrite
            '* existing net entries calculated from the parts section.  This section
            '* strips out the overwritten entries and sorts the net list.
            '*************************************************************************
            Dim j1 As Integer
            Dim n1 As Integer
            Dim n2 As Integer
            Dim nodes1 As Integer
            Dim nodes2 As Integer

            ' netw is reused as a flat copy of the nets, so its 50001 slots limit how many nets
            ' can be merged.
            refs = 0
            For vv = 1 To tempn(0) Step 1
                netw(refs) = tempn(vv)
                refs = refs + 1
            Next vv
            n1 = 0
            n2 = 0
            For n1 = 0 To refs - 1 Step 1
                If (netw(n1) = "*") Then

                Else
                    ' Entries already absorbed are marked "*" and skipped. For example, if GND is
                    ' at index 0 with 2 nodes and at index 3 with 1 node, index 0 ends with 3
                    ' nodes and index 3 becomes "*".
                    ts1net(t3w, netw(n1))
                    For n2 = n1 + 1 To refs - 1 Step 1
                        ts1net(t2w, netw(n2))
                        If (t3w(0) = t2w(0)) Then
                            nodes2 = CInt(t2w(1))
                            nodes1 = CInt(t3w(1))
                            t3w(1) = CStr(nodes2 + nodes1)
                            For j1 = 2 To nodes2 + 1 Step 1
                                ' Appended nodes go after the existing ones, which occupy t3w(2)
                                ' to t3w(nodes1+1). With nodes1 = 2, the first appended node lands
                                ' in t3w(4).
                                t3w(nodes1 + 2) = t2w(j1)
                                nodes1 = nodes1 + 1
                            Next j1
                            netw(n2) = "*"
                        End If
                    Next n2
                    ntsout(t3w, netw(n1))
                End If
            Next n1
            vv = 1
            ' Compacts the list by dropping merged and empty slots, then resets the count in
            ' tempn(0).
            For n1 = 0 To refs - 1 Step 1
                If (netw(n1) <> "" And netw(n1) <> "*") Then
                    tempn(vv) = netw(n1)
                    vv = vv + 1
                End If
            Next n1
            tempn(0) = CStr(vv - 1)
            'clear arrays that need to be

            Array.Clear(netw, 0, netw.Length)
            Array.Clear(t3w, 0, t3w.Length)
            Array.Clear(t1w, 0, t1w.Length)
            Array.Clear(t2w, 0, t2w.Length)
        End If
        Exit Sub
    End Sub
End Module
End Namespace
