Partial Class frmReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents Panel_P_Top As System.Windows.Forms.Panel
    Friend WithEvents btnQuickFixLevel1 As System.Windows.Forms.Button

End Class
