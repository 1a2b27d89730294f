<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport_PrimaryKey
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport_PrimaryKey))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lstAllValues2 = New System.Windows.Forms.ListBox()
        Me.ctxAllValues = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CopyAllToFinalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplaceAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReplaceEmptyOnlyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopySelectedToFinalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lstPKs = New System.Windows.Forms.ListBox()
        Me.lstAllFields = New System.Windows.Forms.ListBox()
        Me.lstAllValues1 = New System.Windows.Forms.ListBox()
        Me.lstFinalValue = New System.Windows.Forms.ListBox()
        Me.ctxFinal = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ClearAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ClearSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lstSelection = New System.Windows.Forms.ListBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lnkSave = New System.Windows.Forms.LinkLabel()
        Me.lnkCancel = New System.Windows.Forms.LinkLabel()
        Me.lstPkFromDB = New System.Windows.Forms.ListBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.ctxAllValues.SuspendLayout()
        Me.ctxFinal.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 430)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(704, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 95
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
        Me.stpMessage.Width = 656
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpOptions
        '
        Me.stpOptions.Name = "stpOptions"
        Me.stpOptions.Width = 10
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 19.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllValues2, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPKs, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllFields, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllValues1, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lstFinalValue, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstSelection, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 5, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkSave, 5, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkCancel, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPkFromDB, 3, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 80.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(704, 430)
        Me.TableLayoutPanel1.TabIndex = 97
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(348, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 13)
        Me.Label6.TabIndex = 112
        Me.Label6.Text = "Primary Key Entries"
        '
        'lstAllValues2
        '
        Me.lstAllValues2.ContextMenuStrip = Me.ctxAllValues
        Me.lstAllValues2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllValues2.FormattingEnabled = True
        Me.lstAllValues2.Location = New System.Drawing.Point(348, 144)
        Me.lstAllValues2.Name = "lstAllValues2"
        Me.lstAllValues2.Size = New System.Drawing.Size(164, 251)
        Me.lstAllValues2.TabIndex = 109
        '
        'ctxAllValues
        '
        Me.ctxAllValues.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CopyAllToFinalsToolStripMenuItem, Me.CopySelectedToFinalsToolStripMenuItem})
        Me.ctxAllValues.Name = "ctxAllValues"
        Me.ctxAllValues.Size = New System.Drawing.Size(194, 48)
        '
        'CopyAllToFinalsToolStripMenuItem
        '
        Me.CopyAllToFinalsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReplaceAllToolStripMenuItem, Me.ReplaceEmptyOnlyToolStripMenuItem})
        Me.CopyAllToFinalsToolStripMenuItem.Name = "CopyAllToFinalsToolStripMenuItem"
        Me.CopyAllToFinalsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CopyAllToFinalsToolStripMenuItem.Text = "Copy all to finals"
        '
        'ReplaceAllToolStripMenuItem
        '
        Me.ReplaceAllToolStripMenuItem.Name = "ReplaceAllToolStripMenuItem"
        Me.ReplaceAllToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ReplaceAllToolStripMenuItem.Text = "Replace All"
        '
        'ReplaceEmptyOnlyToolStripMenuItem
        '
        Me.ReplaceEmptyOnlyToolStripMenuItem.Name = "ReplaceEmptyOnlyToolStripMenuItem"
        Me.ReplaceEmptyOnlyToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ReplaceEmptyOnlyToolStripMenuItem.Text = "Replace Empty Only"
        '
        'CopySelectedToFinalsToolStripMenuItem
        '
        Me.CopySelectedToFinalsToolStripMenuItem.Name = "CopySelectedToFinalsToolStripMenuItem"
        Me.CopySelectedToFinalsToolStripMenuItem.Size = New System.Drawing.Size(193, 22)
        Me.CopySelectedToFinalsToolStripMenuItem.Text = "Copy selected to finals"
        '
        'lstPKs
        '
        Me.lstPKs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPKs.FormattingEnabled = True
        Me.lstPKs.Location = New System.Drawing.Point(8, 32)
        Me.lstPKs.Name = "lstPKs"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstPKs, 2)
        Me.lstPKs.Size = New System.Drawing.Size(164, 82)
        Me.lstPKs.TabIndex = 97
        '
        'lstAllFields
        '
        Me.lstAllFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFields.FormattingEnabled = True
        Me.lstAllFields.Location = New System.Drawing.Point(8, 144)
        Me.lstAllFields.Name = "lstAllFields"
        Me.lstAllFields.Size = New System.Drawing.Size(164, 251)
        Me.lstAllFields.TabIndex = 98
        '
        'lstAllValues1
        '
        Me.lstAllValues1.ContextMenuStrip = Me.ctxAllValues
        Me.lstAllValues1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllValues1.FormattingEnabled = True
        Me.lstAllValues1.Location = New System.Drawing.Point(178, 144)
        Me.lstAllValues1.Name = "lstAllValues1"
        Me.lstAllValues1.Size = New System.Drawing.Size(164, 251)
        Me.lstAllValues1.TabIndex = 99
        '
        'lstFinalValue
        '
        Me.lstFinalValue.AllowDrop = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstFinalValue, 2)
        Me.lstFinalValue.ContextMenuStrip = Me.ctxFinal
        Me.lstFinalValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFinalValue.FormattingEnabled = True
        Me.lstFinalValue.Location = New System.Drawing.Point(518, 144)
        Me.lstFinalValue.Name = "lstFinalValue"
        Me.lstFinalValue.Size = New System.Drawing.Size(164, 251)
        Me.lstFinalValue.TabIndex = 100
        '
        'ctxFinal
        '
        Me.ctxFinal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClearAllToolStripMenuItem, Me.ClearSelectedToolStripMenuItem})
        Me.ctxFinal.Name = "ctxFinal"
        Me.ctxFinal.Size = New System.Drawing.Size(148, 48)
        '
        'ClearAllToolStripMenuItem
        '
        Me.ClearAllToolStripMenuItem.Name = "ClearAllToolStripMenuItem"
        Me.ClearAllToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ClearAllToolStripMenuItem.Text = "Clear all"
        '
        'ClearSelectedToolStripMenuItem
        '
        Me.ClearSelectedToolStripMenuItem.Name = "ClearSelectedToolStripMenuItem"
        Me.ClearSelectedToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.ClearSelectedToolStripMenuItem.Text = "Clear selected"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 13)
        Me.Label1.TabIndex = 101
        Me.Label1.Text = "All Fields"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(178, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 13)
        Me.Label2.TabIndex = 102
        Me.Label2.Text = "Values from different source 1"
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 13)
        Me.Label4.TabIndex = 104
        Me.Label4.Text = "Primary Key Entries"
        '
        'lstSelection
        '
        Me.lstSelection.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSelection.FormattingEnabled = True
        Me.lstSelection.Location = New System.Drawing.Point(178, 32)
        Me.lstSelection.Name = "lstSelection"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstSelection, 2)
        Me.lstSelection.Size = New System.Drawing.Size(164, 82)
        Me.lstSelection.TabIndex = 107
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(518, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 13)
        Me.Label3.TabIndex = 103
        Me.Label3.Text = "Final Values"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(620, 403)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(62, 22)
        Me.btnOK.TabIndex = 105
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.Location = New System.Drawing.Point(518, 403)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 22)
        Me.btnCancel.TabIndex = 106
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(348, 122)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(147, 13)
        Me.Label5.TabIndex = 108
        Me.Label5.Text = "Values from different source 2"
        '
        'lnkSave
        '
        Me.lnkSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkSave.AutoSize = True
        Me.lnkSave.Location = New System.Drawing.Point(650, 98)
        Me.lnkSave.Name = "lnkSave"
        Me.lnkSave.Size = New System.Drawing.Size(32, 13)
        Me.lnkSave.TabIndex = 110
        Me.lnkSave.TabStop = True
        Me.lnkSave.Text = "Save"
        '
        'lnkCancel
        '
        Me.lnkCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkCancel.AutoSize = True
        Me.lnkCancel.Location = New System.Drawing.Point(518, 98)
        Me.lnkCancel.Name = "lnkCancel"
        Me.lnkCancel.Size = New System.Drawing.Size(40, 13)
        Me.lnkCancel.TabIndex = 111
        Me.lnkCancel.TabStop = True
        Me.lnkCancel.Text = "Cancel"
        '
        'lstPkFromDB
        '
        Me.lstPkFromDB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPkFromDB.FormattingEnabled = True
        Me.lstPkFromDB.Location = New System.Drawing.Point(348, 32)
        Me.lstPkFromDB.Name = "lstPkFromDB"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstPkFromDB, 2)
        Me.lstPkFromDB.Size = New System.Drawing.Size(164, 82)
        Me.lstPkFromDB.TabIndex = 113
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(352, 436)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 98
        Me.ProgressBar1.Visible = False
        '
        'frmReport_PrimaryKey
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(704, 452)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(720, 490)
        Me.Name = "frmReport_PrimaryKey"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Data Integration by Primary Key"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ctxAllValues.ResumeLayout(False)
        Me.ctxFinal.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstPKs As System.Windows.Forms.ListBox
    Friend WithEvents lstAllFields As System.Windows.Forms.ListBox
    Friend WithEvents lstAllValues1 As System.Windows.Forms.ListBox
    Friend WithEvents lstFinalValue As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lstSelection As System.Windows.Forms.ListBox
    Friend WithEvents ctxAllValues As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CopyAllToFinalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopySelectedToFinalsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxFinal As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ClearAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClearSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ReplaceAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplaceEmptyOnlyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lstAllValues2 As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkSave As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCancel As System.Windows.Forms.LinkLabel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lstPkFromDB As System.Windows.Forms.ListBox
End Class
