' Drives a licence dialog. On load it fills the company, staff and mail fields from NETCHG.CFG in
' the SYS folder, then uses that file and per-user registry values to decide whether the product
' is already registered or still in its trial window. Registration compares a typed password
' against three values produced by tlicense.license from the serial, and stores the match under
' the same registry key that the load step reads. The mail buttons open a prefilled request in the
' default mail handler. Closing the form by any route writes the edited fields back into
' NETCHG.CFG, so the load and close steps share that file's line format.
Imports Microsoft.Win32

Namespace MELVARIX_CHANGE_EX
Public Class Flicense

    ''' <summary>
    ''' Stops at the first sign of registration: first a non-empty S_USB entry in the file, then a
    ''' PASS registry value. Only when neither exists does it work out and show the trial deadline,
    ''' and decide whether the trial button is enabled.
    ''' </summary>
    Private Sub Flicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim CurrentDirectory, SystemDirectory, DataDirectory As String
        Dim CheckData() As String

        Dim y As String
        Dim DataLicense(3) As String

        Dim WK_SERIAL As String = ""
        Dim WK_PASS1 As String = ""
        Dim WK_PASS2 As String = ""
        Dim WK_PASS3 As String = ""
        Dim WK_PASS4 As String = ""

        Dim OldDate, NewDate, CheckDate As DateTime

        Dim FindCheck As String

        Dim strLine As String

        Dim SerialNo As String


        'BootじゃないPCでデバッグ時に使うやつ
        CurrentDirectory = Application.StartupPath
        Dim strDriveName As String
        ' Paths hang off the drive root of the startup folder, so a program started from D:\ uses
        ' D:\LANVIREX\SYS\NETCHG.CFG.
        strDriveName = System.IO.Path.GetPathRoot(Application.StartupPath)

        DataDirectory = strDriveName & "LANVIREX\DATA\"
        SystemDirectory = strDriveName & "LANVIREX\SYS\"
        ReDim CheckData(2)
        SerialNo = ""

        'フォーム最前面セット
        Me.TopMost = True
        Me.Text = My.Application.Info.Title

        Label1.Text = My.Application.Info.Title & " Ver" & Str(My.Application.Info.Version.Major) & "." & Str(My.Application.Info.Version.Minor)

        Dim FindRegsPass As String

        'レジストリの探し先
        FindRegsPass = "software\LANVIREX\NETCHANGEEX"

        'シリアル入力禁止
        TextBox1.Enabled = False

        FindCheck = SystemDirectory & "NETCHG.CFG"
        ' File number 1 is also used in FormClosing; each method opens and closes it within its
        ' own body, so the two never hold it at once.
        FileOpen(1, FindCheck, OpenMode.Input)
        Do While Not EOF(1)
            strLine = LineInput(1)
            ' Each line is KEY,value, and a recognised key needs a value after the comma because
            ' CheckData(1) is read.
            CheckData = strLine.Split(",")

            If CheckData(0) = "S_NAMECO" Then
                TextBox3.Text = CheckData(1)
            ElseIf CheckData(0) = "S_STAFF" Then
                TextBox4.Text = CheckData(1)
            ElseIf CheckData(0) = "S_MAIL" Then
                TextBox5.Text = CheckData(1)
            ElseIf CheckData(0) = "S_USB" Then
                ' A non-empty S_USB value counts as registered; the masked text put into TextBox2
                ' here is what makes the check below exit early.
                If CheckData(1) <> "" Then
                    '登録済
                    TextBox1.Text = "############"
                    TextBox2.Text = "************"
                    TextBox1.Enabled = False
                    TextBox2.Enabled = False
                    Button1.Enabled = False
                    Button2.Enabled = False
                    Button3.Enabled = False
                    Button5.Enabled = False
                    Button6.Enabled = False
                End If
            End If
        Loop
        FileClose(1)

        ' TextBox2 is only filled by the S_USB branch above, so a non-empty value here skips the
        ' registry and trial steps.
        If TextBox2.Text <> "" Then
            Exit Sub
        End If

        'レジストリからパスワードを取得
        Dim rKey As RegistryKey
        Dim objValue As String
        rKey = Registry.CurrentUser
        ' OpenSubKey returns Nothing when the key is absent; the GetValue calls below then throw
        ' NullReferenceException, which the Catch blocks swallow, leaving WK_SERIAL and SerialNo
        ' empty.
        rKey = rKey.OpenSubKey(FindRegsPass)

        Try
            objValue = rKey.GetValue("SERIAL")

            'キーがあればシリアルをセットする
            WK_SERIAL = rKey.GetValue("SERIAL")
            ' The stored serial is shown in the disabled TextBox1 and also feeds the trial
            ' calculation further down.
            TextBox1.Text = WK_SERIAL
        Catch objNullEx As NullReferenceException
            'キーがない場合　NullReferenceExceptionエラーが発生し、ここに来る。
        End Try

        Try
            objValue = rKey.GetValue("PASS")

            'キーがあればパスワードをセットする
            SerialNo = rKey.GetValue("PASS")
        Catch objNullEx As NullReferenceException
            'キーがない場合　NullReferenceExceptionエラーが発生し、ここに来る。
        End Try

        ' Any non-empty PASS value is treated as completed registration; it is not checked against
        ' tlicense here.
        If SerialNo <> "" Then
            Button1.Enabled = False
            Button2.Enabled = False
            Button3.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            TextBox2.Text = "*********"
            TextBox2.Enabled = False
            Label8.Text = "ユーザ登録済みです。"
            Button3.Enabled = False
            Exit Sub
        End If

        'Closeメソッドを呼び出して閉じる
        If rKey IsNot Nothing Then rKey.Close()


        OldDate = DateTime.Now
        ' With no stored serial, an empty WK_SERIAL is passed; the date used below is assembled
        ' from the four DataLicense elements after this call.
        Call tlicense.license(WK_SERIAL, DataLicense, WK_PASS1, WK_PASS2, WK_PASS3)

        ' The first two elements are joined with no separator and the rest with slashes;
        ' DateTime.Parse reads the result in the current culture and throws FormatException if it
        ' cannot.
        y = DataLicense(0) & DataLicense(1) & "/" & DataLicense(2) & "/" & DataLicense(3)
        NewDate = DateTime.Parse(y)


        ' NewDate is the last trial day shown to the user, seven days after the parsed date.
        NewDate = NewDate.AddDays(7)

        CheckDate = NewDate.AddDays(1)

        ' Expiry is tested one day past NewDate. If the parsed date is midnight of day D, NewDate
        ' is midnight of D+7 and CheckDate midnight of D+8, so the trial runs through all of D+7
        ' and ends as D+8 begins.
        If OldDate > CheckDate Then
            Label8.Text = "お試し期間は" & NewDate.ToString("yyyy年MM月dd日") & "まででお試し期間が過ぎています。"
            Label8.BackColor = Color.Red
            Button3.Enabled = False
        Else
            Label8.Text = "お試し期間は" & NewDate.ToString("yyyy年MM月dd日") & "まで使用可能です"
            Button3.Enabled = True
        End If

    End Sub


    ''' <summary>
    ''' Runs on every close, including Button3 and Button4, and rewrites NETCHG.CFG line by line.
    ''' The three contact keys take the current text box values, and every other line is copied
    ''' unchanged, so the S_USB entry survives.
    ''' </summary>
    Private Sub Flicense_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Dim CurrentDirectory, SystemDirectory, DataDirectory As String
        Dim CheckData() As String

        Dim f As String
        Dim FindCheck As String
        Dim s As String
        Dim strLine As String

        Dim outStr As String = ""

        'BootじゃないPCでデバッグ時に使うやつ
        CurrentDirectory = Application.StartupPath
        Dim strDriveName As String
        strDriveName = System.IO.Path.GetPathRoot(Application.StartupPath)

        DataDirectory = strDriveName & "LANVIREX\DATA\"
        SystemDirectory = strDriveName & "LANVIREX\SYS\"
        ReDim CheckData(2)

        s = vbCrLf
        f = vbLf

        '------------------------
        'データ読込
        '------------------------
        FindCheck = SystemDirectory & "NETCHG.CFG"
        FileOpen(1, FindCheck, OpenMode.Input)

        Do While Not EOF(1)
            strLine = LineInput(1)
            CheckData = strLine.Split(",")

            If strLine Is Nothing Then
                Exit Do
            ElseIf CheckData(0) = "S_NAMECO" Then
                strLine = "S_NAMECO" & "," & TextBox3.Text
            ElseIf CheckData(0) = "S_STAFF" Then
                strLine = "S_STAFF" & "," & TextBox4.Text
            ElseIf CheckData(0) = "S_MAIL" Then
                strLine = "S_MAIL" & "," & TextBox5.Text
            End If


            ' Lines are rejoined with CRLF. PrintLine then adds its own line end after outStr, so
            ' the written file ends with an empty line that the next close copies through like any
            ' other.
            outStr = outStr + strLine + s

        Loop
        FileClose(1)

        ' Opening for Output truncates the file, which is why the whole content is read into
        ' outStr and file 1 closed first.
        FileOpen(1, FindCheck, OpenMode.Output)
        PrintLine(1, outStr)

        FileClose(1)

    End Sub


    ''' <summary>
    ''' Builds a mailto URI whose body lines are joined with %0D%0A, the URL-encoded CRLF, and hands
    ''' it to Process.Start so the shell opens the default mail handler. Button5 and Button6 do the
    ''' same with only the subject changed.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim STF_MAIL As String = "master@vendor.example"
        Dim a As String
        Dim b As String

        'メールアドレス
        b = "mailto:" & STF_MAIL & "?subject=MELVARIX CHANGE EX（完全版）パスワード申請" & "&body="

        'メール本文
        a = "会社名：" & TextBox3.Text & "%0D%0A"
        a = a & "担当者名：" & TextBox4.Text & "%0D%0A"
        a = a & "メールアドレス：" & TextBox5.Text & "%0D%0A"
        a = a & "シリアル番号：" & TextBox1.Text

        ' The three contact fields must be non-empty, while the serial may be blank; nothing is
        ' launched until all three checks pass.
        If TextBox3.Text = "" Then
            MsgBox("会社名を入力してから実行して下さい。")
            Exit Sub
        ElseIf TextBox4.Text = "" Then
            MsgBox("担当者名を入力してから実行して下さい。")
            Exit Sub
        ElseIf TextBox5.Text = "" Then
            MsgBox("メールアドレスを入力してから実行して下さい。")
            Exit Sub
        End If

        '既定のメール送受信ソフトの起動
        System.Diagnostics.Process.Start(b & a)

    End Sub

    ''' <summary>
    ''' Checks the typed password against the values left in WK_FAST_PASS, WK_PASS2 and WK_PASS3
    ''' after tlicense.license runs on the shown serial. The first match wins, so if two of those
    ''' values were equal, the earlier branch would decide what gets unlocked.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim DataLicense(3) As String
        Dim WK_FAST_PASS As String = ""
        Dim WK_PASS2 As String = ""
        Dim WK_PASS3 As String = ""
        Dim WK_PASS As String = ""
        Dim WK_SERIAL As String

        'レジストリの保存先
        Dim RegsPass As String = ""
        RegsPass = "software\LANVIREX\NETCHANGEEX"

        'ユーザ入力のパスワードをセット
        WK_PASS = TextBox2.Text
        WK_SERIAL = TextBox1.Text

        Call tlicense.license(WK_SERIAL, DataLicense, WK_FAST_PASS, WK_PASS2, WK_PASS3)

        'パスワードが合えばレジストリに保存
        If WK_FAST_PASS = WK_PASS Then
            'キーを作成します 
            Dim key As RegistryKey
            key = Registry.CurrentUser
            key = Registry.CurrentUser
            key = key.CreateSubKey(RegsPass)
            ' Only PASS is stored, so the next load treats the product as registered without
            ' knowing which of the three values matched.
            key.SetValue("PASS", WK_PASS) '任意の値を書込む。
            key.Close()
            fmenu.Button1.Enabled = True
            fmenu.Button2.Enabled = True
            fmenu.Button7.Enabled = True
            fmenu.Button8.Enabled = True
            Button1.Enabled = False
            Button2.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            MessageBox.Show("ご購入ありがとうございました。")
        ElseIf WK_PASS = WK_PASS2 Then
            Dim key1 As RegistryKey
            key1 = Registry.CurrentUser
            key1 = Registry.CurrentUser
            key1 = key1.CreateSubKey(RegsPass)
            key1.SetValue("PASS", WK_PASS) '任意の値を書込む。
            key1.Close()
            Me.Text = "MelvaRix Change EX Light"
            Label3.Text = "MelvaRix Change EX Light Ver" & Str(My.Application.Info.Version.Major) & "." & Str(My.Application.Info.Version.Minor)
            fmenu.Button2.Enabled = True
            Button1.Enabled = False
            Button2.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            MessageBox.Show("ご購入ありがとうございました。")
        ElseIf WK_PASS = WK_PASS3 Then
            Dim key2 As RegistryKey
            key2 = Registry.CurrentUser
            key2 = Registry.CurrentUser
            key2 = key2.CreateSubKey(RegsPass)
            key2.SetValue("PASS", WK_PASS) '任意の値を書込む。
            key2.Close()
            Me.Text = "MelvaRix Compare EX Light"
            Label3.Text = "MelvaRix Compare EX Light Ver" & Str(My.Application.Info.Version.Major) & "." & Str(My.Application.Info.Version.Minor)
            fmenu.Button7.Enabled = True
            Button1.Enabled = False
            Button2.Enabled = False
            Button5.Enabled = False
            Button6.Enabled = False
            MessageBox.Show("ご購入ありがとうございました。")
        Else
            '合わなければエラーメッセージを出す
            MessageBox.Show("パスワードが異なります。もう一度に入力してください。")

        End If

    End Sub

    ''' <summary>
    ''' Enables the same four fmenu buttons as full registration but writes nothing to the registry,
    ''' so the deadline is recomputed on every load. Load only enables this button while the trial
    ''' is unexpired.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        'お試し運転
        fmenu.Button1.Enabled = True
        fmenu.Button2.Enabled = True
        fmenu.Button7.Enabled = True
        fmenu.Button8.Enabled = True

        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Dim STF_MAIL As String = "master@vendor.example"
        Dim a As String
        Dim b As String

        'メールアドレス
        b = "mailto:" & STF_MAIL & "?subject=MELVARIX CHANGE EX（ネット変換）パスワード申請" & "&body="

        'メール本文
        a = "会社名：" & TextBox3.Text & "%0D%0A"
        a = a & "担当者名：" & TextBox4.Text & "%0D%0A"
        a = a & "メールアドレス：" & TextBox5.Text & "%0D%0A"
        a = a & "シリアル番号：" & TextBox1.Text

        If TextBox3.Text = "" Then
            MsgBox("会社名を入力してから実行して下さい。")
            Exit Sub
        ElseIf TextBox4.Text = "" Then
            MsgBox("担当者名を入力してから実行して下さい。")
            Exit Sub
        ElseIf TextBox5.Text = "" Then
            MsgBox("メールアドレスを入力してから実行して下さい。")
            Exit Sub
        End If

        '既定のメール送受信ソフトの起動
        System.Diagnostics.Process.Start(b & a)


    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Dim STF_MAIL As String = "master@vendor.example"
        Dim a As String
        Dim b As String

        'メールアドレス
        b = "mailto:" & STF_MAIL & "?subject=MELVARIX CHANGE EX（ネット比較）パスワード申請" & "&body="

        'メール本文
        a = "会社名：" & TextBox3.Text & "%0D%0A"
        a = a & "担当者名：" & TextBox4.Text & "%0D%0A"
        a = a & "メールアドレス：" & TextBox5.Text & "%0D%0A"
        a = a & "シリアル番号：" & TextBox1.Text

        If TextBox3.Text = "" Then
            MsgBox("会社名を入力してから実行して下さい。")
            Exit Sub
        ElseIf TextBox4.Text = "" Then
            MsgBox("担当者名を入力してから実行して下さい。")
            Exit Sub
        ElseIf TextBox5.Text = "" Then
            MsgBox("メールアドレスを入力してから実行して下さい。")
            Exit Sub
        End If

        '既定のメール送受信ソフトの起動
        System.Diagnostics.Process.Start(b & a)
    End Sub

    ''' <summary>
    ''' Clears and re-enables password entry and the request and register buttons, undoing what
    ''' registration or the load step disabled. Button3 keeps its current state.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        TextBox2.Text = ""
        TextBox2.Enabled = True
        Button1.Enabled = True
        Button2.Enabled = True
        Button5.Enabled = True
        Button6.Enabled = True

    End Sub

End Class
End Namespace
