' Reads a netlist in which each net is a line NAME;PIN,PIN,... with ^ between part and pin, as
' npovout writes it, and stores one packed string per net in tempn via mntsout.ntsout. No parts
' are read, so tempp(0) is 0. checknet becomes good only if a ^ appears somewhere; otherwise Form4
' is hidden and tempn(0) is not set.
Namespace MELVARIX_CHANGE_EX
Module mnpovin

Public Sub npovin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)

        Dim S0 As String
        Dim S01 As String
        Dim fline As String
        Dim fline1, cr, lf As String
        Dim templine(50000) As String
        Dim i, i1, i2, j, cntlines, cntnets, flags, partsmode As Integer
        Dim netline As String
        Dim cln As String

        cr = vbCrLf
        tempp(0) = "0"

        If partsout = 1 Then
            FileClose(1)
            GoTo lb0

        End If
        '****************************************************************************************
        ' 変換時のファイル名セット
        '****************************************************************************************
        cntnets = 1
        FileOpen(1, fname, OpenMode.Input)
        checknet = "bad"
        templine(0) = ""
        cntlines = 2
        flags = 0
        Do While Not EOF(1)
            S0 = ""
            fline1 = LineInput(1)
            fline1 = UCase(fline1)
            If fline1 = "" Then
                GoTo [continue]
            End If
            j = Len(fline1)
            j = j + 1
            For i1 = 1 To j
                S01 = Mid(fline1, i1, 1)

                If S01 = "^" Then
                    S01 = "."
                    checknet = "good"
                End If
                ' Text before the first ; is the net name. After it, each , with pending text
                ' stores an entry from index 2, so GND;U1^5,R2^1 gives GND with U1.5 and R2.1.
                If flags = 0 And S01 = ";" Then
                    templine(0) = S0
                    S0 = ""
                    flags = 1
                ElseIf flags = 1 And S01 = "," And S0 <> "" Then
                    templine(cntlines) = S0
                    S0 = ""
                    cntlines = cntlines + 1
                    flags = 1
                Else
                    If S01 <> " " And S01 <> "" And S01 <> vbTab Then
                        S0 = S0 + S01
                    End If
                End If
            Next i1
            ' A line ending in , leaves S0 empty, so flags stays 1 and the next line adds entries
            ' to the same net; this is how npovout's wrapped lines are joined. Otherwise the last
            ' entry is stored, the count is set in templine(1) and the net is packed.
            If S0 <> "" Then
                templine(cntlines) = S0
                S0 = ""
                cntlines = cntlines + 1
                templine(1) = cntlines - 2
                cln = ""
                cntlines = 2
                Call mntsout.ntsout(templine, cln)
                tempn(cntnets) = cln
                cntnets = cntnets + 1
                flags = 0
            End If
[continue]:

        Loop

        FileClose(1)

        If checknet <> "good" Then
            Form4.Hide()
        Else
            tempn(0) = cntnets - 1
            Array.Clear(templine, 0, templine.Length)
        End If

lb0:
    End Sub

End Module
End Namespace
