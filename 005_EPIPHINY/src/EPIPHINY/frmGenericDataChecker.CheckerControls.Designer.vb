Namespace EPIPHINY
Partial Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

#Region " windows Controls "
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabDataChecker As System.Windows.Forms.TabPage
    Friend WithEvents Panel_DC_Right As System.Windows.Forms.Panel
    Friend WithEvents cboFilters As System.Windows.Forms.ComboBox
    Friend WithEvents txtSelectedValueTo As System.Windows.Forms.TextBox
    Friend WithEvents lblFilterCombox As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents btnRenameFieldValue As System.Windows.Forms.Button
    Friend WithEvents cboSelectedFieldFromDB2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblDataCheckerRenaming As System.Windows.Forms.Label
    Friend WithEvents lblSelectedValueFrom As System.Windows.Forms.Label
    Friend WithEvents lblUpdateFieldCombox As System.Windows.Forms.Label
    Friend WithEvents btnAssignFieldValue As System.Windows.Forms.Button
    Friend WithEvents txtAssignValue As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents Panel25 As System.Windows.Forms.Panel
    Friend WithEvents grpVVL As System.Windows.Forms.GroupBox
    Friend WithEvents cboFieldNameFromLib As System.Windows.Forms.ComboBox
    Friend WithEvents optShowUM_VVL As System.Windows.Forms.RadioButton
    Friend WithEvents optShowM_VVL As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAll_VVL As System.Windows.Forms.RadioButton
    Friend WithEvents lstFieldValueFromVVLLib As System.Windows.Forms.ListBox
    Friend WithEvents Splitter12 As System.Windows.Forms.Splitter
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents grpField As System.Windows.Forms.GroupBox
    Friend WithEvents optShowUM_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowM_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAll_DB As System.Windows.Forms.RadioButton
    Friend WithEvents lstAllValuesFromDB As System.Windows.Forms.ListBox
    Friend WithEvents cboSelectedFieldFromDB As System.Windows.Forms.ComboBox
    Friend WithEvents Panel23 As System.Windows.Forms.Panel
    Friend WithEvents lblVVLTemplatePath As System.Windows.Forms.Label
    Friend WithEvents btnOpenVVLTemplateFile As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ctxShowMoreActions_Filters As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDeleteFilter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetFilters As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowRecords_Filters As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteRecords_Filter As System.Windows.Forms.MenuItem
    Friend WithEvents ctxShowMoreActions_DBField As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDeleteFieldValueFromDB As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmunShowRecordsVVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTruncate_Field As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveHiddenChars As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddAsNewFilter As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents tabQuery As System.Windows.Forms.TabPage
    Friend WithEvents cboSortItem3 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSortItem4 As System.Windows.Forms.ComboBox
    Friend WithEvents lblAD4 As System.Windows.Forms.Label
#End Region
End Class
End Namespace
