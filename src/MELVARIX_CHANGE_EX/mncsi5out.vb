' Builds the whole CSIEDA5 netlist text in one string and writes it to fname, replacing any
' earlier contents. Part records packed in tempp are unpacked one at a time by pts1in into the
' shared temp array and written as Part.<name> property lines. Net records in tempn are unpacked
' the same way by ts1net and written as Net.<name>.Node lines. Both arrays hold their record count
' as text in element 0, as ncsi5pin and ncsiin leave it, with the records at 1 through that count.
Namespace MELVARIX_CHANGE_EX
Module mncsi5out


    'CSIEDA 	5.9.1.0 version 
    'Used for ECP Lay-pad use function



    Sub ncsi5out(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim string1 As String
        Dim j, k As Integer
        ' Both loops reuse this array, so each field must be read before the next unpack call
        ' overwrites it.
        Dim temp(50000) As String
        Dim newstring As String
        string1 = ""

        newstring = vbCrLf

        Dim temp1() As String = {string1, "* ", Fmain.ComboBox1.Text, " ===> CSIEDA5 Netlist5 Format", newstring}

        string1 = String.Concat(temp1)

        string1 = string1 + newstring

        string1 = string1 + "*********************************************" + newstring
        string1 = string1 + "* グローバルネットリスト" + newstring
        string1 = string1 + "*********************************************" + newstring

        string1 = string1 + newstring + newstring

        string1 = string1 + "*********************************************" + newstring
        string1 = string1 + "* Part List" + newstring

        '***************************************
        '          Part Pin Transfer
        '***************************************

        For j = 1 To (tempp(0))
            ' The text count in tempp(0) is converted for the loop bound, and a count of "0"
            ' writes no part lines. After this call, temp(2) is the name, temp(11) the package,
            ' temp(1) the value, and temp(8) and temp(9) are X and Y.
            Call pts1in(temp, tempp(j))


            ' The same package field is written for both the top and the bottom side.
            Dim temp2() As String = {string1, "Part.", temp(2), ".PackageTop = ", temp(11), newstring}

            string1 = String.Concat(temp2)

            Dim temp3() As String = {string1, "Part.", temp(2), ".PackageBot = ", temp(11), newstring}

            string1 = String.Concat(temp3)

            Dim temp4() As String = {string1, "Part.", temp(2), ".Value = ", temp(1), newstring}

            string1 = String.Concat(temp4)

            ' PartNumber, Sch, UniqID and Class are written with nothing after the equals sign.
            Dim temp5() As String = {string1, "Part.", temp(2), ".PartNumber = ", newstring}

            string1 = String.Concat(temp5)

            Dim temp6() As String = {string1, "Part.", temp(2), ".Sch = ", newstring}

            string1 = String.Concat(temp6)

            Dim temp7() As String = {string1, "Part.", temp(2), ".UniqID = ", newstring}

            string1 = String.Concat(temp7)

            Dim temp8() As String = {string1, "Part.", temp(2), ".Class = ", newstring}

            string1 = String.Concat(temp8)

            Dim temp9() As String = {string1, "Part.", temp(2), ".X = ", temp(8), newstring}

            string1 = String.Concat(temp9)

            Dim temp10() As String = {string1, "Part.", temp(2), ".Y = ", temp(9), newstring}

            string1 = String.Concat(temp10)

        Next j

        string1 = string1 + "*********************************************" + newstring
        string1 = string1 + newstring + newstring

        string1 = string1 + "*********************************************" + newstring
        string1 = string1 + "* Net List" + newstring

        '****************************
        '          NET Transfer
        '****************************


        For j = 1 To (tempn(0))

            Call ts1net(temp, tempn(j))

            string1 = string1 + "**************************" + newstring

            ' After ts1net, temp(0) is the net name and temp(1) the node count as text, and the
            ' nodes start at temp(2). A count of 3 writes temp(2) through temp(4).
            For k = 2 To (temp(1) + 1)

                Dim temp11() As String = {string1, "Net.", temp(0), ".Node = ", temp(k), newstring}

                string1 = String.Concat(temp11)

            Next k
        Next j

        string1 = string1 + "*********************************************" + newstring
        string1 = string1 + newstring + newstring

        string1 = string1 + "*********************************************" + newstring
        ' This section gets only its banner lines, with no per-net data.
        string1 = string1 + "* Net Color Transfer" + newstring
        string1 = string1 + "**************************" + newstring


        string1 = string1 + "*********************************************" + newstring
        string1 = string1 + "* End of Netlist" + newstring

        FileOpen(1, fname, OpenMode.Output)

        ' PrintLine adds one more line ending after text that already ends in CRLF.
        PrintLine(1, string1)

        FileClose(1)

        Array.Clear(temp, 0, (temp.Length))


    End Sub

End Module
End Namespace
