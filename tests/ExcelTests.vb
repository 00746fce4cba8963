Public Class ExcelTests
    ''' <summary>Writes a workbook whose first sheet holds the rows given, one string per cell.</summary>
    Private Shared Function Book(ByVal name As String, ParamArray rows() As String) As String
        Dim b As New HSSFWorkbook(), s = b.CreateSheet("Sheet1"), path = IO.Path.GetTempPath() & name
        For r = 0 To rows.Length - 1
            Dim cells = rows(r).Split(","c), row = s.CreateRow(r)
            For c = 0 To cells.Length - 1
                If cells(c) <> "" Then row.CreateCell(c).SetCellValue(cells(c))
            Next
        Next
        Using f As New IO.FileStream(path, IO.FileMode.Create)
            b.Write(f)
        End Using
        Return path
    End Function

    Private Shared Function Compare(ByVal byRow As Boolean, ByVal startRow As String, ByVal f1 As String, ByVal f2 As String) As String
        Dim f = My.MyProject.Forms.FExcelCmp
        f.Show()
        f.Text1.Text = f1
        f.Text2.Text = f2
        f.CheckBox1.Checked = byRow
        f.TextOrgC.Text = "1"
        f.TextStartRow.Text = startRow
        f.Button4.PerformClick()
        Compare = f.Text4.Text
        f.Button9.PerformClick()
        f.Close()
    End Function

    <Fact>
    Public Sub ExcelCompareRowByRow()
        Dim t = Compare(True, "1", Book("c1.xls", "a,b", "c,d", "e,f"), Book("c2.xls", "a,b", "c,x"))
        Assert.Contains("比較ファイル１; 2行 c , d , _ , ", t)
        Assert.Contains("２の異なる箇所;    x , ", t)
        Assert.Contains("＜比較ファイル2に存在しない比較ファイル1の行＞" & vbCrLf & vbCrLf & "行　　　　　　; 　3" & vbCrLf & "e/f/_/", t)
        Assert.Contains("エラー総数      2件", t)
        ' 比較結果 saved the report and handed it to Notepad (the stand-in on PATH logs it).
        Assert.Equal(t & vbCrLf, IO.File.ReadAllText("/TS_SOFT/DATA/cmp.txt"))
        Assert.True(Threading.SpinWait.SpinUntil(Function() IO.File.Exists("/tmp/notepad.log") AndAlso IO.File.ReadAllText("/tmp/notepad.log").Contains(t), 5000))
    End Sub

    ' By the key column: rows paired by key wherever they stand, rows missing on either side listed, blank keys left out.
    <Fact>
    Public Sub ExcelCompareByKeyListsRowsMissingOnEitherSide()
        Dim t = Compare(False, "2", Book("k1.xls", "key,val", "R1,1", "R2,2", "R3,3", ",5"), Book("k2.xls", "key,val", "R2,9", "R1,1", "R4,4"))
        Assert.Contains("比較ファイル１; 3行 R2 , 2 , ", t)
        Assert.Contains("比較ファイル２; 2行 R2 , 9 , ", t)
        Assert.DoesNotContain("R1 , 1", t)
        Assert.Contains("＜比較ファイル2に存在しない比較ファイル1の行＞" & vbCrLf & vbCrLf & "行　　　　　　; 　4" & vbCrLf & "R3/3/_/", t)
        Assert.Contains("＜比較ファイル1に存在しない比較ファイル2の行＞" & vbCrLf & vbCrLf & "行　　　　　　; 　4" & vbCrLf & "R4/4/_/", t)
        Assert.DoesNotContain("_/5/", t)
        Assert.Contains("エラー総数      3件", t)
    End Sub

    ' A key column past Z or a start row that is no number is refused before the compare starts.
    <Fact>
    Public Sub ExcelCompareRefusesKeyColumnOrStartRowOutOfRange()
        Dim f = My.MyProject.Forms.FExcelCmp
        f.Show()
        f.Text1.Text = Book("k1.xls", "a")
        f.Text2.Text = Book("k2.xls", "b")
        f.CheckBox1.Checked = False
        f.TextStartRow.Text = "1"
        f.TextOrgC.Text = "27"
        Assert.Equal({"比較基準列は１から２６で指定してください。"}, CloseMessages(Sub() f.Button4.PerformClick()))
        f.TextOrgC.Text = "1"
        f.TextStartRow.Text = "x"
        Assert.Equal({"比較開始行を数値で指定してください。"}, CloseMessages(Sub() f.Button4.PerformClick()))
        f.Close()
    End Sub

    ' A Protel net of the parts given as "ref footprint value", written by the test.
    Private Shared Function Protel(ByVal name As String, ParamArray parts() As String) As String
        Dim t = String.Concat(parts.Select(Function(p) "[" & vbCrLf & p.Replace(" ", vbCrLf) & vbCrLf & vbCrLf & "]" & vbCrLf))
        IO.File.WriteAllText(IO.Path.GetTempPath() & name, t & "(" & vbCrLf & "GND" & vbCrLf & "R1-1" & vbCrLf & ")" & vbCrLf)
        Return IO.Path.GetTempPath() & name
    End Function

    ' Form1 as the program leaves it after start, with a data folder holding KOKYAKU.TXT, the
    ' input and its format chosen and the output named.
    Private Shared Function Parts(ByVal net As String, ByVal format As String, ByVal outName As String) As Form1
        ResetRegistry()
        Dim d = IO.Path.GetTempPath() & "i5data"
        IO.Directory.CreateDirectory(d)
        IO.File.WriteAllText(d & "/KOKYAKU.TXT", "マスター," & vbCrLf & "A社,山田" & vbCrLf)
        CloseMessages(Sub() My.MyProject.Forms.fmenu.Show())
        My.MyProject.Forms.Form1 = Nothing
        Dim f = My.MyProject.Forms.Form1
        CloseMessages(Sub() f.Show())
        f.TextBox1.Text = d
        CloseMessages(Sub() f.Textin.Text = net)
        f.ComboBox1.Text = format
        IO.File.Delete(IO.Path.GetTempPath() & outName)
        f.Textout.Text = IO.Path.GetTempPath() & outName
        Return f
    End Function

    ' The cells of a sheet, a row a line: "4: B=1 D=R1 E=10K".
    Private Shared Function Cells(ByVal path As String, ByVal sheet As String) As String
        Dim t = ""
        For Each r As NPOI.SS.UserModel.IRow In NPOI.SS.UserModel.WorkbookFactory.Create(path).GetSheet(sheet)
            t &= vbLf & (r.RowNum + 1) & ":"
            For Each c In r.Cells
                t &= " " & Chr(65 + c.ColumnIndex) & "=" & c.ToString()
            Next
        Next
        Return t & vbLf
    End Function

    ' まとめ出力: equal part names are grouped wherever they stand, counted in C, their refs joined
    ' until 20 characters and carried on in the next row.
    <Fact>
    Public Sub PartsListGroupsEqualNames()
        Dim f = Parts(Protel("g.net", "R1 AX 10K", "R2 AX 10K", "R3 AX 1K", "R4 AX 10K", "R5 AX 10K", "R6 AX 10K", "R7 AX 10K", "R8 AX 10K", "R9 AX 10K", "R10 AX 10K"), "PROTEL", "g.xls")
        Assert.Empty(CloseMessages(Sub() f.Button6.PerformClick()))
        Assert.Equal(vbLf & "1: A=1 B=マスター F=データパス G=" & f.TextBox1.Text & vbLf & "2: A=2 B=A社 C=山田 F=パーツ拡張子" & vbLf & "3: F=設定データパス G=/LANVIREX\SYS\NETCHG.CFG" & vbLf, Cells(f.Textout.Text, "設定"))
        Assert.Equal(vbLf & "4: B=1 C=9 D=R10,R1,R2,R4,R5,R6,R7 E=10K" & vbLf & "5: B= C= D=R8,R9" & vbLf & "6: B=2 C=1 D=R3 E=1K" & vbLf, Cells(f.Textout.Text, "入力画面"))
        ' A net with no parts gives no row.
        f = Parts(Protel("g0.net"), "PROTEL", "g0.xls")
        CloseMessages(Sub() f.Button6.PerformClick())
        Assert.DoesNotContain("4:", Cells(f.Textout.Text, "入力画面"))
    End Sub

    ' 個別出力: a row per part; 値(val) puts field 3 in E in place of field 1.
    <Fact>
    Public Sub PartsListOneRowEachWithInfoOrValue()
        For Each kind In {"部品情報", "値(val)"}
            Dim f = Parts(Protel("v.net", "R1 AX 10K", "C1 RAD 0.1U"), "PROTEL", "v.xls")
            f.ComboBox2.Text = "個別出力"
            f.ComboBox3.Text = kind
            CloseMessages(Sub() f.Button6.PerformClick())
            Assert.EndsWith(If(kind = "値(val)", "4: B=1 D=R1 E=AX H=AX" & vbLf & "5: B=2 D=C1 E=RAD H=RAD", "4: B=1 D=R1 E=10K H=AX" & vbLf & "5: B=2 D=C1 E=0.1U H=RAD") & vbLf, Cells(f.Textout.Text, "入力画面"))
        Next
    End Sub

    ' Missing data folder files and empty fields give the code's messages and write nothing.
    <Fact>
    Public Sub PartsListMessages()
        Dim f = Parts(Protel("m.net", "R1 AX 10K"), "PROTEL", "m.xls"), ok = f.TextBox1.Text
        f.TextBox1.Text = IO.Path.GetTempPath()
        Assert.Equal({"情報保管フォルダー内に顧客情報が見つかりませんもう一度設定してください。"}, CloseMessages(Sub() f.Button6.PerformClick()))
        f.TextBox1.Text = ok
        ' A net of another format: netr's message, then the check's own, and no workbook.
        f.ComboBox1.Text = "CCF"
        Assert.Equal({"ネットフォーマットが一致しません。", "ネットフォーマットが一致しません。"}, CloseMessages(Sub() f.Button6.PerformClick()))
        ' A net of more parts than the list holds: the limit's message, the progress window gone.
        CloseMessages(Sub() f.Textin.Text = Protel("big.net", Enumerable.Range(1, 100001).Select(Function(i) "R" & i & " AX 10K").ToArray()))
        f.ComboBox1.Text = "PROTEL"
        Assert.Equal({"ネット数の許容量が越えました。"}, CloseMessages(Sub() f.Button6.PerformClick()))
        Assert.False(My.MyProject.Forms.Form4.Visible)
        ' A net file that is not there: the message names it.
        CloseMessages(Sub() f.Textin.Text = "/tmp/none.net")
        Assert.Equal({"/tmp/none.netファイルが見つかりません。ファイル名およびファイルの保管場所が正しいかどうか確認してください。"}, CloseMessages(Sub() f.Button6.PerformClick()))
        f.ComboBox1.Text = ""
        Assert.Equal({"変換ファイルフォーマットを指定してください。"}, CloseMessages(Sub() f.Button6.PerformClick()))
        f.ComboBox1.Text = "Excel Data"
        Assert.Equal({"読込用エクセルの部品名の列番号を指定して下さい。"}, CloseMessages(Sub() f.Button6.PerformClick()))
        Dim out = f.Textout.Text
        CloseMessages(Sub() f.Textout.Text = f.Textin.Text)
        Assert.Equal({"変換するネットと変換後のネットが同じです。変換後のネットネイムを変えてください。"}, CloseMessages(Sub() f.Button6.PerformClick()))
        CloseMessages(Sub() f.Textin.Text = "")
        Assert.Equal({"変換するファイル名を指定してください。"}, CloseMessages(Sub() f.Button6.PerformClick()))
        f.Textout.Text = ""
        Assert.Equal({"変換後ファイル名を指定してください。"}, CloseMessages(Sub() f.Button9.PerformClick()))
        Assert.False(IO.File.Exists(out))
        ' Closing writes the settings file on the channel the net was read on.
        f.Close()
    End Sub

    ' 空データ作成: the template with the settings and customers, and no parts.
    <Fact>
    Public Sub EmptySheet()
        Dim f = Parts(Protel("e.net", "R1 AX 10K"), "PROTEL", "e.xls")
        CloseMessages(Sub() f.Button9.PerformClick())
        Assert.Equal("TEMP", f.ComboBox1.Text)
        Assert.Contains("2: A=2 B=A社 C=山田", Cells(f.Textout.Text, "設定"))
        Assert.DoesNotContain("D=", Cells(f.Textout.Text, "入力画面"))
    End Sub

    ' Excel Data: part names from column texcel1, refs (ranges, several to a cell) from texcel2,
    ' from row texcel4; a row without a name takes the one before only with CheckBox1 (Excel Data1).
    <Fact>
    Public Sub ExcelPartListReusesPreviousNameOnlyWhenTicked()
        Dim x = Book("in.xls", "部品名,部品番号", "10k,R1-R3", ",R5", "0.1u,C1 C2")
        For Each reuse In {False, True}
            Dim f = Parts(x, "Excel Data", "x.xls")
            f.ComboBox2.Text = "個別出力"
            f.CheckBox1.Checked = reuse
            f.texcel1.Text = "1" : f.texcel2.Text = "2" : f.texcel3.Text = "2"
            Assert.Empty(CloseMessages(Sub() f.Button6.PerformClick()))
            Assert.EndsWith("4: B=1 D=R1 E=10K" & vbLf & "5: B=2 D=R2 E=10K" & vbLf & "6: B=3 D=R3 E=10K" & vbLf &
                            If(reuse, "7: B=4 D=R5 E=10K" & vbLf & "8: B=5 D=C1 E=0.1U" & vbLf & "9: B=6 D=C2 E=0.1U", "7: B= D=R5" & vbLf & "8: B=4 D=C1 E=0.1U" & vbLf & "9: B=5 D=C2 E=0.1U") & vbLf, Cells(f.Textout.Text, "入力画面"))
        Next
    End Sub

    ' Excel Data reads the first sheet also from a workbook saved with another sheet active.
    <Fact>
    Public Sub ExcelPartListFromAWorkbookSavedOnAnotherSheet()
        Dim x = Book("in2.xls", "部品名,部品番号", "10k,R1")
        Dim b = NPOI.SS.UserModel.WorkbookFactory.Create(New IO.MemoryStream(IO.File.ReadAllBytes(x)))
        b.CreateSheet("Sheet2")
        b.SetActiveSheet(1)
        Using s As New IO.FileStream(x, IO.FileMode.Create)
            b.Write(s)
        End Using
        Dim f = Parts(x, "Excel Data", "x2.xls")
        f.ComboBox2.Text = "個別出力"
        f.texcel1.Text = "1" : f.texcel2.Text = "2" : f.texcel3.Text = "2"
        Assert.Empty(CloseMessages(Sub() f.Button6.PerformClick()))
        Assert.EndsWith("4: B=1 D=R1 E=10K" & vbLf, Cells(f.Textout.Text, "入力画面"))
    End Sub
End Class
