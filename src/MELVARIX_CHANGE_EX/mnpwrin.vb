' Parses a column-laid-out netlist into packed net strings in tempn, with tempn(0) holding the net
' count. A line whose third column is not blank starts a new net named by its first word. Every
' other word on that line and on later indented lines is a ref-pin token. Each net is gathered in
' tsn and packed by mntsout.ntsout. The format carries no parts, so tempp(0) is set to "0", and
' partsout = 1 returns before any line is read.
Namespace MELVARIX_CHANGE_EX
Module mnpwrin
    Public Sub npwrin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim s As Integer
        Dim templine1 As String
        Dim temptext As String
        Dim colm As String
        Dim drv As Integer
        Dim graph As String
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim cnt As Integer
        Dim state As Integer
        Dim partn, tspartn1, tspartn2, tslayer As String
        ' Working record for the current net: slot 0 holds the name, slot 1 the pin count, and
        ' slots 2 onward the pins; s is the next free pin slot.
        Dim tsn(50000) As String
        Dim crlf, tab As String

        temptext = ""
        crlf = vbCrLf
        FileOpen(1, fname, OpenMode.Input)
        s = 0
        tempp(0) = "0"
        If partsout = 1 Then
            FileClose(1)
            GoTo nextpart
        End If
        j = 1
        Do While Not EOF(1)
            temptext = ""
            templine1 = LineInput(1)

            colm = Mid(templine1, 1, 1)
            If templine1 = "" Or colm = "%" Then
                Continue Do
            End If
            templine1 = UCase(templine1)
            colm = Mid(templine1, 3, 1)
            ' The previous net is packed only when a new name appears in column 3, so indented
            ' continuation lines keep adding pins to the same tsn.
            If colm <> " " And tsn(0) <> "" Then
                Call mntsout.ntsout(tsn, temptext)
                tempn(j) = temptext
                j = j + 1
            End If
            drv = Len(templine1)
            drv = drv + 1
            For k = 1 To drv
                graph = Mid(templine1, k, 1)
                If graph <> " " And k = 3 Then
                    s = 2 'signal net name should start from the third tsn array of TangoSuiteV1,therefore set tsn to 2
                    temptext = ""
                    ' The net name ends at the first space after it.
                    For i = k To drv
                        graph = Mid(templine1, i, 1)
                        If graph = " " Then
                            tsn(0) = temptext
                            k = i
                            GoTo next23
                        Else
                            temptext = temptext & graph
                        End If
                    Next
next23:
                ElseIf graph <> " " And graph <> "" Then
                    temptext = ""
                    cnt = 0
                    For i = k To drv
                        graph = Mid(templine1, i, 1)
                        ' Only the first hyphen after a token's first character becomes the
                        ' ref-pin dot: "U1-3" gives "U1.3", "R-2-1" gives "R.2-1", and a leading
                        ' hyphen is kept.
                        If graph = "-" And cnt = 0 And k <> i Then
                            graph = "."
                            cnt = 1
                        End If
                        If graph = " " Or graph = "" Then

                            tsn(s) = temptext
                            ' tsn(1) tracks the pins stored so far; "  VCC  U1-3 R2-1" ends with
                            ' name VCC, pins U1.3 and R2.1, and count 2.
                            tsn(1) = s - 1

                            s = s + 1
                            k = i
                            GoTo next34
                        Else: temptext = temptext & graph

                        End If

                    Next
                End If
next34:
            Next
        Loop
        FileClose(1)
        ' No later header follows the last net, so it is packed here after the file closes.
        tsn(1) = s - 2
        Call mntsout.ntsout(tsn, temptext)

        tempn(j) = temptext
        j = j + 1
        ' A missing name or first pin sets checknet to "bad", hides Form4 and leaves tempn(0)
        ' unset; otherwise checknet keeps its incoming value.
        If tsn(0) = "" Or tsn(1) = "" Or tsn(2) = "" Then
            Form4.Hide()
            checknet = "bad"
        Else
            tempn(0) = j - 1
            Erase tsn
        End If
nextpart:
    End Sub
End Module
End Namespace
