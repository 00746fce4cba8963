' Reads a space-separated netlist where each line's last word gives its kind. A header ending in
' NET(n) starts a net named by its first word, and a line ending in GAP(...) is ignored. "REF PIN
' NET(ADD)" adds pin REF.PIN. Nets are packed by mntsout.ntsout into tempn, with tempp(0) set to
' "0"; checknet turns "good" once a header is seen.
Namespace MELVARIX_CHANGE_EX
Module mnstartin
    Sub nstartin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim templine1 As String
        Dim temptext As String
        Dim crlf, tab As String
        Dim emptyplace As String
        Dim drv As Integer
        Dim netname As String
        Dim k As Integer
        Dim graph As String
        Dim graph1 As String
        Dim i As Integer
        Dim s As Integer
        Dim cnt As Integer
        Dim state As Integer
        Dim j As Integer
        Dim tsn(50000) As String
        crlf = vbCrLf
        tab = vbLf
        checknet = "bad"
        temptext = ""
        FileOpen(1, fname, OpenMode.Input)
        s = 0
        tempp(0) = "0"
        j = 1
        If partsout = 1 Then
            FileClose(1)
            GoTo nextpart
        End If
        s = 0
        Do While Not EOF(1)
            temptext = ""
            templine1 = LineInput(1)
            templine1 = UCase(templine1)

            If templine1 = "" Then
                Continue Do
            End If

            '------------7/07/2009

            Dim checkStr As String
            Dim broken() As String = templine1.Split(" ")
            Dim numels As Integer = broken.Length

            Dim lastel As String = broken(numels - 1)
            Dim brokenlast() As String = lastel.Split("(")

            ' Splitting at "(" turns "NET(6)" into NET and "6)", while "NET(ADD)" gives "ADD)" and
            ' goes to the pin branch; a bare "NET" has no second piece.
            If brokenlast(0) = "NET" AndAlso brokenlast.Length > 1 AndAlso brokenlast(1) <> "ADD)" Then
                checknet = "good"

                ' s above 2 means at least one pin was stored, so a header with no pins is
                ' replaced without being packed.
                If s > 2 Then
                    tsn(1) = s - 2
                    Call mntsout.ntsout(tsn, temptext)
                    tempn(j) = temptext
                    j = j + 1
                    tsn(0) = ""


                End If

                tsn(0) = broken(0) ' signal name is set as "VCC_3.3V" in tsn array.
                s = 2

            ElseIf brokenlast(0) = "GAP" Then

            Else

                If numels > 2 Then

                    ' Only the third word is tested, so REF and PIN must be the first two words
                    ' with single spaces: "U1 3 NET(ADD)" stores "U1.3".
                    If broken(2) = "NET(ADD)" Then ' If the element is NET(ADD)


                        tsn(s) = broken(0) + "." + broken(1) ' store the full part reference in tsn array.
                        s = s + 1


                    End If


                End If  ' If numels > 2 Then



            End If  ' If brokenlast(0) = "NET" And brokenlast(1) <> "ADD)" Then

        Loop

        FileClose(1)
        ' The last net has no following header, so it is packed after the file closes.
        If s > 2 Then
            ' if true, at least one part has to be stored in tempn to be printed in NET sheet.
            tsn(1) = s - 2
            Call mntsout.ntsout(tsn, temptext)
            tempn(j) = temptext
            j = j + 1
            tsn(0) = ""
        End If
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
        Else
            tempn(0) = j - 1
            Erase tsn
        End If

nextpart:
    End Sub
End Module

End Namespace
