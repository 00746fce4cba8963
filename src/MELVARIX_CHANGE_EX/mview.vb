' Appends one of three framed banners to a report string held by the caller: a full match, a parts
' match, or no error information.
Namespace MELVARIX_CHANGE_EX
Module mview
    '**********************************************************************************************
    '* 全て結線が完全にあった場合のメッセージ改行付き
    '*
    Public Sub VCnvNGood(ByRef buf As String)
        Dim ret As String
        ret = vbNewLine

        ' The leading line break keeps the banner off the end of buf's last line, and the closing
        ' pair leaves a blank line after it.
        buf = buf & ret & "****************************************************************" & ret
        buf = buf & "***********************完全一致しました。***********************" & ret
        buf = buf & "****************************************************************" & ret & ret
    End Sub

    '**********************************************************************************************
    '* 部品の種類がすべてまったく同じ場合のメッセージ改行付き
    '*
    Public Sub VCnvPGood(ByRef buf As String)
        Dim ret As String
        ret = vbNewLine

        buf = buf & ret & "****************************************************************" & ret
        buf = buf & "**********************部品は一致しました。**********************" & ret
        buf = buf & "****************************************************************" & ret & ret
    End Sub

    '**********************************************************************************************
    '* エラーが無かった場合のメッセージ改行付き
    '*
    Public Sub VCnvLGood(ByRef buf As String)
        Dim ret As String
        ret = vbNewLine

        buf = buf & ret & "****************************************************************" & ret
        buf = buf & "********************エラー情報は有りません。********************" & ret
        buf = buf & "****************************************************************" & ret & ret
    End Sub
End Module
End Namespace
