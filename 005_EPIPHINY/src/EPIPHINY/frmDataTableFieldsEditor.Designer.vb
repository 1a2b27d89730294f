Namespace EPIPHINY
Partial Class frmDataTableFieldsEditor
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents tbrSelection As System.Windows.Forms.ToolBar
	Friend WithEvents ToolBarButton_GetDefault As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton_SetAsDefault As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton_moreOptions As System.Windows.Forms.ToolBarButton
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents ctxOptions As System.Windows.Forms.ContextMenu
	Friend WithEvents cmnuLoad As System.Windows.Forms.MenuItem
	Friend WithEvents cmnuSave As System.Windows.Forms.MenuItem
	Friend WithEvents cmnuPath As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
	Friend WithEvents cmnuHelp As System.Windows.Forms.MenuItem
	Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents grdFieldsDefAndSel As System.Windows.Forms.DataGrid
	Friend WithEvents Label1 As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDataTableFieldsEditor))
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.tbrSelection = New System.Windows.Forms.ToolBar()
		Me.ToolBarButton_GetDefault = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton_SetAsDefault = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton2 = New System.Windows.Forms.ToolBarButton()
		Me.ToolBarButton_moreOptions = New System.Windows.Forms.ToolBarButton()
		Me.ctxOptions = New System.Windows.Forms.ContextMenu()
		Me.cmnuLoad = New System.Windows.Forms.MenuItem()
		Me.cmnuSave = New System.Windows.Forms.MenuItem()
		Me.MenuItem4 = New System.Windows.Forms.MenuItem()
		Me.cmnuPath = New System.Windows.Forms.MenuItem()
		Me.MenuItem6 = New System.Windows.Forms.MenuItem()
		Me.cmnuHelp = New System.Windows.Forms.MenuItem()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.grdFieldsDefAndSel = New System.Windows.Forms.DataGrid()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.GroupBox1.SuspendLayout()
		CType(Me.grdFieldsDefAndSel, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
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
		Me.tbrSelection.Size = New System.Drawing.Size(432, 30)
		Me.tbrSelection.TabIndex = 3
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
		'ctxOptions
		'
		Me.ctxOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLoad, Me.cmnuSave, Me.MenuItem4, Me.cmnuPath, Me.MenuItem6, Me.cmnuHelp})
		'
		'cmnuLoad
		'
		Me.cmnuLoad.Index = 0
		Me.cmnuLoad.Text = "Load default"
		'
		'cmnuSave
		'
		Me.cmnuSave.Index = 1
		Me.cmnuSave.Text = "Save as default"
		'
		'MenuItem4
		'
		Me.MenuItem4.Index = 2
		Me.MenuItem4.Text = "-"
		'
		'cmnuPath
		'
		Me.cmnuPath.Index = 3
		Me.cmnuPath.Text = "Template Path"
		'
		'MenuItem6
		'
		Me.MenuItem6.Index = 4
		Me.MenuItem6.Text = "-"
		'
		'cmnuHelp
		'
		Me.cmnuHelp.Index = 5
		Me.cmnuHelp.Text = "Help"
		'
		'btnClose
		'
		Me.btnClose.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
		Me.btnClose.Location = New System.Drawing.Point(368, 427)
		Me.btnClose.Name = "btnClose"
		Me.btnClose.Size = New System.Drawing.Size(60, 22)
		Me.btnClose.TabIndex = 5
		Me.btnClose.Text = "Close"
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.GroupBox1.Controls.Add(Me.grdFieldsDefAndSel)
		Me.GroupBox1.Location = New System.Drawing.Point(2, 29)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(428, 392)
		Me.GroupBox1.TabIndex = 6
		Me.GroupBox1.TabStop = False
		'
		'grdFieldsDefAndSel
		'
		Me.grdFieldsDefAndSel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grdFieldsDefAndSel.DataMember = ""
		Me.grdFieldsDefAndSel.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.grdFieldsDefAndSel.Location = New System.Drawing.Point(8, 11)
		Me.grdFieldsDefAndSel.Name = "grdFieldsDefAndSel"
		Me.grdFieldsDefAndSel.Size = New System.Drawing.Size(412, 373)
		Me.grdFieldsDefAndSel.TabIndex = 0
		'
		'Label1
		'
		Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label1.Location = New System.Drawing.Point(3, 428)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(357, 20)
		Me.Label1.TabIndex = 7
		Me.Label1.Text = "Current editing: "
		'
		'frmDataTableFieldsEditor
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(432, 453)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.tbrSelection)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MinimumSize = New System.Drawing.Size(440, 480)
		Me.Name = "frmDataTableFieldsEditor"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = " Table column definition and selection"
		Me.GroupBox1.ResumeLayout(False)
		CType(Me.grdFieldsDefAndSel, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
End Namespace
