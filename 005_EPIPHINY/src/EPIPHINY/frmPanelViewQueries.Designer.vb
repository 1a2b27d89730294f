Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPanelViewQueries
    Inherits SYS_frmPanelWithTreeView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOptions As System.Windows.Forms.Button
    Friend WithEvents lstQueryName As System.Windows.Forms.ListBox
    Friend WithEvents cboShowOptions As System.Windows.Forms.ComboBox
    Friend WithEvents btnOptionsForward As System.Windows.Forms.Button
    Friend WithEvents btnOptionsBackward As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPanelViewQueries))
        Me.lstQueryName = New System.Windows.Forms.ListBox
        Me.cboShowOptions = New System.Windows.Forms.ComboBox
        Me.btnOptionsForward = New System.Windows.Forms.Button
        Me.btnOptionsBackward = New System.Windows.Forms.Button
        Me.btnOptions = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstQueryName
        '
        Me.lstQueryName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstQueryName.Location = New System.Drawing.Point(10, 36)
        Me.lstQueryName.Name = "lstQueryName"
        Me.lstQueryName.Size = New System.Drawing.Size(399, 238)
        Me.lstQueryName.TabIndex = 12
        '
        'cboShowOptions
        '
        Me.cboShowOptions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboShowOptions.Items.AddRange(New Object() {"-- By Owner", "System Queries", "User Queries", "-- By Phase", "Working Queries", "Done Queries", "Temporary"})
        Me.cboShowOptions.Location = New System.Drawing.Point(51, 8)
        Me.cboShowOptions.Name = "cboShowOptions"
        Me.cboShowOptions.Size = New System.Drawing.Size(317, 21)
        Me.cboShowOptions.TabIndex = 11
        Me.cboShowOptions.Text = "All Queries"
        '
        'btnOptionsForward
        '
        Me.btnOptionsForward.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptionsForward.Image = CType(resources.GetObject("btnOptionsForward.Image"), System.Drawing.Image)
        Me.btnOptionsForward.Location = New System.Drawing.Point(389, 8)
        Me.btnOptionsForward.Name = "btnOptionsForward"
        Me.btnOptionsForward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsForward.TabIndex = 22
        '
        'btnOptionsBackward
        '
        Me.btnOptionsBackward.Image = CType(resources.GetObject("btnOptionsBackward.Image"), System.Drawing.Image)
        Me.btnOptionsBackward.Location = New System.Drawing.Point(8, 8)
        Me.btnOptionsBackward.Name = "btnOptionsBackward"
        Me.btnOptionsBackward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsBackward.TabIndex = 21
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Location = New System.Drawing.Point(340, 283)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(68, 22)
        Me.btnOptions.TabIndex = 26
        Me.btnOptions.Text = "Options"
        '
        'frmPanelViewQueries
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(418, 312)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.btnOptionsForward)
        Me.Controls.Add(Me.btnOptionsBackward)
        Me.Controls.Add(Me.lstQueryName)
        Me.Controls.Add(Me.cboShowOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPanelViewQueries"
        ' The queries are listed in lstQueryName; the inherited tree would cover it.
        Me.treShowAll.Visible = False
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
