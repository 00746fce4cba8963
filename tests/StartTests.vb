Public Class StartTests
    <Fact>
    Public Sub StartLeavesFeaturesOffWithoutPasswordOrTrial()
        ResetRegistry()
        Dim menu = My.MyProject.Forms.fmenu
        menu.Show()
        Assert.True(IO.File.Exists("/LANVIREX/SYS/NETCHG.CFG"))
        Assert.False(menu.Button1.Enabled Or menu.Button2.Enabled Or menu.Button7.Enabled Or menu.Button8.Enabled)
        Assert.True(My.MyProject.Forms.Flicense.Visible)
        menu.Close()
    End Sub
End Class
