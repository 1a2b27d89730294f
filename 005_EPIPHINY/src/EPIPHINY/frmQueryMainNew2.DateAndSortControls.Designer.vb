Namespace EPIPHINY
Partial Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    Friend WithEvents cboFFFieldName2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFFieldName1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkNullSource As System.Windows.Forms.CheckBox
    Friend WithEvents chkNullQualifier As System.Windows.Forms.CheckBox
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents lblVVLItem As System.Windows.Forms.Label
    Friend WithEvents lblFFNameCustom As System.Windows.Forms.Label
    Friend WithEvents lblFFNameSource As System.Windows.Forms.Label
    Friend WithEvents lblFFNameQualifier As System.Windows.Forms.Label
    Friend WithEvents lblFFNameModifier As System.Windows.Forms.Label
    Friend WithEvents btnMoreOptions As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel_Template As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_BasicTab As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnShortcutParameter As System.Windows.Forms.Button
    Friend WithEvents lblTemplateUI_Query As System.Windows.Forms.Label
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblSampleDateEnd As System.Windows.Forms.Label
    Friend WithEvents lblSampleDateSatrt As System.Windows.Forms.Label
    Friend WithEvents dtpEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnShortcutDate_Start As System.Windows.Forms.Button
    Friend WithEvents cboDay As System.Windows.Forms.ComboBox
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents cboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents txtStartDate As System.Windows.Forms.TextBox
    Friend WithEvents btnShortcutDate_End As System.Windows.Forms.Button
    Friend WithEvents cboDay2 As System.Windows.Forms.ComboBox
    Friend WithEvents txtEndDate As System.Windows.Forms.TextBox
    Friend WithEvents cboYear2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboMonth2 As System.Windows.Forms.ComboBox
    Friend WithEvents tabLimitDepth As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer_Options_UD As System.Windows.Forms.SplitContainer
    Friend WithEvents grpSortOrder As System.Windows.Forms.GroupBox
    Friend WithEvents cboSortItem1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboSortItem2 As System.Windows.Forms.ComboBox
    Friend WithEvents lblAD5 As System.Windows.Forms.Label
    Friend WithEvents lblAD4 As System.Windows.Forms.Label
    Friend WithEvents lblAD3 As System.Windows.Forms.Label
    Friend WithEvents lblAD2 As System.Windows.Forms.Label
    Friend WithEvents lblAD1 As System.Windows.Forms.Label
    Friend WithEvents lblO5 As System.Windows.Forms.Label
    Friend WithEvents lblO4 As System.Windows.Forms.Label
    Friend WithEvents lblO3 As System.Windows.Forms.Label
    Friend WithEvents lblO2 As System.Windows.Forms.Label
    Friend WithEvents lblO1 As System.Windows.Forms.Label
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents lblSequence As System.Windows.Forms.Label
    Friend WithEvents lblItem As System.Windows.Forms.Label
    Friend WithEvents lblS3 As System.Windows.Forms.Label
    Friend WithEvents lblS2 As System.Windows.Forms.Label
    Friend WithEvents lblS1 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer_MoreOptions_UD As System.Windows.Forms.SplitContainer
End Class
End Namespace
