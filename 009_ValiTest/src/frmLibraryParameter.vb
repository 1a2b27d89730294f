' Declares a Windows form's menu, status bar, list, tree and button controls and the fields that
' hold its working state. The constructor runs InitializeComponent so the control fields are
' assigned before use, and Dispose releases the component container on an explicit dispose. The
' private fields hold two parameter lists, several flags and a fixed-size message buffer with its
' counters, all shared by the form's members.
Imports System.Data.SqlClient
Imports VB = Microsoft.VisualBasic
Imports ValiTest.Validation
Imports Epiphany.Shared
Imports Microsoft.VisualBasic.FileIO
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.OleDb

Partial Public Class frmLibraryParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because until it does the WithEvents control fields are
    ''' Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call; on the finalizer path, managed
        ' objects such as the component container are left alone.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods attach through Handles clauses, and assigning a different
    ''' control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents mnuLibrary As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReadFromTable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReadFromLibrary As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportToTable As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Public rather than Friend, so these buttons can be reached from outside the assembly.
    ''' </summary>
    Public WithEvents btnDown As System.Windows.Forms.Button
    Public WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents lstWorkingOn As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCAS As System.Windows.Forms.TextBox
    Friend WithEvents btnSort As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstSource As System.Windows.Forms.ListBox
    Friend WithEvents btnAddAliasCas As System.Windows.Forms.Button
    Friend WithEvents btnAddAlias As System.Windows.Forms.Button
    Friend WithEvents txtNewName As System.Windows.Forms.TextBox
    Friend WithEvents treAliasCAS As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Public WithEvents btnSelectInverse As System.Windows.Forms.Button
    Public WithEvents btnSelectNone As System.Windows.Forms.Button
    Public WithEvents btnSelectAll As System.Windows.Forms.Button
    Public WithEvents btnCopyFromOthers As System.Windows.Forms.Button
    Friend WithEvents ctxLibrary As System.Windows.Forms.ContextMenu

    Dim m_strXmlPath As String
    ''' <summary>
    ''' Starts at -1, below any zero-based list index, while the Boolean flags below start as False.
    ''' </summary>
    Dim m_strItemIndex As Integer = -1
    Dim m_strExtLibPath As String
    Dim m_blnWorkingOnGroupChanged As Boolean
    Dim m_blnRequestRefresh As Boolean
    Dim m_blnItemDuringEditing As Boolean
    Dim m_blnWorkingOnItemChanged As Boolean

    ''' <summary>
    ''' Both lists are created with the form, so they exist and are empty before any member reads
    ''' them.
    ''' </summary>
    Private aParameterWorkingOn As New ArrayList
    Private aParameterSource As New ArrayList

    Private blnStartSyn As Boolean

    ''' <summary>
    ''' An upper bound of 49 gives 50 slots, indices 0 through 49.
    ''' </summary>
    Private strAllMsgs(49) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

End Class
