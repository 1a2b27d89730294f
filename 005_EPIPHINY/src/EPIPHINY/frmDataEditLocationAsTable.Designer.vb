Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataEditLocationAsTable
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents grdLocationProperties As System.Windows.Forms.DataGrid
    Friend WithEvents ctxOptions As System.Windows.Forms.ContextMenu
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents tbrSelection As System.Windows.Forms.ToolBar
    Friend WithEvents ToolBarButton_GetDefault As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_SetAsDefault As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton_moreOptions As System.Windows.Forms.ToolBarButton
    Friend WithEvents Label1 As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDataEditLocationAsTable))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.grdLocationProperties = New System.Windows.Forms.DataGrid
        Me.btnClose = New System.Windows.Forms.Button
        Me.ctxOptions = New System.Windows.Forms.ContextMenu
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.tbrSelection = New System.Windows.Forms.ToolBar
        Me.ToolBarButton_GetDefault = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_SetAsDefault = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton_moreOptions = New System.Windows.Forms.ToolBarButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdLocationProperties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.grdLocationProperties)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 28)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(588, 300)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'grdLocationProperties
        '
        Me.grdLocationProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grdLocationProperties.DataMember = ""
        Me.grdLocationProperties.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.grdLocationProperties.Location = New System.Drawing.Point(6, 12)
        Me.grdLocationProperties.Name = "grdLocationProperties"
        Me.grdLocationProperties.Size = New System.Drawing.Size(576, 280)
        Me.grdLocationProperties.TabIndex = 0
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.Location = New System.Drawing.Point(520, 332)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(68, 22)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "Close"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbrSelection
        '
        Me.tbrSelection.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.tbrSelection.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.ToolBarButton_GetDefault, Me.ToolBarButton_SetAsDefault, Me.ToolBarButton2, Me.ToolBarButton_moreOptions})
        Me.tbrSelection.ButtonSize = New System.Drawing.Size(22, 22)
        Me.tbrSelection.DropDownArrows = True
        Me.tbrSelection.ImageList = Me.ImageList1
        Me.tbrSelection.Location = New System.Drawing.Point(0, 0)
        Me.tbrSelection.Name = "tbrSelection"
        Me.tbrSelection.ShowToolTips = True
        Me.tbrSelection.Size = New System.Drawing.Size(592, 30)
        Me.tbrSelection.TabIndex = 4
        '
        'ToolBarButton_GetDefault
        '
        Me.ToolBarButton_GetDefault.ImageIndex = 0
        Me.ToolBarButton_GetDefault.Text = "Get default selection"
        Me.ToolBarButton_GetDefault.ToolTipText = "Replace the current selection with the default selection"
        '
        'ToolBarButton_SetAsDefault
        '
        Me.ToolBarButton_SetAsDefault.ImageIndex = 1
        Me.ToolBarButton_SetAsDefault.Text = "Set as default"
        Me.ToolBarButton_SetAsDefault.ToolTipText = "Make the current selection as default"
        '
        'ToolBarButton2
        '
        Me.ToolBarButton2.Enabled = False
        Me.ToolBarButton2.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'ToolBarButton_moreOptions
        '
        Me.ToolBarButton_moreOptions.DropDownMenu = Me.ctxOptions
        Me.ToolBarButton_moreOptions.ImageIndex = 2
        Me.ToolBarButton_moreOptions.Style = System.Windows.Forms.ToolBarButtonStyle.DropDownButton
        Me.ToolBarButton_moreOptions.Text = "Run and Options"
        Me.ToolBarButton_moreOptions.ToolTipText = "Apply the change immediately, click the side arrow for more options"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Location = New System.Drawing.Point(6, 333)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(506, 20)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Current editing location: "
        '
        'frmDataEditLocationAsTable
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(592, 357)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.tbrSelection)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.btnClose)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 384)
        Me.Name = "frmDataEditLocationAsTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Edit Location Properties"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.grdLocationProperties, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
