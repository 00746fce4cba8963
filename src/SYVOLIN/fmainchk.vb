Namespace SYVOLIN
Public Class fmainchk
End Class
End Namespace
