Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInitial
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog

    Friend WithEvents lstProject As System.Windows.Forms.ListBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents optOpenExisting As System.Windows.Forms.RadioButton
    Friend WithEvents optCreateNew As System.Windows.Forms.RadioButton
    Friend WithEvents ctxMain As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuPreview As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuRemoveFromList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuResetList As System.Windows.Forms.MenuItem
    Friend WithEvents btnQuit As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInitial))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.lstProject = New System.Windows.Forms.ListBox()
        Me.ctxMain = New System.Windows.Forms.ContextMenu()
        Me.cmnuPreview = New System.Windows.Forms.MenuItem()
        Me.cmnuOpenFolder = New System.Windows.Forms.MenuItem()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.cmnuRemoveFromList = New System.Windows.Forms.MenuItem()
        Me.cmnuResetList = New System.Windows.Forms.MenuItem()
        Me.optOpenExisting = New System.Windows.Forms.RadioButton()
        Me.optCreateNew = New System.Windows.Forms.RadioButton()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnQuit = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstProject
        '
        Me.lstProject.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstProject.ContextMenu = Me.ctxMain
        Me.lstProject.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstProject.HorizontalScrollbar = True
        Me.lstProject.Location = New System.Drawing.Point(9, 93)
        Me.lstProject.Name = "lstProject"
        Me.lstProject.Size = New System.Drawing.Size(490, 147)
        Me.lstProject.TabIndex = 0
        '
        'ctxMain
        '
        Me.ctxMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuPreview, Me.cmnuOpenFolder, Me.MenuItem1, Me.cmnuRemoveFromList, Me.cmnuResetList})
        '
        'cmnuPreview
        '
        Me.cmnuPreview.Index = 0
        Me.cmnuPreview.Text = "Project Properties"
        '
        'cmnuOpenFolder
        '
        Me.cmnuOpenFolder.Index = 1
        Me.cmnuOpenFolder.Text = "Open Folder"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'cmnuRemoveFromList
        '
        Me.cmnuRemoveFromList.Index = 3
        Me.cmnuRemoveFromList.Text = "Remove from List"
        '
        'cmnuResetList
        '
        Me.cmnuResetList.Index = 4
        Me.cmnuResetList.Text = "Reset List"
        '
        'optOpenExisting
        '
        Me.optOpenExisting.BackColor = System.Drawing.SystemColors.Control
        Me.optOpenExisting.Checked = True
        Me.optOpenExisting.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optOpenExisting.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optOpenExisting.ForeColor = System.Drawing.SystemColors.WindowText
        Me.optOpenExisting.Location = New System.Drawing.Point(16, 61)
        Me.optOpenExisting.Name = "optOpenExisting"
        Me.optOpenExisting.Size = New System.Drawing.Size(164, 16)
        Me.optOpenExisting.TabIndex = 1
        Me.optOpenExisting.TabStop = True
        Me.optOpenExisting.Text = " Load an existing project"
        Me.ToolTip1.SetToolTip(Me.optOpenExisting, "Load a project from a recently opened project or by browsing.")
        Me.optOpenExisting.UseVisualStyleBackColor = False
        '
        'optCreateNew
        '
        Me.optCreateNew.BackColor = System.Drawing.SystemColors.Control
        Me.optCreateNew.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optCreateNew.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optCreateNew.ForeColor = System.Drawing.SystemColors.WindowText
        Me.optCreateNew.Location = New System.Drawing.Point(17, 29)
        Me.optCreateNew.Name = "optCreateNew"
        Me.optCreateNew.Size = New System.Drawing.Size(156, 16)
        Me.optCreateNew.TabIndex = 3
        Me.optCreateNew.Text = " Create a new project"
        Me.ToolTip1.SetToolTip(Me.optCreateNew, "Build a new project.")
        Me.optCreateNew.UseVisualStyleBackColor = False
        '
        'ButtonOK
        '
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.BackColor = System.Drawing.SystemColors.Control
        Me.ButtonOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ButtonOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOK.ForeColor = System.Drawing.SystemColors.WindowText
        Me.ButtonOK.Location = New System.Drawing.Point(454, 265)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(60, 23)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.PictureBox2)
        Me.GroupBox1.Controls.Add(Me.optCreateNew)
        Me.GroupBox1.Controls.Add(Me.optOpenExisting)
        Me.GroupBox1.Controls.Add(Me.lstProject)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox1.Location = New System.Drawing.Point(7, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(507, 252)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Start EPIPHINY"
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(327, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(172, 68)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 14
        Me.PictureBox2.TabStop = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(389, 265)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        '
        'btnQuit
        '
        Me.btnQuit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnQuit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnQuit.Location = New System.Drawing.Point(7, 265)
        Me.btnQuit.Name = "btnQuit"
        Me.btnQuit.Size = New System.Drawing.Size(49, 23)
        Me.btnQuit.TabIndex = 4
        Me.btnQuit.Text = "&Quit"
        '
        'frmInitial
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(524, 297)
        Me.Controls.Add(Me.btnQuit)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(540, 335)
        Me.Name = "frmInitial"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Welcome to EPIPHINY"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
