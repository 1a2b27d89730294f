Namespace EPIPHINY
    Partial Class SYS_frmModuleWizardStepFrame
        Inherits System.Windows.Forms.Form

        'Form overrides dispose to clean up the component list.
        Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
            MyBase.Dispose(Disposing)
        End Sub
        Friend WithEvents btnBack As System.Windows.Forms.Button
        Friend WithEvents btnNext As System.Windows.Forms.Button
        Friend WithEvents btnCancel As System.Windows.Forms.Button
        Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
        Friend WithEvents grpAction As System.Windows.Forms.GroupBox
        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.btnBack = New System.Windows.Forms.Button()
            Me.btnNext = New System.Windows.Forms.Button()
            Me.btnCancel = New System.Windows.Forms.Button()
            Me.PictureBox2 = New System.Windows.Forms.PictureBox()
            Me.grpAction = New System.Windows.Forms.GroupBox()
            CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
            Me.SuspendLayout()
            '
            'btnBack
            '
            Me.btnBack.Location = New System.Drawing.Point(249, 246)
            Me.btnBack.Name = "btnBack"
            Me.btnBack.Size = New System.Drawing.Size(75, 23)
            Me.btnBack.TabIndex = 2
            Me.btnBack.Text = "< &Back"
            '
            'btnNext
            '
            Me.btnNext.Location = New System.Drawing.Point(330, 246)
            Me.btnNext.Name = "btnNext"
            Me.btnNext.Size = New System.Drawing.Size(75, 23)
            Me.btnNext.TabIndex = 3
            Me.btnNext.Text = "&Next >"
            '
            'btnCancel
            '
            Me.btnCancel.Location = New System.Drawing.Point(411, 246)
            Me.btnCancel.Name = "btnCancel"
            Me.btnCancel.Size = New System.Drawing.Size(75, 23)
            Me.btnCancel.TabIndex = 4
            Me.btnCancel.Text = "&Cancel"
            '
            'PictureBox2
            '
            Me.PictureBox2.BackColor = System.Drawing.SystemColors.ControlDark
            Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
            Me.PictureBox2.Name = "PictureBox2"
            Me.PictureBox2.Size = New System.Drawing.Size(84, 238)
            Me.PictureBox2.TabIndex = 0
            Me.PictureBox2.TabStop = False
            '
            'grpAction
            '
            Me.grpAction.Location = New System.Drawing.Point(82, -4)
            Me.grpAction.Name = "grpAction"
            Me.grpAction.Size = New System.Drawing.Size(410, 246)
            Me.grpAction.TabIndex = 1
            Me.grpAction.TabStop = False
            '
            'SYS_frmModuleWizardStepFrame
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(492, 273)
            Me.Controls.Add(Me.grpAction)
            Me.Controls.Add(Me.PictureBox2)
            Me.Controls.Add(Me.btnCancel)
            Me.Controls.Add(Me.btnNext)
            Me.Controls.Add(Me.btnBack)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "SYS_frmModuleWizardStepFrame"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
