''' <summary>
''' Tests the net compare through the fmaincmp form and by calling nameCmp and prtcmp directly. Tel
''' writes a small Telesis net whose R2 value, extra part line and nets vary per call, with "|"
''' marking the break between nets. Net arrays hold the count first and then "name; pins: pin, "
''' lines; part arrays hold "name; ref; " lines. The form's report is saved to cmp.txt,
''' cmperrlog.txt and cmpprt.txt under /TS_SOFT/DATA, which the test reads back.
''' </summary>
Public Class NetCompareTests
    Private Shared Function Tel(ByVal name As String, ByVal r2 As String, ByVal c2 As String, ByVal nets As String) As String
        Dim f = IO.Path.GetTempPath() & name
        ' c2 must end in vbLf when given, as it is joined straight before $NETS.
        IO.File.WriteAllText(f, "$PACKAGES" & vbLf & "R1608 ! 10K ; R1" & vbLf & "R1608 ! " & r2 & " ; R2" & vbLf & "C1608 ! 0.1U ; C1" & vbLf & c2 _
            & "$NETS" & vbLf & nets.Replace("|", vbLf) & vbLf & "$END" & vbLf)
        Return f
    End Function

    <Fact>
    Public Sub CompareShowsAndSavesDifferences()
        ResetRegistry()
        Dim f = My.MyProject.Forms.fmaincmp
        Dim n1 = Tel("cmp1.net", "22K", "", "VCC ; R1.1 C1.1|GND ; R2.2 C1.2|SIG ; R1.2 R2.1")
        ' Show and the click share one CloseMessages so the empty-name box from Button3 is caught.
        Dim m = CloseMessages(Sub()
                                  f.Show()
                                  f.Button3.PerformClick()
                              End Sub)
        Assert.Equal({"ネット１のファイル名を指定してください。"}, m)

        f.TextBox1.Text = n1
        f.TextBox2.Text = Tel("cmp2.net", "47K", "C1608 ! 0.1U ; C2" & vbLf, "VCC ; R1.1 C1.1 C2.1|GND ; R2.1 C1.2 C2.2|SIG2 ; R1.2 R2.2")
        ' The test never sets the format boxes, so Telesis is the form's own choice.
        Assert.Equal("Telesis", f.ComboBox1.Text)
        Assert.Equal("Telesis", f.ComboBox2.Text)
        ' Pin pairing on: R2's swapped pins are listed under the pin-pair heading.
        f.CheckBox1.Checked = True
        m = CloseMessages(Sub() f.Button3.PerformClick())
        Assert.Equal({"部品の異なる箇所がありました。部品比較結果ボタンで確認してください。"}, m)
        Dim t = f.TextBox3.Text
        Assert.Contains("ネット名; 　VCC" & vbCrLf & "ネット１; 　" & vbCrLf & "ネット２;   C2.1, " & vbCrLf & "同一個所;   R1.1, C1.1, ", t)
        Assert.Contains("＜ネット２に存在しないネット１のネット＞" & vbCrLf & "SIG; 2: R1.2, R2.1, ", t)
        Assert.Contains("＜ネット１に存在しないネット２のネット＞" & vbCrLf & "SIG2; 2: R1.2, R2.2, ", t)
        Assert.Contains("＜ピン対応＞" & vbCrLf & "R2.2,R2.1,", t)
        Assert.Contains("エラー情報は有りません。", t)
        Assert.DoesNotContain("完全一致しました。", t)
        Assert.Contains("SIG2; 2: R1.2, R2.2, ", IO.File.ReadAllText("/TS_SOFT/DATA/cmp.txt"))
        f.Button4.PerformClick()
        Assert.Contains("比較１パーツ名=22K" & vbCrLf & "比較２パーツ名=47K", f.TextBox3.Text)
        Assert.Contains("**********ネット１に無い部品**********" & vbCrLf & "部品番号=C2   部品名=0.1U", f.TextBox3.Text)
        Assert.Contains("部品番号=C2", IO.File.ReadAllText("/TS_SOFT/DATA/cmpprt.txt"))

        ' cmp3.net repeats cmp1.net exactly, so no box appears and all three files report a match.
        f.TextBox2.Text = Tel("cmp3.net", "22K", "", "VCC ; R1.1 C1.1|GND ; R2.2 C1.2|SIG ; R1.2 R2.1")
        Assert.Empty(CloseMessages(Sub() f.Button3.PerformClick()))
        Assert.Contains("完全一致しました。", f.TextBox3.Text)
        Assert.Contains("エラー情報は有りません。", IO.File.ReadAllText("/TS_SOFT/DATA/cmperrlog.txt"))
        Assert.Contains("部品は一致しました。", IO.File.ReadAllText("/TS_SOFT/DATA/cmpprt.txt"))

        ' A net of another format stops the compare after netr's message: nothing shown or saved.
        f.ComboBox2.Text = "PROTEL"
        Assert.Equal({"ネットフォーマットが一致しません。"}, CloseMessages(Sub() f.Button3.PerformClick()))
        Assert.False(My.MyProject.Forms.Form4.Visible)
        Assert.Contains("完全一致しました。", f.TextBox3.Text)
        Assert.Contains("完全一致しました。", IO.File.ReadAllText("/TS_SOFT/DATA/cmp.txt"))
        f.Close()
    End Sub

    <Fact>
    Public Sub NameCmpReportsOneSidedPointsMissingNetsAndPinPairs()
        Dim n1 = {"3", "A; 3: U1.1, U2.1, R1.1, ", "B; 1: U1.2, ", "D; 2: X.1, Y.1, "}
        Dim n2 = {"3", "A; 2: U2.1, R2.1, ", "C; 1: U3.1, ", "D; 2: Y.1, X.1, "}
        Dim pnet(10) As String, o = "", er = "", pi = 1, errs = 0
        My.MyProject.Forms.fmaincmp.CheckBox1.Checked = False
        ' A differs on both sides yet counts once; B and C, each on one side, add one each for 3;
        ' D holds the same pins in another order and is not reported.
        nameCmp(n1, n2, o, er, pnet, pi, errs)
        Assert.Contains("ネット名; 　A" & vbCrLf & "ネット１; 　U1.1, R1.1, " & vbCrLf & "ネット２;   R2.1, " & vbCrLf & "同一個所;   U2.1, ", o)
        Assert.Contains("＜ネット２に存在しないネット１のネット＞" & vbCrLf & "B; 1: U1.2, " & vbCrLf, o)
        Assert.Contains("＜ネット１に存在しないネット２のネット＞" & vbCrLf & "C; 1: U3.1, " & vbCrLf, o)
        Assert.DoesNotContain("D", o)
        Assert.Equal(3, errs)
        ' With pairing off no pair is stored, so pi stays at 1.
        Assert.Equal(1, pi)
        Assert.Equal("", er)

        n1 = {"2", "A; 2: U1.1, R1.1, ", "B; 3: U1.2, U1.3, R2.1, "}
        n2 = {"2", "A; 2: U1.5, R1.1, ", "B; 3: U1.6, U1.7, R2.1, "}
        My.MyProject.Forms.fmaincmp.CheckBox1.Checked = True
        ' o, er and errs carry over from the first call, so only pi and pnet are checked.
        nameCmp(n1, n2, o, er, pnet, pi, errs)
        Assert.Equal(4, pi)
        ' A's one differing pin on each side gives pnet(1) with ", " separators; B's two differing
        ' pins pair in order with bare commas, taking pi from 1 to 4.
        Assert.Equal({"U1.1, U1.5, ", "U1.2,U1.6,", "U1.3,U1.7,"}, pnet.Skip(1).Take(3))
        My.MyProject.Forms.fmaincmp.Close()
    End Sub

    <Fact>
    Public Sub PrtCmpReportsNameDifferencesAndOneSidedParts()
        Dim p1 = {"3", "10K; R1; ", "22K; R2; ", "0.1U; C1; "}
        Dim p2 = {"3", "10K; R1; ", "47K; R2; ", "1U; C2; "}
        Dim o = "", errs = 0
        ' R2's name, C1 only in p1 and C2 only in p2 make three differences, shown under one box.
        Assert.Equal(1, CloseMessages(Sub() prtcmp(o, p1, p2, errs)).Count)
        Assert.Equal("**********R2**********" & vbCrLf & "比較１パーツ名=22K" & vbCrLf & "比較２パーツ名=47K" & vbCrLf & vbCrLf _
            & "**********ネット２に無い部品**********" & vbCrLf & "部品番号=C1   部品名=0.1U" & vbCrLf _
            & "**********ネット１に無い部品**********" & vbCrLf & "部品番号=C2   部品名=1U" & vbCrLf, o)
        Assert.Equal(3, errs)
        o = ""
        errs = 0
        p1 = {"2", "10K; R1; ", "22K; R2; "}
        ' The same parts in reverse order are paired by ref, so nothing is reported.
        p2 = {"2", "22K; R2; ", "10K; R1; "}
        Assert.Empty(CloseMessages(Sub() prtcmp(o, p1, p2, errs)))
        Assert.Equal("", o)
        Assert.Equal(0, errs)
    End Sub
End Class
