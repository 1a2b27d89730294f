<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAskAboutDate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAskAboutDate))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboDate = New System.Windows.Forms.ComboBox
        Me.optUserDefined = New System.Windows.Forms.RadioButton
        Me.optLastDay = New System.Windows.Forms.RadioButton
        Me.optFirstDay = New System.Windows.Forms.RadioButton
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboDate)
        Me.GroupBox1.Controls.Add(Me.optUserDefined)
        Me.GroupBox1.Controls.Add(Me.optLastDay)
        Me.GroupBox1.Controls.Add(Me.optFirstDay)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(190, 133)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cboDate
        '
        Me.cboDate.FormattingEnabled = True
        Me.cboDate.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cboDate.Location = New System.Drawing.Point(129, 91)
        Me.cboDate.Name = "cboDate"
        Me.cboDate.Size = New System.Drawing.Size(45, 21)
        Me.cboDate.TabIndex = 3
        Me.cboDate.Visible = False
        '
        'optUserDefined
        '
        Me.optUserDefined.AutoSize = True
        Me.optUserDefined.Location = New System.Drawing.Point(25, 93)
        Me.optUserDefined.Name = "optUserDefined"
        Me.optUserDefined.Size = New System.Drawing.Size(93, 17)
        Me.optUserDefined.TabIndex = 2
        Me.optUserDefined.Text = "  User Defined"
        Me.optUserDefined.UseVisualStyleBackColor = True
        '
        'optLastDay
        '
        Me.optLastDay.AutoSize = True
        Me.optLastDay.Location = New System.Drawing.Point(25, 57)
        Me.optLastDay.Name = "optLastDay"
        Me.optLastDay.Size = New System.Drawing.Size(73, 17)
        Me.optLastDay.TabIndex = 1
        Me.optLastDay.Text = "  Last Day"
        Me.optLastDay.UseVisualStyleBackColor = True
        '
        'optFirstDay
        '
        Me.optFirstDay.AutoSize = True
        Me.optFirstDay.Checked = True
        Me.optFirstDay.Location = New System.Drawing.Point(25, 21)
        Me.optFirstDay.Name = "optFirstDay"
        Me.optFirstDay.Size = New System.Drawing.Size(72, 17)
        Me.optFirstDay.TabIndex = 0
        Me.optFirstDay.TabStop = True
        Me.optFirstDay.Text = "  First Day"
        Me.optFirstDay.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(143, 151)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(63, 22)
        Me.btnClose.TabIndex = 2
        Me.btnClose.Text = "OK"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(12, 151)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(63, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'frmAskAboutDate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(214, 182)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(230, 220)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(230, 220)
        Me.Name = "frmAskAboutDate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Date"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optUserDefined As System.Windows.Forms.RadioButton
    Friend WithEvents optLastDay As System.Windows.Forms.RadioButton
    Friend WithEvents optFirstDay As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents cboDate As System.Windows.Forms.ComboBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
