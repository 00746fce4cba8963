' Splits a string into pieces at periods and commas and drops every space.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Namespace SYVOLIN
Module mcmpr
	
	'***********************************************************************
	'*　関  数  名 : cmpr
	'*　機      能 : 文字を.,/スペース以外で区切る。
	'*　入      力 : X : 文字型入力
	'*　出      力 : Inf(n) : 区切られたデータがnに代入されSubのEXITで戻る
	'************************************************************************
	Sub cmpr(ByRef x As String, ByRef inf() As String)
		
		Dim mji2 As String
		Dim l6, snum As Integer
		
		mji2 = ""
		snum = 1
		l6 = Len(x)
		l6 = l6 + 1
		
		Dim q As Integer
		' The loop runs one past the end, where Mid returns an empty string, so text after the
		' last separator stays in mji2 and is never stored. For "A.B,C", inf(1) is A, inf(2) is B
		' and inf(0) is 2.
		For q = 1 To l6
			
			Select Case Mid(x, q, 1)
				Case "."
					inf(snum) = mji2
					mji2 = ""
					snum = snum + 1
				Case ","
					inf(snum) = mji2
					mji2 = ""
					snum = snum + 1
				Case " "
				Case Else
					mji2 = mji2 & Mid(x, q, 1)
			End Select
		Next 
		inf(0) = CStr(snum - 1)
	End Sub
	
End Module
End Namespace
