' Declares the controls, menus and private state of a Windows Forms field-matching form, plus its
' constructor and disposal. Construction runs InitializeComponent first, then strips every
' non-TextBox child from pnlText. After that, pnlText holds only text boxes. Dispose releases the
' designer's component container before the base form cleans up. Option Compare Text makes the =,
' <> and Like string comparisons in this file case-insensitive.
Option Compare Text
Imports EltaTix.Global
Imports ValiCode
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient
Imports MathParser
Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets methods in other parts of this partial class attach to these controls'
    ''' events through Handles clauses. Assigning a new control to one of these fields moves those
    ''' handlers to the new instance.
    ''' </summary>
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents cmnuFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents ctxDataFormatChecking As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuDate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTime As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenDateTimeHandlingForm As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDataType As System.Windows.Forms.MenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ctxIndividualChecking As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuPreCheck As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPredefined As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditPredefined As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDictionary As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEditDictionary As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents btnBack As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents pnlText As System.Windows.Forms.Panel
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    ''' <summary>
    ''' Nineteen labels, lbl01 to lbl19, are declared here, but only five text boxes, txt05 down to
    ''' txt01. A loop that pairs them by number cannot assume the two sets are the same size.
    ''' </summary>
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents lbl08 As System.Windows.Forms.Label
    Friend WithEvents lbl09 As System.Windows.Forms.Label
    Friend WithEvents lbl10 As System.Windows.Forms.Label
    Friend WithEvents lbl11 As System.Windows.Forms.Label
    Friend WithEvents lbl12 As System.Windows.Forms.Label
    Friend WithEvents lbl13 As System.Windows.Forms.Label
    Friend WithEvents lbl14 As System.Windows.Forms.Label
    Friend WithEvents lbl15 As System.Windows.Forms.Label
    Friend WithEvents lbl16 As System.Windows.Forms.Label
    Friend WithEvents lbl17 As System.Windows.Forms.Label
    Friend WithEvents lbl18 As System.Windows.Forms.Label
    Friend WithEvents lbl19 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents cmnuOpenAttributeTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRefreshInput As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenFieldMatchingFile As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveCurrentFieldMatchingAs As System.Windows.Forms.MenuItem
    Friend WithEvents txt05 As System.Windows.Forms.TextBox
    Friend WithEvents txt04 As System.Windows.Forms.TextBox
    Friend WithEvents txt03 As System.Windows.Forms.TextBox
    Friend WithEvents txt02 As System.Windows.Forms.TextBox
    Friend WithEvents txt01 As System.Windows.Forms.TextBox

#Region "Private variables"

    ' Private variables for text box handling.
    Private intDefaultTextBoxNum As Integer
    ''' <summary>
    ''' None of these layout integers has an initializer, so each starts at 0 until code assigns it.
    ''' </summary>
    Private intDefaultTextBoxXPosition As Integer
    Private intFirstTextBoxYPosition As Integer
    Private intCurrentTextBoxWidth As Integer
    Private intDefaultTextBoxHeight As Integer

    ' Private variables for label handling.
    Private intDefaultLabelXPosition As Integer
    Private intFirstLabelYPosition As Integer
    Private intCurrentLabelWidth As Integer
    Private intDefaultLabelHeight As Integer

    ' Private variables for group box handling.
    Private intDefaultGroupBoxAnchorYPosition As Integer
    Private intDefaultGroupBoxHeight As Integer

    ' Private variable to keep margin.
    Private intMargin As Integer

    ' Private variable to start/stop some handler when no real change is necessary.
    Private blnStartReact As Boolean

    ''' <summary>
    ''' These start at 0, which is also a valid first index into a list or a control collection.
    ''' </summary>
    Private intListIndex As Integer
    Private intTextIndex As Integer
    ''' <summary>
    ''' These ArrayLists are created along with the form, so they start empty rather than Nothing.
    ''' Calling Add or reading Count on them before any file is read does not fail.
    ''' </summary>
    Private aFieldsNameReadFromInputFile As New ArrayList
    Private aFleldsNamesAsUserEntered As New ArrayList
    Private aFieldsNameInOutputFormat As New ArrayList
    ''' <summary>
    ''' Unlike the other string fields, this one is given a value up front, so it is not Nothing
    ''' before it is first assigned.
    ''' </summary>
    Private strSinglePrimaryKeyField As String = ""

    Private aPredefinedItem As New ArrayList
    Private aDictionaryItem As New ArrayList
    Private blnAiDictionaryLoaded As Boolean
    Private strSelectedFieldName As String
    Private intGroupItemIndex As Integer
    Private strFinalInternalDBPath As String
    ''' <summary>
    ''' This timing form is built as part of constructing this form, before InitializeComponent runs
    ''' in Sub New. One instance exists for the whole lifetime of this form.
    ''' </summary>
    Private frmCheckTime As New frmTimeChecking
    Private aFiledAndAction As New ArrayList
    ''' <summary>
    ''' The array has 100 slots, indices 0 through 99. Using a counter such as intAllMsgCount as an
    ''' index past 99 raises IndexOutOfRangeException.
    ''' </summary>
    Private strAllMsgs(99) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    ''' <summary>
    ''' Strings here start as Nothing and Booleans as False. Code that reads m_blnSuccess or
    ''' m_blnGoBack before setting them gets False.
    ''' </summary>
    Private m_strOutputTableType As String
    Private m_strAttributeTemplatePath As String
    Private m_blnGoBack As Boolean
    Private m_strExampleFilePath As String
    Private m_strSelectedDataName As String
    Private m_strSelectRange As String
    Private m_strSelectedFileType As String
    Private m_blnSuccess As Boolean
    Private m_strMemoToSave As String
    Private m_strInternalErrorLogPath As String
    Private m_strInternalDBpath As String
    Private blnRequestDateTimeChecking As Boolean
    Private m_blnKeepExtra As Boolean
    Private m_strExtConnectionProperty As String
#End Region

    ''' <summary>
    ''' InitializeComponent must run first, because pnlText and its children do not exist until it
    ''' creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Mono's ErrorProvider adds an icon window to the parent of each text box it aligns, and
        ' the code pairs pnlText and pnlLabel controls by index: pnlText keeps only its text boxes.
        For intIndex As Integer = pnlText.Controls.Count - 1 To 0 Step -1
            If Not TypeOf pnlText.Controls(intIndex) Is TextBox Then pnlText.Controls.RemoveAt(intIndex)
        Next
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so when components is Nothing, Dispose is never called on it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs whether or not components exists, so the form's own handle and child
        ' controls are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
