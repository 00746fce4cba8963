Namespace MELVARIX_CHANGE_EX
Module fpath

    '#***************************#
    '2013/08/29
    Public Sub fPathAll(ByRef path As String, ByRef pathCfg As String, ByRef pathNN As String, ByRef pathCmp As String, _
                        ByRef pathCmpXls As String, ByRef pathCmpPrt As String, ByRef pathCmpErr As String, ByRef pathChaErr As String, ByRef pathChaLog As String)

        Dim pathRoot As String
        Dim pathData As String
        Dim pathSys As String

        '**************************************
        Dim drv As String
        ' Every path sits on the drive of the startup folder, so an app in C:\Tools gives
        ' C:\TS_SOFT\DATA\cmp.txt. For a drive letter GetPathRoot keeps the trailing backslash, so
        ' plain concatenation works.
        drv = System.IO.Path.GetPathRoot(Application.StartupPath)
        pathRoot = drv

        pathData = pathRoot & "TS_SOFT\DATA\"    ',画面に表示するPATHデータ・フォルダー
        pathSys = pathRoot & "TS_SOFT\SYS\"      ' from メニュー 圧縮パス設定で、読み込んだ　benpasu
        ' ルートファイルを入れる
        path = Application.StartupPath

        '* フォルダー設定せず、読み込み*
        'NETCHG.CFG ファイル ネットセットファイル
        pathCfg = pathSys & "NETCHG.CFG"
        'NETSET.CFG ネットチェックファイル
        pathNN = pathSys & "NETSET.CFG"

        '* フォルダー設定し、読み込み*
        ' cmp.txt　ファイル 比較テキスト
        pathCmp = pathData & "cmp.txt"
        'cmp.xls ファイル 比較エクセル
        pathCmpXls = pathData & "cmp.xls"
        ' cmpprt.txt ファイル　：プリントファイル
        pathCmpPrt = pathData & "cmpprt.txt"
        'cmperrlog.txt　ファイル  比較エラーログ
        pathCmpErr = pathData & "cmperrlog.txt"
        ' chaerrlog.txt　ファイル ：変更エラーログ
        pathChaErr = pathData & "chaerrlog.txt"
        ' changlog.txt　ファイル  変更ピンプリントファイル
        pathChaLog = pathData & "changlog.txt"

    End Sub
    Public Sub fPathCmp(ByRef pathCmp As String)

    End Sub

End Module
End Namespace
