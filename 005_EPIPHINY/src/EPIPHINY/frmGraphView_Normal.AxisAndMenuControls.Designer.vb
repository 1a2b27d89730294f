Namespace EPIPHINY
Partial Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtOffsetValue As System.Windows.Forms.TextBox
    Friend WithEvents chkStyleSticky As System.Windows.Forms.CheckBox
    Friend WithEvents ctxMoreSubsetOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDrawLines As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSubchartName As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMultiplePlotMethod As System.Windows.Forms.MenuItem
    Friend WithEvents lnkDistributionMap As System.Windows.Forms.LinkLabel
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSubsetInfo_L As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSubsetInfo_P As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSubsetInfo_Medium As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowSubsetInfo_Unit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGeneralStatistics As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowMaxY As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowMinY As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowMeanY As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowStdDevY As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowTotalDP As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents cboAxis1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboAxis5 As System.Windows.Forms.ComboBox
    Friend WithEvents cboAxis4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboAxis3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboAxis2 As System.Windows.Forms.ComboBox
    Friend WithEvents lstSubset6 As System.Windows.Forms.ListBox
    Friend WithEvents cboAxis6 As System.Windows.Forms.ComboBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetAxes As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSubsetName As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLegendName As System.Windows.Forms.MenuItem
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOpenCurrentWorkingOnDB As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents lblDataPoint As System.Windows.Forms.Label
End Class
End Namespace
