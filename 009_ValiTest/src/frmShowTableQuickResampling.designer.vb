<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowTableQuickResampling
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCount As System.Windows.Forms.TextBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel_ALL As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chklstParameter As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklstLocation As System.Windows.Forms.CheckedListBox
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents TableLayoutPanel_P As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel_L As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnAllP As System.Windows.Forms.Button
    Friend WithEvents btnNoneP As System.Windows.Forms.Button
    Friend WithEvents btnInverseP As System.Windows.Forms.Button
    Friend WithEvents btnAllL As System.Windows.Forms.Button
    Friend WithEvents btnNoneL As System.Windows.Forms.Button
    Friend WithEvents btnInverseL As System.Windows.Forms.Button
    Friend WithEvents btnOpenP As System.Windows.Forms.Button
    Friend WithEvents btnOpenL As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowTableQuickResampling))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCount = New System.Windows.Forms.TextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnAllP = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnNoneP = New System.Windows.Forms.Button()
        Me.btnInverseP = New System.Windows.Forms.Button()
        Me.btnAllL = New System.Windows.Forms.Button()
        Me.btnNoneL = New System.Windows.Forms.Button()
        Me.btnInverseL = New System.Windows.Forms.Button()
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel()
        Me.TableLayoutPanel_ALL = New System.Windows.Forms.TableLayoutPanel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.TableLayoutPanel_P = New System.Windows.Forms.TableLayoutPanel()
        Me.chklstParameter = New System.Windows.Forms.CheckedListBox()
        Me.btnOpenP = New System.Windows.Forms.Button()
        Me.TableLayoutPanel_L = New System.Windows.Forms.TableLayoutPanel()
        Me.btnOpenL = New System.Windows.Forms.Button()
        Me.chklstLocation = New System.Windows.Forms.CheckedListBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel_ALL.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel_P.SuspendLayout()
        Me.TableLayoutPanel_L.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(667, 364)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 3, 5, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(52, 22)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(49, 396)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(48, 16)
        Me.ProgressBar1.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.Location = New System.Drawing.Point(3, 366)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 20)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Keep one of every "
        '
        'txtCount
        '
        Me.txtCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCount.Location = New System.Drawing.Point(103, 363)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(34, 20)
        Me.txtCount.TabIndex = 3
        '
        'btnAllP
        '
        Me.btnAllP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAllP.ImageIndex = 0
        Me.btnAllP.ImageList = Me.ImageList1
        Me.btnAllP.Location = New System.Drawing.Point(165, 36)
        Me.btnAllP.Name = "btnAllP"
        Me.btnAllP.Size = New System.Drawing.Size(22, 22)
        Me.btnAllP.TabIndex = 96
        Me.ToolTip1.SetToolTip(Me.btnAllP, "Select all")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        '
        'btnNoneP
        '
        Me.btnNoneP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNoneP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNoneP.ImageIndex = 1
        Me.btnNoneP.ImageList = Me.ImageList1
        Me.btnNoneP.Location = New System.Drawing.Point(165, 64)
        Me.btnNoneP.Name = "btnNoneP"
        Me.btnNoneP.Size = New System.Drawing.Size(22, 22)
        Me.btnNoneP.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnNoneP, "Select none")
        '
        'btnInverseP
        '
        Me.btnInverseP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInverseP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverseP.ImageIndex = 2
        Me.btnInverseP.ImageList = Me.ImageList1
        Me.btnInverseP.Location = New System.Drawing.Point(165, 92)
        Me.btnInverseP.Name = "btnInverseP"
        Me.btnInverseP.Size = New System.Drawing.Size(22, 22)
        Me.btnInverseP.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.btnInverseP, "Reverse selection")
        '
        'btnAllL
        '
        Me.btnAllL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAllL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAllL.ImageIndex = 0
        Me.btnAllL.ImageList = Me.ImageList1
        Me.btnAllL.Location = New System.Drawing.Point(165, 34)
        Me.btnAllL.Name = "btnAllL"
        Me.btnAllL.Size = New System.Drawing.Size(22, 22)
        Me.btnAllL.TabIndex = 100
        Me.ToolTip1.SetToolTip(Me.btnAllL, "Select all")
        '
        'btnNoneL
        '
        Me.btnNoneL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNoneL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNoneL.ImageIndex = 1
        Me.btnNoneL.ImageList = Me.ImageList1
        Me.btnNoneL.Location = New System.Drawing.Point(165, 62)
        Me.btnNoneL.Name = "btnNoneL"
        Me.btnNoneL.Size = New System.Drawing.Size(22, 22)
        Me.btnNoneL.TabIndex = 101
        Me.ToolTip1.SetToolTip(Me.btnNoneL, "Select none")
        '
        'btnInverseL
        '
        Me.btnInverseL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInverseL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverseL.ImageIndex = 2
        Me.btnInverseL.ImageList = Me.ImageList1
        Me.btnInverseL.Location = New System.Drawing.Point(165, 90)
        Me.btnInverseL.Name = "btnInverseL"
        Me.btnInverseL.Size = New System.Drawing.Size(22, 22)
        Me.btnInverseL.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.btnInverseL, "Reverse selection")
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel_ALL.SetColumnSpan(Me.DataGridView1, 3)
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 3)
        Me.DataGridView1.Name = "DataGridView1"
        Me.TableLayoutPanel_ALL.SetRowSpan(Me.DataGridView1, 2)
        Me.DataGridView1.Size = New System.Drawing.Size(518, 354)
        Me.DataGridView1.TabIndex = 10
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(587, 364)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 3, 5, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 392)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(724, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 94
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
        Me.stpMessage.Width = 676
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
        'TableLayoutPanel_ALL
        '
        Me.TableLayoutPanel_ALL.ColumnCount = 5
        Me.TableLayoutPanel_ALL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel_ALL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel_ALL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_ALL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel_ALL.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel_ALL.Controls.Add(Me.btnOK, 4, 2)
        Me.TableLayoutPanel_ALL.Controls.Add(Me.btnCancel, 3, 2)
        Me.TableLayoutPanel_ALL.Controls.Add(Me.txtCount, 1, 2)
        Me.TableLayoutPanel_ALL.Controls.Add(Me.Label1, 0, 2)
        Me.TableLayoutPanel_ALL.Controls.Add(Me.DataGridView1, 0, 0)
        Me.TableLayoutPanel_ALL.Controls.Add(Me.SplitContainer1, 3, 0)
        Me.TableLayoutPanel_ALL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_ALL.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_ALL.Name = "TableLayoutPanel_ALL"
        Me.TableLayoutPanel_ALL.RowCount = 3
        Me.TableLayoutPanel_ALL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_ALL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_ALL.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel_ALL.Size = New System.Drawing.Size(724, 392)
        Me.TableLayoutPanel_ALL.TabIndex = 95
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel_ALL.SetColumnSpan(Me.SplitContainer1, 2)
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(527, 3)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel_P)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel_L)
        Me.TableLayoutPanel_ALL.SetRowSpan(Me.SplitContainer1, 2)
        Me.SplitContainer1.Size = New System.Drawing.Size(194, 354)
        Me.SplitContainer1.SplitterDistance = 177
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 11
        '
        'TableLayoutPanel_P
        '
        Me.TableLayoutPanel_P.ColumnCount = 2
        Me.TableLayoutPanel_P.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_P.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_P.Controls.Add(Me.chklstParameter, 0, 0)
        Me.TableLayoutPanel_P.Controls.Add(Me.btnOpenP, 1, 4)
        Me.TableLayoutPanel_P.Controls.Add(Me.btnAllP, 1, 1)
        Me.TableLayoutPanel_P.Controls.Add(Me.btnInverseP, 1, 3)
        Me.TableLayoutPanel_P.Controls.Add(Me.btnNoneP, 1, 2)
        Me.TableLayoutPanel_P.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_P.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_P.Name = "TableLayoutPanel_P"
        Me.TableLayoutPanel_P.RowCount = 6
        Me.TableLayoutPanel_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_P.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_P.Size = New System.Drawing.Size(190, 173)
        Me.TableLayoutPanel_P.TabIndex = 0
        '
        'chklstParameter
        '
        Me.chklstParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstParameter.FormattingEnabled = True
        Me.chklstParameter.Location = New System.Drawing.Point(3, 3)
        Me.chklstParameter.Name = "chklstParameter"
        Me.TableLayoutPanel_P.SetRowSpan(Me.chklstParameter, 6)
        Me.chklstParameter.Size = New System.Drawing.Size(156, 154)
        Me.chklstParameter.TabIndex = 11
        '
        'btnOpenP
        '
        Me.btnOpenP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenP.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnOpenP.ImageIndex = 3
        Me.btnOpenP.ImageList = Me.ImageList1
        Me.btnOpenP.Location = New System.Drawing.Point(165, 120)
        Me.btnOpenP.Name = "btnOpenP"
        Me.btnOpenP.Size = New System.Drawing.Size(22, 22)
        Me.btnOpenP.TabIndex = 99
        '
        'TableLayoutPanel_L
        '
        Me.TableLayoutPanel_L.ColumnCount = 2
        Me.TableLayoutPanel_L.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_L.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_L.Controls.Add(Me.btnAllL, 1, 1)
        Me.TableLayoutPanel_L.Controls.Add(Me.btnOpenL, 1, 4)
        Me.TableLayoutPanel_L.Controls.Add(Me.btnNoneL, 1, 2)
        Me.TableLayoutPanel_L.Controls.Add(Me.chklstLocation, 0, 0)
        Me.TableLayoutPanel_L.Controls.Add(Me.btnInverseL, 1, 3)
        Me.TableLayoutPanel_L.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_L.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_L.Name = "TableLayoutPanel_L"
        Me.TableLayoutPanel_L.RowCount = 6
        Me.TableLayoutPanel_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_L.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_L.Size = New System.Drawing.Size(190, 171)
        Me.TableLayoutPanel_L.TabIndex = 1
        '
        'btnOpenL
        '
        Me.btnOpenL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnOpenL.ImageIndex = 3
        Me.btnOpenL.ImageList = Me.ImageList1
        Me.btnOpenL.Location = New System.Drawing.Point(165, 118)
        Me.btnOpenL.Name = "btnOpenL"
        Me.btnOpenL.Size = New System.Drawing.Size(22, 22)
        Me.btnOpenL.TabIndex = 103
        '
        'chklstLocation
        '
        Me.chklstLocation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstLocation.FormattingEnabled = True
        Me.chklstLocation.Location = New System.Drawing.Point(3, 3)
        Me.chklstLocation.Name = "chklstLocation"
        Me.TableLayoutPanel_L.SetRowSpan(Me.chklstLocation, 6)
        Me.chklstLocation.Size = New System.Drawing.Size(156, 154)
        Me.chklstLocation.TabIndex = 12
        '
        'frmShowTableQuickResampling
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(724, 414)
        Me.Controls.Add(Me.TableLayoutPanel_ALL)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(740, 450)
        Me.Name = "frmShowTableQuickResampling"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Resampling the data"
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel_ALL.ResumeLayout(False)
        Me.TableLayoutPanel_ALL.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel_P.ResumeLayout(False)
        Me.TableLayoutPanel_L.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
