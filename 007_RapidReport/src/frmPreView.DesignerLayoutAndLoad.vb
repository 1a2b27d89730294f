Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Runtime.InteropServices
Imports System.Threading
Partial Public Class frmPreView
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPreView))
        Me.DataGridShowAll = New System.Windows.Forms.DataGrid
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnBack = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCondition1 = New System.Windows.Forms.Label
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel
        Me.btnSaveAutoPilot = New System.Windows.Forms.Button
        Me.chkRepeat = New System.Windows.Forms.CheckBox
        Me.txtRightOffsetValue = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.txtLeftOffsetValue = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.lblCondition2 = New System.Windows.Forms.Label
        Me.lblCondition3 = New System.Windows.Forms.Label
        Me.lblStandard = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabData = New System.Windows.Forms.TabPage
        Me.tabCount = New System.Windows.Forms.TabPage
        Me.DataGridCount = New System.Windows.Forms.DataGrid
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.chkMutipleColumns = New System.Windows.Forms.CheckBox
        Me.lblLog = New System.Windows.Forms.Label
        Me.chkOpenExcelAtTheEnd = New System.Windows.Forms.CheckBox
        Me.lblCondition4 = New System.Windows.Forms.Label
        Me.lblCondition6 = New System.Windows.Forms.Label
        Me.lblCondition5 = New System.Windows.Forms.Label
        CType(Me.DataGridShowAll, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabData.SuspendLayout()
        Me.tabCount.SuspendLayout()
        CType(Me.DataGridCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridShowAll
        '
        Me.DataGridShowAll.AllowNavigation = False
        Me.DataGridShowAll.AllowSorting = False
        Me.DataGridShowAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.DataGridShowAll.CaptionVisible = False
        Me.DataGridShowAll.DataMember = ""
        Me.DataGridShowAll.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridShowAll.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridShowAll.Location = New System.Drawing.Point(6, 5)
        Me.DataGridShowAll.Name = "DataGridShowAll"
        Me.DataGridShowAll.ReadOnly = True
        Me.DataGridShowAll.RowHeaderWidth = 10
        Me.DataGridShowAll.Size = New System.Drawing.Size(544, 404)
        Me.DataGridShowAll.TabIndex = 99
        Me.DataGridShowAll.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(344, 454)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 22)
        Me.btnCancel.TabIndex = 106
        Me.btnCancel.Text = "Cancel"
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFinish.Location = New System.Drawing.Point(512, 454)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(56, 22)
        Me.btnFinish.TabIndex = 105
        Me.btnFinish.Text = "Finish"
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(400, 454)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(56, 22)
        Me.btnBack.TabIndex = 104
        Me.btnBack.Text = "< Back"
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.Enabled = False
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(456, 454)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(56, 22)
        Me.btnNext.TabIndex = 103
        Me.btnNext.Text = "Next >"
        '
        'lblCondition1
        '
        Me.lblCondition1.Location = New System.Drawing.Point(407, 32)
        Me.lblCondition1.Name = "lblCondition1"
        Me.lblCondition1.Size = New System.Drawing.Size(60, 16)
        Me.lblCondition1.TabIndex = 125
        Me.lblCondition1.Text = "Condition1"
        Me.ToolTip1.SetToolTip(Me.lblCondition1, "Double click to reset")
        Me.lblCondition1.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 484)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(576, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 113
        Me.StatusBar1.Text = "StatusBar1"
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 10
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 556
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 10
        '
        'btnSaveAutoPilot
        '
        Me.btnSaveAutoPilot.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveAutoPilot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveAutoPilot.Location = New System.Drawing.Point(8, 454)
        Me.btnSaveAutoPilot.Name = "btnSaveAutoPilot"
        Me.btnSaveAutoPilot.Size = New System.Drawing.Size(108, 22)
        Me.btnSaveAutoPilot.TabIndex = 114
        Me.btnSaveAutoPilot.Text = "Save As Autopilot"
        '
        'chkRepeat
        '
        Me.chkRepeat.Checked = True
        Me.chkRepeat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRepeat.Enabled = False
        Me.chkRepeat.Location = New System.Drawing.Point(24, 120)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Size = New System.Drawing.Size(224, 20)
        Me.chkRepeat.TabIndex = 118
        Me.chkRepeat.Text = " Repeat column data in multiple sheets"
        '
        'txtRightOffsetValue
        '
        Me.txtRightOffsetValue.Location = New System.Drawing.Point(265, 162)
        Me.txtRightOffsetValue.Name = "txtRightOffsetValue"
        Me.txtRightOffsetValue.Size = New System.Drawing.Size(28, 20)
        Me.txtRightOffsetValue.TabIndex = 120
        Me.txtRightOffsetValue.Text = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(297, 164)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 119
        Me.Label2.Text = "(Right)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtLeftOffsetValue
        '
        Me.txtLeftOffsetValue.Location = New System.Drawing.Point(185, 162)
        Me.txtLeftOffsetValue.Name = "txtLeftOffsetValue"
        Me.txtLeftOffsetValue.Size = New System.Drawing.Size(28, 20)
        Me.txtLeftOffsetValue.TabIndex = 122
        Me.txtLeftOffsetValue.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(217, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 121
        Me.Label1.Text = "(Left)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 164)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(143, 13)
        Me.Label3.TabIndex = 123
        Me.Label3.Text = "Excel worksheet offset value"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(24, 488)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(24, 16)
        Me.ProgressBar1.TabIndex = 124
        Me.ProgressBar1.Visible = False
        '
        'lblCondition2
        '
        Me.lblCondition2.Location = New System.Drawing.Point(407, 52)
        Me.lblCondition2.Name = "lblCondition2"
        Me.lblCondition2.Size = New System.Drawing.Size(60, 16)
        Me.lblCondition2.TabIndex = 126
        Me.lblCondition2.Text = "Condition2"
        Me.lblCondition2.Visible = False
        '
        'lblCondition3
        '
        Me.lblCondition3.Location = New System.Drawing.Point(407, 72)
        Me.lblCondition3.Name = "lblCondition3"
        Me.lblCondition3.Size = New System.Drawing.Size(60, 16)
        Me.lblCondition3.TabIndex = 127
        Me.lblCondition3.Text = "Condition3"
        Me.lblCondition3.Visible = False
        '
        'lblStandard
        '
        Me.lblStandard.Location = New System.Drawing.Point(340, 35)
        Me.lblStandard.Name = "lblStandard"
        Me.lblStandard.Size = New System.Drawing.Size(50, 15)
        Me.lblStandard.TabIndex = 128
        Me.lblStandard.Text = "standard"
        Me.lblStandard.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabData)
        Me.TabControl1.Controls.Add(Me.tabCount)
        Me.TabControl1.Controls.Add(Me.tabOptions)
        Me.TabControl1.Location = New System.Drawing.Point(6, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(564, 440)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 129
        '
        'tabData
        '
        Me.tabData.Controls.Add(Me.DataGridShowAll)
        Me.tabData.Location = New System.Drawing.Point(4, 22)
        Me.tabData.Name = "tabData"
        Me.tabData.Size = New System.Drawing.Size(556, 414)
        Me.tabData.TabIndex = 0
        Me.tabData.Text = "Data Preview"
        '
        'tabCount
        '
        Me.tabCount.Controls.Add(Me.DataGridCount)
        Me.tabCount.Location = New System.Drawing.Point(4, 22)
        Me.tabCount.Name = "tabCount"
        Me.tabCount.Size = New System.Drawing.Size(556, 414)
        Me.tabCount.TabIndex = 1
        Me.tabCount.Text = "Count"
        '
        'DataGridCount
        '
        Me.DataGridCount.AllowNavigation = False
        Me.DataGridCount.AllowSorting = False
        Me.DataGridCount.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridCount.CaptionVisible = False
        Me.DataGridCount.DataMember = ""
        Me.DataGridCount.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGridCount.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGridCount.Location = New System.Drawing.Point(6, 5)
        Me.DataGridCount.Name = "DataGridCount"
        Me.DataGridCount.ReadOnly = True
        Me.DataGridCount.RowHeaderWidth = 10
        Me.DataGridCount.Size = New System.Drawing.Size(544, 404)
        Me.DataGridCount.TabIndex = 100
        Me.DataGridCount.TabStop = False
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.lblCondition4)
        Me.tabOptions.Controls.Add(Me.lblCondition6)
        Me.tabOptions.Controls.Add(Me.lblCondition5)
        Me.tabOptions.Controls.Add(Me.chkMutipleColumns)
        Me.tabOptions.Controls.Add(Me.lblLog)
        Me.tabOptions.Controls.Add(Me.chkOpenExcelAtTheEnd)
        Me.tabOptions.Controls.Add(Me.chkRepeat)
        Me.tabOptions.Controls.Add(Me.lblCondition1)
        Me.tabOptions.Controls.Add(Me.lblStandard)
        Me.tabOptions.Controls.Add(Me.lblCondition3)
        Me.tabOptions.Controls.Add(Me.lblCondition2)
        Me.tabOptions.Controls.Add(Me.Label2)
        Me.tabOptions.Controls.Add(Me.Label3)
        Me.tabOptions.Controls.Add(Me.Label1)
        Me.tabOptions.Controls.Add(Me.txtRightOffsetValue)
        Me.tabOptions.Controls.Add(Me.txtLeftOffsetValue)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(556, 414)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "More Options"
        '
        'chkMutipleColumns
        '
        Me.chkMutipleColumns.Checked = True
        Me.chkMutipleColumns.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMutipleColumns.Location = New System.Drawing.Point(24, 77)
        Me.chkMutipleColumns.Name = "chkMutipleColumns"
        Me.chkMutipleColumns.Size = New System.Drawing.Size(228, 24)
        Me.chkMutipleColumns.TabIndex = 131
        Me.chkMutipleColumns.Text = " Show additional pivot values in columns"
        '
        'lblLog
        '
        Me.lblLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLog.Location = New System.Drawing.Point(21, 189)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(515, 201)
        Me.lblLog.TabIndex = 130
        '
        'chkOpenExcelAtTheEnd
        '
        Me.chkOpenExcelAtTheEnd.Checked = True
        Me.chkOpenExcelAtTheEnd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkOpenExcelAtTheEnd.Location = New System.Drawing.Point(24, 35)
        Me.chkOpenExcelAtTheEnd.Name = "chkOpenExcelAtTheEnd"
        Me.chkOpenExcelAtTheEnd.Size = New System.Drawing.Size(228, 24)
        Me.chkOpenExcelAtTheEnd.TabIndex = 129
        Me.chkOpenExcelAtTheEnd.Text = " Open the Excel report at the last step"
        '
        'lblCondition4
        '
        Me.lblCondition4.Location = New System.Drawing.Point(476, 32)
        Me.lblCondition4.Name = "lblCondition4"
        Me.lblCondition4.Size = New System.Drawing.Size(60, 16)
        Me.lblCondition4.TabIndex = 132
        Me.lblCondition4.Text = "Condition4"
        Me.ToolTip1.SetToolTip(Me.lblCondition4, "Double click to reset")
        Me.lblCondition4.Visible = False
        '
        'lblCondition6
        '
        Me.lblCondition6.Location = New System.Drawing.Point(476, 72)
        Me.lblCondition6.Name = "lblCondition6"
        Me.lblCondition6.Size = New System.Drawing.Size(60, 16)
        Me.lblCondition6.TabIndex = 134
        Me.lblCondition6.Text = "Condition6"
        Me.lblCondition6.Visible = False
        '
        'lblCondition5
        '
        Me.lblCondition5.Location = New System.Drawing.Point(476, 52)
        Me.lblCondition5.Name = "lblCondition5"
        Me.lblCondition5.Size = New System.Drawing.Size(60, 16)
        Me.lblCondition5.TabIndex = 133
        Me.lblCondition5.Text = "Condition5"
        Me.lblCondition5.Visible = False
        '
        'frmPreView
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(576, 506)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnSaveAutoPilot)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnFinish)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(584, 540)
        Me.Name = "frmPreView"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Review"
        CType(Me.DataGridShowAll, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabData.ResumeLayout(False)
        Me.tabCount.ResumeLayout(False)
        CType(Me.DataGridCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

    ' ===============================================================
    ' Description: This form shows the user their pivoted report.
    ' Updated on : 19 Aug 2008
    ' ===============================================================
    Public Property TotalOtherPivot() As Integer
        Get
            ' Each property in this block is a plain pass-through to its m_ backing field, with no
            ' validation or side effect, so whatever a caller sets is exactly what the form's own
            ' code reads back.
            Return m_intTotalOtherPivot
        End Get
        Set(ByVal Value As Integer)
            m_intTotalOtherPivot = Value
        End Set
    End Property

    ''' <summary>
    ''' Load reads this flag to decide whether ResetColorFormatting runs; when it is False, the
    ''' font, fore-color and back-color flags keep whatever values they already held.
    ''' </summary>
    Public Property ApplyConditionalFormatting() As Boolean
        Get
            Return m_blnApplyCondition
        End Get
        Set(ByVal Value As Boolean)
            m_blnApplyCondition = Value
        End Set
    End Property

    Public Property ConditionField() As String
        Get
            Return m_strConditionField
        End Get
        Set(ByVal value As String)
            m_strConditionField = value
        End Set
    End Property

    Public Property UsingFirstReturn() As Boolean
        Get
            Return m_blnUsingFirstReturn
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingFirstReturn = Value
        End Set
    End Property

    ''' <summary>
    ''' The SQL_ properties store query text exactly as given; the getters and setters neither check
    ''' it nor run it.
    ''' </summary>
    Public Property SQL_RowDataHeaders() As String
        Get
            Return m_strSQL_Row
        End Get
        Set(ByVal Value As String)
            m_strSQL_Row = Value
        End Set
    End Property

    Public Property SQL_ColumnDataHeaders() As String
        Get
            Return m_strSQL_Column
        End Get
        Set(ByVal Value As String)
            m_strSQL_Column = Value
        End Set
    End Property

    Public Property SQL_PivotDataDefination() As String
        Get
            Return m_strSQL_Data
        End Get
        Set(ByVal Value As String)
            m_strSQL_Data = Value
        End Set
    End Property

    Public Property SQL_PivotDataCountQuery() As String
        Get
            Return m_strSQL_DataCount
        End Get
        Set(ByVal Value As String)
            m_strSQL_DataCount = Value
        End Set
    End Property

    Public Property SQL_OtherPivotDataDefination() As String
        Get
            Return m_strSQL_OtherData
        End Get
        Set(ByVal Value As String)
            m_strSQL_OtherData = Value
        End Set
    End Property

    Public Property SQL_PivotConditionHeaders() As String
        Get
            Return m_strSQL_Condition
        End Get
        Set(ByVal Value As String)
            m_strSQL_Condition = Value
        End Set
    End Property

    ''' <summary>
    ''' Load overwrites this with "CloseAll" at the start of every load, so a caller that sets it
    ''' before showing the form will not see its own value afterwards unless something later changes
    ''' it again.
    ''' </summary>
    Public Property UserNextAction() As String
        Get
            Return m_strNextAction
        End Get
        Set(ByVal value As String)
            m_strNextAction = value
        End Set
    End Property

    ''' <summary>
    ''' The left and right offsets are plain integers; the matching text boxes on the More Options
    ''' tab start with the text "0".
    ''' </summary>
    Public Property LeftSideOffsetValue() As Integer
        Get
            Return m_intLeftOffset
        End Get
        Set(ByVal Value As Integer)
            m_intLeftOffset = Value
        End Set
    End Property

    Public Property RightSideOffsetValue() As Integer
        Get
            Return m_intRightOffset
        End Get
        Set(ByVal Value As Integer)
            m_intRightOffset = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; the chkRepeat box on the More Options tab starts checked but disabled.
    ''' </summary>
    Public Property MultipleExcelWorksheets() As Boolean
        Get
            Return m_blnMultipleExcelWorksheets
        End Get
        Set(ByVal Value As Boolean)
            m_blnMultipleExcelWorksheets = Value
        End Set
    End Property

    ' Frm Loading...
    Private Sub frmPreView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any exception in the steps below lands in the single catch, which disables Finish, so a
        ' failure part way through loading leaves the form open but unable to finish.
        Try
            'changed 03 Mar 2008
            'add the default button behavior
            UserNextAction = "CloseAll"
            ' The file path is set before ConnectionString is read so the connection points at the
            ' current working database.
            g_objDbConnString.ConnectionFilePath = g_strCurrentWorkingDBPath
            Dim connection As String = g_objDbConnString.ConnectionString
            ' The connection is only created here, not opened.
            cnnCurrentDb = New OleDb.OleDbConnection(connection)

            ' Load the setting and test 
            If Not OpenSavedSetup3File(g_strStep4Path, g_strDbTableNameNewTemp) Then Me.Close() : Exit Sub

            ' Panel 2 is the spring-sized middle panel, so this message takes the width left over
            ' by the two 10-pixel side panels.
            StatusBarPanel2.Text = "It shows the data only, the format is designed for Excel report only."
            StatusBarPanel1.Text = ""
            'changed 25 Mar 2008
            strPivot = ""
            ' The pivot, row and column strings are emptied on every load, so values left from an
            ' earlier run of this form cannot leak into the new preview.
            strRowData = ""
            strColumnData = ""

            ' Adding the progress bar to the status bar's controls moves it onto the status bar;
            ' it stays hidden until shown elsewhere.
            StatusBar1.Controls.Add(ProgressBar1)
            ' An interval of 80 milliseconds gives about 12 ticks per second once the timer is
            ' enabled on the next line.
            Timer1.Interval = 80
            Timer1.Enabled = True
            StatusBar1.Tag = "" 'set back to normal

            ' Clear condition formatting first
            If ApplyConditionalFormatting Then ResetColorFormatting()

            ' Finish is enabled only when the preview succeeds, so a failed preview leaves the
            ' report unbuildable from this step.
            If PreviewData(g_strDbTableNameNewTemp) Then
                ' PreviewData is given the same temporary table name that OpenSavedSetup3File was
                ' just given, so the preview reads the table that the setup step loaded.
                btnFinish.Enabled = True
            Else
                btnFinish.Enabled = False
            End If
        Catch eX As Exception
            ' Err reflects the exception just caught, so its description and number are shown; the
            ' form stays open after the error.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Disabling Finish here leaves the form in the same state as a preview that returned
            ' False.
            btnFinish.Enabled = False
        End Try
    End Sub

    ' Reset the Color format
    Private Sub ResetColorFormatting()
        ' A flag ends up True only where that condition label's font or color differs from the
        ' hidden lblStandard label, which is the baseline for all six.
        Try
            ' The loop below uses i as an index from 0 to 7, so it touches exactly eight slots in
            ' each of the six font flag arrays.
            Dim i As Integer

            ' Each blnChangeFontColorN array must hold at least 8 elements; a shorter array
            ' throws, and the catch below reports it with every later flag left False.
            For i = 0 To 7
                ' Every slot is cleared before CompareFont runs, so a slot that CompareFont does
                ' not set stays False rather than keeping a result from a previous load.
                blnChangeFontColor1(i) = False
                blnChangeFontColor2(i) = False
                blnChangeFontColor3(i) = False
                blnChangeFontColor4(i) = False
                blnChangeFontColor5(i) = False
                blnChangeFontColor6(i) = False
            Next

            ' Every flag is cleared first because the checks below only ever set True, so a
            ' difference found on an earlier call would otherwise stay set.
            blnChangeForeColor1 = False
            blnChangeForeColor2 = False
            blnChangeForeColor3 = False
            blnChangeForeColor4 = False
            blnChangeForeColor5 = False
            blnChangeForeColor6 = False

            ' The back-color flags are cleared for the same reason as the fore-color flags: the
            ' checks further down can only set them to True.
            blnChangeBackColor1 = False
            blnChangeBackColor2 = False
            blnChangeBackColor3 = False
            blnChangeBackColor4 = False
            blnChangeBackColor5 = False
            blnChangeBackColor6 = False

            '-----------------------------------------------------
            ' cond 1 : color changes - On the front screen : all condition labels
            ' cond 2 : color stays  - On the non condtion label 
            ' cond 3 : mark +
            ' cond 4 : mark empty
            ' ------------------------------------------------------
            ' Case 1 : Font Name  
            '       Case1.1 : Condtion 1: color change  | change 
            '       Case1.2 : Condtion 2: color change  | change 
            '       Case1.3 : Condtion 3: color change  | change 
            '       Case1.4 : Condtion 4: color change  | change 
            '       Case1.5 : Condtion 5: color change  | change 
            '       Case1.6 : Condtion 6: color change  | change 
            ' ------------------------------------------------------
            ' Case 2 : Font Size  -- Same as Case A.  
            ' Case 3 : Font Style : Bold, Italic, Underline 
            ' Case 4 : Font BackColor,   --

            CompareFont(lblCondition1.Font, lblStandard.Font, blnChangeFontColor1)
            ' Arrays are reference types, so CompareFont can write its results into the elements
            ' of each flag array it is passed.
            CompareFont(lblCondition2.Font, lblStandard.Font, blnChangeFontColor2)
            ' Each condition label is compared against the same lblStandard font, so changing
            ' lblStandard's font would change the result for all six labels at once.
            CompareFont(lblCondition3.Font, lblStandard.Font, blnChangeFontColor3)
            CompareFont(lblCondition4.Font, lblStandard.Font, blnChangeFontColor4)
            CompareFont(lblCondition5.Font, lblStandard.Font, blnChangeFontColor5)
            CompareFont(lblCondition6.Font, lblStandard.Font, blnChangeFontColor6)

            ' 1.
            If Not lblCondition1.ForeColor.Equals(lblStandard.ForeColor) Then blnChangeForeColor1 = True
            ' Color.Equals compares names and known-color state as well as ARGB, so a named color
            ' and an unnamed color with the same ARGB value count as different here.
            If Not lblCondition2.ForeColor.Equals(lblStandard.ForeColor) Then blnChangeForeColor2 = True
            ' Example: if lblCondition3 has a red ForeColor and lblStandard keeps the default
            ' control text color, the two colors are not equal and blnChangeForeColor3 becomes
            ' True; if both are the same color, the flag stays False from the reset above.
            If Not lblCondition3.ForeColor.Equals(lblStandard.ForeColor) Then blnChangeForeColor3 = True
            If Not lblCondition4.ForeColor.Equals(lblStandard.ForeColor) Then blnChangeForeColor4 = True
            If Not lblCondition5.ForeColor.Equals(lblStandard.ForeColor) Then blnChangeForeColor5 = True
            If Not lblCondition6.ForeColor.Equals(lblStandard.ForeColor) Then blnChangeForeColor6 = True

            ' 2.
            If Not lblCondition1.BackColor.Equals(lblStandard.BackColor) Then blnChangeBackColor1 = True
            ' These follow the same pattern as the fore-color checks, but compare each label's
            ' BackColor against lblStandard's BackColor.
            If Not lblCondition2.BackColor.Equals(lblStandard.BackColor) Then blnChangeBackColor2 = True
            If Not lblCondition3.BackColor.Equals(lblStandard.BackColor) Then blnChangeBackColor3 = True
            If Not lblCondition4.BackColor.Equals(lblStandard.BackColor) Then blnChangeBackColor4 = True
            If Not lblCondition5.BackColor.Equals(lblStandard.BackColor) Then blnChangeBackColor5 = True
            If Not lblCondition6.BackColor.Equals(lblStandard.BackColor) Then blnChangeBackColor6 = True

        Catch ex As Exception
            ' The error is shown but not rethrown, so loading continues to the preview with
            ' whatever flags were set before the failure.
            MessageBox.Show(Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This handler is hooked to Closing but its body is empty, so it never sets e.Cancel and
    ''' closing always goes ahead.
    ''' </summary>
    Private Sub frmPreView_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

    End Sub
End Class
