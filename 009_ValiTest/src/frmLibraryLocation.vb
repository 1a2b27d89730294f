' Declares a form's controls and the state it keeps between events. The constructor builds the
' controls through InitializeComponent, and Dispose releases the designer's component container.
' The fields after the region hold paths, change flags, two location lists, and a fixed message
' buffer with its counters. Option Compare Text makes =, <, > and Like string comparisons in this
' file case-insensitive. Option Strict On forces explicit conversions, including casts of items
' read from the ArrayLists.
Option Compare Text
Option Strict On
Option Explicit On 
Imports System.Data.OleDb
Partial Public Class frmLibraryLocation
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before any other setup here, because until it returns the
    ''' WithEvents control fields are still Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components are released only when disposing is True, which is the explicit Dispose
        ' path; on the finalizer path only the base cleanup runs.
        If disposing Then
            ' The container can be Nothing when the designer never created one, so it is checked
            ' before it is disposed.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs whichever way the flag is set.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these controls, and Friend exposes
    ''' them to the rest of the assembly.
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
    Public WithEvents btnDown As System.Windows.Forms.Button
    Public WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents lstWorkingOn As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLocationDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lstSource As System.Windows.Forms.ListBox
    Friend WithEvents txtNewName As System.Windows.Forms.TextBox
    Friend WithEvents treItemAlias As System.Windows.Forms.TreeView
    Public WithEvents btnSelectInverse As System.Windows.Forms.Button
    Public WithEvents btnSelectNone As System.Windows.Forms.Button
    Public WithEvents btnSelectAll As System.Windows.Forms.Button
    Public WithEvents btnCopyFromOthers As System.Windows.Forms.Button
    Friend WithEvents ctxLibrary As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
#End Region

    ''' <summary>
    ''' Both names share the As clause, so both are Strings.
    ''' </summary>
    Dim m_strExtLibPath, m_strXmlPath As String
    ''' <summary>
    ''' Despite its prefix, this is an Integer, so under Option Strict a String value must be
    ''' converted before it is assigned.
    ''' </summary>
    Dim m_strItemIndex As Integer
    Dim m_blnWorkingOnGroupChanged As Boolean
    Dim m_blnRequestRefresh As Boolean
    Dim m_blnItemDuringEditing As Boolean
    Dim m_blnWorkingOnItemChanged As Boolean
    ''' <summary>
    ''' Both lists are created with the form, so they are non-Nothing from construction onward, and
    ''' callers must cast the Object items they hold.
    ''' </summary>
    Public aLocationWorkingOn As New ArrayList
    Public aLocationSource As New ArrayList

    Dim blnStartSyn As Boolean
    ''' <summary>
    ''' The upper bound 49 gives 50 slots, indexed 0 through 49.
    ''' </summary>
    Dim strAllMsgs(49) As String
    Dim intErrMsgCount As Integer
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer

End Class
