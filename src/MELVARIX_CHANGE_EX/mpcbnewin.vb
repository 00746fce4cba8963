' Reads a parenthesized netlist in which a ( line whose second token contains / opens a component
' and adds a part to tempp. Each following ( line inside that component records one connected pin
' as a one-pin net in dana. After the file is read, records with the same net name are merged in
' danaa through ts1net and ntsout, and the merged nets are copied to tempn from index 1, with the
' counts at index 0.
Namespace MELVARIX_CHANGE_EX
Module mpcbnewin
    Public Sub npcbnewin(ByRef fname As String, ByRef checknet As String, ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer)
        Dim temp As String
        Dim bb As String
        Dim c, aa, bc As String
        Dim ocheck As String
        Dim tab As String
        Dim dana(50000) As String
        Dim danaa(50000) As String
        Dim danab(50000) As String
        Dim danac(50000) As String
        Dim mojisu As Integer
        Dim mcheck As Integer
        Dim pcheck As Integer
        Dim netnum As Integer
        Dim jjj As Integer
        Dim ab As Integer
        Dim ac As Integer

        temp = ""
        c = ""
        aa = ""
        bc = ""
        ocheck = ""
        tab = ""
        bb = vbCrLf
        checknet = "bad"


        FileOpen(1, fname, OpenMode.Input)
        Dim partno As Integer
        Dim netno As Integer
        partno = 1  'part
        netno = 0 'net
        Dim w As Integer
        Dim aiueo As Integer
        w = 0
        Do While Not EOF(1)
            Dim pto As String

            pto = LineInput(1)
            tab = 0
            temp = ""
            pto = UCase(pto)
            ' Leading spaces are dropped and runs of spaces are shortened, so that Split gives one
            ' token per field, with ( in parts(0).
            pto = pto.TrimStart()
            pto = pto.Replace("     ", " ")
            pto = pto.Replace("    ", " ")
            pto = pto.Replace("   ", " ")
            pto = pto.Replace("  ", " ")
            Dim parts() As String
            parts = pto.Split(" ")
            Dim pl As Integer
            pl = parts.Length

            If parts(0) = "(" And w = 0 Then
                If pl >= 5 AndAlso parts(1).Contains("/") Then
                    ' parts(4) fills the first and third fields and parts(3) the second; parts(3)
                    ' is also kept in ocheck to name this component's pins.
                    tempp(partno) = parts(4) & ";" & parts(3) & ";" & parts(4) & "; ; ; ; ; ; ; ; ; ; ;"
                    partno = partno + 1
                    ocheck = ""
                    ocheck = parts(3)
                    w = 10
                End If
            ElseIf parts(0) = "(" And w = 10 And pl >= 3 Then
                ' A ? net is skipped, so pin 7 of U1 on GND is recorded as GND; 1: U1.7, while
                ' pins with ? give no record.
                If parts(2) <> "?" Then
                    dana(pcheck) = parts(2) & "; 1: " & ocheck & "." & parts(1) & ","
                    pcheck = pcheck + 1
                End If
            ElseIf parts(0) = ")" And w = 10 And pl >= 1 Then
                w = 0
            End If
        Loop
        tempp(0) = CStr(partno - 1)
        FileClose(1)
        ' At least two connected pins are needed to build nets; without them tempn(0) is left
        ' unset.
        If pcheck > 1 Then
            checknet = "good"
        End If
        If checknet <> "good" Then
            Form4.Hide()
            FileClose(1)
            Exit Sub
        End If

        netnum = pcheck
        netno = netnum - 1
        For mcheck = 0 To netno
            Call ts1net(danab, dana(mcheck))
            Dim jj As Integer
            jj = 0
            ' A new net takes the first empty slot, which keeps danaa filled from 0 without gaps,
            ' and the copy loop below stops at the first empty slot.
            For ab = 0 To netno
                If danaa(ab) = "" Then
                    danaa(ab) = dana(mcheck)
                    Exit For
                Else
                    Call ts1net(danac, danaa(ab))
                    If danab(0) = danac(0) Then
                        ' Pins are added after the existing ones: with a count of 3 and one
                        ' incoming pin, jjj starts at 5, the pin goes to danac(5) and the count
                        ' becomes 4.
                        jjj = CInt(danac(1) + 2)
                        For ac = 2 To CInt(danab(1) + 1)
                            danac(jjj) = danab(ac)
                            jjj = jjj + 1
                        Next ac
                        danac(1) = CStr(jjj - 2)
                        Call ntsout(danac, temp)
                        danaa(ab) = temp
                        temp = ""
                        Exit For
                    End If
                End If
            Next ab
        Next mcheck
        aiueo = 0
        ab = 1
        Do While danaa(aiueo) <> ""
            tempn(ab) = danaa(aiueo)
            ab = ab + 1
            aiueo = aiueo + 1
        Loop
        tempn(0) = CStr(ab - 1)
        ab = 1
        Array.Clear(danab, 0, danab.Length)
        Array.Clear(danac, 0, danac.Length)
        Array.Clear(dana, 0, dana.Length)
        Array.Clear(danaa, 0, danaa.Length)
    End Sub
End Module
End Namespace
