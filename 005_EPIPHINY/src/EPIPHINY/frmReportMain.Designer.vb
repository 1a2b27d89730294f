Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReportMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents cboReportTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnSaveReportTemplate As System.Windows.Forms.Button
    Friend WithEvents btnOpenReportTemplate As System.Windows.Forms.Button
    Friend WithEvents btnStartReport As System.Windows.Forms.Button
    Friend WithEvents optBlankTemplate As System.Windows.Forms.RadioButton
    Friend WithEvents optFormatOnlyTemplate As System.Windows.Forms.RadioButton
    Friend WithEvents optTotalTemplate As System.Windows.Forms.RadioButton
    Friend WithEvents ctxMoreOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents btnMoreOptions As System.Windows.Forms.Button
    Friend WithEvents cmnuInsert As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveAs As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSetAsDefault As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFromList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFile As System.Windows.Forms.MenuItem
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkNewQuery As System.Windows.Forms.LinkLabel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReportMain))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lnkNewQuery = New System.Windows.Forms.LinkLabel
        Me.btnMoreOptions = New System.Windows.Forms.Button
        Me.optBlankTemplate = New System.Windows.Forms.RadioButton
        Me.optFormatOnlyTemplate = New System.Windows.Forms.RadioButton
        Me.optTotalTemplate = New System.Windows.Forms.RadioButton
        Me.btnSaveReportTemplate = New System.Windows.Forms.Button
        Me.btnOpenReportTemplate = New System.Windows.Forms.Button
        Me.cboReportTemplate = New System.Windows.Forms.ComboBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnStartReport = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnClose = New System.Windows.Forms.Button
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBox1, 3)
        Me.GroupBox1.Controls.Add(Me.lnkNewQuery)
        Me.GroupBox1.Controls.Add(Me.btnMoreOptions)
        Me.GroupBox1.Controls.Add(Me.optBlankTemplate)
        Me.GroupBox1.Controls.Add(Me.optFormatOnlyTemplate)
        Me.GroupBox1.Controls.Add(Me.optTotalTemplate)
        Me.GroupBox1.Controls.Add(Me.btnSaveReportTemplate)
        Me.GroupBox1.Controls.Add(Me.btnOpenReportTemplate)
        Me.GroupBox1.Controls.Add(Me.cboReportTemplate)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(163, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(398, 174)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lnkNewQuery
        '
        Me.lnkNewQuery.Location = New System.Drawing.Point(35, 21)
        Me.lnkNewQuery.Name = "lnkNewQuery"
        Me.lnkNewQuery.Size = New System.Drawing.Size(272, 20)
        Me.lnkNewQuery.TabIndex = 19
        Me.lnkNewQuery.TabStop = True
        Me.lnkNewQuery.Text = " Create a query and start over"
        '
        'btnMoreOptions
        '
        Me.btnMoreOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoreOptions.ForeColor = System.Drawing.Color.Black
        Me.btnMoreOptions.Image = CType(resources.GetObject("btnMoreOptions.Image"), System.Drawing.Image)
        Me.btnMoreOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMoreOptions.Location = New System.Drawing.Point(291, 141)
        Me.btnMoreOptions.Name = "btnMoreOptions"
        Me.btnMoreOptions.Size = New System.Drawing.Size(92, 22)
        Me.btnMoreOptions.TabIndex = 17
        Me.btnMoreOptions.Text = "More Options ..."
        Me.btnMoreOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optBlankTemplate
        '
        Me.optBlankTemplate.Checked = True
        Me.optBlankTemplate.Location = New System.Drawing.Point(15, 50)
        Me.optBlankTemplate.Name = "optBlankTemplate"
        Me.optBlankTemplate.Size = New System.Drawing.Size(292, 20)
        Me.optBlankTemplate.TabIndex = 16
        Me.optBlankTemplate.TabStop = True
        Me.optBlankTemplate.Text = " Work on current query result"
        '
        'optFormatOnlyTemplate
        '
        Me.optFormatOnlyTemplate.Location = New System.Drawing.Point(15, 79)
        Me.optFormatOnlyTemplate.Name = "optFormatOnlyTemplate"
        Me.optFormatOnlyTemplate.Size = New System.Drawing.Size(352, 20)
        Me.optFormatOnlyTemplate.TabIndex = 15
        Me.optFormatOnlyTemplate.Text = " Work on current query result with existing format template"
        '
        'optTotalTemplate
        '
        Me.optTotalTemplate.Location = New System.Drawing.Point(15, 108)
        Me.optTotalTemplate.Name = "optTotalTemplate"
        Me.optTotalTemplate.Size = New System.Drawing.Size(292, 20)
        Me.optTotalTemplate.TabIndex = 14
        Me.optTotalTemplate.Text = " Start from Existing Template"
        '
        'btnSaveReportTemplate
        '
        Me.btnSaveReportTemplate.Image = CType(resources.GetObject("btnSaveReportTemplate.Image"), System.Drawing.Image)
        Me.btnSaveReportTemplate.Location = New System.Drawing.Point(355, 105)
        Me.btnSaveReportTemplate.Name = "btnSaveReportTemplate"
        Me.btnSaveReportTemplate.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveReportTemplate.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.btnSaveReportTemplate, "Save the template.")
        '
        'btnOpenReportTemplate
        '
        Me.btnOpenReportTemplate.Image = CType(resources.GetObject("btnOpenReportTemplate.Image"), System.Drawing.Image)
        Me.btnOpenReportTemplate.Location = New System.Drawing.Point(331, 105)
        Me.btnOpenReportTemplate.Name = "btnOpenReportTemplate"
        Me.btnOpenReportTemplate.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenReportTemplate.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.btnOpenReportTemplate, "Open a template.")
        '
        'cboReportTemplate
        '
        Me.cboReportTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportTemplate.Items.AddRange(New Object() {"Generic Crosstab Report (RapidReport)"})
        Me.cboReportTemplate.Location = New System.Drawing.Point(15, 141)
        Me.cboReportTemplate.Name = "cboReportTemplate"
        Me.cboReportTemplate.Size = New System.Drawing.Size(260, 21)
        Me.cboReportTemplate.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.cboReportTemplate, "Available report templates saved in this project. ")
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox2.Name = "PictureBox2"
        Me.TableLayoutPanel1.SetRowSpan(Me.PictureBox2, 2)
        Me.PictureBox2.Size = New System.Drawing.Size(154, 208)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox2.TabIndex = 61
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Report Archive.")
        '
        'btnStartReport
        '
        Me.btnStartReport.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnStartReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStartReport.Location = New System.Drawing.Point(494, 186)
        Me.btnStartReport.Name = "btnStartReport"
        Me.btnStartReport.Size = New System.Drawing.Size(60, 22)
        Me.btnStartReport.TabIndex = 62
        Me.btnStartReport.Text = "Run"
        '
        'btnClose
        '
        Me.btnClose.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(414, 186)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 22)
        Me.btnClose.TabIndex = 63
        Me.btnClose.Text = "Close"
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 160.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnStartReport, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnClose, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(564, 214)
        Me.TableLayoutPanel1.TabIndex = 64
        '
        'frmReportMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(564, 214)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(580, 250)
        Me.Name = "frmReportMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Management"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
