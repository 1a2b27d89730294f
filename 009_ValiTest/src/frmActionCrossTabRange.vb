' Defines the construction, disposal, controls and private state of a Windows form. The form holds
' 25 labelled text boxes, lists for moving fields from an all-fields list into row and column
' lists, and three tables for row headers, column headers and pivoted data. The constructor builds
' the base form before InitializeComponent runs. Dispose releases the components container before
' handing off to the base form. Option Compare Text makes =, <>, Like and the default
' InStr/StrComp comparisons in this file case-insensitive.
Option Compare Text

Imports EltaTix.General
Imports EltaTix
Imports System.Data.OleDb
Imports System.Data
Imports System.Drawing

Partial Public Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Base Form setup runs first and InitializeComponent second, so the form object is complete
    ''' before controls are created and added to it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The components container is released only on an explicit Dispose (disposing True), because
    ''' during finalization the managed objects it holds may already be collected. The Nothing check
    ''' covers a form whose container was never created. MyBase.Dispose runs on both paths and runs
    ''' last, so the form itself is torn down after its components.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Holds non-visual components for the form. It may be Nothing, which is why Dispose tests it
    ''' before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabMore As System.Windows.Forms.TabPage
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents grpLabelColumn1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The 25 labels declared from here to Label2 match in count the 25 text boxes txt01 to txt25
    ''' declared under grpTextBoxColumn1.
    ''' </summary>
    Friend WithEvents lblPDL As System.Windows.Forms.Label
    Friend WithEvents lblAnalysisDate As System.Windows.Forms.Label
    Friend WithEvents lblLabSampID As System.Windows.Forms.Label
    Friend WithEvents lblLaboratory As System.Windows.Forms.Label
    Friend WithEvents lblSampEndDepth As System.Windows.Forms.Label
    Friend WithEvents lblSampBegDepth As System.Windows.Forms.Label
    Friend WithEvents lblCAS As System.Windows.Forms.Label
    Friend WithEvents lblModifier As System.Windows.Forms.Label
    Friend WithEvents lblQualifier As System.Windows.Forms.Label
    Friend WithEvents lblTextResult As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblSampleDate As System.Windows.Forms.Label
    Friend WithEvents lblSampleLocation As System.Windows.Forms.Label
    Friend WithEvents lblSampledBy As System.Windows.Forms.Label
    Friend WithEvents lblGraphicResult As System.Windows.Forms.Label
    Friend WithEvents lblNumericResult As System.Windows.Forms.Label
    Friend WithEvents lblFieldSampleID As System.Windows.Forms.Label
    Friend WithEvents lblParameter As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDetectionLimit As System.Windows.Forms.Label
    Friend WithEvents lblRDL As System.Windows.Forms.Label
    Friend WithEvents lblReceivedDate As System.Windows.Forms.Label
    Friend WithEvents lblPercentageMoisture As System.Windows.Forms.Label
    Friend WithEvents lblPrepType As System.Windows.Forms.Label
    Friend WithEvents lblExtractedDate As System.Windows.Forms.Label
    Friend WithEvents grpTextBoxColumn1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The two-digit prefixes 01 to 25 give these boxes a fixed numeric order by name, for example
    ''' txt07Parameter is seventh and txt25AnalysisDate is last.
    ''' </summary>
    Friend WithEvents txt01SampleLocation As System.Windows.Forms.TextBox
    Friend WithEvents txt02SampleDate As System.Windows.Forms.TextBox
    Friend WithEvents txt03SampledBy As System.Windows.Forms.TextBox
    Friend WithEvents txt04FieldSampleID As System.Windows.Forms.TextBox
    Friend WithEvents txt05SampBegDepth As System.Windows.Forms.TextBox
    Friend WithEvents txt06SampEndDepth As System.Windows.Forms.TextBox
    Friend WithEvents txt07Parameter As System.Windows.Forms.TextBox
    Friend WithEvents txt08CAS As System.Windows.Forms.TextBox
    Friend WithEvents txt09Medium As System.Windows.Forms.TextBox
    Friend WithEvents txt10Units As System.Windows.Forms.TextBox
    Friend WithEvents txt11TextResult As System.Windows.Forms.TextBox
    Friend WithEvents txt12NumericResult As System.Windows.Forms.TextBox
    Friend WithEvents txt13GraphicResult As System.Windows.Forms.TextBox
    Friend WithEvents txt14Qualifier As System.Windows.Forms.TextBox
    Friend WithEvents txt15Modifier As System.Windows.Forms.TextBox
    Friend WithEvents txt16DetectionLimit As System.Windows.Forms.TextBox
    Friend WithEvents txt17PQL As System.Windows.Forms.TextBox
    Friend WithEvents txt18RDL As System.Windows.Forms.TextBox
    Friend WithEvents txt19Laboratory As System.Windows.Forms.TextBox
    Friend WithEvents txt20LabSampID As System.Windows.Forms.TextBox
    Friend WithEvents txt21ReceivedDate As System.Windows.Forms.TextBox
    Friend WithEvents txt22PercentageMoisture As System.Windows.Forms.TextBox
    Friend WithEvents txt23PrepType As System.Windows.Forms.TextBox
    Friend WithEvents txt24ExtractedDate As System.Windows.Forms.TextBox
    Friend WithEvents txt25AnalysisDate As System.Windows.Forms.TextBox
    Friend WithEvents grpLabelColumn2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblCustomFlag As System.Windows.Forms.Label
    Friend WithEvents lblCustomNumber1 As System.Windows.Forms.Label
    Friend WithEvents lblCustomText1 As System.Windows.Forms.Label
    Friend WithEvents lblCustomDate As System.Windows.Forms.Label
    Friend WithEvents lblSDG As System.Windows.Forms.Label
    Friend WithEvents lblOriginalUnits As System.Windows.Forms.Label
    Friend WithEvents lblAnalysisType As System.Windows.Forms.Label
    Friend WithEvents lblQCSpikeRecovered As System.Windows.Forms.Label
    Friend WithEvents lblQCSpikeRemoved As System.Windows.Forms.Label
    Friend WithEvents lblQCSpikeAdded As System.Windows.Forms.Label
    Friend WithEvents lblResultError As System.Windows.Forms.Label
    Friend WithEvents lblReportableResult As System.Windows.Forms.Label
    Friend WithEvents lblValidatedBy As System.Windows.Forms.Label
    Friend WithEvents lblValidationDate As System.Windows.Forms.Label
    Friend WithEvents lblPreValidationResult As System.Windows.Forms.Label
    Friend WithEvents lblPreValidationFlag As System.Windows.Forms.Label
    Friend WithEvents lblLotID As System.Windows.Forms.Label
    Friend WithEvents lblBactchID As System.Windows.Forms.Label
    Friend WithEvents lblMethod As System.Windows.Forms.Label
    Friend WithEvents lblDilFactor As System.Windows.Forms.Label
    Friend WithEvents lblInstrument As System.Windows.Forms.Label
    ''' <summary>
    ''' A DataGrid, not a DataGridView, so any binding goes through its DataSource and DataMember
    ''' properties.
    ''' </summary>
    Friend WithEvents DataGridValue As System.Windows.Forms.DataGrid
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tabSetup As System.Windows.Forms.TabPage
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents lblTotalColumn As System.Windows.Forms.Label
    Friend WithEvents lblTotalColumnD As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lstColumn As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnAddC As System.Windows.Forms.Button
    Friend WithEvents btnAddR As System.Windows.Forms.Button
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    ''' <summary>
    ''' Paired with the row and column lists below. All three are plain ListBox controls, so their
    ''' Items hold Object values.
    ''' </summary>
    Friend WithEvents lstFieldsAll As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDoubleColumns As System.Windows.Forms.CheckBox
    Friend WithEvents txtP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtP1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtL1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtL2 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtT1 As System.Windows.Forms.TextBox
    Friend WithEvents txtT2 As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalRow As System.Windows.Forms.Label
    Friend WithEvents lblTotalRowD As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents lstRow As System.Windows.Forms.ListBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel

#End Region

#Region " Variables "

    ''' <summary>
    ''' Six counters give a row and column total for each of the three header and data regions. As
    ''' Integer fields they all start at 0 until assigned.
    ''' </summary>
    Private intRowHeadersRowTotal As Integer
    Private intRowHeadersColumnTotal As Integer
    Private intColumnHeadersRowTotal As Integer
    Private intColumnHeadersColumnTotal As Integer
    Private intPivotDataRowsTotal As Integer
    Private intPivotDataColumnsTotal As Integer

    ''' <summary>
    ''' Created with the form, so it is an empty list rather than Nothing at first. Being an untyped
    ''' ArrayList, items read back from it are Object and need conversion.
    ''' </summary>
    Private aValidValueList As New ArrayList

    ''' <summary>
    ''' Declared without bounds, both header arrays are Nothing until ReDim sizes them. Indexing or
    ''' reading Length before that throws NullReferenceException.
    ''' </summary>
    Private astrRowHeaders() As RowHeader
    Private astrColumnHeaders() As ColumnHeader

    ''' <summary>
    ''' Both flags start False until some other member sets them.
    ''' </summary>
    Private blnAutoSource As Boolean
    Private blnAutoLogDateTime As Boolean

    Private strFinalInternalDBPath As String
    ''' <summary>
    ''' A bound of 39 gives 40 slots, indices 0 to 39. Writing at index 40 throws
    ''' IndexOutOfRangeException unless the array is first resized with ReDim Preserve.
    ''' </summary>
    Private strAllMsgs(39) As String
    ''' <summary>
    ''' These message counters start at 0. Any index derived from them must stay below 40 to fit
    ''' strAllMsgs.
    ''' </summary>
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    ''' <summary>
    ''' The three tables exist from construction but have no columns or rows. Columns must be added
    ''' before rows can be filled.
    ''' </summary>
    Private dtbRowHeader As New DataTable
    Private dtbColumnHeader As New DataTable
    Private dtbPivotData As New DataTable

    ''' <summary>
    ''' Both result flags start False, so the form reports neither going back nor success until a
    ''' member sets them.
    ''' </summary>
    Private m_blnGoBack As Boolean
    Private m_blnSuccess As Boolean
    ''' <summary>
    ''' The m_str fields start as Nothing, not as empty strings. Concatenation treats Nothing as
    ''' empty, but calling an instance method such as Length on an unset one throws
    ''' NullReferenceException.
    ''' </summary>
    Private m_strExampleFilePath As String
    Private m_strSelectedDataName As String
    Private m_strSelectedFileType As String
    Private m_strMemoToSave As String
    Private m_strInternalDBpath As String
    ''' <summary>
    ''' Four range strings: one plain and three suffixed C, R and D. Each starts as Nothing and is
    ''' independent of the others.
    ''' </summary>
    Private m_strSelectRange As String
    Private m_strSelectRangeC As String
    Private m_strSelectRangeR As String
    Private m_strSelectRangeD As String
#End Region

End Class
