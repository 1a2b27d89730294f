' Declares a Windows Forms preview form: its designer controls, a constructor that builds them, a
' Dispose override, and the private state its code works from. That state is OleDb connection
' objects, SQL text, per-source row and column counts, field-name arrays, DataTables and colour
' flags. With Option Strict Off, implicit narrowing conversions and late-bound calls compile in
' this file.
Option Strict Off
Imports Microsoft.Office.Interop
Imports System.String
Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' VB runs the field initializers below, including the New DataTables and the "{RRSR}" string,
    ''' right after MyBase.New and before InitializeComponent.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is False on the finalizer path, where other managed objects must not
        ' be touched, so only an explicit Dispose releases the component container.
        If disposing Then
            ' The container stays Nothing when no component needed one, so this check stops a
            ' NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs on both paths, so the form's own window resources are always
        ' released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls, and assigning a new instance to a
    ''' field moves those handlers onto it.
    ''' </summary>
    Friend WithEvents DataGridShowAll As System.Windows.Forms.DataGrid
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents btnSaveAutoPilot As System.Windows.Forms.Button
    Friend WithEvents chkRepeat As System.Windows.Forms.CheckBox
    Friend WithEvents txtRightOffsetValue As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents txtLeftOffsetValue As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblCondition1 As System.Windows.Forms.Label
    Friend WithEvents lblCondition2 As System.Windows.Forms.Label
    Friend WithEvents lblCondition3 As System.Windows.Forms.Label
    Friend WithEvents lblStandard As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabData As System.Windows.Forms.TabPage
    Friend WithEvents tabCount As System.Windows.Forms.TabPage
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents DataGridCount As System.Windows.Forms.DataGrid
    Friend WithEvents chkOpenExcelAtTheEnd As System.Windows.Forms.CheckBox
    Friend WithEvents chkMutipleColumns As System.Windows.Forms.CheckBox
    Friend WithEvents lblCondition4 As System.Windows.Forms.Label
    Friend WithEvents lblCondition6 As System.Windows.Forms.Label
    Friend WithEvents lblCondition5 As System.Windows.Forms.Label
    Friend WithEvents lblLog As System.Windows.Forms.Label
#End Region

    ''' <summary>
    ''' Like every field here without an initializer, these start at 0, False or Nothing until code
    ''' assigns them.
    ''' </summary>
    Private m_intTotalOtherPivot As Integer
    Private m_blnApplyCondition As Boolean
    Private m_strConditionField As String
    Private m_blnUsingFirstReturn As Boolean
    Private m_strSQL_Row As String
    Private m_strSQL_Column As String
    Private m_strSQL_Data As String
    Private m_strSQL_DataCount As String
    Private m_strSQL_OtherData As String
    Private m_strSQL_Condition As String
    Private m_strNextAction As String
    Private m_intLeftOffset As Integer
    Private m_intRightOffset As Integer
    Private m_blnMultipleExcelWorksheets As Boolean

    ''' <summary>
    ''' The connection is not created with New, so it stays Nothing until assigned; the command and
    ''' adapter exist as soon as the form does.
    ''' </summary>
    Private cnnCurrentDb As System.Data.OleDb.OleDbConnection
    Private cmdCurrentDb As New System.Data.OleDb.OleDbCommand
    Private adpCurrentDb As New System.Data.OleDb.OleDbDataAdapter

    ''' <summary>
    ''' These counts start at 0, so any loop bounded by them does nothing until they are set.
    ''' </summary>
    Private intRowData_RowsTotal As Integer
    Private intRowData_ColumnsTotal As Integer
    Private intColumnData_RowsTotal As Integer
    Private intColumnData_ColumnsTotal As Integer
    Private intPivotData_RowsTotal As Integer
    Private intPivotData_ColumnsTotal As Integer
    Private intOtherPivotData_RowsTotal As Integer
    Private intOtherPivotData_ColumnsTotal As Integer

    ''' <summary>
    ''' Arrays declared without bounds are Nothing until ReDim or an assignment gives them elements,
    ''' so reading Length or an index before that throws.
    ''' </summary>
    Private strRowData_Fiedls() As String
    Private strRowData_AllFields As String
    Private strColumnData_Fiedls() As String
    Private strColumnData_AllFields As String
    Private strPivotData_Field As String
    Private strOtherPivotData_Fields() As String
    Private strPivotConditoin As String

    ''' <summary>
    ''' Each table is created empty with the form; the last four also carry a TableName, which shows
    ''' up when they are bound or serialized.
    ''' </summary>
    Private dtbColumnData As New System.Data.DataTable
    Private dtbRowData As New System.Data.DataTable
    Private dtbPivotData As New System.Data.DataTable
    Private dtbPivotDataCount As New System.Data.DataTable
    Private dtbOtherPivotData As New System.Data.DataTable
    Private dtbPivotConditionData As New System.Data.DataTable
    Private dtbAllDataAsShow As New System.Data.DataTable("AllData")
    Private dtbAllDataCountShow As New System.Data.DataTable("AllDataCount")
    Private dtbAllConditionData As New System.Data.DataTable("AllConditionData")
    Private dtbAllMutipleFieldsData As New System.Data.DataTable("AllMutipleFieldsData")

    ''' <summary>
    ''' The ArrayList is untyped, so items come back as Object, which Option Strict Off lets convert
    ''' implicitly.
    ''' </summary>
    Private aAllFieldsFromDB As New System.Collections.ArrayList

    ''' <summary>
    ''' VB array bounds give the upper index, so each of these arrays holds eight flags, indexed 0
    ''' to 7, all starting False.
    ''' </summary>
    Private blnChangeFontColor1(7) As Boolean
    Private blnChangeFontColor2(7) As Boolean
    Private blnChangeFontColor3(7) As Boolean
    Private blnChangeFontColor4(7) As Boolean
    Private blnChangeFontColor5(7) As Boolean
    Private blnChangeFontColor6(7) As Boolean

    ''' <summary>
    ''' The numbered flags come as one-per-number sets, for example blnChangeForeColor3 and
    ''' blnChangeFontColor3, from 1 to 6.
    ''' </summary>
    Private blnChangeForeColor1 As Boolean
    Private blnChangeForeColor2 As Boolean
    Private blnChangeForeColor3 As Boolean
    Private blnChangeForeColor4 As Boolean
    Private blnChangeForeColor5 As Boolean
    Private blnChangeForeColor6 As Boolean

    Private blnChangeBackColor1 As Boolean
    Private blnChangeBackColor2 As Boolean
    Private blnChangeBackColor3 As Boolean
    Private blnChangeBackColor4 As Boolean
    Private blnChangeBackColor5 As Boolean
    Private blnChangeBackColor6 As Boolean

    Private strPivot As String
    Private strRowData As String
    Private strColumnData As String
    ''' <summary>
    ''' The only string field with a starting value, holding the literal token "{RRSR}".
    ''' </summary>
    Private strSoftReturnReserved As String = "{RRSR}"
End Class
