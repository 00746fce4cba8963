''' <summary>
''' The job test runs fmainchk on a Telesis file written here and reads back its findings log, power
''' log and workbook, while the routine test calls the check routines on hand-built arrays. Both
''' kinds of array keep the count in element 0 and, after it, part lines "name; ref; " or net lines
''' "name; pins: pin, " as netr gives them. buferr and erri pass by reference through every check,
''' so findings and their count accumulate across the calls.
''' </summary>
Public Class NetCheckTests
    <Fact>
    Public Sub CheckJobLogsFindingsAndWritesWorkbook()
        ResetRegistry()
        Dim f = My.MyProject.Forms.fmainchk
        f.Show()
        Dim net = IO.Path.GetTempPath() & "chk.net", xls = IO.Path.GetTempPath() & "chk.xlsx"
        ' R1 is packaged twice and net N1 holds one pin, the two findings the log counts.
        IO.File.WriteAllText(net, "$PACKAGES" & vbCrLf & "R1608 ! 10K ; R1" & vbCrLf & "R1608 ! 10K ; R1" & vbCrLf & "C1608 ! 0.1U ; C1" & vbCrLf &
            "SOP8 ! IC ; U1" & vbCrLf & "$NETS" & vbCrLf & "VCC ; R1.1 U1.1" & vbCrLf & "SIG ; R1.2 C1.1" & vbCrLf & "N1 ; U1.2" & vbCrLf & "$END" & vbCrLf)
        IO.File.Delete(xls)
        Assert.Equal({"チェックするファイル名を指定してください。"}, CloseMessages(Sub() f.Button6.PerformClick()))

        f.Textin.Text = net : f.ComboBox1.Text = "Telesis" : f.Textout.Text = xls
        Dim msgs = CloseMessages(Sub() f.Button6.PerformClick())
        Assert.Equal(2, msgs.Count)
        Dim log = IO.File.ReadAllText("/TS_SOFT/DATA/chaerrlog.txt")
        Assert.Contains("  R1・・・・・部品が重複しています。", log)
        Assert.Contains("  ネット名N1のU1.2ピンが行き先不明です。", log)
        Assert.Contains("エラー件数：2", log)
        Dim power = IO.File.ReadAllText("/TS_SOFT/DATA/powerlog.txt")
        Assert.Contains("VCC", power)
        Assert.DoesNotContain("SIG", power)

        ' The workbook reads back through nexcel1in to the nets netr gave.
        Dim tempp(100), tempn(100) As String
        ' nexcel1in fills tempn with the net count first, then one line per net in the file's
        ' order.
        nexcel1in(xls, "", 0, tempp, tempn, 0)
        Assert.Equal({"3", "VCC; 2: R1.1, U1.1, ", "SIG; 2: R1.2, C1.1, ", "N1; 1: U1.2, "}, tempn.Take(4))

        ' Button4 opens the Excel compare; it and the progress window are closed so later tests
        ' get fresh default instances.
        f.Button4.PerformClick()
        Assert.True(My.MyProject.Forms.FExcelCmp.Visible)
        My.MyProject.Forms.FExcelCmp.Close()
        My.MyProject.Forms.Form4.Close()
        f.Close()
    End Sub

    <Fact>
    Public Sub EachCheckFindsWhatItNames()
        ResetRegistry()
        Dim big = "BIG; 31: "
        For i = 1 To 31 : big &= "P" & i & ".1, " : Next
        ' Parts: U9 and U8 with empty names, and R1 three times.
        Dim tempp = {"5", "; U9; ", "; U8; ", "R; R1; ", "R; R1; ", "R; R1; "}
        ' Nets: name A twice sharing pin U1.1, one-pin VCC3, 31-pin BIG, and two-pin SIG, which is
        ' neither a power name nor over 30 pins.
        Dim tempn = {"5", "A; 2: U1.1, U1.2, ", "A; 2: U2.1, U1.1, ", "VCC3; 1: U3.1, ", big, "SIG; 2: U4.1, U4.2, "}
        Dim buferr = "", erri = 0
        Dim msgs = CloseMessages(Sub()
                                     checkBk(buferr, tempp, erri)
                                     checkdp(buferr, tempp, erri)
                                     checkdn(buferr, tempn, erri)
                                     checknn(buferr, tempn, erri)
                                     checkn1(buferr, tempn, erri)
                                     checkpo(tempp, tempn)
                                 End Sub)
        ' checkBk names unnamed parts and warns once; a part three times is two findings.
        Assert.Equal(5, msgs.Count)
        ' UCase lets the inserted NON match whatever case checkBk writes it in.
        Assert.StartsWith("NON; U9; ", UCase(tempp(1)))
        ' Splitting on the message and subtracting one counts how often it occurs.
        Assert.Equal(2, Split(buferr, "R1・・・・・部品が重複しています。").Length - 1)
        Assert.Contains("  U1.1・・・・・ピン番が重複しています。", buferr)
        Assert.Contains("  A・・・・・ネット名が重複しています。", buferr)
        Assert.Contains("  ネット名VCC3のU3.1ピンが行き先不明です。", buferr)
        Assert.Equal(5, erri)
        ' Power names match as substrings; a net over 30 pins is logged whatever its name.
        Dim power = IO.File.ReadAllText("/TS_SOFT/DATA/powerlog.txt")
        Assert.Contains("VCC3", power)
        Assert.Contains("BIG", power)
        Assert.DoesNotContain("SIG", power)

        ' A clean net: no message, the log and count untouched.
        tempp = {"2", "R; R1; ", "C; C1; "}
        tempn = {"1", "S; 2: R1.1, C1.1, "}
        buferr = "" : erri = 0
        ' checkpo is not called here, so powerlog.txt stays as the first run left it.
        msgs = CloseMessages(Sub()
                                 checkBk(buferr, tempp, erri)
                                 checkdp(buferr, tempp, erri)
                                 checkdn(buferr, tempn, erri)
                                 checknn(buferr, tempn, erri)
                                 checkn1(buferr, tempn, erri)
                             End Sub)
        Assert.Empty(msgs)
        Assert.Equal("", buferr)
        Assert.Equal(0, erri)
    End Sub
End Class
