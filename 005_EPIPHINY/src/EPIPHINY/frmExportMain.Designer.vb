Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExportMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportMain))
        Me.SplitContainer_OverAll_LR = New System.Windows.Forms.SplitContainer
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabExportMain = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.optWhole = New System.Windows.Forms.RadioButton
        Me.optRapidReport = New System.Windows.Forms.RadioButton
        Me.cboExportTemplate = New System.Windows.Forms.ComboBox
        Me.tabAdv = New System.Windows.Forms.TabPage
        Me.SplitContainer_SubTab_LR = New System.Windows.Forms.SplitContainer
        Me.btnLinkDown = New System.Windows.Forms.Button
        Me.btnOpenImportTemplate = New System.Windows.Forms.Button
        Me.btnLinkUp = New System.Windows.Forms.Button
        Me.btnRemoveFromAll = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstUser = New System.Windows.Forms.ListBox
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.lstAll = New System.Windows.Forms.ListBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnRun = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ctxMoreOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuInsert = New System.Windows.Forms.MenuItem
        Me.cmnuOpen = New System.Windows.Forms.MenuItem
        Me.cmnuSaveAs = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveFromList = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveFile = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.cmnuSetAsDefault = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.cmnuEdit = New System.Windows.Forms.MenuItem
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.SplitContainer_OverAll_LR.Panel1.SuspendLayout()
        Me.SplitContainer_OverAll_LR.Panel2.SuspendLayout()
        Me.SplitContainer_OverAll_LR.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabExportMain.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabAdv.SuspendLayout()
        Me.SplitContainer_SubTab_LR.Panel1.SuspendLayout()
        Me.SplitContainer_SubTab_LR.Panel2.SuspendLayout()
        Me.SplitContainer_SubTab_LR.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer_OverAll_LR
        '
        Me.SplitContainer_OverAll_LR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_OverAll_LR.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_OverAll_LR.Name = "SplitContainer_OverAll_LR"
        '
        'SplitContainer_OverAll_LR.Panel1
        '
        Me.SplitContainer_OverAll_LR.Panel1.Controls.Add(Me.PictureBox2)
        '
        'SplitContainer_OverAll_LR.Panel2
        '
        Me.SplitContainer_OverAll_LR.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer_OverAll_LR.Size = New System.Drawing.Size(534, 244)
        Me.SplitContainer_OverAll_LR.SplitterDistance = 128
        Me.SplitContainer_OverAll_LR.SplitterWidth = 1
        Me.SplitContainer_OverAll_LR.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(128, 244)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 62
        Me.PictureBox2.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRun, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(405, 244)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.tabExportMain)
        Me.TabControl1.Controls.Add(Me.tabAdv)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(399, 208)
        Me.TabControl1.TabIndex = 0
        '
        'tabExportMain
        '
        Me.tabExportMain.Controls.Add(Me.GroupBox1)
        Me.tabExportMain.Location = New System.Drawing.Point(4, 22)
        Me.tabExportMain.Name = "tabExportMain"
        Me.tabExportMain.Padding = New System.Windows.Forms.Padding(3)
        Me.tabExportMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.tabExportMain.Size = New System.Drawing.Size(391, 182)
        Me.tabExportMain.TabIndex = 0
        Me.tabExportMain.Text = "Export"
        Me.tabExportMain.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optWhole)
        Me.GroupBox1.Controls.Add(Me.optRapidReport)
        Me.GroupBox1.Controls.Add(Me.cboExportTemplate)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(385, 176)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 103)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(133, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Start from existing template"
        '
        'optWhole
        '
        Me.optWhole.Checked = True
        Me.optWhole.Location = New System.Drawing.Point(23, 20)
        Me.optWhole.Name = "optWhole"
        Me.optWhole.Size = New System.Drawing.Size(333, 20)
        Me.optWhole.TabIndex = 0
        Me.optWhole.TabStop = True
        Me.optWhole.Text = "Export the whole database"
        '
        'optRapidReport
        '
        Me.optRapidReport.Location = New System.Drawing.Point(23, 61)
        Me.optRapidReport.Name = "optRapidReport"
        Me.optRapidReport.Size = New System.Drawing.Size(315, 20)
        Me.optRapidReport.TabIndex = 1
        Me.optRapidReport.Text = "Export the current query result"
        '
        'cboExportTemplate
        '
        Me.cboExportTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExportTemplate.Location = New System.Drawing.Point(23, 135)
        Me.cboExportTemplate.Name = "cboExportTemplate"
        Me.cboExportTemplate.Size = New System.Drawing.Size(314, 21)
        Me.cboExportTemplate.TabIndex = 3
        '
        'tabAdv
        '
        Me.tabAdv.Controls.Add(Me.SplitContainer_SubTab_LR)
        Me.tabAdv.Location = New System.Drawing.Point(4, 22)
        Me.tabAdv.Name = "tabAdv"
        Me.tabAdv.Padding = New System.Windows.Forms.Padding(3)
        Me.tabAdv.Size = New System.Drawing.Size(391, 182)
        Me.tabAdv.TabIndex = 1
        Me.tabAdv.Text = "More options"
        Me.tabAdv.UseVisualStyleBackColor = True
        '
        'SplitContainer_SubTab_LR
        '
        Me.SplitContainer_SubTab_LR.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_SubTab_LR.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_SubTab_LR.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer_SubTab_LR.Name = "SplitContainer_SubTab_LR"
        '
        'SplitContainer_SubTab_LR.Panel1
        '
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnLinkDown)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnOpenImportTemplate)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnLinkUp)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.btnRemoveFromAll)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer_SubTab_LR.Panel1.Controls.Add(Me.lstUser)
        '
        'SplitContainer_SubTab_LR.Panel2
        '
        Me.SplitContainer_SubTab_LR.Panel2.Controls.Add(Me.btnRefresh)
        Me.SplitContainer_SubTab_LR.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer_SubTab_LR.Panel2.Controls.Add(Me.lstAll)
        Me.SplitContainer_SubTab_LR.Size = New System.Drawing.Size(385, 176)
        Me.SplitContainer_SubTab_LR.SplitterDistance = 184
        Me.SplitContainer_SubTab_LR.SplitterWidth = 2
        Me.SplitContainer_SubTab_LR.TabIndex = 2
        '
        'btnLinkDown
        '
        Me.btnLinkDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLinkDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLinkDown.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLinkDown.Image = CType(resources.GetObject("btnLinkDown.Image"), System.Drawing.Image)
        Me.btnLinkDown.Location = New System.Drawing.Point(151, 119)
        Me.btnLinkDown.Name = "btnLinkDown"
        Me.btnLinkDown.Size = New System.Drawing.Size(24, 24)
        Me.btnLinkDown.TabIndex = 157
        '
        'btnOpenImportTemplate
        '
        Me.btnOpenImportTemplate.Image = CType(resources.GetObject("btnOpenImportTemplate.Image"), System.Drawing.Image)
        Me.btnOpenImportTemplate.Location = New System.Drawing.Point(151, 65)
        Me.btnOpenImportTemplate.Name = "btnOpenImportTemplate"
        Me.btnOpenImportTemplate.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenImportTemplate.TabIndex = 6
        '
        'btnLinkUp
        '
        Me.btnLinkUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLinkUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLinkUp.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnLinkUp.Image = CType(resources.GetObject("btnLinkUp.Image"), System.Drawing.Image)
        Me.btnLinkUp.Location = New System.Drawing.Point(151, 95)
        Me.btnLinkUp.Name = "btnLinkUp"
        Me.btnLinkUp.Size = New System.Drawing.Size(24, 24)
        Me.btnLinkUp.TabIndex = 156
        '
        'btnRemoveFromAll
        '
        Me.btnRemoveFromAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemoveFromAll.Image = CType(resources.GetObject("btnRemoveFromAll.Image"), System.Drawing.Image)
        Me.btnRemoveFromAll.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRemoveFromAll.Location = New System.Drawing.Point(151, 35)
        Me.btnRemoveFromAll.Name = "btnRemoveFromAll"
        Me.btnRemoveFromAll.Size = New System.Drawing.Size(24, 24)
        Me.btnRemoveFromAll.TabIndex = 154
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(74, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "User Selected"
        '
        'lstUser
        '
        Me.lstUser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUser.FormattingEnabled = True
        Me.lstUser.Location = New System.Drawing.Point(3, 22)
        Me.lstUser.Name = "lstUser"
        Me.lstUser.Size = New System.Drawing.Size(140, 121)
        Me.lstUser.TabIndex = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(172, 119)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Click here to get updates online.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "All System Available"
        '
        'lstAll
        '
        Me.lstAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstAll.FormattingEnabled = True
        Me.lstAll.Location = New System.Drawing.Point(7, 22)
        Me.lstAll.Name = "lstAll"
        Me.lstAll.Size = New System.Drawing.Size(155, 121)
        Me.lstAll.TabIndex = 1
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(260, 218)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 22)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'btnRun
        '
        Me.btnRun.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(340, 218)
        Me.btnRun.Margin = New System.Windows.Forms.Padding(3, 3, 5, 3)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(60, 22)
        Me.btnRun.TabIndex = 2
        Me.btnRun.Text = "Run"
        '
        'ctxMoreOptions
        '
        Me.ctxMoreOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuInsert, Me.MenuItem2, Me.MenuItem4, Me.cmnuSetAsDefault, Me.MenuItem8, Me.cmnuEdit})
        '
        'cmnuInsert
        '
        Me.cmnuInsert.Index = 0
        Me.cmnuInsert.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOpen, Me.cmnuSaveAs})
        Me.cmnuInsert.Text = "Add New"
        '
        'cmnuOpen
        '
        Me.cmnuOpen.Index = 0
        Me.cmnuOpen.Text = "From Existing Template"
        '
        'cmnuSaveAs
        '
        Me.cmnuSaveAs.Index = 1
        Me.cmnuSaveAs.Text = "Save current As"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRemoveFromList, Me.cmnuRemoveFile})
        Me.MenuItem2.Text = "Delete"
        '
        'cmnuRemoveFromList
        '
        Me.cmnuRemoveFromList.Index = 0
        Me.cmnuRemoveFromList.Text = "From List"
        '
        'cmnuRemoveFile
        '
        Me.cmnuRemoveFile.Index = 1
        Me.cmnuRemoveFile.Text = "From List and Delete the Template File"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 2
        Me.MenuItem4.Text = "-"
        '
        'cmnuSetAsDefault
        '
        Me.cmnuSetAsDefault.Index = 3
        Me.cmnuSetAsDefault.Text = "Set As Default"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 4
        Me.MenuItem8.Text = "-"
        '
        'cmnuEdit
        '
        Me.cmnuEdit.Index = 5
        Me.cmnuEdit.Text = "Edit"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmExportMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 244)
        Me.Controls.Add(Me.SplitContainer_OverAll_LR)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(550, 280)
        Me.Name = "frmExportMain"
        Me.Text = "Export Management"
        Me.SplitContainer_OverAll_LR.Panel1.ResumeLayout(False)
        Me.SplitContainer_OverAll_LR.Panel2.ResumeLayout(False)
        Me.SplitContainer_OverAll_LR.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabExportMain.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.tabAdv.ResumeLayout(False)
        Me.SplitContainer_SubTab_LR.Panel1.ResumeLayout(False)
        Me.SplitContainer_SubTab_LR.Panel1.PerformLayout()
        Me.SplitContainer_SubTab_LR.Panel2.ResumeLayout(False)
        Me.SplitContainer_SubTab_LR.Panel2.PerformLayout()
        Me.SplitContainer_SubTab_LR.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer_OverAll_LR As System.Windows.Forms.SplitContainer
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabExportMain As System.Windows.Forms.TabPage
    Friend WithEvents tabAdv As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optWhole As System.Windows.Forms.RadioButton
    Friend WithEvents optRapidReport As System.Windows.Forms.RadioButton
    Friend WithEvents cboExportTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstAll As System.Windows.Forms.ListBox
    Friend WithEvents lstUser As System.Windows.Forms.ListBox
    Friend WithEvents SplitContainer_SubTab_LR As System.Windows.Forms.SplitContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents btnLinkDown As System.Windows.Forms.Button
    Public WithEvents btnLinkUp As System.Windows.Forms.Button
    Friend WithEvents btnRemoveFromAll As System.Windows.Forms.Button
    Friend WithEvents btnOpenImportTemplate As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuInsert As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFromList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetAsDefault As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
End Namespace
