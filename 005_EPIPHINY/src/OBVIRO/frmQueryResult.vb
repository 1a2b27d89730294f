Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"
#End Region

End Class
End Namespace
