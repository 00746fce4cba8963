' Reads and writes netlist files in many formats chosen by name. netdisp fills the name lists
' shown for reading and for writing. yosoku guesses which reader formats fit a file. netr runs the
' reader chosen by name and then post-processes the part and net lists it filled, and netw runs
' the writer chosen by name. yosoku and netr are linked only by name strings: netr has a Case for
' each name yosoku can put in net(). yosoku depends on setChrLine for its table of whole-line
' markers, and its rules index that table by position.
Namespace SYVOLIN
Module mnetrw
    ''' <summary>
    ''' Fills inf with display names: slots 0 to 49 are formats that can be read and slots 50 to 86
    ''' formats that can be written, so the caller's array needs an upper bound of at least 86. Most
    ''' reader names here equal a Case label in netr and most writer names a Case label in netw.
    ''' Matching is by exact text, so renaming an entry without renaming its Case makes that choice
    ''' fall into Case Else.
    ''' </summary>
    Sub netdisp(ByRef inf() As String)
        inf(0) = "ACCEL"                         'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(1) = "ALLEGRO"                      'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(2) = "CADIX XID"                    'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(3) = "CADLUS-ONE(Reverse Net)"      'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(4) = "CADLUS-PC(Reverse Net)"       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(5) = "CADVANCE"                     'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(6) = "CR2000"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(7) = "CR3000"
        inf(8) = "CCF"                          'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(9) = "CR(NDF)"                     'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(10) = "CSi"                          'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(11) = "CSi_Ver5"
        inf(12) = "CSi_Ver5 PARTS"
        inf(13) = "DesignSpark PCB"
        inf(14) = "DesignSpark1"
        inf(15) = "DREAM CAD"
        inf(16) = "DxDesigner1"
        inf(17) = "EAGLE"
        inf(18) = "Expedition PCB"
        inf(19) = "FUTURE(PIN)"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(20) = "FUTURE(NETC)"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(21) = "ICAD"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(22) = "INTERGRA"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(23) = "Kicad(Pcbnew)"
        inf(24) = "MENTOR"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(25) = "MM-COLMO_NEO & MM2"          'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(26) = "MYPCB"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(27) = "OHM-3"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(28) = "OrCAD(VHDL)"
        inf(29) = "PADS2000"
        inf(30) = "PADSPCB & LAYOUT & LOGIC"
        inf(31) = "PADS-POWERPCBV9"
        inf(32) = "PADSPERFORM"
        inf(33) = "Pcad(wrl)"
        inf(34) = "Pcad(nlt)"
        inf(35) = "PCB EXPERT"
        inf(36) = "POWER-VIEW"
        inf(37) = "PROTEL"
        inf(38) = "PROTEL2"
        inf(39) = "PULSONIX"
        inf(40) = "SFX"                         'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(41) = "START"
        inf(42) = "START TXT"
        inf(43) = "TANGO"
        inf(44) = "Telesis"
        inf(45) = "Viewlogic"
        inf(46) = "WACOM SIMPLE NET"            'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(47) = "TYPE01"                      'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(48) = "TYPE02"                      'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(49) = "TYPE03"                      'ユーザー様ｵﾘｼﾞﾅﾙ

        ' The writer list starts at the fixed offset 50. It includes names such as D2 CAD,
        ' MENTOR(EE2007), PADSPCB and PADSLAYOUT that only netw accepts, while the two CADLUS
        ' reverse-net formats appear only in the reader list.
        inf(50) = "ACCEL"                         'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(51) = "ALLEGRO"                      'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(52) = "CADIX XID"                    'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(53) = "CADVANCE"                     'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(54) = "CR2000"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(55) = "CR3000"
        inf(56) = "CCF"                          'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(57) = "CR(NDF)"                     'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(58) = "CSi"                          'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(59) = "CSi_Ver5"
        inf(60) = "D2 CAD"
        inf(61) = "DesignSpark PCB"
        inf(62) = "DREAM CAD"
        inf(63) = "DxDesigner1"
        inf(64) = "EAGLE"
        inf(65) = "Expedition PCB"
        inf(66) = "ICAD"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(67) = "MM-COLMO_NEO & MM2"          'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(68) = "MENTOR"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(69) = "MENTOR(EE2007)"          'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(70) = "MYPCB"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(71) = "OHM-3"                       'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(72) = "PADS2000"
        inf(73) = "PADSPCB"
        inf(74) = "PADSLAYOUT"
        inf(75) = "Pcad(wrl)"
        inf(76) = "Pcad(nlt)"
        inf(77) = "PCB EXPERT"
        inf(78) = "POWER-VIEW"
        inf(79) = "PROTEL"
        inf(80) = "PULSONIX"
        inf(81) = "SFX"                         'ユーザー様ｵﾘｼﾞﾅﾙ
        inf(82) = "START"
        inf(83) = "TANGO"
        inf(84) = "Telesis"
        inf(85) = "Viewlogic"
        inf(86) = "WACOM SIMPLE NET"            'ユーザー様ｵﾘｼﾞﾅﾙ
    End Sub
    ''' <summary>
    ''' Guesses the format of fname by counting punctuation characters and whole-line markers over
    ''' the entire file, then testing those counts against one fixed rule per format. Every rule
    ''' that holds appends its name to net from net(1) on, so several candidates can come back. On
    ''' return i is one past the last filled slot, so i = 1 means no guess. net(0) is never written,
    ''' and the caller must size net for all candidates.
    ''' </summary>
    Sub yosoku(ByRef fname As String, ByRef net() As String, ByRef i As Integer)
        Dim lin As Integer
        Dim fmtname, tmpp2, s, chr1 As String
        Dim lno, tmpno As Integer
        Dim ln, k As Long
        Dim tmp() As String
        ' chrname1 maps indexes 1 to 29 to one punctuation character each, and chrname counts that
        ' character over the file: chrname(7) counts '(', chrname(4) '$', chrname(22) '[' and
        ' chrname(26) '{'. Index 0 and 30 are not used.
        Dim chrname1(30) As String
        Dim chrname(30) As Integer
        Dim buf(100) As String
        ' buf holds the marker lines from setChrLine, and chrsum counts, by the same index, how
        ' many file lines equal each marker. chrsum is a String array, so its counts are raised
        ' and compared through VB's implicit numeric conversion.
        Dim chrsum(100) As String

        ' fmtname is set by a header pattern in the read loop and is not reset afterwards. Only
        ' the DesignSpark PCB and START rules read it.
        fmtname = ""
        '1.文字数を調べる
        chrname1(1) = "!"
        chrname1(2) = """" 'ダブルクォーテーション
        chrname1(3) = "#"
        chrname1(4) = "$"
        chrname1(5) = "%"
        chrname1(6) = "&"
        chrname1(7) = "("
        chrname1(8) = ")"
        chrname1(9) = "*"
        chrname1(10) = "+"
        chrname1(11) = ","
        chrname1(12) = "-"
        chrname1(13) = "."
        chrname1(14) = "/"
        chrname1(15) = ":"
        chrname1(16) = ";"
        chrname1(17) = "<"
        chrname1(18) = "="
        chrname1(19) = ">"
        chrname1(20) = "?"
        chrname1(21) = "@"
        chrname1(22) = "["
        chrname1(23) = "\"
        chrname1(24) = "]"
        chrname1(25) = "_"
        chrname1(26) = "{"
        chrname1(27) = "}"
        chrname1(28) = "'"
        chrname1(29) = "^"

        ' lin becomes 12, the last marker index, and is used as an inclusive loop bound.
        Call setChrLine(buf, lin)
        ' File number 1 is fixed, so it must not be open elsewhere during the call. Both exits
        ' from the loop close it.
        FileOpen(1, fname, OpenMode.Input)
        Do Until EOF(1)
            chr1 = LineInput(1)
            ' Uppercasing makes every later token and marker comparison case-insensitive; for
            ' example, "net(add)" matches NET(ADD).
            chr1 = UCase(chr1)
            ' Splitting on single spaces keeps empty tokens between repeated spaces, so token
            ' positions count every space: "A  B" yields three tokens, and "B" is the third.
            tmp = chr1.Split(" "c)
            tmpno = tmp.Length
            ' A line with three or more tokens whose third is NET(ADD) marks START. A line of
            ' exactly two tokens, NET followed by a token starting with a double quote (for
            ' example NET "GND"), marks DesignSpark PCB.
            If tmpno > 2 Then
                If tmp(2) = "NET(ADD)" Then
                    fmtname = "START"
                End If
            ElseIf tmpno > 1 Then
                s = Mid(tmp(1), 1, 1)
                If tmp(0) = "NET" And s = """" Then
                    fmtname = "DesignSpark PCB"
                End If
                s = ""
            End If

            ' A first token of *CONNECTION* settles the format at once. net(1) becomes
            ' PADS-POWERPCBV9, i returns as 2, and the remaining lines, the counts and all rules
            ' are skipped.
            If tmp(0) = "*CONNECTION*" Then
                i = 1
                net(i) = "PADS-POWERPCBV9"
                i = i + 1
                FileClose(1)
                Exit Sub
            End If
            ' Markers are compared with all spaces and tabs removed, so " $ nets " counts as
            ' $NETS. buf(8) and buf(10) are both NET, so one NET line raises chrsum(8) and
            ' chrsum(10) together.
            tmpp2 = chr1.Replace(" ", "")
            tmpp2 = tmpp2.Replace(vbTab, "")
            For lno = 0 To lin
                If tmpp2 = buf(lno) Then
                    chrsum(lno) = chrsum(lno) + 1
                End If
            Next
            ' k runs to the length plus one. At that last position Mid returns an empty string,
            ' which matches no table entry and adds nothing.
            ln = Len(chr1)
            ln = ln + 1
            For k = 1 To ln
                s = Mid(chr1, k, 1)
                ' i is borrowed here as the table index, so during the read loop it does not hold
                ' a candidate count. It is set to 1 before the rules run.
                For i = 1 To 29
                    Select Case s
                        Case chrname1(i)
                            chrname(i) = chrname(i) + 1
                    End Select
                Next
            Next

        Loop
        FileClose(1)

        ' From here i is the next free slot in net. Each rule below is tested on its own, writes
        ' net(i) and advances i, so the order of the rules is the order of the candidates.
        i = 1
        ' ACCEL needs more than ten '(' and fewer ')' than double quotes, with under ten each of
        ' '[', '{' and single quotes.
        If 10 < chrname(7) And chrname(8) < chrname(2) And chrname(22) < 10 And chrname(26) < 10 And chrname(28) < 10 Then
            net(i) = "ACCEL"
            i = i + 1
        End If
        ' The two CADLUS rules differ only in the ';' limit: under 50 for ONE, under 10 for PC. A
        ' file with fewer than ten semicolons that meets the rest is listed as both, ONE first.
        If 130 < chrname(12) And chrname(16) < 50 And chrname(14) < 10 And chrname(11) < 10 And chrname(9) < 50 And chrname(7) < 10 And chrname(6) < 3 And chrname(5) = 0 And chrname(4) = 0 And chrname(2) < 10 And chrname(1) < 1 And chrname(18) < 10 And chrname(22) < 10 And chrname(26) < 10 And chrname(13) < 10 And chrname(15) < 10 Then
            net(i) = "CADLUS-ONE(Reverse Net)"
            i = i + 1
        End If
        If 130 < chrname(12) And chrname(16) < 10 And chrname(14) < 10 And chrname(11) < 10 And chrname(9) < 50 And chrname(7) < 10 And chrname(6) < 3 And chrname(5) = 0 And chrname(4) = 0 And chrname(2) < 10 And chrname(1) < 1 And chrname(18) < 10 And chrname(22) < 10 And chrname(26) < 10 And chrname(13) < 10 And chrname(15) < 10 Then
            net(i) = "CADLUS-PC(Reverse Net)"
            i = i + 1
        End If
        ' CADVANCE needs at least one '$' and one '[', with '[' rarer than each of ';', '{', '=',
        ' '-' and ','.
        If 0 < chrname(4) And 0 < chrname(22) And chrname(22) < chrname(16) And chrname(22) < chrname(26) And chrname(22) < chrname(18) And chrname(22) < chrname(12) And chrname(22) < chrname(11) Then
            net(i) = "CADVANCE"
            i = i + 1
        End If
        ' For example, 25 commas, 40 hyphens, 3 percent signs and none of '}', '!', double quote,
        ' ';' or '&' pass this rule and add CR2000.
        If 20 < chrname(11) And chrname(11) < chrname(12) And chrname(27) = 0 And chrname(1) = 0 And chrname(2) = 0 And chrname(16) = 0 And chrname(6) = 0 And chrname(5) < 10 Then
            net(i) = "CR2000"
            i = i + 1
        End If
        ' CCF also uses marker lines: exactly one $CCF{ or $CCF line, and at least one NET{ line
        ' or exactly one bare NET line, along with some '$' and '{'.
        If 0 < chrname(4) And 0 < chrname(26) And chrname(27) < chrname(15) And chrname(16) < chrname(7) And chrname(16) < chrname(11) And (1 = chrsum(3) Or 1 = chrsum(9)) And (1 <= chrsum(4) Or 1 = chrsum(10)) Then
            net(i) = "CCF"
            i = i + 1
        End If
        ' CR(NDF) needs the chain 20 < ';' < ':' < double quote, with under ten '{' and '['.
        If 20 < chrname(16) And chrname(16) < chrname(15) And chrname(15) < chrname(2) And chrname(26) < 10 And chrname(22) < 10 Then
            net(i) = "CR(NDF)"
            i = i + 1
        End If
        ' CSi needs at least one '.', more ':' than '.', and equal counts of ':', '{' and '}'; for
        ' example 3, 8, 8 and 8.
        If 0 < chrname(13) And chrname(13) < chrname(15) And chrname(15) = chrname(26) And chrname(26) = chrname(27) Then
            net(i) = "CSi"
            i = i + 1
        End If
        ' CSi_Ver5 needs over 100 '=' and more than twice as many '.'. With 120 '=', more than 240
        ' '.' and more than 120 '*' are needed.
        If 100 < chrname(18) And chrname(18) * 2 < chrname(13) And chrname(18) < chrname(9) And chrname(7) < 10 And chrname(17) < 10 And chrname(16) < 10 And chrname(22) < 10 And chrname(26) < 10 Then
            net(i) = "CSi_Ver5"
            i = i + 1
        End If
        ' The PARTS variant needs exactly 71 '=' plus more than ten commas and hyphens.
        If 71 = chrname(18) And 10 < chrname(11) And 10 < chrname(12) And chrname(1) < 10 And chrname(4) < 10 And chrname(15) < 10 And chrname(16) < 10 Then
            net(i) = "CSi_Ver5 PARTS"
            i = i + 1
        End If
        ' DesignSpark PCB depends on the header seen in the read loop as well as on fewer double
        ' quotes than '.'.
        If fmtname = "DesignSpark PCB" And chrname(2) < chrname(13) Then
            net(i) = "DesignSpark PCB"
            i = i + 1
        End If
        ' DREAM CAD needs exactly two $END lines, at least one $PARTS line and one $NET line, at
        ' least four '$', and ';' < ',' < '-' in count.
        If 4 <= chrname(4) And 1 < chrname(16) And chrname(16) < chrname(11) And chrname(11) < chrname(12) And 2 = chrsum(2) And 1 <= chrsum(5) And 1 <= chrsum(6) Then
            net(i) = "DREAM CAD"
            i = i + 1
        End If
        ' One NETLIST line is enough for EAGLE, whatever the character counts.
        If 1 <= chrsum(12) Then
            net(i) = "EAGLE"
            i = i + 1
        End If
        ' Expedition PCB needs the strictly rising chain '=' < '%' < '*' < '-' < '\', with at
        ' least one '='.
        If 0 < chrname(18) And chrname(18) < chrname(5) And chrname(5) < chrname(9) And chrname(9) < chrname(12) And chrname(12) < chrname(23) Then
            net(i) = "Expedition PCB"
            i = i + 1
        End If
        ' Both FUTURE rules need equal '(' and ')' counts above ten, with ')' < '-' < ','. PIN
        ' also forbids '>' and '\', and NETC forbids '='. A file with none of these three
        ' characters gets both names.
        If 10 < chrname(7) And chrname(7) = chrname(8) And chrname(8) < chrname(12) And chrname(12) < chrname(11) And chrname(29) = 0 And chrname(28) = 0 And chrname(26) = 0 And chrname(22) = 0 And chrname(20) = 0 And chrname(19) = 0 And chrname(16) = 0 And chrname(6) = 0 And chrname(5) = 0 And chrname(4) = 0 And chrname(2) = 0 And chrname(1) = 0 And chrname(23) = 0 Then
            net(i) = "FUTURE(PIN)"
            i = i + 1
        End If
        If 10 < chrname(7) And chrname(7) = chrname(8) And chrname(8) < chrname(12) And chrname(12) < chrname(11) And chrname(29) = 0 And chrname(28) = 0 And chrname(26) = 0 And chrname(22) = 0 And chrname(20) = 0 And chrname(18) = 0 And chrname(16) = 0 And chrname(6) = 0 And chrname(5) = 0 And chrname(4) = 0 And chrname(2) = 0 And chrname(1) = 0 Then
            net(i) = "FUTURE(NETC)"
            i = i + 1
        End If
        ' ICAD needs exactly one PART line and one NET line, plus equal nonzero ':' and ';' counts
        ' below both ',' and '-'.
        If 0 < chrname(15) And chrname(15) = chrname(16) And chrname(16) < chrname(11) And chrname(16) < chrname(12) And (1 = chrsum(7) And 1 = chrsum(8)) Then
            net(i) = "ICAD"
            i = i + 1
        End If
        ' INTERGRA needs exactly one '$' and exactly two '%'.
        If 1 = chrname(4) And 2 = chrname(5) And chrname(5) < chrname(12) Then
            net(i) = "INTERGRA"
            i = i + 1
        End If
        If 5 < chrname(28) And chrname(28) < chrname(12) And 0 = chrname(1) And chrname(16) < 5 Then
            net(i) = "MENTOR"
            i = i + 1
        End If
        ' Kicad(Pcbnew) needs some '?', '$' and '.', and the rising chain '.' < '/' < '-' < '('.
        If 0 < chrname(20) And 0 < chrname(4) And 0 < chrname(13) And chrname(13) < chrname(14) And chrname(14) < chrname(12) And chrname(12) < chrname(7) Then
            net(i) = "Kicad(Pcbnew)"
            i = i + 1
        End If
        ' This rule differs from DREAM CAD by requiring no $PARTS line, at least one $END line,
        ' and '$' < ';'.
        If 0 < chrname(4) And chrname(4) < chrname(16) And chrname(16) < chrname(11) And chrname(11) < chrname(12) And 1 <= chrsum(2) And 0 = chrsum(5) And 1 <= chrsum(6) Then
            net(i) = "MM-COLMO_NEO & MM2"
            i = i + 1
        End If
        If 0 < chrname(9) And chrname(9) < 10 And chrname(9) < chrname(13) And chrname(22) < 10 And chrname(18) = 0 And chrname(16) = 0 And chrname(15) = 0 And chrname(11) = 0 And chrname(6) = 0 And chrname(5) = 0 And chrname(4) = 0 And chrname(2) = 0 And chrname(1) = 0 Then
            net(i) = "MYPCB"
            i = i + 1
        End If
        ' Or-CAD BOMLIST is not in netdisp's reader list, but netr has a Case for it.
        If 3 < chrname(15) And 45 < chrname(25) And 2 < chrname(11) And chrname(16) < 10 And chrname(16) < 10 And chrname(28) < 10 And chrname(18) < 10 Then
            net(i) = "Or-CAD BOMLIST"
            i = i + 1
        End If
        ' OrCAD(VHDL) requires at least one BEGIN line.
        If 4 <= chrname(7) And chrname(7) < chrname(11) And chrname(11) < chrname(15) And chrname(11) < chrname(18) And chrname(11) < chrname(19) And chrname(11) < chrname(16) And chrname(16) < chrname(23) And 0 < chrsum(11) Then
            net(i) = "OrCAD(VHDL)"
            i = i + 1
        End If
        ' PADS2000 and the next rule use the same test, so they are always listed together.
        ' PADSPERFORM's lower '*' threshold of 12 lets it appear alone for 13 to 20 '*'.
        If 20 < chrname(9) And chrname(9) < chrname(13) And chrname(16) < 10 And chrname(18) < 10 Then
            net(i) = "PADS2000"
            i = i + 1
        End If
        If 20 < chrname(9) And chrname(9) < chrname(13) And chrname(16) < 10 And chrname(18) < 10 Then
            net(i) = "PADSPCB & LAYOUT & LOGIC"
            i = i + 1
        End If
        If 12 < chrname(9) And chrname(9) < chrname(13) And chrname(16) < 10 And chrname(18) < 10 Then
            net(i) = "PADSPERFORM"
            i = i + 1
        End If
        ' Pcad(wrl) needs '%' rarer than '-', under ten ':', under five '\', and none of the other
        ' listed characters.
        If 0 < chrname(5) And chrname(5) < chrname(12) And chrname(15) < 10 And chrname(29) = 0 And chrname(28) = 0 And chrname(26) = 0 And chrname(23) < 5 And chrname(22) = 0 And chrname(20) = 0 And chrname(18) = 0 And chrname(16) = 0 And chrname(11) = 0 And chrname(7) = 0 And chrname(6) = 0 And chrname(4) = 0 And chrname(3) = 0 And chrname(2) = 0 And chrname(1) = 0 Then
            net(i) = "Pcad(wrl)"
            i = i + 1
        End If
        If 0 <= chrname(11) And 0 < chrname(5) And chrname(5) < chrname(16) And chrname(5) < chrname(18) And chrname(18) < chrname(14) And chrname(24) < 5 And chrname(17) < 5 And chrname(15) < 5 And chrname(9) < 5 And chrname(6) < 5 And chrname(4) < 5 And chrname(3) < 5 And chrname(2) < 5 And chrname(1) < 5 Then
            net(i) = "Pcad(nlt)"
            i = i + 1
        End If
        If 1 = chrname(18) And 1 = chrname(16) And 1 = chrname(13) And 0 = chrname(26) And 0 = chrname(22) And 0 = chrname(4) And 0 = chrname(7) Then
            net(i) = "PCB EXPERT"
            i = i + 1
        End If
        ' POWER-VIEW passes when $CCF{ or $CCF lines are absent and ';' < ',' < '^', with more
        ' than one ';'.
        If 1 < chrname(16) And chrname(16) < chrname(11) And chrname(11) < chrname(29) And (0 = chrsum(3) Or 0 = chrsum(9)) Then
            net(i) = "POWER-VIEW"
            i = i + 1
        End If
        ' PROTEL and TANGO both need equal '[' and ']' counts above ten. PROTEL also needs ']'
        ' rarer than '-', and TANGO needs it rarer than ','.
        If 10 < chrname(7) And 10 < chrname(24) And chrname(22) = chrname(24) And chrname(24) < chrname(12) And chrname(16) < 10 And chrname(26) < 30 Then
            net(i) = "PROTEL"
            i = i + 1
        End If
        If 10 < chrname(7) And 10 < chrname(22) And chrname(24) < chrname(12) And 10 < chrname(12) And 10 < chrname(9) And chrname(16) < 10 Then
            net(i) = "PROTEL2"
            i = i + 1
        End If
        ' PULSONIX needs more than 20 '.' and none of the fifteen other characters tested here.
        If 20 < chrname(13) And chrname(1) < 1 And chrname(3) < 1 And chrname(4) < 1 And chrname(5) < 1 And chrname(6) < 1 And chrname(7) < 1 And chrname(11) < 1 And chrname(14) < 1 And chrname(15) < 1 And chrname(16) < 1 And chrname(17) < 1 And chrname(18) < 1 And chrname(20) < 1 And chrname(22) < 1 And chrname(26) < 1 Then
            net(i) = "PULSONIX"
            i = i + 1
        End If
        If 6 < chrname(3) And chrname(3) < chrname(13) And chrname(3) < chrname(18) And chrname(18) = chrname(26) And chrname(27) < chrname(9) And chrname(9) < chrname(14) And chrname(14) < chrname(28) Then
            net(i) = "SFX"
            i = i + 1
        End If
        ' START needs the NET(ADD) header from the read loop and at least ten '('.
        If 10 <= chrname(7) And fmtname = "START" Then
            net(i) = "START"
            i = i + 1
        End If
        If 1 < chrname(15) And chrname(15) < chrname(7) And chrname(16) = 0 And chrname(11) = 0 And chrname(22) = 0 And chrname(26) = 0 Then
            net(i) = "START TXT"
            i = i + 1
        End If
        If 10 < chrname(7) And 10 < chrname(22) And chrname(22) = chrname(24) And chrname(24) < chrname(11) And chrname(16) < 10 Then
            net(i) = "TANGO"
            i = i + 1
        End If
        If 2 < chrname(4) And 0 <= chrname(11) And 0 < chrname(1) And 3 < chrname(16) And chrname(16) < chrname(13) Then
            net(i) = "Telesis"
            i = i + 1
        End If
        If 10 < chrname(25) And chrname(25) < chrname(13) And chrname(5) < 10 And chrname(9) < 50 And chrname(16) < 10 And chrname(7) < 10 And chrname(22) < 10 And chrname(26) < 10 Then
            net(i) = "Viewlogic"
            i = i + 1
        End If
        If 0 < chrname(9) And chrname(9) < chrname(15) And chrname(9) < chrname(13) And chrname(13) < chrname(11) And chrname(11) < chrname(12) Then
            net(i) = "WACOM SIMPLE NET"
            i = i + 1
        End If
        ' TYPE01 and TYPE03 use identical tests and always appear together. yosoku never returns
        ' TYPE02.
        If 20 < chrname(12) And 0 = chrname(9) And 0 = chrname(11) And 0 = chrname(13) And 0 = chrname(14) And 0 = chrname(15) And 0 = chrname(16) And 0 = chrname(18) And 0 = chrname(22) And 0 = chrname(26) And 0 = chrname(6) Then
            net(i) = "TYPE01"
            i = i + 1
        End If
        If 20 < chrname(12) And 0 = chrname(9) And 0 = chrname(11) And 0 = chrname(13) And 0 = chrname(14) And 0 = chrname(15) And 0 = chrname(16) And 0 = chrname(18) And 0 = chrname(22) And 0 = chrname(26) And 0 = chrname(6) Then
            net(i) = "TYPE03"
            i = i + 1
        End If

        ' Only when no rule matched is a looser Telesis test tried: '$' and ',' above one, with
        ' ',' < ';' < '.'.
        If i = 1 Then
            If 1 < chrname(4) And 1 < chrname(11) And chrname(11) < chrname(16) And chrname(16) < chrname(13) Then
                net(i) = "Telesis"
                i = i + 1
            End If
        End If
        Array.Clear(chrname1, 0, chrname1.Length)
        Array.Clear(chrname, 0, chrname.Length)
        Array.Clear(buf, 0, buf.Length)
        Array.Clear(chrsum, 0, chrsum.Length)
    End Sub
    ''' <summary>
    ''' Reads fname with the reader chosen by an exact match on cname, which fills the part list
    ''' tempp and net list tempn through the shared ByRef parameters. Unless SoftType is "cmp", it
    ''' then checks net-name lengths and applies the replacements enabled on Fmain, writing to
    ''' chalog. fmt returns the reader's status and is left unchanged when cname matches no Case.
    ''' </summary>
    Sub netr(ByRef fname As String, ByRef cname As String, ByRef fpname As String _
        , ByRef partsout As Integer, ByRef tempp() As String, ByRef tempn() As String, ByRef revprt As Integer _
        , ByRef chalog As String, ByRef SoftType As String, Optional ByRef fmt As String = "")
        Dim prname As String = ""
        Dim format As String

        ' format starts empty and readers may set it. Only "bad" is acted on below.
        format = ""
        ' Most readers take the same six arguments. nmmcin also takes fpname, and the Excel cases
        ' pass a fixed mode string, "0" or "1", in place of revprt.
        Select Case cname
            Case "ACCEL"
                Call naccin(fname, format, partsout, tempp, tempn, revprt)
            Case "ALLEGRO"
                ' Several names share a reader: ALLEGRO and Telesis use ntelin, CADIX XID, OHM-3
                ' and SFX use nsfxin, and CCF and CR3000 use ncr5in.
                Call ntelin(fname, format, partsout, tempp, tempn, revprt)
            Case "CADIX XID"
                Call nsfxin(fname, format, partsout, tempp, tempn, revprt)
            Case "CADLUS-ONE(Reverse Net)"
                Call ncloin(fname, format, partsout, tempp, tempn, revprt)
            Case "CADLUS-PC(Reverse Net)"
                Call nclpin(fname, format, partsout, tempp, tempn, revprt)
            Case "CADVANCE"
                Call ncvain(fname, format, partsout, tempp, tempn, revprt)
            Case "CR2000"
                Call ncr2in(fname, format, partsout, tempp, tempn, revprt)
            Case "CCF", "CR3000"
                Call ncr5in(fname, format, partsout, tempp, tempn, revprt)
            Case "CR(NDF)"
                Call ncr5nin(fname, format, partsout, tempp, tempn, revprt)
            Case "CSi"
                Call ncsiin(fname, format, partsout, tempp, tempn, revprt)
            Case "CSi_Ver5"
                Call ncsi5in(fname, format, partsout, tempp, tempn, revprt)
            Case "CSi_Ver5 PARTS"
                Call ncsi5pin(fname, format, partsout, tempp, tempn, revprt)
            Case "DesignSpark PCB"
                Call ndspin(fname, format, partsout, tempp, tempn, revprt)
            Case "DesignSpark1"
                Call ndsp1in(fname, format, partsout, tempp, tempn, revprt)
            Case "DREAM CAD"
                Call ndrmin(fname, format, partsout, tempp, tempn, revprt)
            Case "EAGLE"
                Call neagin(fname, format, partsout, tempp, tempn, revprt)
            Case "Expedition PCB"
                Call nexpin(fname, format, partsout, tempp, tempn, revprt)
            Case "FUTURE(PIN)"
                Call nfutin(fname, format, partsout, tempp, tempn, revprt)
            Case "FUTURE(NETC)"
                Call nfucin(fname, format, partsout, tempp, tempn, revprt)
            Case "ICAD"
                Call nicadin(fname, format, partsout, tempp, tempn, revprt)
            Case "INTERGRA"
                Call nintin(fname, format, partsout, tempp, tempn, revprt)
            Case "Kicad(Pcbnew)"
                Call npcbnewin(fname, format, partsout, tempp, tempn, revprt)
            Case "MM-COLMO_NEO & MM2"
                Call nmmcin(fname, fpname, format, partsout, tempp, tempn, revprt)
            Case "MENTOR"
                Call nmetin(fname, format, partsout, tempp, tempn, revprt)
            Case "MYPCB"
                Call nmypin(fname, format, partsout, tempp, tempn, revprt)
            Case "OHM-3"
                Call nsfxin(fname, format, partsout, tempp, tempn, revprt)
            Case "Or-CAD BOMLIST"
                Call nobomin(fname, format, partsout, tempp, tempn, revprt)
            Case "OrCAD(VHDL)"
                Call nvhdlin(fname, format, partsout, tempp, tempn, revprt)
            Case "PADS2000"
                Call npa2in(fname, format, partsout, tempp, tempn, revprt)
            Case "PADSPCB & LAYOUT & LOGIC"
                Call npapin(fname, format, partsout, tempp, tempn, revprt)
            Case "PADS-POWERPCBV9"
                Call npap9in(fname, format, partsout, tempp, tempn, revprt)
            Case "PADSPERFORM"
                Call npap1in(fname, format, partsout, tempp, tempn, revprt)
            Case "Pcad(nlt)"
                Call npnlin(fname, format, partsout, tempp, tempn, revprt)
            Case "Pcad(wrl)"
                Call npwrin(fname, format, partsout, tempp, tempn, revprt)
            Case "PCB EXPERT"
                Call npexin(fname, format, partsout, tempp, tempn, revprt)
            Case "POWER-VIEW"
                Call npovin(fname, format, partsout, tempp, tempn, revprt)
            Case "PROTEL"
                Call nproin(fname, format, partsout, tempp, tempn, revprt)
            Case "PROTEL2"
                Call npr2in(fname, format, partsout, tempp, tempn, revprt)
            Case "PULSONIX"
                Call npulsin(fname, format, partsout, tempp, tempn, revprt)
            Case "SFX"
                Call nsfxin(fname, format, partsout, tempp, tempn, revprt)
            Case "START"
                Call nstartin(fname, format, partsout, tempp, tempn, revprt)
            Case "START TXT"
                Call nstarttin(fname, format, partsout, tempp, tempn, revprt)
            Case "TANGO"
                Call ntanin(fname, format, partsout, tempp, tempn, revprt)
            Case "Telesis"
                Call ntelin(fname, format, partsout, tempp, tempn, revprt)
            Case "Viewlogic"
                Call nviein(fname, format, partsout, tempp, tempn, revprt)
            Case "WACOM SIMPLE NET"
                Call nwacin(fname, format, partsout, tempp, tempn, revprt)
            ' TEMP, Excel Data and Excel Data1 are accepted here though netdisp does not list
            ' them.
            Case "TEMP"
                Call ntempin(fname, format, partsout, tempp, tempn, revprt)
            Case "Excel Data"
                Call mnpexcelr.npexcelr(fname, format, partsout, tempp, tempn, "0")
            Case "Excel Data1"
                Call mnpexcelr.npexcelr(fname, format, partsout, tempp, tempn, "1")
            Case "TYPE01"
                Call nty01in(fname, format, partsout, tempp, tempn, revprt)
            Case "TYPE02"
                Call nty02in(fname, format, partsout, tempp, tempn, revprt)
            Case "TYPE03"
                Call nty03in(fname, format, partsout, tempp, tempn, revprt)
            ' For an unknown name it prompts for a format, hides Form4 and returns before fmt or
            ' chalog is touched.
            Case Else
                MsgBox("ネットフォーマットを指定して下さい。")
                Form4.Hide()
                Exit Sub
        End Select

        ' A reader reports a mismatch through format = "bad", handed back in fmt. The checks and
        ' renaming are then skipped and the lists are left as the reader left them.
        fmt = format
        If format = "bad" Then
            MsgBox("ネットフォーマットが一致しません。")
            Exit Sub
        End If
        ' With SoftType "cmp" the lists come back exactly as the reader left them, with no length
        ' check, replacement or log entries.
        If Not SoftType = "cmp" Then
            Dim i As Integer
            ' i starts at 0, so a value of 1 afterwards can only come from barChaCount flagging an
            ' over-length net name.
            i = 0
            chalog = chalog & "****＜ネット名＞文字数オーバー結果****" & vbCrLf
            Call barChaCount(chalog, tempn, i)
            If i = 1 Then
                MsgBox("文字数が設定値より多い物があります。ログをチェックして下さい。")
                i = 0
            End If

            ' The four replacement passes run in a fixed order: part names, net names, part
            ' numbers, pin numbers. Each is gated by its own Fmain checkbox and receives the lists
            ' as the previous pass left them.
            If Fmain.CheckBox11.Checked = True Then
                chalog = chalog & vbCrLf & "****＜部品名＞文字置換え結果****" & vbCrLf
                Call barPNcha(chalog, tempp)
            End If
            If Fmain.CheckBox8.Checked = True Then
                chalog = chalog & vbCrLf & "****＜ネット名＞文字置換え結果****" & vbCrLf
                Call barcha(chalog, tempn)
            End If
            If Fmain.CheckBox9.Checked = True Then
                chalog = chalog & vbCrLf & "****＜部品番号＞文字置換え結果****" & vbCrLf
                ' Part-number replacement works on both lists: barref on tempn with chalog, and
                ' barPRcha on tempp with the local prname, which is dropped on return.
                Call barref(chalog, tempn)
                Call barPRcha(prname, tempp)
            End If
            If Fmain.CheckBox10.Checked = True Then
                chalog = chalog & vbCrLf & "****＜ピン番号＞文字置換え結果****" & vbCrLf
                Call barpin(chalog, tempn)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Writes tempp and tempn to fname with the writer chosen by an exact match on cname. An
    ''' unmatched name only shows a message, and the caller gets no result to tell the two outcomes
    ''' apart.
    ''' </summary>
    Sub netw(ByRef fname As String, ByRef cname As String, ByRef fpname As String, ByRef tempp() As String, ByRef tempn() As String)
        Select Case cname
            Case "ACCEL"
                Call naccout(fname, tempp, tempn)
            Case "ALLEGRO"
                Call nalgout(fname, tempp, tempn)
            Case "CADIX XID"
                ' nsfxout serves CADIX XID, OHM-3 and SFX, and ncr5out serves both CR3000 and CCF,
                ' matching the shared readers in netr.
                Call nsfxout(fname, tempp, tempn)
            Case "CADVANCE"
                Call ncvaout(fname, tempp, tempn)
            Case "CR2000"
                Call ncr2out(fname, tempp, tempn)
            Case "CR3000"
                Call ncr5out(fname, tempp, tempn)
            Case "CCF"
                Call ncr5out(fname, tempp, tempn)
            Case "CR(NDF)"
                Call ncr5nout(fname, tempp, tempn)
            Case "CSi"
                Call ncsiout(fname, tempp, tempn)
            Case "CSi_Ver5"
                Call ncsi5out(fname, tempp, tempn)
            Case "D2 CAD"
                Call nd2cout(fname, tempp, tempn)
            Case "DesignSpark PCB"
                Call ndspout(fname, tempp, tempn)
            Case "DREAM CAD"
                Call ndrmout(fname, tempp, tempn)
            Case "EAGLE"
                Call neagout(fname, tempp, tempn)
            Case "Expedition PCB"
                Call nexpout(fname, tempp, tempn)
            Case "ICAD"
                Call nicadout(fname, tempp, tempn)
            Case "MM-COLMO_NEO & MM2"
                Call nmmcout(fname, tempp, tempn)
            Case "MENTOR"
                Call nmetout(fname, tempp, tempn)
            Case "MENTOR(EE2007)"
                Call nme1out(fname, tempp, tempn)
            Case "MYPCB"
                Call nmypout(fname, tempp, tempn)
            Case "OHM-3"
                Call nsfxout(fname, tempp, tempn)
            Case "PADS2000"
                Call npa2out(fname, tempp, tempn)
            Case "PADSPCB"
                Call npapout(fname, tempp, tempn)
            Case "PADSLAYOUT"
                Call npalout(fname, tempp, tempn)
            Case "Pcad(nlt)"
                Call npnlout(fname, tempp, tempn)
            Case "Pcad(wrl)"
                Call npwrout(fname, tempp, tempn)
            Case "PCB EXPERT"
                Call npexout(fname, tempp, tempn)
            Case "POWER-VIEW"
                Call npovout(fname, tempp, tempn)
            Case "PROTEL"
                Call nproout(fname, tempp, tempn)
            Case "PULSONIX"
                Call npulsout(fname, tempp, tempn)
            Case "SFX"
                Call nsfxout(fname, tempp, tempn)
            Case "START"
                Call nstartout(fname, tempp, tempn)
            Case "TANGO"
                Call ntanout(fname, tempp, tempn)
            Case "Telesis"
                Call ntelout(fname, tempp, tempn)
            Case "Viewlogic"
                Call nvieout(fname, tempp, tempn)
            Case "WACOM SIMPLE NET"
                Call nwacout(fname, tempp, tempn)
            Case Else
                MsgBox("変換ファイルのネットフォーマットを指定して下さい。")
                Exit Sub
        End Select
    End Sub
    ''' <summary>
    ''' Loads the whole-line markers yosoku counts and sets i to 12, the last filled index, which
    ''' yosoku uses as an inclusive bound, so buf needs at least 13 slots. Entries must be uppercase
    ''' with no blanks because they are compared with uppercased lines stripped of spaces and tabs.
    ''' yosoku's rules refer to chrsum by these positions, for example chrsum(12) for NETLIST, so an
    ''' entry cannot move unless those rules move with it.
    ''' </summary>
    Sub setChrLine(ByRef buf() As String, ByRef i As Integer)
        i = 12
        buf(0) = "$PACKAGES"
        buf(1) = "$NETS"
        buf(2) = "$END"
        buf(3) = "$CCF{"
        buf(4) = "NET{"
        buf(5) = "$PARTS"
        buf(6) = "$NET"
        buf(7) = "PART"
        buf(8) = "NET"
        buf(9) = "$CCF"
        buf(10) = "NET"
        buf(11) = "BEGIN"
        buf(12) = "NETLIST"
    End Sub
End Module
End Namespace
