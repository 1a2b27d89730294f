Namespace EPIPHINY
Partial Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblAD3 As System.Windows.Forms.Label
    Friend WithEvents lblO4 As System.Windows.Forms.Label
    Friend WithEvents lblO3 As System.Windows.Forms.Label
    Friend WithEvents cboSortItem1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSortItem2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblAD2 As System.Windows.Forms.Label
    Friend WithEvents lblAD1 As System.Windows.Forms.Label
    Friend WithEvents lblO2 As System.Windows.Forms.Label
    Friend WithEvents lblO1 As System.Windows.Forms.Label
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents lblSequence As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkNullField3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagField3 As System.Windows.Forms.CheckBox
    Friend WithEvents cboFFFieldValue3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkFilterField3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagField2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblVVLItem As System.Windows.Forms.Label
    Friend WithEvents chkNullField2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterField2 As System.Windows.Forms.CheckBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents cboFFFieldName1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFFieldName3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFFieldValue2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFFieldName4 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFFieldValue4 As System.Windows.Forms.ComboBox
    Friend WithEvents chkFilterField4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagField4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNullField4 As System.Windows.Forms.CheckBox
    Friend WithEvents cboFFFieldName2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFFieldValue1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkFilterField1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagField1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNullField1 As System.Windows.Forms.CheckBox
    Friend WithEvents SplitContainer_OverAll As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents linkRefreshSelection As System.Windows.Forms.LinkLabel
    Friend WithEvents ctxSelectFFField As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuMField1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMField2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMField3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMField4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetAllFilters As System.Windows.Forms.MenuItem
    Friend WithEvents lnkSaveQuery As System.Windows.Forms.LinkLabel
    Friend WithEvents cmsShortcut As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuExportWholeColumnAsLocGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetConditions As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetSingleField As System.Windows.Forms.MenuItem
End Class
End Namespace
