''' <summary>
''' Every net format: each reader of netr on a small sample in tests/data/formats, each writer of
''' netw on a small net read back by the reader of its format, and yosoku on the samples.
''' </summary>
Public Class NetFormatTests
    Shared ReadOnly Dir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../data/formats/")
    ' The net every sample holds: R1 (R0603, 10K) and U1 (SO14, 74HC00) on three nets.
    Const Nets = "GND:R1.2,U1.7 N1:U1.1,U1.2,U1.3 VCC:R1.1,U1.14"
    Const Parts = "R1=R0603/10K U1=SO14/74HC00"

    Sub New()
        Dim b = ""
        netsetFile(b)
        File.WriteAllText("/TS_SOFT/SYS/NETSET.CFG", b)
        ' The power / GND grid of the net conversion screen, which CCF and CR(NDF) fill.
        Dim g = My.MyProject.Forms.Fmain.DataGridView3
        Dim pw(50) As String, gd(50) As String
        pw(1) = "VCC" : gd(1) = "GND"
        PowerIn(pw, gd)
    End Sub

    ''' <summary>Nets as NAME:pins and parts as REF=field1/field3, sorted; rev swaps fields 1 and 3.</summary>
    Shared Function Norm(t() As String, nets As Boolean, Optional rev As Boolean = False) As String
        Dim r As New List(Of String), f(50000) As String
        For i = 1 To Val(t(0))
            If nets Then
                ts1net(f, t(i))
                r.Add(f(0) & ":" & String.Join(",", f.Skip(2).Take(CInt(f(1))).OrderBy(Function(p) p)))
            Else
                pts1in(f, t(i))
                r.Add(f(2) & "=" & f(If(rev, 3, 1)) & "/" & f(If(rev, 1, 3)))
            End If
        Next
        r.Sort()
        Return String.Join(" ", r)
    End Function

    ''' <summary>
    ''' Reads as the net conversion does (partsout 0) and as the parts list does (partsout 1,
    ''' part fields 1 and 3 reversed); fpname is the parts file only MM-COLMO reads.
    ''' </summary>
    Shared Sub Read(file As String, format As String, fpname As String, parts As String, nets As String)
        For pass = 0 To 1
            Dim tp(100000) As String, tn(50000) As String, log = ""
            CloseMessages(Sub() netr(file, format, fpname, pass, tp, tn, pass, log, "parts"))
            Assert.Equal(parts, Norm(tp, False, pass = 1))
            If pass = 0 Then Assert.Equal(nets, Norm(tn, True))
        Next
    End Sub

    <Theory>
    <InlineData("ACCEL", "accel.net", Parts, True)>
    <InlineData("ALLEGRO", "allegro.net", Parts)>
    <InlineData("Telesis", "telesis.net", Parts, True)>
    <InlineData("CADIX XID", "sfx.net", "R1=R0603/10K U1=SO14/74HC00")>
    <InlineData("OHM-3", "sfx.net", "R1=R0603/10K U1=SO14/74HC00")>
    <InlineData("SFX", "sfx.net", "R1=R0603/10K U1=SO14/74HC00")>
    <InlineData("CADLUS-ONE(Reverse Net)", "cadlusone.net", "")>
    <InlineData("CADLUS-ONE(Reverse Net)", "cadlusone2.net", "")>
    <InlineData("CADLUS-PC(Reverse Net)", "cadluspc.net", "")>
    <InlineData("CADVANCE", "cadvance.net", "R1=R0603/10K U1=SO14/74HC00", True)>
    <InlineData("CR2000", "cr2000.net", "")>
    <InlineData("CR2000", "cr2000b.net", "")>
    <InlineData("CCF", "ccf.net", "R1=R0603/R0603 U1=SO14/SO14")>
    <InlineData("CCF", "ccf2.net", "R1=R0603/R0603 R2=R0603/R0603 U1=SO14/SO14")>
    <InlineData("CR3000", "ccf.net", "R1=R0603/R0603 U1=SO14/SO14")>
    <InlineData("CR(NDF)", "crndf.net", Parts)>
    <InlineData("CR(NDF)", "crndf2.net", Parts)>
    <InlineData("CSi", "csi.net", Parts)>
    <InlineData("CSi", "csiparts.net", Parts, False, "")>
    <InlineData("CSi_Ver5", "csi5.net", "R1=10K/10K U1=74HC00/74HC00")>
    <InlineData("CSi_Ver5 PARTS", "csi5parts.net", "R1=R0603/10K/// U1=SO14/74HC00///", False, "")>
    <InlineData("CSi_Ver5 PARTS", "csi5parts2.net", "R1=R0603/10K U1=SO14/74HC00///", False, "")>
    <InlineData("DesignSpark PCB", "dsp.net", "", True)>
    <InlineData("DesignSpark1", "dsp1.net", "")>
    <InlineData("DesignSpark1", "dsp1end.net", "")>
    <InlineData("DREAM CAD", "dream.net", Parts, True)>
    <InlineData("EAGLE", "eagle.net", "", True)>
    <InlineData("Expedition PCB", "exp.net", "R1=R0603/ U1=SO14/")>
    <InlineData("FUTURE(PIN)", "futpin.net", Parts)>
    <InlineData("FUTURE(NETC)", "futnetc.net", Parts)>
    <InlineData("ICAD", "icad.net", Parts, True)>
    <InlineData("INTERGRA", "intergra.net", "R1=10K/10K U1=74HC00/74HC00", True)>
    <InlineData("INTERGRA", "intergra2.net", "R1=10K/10K U1=74HC00/74HC00")>
    <InlineData("Kicad(Pcbnew)", "kicad.net", "R1=10K/10K U1=74HC00/74HC00")>
    <InlineData("Kicad(Pcbnew)", "kicad2.net", "R1=10K/10K U1=74HC00/74HC00")>
    <InlineData("MM-COLMO_NEO & MM2", "mmc.net", Parts, True)>
    <InlineData("MENTOR", "mentor.net", "R1=R0603/10K U1=SO14/74HC00")>
    <InlineData("MENTOR", "mentor2.net", "NT1=SHORT/NETTIE R1=R0603/10K U1=SO14/74HC00", False, "GND:R1.2,U1.7 N1:U1.1,U1.2,U1.3 N2: VCC:R1.1,U1.14")>
    <InlineData("MYPCB", "mypcb.net", "R1=R0603/R0603 U1=SO14/SO14", True)>
    <InlineData("PADS2000", "pads2000.net", "R1=R0603/R0603 U1=SO14/SO14")>
    <InlineData("PADSPCB & LAYOUT & LOGIC", "padspcb.net", "R1=10K/10K U1=74HC00/74HC00")>
    <InlineData("PADSPCB & LAYOUT & LOGIC", "padspcb2.net", "R1=10K/10K U1=74HC00/74HC00")>
    <InlineData("PADS-POWERPCBV9", "pads9.net", "R1=R0603/R0603 U1=SO14/SO14", True)>
    <InlineData("PADS-POWERPCBV9", "pads9parts.net", "R1=R0603/R0603 TP1=/ U1=SO14/SO14", False, "")>
    <InlineData("PADSPERFORM", "padsperform.net", "")>
    <InlineData("Pcad(nlt)", "pcadnlt.net", "R1=R0603/ U1=SO14/", True)>
    <InlineData("Pcad(nlt)", "pcadnlt2.net", "NS1=NETSHORT/ R1=R0603/ U1=SO14/")>
    <InlineData("Pcad(wrl)", "pcadwrl.net", "", True)>
    <InlineData("Pcad(wrl)", "pcadwrl2.net", "", False, "GND:R1.2,U1.7 N1_NAME_OF_23_CHARACTER:U1.1,U1.2,U1.3 VCC:R1.1,U1.14")>
    <InlineData("PCB EXPERT", "pcbexpert.net", "", True)>
    <InlineData("POWER-VIEW", "powerview.net", "", True)>
    <InlineData("PROTEL", "protel.net", Parts)>
    <InlineData("PROTEL2", "protel2.net", "R1=10K/R0603 U1=74HC00/SO14")>
    <InlineData("PULSONIX", "pulsonix.net", "")>
    <InlineData("START", "start.net", "", True)>
    <InlineData("START", "start2.net", "")>
    <InlineData("START TXT", "starttxt.net", "", True)>
    <InlineData("START TXT", "starttxt2.net", "")>
    <InlineData("TANGO", "tango.net", Parts)>
    <InlineData("Viewlogic", "viewlogic.net", Parts)>
    <InlineData("Viewlogic", "viewlogic2.net", Parts, False, "GND:R1.2,U1.7 N1:U1.1,U1.2,U1.3 NC1:U1.4 NC2:U1.5 VCC:R1.1,U1.14")>
    <InlineData("WACOM SIMPLE NET", "wacom.net", "", True)>
    <InlineData("TYPE01", "type01.net", "")>
    <InlineData("TYPE01", "type01b.net", "")>
    <InlineData("TYPE02", "type02.net", "")>
    <InlineData("TYPE02", "type02b.net", "")>
    <InlineData("TYPE03", "type03.net", "")>
    <InlineData("TYPE03", "type03b.net", "")>
    <InlineData("TYPE03", "type03c.net", "")>
    <InlineData("OrCAD(VHDL)", "vhdl.vhd", "R1=10K/10K U1=74HC00/74HC00")>
    <InlineData("Or-CAD BOMLIST", "orcadbom.txt", "R1=10K/ U1=74HC00/", True, "")>
    <InlineData("TEMP", "type03.net", "", False, "")>
    Public Sub ReaderGivesTheNetItsFileHolds(format As String, file As String, parts As String, Optional guessed As Boolean = False, Optional nets As String = Nets)
        Dim g = My.MyProject.Forms.Fmain.DataGridView3
        g.Rows.Clear()
        Read(Dir & file, format, Dir & "mmc.prt", parts, nets)
        ' CCF and CR(NDF) put their power and ground nets into the grid.
        If format = "CCF" Or format = "CR(NDF)" Then Assert.Equal("VCC GND", g(0, 0).Value & " " & g(1, 0).Value)
        Dim cand(100) As String, n As Integer
        yosoku(Dir & file, cand, n)
        If guessed Then Assert.Contains(format, cand.Take(n))
    End Sub

    ' SFX parts only, the last line a comment, read for the parts list (partsout 1).
    <Fact>
    Public Sub SfxPartsEndingInAComment()
        Dim tp(100000) As String, tn(50000) As String, log = ""
        CloseMessages(Sub() netr(Dir & "sfxparts.net", "SFX", "", 1, tp, tn, 0, log, "parts"))
        Assert.Equal("R1=R0603/10K U1=SO14/74HC00", Norm(tp, False))
    End Sub

    ' pcsv1in puts the second field of the CSV line of a part's reference into its field 4; a
    ' line without one leaves it empty.
    <Fact>
    Public Sub PinCsvGivesEachPartOnlyItsOwnLine()
        Dim tp = {"2", "R0603; R1; 10K; ; ; ; ; ; ; ; ; ; ; ", "SO14; U1; 74HC00; X; ; ; ; ; ; ; ; ; ; "}
        pcsv1in(Dir & "pincsv.csv", tp)
        Dim f(50) As String
        pts1in(f, tp(1)) : Assert.Equal("R1=A1", f(2) & "=" & f(4))
        pts1in(f, tp(2)) : Assert.Equal("U1=", f(2) & "=" & f(4))
    End Sub

    ''' <summary>
    ''' Writes the net through netw, with VCC and GND as the power and ground nets of the grid, and
    ''' reads the file back with the reader of its format (the writer's name unless given).
    ''' </summary>
    <Theory>
    <InlineData("ACCEL", Parts)>
    <InlineData("ALLEGRO", Parts)>
    <InlineData("Telesis", Parts)>
    <InlineData("CADIX XID", Parts)>
    <InlineData("OHM-3", Parts)>
    <InlineData("SFX", Parts)>
    <InlineData("CADVANCE", "R1=R0603/ U1=SO14/")>
    <InlineData("CR2000", "")>
    <InlineData("CR3000", "R1=R0603/R0603 U1=SO14/SO14", "CCF")>
    <InlineData("CCF", "R1=R0603/R0603 U1=SO14/SO14")>
    <InlineData("D2 CAD", "", "CCF")>
    <InlineData("CR(NDF)", Parts)>
    <InlineData("CSi", "R1=R0603/ U1=SO14/")>
    <InlineData("CSi_Ver5", "R1=R0603/R0603 U1=SO14/SO14")>
    <InlineData("DesignSpark PCB", "")>
    <InlineData("DREAM CAD", Parts)>
    <InlineData("EAGLE", "")>
    <InlineData("Expedition PCB", "R1=R0603/ U1=SO14/")>
    <InlineData("ICAD", Parts)>
    <InlineData("MM-COLMO_NEO & MM2", Parts)>
    <InlineData("MENTOR", Parts)>
    <InlineData("MENTOR(EE2007)", Parts, "MENTOR")>
    <InlineData("MYPCB", "R1=R0603/R0603 U1=SO14/SO14")>
    <InlineData("PADS2000", "R1=R0603/R0603 U1=SO14/SO14")>
    <InlineData("PADSPCB", "R1=R0603/R0603 U1=SO14/SO14", "PADSPCB & LAYOUT & LOGIC")>
    <InlineData("PADSLAYOUT", "R1=R0603/R0603 U1=SO14/SO14", "PADSPCB & LAYOUT & LOGIC")>
    <InlineData("Pcad(nlt)", "R1=R0603/ U1=SO14/")>
    <InlineData("Pcad(wrl)", "")>
    <InlineData("PCB EXPERT", "")>
    <InlineData("POWER-VIEW", "")>
    <InlineData("PROTEL", Parts)>
    <InlineData("PULSONIX", "")>
    <InlineData("START", "")>
    <InlineData("TANGO", Parts)>
    <InlineData("Viewlogic", Parts)>
    <InlineData("WACOM SIMPLE NET", "")>
    Public Sub WriterWritesTheNetItIsGiven(format As String, parts As String, Optional reader As String = Nothing)
        Dim tp(100000) As String, tn(50000) As String, f = "/TS_SOFT/DATA/netw.net"
        Dim p = {"2", "R0603; R1; 10K; ; ; ; ; ; ; ; ; ; ; ", "SO14; U1; 74HC00; ; ; ; ; ; ; ; ; ; ; "}
        ' A fourth net with the longest name the default length check passes and pins enough to wrap.
        Dim bus = String.Join(",", Enumerable.Range(21, 10).Select(Function(k) "U1." & k))
        Dim n = {"4", "GND; 2: R1.2, U1.7, ", "VCC; 2: R1.1, U1.14, ", "N1; 3: U1.1, U1.2, U1.3, ", "LONG_NAME_OF_20CHARS; 10: " & bus & ","}
        p.CopyTo(tp, 0) : n.CopyTo(tn, 0) : File.Delete(f)
        ' The input format's name, which some writers print in their header.
        My.MyProject.Forms.Fmain.ComboBox1.Text = "MM-COLMO_NEO & MM2"
        CloseMessages(Sub() netw(f, format, "", tp, tn))
        Read(f, If(reader, format), "/TS_SOFT/DATA/netw.PRT", parts, Nets.Replace(" N1", " LONG_NAME_OF_20CHARS:" & bus & " N1"))
        If format = "CCF" Then Assert.Matches("GROUND {\s+GND:[^}]+}\s+POWER {\s+VCC:", IO.File.ReadAllText(f))
    End Sub
End Class
