' Declares a Windows Forms dialog's controls and its private editing state, and builds the dialog
' in its constructor. It has two list boxes with their own group combo boxes, move and selection
' buttons, tree views and text boxes on tab pages, context menus and a status bar. Three
' ArrayLists carry item data. Flag and counter fields hold the editing and message state that the
' event handlers share. The constructor runs the designer setup, and Dispose releases the
' designer's component container before the base form's resources.
Imports ADODB
Imports ADOX
Imports System.Web.HttpUtility

Namespace EPIPHINY
Partial Public Class frmGroupEditorParameter
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, where disposing is
        ' True, and only if the container was created; during finalization other managed objects
        ' may already be gone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes after the container is released and runs in every case, so the
        ' form's window handle and child controls are freed even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach through Handles clauses; the Public controls can also
    ''' be reached by code outside this assembly, while the Friend ones cannot.
    ''' </summary>
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpProvider_GroupEditor As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip_GroupEditor As System.Windows.Forms.ToolTip
    Public WithEvents lstWorkingOn As System.Windows.Forms.ListBox
    Friend WithEvents cboWorkingOnParameterGroup As System.Windows.Forms.ComboBox
    Public WithEvents btnAddNew As System.Windows.Forms.Button
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents grpWorkingOn As System.Windows.Forms.GroupBox
    Friend WithEvents grpSource As System.Windows.Forms.GroupBox
    Friend WithEvents cboOtherSourceGroup As System.Windows.Forms.ComboBox
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Public WithEvents lstSource As System.Windows.Forms.ListBox
    Public WithEvents btnUp As System.Windows.Forms.Button
    Public WithEvents btnDown As System.Windows.Forms.Button
    Public WithEvents btnSort As System.Windows.Forms.Button
    Public WithEvents btnSelectInverse As System.Windows.Forms.Button
    Public WithEvents btnSelectNone As System.Windows.Forms.Button
    Public WithEvents btnSelectAll As System.Windows.Forms.Button
    ''' <summary>
    ''' This set of three radio buttons and the set ending in _Lib below are two separate groups of
    ''' the same three choices.
    ''' </summary>
    Friend WithEvents optShowUMP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowMP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllP_DB As System.Windows.Forms.RadioButton
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chkCompare As System.Windows.Forms.CheckBox
    Friend WithEvents optShowUMP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowMP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllP_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabLib As System.Windows.Forms.TabPage
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents treAliasCAS As System.Windows.Forms.TreeView
    Friend WithEvents btnAddAliasCas As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNewName As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnAddAlias As System.Windows.Forms.Button
    Friend WithEvents txtCAS As System.Windows.Forms.TextBox
    Friend WithEvents treItemAlias As System.Windows.Forms.TreeView
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tabValidation As System.Windows.Forms.TabPage
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents treAliasCASV As System.Windows.Forms.TreeView
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtNewNameV As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtCASV As System.Windows.Forms.TextBox
    Friend WithEvents treItemAliasV As System.Windows.Forms.TreeView
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' This uses the older ContextMenu and MenuItem classes, not ContextMenuStrip, so its items
    ''' raise Click events on MenuItem.
    ''' </summary>
    Friend WithEvents ctxWorkingOnParameterItem As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuInsert As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFindMatch As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveAsNewGroup As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddToLib As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddAlias As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAIRename As System.Windows.Forms.MenuItem
    Friend WithEvents btnSaveGroupWorkingOn As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents cmnuExportToAccess As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteEntireList As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnuCopyToClipboard_P As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents TableLayoutPanel_bottom As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer

#Region "Window Form Event Implementation"
    ''' <summary>
    ''' These state fields start as Nothing, 0 or False and get values only from code that assigns
    ''' them.
    ''' </summary>
    Private m_SourceGroupName As String
    Private m_SourceGroupPath As String
    Private m_WorkingOnGroupName As String
    Private m_strTargetGroupPath As String
    Private m_blnWorkingOnGroupChanged As Boolean
    ''' <summary>
    ''' This field holds an Integer whatever its prefix suggests, so it starts at 0, not Nothing.
    ''' </summary>
    Private m_strItemIndex As Integer
    Private m_blnRequestRefresh As Boolean
    Private m_blnItemDuringEditing As Boolean
    Private m_blnWorkingOnItemChanged As Boolean


    ''' <summary>
    ''' The three lists are created with the form, so they are not Nothing unless other code
    ''' replaces them. As public untyped ArrayLists they take any Object, so readers must cast each
    ''' item.
    ''' </summary>
    Public aParameterGroupMeta As New ArrayList
    Public aParameterWorkingOn As New ArrayList
    Public aParameterSource As New ArrayList

    'create string array to save all the tree messages
    Private strAllMsgs(59) As String
    ''' <summary>
    ''' These message counters and the index start at 0, and the code that uses them must keep the
    ''' index within 0 to 59 to stay inside strAllMsgs.
    ''' </summary>
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer
    Private blnStartSyn As Boolean

    ''' <summary>
    ''' These delete options default to False until something sets them.
    ''' </summary>
    Private blnAskBeforeDelete_Group As Boolean
    Private blnAskBeforeDelete_Item As Boolean
    Private blnDeleteAsFile As Boolean
    Private blnDeleteOneList As Boolean
#End Region

    ''' <summary>
    ''' The control fields are declared without New, so they stay Nothing until they are assigned.
    ''' This call comes first so that setup is done before anything else touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
