Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPanelViewTable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents cboShowOptions As System.Windows.Forms.ComboBox
    Friend WithEvents btnOptionsBackward As System.Windows.Forms.Button
    Friend WithEvents btnOptionsForward As System.Windows.Forms.Button
    Friend WithEvents lstTableName As System.Windows.Forms.ListBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPanelViewTable))
        Me.cboShowOptions = New System.Windows.Forms.ComboBox
        Me.lstTableName = New System.Windows.Forms.ListBox
        Me.btnOptionsBackward = New System.Windows.Forms.Button
        Me.btnOptionsForward = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cboShowOptions
        '
        Me.cboShowOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShowOptions.Items.AddRange(New Object() {"-- by sources", "Field Collected Data", "Lab Data", "EPIPHINY Data", "-- by phase", "Working Data", "Original Data", "Done Data"})
        Me.cboShowOptions.Location = New System.Drawing.Point(51, 11)
        Me.cboShowOptions.Name = "cboShowOptions"
        Me.cboShowOptions.Size = New System.Drawing.Size(317, 21)
        Me.cboShowOptions.TabIndex = 0
        Me.cboShowOptions.Text = "All Tables"
        '
        'lstTableName
        '
        Me.lstTableName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstTableName.Location = New System.Drawing.Point(10, 44)
        Me.lstTableName.Name = "lstTableName"
        Me.lstTableName.Size = New System.Drawing.Size(399, 225)
        Me.lstTableName.TabIndex = 1
        '
        'btnOptionsBackward
        '
        Me.btnOptionsBackward.Image = CType(resources.GetObject("btnOptionsBackward.Image"), System.Drawing.Image)
        Me.btnOptionsBackward.Location = New System.Drawing.Point(9, 11)
        Me.btnOptionsBackward.Name = "btnOptionsBackward"
        Me.btnOptionsBackward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsBackward.TabIndex = 15
        '
        'btnOptionsForward
        '
        Me.btnOptionsForward.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptionsForward.Image = CType(resources.GetObject("btnOptionsForward.Image"), System.Drawing.Image)
        Me.btnOptionsForward.Location = New System.Drawing.Point(389, 11)
        Me.btnOptionsForward.Name = "btnOptionsForward"
        Me.btnOptionsForward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsForward.TabIndex = 16
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Location = New System.Drawing.Point(340, 278)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 25
        Me.btnOptions.Text = "Options"
        '
        'frmPanelViewTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 312)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnOptionsForward)
        Me.Controls.Add(Me.btnOptionsBackward)
        Me.Controls.Add(Me.lstTableName)
        Me.Controls.Add(Me.cboShowOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPanelViewTable"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
