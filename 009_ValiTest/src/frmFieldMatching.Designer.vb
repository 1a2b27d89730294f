Partial Class frmFieldMatching
    Inherits System.Windows.Forms.Form


    Friend WithEvents txt06 As System.Windows.Forms.TextBox
    Friend WithEvents txt07 As System.Windows.Forms.TextBox
    Friend WithEvents txt08 As System.Windows.Forms.TextBox
    Friend WithEvents txt09 As System.Windows.Forms.TextBox
    Friend WithEvents txt10 As System.Windows.Forms.TextBox
    Friend WithEvents txt11 As System.Windows.Forms.TextBox
    Friend WithEvents txt12 As System.Windows.Forms.TextBox
    Friend WithEvents txt13 As System.Windows.Forms.TextBox
    Friend WithEvents txt14 As System.Windows.Forms.TextBox
    Friend WithEvents txt15 As System.Windows.Forms.TextBox
    Friend WithEvents txt16 As System.Windows.Forms.TextBox
    Friend WithEvents txt17 As System.Windows.Forms.TextBox
    Friend WithEvents txt18 As System.Windows.Forms.TextBox
    Friend WithEvents txt19 As System.Windows.Forms.TextBox
    Friend WithEvents txt20 As System.Windows.Forms.TextBox
    Friend WithEvents lstFieldsFromInput As System.Windows.Forms.ListBox
    Friend WithEvents lstHide As System.Windows.Forms.ListBox
    Friend WithEvents chkKeepTheRest As System.Windows.Forms.CheckBox
    Friend WithEvents pnlLabel As System.Windows.Forms.Panel
    Friend WithEvents grpOutPut As System.Windows.Forms.GroupBox
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Public WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnAI As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnAutoFill As System.Windows.Forms.Button
    Friend WithEvents lbl20 As System.Windows.Forms.Label
    Friend WithEvents cmnuOpenOutputTable As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPreCheckAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuNumericValueHandling As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDateTimeValueHandling As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuNumericValueRounding As System.Windows.Forms.MenuItem
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOpenTempFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenSourceFolder As System.Windows.Forms.MenuItem
End Class
