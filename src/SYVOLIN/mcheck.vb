' Runs consistency checks over part and net records held in string arrays, where element 0 holds
' the record count and entries 1 onward are parsed field by field with pts1in or ts1net. The
' duplicate checks collect one field from each record, sort the values with StrSort and compare
' neighbours. Each finding appends a line to a report and adds one to the shared erri counter.
' When any are found, one message box is shown and a headed section is added to buferr, which
' grows across calls. checkn12 and checkBk rewrite the arrays they are given, so checks run after
' them see the edited records. checkpo writes its report to a file instead.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace SYVOLIN
Module mcheck
	
	
	'*********************************************************************
	'*　関 数 名 : checkdp
	'*　機能：同一部品検索
	'*********************************************************************
	Sub checkdp(ByRef buferr As String, ByRef tempp() As String, ByRef erri As Integer)
		
		Dim p, q As Integer
		Dim zz1(40000) As String
		Dim ss1(20) As String
		Dim rec As Integer
		Dim bufs1 As String
		Dim eprts As String
		Dim s As String
		
		
		s = vbCrLf
		p = 0
		' Field 2 of each parsed part record is packed into zz1 from index 0, so p ends equal to
		' the record count.
		For q = 1 To CInt(tempp(0))
			pts1in(ss1, tempp(q))
			
			zz1(p) = ss1(2)
			p = p + 1
		Next q
		
		eprts = ""
		
		StrSort(zz1, 0, p - 1, 0)
		
		' This relies on StrSort leaving equal values next to each other. The scan runs one past
		' the last filled index, where the blank neighbour fails the non-empty test. A value
		' present three times matches twice, so it is reported twice and erri rises by 2.
		For rec = 0 To p
			If zz1(rec) = zz1(rec + 1) And zz1(rec) <> "" Then
				bufs1 = eprts & "  " & zz1(rec) & "・・・・・部品が重複しています。" & s
				eprts = bufs1
				erri = erri + 1
			End If
		Next rec
		
		
		If eprts <> "" Then
			MsgBox("部品の重複があります。処理終了後にログファイル表示ボタンを押して確認してください。")
			buferr = buferr & "**************部品重複情報**************" & s & s
			buferr = buferr & eprts & s
		End If
		
		
		Array.Clear(zz1, 0, zz1.Length)
		Array.Clear(ss1, 0, ss1.Length)
		
	End Sub
	
	
	'*********************************************************************
	'*　関 数 名 : checkdn
	'*　機能：同一ピン番検索
	'*********************************************************************
	Sub checkdn(ByRef buferr As String, ByRef tempn() As String, ByRef erri As Integer)
		
		Dim q, r As Integer
		Dim zz1(140000) As String
		Dim ss1() As String
		Dim rec As Integer
		Dim bufs1 As String
		Dim enets As String
		Dim s As String
		
		
		s = vbCrLf
		q = 0
		ReDim ss1(140000)
		For r = 1 To CInt(tempn(0))
			ts1net(ss1, tempn(r))
			' Element 1 of the parsed net is read as its pin count and elements 2 to count+1 as
			' its pins, so a count of 3 copies elements 2, 3 and 4.
			For rec = 2 To CInt(ss1(1) + 1)
				zz1(q) = ss1(rec)
				q = q + 1
			Next rec
		Next r
		enets = ""
		
		' Pins from all nets are sorted together, so a pin listed in two nets, or twice in one
		' net, shows up as neighbours.
		StrSort(zz1, 0, q - 1, 0)
		
		For rec = 0 To q
			If zz1(rec) = zz1(rec + 1) And zz1(rec) <> "" Then
				bufs1 = enets & "  " & zz1(rec) & "・・・・・ピン番が重複しています。" & s
				enets = bufs1
				erri = erri + 1
			End If
		Next rec
		
		
		If enets <> "" Then
			MsgBox("ピン番の重複があります。処理終了後にログファイル表示ボタンを押して確認してください。")
			buferr = buferr & "*************ピン番重複情報*************" & s & s
			buferr = buferr & enets & s
		End If
		
		
		Array.Clear(zz1, 0, zz1.Length)
		Array.Clear(ss1, 0, ss1.Length)
	End Sub
	
	
	'*********************************************************************
	'*　関 数 名 : checkn1
	'*　機能：１ピンネット検索
	'*********************************************************************
	Sub checkn1(ByRef buferr As String, ByRef tempn() As String, ByRef erri As Integer)
		
		Dim q, r As Integer
		Dim zz1(50000) As String
		Dim rec As Integer
		Dim bufs1 As String
		Dim enets As String
		Dim s As String
		
		s = vbCrLf
		enets = ""
		For r = 1 To CInt(tempn(0))
			ts1net(zz1, tempn(r))
			
			' A count of 1 means the net has a single pin, held in element 2. It is only reported
			' here and tempn is left unchanged.
			If CDbl(zz1(1)) = 1 Then
				bufs1 = enets & "  ネット名" & zz1(0) & "の" & zz1(2) & "ピンが行き先不明です。" & s
				enets = bufs1
				erri = erri + 1
			End If
		Next r
		
		
		If enets <> "" Then
			MsgBox("ネット名の行き先不明（１ネット）が有ります。処理終了後にログファイル表示ボタンを押して確認してください。")
			
			buferr = buferr & "**************行き先不明**************" & s & s
			buferr = buferr & enets & s
		End If
		
		
		Array.Clear(zz1, 0, zz1.Length)
	End Sub
	
	
	'*********************************************************************
	'*　関 数 名 : checkn12
	'*　機能：１ピンネット自動削除処理
	'*********************************************************************
	Sub checkn12(ByRef buferr As String, ByRef tempn() As String, ByRef erri As Integer)
		
		Dim q, r, rec2 As Integer
		Dim zz1(50000) As String
		Dim rec As Integer
		Dim bufs1 As String
		Dim enets As String
		Dim s As String
		
		s = vbCrLf
		enets = ""
		rec2 = 1
		
		
		' Nets are compacted in place: each kept net is copied to the next free slot rec2, which
		' never runs ahead of r.
		For r = 1 To CInt(tempn(0))
			ts1net(zz1, tempn(r))
			
			If CDbl(zz1(1)) = 1 Then
				bufs1 = enets & "  ネット名" & zz1(0) & "の" & zz1(2) & "ピンのネットを削除しました。" & s
				enets = bufs1
				erri = erri + 1
			Else
				
				tempn(rec2) = tempn(r)
				rec2 = rec2 + 1
			End If
		Next r
		
		' The count is reset to the number of kept nets, and slots past it keep their old text.
		' For example, with 4 nets where net 2 has one pin, nets 1, 3 and 4 end in slots 1 to 3,
		' tempn(0) becomes 3 and slot 4 still holds net 4.
		tempn(0) = CStr(rec2 - 1)
		If enets <> "" Then
			MsgBox("単独ネットを削除いたしました。処理終了後にログファイル表示ボタンを押して確認してください。")
			
			buferr = buferr & "**************削除ネット**************" & s & s
			buferr = buferr & enets & s
		End If
		
		
		Array.Clear(zz1, 0, zz1.Length)
	End Sub
	
	
	'*********************************************************************
	'*　関 数 名 : checknn
	'*　機能：ネット名検索
	'*********************************************************************
	Sub checknn(ByRef buferr As String, ByRef tempn() As String, ByRef erri As Integer)
		
		Dim q, r As Integer
		Dim zz1(40000) As String
		Dim ss1() As String
		Dim rec As Integer
		Dim bufs1 As String
		Dim enets As String
		Dim s As String
		
		s = vbCrLf
		q = 0
		ReDim ss1(40000)
		For r = 1 To CInt(tempn(0))
			ts1net(ss1, tempn(r))
			' Only the net name in element 0 is collected, so two nets with the same name are
			' reported even if their pins differ.
			zz1(q) = ss1(0)
			q = q + 1
		Next r
		enets = ""
		
		StrSort(zz1, 0, q - 1, 0)
		
		For rec = 0 To q
			If zz1(rec) = zz1(rec + 1) And zz1(rec) <> "" Then
				bufs1 = enets & "  " & zz1(rec) & "・・・・・ネット名が重複しています。" & s
				enets = bufs1
				erri = erri + 1
			End If
		Next rec
		
		
		If enets <> "" Then
			MsgBox("ネット名の重複が有り処理が正常に行われません。処理終了後にログファイル表示ボタンを押して確認してください。")
			
			buferr = buferr & "**************ネット名重複情報**************" & s & s
			buferr = buferr & enets & s
		End If
		
		
		Array.Clear(zz1, 0, zz1.Length)
		Array.Clear(ss1, 0, ss1.Length)
	End Sub
	
	'********************************************************************
	'*　関数名：checkpo
	'*　機能：ネット内にPOWERピンがある場合に表示する.
	'********************************************************************
	Sub checkpo(ByRef tempp() As String, ByRef tempn() As String)
		
		Dim n, n2, i As Integer
		Dim net(4000) As String
		Dim powerpin(1000) As String
		Dim powerline As String
		Dim pwd As String
		Dim buf As String
		Dim rec As Integer
		Dim strline As Integer
		Dim rec1 As Integer
		Dim powersw As Integer
		Dim swXLgnd As String
		Dim TSOFTDIR As String
		Dim TSMODELDIR As String
		Dim TSSYSDIR As String
		Dim CADDIR As String
		Dim CADTHERM As String
		Dim CADLIB As String
		Dim SystemDir As String
		Dim sd As String
		Dim s As String
		' The config is read from DATA under the startup folder, while the log is written to
		' TS_SOFT\DATA on the root of the same drive.
		SystemDir = System.IO.Path.GetPathRoot(System.Windows.Forms.Application.StartupPath)
		TSOFTDIR = SystemDir & "TS_SOFT\"
		TSMODELDIR = TSOFTDIR & "DATA\"
		TSSYSDIR = SystemDir & "TS_SOFT\SYS\"
		CADDIR = System.Windows.Forms.Application.StartupPath
		
		s = vbCrLf
		
		powersw = 0
		rec = 0
		FileOpen(1, CADDIR & "\DATA\EASYCHK.CFG", OpenMode.Input)
		' Lines after <POWER> are stored as power names until <POWEREND>. Lines before <POWER> are
		' ignored, and if <POWEREND> is absent the read runs to end of file. rec ends as the
		' number of names stored.
		Do While Not EOF(1)
			pwd = LineInput(1)
			If pwd = "<POWER>" Then
				powersw = 1
			ElseIf pwd = "<POWEREND>" Then
				Exit Do
			ElseIf powersw = 1 Then
				powerpin(rec) = pwd
				rec = rec + 1
			End If
		Loop
		FileClose(1)
		pwd = ""
		powerline = "********************電源********************" & s & s
		powerline = powerline & "  ネット名" & vbTab & "ネット数" & s
		powerline = powerline & "--------------------------------------------" & s
		
		For n = 1 To CInt(tempn(0))
			buf = ""
			ts1net(net, tempn(n))
			
			' A net with more than 30 pins is logged without looking at its name. Otherwise it is
			' logged once if its name contains any configured power text anywhere, because InStr
			' matches substrings.
			If CDbl(net(1)) > 30 Then
				logout(net, powerline)
				
			Else
				For n2 = 0 To rec - 1
					strline = InStr(net(0), powerpin(n2))
					If strline <> 0 Then
						logout(net, powerline)
						Exit For
					End If
				Next 
			End If
		Next 
		
		' The file is overwritten on each call, and the header is written even when no net
		' matched.
		FileOpen(1, TSMODELDIR & "powerlog.txt", OpenMode.Output)
		PrintLine(1, powerline)
		FileClose(1)
		Array.Clear(net, 0, net.Length)
		Array.Clear(powerpin, 0, powerpin.Length)
	End Sub
	
	Sub checkBk(ByRef buferr As String, ByRef tempp() As String, ByRef erri As Integer)
		
		Dim i, j As Integer
		Dim zz1(10000) As String
		
		Dim ss1(20) As String
		
		Dim rec As Integer
		Dim bufs1 As String
		Dim eprts As String
		Dim s As String
		Dim bnpt As Integer = 0
		Dim wmode As String = ""
		Dim pts1(1) As String
		
		s = vbCrLf
		eprts = ""
		rec = 0
		
		' Every part record is parsed and written back through ptsout, not only the changed ones.
		' A blank or single-space field 1 becomes Non, and the message appears only for the first
		' such part because bnpt then stays 1.
		For j = 1 To CInt(tempp(0))
			pts1in(ss1, tempp(j))
			If ss1(1) = "" Or ss1(1) = " " Then
				ss1(1) = "Non"
				If bnpt = 0 Then
					MsgBox("部品名が指定されていない部品があり、正常に変換されない可能性がありますので仮に部品名を[NON]としております。")
					bnpt = 1
				End If
				
			End If
			
			ptsout(ss1, wmode)
			
			tempp(j) = wmode
		Next j
		
	End Sub
	
End Module
End Namespace
