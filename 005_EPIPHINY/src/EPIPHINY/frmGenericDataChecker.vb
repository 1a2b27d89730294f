' Declares the state, constructor, disposal and context-menu controls of a Windows Forms form that
' works against an OLE DB data source. The fields fall into groups: the current database path,
' table and key field; an OLE DB connection, data adapter, command builder and DataSet, with a
' DataTable for grid display; array lists of field names and value lists taken from the database
' and from a library; a fixed-size message buffer with its counters; and four lists of previous
' selections. The constructor builds the controls through InitializeComponent, and Dispose
' releases the component container before the base form.
Imports System.Data.OleDb
Imports EltaTix.clsEpiphinyDataset
Imports EltaTix.modRamCleaner
Imports EltaTix.modEpiphinyInitialisation
Imports EltaTix.modEpiphinyUtils
Imports EltaTix.modEpiphinyCommon
Imports EltaTix.clsRelate
Imports EltaTix.clsQuerySqlStatement
Imports System.Windows.Forms
Imports ValiTest.clsValiTestActions

Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

#Region "1.0 Var & Array & Object Define Area"
    'VVL vs vvl issues
    'DB vs db issues

#Region "1.1 Var General"
    'In Part One
    Private m_strCurrentWorkingOnDatabasePath As String
    Private m_strInputTableName As String
    Private m_strFieldAsPK As String
    Private m_strMemoToSave As String
    Private blnUserMadeChanges As Boolean
    Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset


    'In PartTwo
    Private m_CurrentQuery As New clsQuerySqlStatement
    ''' <summary>
    ''' The connection is declared without New, so it stays Nothing until assigned, while the
    ''' adapter, command builder and DataSet are created with the form.
    ''' </summary>
    Private cnnDbNew As OleDbConnection
    Private adpCurrentTableNew As New OleDbDataAdapter
    Private cmdbCurrentDbNew As New OleDbCommandBuilder
    Private dstShowResultNew As New DataSet
    ''' <summary>
    ''' Like the connection, this table reference starts as Nothing.
    ''' </summary>
    Private dtbShowResultNew As DataTable 'For datagrid

    Private blnChanged As Boolean
    Private blnStartReact As Boolean

    Private blnOpenVVLTemplateAsMetaTemplate As Boolean
    Private datTimeStampWhenDataFromDBChanged As DateTime


    '----------------------------------------

    Private aFiledNamesListFromDB As New ArrayList
    Private astrTargetFieldsName() As String
    Private aReservedField() As String 'ONE dimension for Training


    Private aVVLListFromDB As New ArrayList
    Private aVVLListFromLib As New ArrayList

    Private aFieldValueVVLFromDB As New ArrayList 'it contains UM + M + A 
    Private aFieldValueVVLFromLib As New ArrayList

    Private aFieldValueFilters As New ArrayList

    ''' <summary>
    ''' An upper bound of 49 gives 50 slots, index 0 through 49, so any index used to fill it must
    ''' stay in that range.
    ''' </summary>
    Private strAllMsgs(49) As String  '---20100531
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer



#End Region

#Region "1.2 Var &Obj New Added for ValiTest"
    Private objValiTestActions As New ValiTest.clsValiTestActions


#End Region

#Region "1.3 Var Others"
    ''' <summary>
    ''' The explicit zero matches the default value an Integer field would have anyway.
    ''' </summary>
    Private intTotalRecords_All As Integer = 0
    ''' <summary>
    ''' Dim at class level declares a Private field, the same access as the fields around it.
    ''' </summary>
    Dim intOrderNow As Integer

    Private aPreviousSelection1 As New ArrayList
    Private aPreviousSelection2 As New ArrayList
    Private aPreviousSelection3 As New ArrayList
    Private aPreviousSelection4 As New ArrayList

#End Region

#End Region

    ''' <summary>
    ''' Calls the designer's InitializeComponent to build the form's controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even when disposing the container throws.
        Try
            ' The container is released only on an explicit dispose, not from a finalizer pass,
            ' and only when it exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach event handlers to these menu items.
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
    ''' <summary>
    ''' This menu uses ContextMenuStrip and ToolStrip items, unlike the older ContextMenu and
    ''' MenuItem types declared above.
    ''' </summary>
    Friend WithEvents ctxCalculation As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuFieldName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuCalculate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SortASCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SortDESCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuExportSelectedRowsAsLocGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuExportSelectedRowsToShapefile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuExportWholeColumnToShapefile As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
