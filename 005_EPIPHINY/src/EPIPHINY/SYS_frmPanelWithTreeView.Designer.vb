Namespace EPIPHINY
    Partial Class SYS_frmPanelWithTreeView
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
        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer
        Public WithEvents treShowAll As System.Windows.Forms.TreeView
        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.treShowAll = New System.Windows.Forms.TreeView
            Me.SuspendLayout()
            '
            'treShowAll
            '
            Me.treShowAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                        Or System.Windows.Forms.AnchorStyles.Left) _
                        Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.treShowAll.BackColor = System.Drawing.SystemColors.Window
            Me.treShowAll.HideSelection = False
            Me.treShowAll.ImageIndex = -1
            Me.treShowAll.LabelEdit = True
            Me.treShowAll.Location = New System.Drawing.Point(5, 4)
            Me.treShowAll.Name = "treShowAll"
            Me.treShowAll.SelectedImageIndex = -1
            Me.treShowAll.Size = New System.Drawing.Size(408, 274)
            Me.treShowAll.TabIndex = 0
            '
            'SYS_frmPanelWithTreeView
            '
            Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
            Me.ClientSize = New System.Drawing.Size(418, 312)
            Me.ControlBox = False
            Me.Controls.Add(Me.treShowAll)
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.Name = "SYS_frmPanelWithTreeView"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.ResumeLayout(False)

        End Sub

    End Class
End Namespace
