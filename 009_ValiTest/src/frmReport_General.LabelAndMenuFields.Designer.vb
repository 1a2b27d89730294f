Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents btnAutoFill_Limits As System.Windows.Forms.Button
    Friend WithEvents txtLimitsStatus As System.Windows.Forms.TextBox
    Friend WithEvents txtLimitsComments As System.Windows.Forms.TextBox
    Friend WithEvents cmnuRemoveHiddenChars As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents txtCoordinatesName As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ctxShowMoreInfo_VVL As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuInfo_VVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditLibraryVVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_VVL_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupVVL_Library As System.Windows.Forms.MenuItem
    Friend WithEvents ctxLabel As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuEditFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSetUpRange As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_VVL_DB As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupVVL As System.Windows.Forms.MenuItem
    Friend WithEvents ctxDupsChecking As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PrimaryKeyCheckingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuSaveFieldMatchingTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenTempFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents RemoveAllDuplicatedRecordsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSaveAutoPilot As System.Windows.Forms.Button
#End Region

End Class
