' Appends one net to a text report: its name padded to a column, its pin count, then its pins on
' indented lines of eight.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace SYVOLIN
Module mlogout
	'********************************************************************
	'*　関数名：logout
	'*　機能：ネット内にピン数が31以上、meanderのネットの場合に表示する.
	'*　引数：net　:　分割されたNETリスト
	'*       　buf1  :　 表示する文字列
	'********************************************************************
	Sub logout(ByRef net() As String, ByRef buf1 As String)
		
		Dim bufs, s As String
		Dim x, rec, rec1, sp1, sp2 As Integer
		
		bufs = ""
		s = vbCrLf
		sp1 = 1
		sp2 = 1
		' x+1 spaces are added, so the name plus padding fills 20 characters. A name of 20 or more
		' characters gets no padding.
		x = 20 - (Len(net(0)) + 1)
		For rec = 0 To x
			bufs = bufs & " "
		Next rec
		buf1 = buf1 & net(0) & bufs & net(1) & s & "          "
		
		For rec1 = 2 To CInt(net(1) + 1)
			buf1 = buf1 & net(rec1) & " "
			' sp1/sp2/8 equals 1 only when sp1 is 8 times sp2, so a line break follows the 8th,
			' 16th, 24th pin and so on.
			If (sp1 / sp2 / 8) = 1 Then
				buf1 = buf1 & s & "          "
				sp2 = sp2 + 1
			End If
			sp1 = sp1 + 1
		Next rec1
		buf1 = buf1 & s
	End Sub
	
End Module
End Namespace
