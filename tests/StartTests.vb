Public Class StartTests
    <Fact>
    Public Sub StartLeavesFeaturesOffWithoutPasswordOrTrial()
        ResetRegistry()
        ' A first run: the TS_SOFT folders are made with the net check file.
        IO.Directory.Delete("/TS_SOFT", True)
        Dim menu = My.MyProject.Forms.fmenu
        menu.Show()
        ' And evaluates all three checks, so this passes only when the check file and both DATA
        ' folders exist.
        Assert.True(IO.File.Exists("/LANVIREX/SYS/NETCHG.CFG") And IO.Directory.Exists("/LANVIREX/DATA") And IO.Directory.Exists("/TS_SOFT/DATA"))
        Assert.StartsWith("COUNT:", IO.File.ReadAllText("/TS_SOFT/SYS/NETSET.CFG"))
        ' The anchored pattern requires the stored serial to be exactly twelve digits.
        Assert.Matches("^\d{12}$", Registry.CurrentUser.OpenSubKey("software\LANVIREX\NETCHANGEEX").GetValue("SERIAL"))
        ' Or joins the four states, so any one enabled button fails the test.
        Assert.False(menu.Button1.Enabled Or menu.Button2.Enabled Or menu.Button7.Enabled Or menu.Button8.Enabled)
        Assert.True(My.MyProject.Forms.Flicense.Visible)
        menu.Close()
    End Sub

    <Fact>
    Public Sub VersionAndHelpMenus()
        Dim menu = My.MyProject.Forms.fmenu
        CloseMessages(Sub() menu.Show())
        menu.目次ToolStripMenuItem.PerformClick()
        menu.バージョン情報ToolStripMenuItem.PerformClick()
        Dim about = My.MyProject.Forms.FABOUT
        ' Comparing both labels as one array checks their texts and order together.
        Assert.Equal({"MelvaRix Change EX", "Ver 1.0.0.0"}, {about.Label1.Text, about.Label2.Text})
        about.Button1.PerformClick()
        Assert.False(about.Visible)
        menu.Close()
    End Sub
End Class
