' Writes the part and net records to a text file, overwriting it: first a PARTS section, then a
' CONNECTIVITY section with one line per net. Part records are parsed by mpts1in.pts1in and net
' records by mnettool.ts1net, and the record count of each array is read from its slot 0.
Namespace MELVARIX_CHANGE_EX
Module mnfutout
    Public Sub nfutout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim outstr As String = ""
        Dim nl As String
        Dim h As Integer
        Dim j As Integer
        Dim numrec1 As Integer
        Dim numrec2 As Integer
        Dim lc As Integer
        Dim pntarr1(50000) As String
        Dim pntarr2(50000) As String
        Dim pinarr(50000) As String
        nl = vbCrLf


        'for parts 
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        outstr = outstr & "PARTS" & nl
        For h = 1 To tempp(0)
            mpts1in.pts1in(pntarr1, tempp(h))
            lc = h - 1
            If (lc <> 0) Then
                mpts1in.pts1in(pntarr2, tempp(lc))
            End If
            ' Only adjacent records are grouped. When slots 1 and 3 match the previous record,
            ' just slot 2 is appended, so two successive records with R1 and R2 in slot 2 give one
            ' line ending ,R1,R2. On the first record lc = 0, which keeps it from matching.
            If (pntarr1(1) = pntarr2(1) And pntarr1(3) = pntarr2(3) And lc <> 0) Then
                outstr = outstr & "," & pntarr1(2)

            Else
                If (h <> 1) Then
                    outstr = outstr & ";" & nl
                End If
                outstr = outstr & " " & pntarr1(3).PadRight(9) & ":" & pntarr1(1).PadRight(9) & "," & pntarr1(2)

            End If
        Next h
        outstr = outstr & ";" & nl & nl


        ''''''''''''''''''''' for nets '''''''''''''''''''''''''''''
        outstr = outstr & "CONNECTIVITY" & nl
        For h = 1 To tempn(0)
            mnettool.ts1net(pntarr1, tempn(h))
            outstr = outstr & " " & pntarr1(0).PadRight(9) & "="
            j = 1
            lc = 0
            For lc = 2 To pntarr1(1) + 1
                ' Dots in pin names become hyphens, so R1.2 is written as R1-2.
                pntarr1(lc) = pntarr1(lc).Replace(".", "-")
                outstr = outstr & pntarr1(lc)

                If ((lc - 1) / 2 = lc And lc <> pntarr1(1) + 1) Then
                    outstr = outstr & vbCrLf
                    For numrec1 = 0 To 10
                        outstr = outstr & " "
                    Next
                    j = j + 1

                Else
                    ' Pins are separated by commas, with none after the last. lc - 1 equals the
                    ' pin count only at the final slot; for example, 3 pins in slots 2-4 end at lc
                    ' = 4.
                    If (lc - 1 <> pntarr1(1)) Then
                        outstr = outstr & ","
                    End If
                End If
            Next lc
            outstr = outstr & ";" & nl

        Next
        FileOpen(1, fname, OpenMode.Output)
        PrintLine(1, outstr)
        FileClose(1)
        Array.Clear(pntarr1, 0, pntarr1.Length)
        Array.Clear(pntarr2, 0, pntarr2.Length)
    End Sub
End Module
End Namespace
