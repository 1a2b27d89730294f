Namespace EPIPHINY
Partial Class frmQueryResult
    Inherits System.Windows.Forms.Form

    Friend WithEvents btnInverseL As System.Windows.Forms.Button
    Friend WithEvents btnNoneL As System.Windows.Forms.Button
    Friend WithEvents btnAllL As System.Windows.Forms.Button
    Friend WithEvents lnFilterL As System.Windows.Forms.LinkLabel
    Friend WithEvents chklstSampleDate As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnInverseD As System.Windows.Forms.Button
    Friend WithEvents btnNoneD As System.Windows.Forms.Button
    Friend WithEvents btnAllD As System.Windows.Forms.Button
    Friend WithEvents lnFilterD As System.Windows.Forms.LinkLabel
    Friend WithEvents tabFilter As System.Windows.Forms.TabPage
    Friend WithEvents chkFilterP As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterL As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterD As System.Windows.Forms.CheckBox
    Friend WithEvents lnkResetFilters As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkApplyAllFilters As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuExportToHTML As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReport As System.Windows.Forms.MenuItem
    Friend WithEvents btnGraph As System.Windows.Forms.Button
    Friend WithEvents cmnuExportToSO As System.Windows.Forms.MenuItem
    Friend WithEvents lnkAssignReportDate As System.Windows.Forms.LinkLabel
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeNewParameter As System.Windows.Forms.MenuItem
    Friend WithEvents txtTodo2 As System.Windows.Forms.TextBox
    Friend WithEvents txtTodo1 As System.Windows.Forms.TextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cmnuSummarize_P As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSummarize_D As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSummarize_L As System.Windows.Forms.MenuItem
    Friend WithEvents lnkOpenFilteredResultAsNewWindow As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkOpenSelectedAsNewWindow As System.Windows.Forms.LinkLabel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmnuSetSortOrder As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetSort As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFreezeSort As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents tabSort As System.Windows.Forms.TabPage
    Friend WithEvents lnkFreezeSort As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkClearAllSort As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkResetSort As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkSort5 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort5 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSort4 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort4 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSort3 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSort2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort2 As System.Windows.Forms.ComboBox
    Friend WithEvents chkSort1 As System.Windows.Forms.CheckBox
    Friend WithEvents cboSort1 As System.Windows.Forms.ComboBox
    Friend WithEvents lnkApplySort As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuExportToEI As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportJoinedFields As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGOptions As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGraphicResult As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuNumericResult As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOtherFieldY As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGrapgFieldOptionsY As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDataPointOptions As System.Windows.Forms.MenuItem

End Class
End Namespace
