Namespace EPIPHINY
Partial Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    Friend WithEvents grpLimits As System.Windows.Forms.GroupBox
    Friend WithEvents chkLimitsWeight As System.Windows.Forms.CheckBox
    Friend WithEvents cboLimitsMedium As System.Windows.Forms.ComboBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtLimitsWeight As System.Windows.Forms.TextBox
    Friend WithEvents cboLimitsName As System.Windows.Forms.ComboBox
    Friend WithEvents optLimitsPotential As System.Windows.Forms.RadioButton
    Friend WithEvents optLimitsActual As System.Windows.Forms.RadioButton
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents grpOthers As System.Windows.Forms.GroupBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtSetNumMin As System.Windows.Forms.TextBox
    Friend WithEvents txtSetNumMax As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtSetGrapMax As System.Windows.Forms.TextBox
    Friend WithEvents txtSetGrapMin As System.Windows.Forms.TextBox
    Friend WithEvents grpDepth As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDepthBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtDepthTop As System.Windows.Forms.TextBox
    Friend WithEvents optDepthPartial As System.Windows.Forms.RadioButton
    Friend WithEvents optDepthWhole As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents HelpProvider_Query As System.Windows.Forms.HelpProvider
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip_frmQ As System.Windows.Forms.ToolTip
    Friend WithEvents ctxShowMoreSiteInfo As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAlias As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDateRange_byL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLocationDescription As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCoordinates As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSearchWeb As System.Windows.Forms.MenuItem
    Friend WithEvents ctxGroupOptions_Location As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuCreateNewGroupOfLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteSelectedGroup_Location As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditGroup_Location As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSelectFromGroupPartially_Location As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPath_L As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowFullPath_L As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewGroup_Location As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFilterLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShortcutManageLocation As System.Windows.Forms.MenuItem
    Private WithEvents ctxGroupOptions_Parameter As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuCreateNewGroupOfParameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteSelectedGroup_Parameter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditGroup_Parameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSelectFromGroupPartially_Parameter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPath As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuParameterGroupPath As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuViewGroup_Parameter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFilterParameter As System.Windows.Forms.MenuItem

End Class
End Namespace
