' Decides, when the menu opens, which feature buttons the user may use. It first sets up the
' LANVIREX and TS_SOFT folders and default config files. It then compares an S_USB entry in
' NETCHG.CFG with a code derived from the startup drive's serial number. Without that entry it
' falls back to a SERIAL and PASS pair kept under the current user's registry key.
' tlicense.license turns the serial into a full and two light passwords, and the stored PASS picks
' full, Change Light or Compare Light mode. The click handlers open the other forms, delete SERIAL
' or PASS from the registry, or confirm before quitting.
Imports Microsoft.Win32
Imports System.IO


Namespace MELVARIX_CHANGE_EX
Public Class fmenu
    Dim cfg As String
    Dim erri As Integer
    Dim buferr As String
    ''' <summary>
    ''' The order of steps matters: fPathAll must fill the paths first, and the USB check can end
    ''' the handler before the registry is read. Buttons start disabled, so only a matching password
    ''' turns them on.
    ''' </summary>
    Private Sub fmenu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bufcfg As String = ""
        Dim bufusb As String = ""
        Dim rndd(9) As String
        Dim serialid As String = ""
        Dim rpass As String = "", rSerial As String = "", rpassl As String = "", rpasslx As String = ""
        Dim data1(3) As String, data(2) As String
        Dim ndbtmp As String = "", cfgdb As String = "", netcfg As String = "", netcfgs As String = "", netname As String = ""
        Dim netnames As String = "", rver As String = "", sver As String = "", erSyet As String = ""
        Dim ytmp As String, strcr As String, sid As String
        Dim i As Integer, ii As Integer
        Dim drive As Scripting.Drive, fixedDrives As Scripting.FileSystemObject
        Dim ymd As DateTime, rnd As Random
        Dim syspath As String, fpath As String, logpath As String, ldatapath As String, sPath As String
        Dim ndbtmpv As String, netchgx As String, ndbcsv As String
        Dim UserNetchgxRegistry As RegistryKey
        Dim sUserRegistry As String

        ' fPathAll fills every argument by reference; ndbtmp is the folder whose DATA\NETCHG.CFG
        ' is the template for the working copy.
        Call fPathAll(ndbtmp, cfgdb, netcfg, netcfgs, netname, netnames, rver, sver, erSyet)
        ' The LANVIREX folders sit under the root of the drive the program starts from.
        sPath = Path.GetPathRoot(Application.StartupPath)
        ' GetPathRoot returns the root with its trailing backslash, such as "E:\", so plain
        ' concatenation gives "E:\LANVIREX\SYS\NETCHG.CFG".
        syspath = sPath & "LANVIREX\SYS\NETCHG.CFG"
        fpath = sPath & "LANVIREX\SYS"
        logpath = sPath & "LANVIREX\DATA"
        ldatapath = sPath & "LANVIREX\SYS\"

        ndbtmpv = ndbtmp & "\DATA\NETCHG.CFG"
        netchgx = sPath & "LANVIREX\SYS\NETNAME.TXT"
        ndbcsv = ndbtmp & "\DATA\NETNAME.TXT"
        sUserRegistry = ""
        strcr = vbCrLf
        Button1.Enabled = False
        Button2.Enabled = False
        Button7.Enabled = False
        Button8.Enabled = False

        Me.Text = My.Application.Info.Title
        Label3.Text = My.Application.Info.Title & " Ver" & Str$(My.Application.Info.Version.Major) & "." & Str$(My.Application.Info.Version.Minor) & "." & Str$(My.Application.Info.Version.Build) & "." & Str$(My.Application.Info.Version.Revision)
        sUserRegistry = "software\LANVIREX\NETCHANGEEX"

        ' Without the template the handler returns here with all four buttons disabled and no
        ' registry access.
        If File.Exists(ndbtmpv) = True Then
        Else
            Exit Sub
        End If
        If Directory.Exists(logpath) = True Then
        Else
            Directory.CreateDirectory(logpath)
        End If
        ytmp = ""

        ' The template is copied only when no file or folder named NETCHG.CFG exists yet, so an
        ' existing working copy and its edits are kept.
        If Directory.Exists(syspath) = True Then
        Else
            If File.Exists(syspath) = True Then
            Else
                Directory.CreateDirectory(fpath)
                File.Copy(ndbtmpv, syspath, True)
            End If

        End If

        ' The default conversion file is written only when it is missing, with COUNT 20 and empty
        ' start and end markers for the three sections. Its folder and the results folder are made
        ' on a first run.
        Directory.CreateDirectory(sPath & "TS_SOFT\SYS")
        Directory.CreateDirectory(sPath & "TS_SOFT\DATA")
        If Directory.Exists(netcfg) = True Then
        Else
            If File.Exists(netcfg) = True Then
            Else
                ' PrintLine adds its own line break after the text, so the written file ends with
                ' an empty line.
                FileOpen(1, netcfg, OpenMode.Output)
                ytmp = ytmp & "COUNT:" & strcr
                ytmp = ytmp & "20" & strcr
                ytmp = ytmp & "NCHANGE START:" & strcr
                ytmp = ytmp & "NCHANGE END:" & strcr
                ytmp = ytmp & "RCHANGE START:" & strcr
                ytmp = ytmp & "RCHANGE END:" & strcr
                ytmp = ytmp & "PCHANGE START:" & strcr
                ytmp = ytmp & "PCHANGE END:" & strcr
                PrintLine(1, ytmp)
                FileClose(1)
            End If
        End If
        ' Each line is split on commas. Only the first line whose first field is S_USB is acted
        ' on, and an empty second field leaves the loop for the registry check.
        FileOpen(1, syspath, OpenMode.Input)
        Do Until EOF(1)
            bufusb = LineInput(1)
            data = bufusb.Split(CChar(","))

            If data(0) = "S_USB" Then
                If data(1) = "" Then
                    Exit Do
                End If
                fixedDrives = New Scripting.FileSystemObject
                ' The drive serial of the startup root goes to tliceusb.liceusb, which sets
                ' rSerial. A match enables all four buttons, and a mismatch shows a message.
                ' Either way the handler returns here, so the registry is never consulted.
                drive = fixedDrives.GetDrive(sPath)
                sid = drive.SerialNumber
                Call tliceusb.liceusb(sid, rSerial)
                If data(1) = rSerial Then
                    Button1.Enabled = True
                    Button2.Enabled = True
                    Button7.Enabled = True
                    Button8.Enabled = True
                    FileClose(1)
                Else
                    MessageBox.Show("ＵＳＢのパスワードが異なります。")
                    FileClose(1)
                    Exit Sub
                End If
                Exit Sub
            End If
        Loop
        FileClose(1)
        'レジストリエンジン
        UserNetchgxRegistry = Registry.CurrentUser
        ' OpenSubKey returns Nothing when the key is absent, so GetValue throws
        ' NullReferenceException and control jumps to generating a new serial.
        UserNetchgxRegistry = UserNetchgxRegistry.OpenSubKey(sUserRegistry)
        Try
            sid = CStr(UserNetchgxRegistry.GetValue("SERIAL"))
        Catch ex As NullReferenceException
            GoTo err_reg1C
        End Try
        ' A missing SERIAL value comes back as Nothing, which VB string comparison treats as equal
        ' to "".
        serialid = UserNetchgxRegistry.GetValue("SERIAL")
        UserNetchgxRegistry.Close()
        If serialid = "" Then
err_reg1C:

            ' The new serial is 12 characters: random digit, day, random digit, two-digit year, a
            ' random 10 to 99, random digit, month, random digit. rndd(8) and rndd(9) are never
            ' set and add nothing.
            ymd = DateTime.Now
            rnd = New Random
            sid = CStr(ymd.Year)
            rndd(0) = CStr(rnd.Next(10, 100))
            rndd(1) = Mid$(sid, 3, 2)
            rndd(2) = CStr(ymd.Month)
            rndd(3) = CStr(ymd.Day)
            ' Pads month and day to two digits, so month 3 and day 7 become "03" and "07" and the
            ' serial keeps its length.
            For i = 2 To 3
                ii = Len(rndd(i))
                If ii = 1 Then
                    rndd(i) = "0" + rndd(i)
                End If

            Next i
            For i = 4 To 7
                rndd(i) = CStr(rnd.Next(0, 10))
            Next i

            serialid = rndd(4) & rndd(3) & rndd(5) & rndd(1) & rndd(0) & rndd(6) & rndd(2) & rndd(7) & rndd(8) & rndd(9)
            UserNetchgxRegistry = Registry.CurrentUser
            ' CreateSubKey opens or creates the key for writing, so later runs read back this
            ' serial instead of generating another.
            UserNetchgxRegistry = UserNetchgxRegistry.CreateSubKey(sUserRegistry)
            UserNetchgxRegistry.SetValue("SERIAL", serialid)
            UserNetchgxRegistry.Close()
        End If
        UserNetchgxRegistry = Registry.CurrentUser
        UserNetchgxRegistry = UserNetchgxRegistry.OpenSubKey(sUserRegistry)
        Try
            sid = CStr(UserNetchgxRegistry.GetValue("PASS"))
        Catch ex As NullReferenceException
            GoTo errreg2c
        End Try
        ' A missing key or an empty PASS leads to the license form.
        rpass = UserNetchgxRegistry.GetValue("PASS")
        If rpass = "" Then
errreg2c:
            ' Show is not modal, so the checks below run at once, while rpass is still empty.
            Flicense.Show()
        End If
        UserNetchgxRegistry.Close()
        ' tlicense.license derives the full password into rSerial and the two light passwords into
        ' rpassl and rpasslx from the serial. This overwrites any rSerial value from the USB
        ' check.
        Call tlicense.license(serialid, data1, rSerial, rpassl, rpasslx)
        ' A full match enables all four buttons, each light match enables a single button, an
        ' empty PASS leaves everything disabled without a message, and any other value shows a
        ' message.
        If rpass = rSerial Then
            Button1.Enabled = True
            Button2.Enabled = True
            Button7.Enabled = True
            Button8.Enabled = True

        ElseIf rpass = rpassl Then
            Me.Text = "MelvaRix Change EX Light"
            ' Light titles show only the major and minor version numbers.
            Label3.Text = "MelvaRix Change EX Light" & " Ver" & Str$(My.Application.Info.Version.Major) & "." & Str$(My.Application.Info.Version.Minor)
            Button2.Enabled = True

        ElseIf rpass = rpasslx Then
            Me.Text = "MelvaRix Compare EX Light"
            Label3.Text = "MelvaRix Compare EX Light" & " Ver" & Str$(My.Application.Info.Version.Major) & "." & Str$(My.Application.Info.Version.Minor)
            Button7.Enabled = True
        ElseIf rpass = "" Then
        Else
            MessageBox.Show("パスワードが異なります。")
            Exit Sub
        End If
    End Sub

    Private Sub fmenu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Form1.Show()

        Exit Sub
    End Sub
    ''' <summary>
    ''' Button2 is the only button that Change Light mode enables.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Fmain.Show()

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Only Yes ends the application. No leaves the menu open.
        Dim result As DialogResult = MessageBox.Show("終了してもよろしいでしょうか？", _
                                                                             "確認終了", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        '何が選択されたか調べる 
        If result = DialogResult.Yes Then
            Application.Exit()

        End If

    End Sub
    ''' <summary>
    ''' Unlike Button3, this closes the form without asking first.
    ''' </summary>
    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 終了ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub 目次ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 目次ToolStripMenuItem.Click
        ' Opens the "4screen.htm" topic from the help file set on HelpProvider1.
        Help.ShowHelp(Me, HelpProvider1.HelpNamespace, HelpNavigator.Topic, "4screen.htm")
    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles バージョン情報ToolStripMenuItem.Click
        FABOUT.Show()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim UserNcnRegistry As RegistryKey
        UserNcnRegistry = Registry.CurrentUser
        UserNcnRegistry = UserNcnRegistry.OpenSubKey("software\LANVIREX\NETCHANGEEX", True)
        ' With SERIAL gone, the next Load generates a new serial, so a PASS derived from the old
        ' one no longer matches any of the three passwords.
        UserNcnRegistry.DeleteValue("SERIAL")

        MessageBox.Show("レジストリから削除しました")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim UserNcnRegistry As RegistryKey
        UserNcnRegistry = Registry.CurrentUser
        UserNcnRegistry = UserNcnRegistry.OpenSubKey("software\LANVIREX\NETCHANGEEX", True)
        ' With PASS gone, the next Load opens the license form and leaves the feature buttons
        ' disabled.
        UserNcnRegistry.DeleteValue("PASS")
        MessageBox.Show("レジストリから削除しました")
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Flicense.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Button7 is the only button that Compare Light mode enables.
        fmaincmp.Show()
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Button8 is enabled only in full mode or by a matching USB entry.
        fmainchk.Show()
    End Sub
End Class
End Namespace
