Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ValiTest.SHARED
Imports System.Text.RegularExpressions
Imports System.IO
Imports GigaSoft.ProEssentials
Imports GigaSoft.ProEssentials.Enums
Imports System.Drawing.Drawing2D

Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFieldMatching))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.cmnuFile = New System.Windows.Forms.MenuItem
        Me.cmnuOpenAttributeTemplate = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.cmnuOpenOutputTable = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.cmnuOpenFieldMatchingFile = New System.Windows.Forms.MenuItem
        Me.cmnuSaveCurrentFieldMatchingAs = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuRefreshInput = New System.Windows.Forms.MenuItem
        Me.cmnuResetAll = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.cmnuEditTemplate = New System.Windows.Forms.MenuItem
        Me.ctxDataFormatChecking = New System.Windows.Forms.ContextMenu
        Me.cmnuDate = New System.Windows.Forms.MenuItem
        Me.cmnuTime = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuOpenDateTimeHandlingForm = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuDataType = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lstFieldsFromInput = New System.Windows.Forms.ListBox
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnUndo = New System.Windows.Forms.Button
        Me.btnAI = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.btnAutoFill = New System.Windows.Forms.Button
        Me.lbl01 = New System.Windows.Forms.Label
        Me.ctxIndividualChecking = New System.Windows.Forms.ContextMenu
        Me.cmnuPreCheckAll = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.cmnuPreCheck = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.cmnuPredefined = New System.Windows.Forms.MenuItem
        Me.cmnuEditPredefined = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.cmnuDictionary = New System.Windows.Forms.MenuItem
        Me.cmnuEditDictionary = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.cmnuNumericValueHandling = New System.Windows.Forms.MenuItem
        Me.cmnuNumericValueRounding = New System.Windows.Forms.MenuItem
        Me.cmnuDateTimeValueHandling = New System.Windows.Forms.MenuItem
        Me.lbl02 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.lbl06 = New System.Windows.Forms.Label
        Me.lbl07 = New System.Windows.Forms.Label
        Me.lbl08 = New System.Windows.Forms.Label
        Me.lbl09 = New System.Windows.Forms.Label
        Me.lbl10 = New System.Windows.Forms.Label
        Me.lbl11 = New System.Windows.Forms.Label
        Me.lbl12 = New System.Windows.Forms.Label
        Me.lbl13 = New System.Windows.Forms.Label
        Me.lbl14 = New System.Windows.Forms.Label
        Me.lbl15 = New System.Windows.Forms.Label
        Me.lbl16 = New System.Windows.Forms.Label
        Me.lbl17 = New System.Windows.Forms.Label
        Me.lbl18 = New System.Windows.Forms.Label
        Me.lbl19 = New System.Windows.Forms.Label
        Me.lbl20 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txt05 = New System.Windows.Forms.TextBox
        Me.txt04 = New System.Windows.Forms.TextBox
        Me.txt03 = New System.Windows.Forms.TextBox
        Me.txt02 = New System.Windows.Forms.TextBox
        Me.txt01 = New System.Windows.Forms.TextBox
        Me.txt06 = New System.Windows.Forms.TextBox
        Me.txt07 = New System.Windows.Forms.TextBox
        Me.txt08 = New System.Windows.Forms.TextBox
        Me.txt09 = New System.Windows.Forms.TextBox
        Me.txt10 = New System.Windows.Forms.TextBox
        Me.txt11 = New System.Windows.Forms.TextBox
        Me.txt12 = New System.Windows.Forms.TextBox
        Me.txt13 = New System.Windows.Forms.TextBox
        Me.txt14 = New System.Windows.Forms.TextBox
        Me.txt15 = New System.Windows.Forms.TextBox
        Me.txt16 = New System.Windows.Forms.TextBox
        Me.txt17 = New System.Windows.Forms.TextBox
        Me.txt18 = New System.Windows.Forms.TextBox
        Me.txt19 = New System.Windows.Forms.TextBox
        Me.txt20 = New System.Windows.Forms.TextBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lstHide = New System.Windows.Forms.ListBox
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnRun = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.chkKeepTheRest = New System.Windows.Forms.CheckBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.grpOutPut = New System.Windows.Forms.GroupBox
        Me.pnlLabel = New System.Windows.Forms.Panel
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.pnlText = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuOpenSourceFolder = New System.Windows.Forms.MenuItem
        Me.cmnuOpenTempFolder = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.grpOutPut.SuspendLayout()
        Me.pnlLabel.SuspendLayout()
        Me.pnlText.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 571)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(640, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 93
        Me.StatusBar1.Text = "StatusBar1"
        '
        'stpFront
        '
        Me.stpFront.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpFront.Name = "stpFront"
        Me.stpFront.Width = 10
        '
        'stpBack
        '
        Me.stpBack.MinWidth = 14
        Me.stpBack.Name = "stpBack"
        Me.stpBack.Text = "<"
        Me.stpBack.Width = 14
        '
        'stpMessage
        '
        Me.stpMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMessage.Name = "stpMessage"
        Me.stpMessage.Width = 592
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpOptions
        '
        Me.stpOptions.Name = "stpOptions"
        Me.stpOptions.Width = 10
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFile, Me.cmnuEdit})
        '
        'cmnuFile
        '
        Me.cmnuFile.Index = 0
        Me.cmnuFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenAttributeTemplate, Me.MenuItem11, Me.cmnuOpenOutputTable, Me.MenuItem5, Me.cmnuOpenFieldMatchingFile, Me.cmnuSaveCurrentFieldMatchingAs, Me.MenuItem4, Me.cmnuRefreshInput, Me.cmnuResetAll})
        Me.cmnuFile.Text = "File"
        '
        'cmnuOpenAttributeTemplate
        '
        Me.cmnuOpenAttributeTemplate.Index = 0
        Me.cmnuOpenAttributeTemplate.Text = "Open Output Table Definition Template"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 1
        Me.MenuItem11.Text = "-"
        '
        'cmnuOpenOutputTable
        '
        Me.cmnuOpenOutputTable.Index = 2
        Me.cmnuOpenOutputTable.Text = "Open Existing Table to Create an Output Table Definition Template"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'cmnuOpenFieldMatchingFile
        '
        Me.cmnuOpenFieldMatchingFile.Index = 4
        Me.cmnuOpenFieldMatchingFile.Text = "Open Field Matching Template"
        '
        'cmnuSaveCurrentFieldMatchingAs
        '
        Me.cmnuSaveCurrentFieldMatchingAs.Index = 5
        Me.cmnuSaveCurrentFieldMatchingAs.Text = "Save Field Matching Template As"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 6
        Me.MenuItem4.Text = "-"
        '
        'cmnuRefreshInput
        '
        Me.cmnuRefreshInput.Index = 7
        Me.cmnuRefreshInput.Text = "Refresh Input"
        '
        'cmnuResetAll
        '
        Me.cmnuResetAll.Index = 8
        Me.cmnuResetAll.Text = "Reset to System Defaults"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 1
        Me.cmnuEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditTemplate})
        Me.cmnuEdit.Text = "Edit"
        '
        'cmnuEditTemplate
        '
        Me.cmnuEditTemplate.Index = 0
        Me.cmnuEditTemplate.Text = "Edit Current Output Table Definition Template"
        '
        'ctxDataFormatChecking
        '
        Me.ctxDataFormatChecking.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDate, Me.cmnuTime, Me.MenuItem1, Me.cmnuOpenDateTimeHandlingForm, Me.MenuItem2, Me.cmnuDataType})
        '
        'cmnuDate
        '
        Me.cmnuDate.Index = 0
        Me.cmnuDate.Text = "Setup As Date Format"
        '
        'cmnuTime
        '
        Me.cmnuTime.Index = 1
        Me.cmnuTime.Text = "Setup As Time Format"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'cmnuOpenDateTimeHandlingForm
        '
        Me.cmnuOpenDateTimeHandlingForm.Index = 3
        Me.cmnuOpenDateTimeHandlingForm.Text = "Manage Date/Time Setup"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 4
        Me.MenuItem2.Text = "-"
        '
        'cmnuDataType
        '
        Me.cmnuDataType.Index = 5
        Me.cmnuDataType.Text = "Data Type: "
        '
        'lstFieldsFromInput
        '
        Me.lstFieldsFromInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstFieldsFromInput.HorizontalScrollbar = True
        Me.lstFieldsFromInput.Location = New System.Drawing.Point(12, 13)
        Me.lstFieldsFromInput.Name = "lstFieldsFromInput"
        Me.lstFieldsFromInput.Size = New System.Drawing.Size(188, 446)
        Me.lstFieldsFromInput.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.lstFieldsFromInput, "Column names from selected file")
        '
        'btnRemove
        '
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(36, 6)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Remove the selected field from the list that will be imported")
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(108, 6)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Refresh the list of field names")
        '
        'btnUndo
        '
        Me.btnUndo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUndo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnUndo.Image = CType(resources.GetObject("btnUndo.Image"), System.Drawing.Image)
        Me.btnUndo.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnUndo.Location = New System.Drawing.Point(12, 6)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(24, 24)
        Me.btnUndo.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnUndo, "Bring back the last field you removed from the list")
        '
        'btnAI
        '
        Me.btnAI.Image = CType(resources.GetObject("btnAI.Image"), System.Drawing.Image)
        Me.btnAI.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAI.Location = New System.Drawing.Point(132, 6)
        Me.btnAI.Name = "btnAI"
        Me.btnAI.Size = New System.Drawing.Size(24, 24)
        Me.btnAI.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnAI, "Automatically match names based on the user dictionary (must be exactly the same)")
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(84, 6)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save the field matching template")
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(60, 6)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.btnOpen, "Open a field matching template")
        '
        'btnAutoFill
        '
        Me.btnAutoFill.Image = CType(resources.GetObject("btnAutoFill.Image"), System.Drawing.Image)
        Me.btnAutoFill.Location = New System.Drawing.Point(156, 6)
        Me.btnAutoFill.Name = "btnAutoFill"
        Me.btnAutoFill.Size = New System.Drawing.Size(24, 24)
        Me.btnAutoFill.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.btnAutoFill, "Automatically match field names")
        '
        'lbl01
        '
        Me.lbl01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl01.ContextMenu = Me.ctxIndividualChecking
        Me.lbl01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl01.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl01.Location = New System.Drawing.Point(8, 14)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(179, 20)
        Me.lbl01.TabIndex = 25
        Me.lbl01.Tag = ""
        Me.lbl01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxIndividualChecking
        '
        Me.ctxIndividualChecking.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuPreCheckAll, Me.MenuItem8, Me.cmnuPreCheck, Me.MenuItem3, Me.cmnuPredefined, Me.cmnuDictionary, Me.cmnuNumericValueHandling, Me.cmnuNumericValueRounding, Me.cmnuDateTimeValueHandling})
        '
        'cmnuPreCheckAll
        '
        Me.cmnuPreCheckAll.Index = 0
        Me.cmnuPreCheckAll.Text = "Pre-Check all fields"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        Me.MenuItem8.Text = "-"
        '
        'cmnuPreCheck
        '
        Me.cmnuPreCheck.Index = 2
        Me.cmnuPreCheck.Text = "Pre-Check this field"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.Text = "-"
        '
        'cmnuPredefined
        '
        Me.cmnuPredefined.Index = 4
        Me.cmnuPredefined.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditPredefined, Me.MenuItem6})
        Me.cmnuPredefined.Text = "Fill Out With Predefined Valid Value"
        '
        'cmnuEditPredefined
        '
        Me.cmnuEditPredefined.Index = 0
        Me.cmnuEditPredefined.Text = "Edit Valid Value List"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'cmnuDictionary
        '
        Me.cmnuDictionary.Index = 5
        Me.cmnuDictionary.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditDictionary, Me.MenuItem9})
        Me.cmnuDictionary.Text = "Fill Out With Matching Field"
        '
        'cmnuEditDictionary
        '
        Me.cmnuEditDictionary.Index = 0
        Me.cmnuEditDictionary.Text = "Edit Dictionary"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "-"
        '
        'cmnuNumericValueHandling
        '
        Me.cmnuNumericValueHandling.Index = 6
        Me.cmnuNumericValueHandling.Text = "Numeric Value Handling"
        '
        'cmnuNumericValueRounding
        '
        Me.cmnuNumericValueRounding.Index = 7
        Me.cmnuNumericValueRounding.Text = "Numeric Value Rounding"
        '
        'cmnuDateTimeValueHandling
        '
        Me.cmnuDateTimeValueHandling.Index = 8
        Me.cmnuDateTimeValueHandling.Text = "Date/Time Value Handling"
        '
        'lbl02
        '
        Me.lbl02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl02.ContextMenu = Me.ctxIndividualChecking
        Me.lbl02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl02.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl02.Location = New System.Drawing.Point(8, 36)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(179, 20)
        Me.lbl02.TabIndex = 26
        Me.lbl02.Tag = ""
        Me.lbl02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl03
        '
        Me.lbl03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl03.ContextMenu = Me.ctxIndividualChecking
        Me.lbl03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl03.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl03.Location = New System.Drawing.Point(8, 58)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(179, 20)
        Me.lbl03.TabIndex = 27
        Me.lbl03.Tag = ""
        Me.lbl03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl04
        '
        Me.lbl04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl04.ContextMenu = Me.ctxIndividualChecking
        Me.lbl04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl04.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl04.Location = New System.Drawing.Point(8, 80)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(179, 20)
        Me.lbl04.TabIndex = 28
        Me.lbl04.Tag = ""
        Me.lbl04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl05
        '
        Me.lbl05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl05.ContextMenu = Me.ctxIndividualChecking
        Me.lbl05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl05.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl05.Location = New System.Drawing.Point(8, 102)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(179, 20)
        Me.lbl05.TabIndex = 29
        Me.lbl05.Tag = ""
        Me.lbl05.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl06
        '
        Me.lbl06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl06.ContextMenu = Me.ctxIndividualChecking
        Me.lbl06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl06.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl06.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl06.Location = New System.Drawing.Point(8, 124)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(179, 20)
        Me.lbl06.TabIndex = 30
        Me.lbl06.Tag = ""
        Me.lbl06.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl07
        '
        Me.lbl07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl07.ContextMenu = Me.ctxIndividualChecking
        Me.lbl07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl07.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl07.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl07.Location = New System.Drawing.Point(8, 146)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(179, 20)
        Me.lbl07.TabIndex = 31
        Me.lbl07.Tag = ""
        Me.lbl07.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl08
        '
        Me.lbl08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl08.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl08.ContextMenu = Me.ctxIndividualChecking
        Me.lbl08.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl08.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl08.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl08.Location = New System.Drawing.Point(8, 168)
        Me.lbl08.Name = "lbl08"
        Me.lbl08.Size = New System.Drawing.Size(179, 20)
        Me.lbl08.TabIndex = 32
        Me.lbl08.Tag = ""
        Me.lbl08.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl09
        '
        Me.lbl09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl09.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl09.ContextMenu = Me.ctxIndividualChecking
        Me.lbl09.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl09.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl09.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl09.Location = New System.Drawing.Point(8, 190)
        Me.lbl09.Name = "lbl09"
        Me.lbl09.Size = New System.Drawing.Size(179, 20)
        Me.lbl09.TabIndex = 33
        Me.lbl09.Tag = ""
        Me.lbl09.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl10
        '
        Me.lbl10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl10.ContextMenu = Me.ctxIndividualChecking
        Me.lbl10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl10.Location = New System.Drawing.Point(8, 212)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(179, 20)
        Me.lbl10.TabIndex = 34
        Me.lbl10.Tag = ""
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl11
        '
        Me.lbl11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl11.ContextMenu = Me.ctxIndividualChecking
        Me.lbl11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl11.Location = New System.Drawing.Point(8, 234)
        Me.lbl11.Name = "lbl11"
        Me.lbl11.Size = New System.Drawing.Size(179, 20)
        Me.lbl11.TabIndex = 35
        Me.lbl11.Tag = ""
        Me.lbl11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl12
        '
        Me.lbl12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl12.ContextMenu = Me.ctxIndividualChecking
        Me.lbl12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl12.Location = New System.Drawing.Point(8, 256)
        Me.lbl12.Name = "lbl12"
        Me.lbl12.Size = New System.Drawing.Size(179, 20)
        Me.lbl12.TabIndex = 36
        Me.lbl12.Tag = ""
        Me.lbl12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl13
        '
        Me.lbl13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl13.ContextMenu = Me.ctxIndividualChecking
        Me.lbl13.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl13.Location = New System.Drawing.Point(8, 278)
        Me.lbl13.Name = "lbl13"
        Me.lbl13.Size = New System.Drawing.Size(179, 20)
        Me.lbl13.TabIndex = 37
        Me.lbl13.Tag = ""
        Me.lbl13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl14
        '
        Me.lbl14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl14.ContextMenu = Me.ctxIndividualChecking
        Me.lbl14.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl14.Location = New System.Drawing.Point(8, 300)
        Me.lbl14.Name = "lbl14"
        Me.lbl14.Size = New System.Drawing.Size(179, 20)
        Me.lbl14.TabIndex = 38
        Me.lbl14.Tag = ""
        Me.lbl14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl15
        '
        Me.lbl15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl15.ContextMenu = Me.ctxIndividualChecking
        Me.lbl15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl15.Location = New System.Drawing.Point(8, 322)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.Size = New System.Drawing.Size(179, 20)
        Me.lbl15.TabIndex = 39
        Me.lbl15.Tag = ""
        Me.lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl16
        '
        Me.lbl16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl16.ContextMenu = Me.ctxIndividualChecking
        Me.lbl16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl16.Location = New System.Drawing.Point(8, 344)
        Me.lbl16.Name = "lbl16"
        Me.lbl16.Size = New System.Drawing.Size(179, 20)
        Me.lbl16.TabIndex = 40
        Me.lbl16.Tag = ""
        Me.lbl16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl17
        '
        Me.lbl17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl17.ContextMenu = Me.ctxIndividualChecking
        Me.lbl17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl17.Location = New System.Drawing.Point(8, 366)
        Me.lbl17.Name = "lbl17"
        Me.lbl17.Size = New System.Drawing.Size(179, 20)
        Me.lbl17.TabIndex = 41
        Me.lbl17.Tag = ""
        Me.lbl17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl18
        '
        Me.lbl18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl18.ContextMenu = Me.ctxIndividualChecking
        Me.lbl18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl18.Location = New System.Drawing.Point(8, 388)
        Me.lbl18.Name = "lbl18"
        Me.lbl18.Size = New System.Drawing.Size(179, 20)
        Me.lbl18.TabIndex = 42
        Me.lbl18.Tag = ""
        Me.lbl18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl19
        '
        Me.lbl19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl19.ContextMenu = Me.ctxIndividualChecking
        Me.lbl19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl19.Location = New System.Drawing.Point(8, 410)
        Me.lbl19.Name = "lbl19"
        Me.lbl19.Size = New System.Drawing.Size(179, 20)
        Me.lbl19.TabIndex = 43
        Me.lbl19.Tag = ""
        Me.lbl19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl20
        '
        Me.lbl20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl20.ContextMenu = Me.ctxIndividualChecking
        Me.lbl20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl20.Location = New System.Drawing.Point(8, 432)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.Size = New System.Drawing.Size(179, 20)
        Me.lbl20.TabIndex = 44
        Me.lbl20.Tag = ""
        Me.lbl20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.ErrorProvider1.ContainerControl = Me
        '
        'txt05
        '
        Me.txt05.AllowDrop = True
        Me.txt05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt05, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt05.Location = New System.Drawing.Point(24, 102)
        Me.txt05.Name = "txt05"
        Me.txt05.Size = New System.Drawing.Size(161, 20)
        Me.txt05.TabIndex = 4
        Me.txt05.Tag = ""
        '
        'txt04
        '
        Me.txt04.AllowDrop = True
        Me.txt04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt04, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt04.Location = New System.Drawing.Point(24, 80)
        Me.txt04.Name = "txt04"
        Me.txt04.Size = New System.Drawing.Size(161, 20)
        Me.txt04.TabIndex = 3
        Me.txt04.Tag = ""
        '
        'txt03
        '
        Me.txt03.AllowDrop = True
        Me.txt03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt03, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt03.Location = New System.Drawing.Point(24, 58)
        Me.txt03.Name = "txt03"
        Me.txt03.Size = New System.Drawing.Size(161, 20)
        Me.txt03.TabIndex = 2
        Me.txt03.Tag = ""
        '
        'txt02
        '
        Me.txt02.AllowDrop = True
        Me.txt02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt02, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt02.Location = New System.Drawing.Point(24, 36)
        Me.txt02.Name = "txt02"
        Me.txt02.Size = New System.Drawing.Size(161, 20)
        Me.txt02.TabIndex = 1
        Me.txt02.Tag = ""
        '
        'txt01
        '
        Me.txt01.AllowDrop = True
        Me.txt01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt01, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt01.Location = New System.Drawing.Point(24, 14)
        Me.txt01.Name = "txt01"
        Me.txt01.Size = New System.Drawing.Size(161, 20)
        Me.txt01.TabIndex = 0
        Me.txt01.Tag = ""
        '
        'txt06
        '
        Me.txt06.AllowDrop = True
        Me.txt06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt06, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt06.Location = New System.Drawing.Point(24, 124)
        Me.txt06.Name = "txt06"
        Me.txt06.Size = New System.Drawing.Size(161, 20)
        Me.txt06.TabIndex = 5
        Me.txt06.Tag = ""
        '
        'txt07
        '
        Me.txt07.AllowDrop = True
        Me.txt07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt07, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt07.Location = New System.Drawing.Point(24, 146)
        Me.txt07.Name = "txt07"
        Me.txt07.Size = New System.Drawing.Size(161, 20)
        Me.txt07.TabIndex = 6
        Me.txt07.Tag = ""
        '
        'txt08
        '
        Me.txt08.AllowDrop = True
        Me.txt08.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt08, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt08.Location = New System.Drawing.Point(24, 168)
        Me.txt08.Name = "txt08"
        Me.txt08.Size = New System.Drawing.Size(161, 20)
        Me.txt08.TabIndex = 7
        Me.txt08.Tag = ""
        '
        'txt09
        '
        Me.txt09.AllowDrop = True
        Me.txt09.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt09, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt09.Location = New System.Drawing.Point(24, 190)
        Me.txt09.Name = "txt09"
        Me.txt09.Size = New System.Drawing.Size(161, 20)
        Me.txt09.TabIndex = 8
        Me.txt09.Tag = ""
        '
        'txt10
        '
        Me.txt10.AllowDrop = True
        Me.txt10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt10, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt10.Location = New System.Drawing.Point(24, 212)
        Me.txt10.Name = "txt10"
        Me.txt10.Size = New System.Drawing.Size(161, 20)
        Me.txt10.TabIndex = 9
        Me.txt10.Tag = ""
        '
        'txt11
        '
        Me.txt11.AllowDrop = True
        Me.txt11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt11, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt11.Location = New System.Drawing.Point(24, 234)
        Me.txt11.Name = "txt11"
        Me.txt11.Size = New System.Drawing.Size(161, 20)
        Me.txt11.TabIndex = 10
        Me.txt11.Tag = ""
        '
        'txt12
        '
        Me.txt12.AllowDrop = True
        Me.txt12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt12, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt12.Location = New System.Drawing.Point(24, 256)
        Me.txt12.Name = "txt12"
        Me.txt12.Size = New System.Drawing.Size(161, 20)
        Me.txt12.TabIndex = 11
        Me.txt12.Tag = ""
        '
        'txt13
        '
        Me.txt13.AllowDrop = True
        Me.txt13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt13, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt13.Location = New System.Drawing.Point(24, 278)
        Me.txt13.Name = "txt13"
        Me.txt13.Size = New System.Drawing.Size(161, 20)
        Me.txt13.TabIndex = 12
        Me.txt13.Tag = ""
        '
        'txt14
        '
        Me.txt14.AllowDrop = True
        Me.txt14.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt14, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt14.Location = New System.Drawing.Point(24, 300)
        Me.txt14.Name = "txt14"
        Me.txt14.Size = New System.Drawing.Size(161, 20)
        Me.txt14.TabIndex = 13
        Me.txt14.Tag = ""
        '
        'txt15
        '
        Me.txt15.AllowDrop = True
        Me.txt15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt15, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt15.Location = New System.Drawing.Point(24, 322)
        Me.txt15.Name = "txt15"
        Me.txt15.Size = New System.Drawing.Size(161, 20)
        Me.txt15.TabIndex = 14
        Me.txt15.Tag = ""
        '
        'txt16
        '
        Me.txt16.AllowDrop = True
        Me.txt16.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt16, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt16.Location = New System.Drawing.Point(24, 344)
        Me.txt16.Name = "txt16"
        Me.txt16.Size = New System.Drawing.Size(161, 20)
        Me.txt16.TabIndex = 15
        Me.txt16.Tag = ""
        '
        'txt17
        '
        Me.txt17.AllowDrop = True
        Me.txt17.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt17, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt17.Location = New System.Drawing.Point(24, 366)
        Me.txt17.Name = "txt17"
        Me.txt17.Size = New System.Drawing.Size(161, 20)
        Me.txt17.TabIndex = 16
        Me.txt17.Tag = ""
        '
        'txt18
        '
        Me.txt18.AllowDrop = True
        Me.txt18.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt18, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt18.Location = New System.Drawing.Point(24, 388)
        Me.txt18.Name = "txt18"
        Me.txt18.Size = New System.Drawing.Size(161, 20)
        Me.txt18.TabIndex = 17
        Me.txt18.Tag = ""
        '
        'txt19
        '
        Me.txt19.AllowDrop = True
        Me.txt19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt19, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt19.Location = New System.Drawing.Point(24, 410)
        Me.txt19.Name = "txt19"
        Me.txt19.Size = New System.Drawing.Size(161, 20)
        Me.txt19.TabIndex = 18
        Me.txt19.Tag = ""
        '
        'txt20
        '
        Me.txt20.AllowDrop = True
        Me.txt20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ErrorProvider1.SetIconAlignment(Me.txt20, System.Windows.Forms.ErrorIconAlignment.MiddleLeft)
        Me.txt20.Location = New System.Drawing.Point(24, 432)
        Me.txt20.Name = "txt20"
        Me.txt20.Size = New System.Drawing.Size(161, 20)
        Me.txt20.TabIndex = 19
        Me.txt20.Tag = ""
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.btnRemove)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.btnUndo)
        Me.Panel1.Controls.Add(Me.btnAI)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnOpen)
        Me.Panel1.Controls.Add(Me.btnAutoFill)
        Me.Panel1.Controls.Add(Me.lstHide)
        Me.Panel1.Controls.Add(Me.btnBack)
        Me.Panel1.Controls.Add(Me.btnRun)
        Me.Panel1.Controls.Add(Me.btnCancel)
        Me.Panel1.Controls.Add(Me.ProgressBar1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 531)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(640, 40)
        Me.Panel1.TabIndex = 0
        '
        'lstHide
        '
        Me.lstHide.Location = New System.Drawing.Point(392, 12)
        Me.lstHide.Name = "lstHide"
        Me.lstHide.Size = New System.Drawing.Size(48, 4)
        Me.lstHide.TabIndex = 99
        Me.lstHide.TabStop = False
        Me.lstHide.Visible = False
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(472, 8)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(52, 22)
        Me.btnBack.TabIndex = 3
        Me.btnBack.Text = "Back"
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(580, 8)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(52, 22)
        Me.btnRun.TabIndex = 1
        Me.btnRun.Text = "Next"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(528, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(448, 12)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 98
        Me.ProgressBar1.Visible = False
        '
        'chkKeepTheRest
        '
        Me.chkKeepTheRest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkKeepTheRest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkKeepTheRest.Location = New System.Drawing.Point(12, 468)
        Me.chkKeepTheRest.Name = "chkKeepTheRest"
        Me.chkKeepTheRest.Size = New System.Drawing.Size(96, 20)
        Me.chkKeepTheRest.TabIndex = 1
        Me.chkKeepTheRest.Text = "Keep the rest"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.AutoScrollMargin = New System.Drawing.Size(10, 10)
        Me.Panel2.Controls.Add(Me.Panel10)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(216, 531)
        Me.Panel2.TabIndex = 95
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel10.Controls.Add(Me.lstFieldsFromInput)
        Me.Panel10.Controls.Add(Me.chkKeepTheRest)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(0, 32)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(216, 499)
        Me.Panel10.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.Label1)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(216, 32)
        Me.Panel9.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Field names from input file"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(216, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 531)
        Me.Splitter1.TabIndex = 96
        Me.Splitter1.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.AutoScroll = True
        Me.Panel4.AutoScrollMargin = New System.Drawing.Size(10, 10)
        Me.Panel4.Controls.Add(Me.Panel8)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(218, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(422, 531)
        Me.Panel4.TabIndex = 85
        '
        'Panel8
        '
        Me.Panel8.AutoScroll = True
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.grpOutPut)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 32)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(422, 499)
        Me.Panel8.TabIndex = 0
        '
        'grpOutPut
        '
        Me.grpOutPut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutPut.Controls.Add(Me.pnlLabel)
        Me.grpOutPut.Controls.Add(Me.Splitter3)
        Me.grpOutPut.Controls.Add(Me.pnlText)
        Me.grpOutPut.Location = New System.Drawing.Point(0, 0)
        Me.grpOutPut.Margin = New System.Windows.Forms.Padding(0)
        Me.grpOutPut.Name = "grpOutPut"
        Me.grpOutPut.Padding = New System.Windows.Forms.Padding(0)
        Me.grpOutPut.Size = New System.Drawing.Size(398, 488)
        Me.grpOutPut.TabIndex = 3
        Me.grpOutPut.TabStop = False
        '
        'pnlLabel
        '
        Me.pnlLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLabel.Controls.Add(Me.lbl01)
        Me.pnlLabel.Controls.Add(Me.lbl02)
        Me.pnlLabel.Controls.Add(Me.lbl03)
        Me.pnlLabel.Controls.Add(Me.lbl04)
        Me.pnlLabel.Controls.Add(Me.lbl05)
        Me.pnlLabel.Controls.Add(Me.lbl06)
        Me.pnlLabel.Controls.Add(Me.lbl07)
        Me.pnlLabel.Controls.Add(Me.lbl08)
        Me.pnlLabel.Controls.Add(Me.lbl09)
        Me.pnlLabel.Controls.Add(Me.lbl10)
        Me.pnlLabel.Controls.Add(Me.lbl11)
        Me.pnlLabel.Controls.Add(Me.lbl12)
        Me.pnlLabel.Controls.Add(Me.lbl13)
        Me.pnlLabel.Controls.Add(Me.lbl14)
        Me.pnlLabel.Controls.Add(Me.lbl15)
        Me.pnlLabel.Controls.Add(Me.lbl16)
        Me.pnlLabel.Controls.Add(Me.lbl17)
        Me.pnlLabel.Controls.Add(Me.lbl18)
        Me.pnlLabel.Controls.Add(Me.lbl19)
        Me.pnlLabel.Controls.Add(Me.lbl20)
        Me.pnlLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLabel.Location = New System.Drawing.Point(200, 13)
        Me.pnlLabel.Name = "pnlLabel"
        Me.pnlLabel.Size = New System.Drawing.Size(198, 475)
        Me.pnlLabel.TabIndex = 2
        '
        'Splitter3
        '
        Me.Splitter3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter3.Location = New System.Drawing.Point(198, 13)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(2, 475)
        Me.Splitter3.TabIndex = 1
        Me.Splitter3.TabStop = False
        '
        'pnlText
        '
        Me.pnlText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlText.Controls.Add(Me.txt01)
        Me.pnlText.Controls.Add(Me.txt02)
        Me.pnlText.Controls.Add(Me.txt03)
        Me.pnlText.Controls.Add(Me.txt04)
        Me.pnlText.Controls.Add(Me.txt05)
        Me.pnlText.Controls.Add(Me.txt06)
        Me.pnlText.Controls.Add(Me.txt07)
        Me.pnlText.Controls.Add(Me.txt08)
        Me.pnlText.Controls.Add(Me.txt09)
        Me.pnlText.Controls.Add(Me.txt10)
        Me.pnlText.Controls.Add(Me.txt11)
        Me.pnlText.Controls.Add(Me.txt12)
        Me.pnlText.Controls.Add(Me.txt13)
        Me.pnlText.Controls.Add(Me.txt14)
        Me.pnlText.Controls.Add(Me.txt15)
        Me.pnlText.Controls.Add(Me.txt16)
        Me.pnlText.Controls.Add(Me.txt17)
        Me.pnlText.Controls.Add(Me.txt18)
        Me.pnlText.Controls.Add(Me.txt19)
        Me.pnlText.Controls.Add(Me.txt20)
        Me.pnlText.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlText.Location = New System.Drawing.Point(0, 13)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(198, 475)
        Me.pnlText.TabIndex = 0
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.Label2)
        Me.Panel5.Controls.Add(Me.Label3)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(422, 32)
        Me.Panel5.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(54, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 83
        Me.Label2.Text = "Matching field names"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(224, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(141, 13)
        Me.Label3.TabIndex = 84
        Me.Label3.Text = "Field names in the output file"
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpenSourceFolder, Me.cmnuOpenTempFolder, Me.MenuItem28, Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuOpenSourceFolder
        '
        Me.cmnuOpenSourceFolder.Index = 0
        Me.cmnuOpenSourceFolder.Text = "Open Source File Folder"
        '
        'cmnuOpenTempFolder
        '
        Me.cmnuOpenTempFolder.Index = 1
        Me.cmnuOpenTempFolder.Text = "Open Temp Folder"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 2
        Me.MenuItem28.Text = "-"
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 3
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'frmFieldMatching
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(640, 593)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Menu = Me.MainMenu1
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(656, 392)
        Me.Name = "frmFieldMatching"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Field Name Matching and Validation"
        Me.ToolTip1.SetToolTip(Me, "Double click to fill it out with source file name automatically")
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.grpOutPut.ResumeLayout(False)
        Me.pnlLabel.ResumeLayout(False)
        Me.pnlText.ResumeLayout(False)
        Me.pnlText.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
