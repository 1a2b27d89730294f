Partial Public Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form

End Class
