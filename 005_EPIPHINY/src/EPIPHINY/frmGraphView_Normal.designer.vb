Namespace EPIPHINY
Partial Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip_ChartView As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider_ChartView As System.Windows.Forms.HelpProvider
    Friend WithEvents Pesgo1 As Gigasoft.ProEssentials.Pesgo

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnMax As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TabControl_OverAll As System.Windows.Forms.TabControl
    Friend WithEvents tabChart As System.Windows.Forms.TabPage
    Friend WithEvents lblAxis1 As System.Windows.Forms.Label
    Friend WithEvents lblAxis2 As System.Windows.Forms.Label
    Friend WithEvents lblAxis3 As System.Windows.Forms.Label
    Friend WithEvents lblAxis6 As System.Windows.Forms.Label
    Friend WithEvents lblAxis5 As System.Windows.Forms.Label
    Friend WithEvents lblAxis4 As System.Windows.Forms.Label
    Friend WithEvents lstSubset5 As System.Windows.Forms.ListBox
    Friend WithEvents lstSubset4 As System.Windows.Forms.ListBox
    Friend WithEvents lstSubset3 As System.Windows.Forms.ListBox
    Friend WithEvents lstSubset2 As System.Windows.Forms.ListBox
    Friend WithEvents lstSubset1 As System.Windows.Forms.ListBox
    Friend WithEvents cmnuSingleByParameter As System.Windows.Forms.MenuItem
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtYAxis As System.Windows.Forms.TextBox
    Friend WithEvents txtXAxis As System.Windows.Forms.TextBox
    Friend WithEvents txtSubTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtMainTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboLengendLocation As System.Windows.Forms.ComboBox
    Friend WithEvents txtLegendSubTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMultipleByParameter As System.Windows.Forms.MenuItem
    Friend WithEvents ctxAutoAssignByParameter As System.Windows.Forms.ContextMenu
    Friend WithEvents ctxAutoAssignByLocation As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuUp_L As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDown_L As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSCP1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSCPAll As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuUp_P As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDown_P As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClearAll_P As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuClearAll_L As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSCP2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSCP3 As System.Windows.Forms.MenuItem
End Class
End Namespace
