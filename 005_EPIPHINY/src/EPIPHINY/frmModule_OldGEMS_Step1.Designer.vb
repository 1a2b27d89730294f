Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModule_OldGEMS_Step1
    Inherits EPIPHINY.SYS_frmModuleWizardStepFrame

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabLimits As System.Windows.Forms.TabPage
    Friend WithEvents tabWell As System.Windows.Forms.TabPage
    Friend WithEvents tabParameter As System.Windows.Forms.TabPage
    Friend WithEvents chklstLocationGroup As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklstParameterGroup As System.Windows.Forms.CheckedListBox
    Friend WithEvents chklstLimits As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tabMore As System.Windows.Forms.TabPage
    Friend WithEvents lstGemsTablesList As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkUsePrefix As System.Windows.Forms.CheckBox
    Friend WithEvents grpPrefix As System.Windows.Forms.GroupBox
    Friend WithEvents optDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents optUserDefined As System.Windows.Forms.RadioButton
    Friend WithEvents OptDate As System.Windows.Forms.RadioButton
    Friend WithEvents optUserName As System.Windows.Forms.RadioButton
    Friend WithEvents txtPrefixInput As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnReverse As System.Windows.Forms.Button
    Friend WithEvents btnNone As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents chkShareParameter As System.Windows.Forms.CheckBox
    Friend WithEvents chkShareLocation As System.Windows.Forms.CheckBox
    Friend WithEvents chkShareLimits As System.Windows.Forms.CheckBox
    Friend WithEvents tabNotice As System.Windows.Forms.TabPage
    Friend WithEvents rtfNotice As System.Windows.Forms.RichTextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmModule_OldGEMS_Step1))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabParameter = New System.Windows.Forms.TabPage()
        Me.chkShareParameter = New System.Windows.Forms.CheckBox()
        Me.chklstParameterGroup = New System.Windows.Forms.CheckedListBox()
        Me.tabWell = New System.Windows.Forms.TabPage()
        Me.chkShareLocation = New System.Windows.Forms.CheckBox()
        Me.chklstLocationGroup = New System.Windows.Forms.CheckedListBox()
        Me.tabLimits = New System.Windows.Forms.TabPage()
        Me.chkShareLimits = New System.Windows.Forms.CheckBox()
        Me.chklstLimits = New System.Windows.Forms.CheckedListBox()
        Me.tabMore = New System.Windows.Forms.TabPage()
        Me.grpPrefix = New System.Windows.Forms.GroupBox()
        Me.optDatabase = New System.Windows.Forms.RadioButton()
        Me.optUserDefined = New System.Windows.Forms.RadioButton()
        Me.OptDate = New System.Windows.Forms.RadioButton()
        Me.optUserName = New System.Windows.Forms.RadioButton()
        Me.txtPrefixInput = New System.Windows.Forms.TextBox()
        Me.chkUsePrefix = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstGemsTablesList = New System.Windows.Forms.ListBox()
        Me.tabNotice = New System.Windows.Forms.TabPage()
        Me.rtfNotice = New System.Windows.Forms.RichTextBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnReverse = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.btnNone = New System.Windows.Forms.Button()
        Me.btnAll = New System.Windows.Forms.Button()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAction.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabParameter.SuspendLayout()
        Me.tabWell.SuspendLayout()
        Me.tabLimits.SuspendLayout()
        Me.tabMore.SuspendLayout()
        Me.grpPrefix.SuspendLayout()
        Me.tabNotice.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        '
        'PictureBox2
        '
        Me.PictureBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox2.Size = New System.Drawing.Size(84, 238)
        '
        'grpAction
        '
        Me.grpAction.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAction.Controls.Add(Me.TabControl1)
        Me.grpAction.Size = New System.Drawing.Size(410, 246)
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabParameter)
        Me.TabControl1.Controls.Add(Me.tabWell)
        Me.TabControl1.Controls.Add(Me.tabLimits)
        Me.TabControl1.Controls.Add(Me.tabMore)
        Me.TabControl1.Controls.Add(Me.tabNotice)
        Me.TabControl1.ItemSize = New System.Drawing.Size(65, 18)
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(396, 224)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 13
        '
        'tabParameter
        '
        Me.tabParameter.BackColor = System.Drawing.SystemColors.Control
        Me.tabParameter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabParameter.Controls.Add(Me.chkShareParameter)
        Me.tabParameter.Controls.Add(Me.chklstParameterGroup)
        Me.tabParameter.Location = New System.Drawing.Point(4, 22)
        Me.tabParameter.Name = "tabParameter"
        Me.tabParameter.Size = New System.Drawing.Size(388, 198)
        Me.tabParameter.TabIndex = 5
        Me.tabParameter.Text = "Parameter"
        '
        'chkShareParameter
        '
        Me.chkShareParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShareParameter.Checked = True
        Me.chkShareParameter.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShareParameter.Location = New System.Drawing.Point(9, 170)
        Me.chkShareParameter.Name = "chkShareParameter"
        Me.chkShareParameter.Size = New System.Drawing.Size(268, 16)
        Me.chkShareParameter.TabIndex = 14
        Me.chkShareParameter.Text = " Shared with whole project"
        '
        'chklstParameterGroup
        '
        Me.chklstParameterGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklstParameterGroup.CheckOnClick = True
        Me.chklstParameterGroup.Location = New System.Drawing.Point(9, 9)
        Me.chklstParameterGroup.Name = "chklstParameterGroup"
        Me.chklstParameterGroup.Size = New System.Drawing.Size(368, 154)
        Me.chklstParameterGroup.TabIndex = 13
        '
        'tabWell
        '
        Me.tabWell.BackColor = System.Drawing.SystemColors.Control
        Me.tabWell.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabWell.Controls.Add(Me.chkShareLocation)
        Me.tabWell.Controls.Add(Me.chklstLocationGroup)
        Me.tabWell.Location = New System.Drawing.Point(4, 22)
        Me.tabWell.Name = "tabWell"
        Me.tabWell.Size = New System.Drawing.Size(388, 198)
        Me.tabWell.TabIndex = 4
        Me.tabWell.Text = "Location"
        '
        'chkShareLocation
        '
        Me.chkShareLocation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShareLocation.Location = New System.Drawing.Point(8, 172)
        Me.chkShareLocation.Name = "chkShareLocation"
        Me.chkShareLocation.Size = New System.Drawing.Size(268, 16)
        Me.chkShareLocation.TabIndex = 15
        Me.chkShareLocation.Text = " Shared with whole project"
        '
        'chklstLocationGroup
        '
        Me.chklstLocationGroup.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklstLocationGroup.CheckOnClick = True
        Me.chklstLocationGroup.Location = New System.Drawing.Point(9, 9)
        Me.chklstLocationGroup.Name = "chklstLocationGroup"
        Me.chklstLocationGroup.Size = New System.Drawing.Size(368, 154)
        Me.chklstLocationGroup.TabIndex = 13
        '
        'tabLimits
        '
        Me.tabLimits.BackColor = System.Drawing.SystemColors.Control
        Me.tabLimits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabLimits.Controls.Add(Me.chkShareLimits)
        Me.tabLimits.Controls.Add(Me.chklstLimits)
        Me.tabLimits.Location = New System.Drawing.Point(4, 22)
        Me.tabLimits.Name = "tabLimits"
        Me.tabLimits.Size = New System.Drawing.Size(388, 198)
        Me.tabLimits.TabIndex = 2
        Me.tabLimits.Text = "Limits"
        '
        'chkShareLimits
        '
        Me.chkShareLimits.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShareLimits.Checked = True
        Me.chkShareLimits.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShareLimits.Location = New System.Drawing.Point(8, 172)
        Me.chkShareLimits.Name = "chkShareLimits"
        Me.chkShareLimits.Size = New System.Drawing.Size(268, 16)
        Me.chkShareLimits.TabIndex = 19
        Me.chkShareLimits.Text = " Shared with whole project"
        '
        'chklstLimits
        '
        Me.chklstLimits.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chklstLimits.CheckOnClick = True
        Me.chklstLimits.Location = New System.Drawing.Point(9, 9)
        Me.chklstLimits.Name = "chklstLimits"
        Me.chklstLimits.Size = New System.Drawing.Size(368, 154)
        Me.chklstLimits.TabIndex = 18
        '
        'tabMore
        '
        Me.tabMore.BackColor = System.Drawing.SystemColors.Control
        Me.tabMore.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabMore.Controls.Add(Me.grpPrefix)
        Me.tabMore.Controls.Add(Me.chkUsePrefix)
        Me.tabMore.Controls.Add(Me.Label1)
        Me.tabMore.Controls.Add(Me.lstGemsTablesList)
        Me.tabMore.Location = New System.Drawing.Point(4, 22)
        Me.tabMore.Name = "tabMore"
        Me.tabMore.Size = New System.Drawing.Size(388, 198)
        Me.tabMore.TabIndex = 6
        Me.tabMore.Text = "Options"
        '
        'grpPrefix
        '
        Me.grpPrefix.Controls.Add(Me.optDatabase)
        Me.grpPrefix.Controls.Add(Me.optUserDefined)
        Me.grpPrefix.Controls.Add(Me.OptDate)
        Me.grpPrefix.Controls.Add(Me.optUserName)
        Me.grpPrefix.Controls.Add(Me.txtPrefixInput)
        Me.grpPrefix.Location = New System.Drawing.Point(12, 40)
        Me.grpPrefix.Name = "grpPrefix"
        Me.grpPrefix.Size = New System.Drawing.Size(176, 144)
        Me.grpPrefix.TabIndex = 25
        Me.grpPrefix.TabStop = False
        Me.grpPrefix.Text = "Prefix Options"
        '
        'optDatabase
        '
        Me.optDatabase.Location = New System.Drawing.Point(12, 66)
        Me.optDatabase.Name = "optDatabase"
        Me.optDatabase.Size = New System.Drawing.Size(152, 20)
        Me.optDatabase.TabIndex = 16
        '
        'optUserDefined
        '
        Me.optUserDefined.Location = New System.Drawing.Point(12, 90)
        Me.optUserDefined.Name = "optUserDefined"
        Me.optUserDefined.Size = New System.Drawing.Size(152, 20)
        Me.optUserDefined.TabIndex = 2
        Me.optUserDefined.Text = "User Defined"
        '
        'OptDate
        '
        Me.OptDate.Location = New System.Drawing.Point(12, 42)
        Me.OptDate.Name = "OptDate"
        Me.OptDate.Size = New System.Drawing.Size(152, 20)
        Me.OptDate.TabIndex = 1
        '
        'optUserName
        '
        Me.optUserName.Checked = True
        Me.optUserName.Location = New System.Drawing.Point(12, 18)
        Me.optUserName.Name = "optUserName"
        Me.optUserName.Size = New System.Drawing.Size(152, 20)
        Me.optUserName.TabIndex = 0
        Me.optUserName.TabStop = True
        '
        'txtPrefixInput
        '
        Me.txtPrefixInput.Location = New System.Drawing.Point(19, 114)
        Me.txtPrefixInput.Name = "txtPrefixInput"
        Me.txtPrefixInput.Size = New System.Drawing.Size(124, 20)
        Me.txtPrefixInput.TabIndex = 15
        '
        'chkUsePrefix
        '
        Me.chkUsePrefix.Location = New System.Drawing.Point(12, 12)
        Me.chkUsePrefix.Name = "chkUsePrefix"
        Me.chkUsePrefix.Size = New System.Drawing.Size(176, 20)
        Me.chkUsePrefix.TabIndex = 24
        Me.chkUsePrefix.Text = "Add prefix to group name"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(204, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 20)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "All Tables"
        '
        'lstGemsTablesList
        '
        Me.lstGemsTablesList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstGemsTablesList.Location = New System.Drawing.Point(204, 36)
        Me.lstGemsTablesList.Name = "lstGemsTablesList"
        Me.lstGemsTablesList.Size = New System.Drawing.Size(168, 147)
        Me.lstGemsTablesList.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.lstGemsTablesList, "Double click on each table's name to view its contents.")
        '
        'tabNotice
        '
        Me.tabNotice.BackColor = System.Drawing.SystemColors.Control
        Me.tabNotice.Controls.Add(Me.rtfNotice)
        Me.tabNotice.Location = New System.Drawing.Point(4, 22)
        Me.tabNotice.Name = "tabNotice"
        Me.tabNotice.Size = New System.Drawing.Size(388, 198)
        Me.tabNotice.TabIndex = 7
        Me.tabNotice.Text = "Notice"
        '
        'rtfNotice
        '
        Me.rtfNotice.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfNotice.Location = New System.Drawing.Point(13, 14)
        Me.rtfNotice.Name = "rtfNotice"
        Me.rtfNotice.Size = New System.Drawing.Size(363, 170)
        Me.rtfNotice.TabIndex = 0
        Me.rtfNotice.Text = ""
        '
        'btnReverse
        '
        Me.btnReverse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnReverse.ImageIndex = 2
        Me.btnReverse.ImageList = Me.ImageList1
        Me.btnReverse.Location = New System.Drawing.Point(140, 246)
        Me.btnReverse.Name = "btnReverse"
        Me.btnReverse.Size = New System.Drawing.Size(22, 22)
        Me.btnReverse.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.btnReverse, "Reverse selection ")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'btnNone
        '
        Me.btnNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNone.ImageIndex = 1
        Me.btnNone.ImageList = Me.ImageList1
        Me.btnNone.Location = New System.Drawing.Point(116, 246)
        Me.btnNone.Name = "btnNone"
        Me.btnNone.Size = New System.Drawing.Size(22, 22)
        Me.btnNone.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.btnNone, "Select none")
        '
        'btnAll
        '
        Me.btnAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAll.ImageIndex = 0
        Me.btnAll.ImageList = Me.ImageList1
        Me.btnAll.Location = New System.Drawing.Point(92, 246)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(22, 22)
        Me.btnAll.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.btnAll, "Select all")
        '
        'frmModule_OldGEMS_Step1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(492, 273)
        Me.Controls.Add(Me.btnReverse)
        Me.Controls.Add(Me.btnNone)
        Me.Controls.Add(Me.btnAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 307)
        Me.Name = "frmModule_OldGEMS_Step1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " GEMS to EPIPHINY ...  Step 2"
        Me.Controls.SetChildIndex(Me.btnBack, 0)
        Me.Controls.SetChildIndex(Me.btnNext, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.PictureBox2, 0)
        Me.Controls.SetChildIndex(Me.grpAction, 0)
        Me.Controls.SetChildIndex(Me.btnAll, 0)
        Me.Controls.SetChildIndex(Me.btnNone, 0)
        Me.Controls.SetChildIndex(Me.btnReverse, 0)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAction.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabParameter.ResumeLayout(False)
        Me.tabWell.ResumeLayout(False)
        Me.tabLimits.ResumeLayout(False)
        Me.tabMore.ResumeLayout(False)
        Me.grpPrefix.ResumeLayout(False)
        Me.grpPrefix.PerformLayout()
        Me.tabNotice.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
