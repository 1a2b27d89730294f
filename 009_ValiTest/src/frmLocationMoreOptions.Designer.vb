<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocationMoreOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnGetDepthExternally As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chkOnlyEmpty As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocationMoreOptions))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkOnlyEmpty = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnGetDepthExternally = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkOnlyEmpty)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.btnGetDepthExternally)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(412, 121)
        Me.GroupBox2.TabIndex = 48
        Me.GroupBox2.TabStop = False
        '
        'chkOnlyEmpty
        '
        Me.chkOnlyEmpty.Location = New System.Drawing.Point(19, 76)
        Me.chkOnlyEmpty.Name = "chkOnlyEmpty"
        Me.chkOnlyEmpty.Size = New System.Drawing.Size(192, 20)
        Me.chkOnlyEmpty.TabIndex = 47
        Me.chkOnlyEmpty.Text = "Only populate empty value"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(380, 47)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Read SampleLocation, SampledBy, SampleDate, SampleBeginDepth, and SampleEndDepth " & _
            "from external EPIPHINY table tSampleCollection"
        '
        'btnGetDepthExternally
        '
        Me.btnGetDepthExternally.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGetDepthExternally.Location = New System.Drawing.Point(260, 74)
        Me.btnGetDepthExternally.Name = "btnGetDepthExternally"
        Me.btnGetDepthExternally.Size = New System.Drawing.Size(124, 22)
        Me.btnGetDepthExternally.TabIndex = 46
        Me.btnGetDepthExternally.Text = "Find Sample Info"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(356, 135)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 22)
        Me.btnOK.TabIndex = 49
        Me.btnOK.Text = "Close"
        '
        'frmLocationMoreOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 164)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(448, 200)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(448, 200)
        Me.Name = "frmLocationMoreOptions"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Setup Depth"
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
