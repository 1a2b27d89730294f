Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraphView_Distribution
#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGraphView_Distribution))
        Me.btnExit = New System.Windows.Forms.Button
        Me.grpChart = New System.Windows.Forms.GroupBox
        Me.Pesgo1 = New Gigasoft.ProEssentials.Pesgo
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip_ChartView = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider_ChartView = New System.Windows.Forms.HelpProvider
        Me.grpSetup = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboGroup = New System.Windows.Forms.ComboBox
        Me.btnX = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.chklstSampleDate = New System.Windows.Forms.CheckedListBox
        Me.cmnuSelect_SampleDate = New System.Windows.Forms.ContextMenu
        Me.ctxSelectAll_SampleDate = New System.Windows.Forms.MenuItem
        Me.ctxSelectNone_SampleDate = New System.Windows.Forms.MenuItem
        Me.ctxSelectFlip_SampleDate = New System.Windows.Forms.MenuItem
        Me.chklstLocation = New System.Windows.Forms.CheckedListBox
        Me.cmnuSelect_Location = New System.Windows.Forms.ContextMenu
        Me.ctxSelectAll_Location = New System.Windows.Forms.MenuItem
        Me.ctxSelectNone_Location = New System.Windows.Forms.MenuItem
        Me.ctxSelectFlip_Location = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnTools = New System.Windows.Forms.Button
        Me.btnSetup = New System.Windows.Forms.Button
        Me.btnMax = New System.Windows.Forms.Button
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnExport = New System.Windows.Forms.Button
        Me.grpChart.SuspendLayout()
        Me.grpSetup.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExit.Location = New System.Drawing.Point(550, 450)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 22)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Close"
        '
        'grpChart
        '
        Me.grpChart.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpChart.Controls.Add(Me.Pesgo1)
        Me.grpChart.Location = New System.Drawing.Point(2, 0)
        Me.grpChart.Name = "grpChart"
        Me.grpChart.Size = New System.Drawing.Size(616, 444)
        Me.grpChart.TabIndex = 0
        Me.grpChart.TabStop = False
        '
        'Pesgo1
        '
        Me.Pesgo1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pesgo1.Location = New System.Drawing.Point(8, 8)
        Me.Pesgo1.Name = "Pesgo1"
        Me.Pesgo1.Size = New System.Drawing.Size(600, 428)
        Me.Pesgo1.TabIndex = 1
        Me.Pesgo1.Text = "Pesgo1"
        '
        'Timer1
        '
        '
        'HelpProvider_ChartView
        '
        '
        'grpSetup
        '
        Me.grpSetup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSetup.Controls.Add(Me.Label4)
        Me.grpSetup.Controls.Add(Me.cboGroup)
        Me.grpSetup.Controls.Add(Me.btnX)
        Me.grpSetup.Controls.Add(Me.Label3)
        Me.grpSetup.Controls.Add(Me.chklstSampleDate)
        Me.grpSetup.Controls.Add(Me.chklstLocation)
        Me.grpSetup.Controls.Add(Me.Label2)
        Me.grpSetup.Controls.Add(Me.Label1)
        Me.grpSetup.Controls.Add(Me.ComboBox4)
        Me.grpSetup.Controls.Add(Me.btnRefresh)
        Me.grpSetup.Location = New System.Drawing.Point(621, 0)
        Me.grpSetup.Name = "grpSetup"
        Me.grpSetup.Size = New System.Drawing.Size(192, 476)
        Me.grpSetup.TabIndex = 7
        Me.grpSetup.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 372)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(176, 18)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Group Option"
        '
        'cboGroup
        '
        Me.cboGroup.Items.AddRange(New Object() {"First", "Last", "Max", "Min", "Mean"})
        Me.cboGroup.Location = New System.Drawing.Point(8, 392)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(176, 21)
        Me.cboGroup.TabIndex = 17
        '
        'btnX
        '
        Me.btnX.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnX.Location = New System.Drawing.Point(169, 11)
        Me.btnX.Name = "btnX"
        Me.btnX.Size = New System.Drawing.Size(16, 16)
        Me.btnX.TabIndex = 16
        Me.btnX.Text = "X"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(7, 92)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 18)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Sample Locations"
        '
        'chklstSampleDate
        '
        Me.chklstSampleDate.ContextMenu = Me.cmnuSelect_SampleDate
        Me.chklstSampleDate.Location = New System.Drawing.Point(7, 240)
        Me.chklstSampleDate.Name = "chklstSampleDate"
        Me.chklstSampleDate.Size = New System.Drawing.Size(176, 124)
        Me.chklstSampleDate.TabIndex = 14
        '
        'cmnuSelect_SampleDate
        '
        Me.cmnuSelect_SampleDate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctxSelectAll_SampleDate, Me.ctxSelectNone_SampleDate, Me.ctxSelectFlip_SampleDate})
        '
        'ctxSelectAll_SampleDate
        '
        Me.ctxSelectAll_SampleDate.Index = 0
        Me.ctxSelectAll_SampleDate.Text = "Select All"
        '
        'ctxSelectNone_SampleDate
        '
        Me.ctxSelectNone_SampleDate.Index = 1
        Me.ctxSelectNone_SampleDate.Text = "Select None"
        '
        'ctxSelectFlip_SampleDate
        '
        Me.ctxSelectFlip_SampleDate.Index = 2
        Me.ctxSelectFlip_SampleDate.Text = "Reverse Selection"
        '
        'chklstLocation
        '
        Me.chklstLocation.ContextMenu = Me.cmnuSelect_Location
        Me.chklstLocation.Location = New System.Drawing.Point(7, 116)
        Me.chklstLocation.Name = "chklstLocation"
        Me.chklstLocation.Size = New System.Drawing.Size(176, 94)
        Me.chklstLocation.TabIndex = 13
        '
        'cmnuSelect_Location
        '
        Me.cmnuSelect_Location.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.ctxSelectAll_Location, Me.ctxSelectNone_Location, Me.ctxSelectFlip_Location})
        '
        'ctxSelectAll_Location
        '
        Me.ctxSelectAll_Location.Index = 0
        Me.ctxSelectAll_Location.Text = "Select All"
        '
        'ctxSelectNone_Location
        '
        Me.ctxSelectNone_Location.Index = 1
        Me.ctxSelectNone_Location.Text = "Select None"
        '
        'ctxSelectFlip_Location
        '
        Me.ctxSelectFlip_Location.Index = 2
        Me.ctxSelectFlip_Location.Text = "Reverse Selection"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 220)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 18)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Sample Date/Time Group"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(7, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(176, 18)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Parameter"
        '
        'ComboBox4
        '
        Me.ComboBox4.Location = New System.Drawing.Point(7, 64)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(176, 21)
        Me.ComboBox4.TabIndex = 9
        Me.ComboBox4.Text = "Parameter"
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRefresh.Location = New System.Drawing.Point(120, 436)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(64, 22)
        Me.btnRefresh.TabIndex = 8
        Me.btnRefresh.Text = "Refresh"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 480)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(816, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 9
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
        Me.stpMessage.Width = 768
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpEnd
        '
        Me.stpEnd.Name = "stpEnd"
        Me.stpEnd.Width = 10
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'btnTools
        '
        Me.btnTools.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTools.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnTools.ImageIndex = 5
        Me.btnTools.ImageList = Me.ImageList1
        Me.btnTools.Location = New System.Drawing.Point(140, 452)
        Me.btnTools.Name = "btnTools"
        Me.btnTools.Size = New System.Drawing.Size(22, 22)
        Me.btnTools.TabIndex = 14
        '
        'btnSetup
        '
        Me.btnSetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSetup.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSetup.ImageList = Me.ImageList1
        Me.btnSetup.Location = New System.Drawing.Point(80, 452)
        Me.btnSetup.Name = "btnSetup"
        Me.btnSetup.Size = New System.Drawing.Size(22, 22)
        Me.btnSetup.TabIndex = 13
        Me.btnSetup.Text = "S"
        '
        'btnMax
        '
        Me.btnMax.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnMax.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnMax.ImageList = Me.ImageList1
        Me.btnMax.Location = New System.Drawing.Point(56, 452)
        Me.btnMax.Name = "btnMax"
        Me.btnMax.Size = New System.Drawing.Size(22, 22)
        Me.btnMax.TabIndex = 12
        Me.btnMax.Text = "M"
        '
        'btnPrint
        '
        Me.btnPrint.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnPrint.ImageList = Me.ImageList1
        Me.btnPrint.Location = New System.Drawing.Point(8, 452)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(22, 22)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "P"
        '
        'btnExport
        '
        Me.btnExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnExport.ImageIndex = 4
        Me.btnExport.ImageList = Me.ImageList1
        Me.btnExport.Location = New System.Drawing.Point(32, 452)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(22, 22)
        Me.btnExport.TabIndex = 15
        '
        'frmGraphView_Distribution
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(816, 502)
        Me.Controls.Add(Me.btnExport)
        Me.Controls.Add(Me.btnTools)
        Me.Controls.Add(Me.btnSetup)
        Me.Controls.Add(Me.btnMax)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.grpSetup)
        Me.Controls.Add(Me.grpChart)
        Me.Controls.Add(Me.btnExit)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(632, 528)
        Me.Name = "frmGraphView_Distribution"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Distribution Chart"
        Me.grpChart.ResumeLayout(False)
        Me.grpSetup.ResumeLayout(False)
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grpChart As System.Windows.Forms.GroupBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip_ChartView As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider_ChartView As System.Windows.Forms.HelpProvider
    Friend WithEvents Pesgo1 As Gigasoft.ProEssentials.Pesgo
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents chklstLocation As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklstSampleDate As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnTools As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents grpSetup As System.Windows.Forms.GroupBox
    Friend WithEvents btnSetup As System.Windows.Forms.Button
    Friend WithEvents btnMax As System.Windows.Forms.Button
    Friend WithEvents btnExport As System.Windows.Forms.Button
    Friend WithEvents btnX As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents cmnuSelect_Location As System.Windows.Forms.ContextMenu
    Friend WithEvents ctxSelectAll_Location As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSelectNone_Location As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSelectFlip_Location As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSelect_SampleDate As System.Windows.Forms.ContextMenu
    Friend WithEvents ctxSelectAll_SampleDate As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSelectNone_SampleDate As System.Windows.Forms.MenuItem
    Friend WithEvents ctxSelectFlip_SampleDate As System.Windows.Forms.MenuItem


End Class
End Namespace
