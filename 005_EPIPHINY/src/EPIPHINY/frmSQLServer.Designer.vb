Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSQLServer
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtInput2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput1 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txtInput4 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSQL_ConnectionTest As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboQuickLink_SQL As System.Windows.Forms.ComboBox
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnSaveQuickLinkAs_SQL As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents cboAuthentication As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSQLServer))
        Me.btnRun = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lbl1 = New System.Windows.Forms.Label
        Me.btnRemove = New System.Windows.Forms.Button
        Me.btnSaveQuickLinkAs_SQL = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.cboAuthentication = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSQL_ConnectionTest = New System.Windows.Forms.Button
        Me.txtInput5 = New System.Windows.Forms.TextBox
        Me.txtInput4 = New System.Windows.Forms.TextBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.txtInput3 = New System.Windows.Forms.TextBox
        Me.txtInput2 = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.txtInput1 = New System.Windows.Forms.TextBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.cboQuickLink_SQL = New System.Windows.Forms.ComboBox
        Me.btnPreview = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.btnCancel = New System.Windows.Forms.Button
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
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
        'lbl1
        '
        Me.lbl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl1.Location = New System.Drawing.Point(13, 36)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(111, 20)
        Me.lbl1.TabIndex = 1
        Me.lbl1.Text = "SQl Server Network"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.lbl1, "Double click to reset")
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(100, 211)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Remove the selected field from the list that will be imported")
        '
        'btnSaveQuickLinkAs_SQL
        '
        Me.btnSaveQuickLinkAs_SQL.Image = CType(resources.GetObject("btnSaveQuickLinkAs_SQL.Image"), System.Drawing.Image)
        Me.btnSaveQuickLinkAs_SQL.Location = New System.Drawing.Point(130, 211)
        Me.btnSaveQuickLinkAs_SQL.Name = "btnSaveQuickLinkAs_SQL"
        Me.btnSaveQuickLinkAs_SQL.Size = New System.Drawing.Size(24, 24)
        Me.btnSaveQuickLinkAs_SQL.TabIndex = 10
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboAuthentication, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveQuickLinkAs_SQL, 2, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSQL_ConnectionTest, 3, 15)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput5, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput4, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl2, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl3, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput3, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput2, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl5, 1, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput1, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl4, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.cboQuickLink_SQL, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRemove, 1, 15)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 17
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(410, 243)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'cboAuthentication
        '
        Me.cboAuthentication.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboAuthentication.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAuthentication.FormattingEnabled = True
        Me.cboAuthentication.Items.AddRange(New Object() {"Windows", "SQL Server"})
        Me.cboAuthentication.Location = New System.Drawing.Point(130, 124)
        Me.cboAuthentication.Name = "cboAuthentication"
        Me.cboAuthentication.Size = New System.Drawing.Size(130, 21)
        Me.cboAuthentication.TabIndex = 11
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(13, 123)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 20)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Authentication"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(13, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 20)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Saved Quick Link"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSQL_ConnectionTest
        '
        Me.btnSQL_ConnectionTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSQL_ConnectionTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSQL_ConnectionTest.Location = New System.Drawing.Point(301, 213)
        Me.btnSQL_ConnectionTest.Name = "btnSQL_ConnectionTest"
        Me.btnSQL_ConnectionTest.Size = New System.Drawing.Size(95, 22)
        Me.btnSQL_ConnectionTest.TabIndex = 4
        Me.btnSQL_ConnectionTest.Text = "Test Connection "
        '
        'txtInput5
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput5, 2)
        Me.txtInput5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput5.Enabled = False
        Me.txtInput5.Location = New System.Drawing.Point(130, 182)
        Me.txtInput5.Name = "txtInput5"
        Me.txtInput5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtInput5.Size = New System.Drawing.Size(266, 20)
        Me.txtInput5.TabIndex = 4
        Me.txtInput5.UseSystemPasswordChar = True
        '
        'txtInput4
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput4, 2)
        Me.txtInput4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput4.Enabled = False
        Me.txtInput4.Location = New System.Drawing.Point(130, 153)
        Me.txtInput4.Name = "txtInput4"
        Me.txtInput4.Size = New System.Drawing.Size(266, 20)
        Me.txtInput4.TabIndex = 3
        '
        'lbl2
        '
        Me.lbl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl2.Location = New System.Drawing.Point(13, 65)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(111, 20)
        Me.lbl2.TabIndex = 3
        Me.lbl2.Text = "SQL Server Name"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl3
        '
        Me.lbl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl3.Location = New System.Drawing.Point(13, 94)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(111, 20)
        Me.lbl3.TabIndex = 5
        Me.lbl3.Text = "Database Name"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput3
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput3, 2)
        Me.txtInput3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput3.Location = New System.Drawing.Point(130, 95)
        Me.txtInput3.Name = "txtInput3"
        Me.txtInput3.Size = New System.Drawing.Size(266, 20)
        Me.txtInput3.TabIndex = 2
        '
        'txtInput2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput2, 2)
        Me.txtInput2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput2.Location = New System.Drawing.Point(130, 66)
        Me.txtInput2.Name = "txtInput2"
        Me.txtInput2.Size = New System.Drawing.Size(266, 20)
        Me.txtInput2.TabIndex = 1
        '
        'lbl5
        '
        Me.lbl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl5.Location = New System.Drawing.Point(13, 181)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(111, 20)
        Me.lbl5.TabIndex = 9
        Me.lbl5.Text = "Password"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput1, 2)
        Me.txtInput1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput1.Location = New System.Drawing.Point(130, 37)
        Me.txtInput1.Name = "txtInput1"
        Me.txtInput1.Size = New System.Drawing.Size(266, 20)
        Me.txtInput1.TabIndex = 0
        '
        'lbl4
        '
        Me.lbl4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl4.Location = New System.Drawing.Point(13, 152)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(111, 20)
        Me.lbl4.TabIndex = 7
        Me.lbl4.Text = "User Name"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboQuickLink_SQL
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboQuickLink_SQL, 2)
        Me.cboQuickLink_SQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboQuickLink_SQL.FormattingEnabled = True
        Me.cboQuickLink_SQL.Location = New System.Drawing.Point(130, 8)
        Me.cboQuickLink_SQL.Name = "cboQuickLink_SQL"
        Me.cboQuickLink_SQL.Size = New System.Drawing.Size(266, 21)
        Me.cboQuickLink_SQL.TabIndex = 10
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
        'OpenFileDialog1
        '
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnPreview)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnRun)
        Me.SplitContainer1.Panel2MinSize = 34
        Me.SplitContainer1.Size = New System.Drawing.Size(414, 282)
        Me.SplitContainer1.SplitterDistance = 247
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 4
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
        'frmSQLServer
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(414, 282)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(430, 320)
        Me.Name = "frmSQLServer"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SQL DB Connection"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
