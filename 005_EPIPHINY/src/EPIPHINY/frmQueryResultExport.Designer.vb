Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryResultExport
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
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmQueryResultExport))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 92)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Export query result to standard formart"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(12, 42)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(108, 20)
        Me.Button6.TabIndex = 5
        Me.Button6.Text = "Formatted Text"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(120, 62)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(108, 20)
        Me.Button4.TabIndex = 3
        Me.Button4.Text = "XML File"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(12, 62)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(108, 20)
        Me.Button3.TabIndex = 2
        Me.Button3.Text = "HTML File"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(120, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(108, 20)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Excel Work Sheet"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(12, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(108, 20)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Access Table"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 106)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 92)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Export query result to custom format"
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(120, 62)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(108, 20)
        Me.Button8.TabIndex = 11
        Me.Button8.Text = "Yours here"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(12, 62)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(108, 20)
        Me.Button9.TabIndex = 10
        Me.Button9.Text = "Yours here"
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(120, 42)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(108, 20)
        Me.Button7.TabIndex = 9
        Me.Button7.Text = "Statistics"
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(12, 42)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(108, 20)
        Me.Button12.TabIndex = 6
        Me.Button12.Text = "Terrabase"
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(120, 22)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(108, 20)
        Me.Button11.TabIndex = 5
        Me.Button11.Text = "Waterloo"
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(12, 22)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(108, 20)
        Me.Button10.TabIndex = 4
        Me.Button10.Text = "AT"
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(179, 208)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(68, 24)
        Me.Button14.TabIndex = 3
        Me.Button14.Text = "Close"
        '
        'frmQueryResultExport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(254, 239)
        Me.Controls.Add(Me.Button14)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQueryResultExport"
        Me.Text = " Export"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
