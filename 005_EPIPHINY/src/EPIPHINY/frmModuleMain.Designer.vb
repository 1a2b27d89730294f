Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModuleMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnStat As System.Windows.Forms.Button
    Friend WithEvents btnGoDataQA As System.Windows.Forms.Button
    Friend WithEvents btnOthers As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents cboStat As System.Windows.Forms.ComboBox
    Friend WithEvents cboDataQA As System.Windows.Forms.ComboBox
    Friend WithEvents cboUser As System.Windows.Forms.ComboBox
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel3 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tabLogic As System.Windows.Forms.TabPage
    Friend WithEvents tabStatistics As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tabOthers As System.Windows.Forms.TabPage

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModuleMain))
        Me.btnExit = New System.Windows.Forms.Button()
        Me.btnStat = New System.Windows.Forms.Button()
        Me.cboStat = New System.Windows.Forms.ComboBox()
        Me.cboDataQA = New System.Windows.Forms.ComboBox()
        Me.btnGoDataQA = New System.Windows.Forms.Button()
        Me.cboUser = New System.Windows.Forms.ComboBox()
        Me.btnOthers = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBarPanel3 = New System.Windows.Forms.StatusBarPanel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabLogic = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tabStatistics = New System.Windows.Forms.TabPage()
        Me.tabOthers = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabLogic.SuspendLayout()
        Me.tabStatistics.SuspendLayout()
        Me.tabOthers.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnExit
        '
        Me.btnExit.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnExit.ForeColor = System.Drawing.Color.Black
        Me.btnExit.Location = New System.Drawing.Point(399, 306)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 22)
        Me.btnExit.TabIndex = 0
        Me.btnExit.Text = "Close"
        '
        'btnStat
        '
        Me.btnStat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnStat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnStat.ForeColor = System.Drawing.Color.Black
        Me.btnStat.Location = New System.Drawing.Point(276, 48)
        Me.btnStat.Name = "btnStat"
        Me.btnStat.Size = New System.Drawing.Size(64, 22)
        Me.btnStat.TabIndex = 1
        Me.btnStat.Text = "Go"
        '
        'cboStat
        '
        Me.cboStat.BackColor = System.Drawing.SystemColors.Control
        Me.cboStat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboStat.Location = New System.Drawing.Point(24, 48)
        Me.cboStat.Name = "cboStat"
        Me.cboStat.Size = New System.Drawing.Size(234, 21)
        Me.cboStat.TabIndex = 0
        '
        'cboDataQA
        '
        Me.cboDataQA.BackColor = System.Drawing.SystemColors.Control
        Me.cboDataQA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataQA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDataQA.ItemHeight = 13
        Me.cboDataQA.Location = New System.Drawing.Point(24, 48)
        Me.cboDataQA.Name = "cboDataQA"
        Me.cboDataQA.Size = New System.Drawing.Size(234, 21)
        Me.cboDataQA.TabIndex = 0
        '
        'btnGoDataQA
        '
        Me.btnGoDataQA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGoDataQA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGoDataQA.ForeColor = System.Drawing.Color.Black
        Me.btnGoDataQA.Location = New System.Drawing.Point(276, 48)
        Me.btnGoDataQA.Name = "btnGoDataQA"
        Me.btnGoDataQA.Size = New System.Drawing.Size(64, 22)
        Me.btnGoDataQA.TabIndex = 1
        Me.btnGoDataQA.Text = "Go"
        '
        'cboUser
        '
        Me.cboUser.BackColor = System.Drawing.SystemColors.Control
        Me.cboUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUser.Location = New System.Drawing.Point(24, 48)
        Me.cboUser.Name = "cboUser"
        Me.cboUser.Size = New System.Drawing.Size(234, 21)
        Me.cboUser.TabIndex = 0
        '
        'btnOthers
        '
        Me.btnOthers.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOthers.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOthers.ForeColor = System.Drawing.Color.Black
        Me.btnOthers.Location = New System.Drawing.Point(276, 48)
        Me.btnOthers.Name = "btnOthers"
        Me.btnOthers.Size = New System.Drawing.Size(64, 22)
        Me.btnOthers.TabIndex = 1
        Me.btnOthers.Text = "Go"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 333)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanel2, Me.StatusBarPanel3})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(471, 23)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 7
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
        Me.StatusBarPanel2.Width = 451
        '
        'StatusBarPanel3
        '
        Me.StatusBarPanel3.Name = "StatusBarPanel3"
        Me.StatusBarPanel3.Width = 10
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 3)
        Me.TabControl1.Controls.Add(Me.tabLogic)
        Me.TabControl1.Controls.Add(Me.tabStatistics)
        Me.TabControl1.Controls.Add(Me.tabOthers)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ItemSize = New System.Drawing.Size(80, 18)
        Me.TabControl1.Location = New System.Drawing.Point(3, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(465, 295)
        Me.TabControl1.TabIndex = 8
        '
        'tabLogic
        '
        Me.tabLogic.Controls.Add(Me.Label2)
        Me.tabLogic.Controls.Add(Me.cboDataQA)
        Me.tabLogic.Controls.Add(Me.btnGoDataQA)
        Me.tabLogic.Location = New System.Drawing.Point(4, 22)
        Me.tabLogic.Name = "tabLogic"
        Me.tabLogic.Size = New System.Drawing.Size(457, 271)
        Me.tabLogic.TabIndex = 2
        Me.tabLogic.Text = "Business Logic"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "EPIPHINY / GEMS defaults"
        '
        'tabStatistics
        '
        Me.tabStatistics.Controls.Add(Me.cboStat)
        Me.tabStatistics.Controls.Add(Me.btnStat)
        Me.tabStatistics.Location = New System.Drawing.Point(4, 22)
        Me.tabStatistics.Name = "tabStatistics"
        Me.tabStatistics.Size = New System.Drawing.Size(457, 269)
        Me.tabStatistics.TabIndex = 3
        Me.tabStatistics.Text = "Statistics"
        '
        'tabOthers
        '
        Me.tabOthers.Controls.Add(Me.cboUser)
        Me.tabOthers.Controls.Add(Me.btnOthers)
        Me.tabOthers.Controls.Add(Me.Label1)
        Me.tabOthers.Location = New System.Drawing.Point(4, 22)
        Me.tabOthers.Name = "tabOthers"
        Me.tabOthers.Size = New System.Drawing.Size(457, 271)
        Me.tabOthers.TabIndex = 4
        Me.tabOthers.Text = "Others"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 20)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Customer Defined"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnExit, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(471, 333)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'frmModuleMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(471, 356)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(477, 384)
        Me.Name = "frmModuleMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Module Management"
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabLogic.ResumeLayout(False)
        Me.tabLogic.PerformLayout()
        Me.tabStatistics.ResumeLayout(False)
        Me.tabOthers.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
