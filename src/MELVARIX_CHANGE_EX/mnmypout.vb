Namespace MELVARIX_CHANGE_EX
    Module mnmypout
        Public Sub nmypout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
            '
            Dim temp1 As String
            temp1 = ""
            Dim EnterCode As String
            EnterCode = vbCrLf
            Dim tempall(50000) As String
            '
            Dim LenP, Rcount, NNN, NNN2, EnterMark, CCC, iNet As Integer
            '
            temp1 = temp1 + "HDR*" + Fmain.ComboBox1.Text + " ===>  MYPCB NET LIST3" + EnterCode
            '
            'パーツのピン
            temp1 = temp1 + "SYM*" + EnterCode
            For Rcount = 1 To tempp(0)
                pts1in(tempall, tempp(Rcount))
                LenP = Len(tempall(2))
                temp1 = temp1 + tempall(2)
                ' 9 - LenP spaces pad tempall(2) to nine characters before tempall(1).
                NNN = 11 - LenP
                For NNN2 = 0 To NNN - 3
                    temp1 = temp1 + " "
                Next NNN2
                temp1 = temp1 + tempall(1) + EnterCode
            Next Rcount
            temp1 = temp1 + "NET*" + EnterCode
            'ネット名「[0]」と項目数「[1]」
            For Rcount = 1 To tempn(0)
                ts1net(tempall, tempn(Rcount))
                temp1 = temp1 + tempall(0) + EnterCode
                EnterMark = 1
                CCC = 1
                For iNet = 2 To tempall(1) + 1
                    LenP = Len(tempall(iNet))
                    temp1 = temp1 + tempall(iNet)
                    ' Each pin is padded to 14 characters with 14 - LenP spaces. CCC counts pins
                    ' written including this one, so a break follows pins 4, 8 and so on, but
                    ' never the last; five pins give a line of four and a line of one.
                    NNN = 16 - LenP
                    For NNN2 = 0 To NNN - 3
                        temp1 = temp1 + " "
                    Next NNN2
                    If CCC / EnterMark / 4 = 1 And iNet <> tempall(1) + 1 Then         '4個ごとにエンター
                        temp1 = temp1 + EnterCode
                        EnterMark = EnterMark + 1
                    End If
                    CCC = CCC + 1
                Next iNet
                temp1 = temp1 + EnterCode
            Next Rcount
            '
            temp1 = temp1 + "END*"
            FileOpen(1, fname, OpenMode.Output)
            PrintLine(1, temp1)
            FileClose(1)
            Array.Clear(tempall, 0, tempall.Length)
        End Sub
    End Module
End Namespace
