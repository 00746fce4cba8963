''' <summary>Form1's screens: data folder, format chooser, customer list (Form3 → Form2), parts comparison (Form6).</summary>
Public Class ScreenTests
    ''' <summary>
    ''' Resets the registry and shows fmenu before Form1; CloseMessages closes any message box Form1
    ''' raises while it loads.
    ''' </summary>
    Private Function OpenForm1() As Form1
        ResetRegistry()
        My.MyProject.Forms.fmenu.Show()
        Dim f = My.MyProject.Forms.Form1
        CloseMessages(Sub() f.Show())
        Return f
    End Function

    ''' <summary>
    ''' Calls the chooser's private double-click handler by reflection for column 0 of the given
    ''' row, as a double click on that row would; the sender is Nothing.
    ''' </summary>
    Private Shared Sub Choose(ByVal chooser As Form, ByVal row As Integer)
        chooser.GetType().GetMethod("DataGridView1_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(chooser, {Nothing, New DataGridViewCellEventArgs(0, row)})
    End Sub

    <Fact>
    Public Sub DataFolderIsMadeAndKeptInNetchgCfg()
        Dim cfg = "/LANVIREX/SYS/NETCHG.CFG"
        ResetRegistry()
        CloseMessages(Sub() My.MyProject.Forms.fmenu.Show())
        ' Restores the config from the template beside the program after fmenu has run.
        IO.File.Copy(Application.StartupPath & "/DATA/NETCHG.CFG", cfg, True)
        ' With no customer list, the first show creates one.
        IO.File.Delete("/LANVIREX/SYS/KOKYAKU.TXT")
        ' Setting the default instance to Nothing makes the next access build a new Form1, so its
        ' load runs again.
        My.MyProject.Forms.Form1 = Nothing
        Dim f = My.MyProject.Forms.Form1
        ' Without M_SETPATH the SYS folder becomes the data folder, with a new customer list.
        Assert.Equal({"顧客情報ファイルがありません。新規に顧客情報ファイルを作成いたします。"}, CloseMessages(Sub() f.Show()))
        Assert.Equal("マスター," & vbCrLf, IO.File.ReadAllText("/LANVIREX/SYS/KOKYAKU.TXT"))
        Assert.True(IO.File.Exists("/LANVIREX/SYS/マスター.TXT"))
        ' 参照 cancelled: no folder, so nothing is made.
        Assert.Equal({"Browse For Folder", "顧客情報ファイルがありません。新規に顧客情報ファイルを作成いたします。", "データベース保管場所を指定して下さい。"}, CloseMessages(Sub() f.Button8.PerformClick()))
        f.TextBox1.Text = "/tmp/data"
        f.TextBox2.Text = "PRT"
        ' Closing Form1 writes both boxes into the config as KEY,value lines and leaves the other
        ' keys empty.
        f.Close()
        Assert.Equal("M_SETPATH,/tmp/data|M_KAKUTYOU,PRT|S_NAMECO,|S_STAFF,|S_MAIL,|S_USB,||", IO.File.ReadAllText(cfg).Replace(vbCrLf, "|"))
        f = My.MyProject.Forms.Form1
        ' Opened again with the saved folder, no message box appears and both boxes are read back.
        Assert.Empty(CloseMessages(Sub() f.Show()))
        Assert.Equal({"/tmp/data", "PRT"}, {f.TextBox1.Text, f.TextBox2.Text})
        f.Close()
        ' Copied back so later tests start from the template config.
        IO.File.Copy(Application.StartupPath & "/DATA/NETCHG.CFG", cfg, True)
    End Sub

    <Fact>
    Public Sub SeveralFormatsAreChosenInTheChooser()
        Dim f = OpenForm1(), d = f.TextBox1.Text & "/"
        ' More than 20 "-" and none of * , . / : ; = [ { & matches TYPE01 and TYPE03 only.
        For Each n In {d & "a.net", d & "b.net"}
            ' Eleven lines of "R1-1-2" hold 22 dashes, over 20.
            IO.File.WriteAllText(n, String.Join(vbCrLf, Enumerable.Repeat("R1-1-2", 11)))
        Next
        ' A path being typed: one or two characters, no file yet, so nothing is guessed or said.
        For Each box In {f.Textin, f.TextBox3, f.TextBox4}
            ' Each box gets "/" and then "/t", too short to name an existing file.
            Assert.Empty(CloseMessages(Sub()
                                           box.Text = "/"
                                           box.Text = "/t"
                                       End Sub))
        Next
        f.Textin.Text = d & "a.net"
        f.Textin.Text = d & "b.net"
        Dim c = My.MyProject.Forms.Form5
        Assert.Equal({"TYPE01", "TYPE03"}, c.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        ' Choosing row 1 copies TYPE03 into ComboBox1 and hides the chooser.
        Choose(c, 1)
        Assert.Equal("TYPE03", f.ComboBox1.Text)
        Assert.False(c.Visible)
        ' The two comparison path boxes have their own choosers, Form51 and Form52.
        f.TextBox3.Text = d & "a.net"
        Choose(My.MyProject.Forms.Form51, 0)
        f.TextBox4.Text = d & "b.net"
        Choose(My.MyProject.Forms.Form52, 1)
        Assert.Equal({"TYPE03", "TYPE01", "TYPE03"}, {f.ComboBox1.Text, f.ComboBox4.Text, f.ComboBox5.Text})
        f.Close()
    End Sub

    <Fact>
    Public Sub CustomerSavedInForm3IsEditedInForm2()
        Dim f = OpenForm1()
        IO.File.WriteAllText(f.TextBox1.Text & "/KOKYAKU.TXT", "マスター," & vbCrLf)
        IO.File.Delete(f.TextBox1.Text & "/顧客A.TXT")
        f.Button4.PerformClick()
        Dim c = Application.OpenForms.OfType(Of Form3)().Single()
        Assert.Same(f, c.Owner)
        Assert.Equal("マスター", c.DataGridView1(0, 0).Value)
        c.DataGridView1.Rows.Add("顧客B")
        c.DataGridView1.Rows.Add("顧客A", "佐藤,太郎")
        ' Row 1 is the second customer just added, the one removed after the Yes answer.
        c.DataGridView1.CurrentCell = c.DataGridView1(0, 1)
        Assert.Equal({"顧客Bを削除しますか？"}, CloseMessages(Sub() c.Button2.PerformClick(), DialogResult.Yes))
        ' The comma in the second column stops the save after the confirmation.
        Assert.Equal({"保存してよろしいですか？", "顧客情報に（，）は使用できません。（，）を無くして保存して下さい。"}, CloseMessages(Sub() c.Button1.PerformClick(), DialogResult.Yes))
        c.DataGridView1(1, 1).Value = "佐藤"
        Assert.Equal({"保存してよろしいですか？"}, CloseMessages(Sub() c.Button1.PerformClick(), DialogResult.Yes))
        c.Close()
        ' Each customer is a line of name and second column, followed by a blank line; the save
        ' also creates an empty parts file for the new customer.
        Assert.Equal("マスター," & vbCrLf & "顧客A,佐藤" & vbCrLf & vbCrLf, IO.File.ReadAllText(f.TextBox1.Text & "/KOKYAKU.TXT"))
        Assert.Equal(0, New IO.FileInfo(f.TextBox1.Text & "/顧客A.TXT").Length)
        f.Button4.PerformClick()
        c = Application.OpenForms.OfType(Of Form3)().Single()
        Assert.Equal("佐藤", c.DataGridView1(1, 1).Value)
        c.Close()
        ' Form2: a customer with no parts file yet; two parts saved (a comma refused) and loaded
        ' again, one deleted and saved.
        IO.File.Delete(f.TextBox1.Text & "/顧客A.TXT")
        ' Button5 returns only after Form2 closes, so the edits run from a timer tick inside
        ' Form2's message loop and leave their results in loaded and msgs for the asserts after
        ' the click.
        Dim t As New Timer With {.Interval = 100}, loaded = "", msgs As New List(Of String)
        AddHandler t.Tick, Sub()
                               ' Stopped at once so the tick runs a single time.
                               t.Stop()
                               Dim e = Application.OpenForms.OfType(Of Form2)().Single()
                               Try
                                   e.ComboBox1.SelectedItem = "顧客A"
                                   e.DataGridView1.Rows.Add("抵抗", "R2012", "KOA", "220", "220R", "2012", "", "DigiKey", "1.2", "3.0")
                                   ' "C1608,0603" carries a comma, so the first save is refused.
                                   e.DataGridView1.Rows.Add("コンデンサ", "C1608,0603")
                                   msgs.AddRange(CloseMessages(Sub() e.Button1.PerformClick(), DialogResult.Yes))
                                   e.DataGridView1(1, 1).Value = "C1608"
                                   CloseMessages(Sub() e.Button1.PerformClick(), DialogResult.Yes)
                                   ' Switching to another customer and back reloads the rows from
                                   ' the saved file.
                                   e.ComboBox1.SelectedItem = "マスター"
                                   e.ComboBox1.SelectedItem = "顧客A"
                                   loaded = String.Join("|", e.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join(",", r.Cells.Cast(Of DataGridViewCell).Select(Function(x) x.Value))))
                                   e.DataGridView1.CurrentCell = e.DataGridView1(0, 0)
                                   ' Deletes the first row, so only the second is saved.
                                   CloseMessages(Sub() e.Button2.PerformClick(), DialogResult.Yes)
                                   CloseMessages(Sub() e.Button1.PerformClick(), DialogResult.Yes)
                               Catch x As Exception
                                   loaded = x.Message
                               End Try
                               e.Close()
                           End Sub
        t.Start()
        f.Button5.PerformClick()
        ' The loaded rows end with the grid's empty new row.
        Assert.Equal("抵抗,R2012,KOA,220,220R,2012,,DigiKey,1.2,3.0|コンデンサ,C1608,,,,,,,,|,,,,,,,,,", loaded)
        Assert.Equal({"保存してよろしいですか？", "部品情報に（，）は使用できません。（，）を無くして保存して下さい。"}, msgs)
        Assert.Equal("コンデンサ,C1608,,,,,,,,,," & vbCrLf & vbCrLf, IO.File.ReadAllText(f.TextBox1.Text & "/顧客A.TXT"))
        f.Close()
    End Sub

    <Fact>
    Public Sub PartsComparisonFillsForm6()
        Dim f = OpenForm1(), d = f.TextBox1.Text & "/"
        ' Protel parts: [, reference, footprint, value, one more line, ].
        Dim net = Function(parts As String()) String.Join(vbCrLf, parts.Select(Function(p) "[" & vbCrLf & p.Replace(" ", vbCrLf) & vbCrLf & vbCrLf & "]")) & vbCrLf & "(" & vbCrLf & "N1" & vbCrLf & ")" & vbCrLf
        IO.File.WriteAllText(d & "new.net", net({"C1 C0603 22uF", "R1 R0603 1k", "R2 R0603 2k"}))
        IO.File.WriteAllText(d & "old.net", net({"C1 C0603 10uF", "R1 R0603 1k", "R3 R0603 3k"}))
        f.TabControl1.SelectedTab = f.TabPage3
        ' Setting the paths can open the format choosers; CloseMessages closes whatever appears.
        CloseMessages(Sub()
                          f.TextBox3.Text = d & "new.net"
                          f.TextBox4.Text = d & "old.net"
                      End Sub)
        f.ComboBox4.Text = "CCF"
        f.ComboBox5.Text = "PROTEL"
        ' A format that does not fit the first file gives two messages, and Form6 is not opened.
        Assert.Equal({"ネットフォーマットが一致しません。", "比較１のネットフォーマットが一致していません。もう一度フォーマットを確認してください。"}, CloseMessages(Sub() f.Button14.PerformClick()))
        Assert.Empty(Application.OpenForms.OfType(Of Form6)())
        f.ComboBox4.Text = "PROTEL"
        Assert.Empty(CloseMessages(Sub() f.Button14.PerformClick()))
        Dim r = My.MyProject.Forms.Form6
        Dim rows = Function(g As DataGridView) g.Rows.Cast(Of DataGridViewRow).Select(Function(x) String.Join(",", x.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value)))
        ' Grid 1 lists C1 with the old value and then the new one, grid 2 the part only in
        ' new.net, and grid 3 the part only in old.net; values come out in upper case.
        Assert.Equal({"1,C1,10UF,22UF"}, rows(r.DataGridView1))
        Assert.Equal({"1,R2,2K"}, rows(r.DataGridView2))
        Assert.Equal({"1,R3,3K"}, rows(r.DataGridView3))
        Assert.Equal("旧部品名", r.DataGridView1.Columns(2).HeaderText)
        ' After the comparison, Command1 of Form4 is enabled and is clicked before Form6 closes.
        Assert.True(My.MyProject.Forms.Form4.Command1.Enabled)
        My.MyProject.Forms.Form4.Command1.PerformClick()
        r.Close()
        f.Close()
    End Sub
End Class
