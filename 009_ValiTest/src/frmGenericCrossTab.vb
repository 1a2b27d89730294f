' Declares the designer half of a Windows Forms window. The constructor builds the controls, and
' Dispose releases the designer's component container before the base form cleans up. The
' WithEvents fields hold the controls that make up the form: split containers, table layout
' panels, text and combo boxes in numbered pairs, buttons, link labels, list boxes, a status bar
' with panels, a progress bar and file dialogs. The private fields below them are form state:
' ArrayLists of field names, a fixed message buffer with counters, result flags, and path and
' range strings. Option Compare Text makes the = and Like string comparisons in this class
' case-insensitive, and Option Strict Off permits late binding and implicit narrowing.
Option Compare Text
Option Explicit On 
Option Strict Off

Imports EltaTix.frmCalculatedField
Imports EltaTix.frmInputMaskBuilder
Imports ValiTest.frmWait
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGenericCrossTab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent creates and lays out every control assigned to the WithEvents fields, so
    ''' no code may touch those fields before this call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form's Dispose still runs even when disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so other managed objects
            ' are left alone; components is Nothing if the designer never created any component
            ' that needs it.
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
    ''' Because these fields are WithEvents, any Handles clause on them is attached to whatever
    ''' instance is assigned, and assigning a new control moves those handlers to it.
    ''' </summary>
    Friend WithEvents SplitContainer_OverAll As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer_OverAll_Up As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer_Left As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer_Right As System.Windows.Forms.SplitContainer
    Friend WithEvents txtR2 As System.Windows.Forms.TextBox
    Friend WithEvents txtR1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents tlpColumn As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtD2 As System.Windows.Forms.TextBox
    Friend WithEvents txtD1 As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer_ColumnDataArea As System.Windows.Forms.SplitContainer
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtC2 As System.Windows.Forms.TextBox
    Friend WithEvents txtC1 As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer_RowDataArea As System.Windows.Forms.SplitContainer
    Friend WithEvents tlpRow As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents SplitContainer_PivotDataArea As System.Windows.Forms.SplitContainer
    Friend WithEvents tlpPivot As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents cNew_DataType1 As System.Windows.Forms.ComboBox
    Friend WithEvents cNew_Field_Name1 As System.Windows.Forms.TextBox
    Friend WithEvents rNew_Field_Name1 As System.Windows.Forms.TextBox
    Friend WithEvents rNew_Field_Name2 As System.Windows.Forms.TextBox
    Friend WithEvents pNew_Field_Name1 As System.Windows.Forms.TextBox
    Friend WithEvents rNew_DataType2 As System.Windows.Forms.ComboBox
    Friend WithEvents rNew_DataType1 As System.Windows.Forms.ComboBox
    Friend WithEvents pNew_DataType2 As System.Windows.Forms.ComboBox
    Friend WithEvents pNew_DataType1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnDeleteColumn As System.Windows.Forms.Button
    Friend WithEvents btnAddColumn As System.Windows.Forms.Button
    Friend WithEvents btnDeleteRow As System.Windows.Forms.Button
    Friend WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents btnDeletePivot As System.Windows.Forms.Button
    Friend WithEvents btnAddPivot As System.Windows.Forms.Button
    Friend WithEvents lnkSetRow As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSetColumn As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSetData As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstAllFields As System.Windows.Forms.ListBox
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lstHide As System.Windows.Forms.ListBox
    Friend WithEvents cNew_DataType2 As System.Windows.Forms.ComboBox
    Friend WithEvents cNew_Field_Name2 As System.Windows.Forms.TextBox
    Friend WithEvents pNew_Field_Name2 As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveSetup As System.Windows.Forms.Button
    Friend WithEvents btnOpenSetup As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    ''' <summary>
    ''' ArrayList is untyped, so items come back as Object; with Option Strict Off they are
    ''' converted implicitly when read.
    ''' </summary>
    Private aFieldsNameInOutputFormat As New ArrayList
    'aFieldsNameInOutputFormat-----Save all field name in output format, Which are to be displayed in output file.
    Private intListIndex As Int32
    Private aColumnFieldList As New ArrayList
    Private aRowFieldList As New ArrayList
    Private aPivotDataFieldList As New ArrayList
    Private aAllCrosstabDataFieldList As New ArrayList
    ''' <summary>
    ''' VB array bounds are inclusive, so (19) gives 20 slots, indexed 0 to 19.
    ''' </summary>
    Private strAllMsgs(19) As String
    Private intErrMsgCount As Int32
    Private intAllMsgCount As Int32
    Private intMsgIndex As Int32

    ''' <summary>
    ''' Starts False, so the form reports no success unless something later sets it.
    ''' </summary>
    Private m_blnInterpreterSuccessful As Boolean = False
    ''' <summary>
    ''' Not initialized, so it holds the Boolean default False until it is assigned.
    ''' </summary>
    Private m_blnUserCancel As Boolean
    ''' <summary>
    ''' These two start as empty strings, while the range and path strings below start as Nothing;
    ''' VB's = operator treats Nothing and "" as equal, but calling a String method on Nothing
    ''' throws.
    ''' </summary>
    Private m_strExcelPath As String = ""
    Private m_strWorkSheetName As String = ""
    Private m_strSelectRangeC As String
    Private m_strSelectRangeR As String
    Private m_strSelectRangeD As String
    Private m_strAttributeTemplatePath As String
    Private m_strInternalDBpath As String
End Class
