Namespace SYVOLIN
Public Class Fmain
End Class
End Namespace
