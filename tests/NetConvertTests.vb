''' <summary>
''' Net conversion (Fmain): netr → netw, the four replacements, the rule editors, the pin change.
''' </summary>
Public Class NetConvertTests
    ''' <summary>
    ''' Scratch folder for in.net and out.net; OpenFmain creates it and writes in.net, and Convert
    ''' deletes out.net, so no run depends on a file left by an earlier one.
    ''' </summary>
    Private ReadOnly dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "i6net")
    ''' <summary>
    ''' Rule file that TextBox9 names once the form is open; every test here rewrites it before
    ''' opening Fmain, because all of them share this one file.
    ''' </summary>
    Private Const Cfg As String = "/TS_SOFT/SYS/NETSET.CFG"
    ''' <summary>
    ''' Sample net: three parts in DEFINITION, N-1 carrying the dash the net rules act on, N2 with
    ''' the named pin ANODE for the pin rule, and GND and VCC in their own GROUND and POWER
    ''' sections.
    ''' </summary>
    Private Const Ccf As String = "$CCF{" & vbCrLf & "DEFINITION{" & vbCrLf & "74HC00: IC1,IC2;" & vbCrLf & "10K: R1;" & vbCrLf & "}" & vbCrLf &
        "NET{" & vbCrLf & "N-1: IC1(1),R1(1);" & vbCrLf & "N2: IC1(3),IC2(ANODE);" & vbCrLf & "}" & vbCrLf &
        "GROUND{" & vbCrLf & "GND: IC1(7),IC2(7);" & vbCrLf & "}" & vbCrLf & "POWER{" & vbCrLf & "VCC: IC1(14),IC2(14),R1(2);" & vbCrLf & "}" & vbCrLf & "}"

    ''' <summary>NETSET.CFG with COUNT and one rule (four lines, "|" between) per section.</summary>
    Private Sub WriteCfg(ByVal count As String, ByVal n As String, ByVal r As String, ByVal p As String, ByVal pn As String)
        ' "|" stands for a line break until the final Replace; WriteCfg("2", "-|X|_|Y", "", "",
        ' "") gives COUNT:, 2, NCHANGE START:, -, X, _, Y, NCHANGE END:, then three sections
        ' holding only START and END.
        Dim s = "COUNT:|" & count
        For Each sec In {("NCHANGE", n), ("RCHANGE", r), ("PCHANGE", p), ("PNCHANGE", pn)}
            ' An empty rule gives adjacent START and END lines, that is, an empty section.
            s &= "|" & sec.Item1 & " START:" & If(sec.Item2 = "", "", "|" & sec.Item2) & "|" & sec.Item1 & " END:"
        Next
        IO.File.WriteAllText(Cfg, s.Replace("|", vbCrLf) & vbCrLf & "NET SET END:" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Uses the default Fmain instance, so a second call without Close refills the same form, as
    ''' the first test does for its round trip.
    ''' </summary>
    Private Function OpenFmain(ByVal input As String, ByVal inFmt As String, ByVal outFmt As String) As Fmain
        IO.Directory.CreateDirectory(dir)
        Dim f = My.MyProject.Forms.Fmain
        f.Show()
        IO.File.WriteAllText(dir & "/in.net", input)
        f.TextBox1.Text = dir & "/in.net"
        f.ComboBox1.Text = inFmt
        f.TextBox2.Text = dir & "/out.net"
        f.ComboBox2.Text = outFmt
        ' Clears the four replacement switches so a conversion keeps every name unless a test
        ' checks them again.
        For Each c In {f.CheckBox8, f.CheckBox9, f.CheckBox10, f.CheckBox11}
            c.Checked = False
        Next
        Return f
    End Function

    ''' <summary>
    ''' With out.net deleted first, a conversion that stops on a message leaves no file, which the
    ''' last test checks; the result is the text of each message box, in order.
    ''' </summary>
    Private Function Convert(ByVal f As Fmain) As List(Of String)
        IO.File.Delete(dir & "/out.net")
        Return CloseMessages(Sub() f.Button10.PerformClick())
    End Function

    ''' <summary>
    ''' Spaces are stripped so the asserts hold whatever padding the writer puts between fields.
    ''' </summary>
    Private Function Output() As String
        Return IO.File.ReadAllText(dir & "/out.net").Replace(" ", "")
    End Function

    <Fact>
    Public Sub ConvertsBetweenFormatsAndCarriesCcfPowerNets()
        WriteCfg("20", "", "", "", "")
        Dim f = OpenFmain(Ccf, "CCF", "CCF")
        Assert.Equal(50, f.DataGridView3.Rows.Count)
        Assert.Equal("NETSET.CFG", IO.Path.GetFileName(f.TextBox9.Text))
        ' An empty list means no message box appeared during the conversion.
        Assert.Equal(New List(Of String), Convert(f))
        Dim o = Output()
        Assert.Contains("74HC00:IC1,IC2;", o)
        Assert.Contains("N-1:IC1(1),R1(1);", o)
        Assert.Contains("GROUND{" & vbCrLf & "GND:IC1(7),IC2(7);", o)
        Assert.Contains("POWER{" & vbCrLf & "VCC:IC1(14),IC2(14),R1(2);", o)
        ' The VCC net of the POWER section lands in the first cell of the power and ground grid.
        Assert.Equal("VCC", f.DataGridView3.Item(0, 0).Value)

        ' Same form and input with another output format; this output becomes the input of the
        ' next step, a round trip through three formats.
        f.ComboBox2.Text = "PROTEL"
        Convert(f)
        Dim protel = IO.File.ReadAllText(dir & "/out.net")
        Assert.Contains("[" & vbCrLf & "IC1" & vbCrLf & "74HC00" & vbCrLf & "74HC00", protel)
        Assert.Contains("(" & vbCrLf & "VCC" & vbCrLf & "IC1-14" & vbCrLf & "IC2-14" & vbCrLf & "R1-2" & vbCrLf & ")", protel)

        f = OpenFmain(protel, "PROTEL", "Telesis")
        Convert(f)
        o = IO.File.ReadAllText(dir & "/out.net")
        Assert.Contains("! 10K; R1", o)
        ' Regex: " +" allows any run of spaces and "\." matches the literal dot between part and
        ' pin.
        Assert.Matches("VCC; +IC1\.14 IC2\.14 R1\.2", o)
        f.Close()
    End Sub

    <Fact>
    Public Sub ReplacesNamesByTheFourRuleSectionsAndLogsThemWithTheLengthCheck()
        ' COUNT 2 is the length limit; the net rule turns a middle "-" into "_", while the
        ' multi-character part, pin and part-name rules replace wherever found: IC to U, ANODE to
        ' 1, HC to LS.
        WriteCfg("2", "-|X|_|Y", "IC|U||", "ANODE|1||", "HC|LS||")
        Dim f = OpenFmain(Ccf, "CCF", "CCF")
        For Each c In {f.CheckBox8, f.CheckBox9, f.CheckBox10, f.CheckBox11}
            c.Checked = True
        Next
        ' N-1 has 3 characters, over the limit of 2, so the one message appears and the log names
        ' it; N2 has 2 and is not logged.
        Assert.Equal({"文字数が設定値より多い物があります。ログをチェックして下さい。"}, Convert(f))
        Dim o = Output()
        Assert.Contains("74LS00:U1,U2;", o)
        Assert.Contains("N_1:U1(1),R1(1);", o)
        Assert.Contains("N2:U1(3),U2(1);", o)
        Dim log = IO.File.ReadAllText("/TS_SOFT/DATA/changlog.txt")
        Assert.Contains("ネット名＝ N-1" & vbCrLf & "  文字数: 3", log)
        Assert.DoesNotContain("ネット名＝ N2", log)
        Assert.Contains("****＜部品名＞文字置換え結果****" & vbCrLf & vbCrLf & "  74HC00  --->  74LS00", log)
        Assert.Contains("****＜ネット名＞文字置換え結果****" & vbCrLf & vbCrLf & "  N-1  --->  N_1", log)
        Assert.Contains("****＜部品番号＞文字置換え結果****" & vbCrLf & vbCrLf & "  IC1.1  --->  U1.1", log)
        ' The pin entry already shows U2, so the part-number rule is applied before the pin rule.
        Assert.Contains("****＜ピン番号＞文字置換え結果****" & vbCrLf & vbCrLf & "  U2.ANODE  --->  U2.1", log)
        f.Close()
    End Sub

    ''' <summary>
    ''' A one-character rule works by position (first, middle, last); each section touches only its
    ''' own part: net name, part number before the dot, pin after it, part name and part number.
    ''' </summary>
    <Fact>
    Public Sub EachSectionReplacesItsOwnFieldByPosition()
        ' One-character rules whose three replacements are for the first, middle and last
        ' position: net "-" gives A, B or C, and "1" gives F, M or L.
        WriteCfg("20", "-|A|B|C", "1|F|M|L", "1|F|M|L", "1|F|M|L")
        ' Empty paths and formats: the form only has to be open, and the five routines below are
        ' called directly on the arrays.
        Dim f = OpenFmain("", "", "")
        Dim log = ""
        ' Slot 0 holds the count; each net line is "name; pin count: part.pin, ...".
        Dim n = {"3", "-; 2: R1.1, R111.11, ", "--; 1: R1.1, ", "-x-x-; 1: R1.1, "}
        Dim p = {"1", "1X1; 111; ; ; ; ; ; ; ; ; ; ; ; "}
        barcha(log, n)
        barref(log, n)
        barpin(log, n)
        barPNcha(log, p)
        barPRcha(log, p)
        ' Traced: in "R111.11" the part's 1s are middle, middle, last, giving RMML, and pin 11
        ' gives FL; a lone "1" or "-" counts as first, so R1.1 gives RL.F and "-" gives A.
        Assert.Equal({"3", "A; 2: RL.F, RMML.FL, ", "AC; 1: RL.F, ", "AxBxC; 1: RL.F, "}, n)
        ' The first field "1X1" becomes FXL and the second "111" becomes FML.
        Assert.Equal("FXL; FML; ", p(1).Substring(0, 10))
        f.Close()
    End Sub

    ' The file as fmenu first writes it (no PNCHANGE section and no NET SET END:), and one with no
    ' section at all, where each editor adds its own before NET SET END:.
    <Theory>
    <InlineData("COUNT:|20|NCHANGE START:|NCHANGE END:|RCHANGE START:|RCHANGE END:|PCHANGE START:|PCHANGE END:|", "COUNT:|20|NCHANGE START:|n|a|b|c|NCHANGE END:|RCHANGE START:|r|a|b|c|RCHANGE END:|PCHANGE START:|p|a|b|c|PCHANGE END:|PNCHANGE START:|m|a|b|c|PNCHANGE END:|NET SET END:")>
    <InlineData("COUNT:|20|", "COUNT:|20|NCHANGE START:|n|a|b|c|NCHANGE END:|RCHANGE START:|r|a|b|c|RCHANGE END:|PNCHANGE START:|m|a|b|c|PNCHANGE END:|PCHANGE START:|p|a|b|c|PCHANGE END:|NET SET END:")>
    Public Sub RuleEditorsLoadEditAndSaveTheirSectionKeepingTheOthers(ByVal first As String, ByVal expect As String)
        IO.File.WriteAllText(Cfg, first.Replace("|", vbCrLf))
        Dim f = OpenFmain("", "", "")
        Dim forms = My.MyProject.Forms
        ' Each entry holds the button that opens an editor, a function that fetches the editor
        ' through My.Forms on every call, and a marker letter for its first cell.
        Dim eds = {(f.Button5, Function() CType(forms.Fbcn, Form), "n"), (f.Button6, Function() CType(forms.Fbcr, Form), "r"),
                   (f.Button4, Function() CType(forms.Fbcpn, Form), "m"), (f.Button7, Function() CType(forms.Fbcp, Form), "p")}
        For Each ed In eds
            ed.Item1.PerformClick()
            Dim g = Grid(ed.Item2)
            g.Rows.Add(ed.Item3, "a", "b", "c")
            ' A row with an empty first cell is not saved, as the expected file shows.
            g.Rows.Add("", "dropped", "", "")
            Save(ed.Item2)
        Next
        ' Blank lines are ignored; the first case gains PNCHANGE after PCHANGE, while the second
        ' gets each section in the order the editors saved, n, r, m, p.
        Assert.Equal(expect, String.Join("|", IO.File.ReadAllLines(Cfg).Where(Function(l) l <> "")))
        ' Each editor loads its own rules back; one edited again leaves the other sections as they are.
        For Each ed In eds
            ed.Item1.PerformClick()
            ' Reads five cells row by row (column i Mod 4, row i \ 4), so the fifth is the first
            ' cell of row 1 and must be empty; & "" turns Nothing into "".
            Assert.Equal({ed.Item3, "a", "b", "c", ""}, Enumerable.Range(0, 5).Select(Function(i) Grid(ed.Item2).Item(i Mod 4, i \ 4).Value & ""))
            Grid(ed.Item2).Item(1, 0).Value = "z"
            Save(ed.Item2)
            ' The marker letter makes this Replace touch only the section of this editor.
            expect = expect.Replace(ed.Item3 & "|a|", ed.Item3 & "|z|")
            Assert.Equal(expect, String.Join("|", IO.File.ReadAllLines(Cfg).Where(Function(l) l <> "")))
        Next
        f.Close()
    End Sub

    Private Function Grid(ByVal editor As Func(Of Form)) As DataGridView
        Return CType(editor().Controls("DataGridView1"), DataGridView)
    End Function

    Private Sub Save(ByVal editor As Func(Of Form))
        CType(editor().Controls("Button2"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub ChangesPinsOnTheInputAndOnTheOutputFile()
        WriteCfg("20", "", "", "", "")
        Dim f = OpenFmain(Ccf, "CCF", "CCF")
        ' Button8 opens the pin change screen on the input file; Button9 later opens it on the
        ' output file.
        f.Button8.PerformClick()
        Dim p = My.MyProject.Forms.Form7
        Assert.Equal("入力ファイル", p.TextBox1.Text)
        ' Row holds part, old pin and new pin: IC1 pin 1 becomes 5 in in.net itself.
        p.DataGridView1.Rows.Add("IC1", "1", "5")
        Assert.Equal({"入力ファイルに対して変更いたしました。（注意）この後にネット変換を実行して下さい。"}, CloseMessages(Sub() p.Button1.PerformClick()))
        Assert.Contains("N-1:IC1(5),R1(1);", IO.File.ReadAllText(dir & "/in.net").Replace(" ", ""))
        Convert(f)
        f.Button9.PerformClick()
        p = My.MyProject.Forms.Form7
        Assert.Equal("出力ファイル", p.TextBox1.Text)
        ' Two rows swap R1's pins.
        p.DataGridView1.Rows.Add("R1", "1", "2")
        ' Both rows apply to the original pins rather than one after the other: R1(1) ends as 2
        ' and R1(2) as 1.
        p.DataGridView1.Rows.Add("R1", "2", "1")
        CloseMessages(Sub() p.Button1.PerformClick())
        Dim o = Output()
        Assert.Contains("N-1:IC1(5),R1(2);", o)
        Assert.Contains("VCC:IC1(14),IC2(14),R1(1);", o)
        f.Close()
    End Sub

    ' A one-pin net, a 24-character name and a pin of a part not in DEFINITION, written into a
    ' folder with a dot in its name (MM-COLMO writes its parts file beside the net).
    <Theory>
    <InlineData("D2 CAD", "out.net", "N3 : IC2\(2\) ;\r")>
    <InlineData("Pcad(wrl)", "out.net", "  LONG_NET_NAME_OF_24CHARS +IC1-2")>
    <InlineData("CR(NDF)", "out.net", """LONG_NET_NAME_OF_24CHARS"": +: """" +: """" +: ""X9""")>
    <InlineData("MM-COLMO_NEO & MM2", "out.PRT", "10K !10K ;R1")>
    Public Sub WritesOnePinNetsLongNamesAndUnlistedParts(ByVal outFmt As String, ByVal file As String, ByVal expect As String)
        ' COUNT 30 is above the 24 characters of the long net name.
        WriteCfg("30", "", "", "", "")
        ' Adds N3 with a single pin and a net on X9, a part absent from DEFINITION.
        Dim f = OpenFmain(Ccf.Replace("N2: IC1(3),IC2(ANODE);", "N2: IC1(3),IC2(ANODE);" & vbCrLf & "N3: IC2(2);" & vbCrLf & "LONG_NET_NAME_OF_24CHARS: IC1(2),X9(1);"), "CCF", outFmt)
        ' The folder name holds a dot; the last case reads out.PRT, the parts file written beside
        ' out.net.
        IO.Directory.CreateDirectory(dir & "/v1.0")
        IO.File.Delete(dir & "/v1.0/" & file)
        f.TextBox2.Text = dir & "/v1.0/out.net"
        Convert(f)
        Assert.Matches(expect, IO.File.ReadAllText(dir & "/v1.0/" & file))
        f.Close()
    End Sub

    <Fact>
    Public Sub EmptyFieldOrWrongFormatGivesTheMessageAndWritesNothing()
        WriteCfg("20", "", "", "", "")
        Dim f = OpenFmain(Ccf, "CCF", "CCF")
        Dim msgs = {"変換するファイル名を指定してください。", "ネットフォーマットを指定して下さい。", "変換後ファイル名を指定してください。", "変換ファイルのネットフォーマットを指定して下さい。"}
        Dim boxes As Control() = {f.TextBox1, f.ComboBox1, f.TextBox2, f.ComboBox2}
        ' Each field is emptied alone and then restored, so each run meets exactly one check.
        For i = 0 To 3
            Dim keep = boxes(i).Text
            boxes(i).Text = ""
            Assert.Equal({msgs(i)}, Convert(f))
            boxes(i).Text = keep
        Next
        ' The input file is in the layout of Ccf, so naming another input format gives the
        ' mismatch message, and out.net is not created.
        f.ComboBox1.Text = "PROTEL"
        Assert.Equal({"ネットフォーマットが一致しません。"}, Convert(f))
        Assert.False(IO.File.Exists(dir & "/out.net"))
        f.Close()
    End Sub
End Class
