Namespace EPIPHINY
Partial Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAD3 As Label
    Friend WithEvents lblO4 As Label
    Friend WithEvents lblO3 As Label
    Friend WithEvents cboSortItem1 As ComboBox
    Friend WithEvents cboSortItem2 As ComboBox
    Friend WithEvents lblAD2 As Label
    Friend WithEvents lblAD1 As Label
    Friend WithEvents lblO2 As Label
    Friend WithEvents lblO1 As Label
    Friend WithEvents lblOrder As Label
    Friend WithEvents lblSequence As Label
    Friend WithEvents lblItem As Label
    Friend WithEvents TableLayoutPanel7 As TableLayoutPanel
    Friend WithEvents chkNullField3 As CheckBox
    Friend WithEvents chkFlagField3 As CheckBox
    Friend WithEvents cboFFFieldValue3 As ComboBox
    Friend WithEvents chkFilterField3 As CheckBox
    Friend WithEvents chkFlagField2 As CheckBox
    Friend WithEvents lblVVLItem As Label
    Friend WithEvents chkNullField2 As CheckBox
    Friend WithEvents chkFilterField2 As CheckBox
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents cboFFFieldName1 As ComboBox
    Friend WithEvents cboFFFieldName3 As ComboBox
    Friend WithEvents cboFFFieldValue2 As ComboBox
    Friend WithEvents cboFFFieldName4 As ComboBox
    Friend WithEvents cboFFFieldValue4 As ComboBox
    Friend WithEvents chkFilterField4 As CheckBox
    Friend WithEvents chkFlagField4 As CheckBox
    Friend WithEvents chkNullField4 As CheckBox
    Friend WithEvents cboFFFieldName2 As ComboBox
    Friend WithEvents cboFFFieldValue1 As ComboBox
    Friend WithEvents chkFilterField1 As CheckBox
    Friend WithEvents chkFlagField1 As CheckBox
    Friend WithEvents chkNullField1 As CheckBox
    Friend WithEvents SplitContainer_OverAll As SplitContainer
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents linkRefreshSelection As System.Windows.Forms.LinkLabel
    Friend WithEvents ctxSelectFFField As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuMField1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMField2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMField3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMField4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetAllFilters As System.Windows.Forms.MenuItem
    Friend WithEvents lnkSaveQuery As System.Windows.Forms.LinkLabel
    Friend WithEvents cmsShortcut As ContextMenuStrip
    Friend WithEvents cmnuExportWholeColumnAsLocGroup As ToolStripMenuItem
    Friend WithEvents MenuItem2 As MenuItem
    Friend WithEvents cmnuSetConditions As MenuItem
    Friend WithEvents cmnuResetSingleField As MenuItem
End Class
End Namespace
