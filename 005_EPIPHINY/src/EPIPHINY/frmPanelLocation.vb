Imports System.Windows.Forms
Imports System
Imports System.io
Imports System.ADODB
Imports ADOX
Imports System.Data.SqlClient
Imports System.Collections
Imports System.IO.Directory
Imports EPI = EPIPHINY.Globals
Imports EPIPHINY

Namespace EPIPHINY
Partial Public Class frmPanelLocation
    Inherits EPIPHINY.SYS_frmPanelWithTreeView

    ''' <summary>
    ''' Every WithEvents field below is Nothing, and its Handles clauses are not attached, until
    ''' InitializeComponent assigns it. Nothing in the form may use a control before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call. Managed objects like components must
        ' not be touched when called from the finalizer.
        If disposing Then
            ' components stays Nothing when the designer added no components, so this check
            ' prevents a NullReferenceException on close.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' This must run last, after components, so the base panel releases its controls and window
        ' handle once everything owned here is gone.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches the handlers
    ''' from the old control and attaches them to the new one.
    ''' </summary>
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents imglst_Node As System.Windows.Forms.ImageList
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ctxLocation As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAdd As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddAsNew As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddAsOld As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveGroupUp As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMoveGroupDown As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetDefault As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetLibrary As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPath As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReset As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSingleItem As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuEditLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeleteLocation As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAlias As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSearch As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuReset_Item As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddNew As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFullPathMeta As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLoadFromXML As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuLocationNew As System.Windows.Forms.MenuItem
    Friend WithEvents ctxLocationMeta As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem

    ''' <summary>
    ''' These ArrayLists are untyped, so every item comes back as Object and needs a cast when read.
    ''' </summary>
    Dim aGroupListMeta As New ArrayList            'for assigning handle "MAIN" to the treeview and relate the nodes ordered by ref __form_meta
    Dim aAllLocationGroupList As New ArrayList  'for assigning handle "MEMO" to the treeview and relate the nodes not really orderde by reference, but just all groups in the DB
    Dim aClipBoardWindows As New ArrayList    'for copy&paste function
    Dim aDatasetsCollection As New ArrayList

    ''' <summary>
    ''' Both flags default to False until something assigns them.
    ''' </summary>
    Dim blnAskBeforeDelete_Group As Boolean
    Dim blnAskBeforeDelete_Item As Boolean

    Dim blnDeleteAsFile As Boolean      'deletes not only the record from __forms but also the table
    Dim blnDeleteOneList As Boolean      'deletes only one record except all references in other lists
    Dim blnDeleteFromDataset As Boolean   'the new case:  delete one record from the Dataset to clean the screen
    'some Status checks
    'this is because of better speed. last selected groupname is stored to reduce DB-calls but we will have to reset it!!!
    Dim m_SelectedGroupPath As String

End Class
End Namespace
