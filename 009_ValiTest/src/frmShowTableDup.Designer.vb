<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowTableDup
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnDeleteDups As System.Windows.Forms.Button
	Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
	Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
	Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
	Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
	Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
	Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
	Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents lstSelected As System.Windows.Forms.ListBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents btnX As System.Windows.Forms.Button
	Friend WithEvents btnOptions As System.Windows.Forms.Button
	Friend WithEvents ctxOptionButton As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents ShowManualSelectionPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents HideManualSelectionPanelToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmnuStartSelection As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmnuStopSelection As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmnuDeleteSelectedRecs As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmnuClearSelection As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmnuKeepSelectedRecs As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ctxListBox As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents MarkSelectedItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents RemoveSelectedItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ClearSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents ctxGridHeader As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents cmnuStopSelection_Grid As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents cmnuStartSelection_Grid As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents cmnuAddSelectedRows As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowTableDup))
		Me.btnClose = New System.Windows.Forms.Button
		Me.btnDeleteDups = New System.Windows.Forms.Button
		Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
		Me.StatusBar1 = New System.Windows.Forms.StatusBar
		Me.stpFront = New System.Windows.Forms.StatusBarPanel
		Me.stpBack = New System.Windows.Forms.StatusBarPanel
		Me.stpMessage = New System.Windows.Forms.StatusBarPanel
		Me.stpNext = New System.Windows.Forms.StatusBarPanel
		Me.stpOptions = New System.Windows.Forms.StatusBarPanel
		Me.DataGridView1 = New System.Windows.Forms.DataGridView
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
		Me.lstSelected = New System.Windows.Forms.ListBox
		Me.ctxListBox = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.MarkSelectedItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
		Me.RemoveSelectedItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ClearSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.Label1 = New System.Windows.Forms.Label
		Me.btnX = New System.Windows.Forms.Button
		Me.btnOptions = New System.Windows.Forms.Button
		Me.ctxOptionButton = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.ShowManualSelectionPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.HideManualSelectionPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
		Me.cmnuStartSelection = New System.Windows.Forms.ToolStripMenuItem
		Me.cmnuStopSelection = New System.Windows.Forms.ToolStripMenuItem
		Me.cmnuClearSelection = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
		Me.cmnuDeleteSelectedRecs = New System.Windows.Forms.ToolStripMenuItem
		Me.cmnuKeepSelectedRecs = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.ctxGridHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.cmnuStartSelection_Grid = New System.Windows.Forms.ToolStripMenuItem
		Me.cmnuStopSelection_Grid = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
		Me.cmnuAddSelectedRows = New System.Windows.Forms.ToolStripMenuItem
		CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.ctxListBox.SuspendLayout()
		Me.ctxOptionButton.SuspendLayout()
		Me.ctxGridHeader.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnClose
		'
		Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnClose.Location = New System.Drawing.Point(675, 369)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(64, 22)
		Me.btnClose.TabIndex = 1
		Me.btnClose.Text = "Close"
		'
		'btnDeleteDups
		'
		Me.btnDeleteDups.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnDeleteDups.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnDeleteDups.Location = New System.Drawing.Point(530, 369)
		Me.btnDeleteDups.Name = "btnDeleteDups"
		Me.btnDeleteDups.Size = New System.Drawing.Size(104, 22)
		Me.btnDeleteDups.TabIndex = 3
		Me.btnDeleteDups.Text = "Delete Duplicates"
		'
		'ProgressBar1
		'
		Me.ProgressBar1.Location = New System.Drawing.Point(46, 400)
		Me.ProgressBar1.Name = "ProgressBar1"
		Me.ProgressBar1.Size = New System.Drawing.Size(28, 16)
		Me.ProgressBar1.TabIndex = 4
		'
		'StatusBar1
		'
		Me.StatusBar1.Location = New System.Drawing.Point(0, 394)
		Me.StatusBar1.Name = "StatusBar1"
		Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
		Me.StatusBar1.ShowPanels = True
		Me.StatusBar1.Size = New System.Drawing.Size(742, 22)
		Me.StatusBar1.SizingGrip = False
		Me.StatusBar1.TabIndex = 95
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
		Me.stpMessage.Width = 694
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
		'DataGridView1
		'
		Me.DataGridView1.AllowUserToAddRows = False
		Me.DataGridView1.AllowUserToDeleteRows = False
		Me.DataGridView1.AllowUserToOrderColumns = True
		Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
		Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.TableLayoutPanel1.SetColumnSpan(Me.DataGridView1, 3)
		Me.DataGridView1.Location = New System.Drawing.Point(111, 3)
		Me.DataGridView1.Name = "DataGridView1"
		Me.TableLayoutPanel1.SetRowSpan(Me.DataGridView1, 2)
		Me.DataGridView1.Size = New System.Drawing.Size(628, 360)
		Me.DataGridView1.TabIndex = 96
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.ColumnCount = 5
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.89571!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 84.10429!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 104.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 4, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.DataGridView1, 2, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.btnDeleteDups, 3, 2)
		Me.TableLayoutPanel1.Controls.Add(Me.lstSelected, 0, 1)
		Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.btnX, 1, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.btnOptions, 2, 2)
		Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 3
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(742, 394)
		Me.TableLayoutPanel1.TabIndex = 97
		'
		'lstSelected
		'
		Me.TableLayoutPanel1.SetColumnSpan(Me.lstSelected, 2)
		Me.lstSelected.ContextMenuStrip = Me.ctxListBox
		Me.lstSelected.Dock = System.Windows.Forms.DockStyle.Fill
		Me.lstSelected.Enabled = False
		Me.lstSelected.FormattingEnabled = True
		Me.lstSelected.Location = New System.Drawing.Point(3, 31)
		Me.lstSelected.Name = "lstSelected"
		Me.lstSelected.Size = New System.Drawing.Size(102, 329)
		Me.lstSelected.TabIndex = 97
		'
		'ctxListBox
		'
		Me.ctxListBox.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarkSelectedItemsToolStripMenuItem, Me.ToolStripSeparator3, Me.RemoveSelectedItemsToolStripMenuItem, Me.ClearSelectionToolStripMenuItem})
		Me.ctxListBox.Name = "ctxListBox"
		Me.ctxListBox.Size = New System.Drawing.Size(209, 76)
		'
		'MarkSelectedItemsToolStripMenuItem
		'
		Me.MarkSelectedItemsToolStripMenuItem.Name = "MarkSelectedItemsToolStripMenuItem"
		Me.MarkSelectedItemsToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
		Me.MarkSelectedItemsToolStripMenuItem.Text = "Mark Selected Items Only"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(205, 6)
		'
		'RemoveSelectedItemsToolStripMenuItem
		'
		Me.RemoveSelectedItemsToolStripMenuItem.Name = "RemoveSelectedItemsToolStripMenuItem"
		Me.RemoveSelectedItemsToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
		Me.RemoveSelectedItemsToolStripMenuItem.Text = "Remove Selected Items"
		'
		'ClearSelectionToolStripMenuItem
		'
		Me.ClearSelectionToolStripMenuItem.Name = "ClearSelectionToolStripMenuItem"
		Me.ClearSelectionToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
		Me.ClearSelectionToolStripMenuItem.Text = "Clear Selection"
		'
		'Label1
		'
		Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(3, 7)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(76, 13)
		Me.Label1.TabIndex = 101
		Me.Label1.Text = "User Selection"
		'
		'btnX
		'
		Me.btnX.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnX.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnX.Location = New System.Drawing.Point(89, 6)
		Me.btnX.Name = "btnX"
		Me.btnX.Size = New System.Drawing.Size(16, 16)
		Me.btnX.TabIndex = 102
		Me.btnX.Text = "X"
		'
		'btnOptions
		'
		Me.btnOptions.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
		Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.btnOptions.Location = New System.Drawing.Point(111, 369)
		Me.btnOptions.Name = "btnOptions"
		Me.btnOptions.Size = New System.Drawing.Size(64, 22)
		Me.btnOptions.TabIndex = 103
		Me.btnOptions.Text = " Options"
		Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ctxOptionButton
		'
		Me.ctxOptionButton.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowManualSelectionPanelToolStripMenuItem, Me.HideManualSelectionPanelToolStripMenuItem, Me.ToolStripSeparator1, Me.cmnuStartSelection, Me.cmnuStopSelection, Me.cmnuClearSelection, Me.ToolStripSeparator2, Me.cmnuDeleteSelectedRecs, Me.cmnuKeepSelectedRecs})
		Me.ctxOptionButton.Name = "ContextMenuStrip1"
		Me.ctxOptionButton.Size = New System.Drawing.Size(258, 170)
		'
		'ShowManualSelectionPanelToolStripMenuItem
		'
		Me.ShowManualSelectionPanelToolStripMenuItem.Name = "ShowManualSelectionPanelToolStripMenuItem"
		Me.ShowManualSelectionPanelToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
		Me.ShowManualSelectionPanelToolStripMenuItem.Text = "Show Manual Selection Panel"
		'
		'HideManualSelectionPanelToolStripMenuItem
		'
		Me.HideManualSelectionPanelToolStripMenuItem.Name = "HideManualSelectionPanelToolStripMenuItem"
		Me.HideManualSelectionPanelToolStripMenuItem.Size = New System.Drawing.Size(257, 22)
		Me.HideManualSelectionPanelToolStripMenuItem.Text = "Hide Manual Selection Panel"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(254, 6)
		'
		'cmnuStartSelection
		'
		Me.cmnuStartSelection.Name = "cmnuStartSelection"
		Me.cmnuStartSelection.Size = New System.Drawing.Size(257, 22)
		Me.cmnuStartSelection.Text = "Start Manual Selection"
		'
		'cmnuStopSelection
		'
		Me.cmnuStopSelection.Enabled = False
		Me.cmnuStopSelection.Name = "cmnuStopSelection"
		Me.cmnuStopSelection.Size = New System.Drawing.Size(257, 22)
		Me.cmnuStopSelection.Text = "End Manual Selection"
		'
		'cmnuClearSelection
		'
		Me.cmnuClearSelection.Enabled = False
		Me.cmnuClearSelection.Name = "cmnuClearSelection"
		Me.cmnuClearSelection.Size = New System.Drawing.Size(257, 22)
		Me.cmnuClearSelection.Text = "Clear Manual Selection"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(254, 6)
		'
		'cmnuDeleteSelectedRecs
		'
		Me.cmnuDeleteSelectedRecs.Enabled = False
		Me.cmnuDeleteSelectedRecs.Name = "cmnuDeleteSelectedRecs"
		Me.cmnuDeleteSelectedRecs.Size = New System.Drawing.Size(257, 22)
		Me.cmnuDeleteSelectedRecs.Text = "Delete Selected Records"
		'
		'cmnuKeepSelectedRecs
		'
		Me.cmnuKeepSelectedRecs.Enabled = False
		Me.cmnuKeepSelectedRecs.Name = "cmnuKeepSelectedRecs"
		Me.cmnuKeepSelectedRecs.Size = New System.Drawing.Size(257, 22)
		Me.cmnuKeepSelectedRecs.Text = "Delete All Records But the Selected"
		'
		'ctxGridHeader
		'
		Me.ctxGridHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuStartSelection_Grid, Me.cmnuStopSelection_Grid, Me.ToolStripSeparator4, Me.cmnuAddSelectedRows})
		Me.ctxGridHeader.Name = "ctxListBox"
		Me.ctxGridHeader.Size = New System.Drawing.Size(193, 76)
		'
		'cmnuStartSelection_Grid
		'
		Me.cmnuStartSelection_Grid.Name = "cmnuStartSelection_Grid"
		Me.cmnuStartSelection_Grid.Size = New System.Drawing.Size(192, 22)
		Me.cmnuStartSelection_Grid.Text = "Start Manual Selection"
		'
		'cmnuStopSelection_Grid
		'
		Me.cmnuStopSelection_Grid.Enabled = False
		Me.cmnuStopSelection_Grid.Name = "cmnuStopSelection_Grid"
		Me.cmnuStopSelection_Grid.Size = New System.Drawing.Size(192, 22)
		Me.cmnuStopSelection_Grid.Text = "End Manual Selection"
		'
		'ToolStripSeparator4
		'
		Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
		Me.ToolStripSeparator4.Size = New System.Drawing.Size(189, 6)
		'
		'cmnuAddSelectedRows
		'
		Me.cmnuAddSelectedRows.Enabled = False
		Me.cmnuAddSelectedRows.Name = "cmnuAddSelectedRows"
		Me.cmnuAddSelectedRows.Size = New System.Drawing.Size(192, 22)
		Me.cmnuAddSelectedRows.Text = "Add Selected Rows"
		'
		'frmShowTableDup
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(742, 416)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.Controls.Add(Me.ProgressBar1)
		Me.Controls.Add(Me.StatusBar1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmShowTableDup"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Duplicates Checking"
		CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TableLayoutPanel1.PerformLayout()
		Me.ctxListBox.ResumeLayout(False)
		Me.ctxOptionButton.ResumeLayout(False)
		Me.ctxGridHeader.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
