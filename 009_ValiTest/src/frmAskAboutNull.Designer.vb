<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAskAboutNull
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAskAboutNull))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optBoth = New System.Windows.Forms.RadioButton
        Me.optNull = New System.Windows.Forms.RadioButton
        Me.optEmptySpace = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optBoth)
        Me.GroupBox1.Controls.Add(Me.optNull)
        Me.GroupBox1.Controls.Add(Me.optEmptySpace)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(192, 137)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'optBoth
        '
        Me.optBoth.AutoSize = True
        Me.optBoth.Checked = True
        Me.optBoth.Location = New System.Drawing.Point(25, 93)
        Me.optBoth.Name = "optBoth"
        Me.optBoth.Size = New System.Drawing.Size(93, 17)
        Me.optBoth.TabIndex = 2
        Me.optBoth.TabStop = True
        Me.optBoth.Text = "  Blank Or Null"
        Me.optBoth.UseVisualStyleBackColor = True
        '
        'optNull
        '
        Me.optNull.AutoSize = True
        Me.optNull.Location = New System.Drawing.Point(25, 60)
        Me.optNull.Name = "optNull"
        Me.optNull.Size = New System.Drawing.Size(49, 17)
        Me.optNull.TabIndex = 1
        Me.optNull.Text = "  Null"
        Me.optNull.UseVisualStyleBackColor = True
        '
        'optEmptySpace
        '
        Me.optEmptySpace.AutoSize = True
        Me.optEmptySpace.Location = New System.Drawing.Point(25, 27)
        Me.optEmptySpace.Name = "optEmptySpace"
        Me.optEmptySpace.Size = New System.Drawing.Size(132, 17)
        Me.optEmptySpace.TabIndex = 0
        Me.optEmptySpace.Text = "  Blank (empty spaces)"
        Me.optEmptySpace.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(144, 160)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(63, 22)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "OK"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmAskAboutNull
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(224, 192)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(230, 220)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(230, 220)
        Me.Name = "frmAskAboutNull"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Null"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optBoth As System.Windows.Forms.RadioButton
    Friend WithEvents optNull As System.Windows.Forms.RadioButton
    Friend WithEvents optEmptySpace As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
