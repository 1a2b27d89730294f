Option Explicit On
Option Strict On
Namespace EPIPHINY
Partial Public Class frmGroupEditorLocation
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls. Assigning a different control to a
    ''' field moves its handlers to the new instance.
    ''' </summary>
    Public WithEvents btnOK As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents HelpProvider_GroupEditor As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTiL_GroupEditor As System.Windows.Forms.ToolTip
    Public WithEvents lstWorkingOn As System.Windows.Forms.ListBox
    Friend WithEvents cboWorkingOnLocationGroup As System.Windows.Forms.ComboBox
    Public WithEvents btnAddNew As System.Windows.Forms.Button
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents cboOtherSourceGroup As System.Windows.Forms.ComboBox
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Public WithEvents lstSource As System.Windows.Forms.ListBox
    Public WithEvents btnSort As System.Windows.Forms.Button
    Public WithEvents btnDown As System.Windows.Forms.Button
    Public WithEvents btnUp As System.Windows.Forms.Button
    Public WithEvents btnSelectInverse As System.Windows.Forms.Button
    Public WithEvents btnSelectNone As System.Windows.Forms.Button
    Public WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents optShowUML_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowML_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllL_DB As System.Windows.Forms.RadioButton
    Friend WithEvents optShowUML_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowML_Lib As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAllL_Lib As System.Windows.Forms.RadioButton

    ' Form level variables
    Dim m_SourceGroupName As String  ' the name of the source group selected
    Dim m_SourceGroupPath As String
    Dim m_WorkingOnGroupName As String ' the name of the group we are working on
    Dim m_strTargetGroupPath As String ' The full path+file name for the group we are working on.
    Dim m_blnWorkingOnGroupChanged As Boolean  ' the user edited this group
    Dim m_strItemIndex As Integer  ' The length of the item array
    ''' <summary>
    ''' These Boolean fields start as False until they are assigned, so each flag is off when the
    ''' form is created.
    ''' </summary>
    Dim m_blnRequestRefresh As Boolean
    Dim m_blnItemDuringEditing As Boolean
    Dim m_blnWorkingOnItemChanged As Boolean
    ''' <summary>
    ''' Because it starts as False, no confirmation is requested before a group delete until this is
    ''' set to True.
    ''' </summary>
    Dim blnAskBeforeDelete_Group As Boolean ' for a selected group in the working list
    ''' <summary>
    ''' Because it starts as False, no confirmation is requested before an item delete until this is
    ''' set to True.
    ''' </summary>
    Dim blnAskBeforeDelete_Item As Boolean 'for a selected item in the entire list
    Dim blnDeleteAsFile As Boolean
    Dim blnDeleteOneList As Boolean

    ''' <summary>
    ''' These lists are created along with the form, so they are not Nothing unless something
    ''' reassigns them. Being Public, other code can replace them. ArrayList holds Object, so under
    ''' Option Strict On every item read back must be cast to its real type.
    ''' </summary>
    Public aLocationGroupMeta As New ArrayList
    Public aLocationSource As New ArrayList
    Public aLocationWorkingOn As New ArrayList

    ' Message line  - the number of relational messages
    Dim strAllMsgs(19) As String
    ''' <summary>
    ''' strAllMsgs is declared with upper bound 19, which gives 20 slots indexed 0 to 19. Any count
    ''' or index used to reach into it must stay within that range, or an IndexOutOfRangeException
    ''' is thrown.
    ''' </summary>
    Dim intErrMsgCount As Integer
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer

    ' New Status Bar
    Dim blnStartSyn As Boolean

    ''' <summary>
    ''' InitializeComponent creates and lays out every control declared above. Any code that touches
    ''' a control must run after this call, or it meets fields that are still Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose. On the finalizer path
        ' (disposing False), other managed objects may already be gone, so they are left alone.
        If disposing Then
            ' components stays Nothing when the designer added no component that needs it, so it
            ' must be checked before calling Dispose.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths so that its own window and resources are
        ' released.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
