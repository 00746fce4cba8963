''' <summary>
''' Each test calls Start, which closes leftover forms, resets the registry, optionally stores a
''' serial under Key and opens the menu with its start-up boxes answered. MenuOn reads the four job
''' buttons to tell whether the menu was unlocked. Message texts come back as lists from
''' CloseMessages, and stored values are read from the registry key and NETCHG.CFG.
''' </summary>
Public Class LicenceTests
    Const Key = "software\LANVIREX\NETCHANGEEX"

    ''' <summary>Closes what an earlier test left open, then starts the menu on a clean registry.</summary>
    Private Function Start(Optional ByVal serial As String = "") As fmenu
        ' Closing the default instances lets the next access build fresh forms, so the menu's
        ' start-up checks run again on the reset registry.
        My.MyProject.Forms.Flicense.Close()
        My.MyProject.Forms.fmenu.Close()
        ResetRegistry()
        If serial <> "" Then Registry.CurrentUser.CreateSubKey(Key).SetValue("SERIAL", serial)
        Dim menu = My.MyProject.Forms.fmenu
        CloseMessages(Sub() menu.Show())
        Return menu
    End Function

    Private Function MenuOn(ByVal m As fmenu) As Boolean
        ' Uses And, so all four buttons are read; the result is True only when every job button is
        ' enabled.
        Return m.Button1.Enabled And m.Button2.Enabled And m.Button7.Enabled And m.Button8.Enabled
    End Function

    <Fact>
    Public Sub LicenceScreenShowsTrialDeadlineSevenDaysOn()
        Start()
        Dim f = My.MyProject.Forms.Flicense
        Assert.Matches("^\d{12}$", f.TextBox1.Text)
        Assert.Equal("お試し期間は" & Today.AddDays(7).ToString("yyyy年MM月dd日") & "まで使用可能です", f.Label8.Text)
        Assert.True(f.Button3.Enabled)
        ' A serial made on 2020-01-05: the trial ended on the 12th.
        Start("105220345016")
        f = My.MyProject.Forms.Flicense
        ' From 105220345016 the day is characters 2-3 (05), the year 5-6 (20) and the month 10-11
        ' (01); seven days on is 2020-01-12, already past, so Button3 is off.
        Assert.Equal("お試し期間は2020年01月12日まででお試し期間が過ぎています。", f.Label8.Text)
        Assert.False(f.Button3.Enabled)
    End Sub

    <Fact>
    Public Sub TrialTurnsMenuOn()
        Dim m = Start()
        Assert.False(MenuOn(m))
        Dim f = My.MyProject.Forms.Flicense
        f.TextBox3.Text = "会社"
        f.TextBox5.Text = "a@b.example"
        f.Button3.PerformClick()
        Assert.True(MenuOn(m))
        Assert.False(f.Visible)
        ' The contact fields are kept in NETCHG.CFG and shown again.
        Assert.Contains("S_NAMECO,会社" & vbCrLf & "S_STAFF," & vbCrLf & "S_MAIL,a@b.example" & vbCrLf, IO.File.ReadAllText("/LANVIREX/SYS/NETCHG.CFG"))
        m.Button4.PerformClick()
        Assert.Equal("会社", My.MyProject.Forms.Flicense.TextBox3.Text)
    End Sub

    <Fact>
    Public Sub TypedPasswordIsRefused()
        Dim m = Start()
        Dim f = My.MyProject.Forms.Flicense
        f.TextBox2.Text = "123456789012"
        ' The licence routine's passwords start with a NUL and a line break, so twelve typed
        ' digits never match.
        Assert.Equal({"パスワードが異なります。もう一度に入力してください。"}, CloseMessages(Sub() f.Button2.PerformClick()))
        Assert.False(m.Button1.Enabled Or m.Button2.Enabled Or m.Button7.Enabled Or m.Button8.Enabled)
        Assert.Null(Registry.CurrentUser.OpenSubKey(Key).GetValue("PASS"))
    End Sub

    <Fact>
    Public Sub RequestNeedsCompanyNameAndMail()
        Start()
        Dim f = My.MyProject.Forms.Flicense
        f.TextBox3.Text = ""
        f.TextBox4.Text = "担当"
        f.TextBox5.Text = "a@b.example"
        Assert.Equal({"会社名を入力してから実行して下さい。"}, CloseMessages(Sub() f.Button1.PerformClick()))
        f.TextBox3.Text = "会社"
        f.TextBox4.Text = ""
        Assert.Equal({"担当者名を入力してから実行して下さい。"}, CloseMessages(Sub() f.Button5.PerformClick()))
        f.TextBox4.Text = "担当"
        f.TextBox5.Text = ""
        Assert.Equal({"メールアドレスを入力してから実行して下さい。"}, CloseMessages(Sub() f.Button6.PerformClick()))
    End Sub

    <Fact>
    Public Sub UsbPasswordIsRefused()
        ' NETCHG.CFG sits outside the temp folder and TrialTurnsMenuOn reads it too, so its
        ' earlier text is put back in Finally, or the file is deleted if none existed.
        Dim cfg = "/LANVIREX/SYS/NETCHG.CFG", old As String = Nothing
        If IO.File.Exists(cfg) Then old = IO.File.ReadAllText(cfg)
        Try
            My.MyProject.Forms.Flicense.Close()
            My.MyProject.Forms.fmenu.Close()
            ResetRegistry()
            IO.Directory.CreateDirectory("/LANVIREX/SYS")
            ' With an S_USB entry the menu compares it on start to the code liceusb gives, which
            ' never equals 1234.
            IO.File.WriteAllText(cfg, "S_NAMECO," & vbCrLf & "S_USB,1234" & vbCrLf)
            Dim m = My.MyProject.Forms.fmenu
            Assert.Equal({"ＵＳＢのパスワードが異なります。"}, CloseMessages(Sub() m.Show()))
            Assert.False(m.Button1.Enabled Or m.Button2.Enabled Or m.Button7.Enabled Or m.Button8.Enabled)
            m.Close()
        Finally
            If old Is Nothing Then IO.File.Delete(cfg) Else IO.File.WriteAllText(cfg, old)
        End Try
    End Sub

    <Fact>
    Public Sub DeleteSerialAndPassword()
        Dim m = Start()
        Dim k = Registry.CurrentUser.CreateSubKey(Key)
        k.SetValue("PASS", "x")
        ' Calls the menu's non-public click handler by name through reflection, with the menu as
        ' sender and empty event args.
        Dim click = Sub(name As String) m.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(m, {m, EventArgs.Empty})
        Assert.Equal({"レジストリから削除しました"}, CloseMessages(Sub() click("Button5_Click")))
        Assert.Null(k.GetValue("SERIAL"))
        Assert.Equal("x", k.GetValue("PASS"))
        Assert.Equal({"レジストリから削除しました"}, CloseMessages(Sub() click("Button6_Click")))
        Assert.Null(k.GetValue("PASS"))
    End Sub

    <Fact>
    Public Sub ExitAsksFirst()
        Dim m = Start()
        ' CloseMessages answers Cancel by default, which declines the exit; the menu item then
        ' closes without a question, or this unwrapped call would block.
        Assert.Equal({"終了してもよろしいでしょうか？"}, CloseMessages(Sub() m.Button3.PerformClick()))
        Assert.True(m.Visible)
        m.終了ToolStripMenuItem.PerformClick()
        Assert.False(m.Visible)
    End Sub
End Class
