Namespace EPIPHINY
Partial Class frmProjectNewLinkOrCopy
#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmProjectNewLinkOrCopy))
        Me.lblHints = New System.Windows.Forms.Label
        Me.brpMain = New System.Windows.Forms.GroupBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.optCopy = New System.Windows.Forms.RadioButton
        Me.optLink = New System.Windows.Forms.RadioButton
        Me.brpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblHints
        '
        Me.lblHints.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHints.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblHints.Location = New System.Drawing.Point(8, 17)
        Me.lblHints.Name = "lblHints"
        Me.lblHints.Size = New System.Drawing.Size(340, 120)
        Me.lblHints.TabIndex = 0
        Me.lblHints.Text = "Link: ...............   Copy: ................."
        '
        'brpMain
        '
        Me.brpMain.Controls.Add(Me.btnOK)
        Me.brpMain.Controls.Add(Me.optCopy)
        Me.brpMain.Controls.Add(Me.optLink)
        Me.brpMain.Location = New System.Drawing.Point(4, 4)
        Me.brpMain.Name = "brpMain"
        Me.brpMain.Size = New System.Drawing.Size(348, 168)
        Me.brpMain.TabIndex = 1
        Me.brpMain.TabStop = False
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(284, 140)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 22)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        '
        'optCopy
        '
        Me.optCopy.Checked = True
        Me.optCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optCopy.Location = New System.Drawing.Point(144, 144)
        Me.optCopy.Name = "optCopy"
        Me.optCopy.Size = New System.Drawing.Size(96, 20)
        Me.optCopy.TabIndex = 1
        Me.optCopy.TabStop = True
        Me.optCopy.Text = "Copy"
        '
        'optLink
        '
        Me.optLink.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optLink.Location = New System.Drawing.Point(12, 144)
        Me.optLink.Name = "optLink"
        Me.optLink.Size = New System.Drawing.Size(116, 20)
        Me.optLink.TabIndex = 0
        Me.optLink.Text = "Link"
        '
        'frmProjectNewLinkOrCopy
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(356, 177)
        Me.Controls.Add(Me.lblHints)
        Me.Controls.Add(Me.brpMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjectNewLinkOrCopy"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Link or Copy?"
        Me.brpMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents optLink As System.Windows.Forms.RadioButton
    Friend WithEvents optCopy As System.Windows.Forms.RadioButton
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents brpMain As System.Windows.Forms.GroupBox
    Friend WithEvents lblHints As System.Windows.Forms.Label
#End Region

End Class
End Namespace
