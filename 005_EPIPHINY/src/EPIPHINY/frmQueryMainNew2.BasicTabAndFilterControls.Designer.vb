Namespace EPIPHINY
Partial Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    Friend WithEvents grpLocation As System.Windows.Forms.GroupBox
    Friend WithEvents btnShortcutLocation As System.Windows.Forms.Button
    Friend WithEvents optLocation As System.Windows.Forms.RadioButton
    Friend WithEvents optLocationGroup As System.Windows.Forms.RadioButton
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cboLocationGroup As System.Windows.Forms.ComboBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents grpParameter As System.Windows.Forms.GroupBox
    Friend WithEvents cboMedium As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents optParameterGroup As System.Windows.Forms.RadioButton
    Friend WithEvents optParameter As System.Windows.Forms.RadioButton
    Friend WithEvents cboParameter As System.Windows.Forms.ComboBox
    Friend WithEvents cboParameterGroup As System.Windows.Forms.ComboBox
    Friend WithEvents grpTime As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDateSelect As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel_DateTime As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl_Universe As System.Windows.Forms.TabControl
    Friend WithEvents tabBasic As System.Windows.Forms.TabPage
    Friend WithEvents tabSortFilter As System.Windows.Forms.TabPage
    Friend WithEvents btnSaveTemplate_Query As System.Windows.Forms.Button
    Friend WithEvents btnOpenTemplate_Query As System.Windows.Forms.Button
    Friend WithEvents cboQueryTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents btnSeeGraph As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnSeeResults As System.Windows.Forms.Button
    Friend WithEvents grpFilter As System.Windows.Forms.GroupBox
    Friend WithEvents cboFFFieldValue2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFFieldValue1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFValueCustomFlag As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFValueSource As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFValueQualifier As System.Windows.Forms.ComboBox
    Friend WithEvents cboFFValueModifier As System.Windows.Forms.ComboBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkFlagModifier As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagField2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagField1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagCustomFlag As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagSource As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlagQualifier As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterModifier As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterField2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterField1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterCustomFlag As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterSource As System.Windows.Forms.CheckBox
    Friend WithEvents chkFilterQualifier As System.Windows.Forms.CheckBox
    Friend WithEvents chkNullModifier As System.Windows.Forms.CheckBox
    Friend WithEvents chkNullField2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNullField1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkNullCustomFlag As System.Windows.Forms.CheckBox
End Class
End Namespace
