' Supplies file-dialog filter strings in description|pattern pairs, each ending with an all-files
' choice.
Namespace MELVARIX_CHANGE_EX

Module mnetkaku
    Sub netkaku(Byref buf As String)
        buf = "ネットファイル (*.NET) |*.NET;*.WRL;*.CCF;*.ALT;*.SMP;*.PRT;*.NPL;*.NDF;*.ASC;*.XLS;*.XLSX;*.SSF;*.VHD;*.NET5" _
            & "|全てのファイル (*.*) |*.*"
    End Sub
    ''' <summary>
    ''' Differs from netkaku only in the label and the first pattern, which puts this extension
    ''' first.
    ''' </summary>
    Sub NetKakuCCF(Byref buf As String)
        buf = "ネットファイル (*.ccf) |*.ccf;*.NET;*.WRL;*.CCF;*.ALT;*.SMP;*.PRT;*.NPL;*.NDF;*.ASC;*.XLS;*.XLSX;*.SSF;*.VHD;*.NET5" _
            & "|全てのファイル (*.*) |*.*"
    End Sub
    Sub NetKakuNDF(Byref buf As String)
        buf = "ネットファイル (*.ndf) |*.ndf;*.NET;*.WRL;*.CCF;*.ALT;*.SMP;*.PRT;*.NPL;*.NDF;*.ASC;*.XLS;*.XLSX;*.SSF;*.VHD;*.NET5" _
            & "|全てのファイル (*.*) |*.*"
    End Sub
    Sub BarChaKaku(Byref buf As String)
        buf = "置き換え情報ファイル (*.CFG) |*.CFG|全てのファイル (*.*) |*.*"
    End Sub
End Module

End Namespace
