Partial Class frmSetup
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents chkSystemNewsOnly As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents btnOK As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents chkRunItWhenObviroStarts As System.Windows.Forms.CheckBox
	Friend WithEvents chkRunItWhenWindowsStarts As System.Windows.Forms.CheckBox
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSetup))
		Me.chkSystemNewsOnly = New System.Windows.Forms.CheckBox
		Me.chkRunItWhenWindowsStarts = New System.Windows.Forms.CheckBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.chkRunItWhenObviroStarts = New System.Windows.Forms.CheckBox
		Me.btnOK = New System.Windows.Forms.Button
		Me.btnCancel = New System.Windows.Forms.Button
		Me.GroupBox1.SuspendLayout()
		Me.SuspendLayout()
		'
		'chkSystemNewsOnly
		'
		Me.chkSystemNewsOnly.Checked = True
		Me.chkSystemNewsOnly.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkSystemNewsOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkSystemNewsOnly.Location = New System.Drawing.Point(24, 24)
		Me.chkSystemNewsOnly.Name = "chkSystemNewsOnly"
		Me.chkSystemNewsOnly.Size = New System.Drawing.Size(276, 20)
		Me.chkSystemNewsOnly.TabIndex = 5
		Me.chkSystemNewsOnly.Text = "   Show Obviro related messages only"
		'
		'chkRunItWhenWindowsStarts
		'
		Me.chkRunItWhenWindowsStarts.Checked = True
		Me.chkRunItWhenWindowsStarts.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkRunItWhenWindowsStarts.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkRunItWhenWindowsStarts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRunItWhenWindowsStarts.ForeColor = System.Drawing.SystemColors.WindowText
		Me.chkRunItWhenWindowsStarts.Location = New System.Drawing.Point(24, 56)
		Me.chkRunItWhenWindowsStarts.Name = "chkRunItWhenWindowsStarts"
		Me.chkRunItWhenWindowsStarts.Size = New System.Drawing.Size(300, 20)
		Me.chkRunItWhenWindowsStarts.TabIndex = 6
		Me.chkRunItWhenWindowsStarts.Text = "   Run TalneLio when windows starts"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.chkRunItWhenObviroStarts)
		Me.GroupBox1.Controls.Add(Me.chkRunItWhenWindowsStarts)
		Me.GroupBox1.Controls.Add(Me.chkSystemNewsOnly)
		Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.GroupBox1.Location = New System.Drawing.Point(8, 12)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(376, 136)
		Me.GroupBox1.TabIndex = 7
		Me.GroupBox1.TabStop = False
		'
		'chkRunItWhenObviroStarts
		'
		Me.chkRunItWhenObviroStarts.Checked = True
		Me.chkRunItWhenObviroStarts.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkRunItWhenObviroStarts.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkRunItWhenObviroStarts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRunItWhenObviroStarts.ForeColor = System.Drawing.SystemColors.WindowText
		Me.chkRunItWhenObviroStarts.Location = New System.Drawing.Point(24, 88)
		Me.chkRunItWhenObviroStarts.Name = "chkRunItWhenObviroStarts"
		Me.chkRunItWhenObviroStarts.Size = New System.Drawing.Size(300, 20)
		Me.chkRunItWhenObviroStarts.TabIndex = 7
		Me.chkRunItWhenObviroStarts.Text = "   Run TalneLio when OBVIRO Starts"
		'
		'btnOK
		'
		Me.btnOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnOK.Location = New System.Drawing.Point(324, 160)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(52, 22)
		Me.btnOK.TabIndex = 8
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnCancel.Location = New System.Drawing.Point(264, 160)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(52, 22)
		Me.btnCancel.TabIndex = 9
		Me.btnCancel.Text = "Cancel"
		'
		'frmSetup
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(392, 194)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.GroupBox1)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MaximumSize = New System.Drawing.Size(400, 228)
		Me.MinimizeBox = False
		Me.MinimumSize = New System.Drawing.Size(400, 228)
		Me.Name = "frmSetup"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "TalneLio Setup"
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
