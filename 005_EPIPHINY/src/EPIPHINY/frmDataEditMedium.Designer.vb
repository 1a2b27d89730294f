Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataEditMedium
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
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optEntireProject As System.Windows.Forms.RadioButton
    Friend WithEvents optAllList As System.Windows.Forms.RadioButton
    Friend WithEvents optSessionOnly As System.Windows.Forms.RadioButton
    Friend WithEvents tabMedium As System.Windows.Forms.TabPage
    Friend WithEvents tabUnit As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDataEditMedium))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabMedium = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabUnit = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optEntireProject = New System.Windows.Forms.RadioButton
        Me.optAllList = New System.Windows.Forms.RadioButton
        Me.optSessionOnly = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.tabMedium.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabMedium)
        Me.TabControl1.Controls.Add(Me.tabUnit)
        Me.TabControl1.Location = New System.Drawing.Point(8, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(300, 212)
        Me.TabControl1.TabIndex = 0
        '
        'tabMedium
        '
        Me.tabMedium.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabMedium.Controls.Add(Me.Label1)
        Me.tabMedium.Location = New System.Drawing.Point(4, 22)
        Me.tabMedium.Name = "tabMedium"
        Me.tabMedium.Size = New System.Drawing.Size(292, 186)
        Me.tabMedium.TabIndex = 0
        Me.tabMedium.Text = "Medium"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Label1"
        '
        'tabUnit
        '
        Me.tabUnit.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabUnit.Location = New System.Drawing.Point(4, 22)
        Me.tabUnit.Name = "tabUnit"
        Me.tabUnit.Size = New System.Drawing.Size(292, 186)
        Me.tabUnit.TabIndex = 1
        Me.tabUnit.Text = "Unit"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optEntireProject)
        Me.GroupBox2.Controls.Add(Me.optAllList)
        Me.GroupBox2.Controls.Add(Me.optSessionOnly)
        Me.GroupBox2.Location = New System.Drawing.Point(314, 21)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(157, 110)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Update options"
        '
        'optEntireProject
        '
        Me.optEntireProject.Location = New System.Drawing.Point(16, 76)
        Me.optEntireProject.Name = "optEntireProject"
        Me.optEntireProject.Size = New System.Drawing.Size(120, 20)
        Me.optEntireProject.TabIndex = 2
        Me.optEntireProject.Text = "Entire project"
        '
        'optAllList
        '
        Me.optAllList.Checked = True
        Me.optAllList.Location = New System.Drawing.Point(16, 50)
        Me.optAllList.Name = "optAllList"
        Me.optAllList.Size = New System.Drawing.Size(128, 20)
        Me.optAllList.TabIndex = 1
        Me.optAllList.TabStop = True
        Me.optAllList.Text = "All related group lists"
        '
        'optSessionOnly
        '
        Me.optSessionOnly.Location = New System.Drawing.Point(16, 24)
        Me.optSessionOnly.Name = "optSessionOnly"
        Me.optSessionOnly.Size = New System.Drawing.Size(120, 20)
        Me.optSessionOnly.TabIndex = 0
        Me.optSessionOnly.Text = "This group list only"
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(407, 196)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 20)
        Me.btnClose.TabIndex = 34
        Me.btnClose.Text = "Close"
        '
        'frmDataEditMedium
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(478, 223)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataEditMedium"
        Me.ShowInTaskbar = False
        Me.Text = "Medium/Unit Editor"
        Me.TabControl1.ResumeLayout(False)
        Me.tabMedium.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
