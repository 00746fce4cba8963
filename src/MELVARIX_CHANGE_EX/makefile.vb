' Builds in buf the default NETSET.CFG text: a COUNT header set to 20, then empty START/END marker
' pairs for the NCHANGE, RCHANGE and PCHANGE sections, one per CRLF-ended line.
Namespace MELVARIX_CHANGE_EX
Module makefile
    'NETSET.CFG のmake
    Public Sub netsetFile(ByRef buf As String)

        buf = ""

        '**コントロール場所********************************
        buf = buf + "COUNT:" + vbCrLf
        buf = buf + "20" + vbCrLf
        buf = buf + "NCHANGE START:" + vbCrLf
        buf = buf + "NCHANGE END:" + vbCrLf

        buf = buf + "RCHANGE START:" + vbCrLf
        buf = buf + "RCHANGE END:" + vbCrLf

        buf = buf + "PCHANGE START:" + vbCrLf
        buf = buf + "PCHANGE END:" + vbCrLf

        '***************************************************
    End Sub

End Module
End Namespace
