Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAskForUserOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAskForUserOptions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.optUserOption2 = New System.Windows.Forms.RadioButton()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.optUserOption1 = New System.Windows.Forms.RadioButton()
        Me.optUserOption3 = New System.Windows.Forms.RadioButton()
        Me.optUserOption4 = New System.Windows.Forms.RadioButton()
        Me.chkRememberChoice = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.optUserOption2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.optUserOption1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.optUserOption3, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.optUserOption4, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.chkRememberChoice, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(513, 158)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'optUserOption2
        '
        Me.optUserOption2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optUserOption2.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.optUserOption2, 3)
        Me.optUserOption2.Location = New System.Drawing.Point(23, 38)
        Me.optUserOption2.Name = "optUserOption2"
        Me.optUserOption2.Size = New System.Drawing.Size(90, 17)
        Me.optUserOption2.TabIndex = 1
        Me.optUserOption2.Text = "User Option 2"
        Me.optUserOption2.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.Location = New System.Drawing.Point(376, 129)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOK.Location = New System.Drawing.Point(446, 129)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'optUserOption1
        '
        Me.optUserOption1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optUserOption1.AutoSize = True
        Me.optUserOption1.Checked = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.optUserOption1, 3)
        Me.optUserOption1.Location = New System.Drawing.Point(23, 10)
        Me.optUserOption1.Name = "optUserOption1"
        Me.optUserOption1.Size = New System.Drawing.Size(90, 17)
        Me.optUserOption1.TabIndex = 0
        Me.optUserOption1.TabStop = True
        Me.optUserOption1.Text = "User Option 1"
        Me.optUserOption1.UseVisualStyleBackColor = True
        '
        'optUserOption3
        '
        Me.optUserOption3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optUserOption3.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.optUserOption3, 3)
        Me.optUserOption3.Location = New System.Drawing.Point(23, 66)
        Me.optUserOption3.Name = "optUserOption3"
        Me.optUserOption3.Size = New System.Drawing.Size(90, 17)
        Me.optUserOption3.TabIndex = 4
        Me.optUserOption3.Text = "User Option 3"
        Me.optUserOption3.UseVisualStyleBackColor = True
        '
        'optUserOption4
        '
        Me.optUserOption4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.optUserOption4.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.optUserOption4, 3)
        Me.optUserOption4.Location = New System.Drawing.Point(23, 94)
        Me.optUserOption4.Name = "optUserOption4"
        Me.optUserOption4.Size = New System.Drawing.Size(90, 17)
        Me.optUserOption4.TabIndex = 5
        Me.optUserOption4.Text = "User Option 4"
        Me.optUserOption4.UseVisualStyleBackColor = True
        '
        'chkRememberChoice
        '
        Me.chkRememberChoice.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.chkRememberChoice.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chkRememberChoice, 2)
        Me.chkRememberChoice.Location = New System.Drawing.Point(10, 131)
        Me.chkRememberChoice.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.chkRememberChoice.Name = "chkRememberChoice"
        Me.chkRememberChoice.Size = New System.Drawing.Size(318, 17)
        Me.chkRememberChoice.TabIndex = 6
        Me.chkRememberChoice.Text = "Remember the choice and don’t ask again during the session."
        Me.chkRememberChoice.UseVisualStyleBackColor = True
        Me.chkRememberChoice.Visible = False
        '
        'frmAskForUserOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 158)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 190)
        Me.Name = "frmAskForUserOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents optUserOption2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents optUserOption1 As System.Windows.Forms.RadioButton
    Friend WithEvents optUserOption3 As System.Windows.Forms.RadioButton
    Friend WithEvents optUserOption4 As System.Windows.Forms.RadioButton
    Friend WithEvents chkRememberChoice As System.Windows.Forms.CheckBox
End Class
End Namespace
