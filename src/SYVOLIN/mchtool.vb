Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace SYVOLIN
Module mchtool
	'*******************************************************************************
	'*　関  数  名 : Subroutine tpadd
	'*　機      能 : 新しいピン番の登録
	'*　入      力 : ref : 新しいピン番
	'*                pin : 新しいピン番に挿入するピン名
	'*                parts : 新しく挿入する部品 の名前
	'*                tempp() : 置き換えられる部品情報
	'*                tempn() ; 置き換えられるネット情報
	'*　出      力 :
	'*　注：全ての処理が終了したあと両配列は更新されます。
	'*******************************************************************************
	Sub tpadd(ByRef ref As String, ByRef pin As String, ByRef parts As String, ByRef tempp() As String, ByRef tempn() As String)
		
		Dim wref, lens, pnum, n2, s1 As Integer
		Dim tmpref As String
		Dim bname, zz As String
		Dim zzz1(50000) As String
		Dim r, rec As Integer
		Dim q As Integer
		
		
		
		' UCase also changes the caller's ref, because it is passed ByRef.
		ref = UCase(ref)
		lens = Len(ref)
		lens = lens + 1
		bname = ""
		' Digits go to the number and everything else to the prefix, wherever they stand: "tp1a2"
		' gives bname "TPA" and wref 12. The extra pass reads an empty character and adds nothing.
		For r = 1 To lens
			zz = Mid(ref, r, 1)
			Select Case zz
				Case "0" To "9"
					wref = wref & zz
				Case Else
					bname = bname & zz
			End Select
		Next 
		
		
		' When ref has no digits, numbering starts at 1.
		If wref = 0 Then
			wref = 1
		End If
		
		rec = wref
		
		tmpref = ""
		' Each net gets one new pin with its own number: ref "TP5", pin "1" and three nets give
		' TP5.1, TP6.1 and TP7.1.
		For q = 1 To CInt(tempn(0))
			ts1net(zzz1, tempn(q))
			s1 = CInt(zzz1(1) + 1)
			zzz1(1) = CStr(s1)
			zzz1(s1 + 1) = bname & wref & "." & pin
			ntsout(zzz1, tmpref)
			tempn(q) = tmpref
			wref = wref + 1
		Next 
		
		
		If parts <> "" Then
			n2 = CInt(tempp(0) + 1)
			
			' One part record is added for each number used above, after the current last part. If
			' parts is empty, the pins are still added but no parts are.
			For pnum = rec To wref - 1
				zzz1(1) = parts
				zzz1(2) = bname & pnum
				zzz1(3) = parts
				ptsout(zzz1, tempp(n2))
				n2 = n2 + 1
			Next pnum
			tempp(0) = CStr(n2 - 1)
		End If
		
		Array.Clear(zzz1, 0, zzz1.Length)
		
	End Sub
	
	
	'*********************************************************************
	'*　関 数 名 :  ChChange
	'*　機      能：作成されたファイルからカウント数を返します.
	'*　入      力：InFname 拡張子を除いたファイル名
	'*　戻      り：MCount カウント数
	'*********************************************************************
	Sub ChChange(ByRef InFname As String, ByRef MCount As String)
		Dim rec As String
		
		rec = ""
		FileOpen(2, InFname, OpenMode.Input)
		If Not EOF(2) Then rec = LineInput(2)
		' The first line must be exactly "COUNT:", with the count on a line after it. Otherwise
		' MCount is left unchanged.
		If rec <> "COUNT:" Or EOF(2) Then
			MsgBox("選択されたファイルは置換えファイルではありません。")
			FileClose(2)
			
		Else
			rec = LineInput(2)
			MCount = rec
			FileClose(2)
		End If
	End Sub
	
End Module
End Namespace
