Partial Class frmLibraryParameter
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabLib As System.Windows.Forms.TabPage
    Friend WithEvents tabValidation As System.Windows.Forms.TabPage
    Friend WithEvents treAliasCASV As System.Windows.Forms.TreeView
    Friend WithEvents txtNewNameV As System.Windows.Forms.TextBox
    Friend WithEvents txtCASV As System.Windows.Forms.TextBox
    Friend WithEvents treItemAliasV As System.Windows.Forms.TreeView
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFindMatch As System.Windows.Forms.MenuItem
    Friend WithEvents optShowUMP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowMP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowMP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowUMP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowALLP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents chkCompare_P As System.Windows.Forms.CheckBox
    Friend WithEvents cmnuExportToAccess As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveAsNewGroup As System.Windows.Forms.MenuItem
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents treItemAlias As System.Windows.Forms.TreeView
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel_bottom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_left As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_right As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
