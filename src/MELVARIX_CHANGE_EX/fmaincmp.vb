Namespace MELVARIX_CHANGE_EX
Public Class fmaincmp
End Class
End Namespace
