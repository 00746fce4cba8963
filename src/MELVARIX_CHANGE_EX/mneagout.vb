' Writes the nets in tempn to fname as a fixed text header followed by a column layout. Each net's
' name and first part.pad pin share a line, and each later pin sits on its own line under the part
' column. The header's Net Part Pad line is the one neagin waits for before it reads nets.
Namespace MELVARIX_CHANGE_EX
Module mneagout
    Public Sub neagout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)

        Dim temp80, temp40 As String
        Dim lent, i, pad, jj, pcntr, vcntr, qcntr As Integer
        Dim parts(2) As String
        Dim tempp2(50000) As String

        temp80 = ""
        temp40 = vbCrLf
        temp80 = temp80 + "Netlist" + temp40
        temp80 = temp80 + temp40
        temp80 = temp80 + "Exported from" + temp40
        temp80 = temp80 + temp40
        temp80 = temp80 + "EAGLE Version 5.10.0 Copyright (c) 1988-2010 CadSoft" + temp40
        temp80 = temp80 + temp40
        temp80 = temp80 + "Net      Part     Pad" + temp40
        temp80 = temp80 + temp40

        For jj = 1 To CInt(tempn(0))

            Call ts1net(tempp2, tempn(jj))

            lent = Len(tempp2(0))
            temp80 = temp80 + tempp2(0)
            ' The loop adds pad+1 spaces, so a name and its spaces fill 9 columns; for example,
            ' "GND" gets 6. Names of 9 or more characters get one space.
            pad = Math.Max(8 - lent, 0)
            For pcntr = 0 To pad
                temp80 = temp80 + " "
            Next pcntr

            For i = 2 To CInt(tempp2(1) + 1)
                If i > 2 Then
                    ' Nine spaces line each later pin up under the first pin's part column.
                    For vcntr = 0 To 8
                        temp80 = temp80 + " "
                    Next vcntr
                End If

                parts = tempp2(i).Split(".")
                lent = Len(parts(0))
                temp80 = temp80 + parts(0)
                ' pad + 1 spaces follow the part, filling 9 columns, so U1 gets 7. A part name of
                ' 9 or more characters gets none.
                pad = 8 - lent
                For qcntr = 0 To pad
                    temp80 = temp80 + " "
                Next qcntr
                temp80 = temp80 + parts(1) + temp40
            Next i

            temp80 = temp80 + temp40

        Next jj

        FileOpen(1, fname, OpenMode.Output)

        PrintLine(1, temp80)

        FileClose(1)

        Array.Clear(tempp2, 0, tempp2.Length)
        Array.Clear(parts, 0, parts.Length)

    End Sub
End Module
End Namespace
