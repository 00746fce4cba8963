' Writes the parts and nets in tempp and tempn as a CSI netlist, in the layout that ncsiin reads
' back. The output has a .COM section with one name-and-value line per part, a .NET section with
' one SIGNAL block per net, and fixed closing sections. The text is built in one string and
' written to fname with a single PrintLine.
Namespace MELVARIX_CHANGE_EX
Module mncsiout
    'pad pin define NCSI V3.1
    Sub ncsiout(ByRef fname As String, ByRef tempp() As String, ByRef tempn() As String)
        Dim string1, string2 As String
        Dim i, linenum, j, k As Integer
        Dim onechar As String
        Dim temp(20000), newstring, netname As String

        string1 = ""

        newstring = vbCrLf
        string2 = ""
        Dim temp1() As String = {string1, "* ", Fmain.ComboBox1.Text, " ===> CSI Netlist Ver 1.0", newstring}

        string1 = String.Concat(temp1)

        string1 = string1 + ".COM" + newstring



        '***************************************
        '*          Part Pin Transfer
        '***************************************


        For i = 1 To (tempp(0))


            ' After pts1in, temp(2) is the part name and temp(1) the value, and *** fills the
            ' third column of every line.
            Call pts1in(temp, tempp(i))

            Dim temp2() As String = {string1, temp(2), vbTab, temp(1), vbTab + "***", newstring}

            string1 = String.Concat(temp2)

        Next i


        string1 = string1 + ".EODCOM" + newstring


        '****************************
        '*      NET Transfer
        '****************************


        string1 = string1 + ".NET" + newstring
        For i = 1 To (tempn(0))


            ' After ts1net, temp(0) is the net name, temp(1) the node count, and the nodes start
            ' at temp(2).
            Call ts1net(temp, tempn(i))

            Dim temp2() As String = {string1, "SIGNAL:" + vbTab, temp(0), " 0 {", newstring}

            string1 = String.Concat(temp2)

            For j = 2 To (temp(1) + 1)
                linenum = Len(temp(j))
                linenum = linenum + 1
                For k = 1 To linenum

                    ' Every dot becomes a space, so node R1.1 is written as R1 1 0, which ncsiin
                    ' splits back into part and pin.
                    onechar = Mid(temp(j), k, 1)
                    If onechar = "." Then onechar = " "
                    netname = netname + onechar

                Next k
                temp(j) = netname
                netname = ""

                Dim temp3() As String = {string1, vbTab, temp(j), " 0", newstring}

                string1 = String.Concat(temp3)
            Next j
            string1 = string1 + "}" + newstring

        Next i

        ' The closing sections are the same for every file, whatever the nets hold.
        string1 = string1 + ".EODNET" + newstring
        string1 = string1 + ".WID" + newstring
        string1 = string1 + ".DEFWID 0.00 mil" + newstring
        string1 = string1 + ".EODWID" + newstring
        string1 = string1 + ".end of file" + newstring


        FileOpen(1, fname, OpenMode.Output)

        PrintLine(1, string1)

        FileClose(1)


        Array.Clear(temp, 0, (temp.Length))


        Exit Sub

    End Sub


End Module
End Namespace
