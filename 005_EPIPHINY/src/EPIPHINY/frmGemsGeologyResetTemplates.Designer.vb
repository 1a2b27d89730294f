Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGemsGeologyResetTemplates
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGemsGeologyResetTemplates))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.cboGeologyTemplate = New System.Windows.Forms.ComboBox
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.cboMoisture = New System.Windows.Forms.ComboBox
        Me.cboAccessories = New System.Windows.Forms.ComboBox
        Me.cboMinor = New System.Windows.Forms.ComboBox
        Me.cboColor = New System.Windows.Forms.ComboBox
        Me.cboSelectedFieldFromDB_Major = New System.Windows.Forms.ComboBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.lnkColor = New System.Windows.Forms.LinkLabel
        Me.lnkMoisture = New System.Windows.Forms.LinkLabel
        Me.lnkMinor = New System.Windows.Forms.LinkLabel
        Me.lnkAccessories = New System.Windows.Forms.LinkLabel
        Me.lnkMajor = New System.Windows.Forms.LinkLabel
        Me.lstMajor = New System.Windows.Forms.ListBox
        Me.lstColor = New System.Windows.Forms.ListBox
        Me.lstMinor = New System.Windows.Forms.ListBox
        Me.lstAccessories = New System.Windows.Forms.ListBox
        Me.lstMoisture = New System.Windows.Forms.ListBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnSetLib_P = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ctxTemplate = New System.Windows.Forms.ContextMenu
        Me.cmnuAddTemplate = New System.Windows.Forms.MenuItem
        Me.cmnuAddTemplateAsXML = New System.Windows.Forms.MenuItem
        Me.cmnuSaveCurrentAsTemplate = New System.Windows.Forms.MenuItem
        Me.cmnuDeletTemplate = New System.Windows.Forms.MenuItem
        Me.cmnuTemplateDeleteFromList = New System.Windows.Forms.MenuItem
        Me.cmnuTemplateDeleteFile = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.cmnuTemplateSetAsDefault = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.cmnuShowTemplatePath = New System.Windows.Forms.MenuItem
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 323)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(533, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 97
        Me.StatusBar1.Text = "StatusBar1"
        '
        'stpFront
        '
        Me.stpFront.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpFront.Name = "stpFront"
        Me.stpFront.Width = 10
        '
        'stpBack
        '
        Me.stpBack.MinWidth = 14
        Me.stpBack.Name = "stpBack"
        Me.stpBack.Text = "<"
        Me.stpBack.Width = 14
        '
        'stpMessage
        '
        Me.stpMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMessage.Name = "stpMessage"
        Me.stpMessage.Width = 485
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpEnd
        '
        Me.stpEnd.Name = "stpEnd"
        Me.stpEnd.Width = 10
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.83333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.83333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.83333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.83333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cboGeologyTemplate, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ProgressBar1, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.cboMoisture, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboAccessories, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboMinor, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboColor, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSelectedFieldFromDB_Major, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 6, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkColor, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkMoisture, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkMinor, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkAccessories, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkMajor, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lstMajor, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstColor, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstMinor, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAccessories, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstMoisture, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSave, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSetLib_P, 3, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 4
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(533, 323)
        Me.TableLayoutPanel1.TabIndex = 98
        '
        'cboGeologyTemplate
        '
        Me.cboGeologyTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboGeologyTemplate, 2)
        Me.cboGeologyTemplate.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cboGeologyTemplate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGeologyTemplate.ItemHeight = 13
        Me.cboGeologyTemplate.Location = New System.Drawing.Point(8, 298)
        Me.cboGeologyTemplate.Name = "cboGeologyTemplate"
        Me.cboGeologyTemplate.Size = New System.Drawing.Size(174, 21)
        Me.cboGeologyTemplate.TabIndex = 103
        Me.cboGeologyTemplate.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(3, 304)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(1, 16)
        Me.ProgressBar1.TabIndex = 100
        Me.ProgressBar1.Visible = False
        '
        'cboMoisture
        '
        Me.cboMoisture.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMoisture.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoisture.Location = New System.Drawing.Point(416, 31)
        Me.cboMoisture.Name = "cboMoisture"
        Me.cboMoisture.Size = New System.Drawing.Size(94, 21)
        Me.cboMoisture.TabIndex = 14
        '
        'cboAccessories
        '
        Me.cboAccessories.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboAccessories.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccessories.Location = New System.Drawing.Point(316, 31)
        Me.cboAccessories.Name = "cboAccessories"
        Me.cboAccessories.Size = New System.Drawing.Size(94, 21)
        Me.cboAccessories.TabIndex = 13
        '
        'cboMinor
        '
        Me.cboMinor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMinor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMinor.Location = New System.Drawing.Point(216, 31)
        Me.cboMinor.Name = "cboMinor"
        Me.cboMinor.Size = New System.Drawing.Size(94, 21)
        Me.cboMinor.TabIndex = 12
        '
        'cboColor
        '
        Me.cboColor.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboColor, 2)
        Me.cboColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboColor.Location = New System.Drawing.Point(108, 31)
        Me.cboColor.Name = "cboColor"
        Me.cboColor.Size = New System.Drawing.Size(102, 21)
        Me.cboColor.TabIndex = 11
        '
        'cboSelectedFieldFromDB_Major
        '
        Me.cboSelectedFieldFromDB_Major.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboSelectedFieldFromDB_Major.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectedFieldFromDB_Major.Location = New System.Drawing.Point(8, 31)
        Me.cboSelectedFieldFromDB_Major.Name = "cboSelectedFieldFromDB_Major"
        Me.cboSelectedFieldFromDB_Major.Size = New System.Drawing.Size(94, 21)
        Me.cboSelectedFieldFromDB_Major.TabIndex = 10
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(450, 298)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 9
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lnkColor
        '
        Me.lnkColor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkColor.AutoSize = True
        Me.lnkColor.Location = New System.Drawing.Point(108, 7)
        Me.lnkColor.Name = "lnkColor"
        Me.lnkColor.Size = New System.Drawing.Size(31, 13)
        Me.lnkColor.TabIndex = 1
        Me.lnkColor.TabStop = True
        Me.lnkColor.Text = "Color"
        '
        'lnkMoisture
        '
        Me.lnkMoisture.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMoisture.AutoSize = True
        Me.lnkMoisture.Location = New System.Drawing.Point(416, 7)
        Me.lnkMoisture.Name = "lnkMoisture"
        Me.lnkMoisture.Size = New System.Drawing.Size(47, 13)
        Me.lnkMoisture.TabIndex = 4
        Me.lnkMoisture.TabStop = True
        Me.lnkMoisture.Text = "Moisture"
        '
        'lnkMinor
        '
        Me.lnkMinor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMinor.AutoSize = True
        Me.lnkMinor.Location = New System.Drawing.Point(216, 7)
        Me.lnkMinor.Name = "lnkMinor"
        Me.lnkMinor.Size = New System.Drawing.Size(33, 13)
        Me.lnkMinor.TabIndex = 2
        Me.lnkMinor.TabStop = True
        Me.lnkMinor.Text = "Minor"
        '
        'lnkAccessories
        '
        Me.lnkAccessories.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkAccessories.AutoSize = True
        Me.lnkAccessories.Location = New System.Drawing.Point(316, 7)
        Me.lnkAccessories.Name = "lnkAccessories"
        Me.lnkAccessories.Size = New System.Drawing.Size(64, 13)
        Me.lnkAccessories.TabIndex = 3
        Me.lnkAccessories.TabStop = True
        Me.lnkAccessories.Text = "Accessories"
        '
        'lnkMajor
        '
        Me.lnkMajor.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkMajor.AutoSize = True
        Me.lnkMajor.Location = New System.Drawing.Point(8, 7)
        Me.lnkMajor.Name = "lnkMajor"
        Me.lnkMajor.Size = New System.Drawing.Size(33, 13)
        Me.lnkMajor.TabIndex = 0
        Me.lnkMajor.TabStop = True
        Me.lnkMajor.Text = "Major"
        '
        'lstMajor
        '
        Me.lstMajor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMajor.FormattingEnabled = True
        Me.lstMajor.Location = New System.Drawing.Point(8, 59)
        Me.lstMajor.Name = "lstMajor"
        Me.lstMajor.Size = New System.Drawing.Size(94, 225)
        Me.lstMajor.TabIndex = 3
        '
        'lstColor
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstColor, 2)
        Me.lstColor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstColor.FormattingEnabled = True
        Me.lstColor.Location = New System.Drawing.Point(108, 59)
        Me.lstColor.Name = "lstColor"
        Me.lstColor.Size = New System.Drawing.Size(102, 225)
        Me.lstColor.TabIndex = 4
        '
        'lstMinor
        '
        Me.lstMinor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMinor.FormattingEnabled = True
        Me.lstMinor.Location = New System.Drawing.Point(216, 59)
        Me.lstMinor.Name = "lstMinor"
        Me.lstMinor.Size = New System.Drawing.Size(94, 225)
        Me.lstMinor.TabIndex = 5
        '
        'lstAccessories
        '
        Me.lstAccessories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAccessories.FormattingEnabled = True
        Me.lstAccessories.Location = New System.Drawing.Point(316, 59)
        Me.lstAccessories.Name = "lstAccessories"
        Me.lstAccessories.Size = New System.Drawing.Size(94, 225)
        Me.lstAccessories.TabIndex = 6
        '
        'lstMoisture
        '
        Me.lstMoisture.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstMoisture.FormattingEnabled = True
        Me.lstMoisture.Location = New System.Drawing.Point(416, 59)
        Me.lstMoisture.Name = "lstMoisture"
        Me.lstMoisture.Size = New System.Drawing.Size(94, 225)
        Me.lstMoisture.TabIndex = 7
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Location = New System.Drawing.Point(350, 298)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(216, 298)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(22, 22)
        Me.btnSave.TabIndex = 102
        '
        'btnSetLib_P
        '
        Me.btnSetLib_P.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetLib_P.Image = CType(resources.GetObject("btnSetLib_P.Image"), System.Drawing.Image)
        Me.btnSetLib_P.Location = New System.Drawing.Point(188, 298)
        Me.btnSetLib_P.Name = "btnSetLib_P"
        Me.btnSetLib_P.Size = New System.Drawing.Size(22, 22)
        Me.btnSetLib_P.TabIndex = 101
        Me.ToolTip1.SetToolTip(Me.btnSetLib_P, "Change Parameter Library.")
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 0
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'ctxTemplate
        '
        Me.ctxTemplate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddTemplate, Me.cmnuDeletTemplate, Me.MenuItem18, Me.cmnuTemplateSetAsDefault, Me.MenuItem22, Me.cmnuShowTemplatePath})
        '
        'cmnuAddTemplate
        '
        Me.cmnuAddTemplate.Index = 0
        Me.cmnuAddTemplate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddTemplateAsXML, Me.cmnuSaveCurrentAsTemplate})
        Me.cmnuAddTemplate.Text = "Add New"
        '
        'cmnuAddTemplateAsXML
        '
        Me.cmnuAddTemplateAsXML.Index = 0
        Me.cmnuAddTemplateAsXML.Text = "From Existing Template"
        '
        'cmnuSaveCurrentAsTemplate
        '
        Me.cmnuSaveCurrentAsTemplate.Index = 1
        Me.cmnuSaveCurrentAsTemplate.Text = "Save Current As"
        '
        'cmnuDeletTemplate
        '
        Me.cmnuDeletTemplate.Index = 1
        Me.cmnuDeletTemplate.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTemplateDeleteFromList, Me.cmnuTemplateDeleteFile})
        Me.cmnuDeletTemplate.Text = "Delete"
        '
        'cmnuTemplateDeleteFromList
        '
        Me.cmnuTemplateDeleteFromList.Index = 0
        Me.cmnuTemplateDeleteFromList.Text = "From List"
        '
        'cmnuTemplateDeleteFile
        '
        Me.cmnuTemplateDeleteFile.Index = 1
        Me.cmnuTemplateDeleteFile.Text = "From List and Template File"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "-"
        '
        'cmnuTemplateSetAsDefault
        '
        Me.cmnuTemplateSetAsDefault.Index = 3
        Me.cmnuTemplateSetAsDefault.Text = "Set As Default"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 4
        Me.MenuItem22.Text = "-"
        '
        'cmnuShowTemplatePath
        '
        Me.cmnuShowTemplatePath.Index = 5
        Me.cmnuShowTemplatePath.Text = "Path"
        '
        'frmGemsGeologyResetTemplates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(533, 345)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(549, 383)
        Me.Name = "frmGemsGeologyResetTemplates"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Reset Geology Templates"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lnkColor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMoisture As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMinor As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAccessories As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMajor As System.Windows.Forms.LinkLabel
    Friend WithEvents lstMajor As System.Windows.Forms.ListBox
    Friend WithEvents lstColor As System.Windows.Forms.ListBox
    Friend WithEvents lstMinor As System.Windows.Forms.ListBox
    Friend WithEvents lstAccessories As System.Windows.Forms.ListBox
    Friend WithEvents lstMoisture As System.Windows.Forms.ListBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboSelectedFieldFromDB_Major As System.Windows.Forms.ComboBox
    Friend WithEvents cboMinor As System.Windows.Forms.ComboBox
    Friend WithEvents cboColor As System.Windows.Forms.ComboBox
    Friend WithEvents cboMoisture As System.Windows.Forms.ComboBox
    Friend WithEvents cboAccessories As System.Windows.Forms.ComboBox
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnSetLib_P As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents cboGeologyTemplate As System.Windows.Forms.ComboBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ctxTemplate As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuAddTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAddTemplateAsXML As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuSaveCurrentAsTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuDeletTemplate As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTemplateDeleteFromList As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTemplateDeleteFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuTemplateSetAsDefault As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuShowTemplatePath As System.Windows.Forms.MenuItem
End Class
End Namespace
