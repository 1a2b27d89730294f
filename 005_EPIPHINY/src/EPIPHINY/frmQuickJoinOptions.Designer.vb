Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuickJoinOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmQuickJoinOptions))
        Me.grpJoin = New System.Windows.Forms.GroupBox()
        Me.optAdvancedJoin = New System.Windows.Forms.RadioButton()
        Me.optJoinLocation = New System.Windows.Forms.RadioButton()
        Me.optJoinParameter = New System.Windows.Forms.RadioButton()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cboLocationTable = New System.Windows.Forms.ComboBox()
        Me.cboParameterTables = New System.Windows.Forms.ComboBox()
        Me.grpJoin.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpJoin
        '
        Me.grpJoin.Controls.Add(Me.cboParameterTables)
        Me.grpJoin.Controls.Add(Me.cboLocationTable)
        Me.grpJoin.Controls.Add(Me.optAdvancedJoin)
        Me.grpJoin.Controls.Add(Me.optJoinLocation)
        Me.grpJoin.Controls.Add(Me.optJoinParameter)
        Me.grpJoin.Location = New System.Drawing.Point(12, 12)
        Me.grpJoin.Name = "grpJoin"
        Me.grpJoin.Size = New System.Drawing.Size(320, 197)
        Me.grpJoin.TabIndex = 0
        Me.grpJoin.TabStop = False
        Me.grpJoin.Text = "Join Options"
        '
        'optAdvancedJoin
        '
        Me.optAdvancedJoin.AutoSize = True
        Me.optAdvancedJoin.Location = New System.Drawing.Point(23, 161)
        Me.optAdvancedJoin.Name = "optAdvancedJoin"
        Me.optAdvancedJoin.Size = New System.Drawing.Size(114, 17)
        Me.optAdvancedJoin.TabIndex = 2
        Me.optAdvancedJoin.Text = " Advanced options"
        Me.optAdvancedJoin.UseVisualStyleBackColor = True
        '
        'optJoinLocation
        '
        Me.optJoinLocation.AutoSize = True
        Me.optJoinLocation.Checked = True
        Me.optJoinLocation.Location = New System.Drawing.Point(23, 33)
        Me.optJoinLocation.Name = "optJoinLocation"
        Me.optJoinLocation.Size = New System.Drawing.Size(113, 17)
        Me.optJoinLocation.TabIndex = 1
        Me.optJoinLocation.TabStop = True
        Me.optJoinLocation.Text = " Based on location"
        Me.optJoinLocation.UseVisualStyleBackColor = True
        '
        'optJoinParameter
        '
        Me.optJoinParameter.AutoSize = True
        Me.optJoinParameter.Location = New System.Drawing.Point(23, 97)
        Me.optJoinParameter.Name = "optJoinParameter"
        Me.optJoinParameter.Size = New System.Drawing.Size(123, 17)
        Me.optJoinParameter.TabIndex = 0
        Me.optJoinParameter.Text = " Based on parameter"
        Me.optJoinParameter.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(276, 220)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.TabIndex = 99
        Me.btnClose.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(196, 220)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 22)
        Me.btnCancel.TabIndex = 100
        Me.btnCancel.Text = "Cancel"
        '
        'cboLocationTable
        '
        Me.cboLocationTable.FormattingEnabled = True
        Me.cboLocationTable.Location = New System.Drawing.Point(43, 63)
        Me.cboLocationTable.Name = "cboLocationTable"
        Me.cboLocationTable.Size = New System.Drawing.Size(252, 21)
        Me.cboLocationTable.TabIndex = 3
        '
        'cboParameterTables
        '
        Me.cboParameterTables.FormattingEnabled = True
        Me.cboParameterTables.Location = New System.Drawing.Point(43, 127)
        Me.cboParameterTables.Name = "cboParameterTables"
        Me.cboParameterTables.Size = New System.Drawing.Size(252, 21)
        Me.cboParameterTables.TabIndex = 4
        '
        'frmQuickJoinOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(344, 250)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.grpJoin)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(360, 288)
        Me.MinimumSize = New System.Drawing.Size(360, 288)
        Me.Name = "frmQuickJoinOptions"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Quick Join Options"
        Me.grpJoin.ResumeLayout(False)
        Me.grpJoin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpJoin As System.Windows.Forms.GroupBox
    Friend WithEvents optJoinParameter As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents optAdvancedJoin As System.Windows.Forms.RadioButton
    Friend WithEvents optJoinLocation As System.Windows.Forms.RadioButton
    Friend WithEvents cboLocationTable As System.Windows.Forms.ComboBox
    Friend WithEvents cboParameterTables As System.Windows.Forms.ComboBox
End Class
End Namespace
