Partial Class frmJoinUpdate
    Inherits System.Windows.Forms.Form

End Class
