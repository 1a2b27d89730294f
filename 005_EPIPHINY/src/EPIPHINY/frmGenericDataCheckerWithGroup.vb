' Designer-generated half of a Windows Forms class, declaring the menus, list boxes, labels, radio
' buttons and tab layout as WithEvents fields so event handlers can attach to them through Handles
' clauses. It also holds the form's working state: database path, table and key field names,
' ADO.NET connection objects, ArrayLists of values and filters, and a fixed message buffer. The
' constructor must run InitializeComponent before any control field is touched, since each stays
' Nothing until then. Dispose releases the designer's component container and then always defers
' to the base Form.
#Region " Imports Statement "

#End Region

#Region " Option Statements "

#End Region
Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new instance to one moves any Handles-bound
    ''' handlers to that instance. The form mixes the older ContextMenu and MenuItem types with
    ''' ContextMenuStrip and ToolStripMenuItem.
    ''' </summary>
    Friend WithEvents ctxShowMoreInfo_VVL As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuInfo_VVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditLibraryVVL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_VVL_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupVVL_Library As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetUpRange As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyToClipboard_VVL_DB As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupVVL As System.Windows.Forms.MenuItem
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuOpenFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents ctxCalculation As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuFieldName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuCalculate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortASCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortDESCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuExportSelectedRowsAsLocGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstTableRecords As System.Windows.Forms.ListBox
    Friend WithEvents lstGroupItems As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optShowUM_DB1 As System.Windows.Forms.RadioButton
    Friend WithEvents optShowM_DB1 As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAll_DB1 As System.Windows.Forms.RadioButton
    Friend WithEvents optShowUM_Group As System.Windows.Forms.RadioButton
    Friend WithEvents optShowM_Group As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAll_Group As System.Windows.Forms.RadioButton
    Friend WithEvents ctxShowMoreInfo_Group As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuCopyToClipboard_Group As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupVVL_Group As System.Windows.Forms.MenuItem
    Friend WithEvents ctxShowMoreInfo_DB As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuCopyToClipboard_DB1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveGroupVVL_DB1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFilterNow As System.Windows.Forms.MenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuExportWholeColumnToShapefile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuExportSelectedRowsToShapefile As System.Windows.Forms.ToolStripMenuItem

#Region " Declararion OF Member Variables "

    ''' <summary>
    ''' These three strings start as Nothing, not empty, until something assigns them.
    ''' </summary>
    Private m_strCurrentWorkingOnDatabasePath As String 'Hold the path to the data file
    Private m_strInputTableName As String 'Holding the name of the record set where records are stored for Data Checking
    Private m_strFieldAsPK As String 'Hold the field name as the Unique identifier in the table.
    Private m_strMemoToSave As String
    Private blnUserMadeChanges As Boolean
    ''' <summary>
    ''' Fields with As New are created while the instance is built, before the constructor body
    ''' runs, so they exist before InitializeComponent is called.
    ''' </summary>
    Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset
    Private m_CurrentQuery As New clsQuerySqlStatement
    Private aUserGroupSelectionAsVVL As New ArrayList
    Private aRecordsInTableAsVVL As New ArrayList

    ''' <summary>
    ''' Unlike the adapter, command builder and DataSet below, the connection is not created here
    ''' and stays Nothing until assigned.
    ''' </summary>
    Private cnnDbNew As OleDb.OleDbConnection
    Private adpCurrentTableNew As New OleDb.OleDbDataAdapter
    Private cmdbCurrentDbNew As New OleDb.OleDbCommandBuilder
    Private dstShowResultNew As New DataSet
    ''' <summary>
    ''' The DataTable is only declared, so it is Nothing until one is assigned, even though the
    ''' DataSet beside it already exists.
    ''' </summary>
    Private dtbShowResultNew As DataTable
    Private blnChanged As Boolean
    Private blnStartReact As Boolean
    Private blnOpenVVLTemplateAsMetaTemplate As Boolean

    'Objects 
    Private datTimeStampWhenDataFromDBChanged As Date
    Private aFiledNamesListFromDB As New ArrayList
    ''' <summary>
    ''' Arrays declared without bounds are Nothing until a ReDim or an assignment gives them
    ''' elements.
    ''' </summary>
    Private astrTargetFieldsName() As String
    Private aReservedField() As String
    Private aVVLListFromDB As New ArrayList
    Private aVVLListFromLib As New ArrayList
    Private aFieldValueVVLFromDB As New ArrayList
    Private aFieldValueVVLFromLib As New ArrayList
    Private aFieldValueFilters As New ArrayList

    ''' <summary>
    ''' A bound of 49 in Visual Basic gives 50 slots, indices 0 through 49, so index 50 would throw
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private strAllMsgs(49) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer
    Private objValiTestActions As New ValiTest.clsValiTestActions

    ''' <summary>
    ''' Setting 0 explicitly matches the default value an Int32 field would get anyway.
    ''' </summary>
    Private intTotalRecords_All As Int32 = 0
    Private intOrderNow As Integer

    'SelectionFromQueryTab - Record ID after Pre-Filter
    Private aPreviousSelection1 As New ArrayList
    ''' <summary>
    ''' Like the first selection list, each of these is created empty with the instance.
    ''' </summary>
    Private aPreviousSelection2 As New ArrayList
    Private aPreviousSelection3 As New ArrayList
    Private aPreviousSelection4 As New ArrayList

#End Region

    ''' <summary>
    ''' Builds every designer control and wires the WithEvents handlers; code that reads a control
    ''' field must run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' A false disposing flag means the call comes from finalization, so managed objects
            ' are left alone; components is Nothing when nothing was placed in the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base Form then releases its own window handle and child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
