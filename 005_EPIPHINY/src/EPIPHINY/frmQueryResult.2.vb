Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

End Class
End Namespace
