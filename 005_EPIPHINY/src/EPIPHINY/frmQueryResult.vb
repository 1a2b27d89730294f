' Declares the designer-side half of a query result window: the Windows Forms controls it shows
' and the private state that the rest of the class reads and writes. The controls include a tab
' control with parameter, location, date and column tabs, status bar panels, and several context
' menus for export, graph and calculation actions. Field initializers create the query statement
' object, the dataset wrapper, the result statistics object, an empty DataSet and an OleDb adapter
' and command builder before the constructor body runs. Message logging uses a fixed 50-slot
' string array with three counters, and Dispose releases the designer's component container before
' handing off to the base form.
Imports System.Drawing.Design
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports EltaTix.clsAutoSizeColumn

Namespace EPIPHINY

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents, so a Handles clause elsewhere in the class binds to
    ''' whatever instance the field currently holds; reassigning a field moves its handlers to the
    ''' new control and leaves the old one unhooked.
    ''' </summary>
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' ctxMoreOptions and the MenuItem fields use the older ContextMenu model, whose MenuItem
    ''' entries can only be attached to a ContextMenu or to another MenuItem.
    ''' </summary>
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuMakeGroup As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeGroupParameter As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuMakeGroupLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuFileSelector As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmnuExportToXmlSchema As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToCSV As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToAccess As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToExcel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToXml As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToAT As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToWaterloo As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToTerrabase As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddMoreFormat As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowStatistics As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowParameters As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowLocations As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowTime As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuHighLightExs As System.Windows.Forms.MenuItem
    Friend WithEvents tabParameter As System.Windows.Forms.TabPage
    Friend WithEvents lnkSaveP As System.Windows.Forms.LinkLabel
    Friend WithEvents tabLocation As System.Windows.Forms.TabPage
    Friend WithEvents lnkSaveL As System.Windows.Forms.LinkLabel
    Friend WithEvents tabDate As System.Windows.Forms.TabPage
    Friend WithEvents tabColumns As System.Windows.Forms.TabPage
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents cmnuExportOptions As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportAllDataset As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportSelectionOnly As System.Windows.Forms.MenuItem
    Friend WithEvents lnkLoadP As System.Windows.Forms.LinkLabel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lnkCopyP As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCopyL As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadL As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCopyD As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadD As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmnuGraph As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' These five panels belong to StatusBar1 and are only displayed when the status bar's
    ''' ShowPanels is True; otherwise the status bar shows its own Text instead.
    ''' </summary>
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents optShowSelected As System.Windows.Forms.RadioButton
    Friend WithEvents optShowAll As System.Windows.Forms.RadioButton
    Friend WithEvents chklstFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnInverse As System.Windows.Forms.Button
    Friend WithEvents btnNone As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents chklstParameter As System.Windows.Forms.CheckedListBox
    Friend WithEvents lnFilterP As System.Windows.Forms.LinkLabel
    Friend WithEvents cmnuFilter As System.Windows.Forms.MenuItem
    Friend WithEvents btnReverseP As System.Windows.Forms.Button
    Friend WithEvents btnNoneP As System.Windows.Forms.Button
    Friend WithEvents btnAllP As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents chklstLocation As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmnuDPMax As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDPMin As System.Windows.Forms.MenuItem
    Friend WithEvents ctxPopupRecords As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuPopUpRecords As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRunQAQC As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuQuickDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRunSampleInterpolator As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGrapgFieldOptionsX As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleDate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOtherFieldX As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSidePanel As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuGrapgFieldOptionsLocation As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSampleLocation As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOtherFieldL As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents btnAI As Button
    ''' <summary>
    ''' ctxCalculation is the ToolStrip-based menu, so its entries must be ToolStrip items such as
    ''' cmnuFieldName, the separator and cmnuCalculate rather than MenuItem objects.
    ''' </summary>
    Friend WithEvents ctxCalculation As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuFieldName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuCalculate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTrendsAnalysis As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuExportToEQuIS As System.Windows.Forms.MenuItem
    Friend WithEvents TableLayoutPanel_All_UpAndDown As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Upper_LeftAndRight As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_SubPanelRight As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_SubPanelButtom As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab_Column As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab_P As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_tab_D As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab_L As TableLayoutPanel
    Friend WithEvents TableLayoutPanel_Tab_Filter As TableLayoutPanel
    Friend WithEvents TableLayoutPanelTab_Sort As TableLayoutPanel
    Friend WithEvents ctxStatusBar As ContextMenu
    Friend WithEvents cmnuOpenCurrentWorkingOnDB As MenuItem
    Friend WithEvents MenuItem28 As MenuItem
    Friend WithEvents cmnuCopyAllMsgToClipBoard As MenuItem
    Friend WithEvents cmnuOpenFolder As MenuItem
    Friend WithEvents lnkSearchParameterInLimits As LinkLabel
    Friend WithEvents lnkOpenLocationInTable As LinkLabel
    Friend WithEvents cmnuEditPopUpRecords As MenuItem
    Friend WithEvents cmnuExportToShapeFile As MenuItem

    ''' <summary>
    ''' Dim at class level is Private in Visual Basic; this flag starts True, unlike the other
    ''' Boolean fields here, which default to False.
    ''' </summary>
    Dim blnSortColumn As Boolean = True

    Private m_blnShowPanel As Boolean
    ''' <summary>
    ''' Created by the field initializer, which runs after the base Form constructor and before the
    ''' rest of the constructor body, so each form instance owns its own query statement object from
    ''' the start.
    ''' </summary>
    Private m_CurrentQuery As New clsQuerySqlStatement
    Private m_strFilterAll As String
    Private m_TragetParameterGroupPath As String
    Private m_TragetLocationGroupPath As String
    ''' <summary>
    ''' These default to Date.MinValue until assigned, and they are separate fields from datStart
    ''' and datEnd further down, so a write to one pair is not seen through the other.
    ''' </summary>
    Private m_datStart As Date
    Private m_datEnd As Date
    Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset
    ''' <summary>
    ''' Public field initialized to a new clsResultStatistics for each form, so it is not Nothing
    ''' unless outside code assigns Nothing to it.
    ''' </summary>
    Public MyLocalDataTable As New clsResultStatistics

    'Returned result information
    '12/9/06
    Private strConnection_localPublic As String
    Private dstShowResult As New DataSet
    ''' <summary>
    ''' Public and left Nothing until a table is assigned, so code that reads it before then gets
    ''' Nothing rather than an empty table.
    ''' </summary>
    Public dtbResult As DataTable
    ''' <summary>
    ''' Both start unconfigured; an OleDbCommandBuilder only generates insert, update and delete
    ''' commands after its DataAdapter is set to an adapter whose SelectCommand returns key or
    ''' unique column information.
    ''' </summary>
    Private adpCurrentQueryResult As New OleDb.OleDbDataAdapter
    Private cmdbCurrentDb As New OleDb.OleDbCommandBuilder
    ''for t a k e    s q l    s t a t     f i e l d    l i s t  from template as tex
    Public aFieldListReadFromTemplateAsTFDs As New ArrayList
    Public intTotalFinalRecordsReturned As Integer
    Public intTotalRows As Integer  'IMPORTANT: this is supplied to excel which includes the "column head records", but the returned dataset does not return that, so intTotalRows <> intTotalFinalRecordsReturned + 1
    Public intTotalColumns As Integer
    'variables for showing all ongoing msgs in status bar, all exceptions caught and msgs from butons, ...
    Private strAllMsgs(49) As String
    ''' <summary>
    ''' strAllMsgs above is declared with upper bound 49, which gives 50 slots indexed 0 to 49;
    ''' these counters start at 0, and any index of 50 or more used against that array raises
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    ''' <summary>
    ''' All four flags start False until code sets them.
    ''' </summary>
    Private blnStartReact As Boolean
    Private blnTabVistiedP As Boolean
    Private blnTabVistiedL As Boolean
    Private blnTabVistiedD As Boolean
    Private datStart As Date
    Private datEnd As Date
    'set global variable in main to help to keep the width of panel
    Dim slgPanelWidth As Single = 0

    ''' <summary>
    ''' Visual Basic runs the field initializers above before this body, so the query, dataset and
    ''' message state already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is checked because it can be Nothing, and it is disposed only when disposing
        ' is True, meaning the call came from Dispose rather than a finalizer, where other managed
        ' objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths, so the base Form releases its window handle and child controls
        ' whether or not disposing is True.
        MyBase.Dispose(disposing)
    End Sub
End Class
End Namespace
