Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMySQL
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnRun As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSaveQuickLinkAs_MySQL As System.Windows.Forms.Button
    Public WithEvents btnRemove_MySQL As System.Windows.Forms.Button
    Friend WithEvents txtInputMySQL5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents btnMySQL_ConnectionTest As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtInputMySQL3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblMy2 As System.Windows.Forms.Label
    Friend WithEvents lblMy1 As System.Windows.Forms.Label
    Friend WithEvents cboQuickLink_MySQL As System.Windows.Forms.ComboBox
    Friend WithEvents txtInputMySQL1 As System.Windows.Forms.TextBox
    Friend WithEvents txtInputMySQL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInputMySQL4 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMySQL))
        Me.btnRun = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnRemove_MySQL = New System.Windows.Forms.Button
        Me.lblMy1 = New System.Windows.Forms.Label
        Me.btnPreview = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.btnSaveQuickLinkAs_MySQL = New System.Windows.Forms.Button
        Me.txtInputMySQL5 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnMySQL_ConnectionTest = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtInputMySQL3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblMy2 = New System.Windows.Forms.Label
        Me.cboQuickLink_MySQL = New System.Windows.Forms.ComboBox
        Me.txtInputMySQL1 = New System.Windows.Forms.TextBox
        Me.txtInputMySQL2 = New System.Windows.Forms.TextBox
        Me.txtInputMySQL4 = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(346, 4)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(52, 22)
        Me.btnRun.TabIndex = 0
        Me.btnRun.Text = "OK"
        '
        'btnRemove_MySQL
        '
        Me.btnRemove_MySQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove_MySQL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove_MySQL.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove_MySQL.Image = CType(resources.GetObject("btnRemove_MySQL.Image"), System.Drawing.Image)
        Me.btnRemove_MySQL.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove_MySQL.Location = New System.Drawing.Point(100, 182)
        Me.btnRemove_MySQL.Name = "btnRemove_MySQL"
        Me.btnRemove_MySQL.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove_MySQL.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.btnRemove_MySQL, "Remove the selected field from the list that will be imported")
        '
        'lblMy1
        '
        Me.lblMy1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMy1.AutoSize = True
        Me.lblMy1.Location = New System.Drawing.Point(13, 39)
        Me.lblMy1.Name = "lblMy1"
        Me.lblMy1.Size = New System.Drawing.Size(111, 13)
        Me.lblMy1.TabIndex = 11
        Me.lblMy1.Text = "Host Address"
        Me.lblMy1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lblMy1, "Double click to reset")
        '
        'btnPreview
        '
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPreview.Location = New System.Drawing.Point(12, 4)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(116, 22)
        Me.btnPreview.TabIndex = 1
        Me.btnPreview.Text = "Preview target table"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnPreview)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnRun)
        Me.SplitContainer1.Panel2MinSize = 30
        Me.SplitContainer1.Size = New System.Drawing.Size(414, 264)
        Me.SplitContainer1.SplitterDistance = 233
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 4
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnSaveQuickLinkAs_MySQL, 2, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.btnRemove_MySQL, 1, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInputMySQL5, 2, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label5, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnMySQL_ConnectionTest, 3, 13)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 1, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInputMySQL3, 2, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMy2, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.lblMy1, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.cboQuickLink_MySQL, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInputMySQL1, 2, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInputMySQL2, 2, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.txtInputMySQL4, 2, 9)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 15
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(410, 229)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'btnSaveQuickLinkAs_MySQL
        '
        Me.btnSaveQuickLinkAs_MySQL.Image = CType(resources.GetObject("btnSaveQuickLinkAs_MySQL.Image"), System.Drawing.Image)
        Me.btnSaveQuickLinkAs_MySQL.Location = New System.Drawing.Point(130, 182)
        Me.btnSaveQuickLinkAs_MySQL.Name = "btnSaveQuickLinkAs_MySQL"
        Me.btnSaveQuickLinkAs_MySQL.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveQuickLinkAs_MySQL.TabIndex = 11
        '
        'txtInputMySQL5
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInputMySQL5, 2)
        Me.txtInputMySQL5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInputMySQL5.Location = New System.Drawing.Point(130, 153)
        Me.txtInputMySQL5.Name = "txtInputMySQL5"
        Me.txtInputMySQL5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtInputMySQL5.Size = New System.Drawing.Size(266, 20)
        Me.txtInputMySQL5.TabIndex = 4
        Me.txtInputMySQL5.UseSystemPasswordChar = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(13, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Saved Quick Link"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnMySQL_ConnectionTest
        '
        Me.btnMySQL_ConnectionTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMySQL_ConnectionTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnMySQL_ConnectionTest.Location = New System.Drawing.Point(301, 184)
        Me.btnMySQL_ConnectionTest.Name = "btnMySQL_ConnectionTest"
        Me.btnMySQL_ConnectionTest.Size = New System.Drawing.Size(95, 22)
        Me.btnMySQL_ConnectionTest.TabIndex = 4
        Me.btnMySQL_ConnectionTest.Text = "Test Connection "
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 155)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Password"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 126)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(111, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "User Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInputMySQL3
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInputMySQL3, 2)
        Me.txtInputMySQL3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInputMySQL3.Location = New System.Drawing.Point(130, 95)
        Me.txtInputMySQL3.Name = "txtInputMySQL3"
        Me.txtInputMySQL3.Size = New System.Drawing.Size(266, 20)
        Me.txtInputMySQL3.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Database Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMy2
        '
        Me.lblMy2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMy2.AutoSize = True
        Me.lblMy2.Location = New System.Drawing.Point(13, 68)
        Me.lblMy2.Name = "lblMy2"
        Me.lblMy2.Size = New System.Drawing.Size(111, 13)
        Me.lblMy2.TabIndex = 13
        Me.lblMy2.Text = "Port Number"
        Me.lblMy2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboQuickLink_MySQL
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboQuickLink_MySQL, 2)
        Me.cboQuickLink_MySQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboQuickLink_MySQL.FormattingEnabled = True
        Me.cboQuickLink_MySQL.Location = New System.Drawing.Point(130, 8)
        Me.cboQuickLink_MySQL.Name = "cboQuickLink_MySQL"
        Me.cboQuickLink_MySQL.Size = New System.Drawing.Size(266, 21)
        Me.cboQuickLink_MySQL.TabIndex = 10
        '
        'txtInputMySQL1
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInputMySQL1, 2)
        Me.txtInputMySQL1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInputMySQL1.Location = New System.Drawing.Point(130, 37)
        Me.txtInputMySQL1.Name = "txtInputMySQL1"
        Me.txtInputMySQL1.Size = New System.Drawing.Size(266, 20)
        Me.txtInputMySQL1.TabIndex = 0
        '
        'txtInputMySQL2
        '
        Me.txtInputMySQL2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInputMySQL2.Location = New System.Drawing.Point(130, 66)
        Me.txtInputMySQL2.Name = "txtInputMySQL2"
        Me.txtInputMySQL2.Size = New System.Drawing.Size(130, 20)
        Me.txtInputMySQL2.TabIndex = 1
        Me.txtInputMySQL2.Text = "3306"
        '
        'txtInputMySQL4
        '
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtInputMySQL4, 2)
        Me.txtInputMySQL4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInputMySQL4.Location = New System.Drawing.Point(130, 124)
        Me.txtInputMySQL4.Name = "txtInputMySQL4"
        Me.txtInputMySQL4.Size = New System.Drawing.Size(266, 20)
        Me.txtInputMySQL4.TabIndex = 3
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(294, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'frmMySQL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(414, 264)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(430, 300)
        Me.Name = "frmMySQL"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "MySQL DB Connection"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
