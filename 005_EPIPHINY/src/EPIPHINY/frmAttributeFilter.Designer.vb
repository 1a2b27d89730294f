Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAttributeFilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAttributeFilter))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.treShowAll = New System.Windows.Forms.TreeView()
        Me.btnShowResult = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabReview = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rtfFinalSQL_ALL = New System.Windows.Forms.RichTextBox()
        Me.lblFieldName1 = New System.Windows.Forms.Label()
        Me.rtfFinalSQL_Field = New System.Windows.Forms.RichTextBox()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.btnFieldsRemove = New System.Windows.Forms.Button()
        Me.btnFieldsAdd = New System.Windows.Forms.Button()
        Me.lstValidValueList = New System.Windows.Forms.ListBox()
        Me.ctxFieldValue = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuLoadFromTable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertAsValueFilterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblFieldName3 = New System.Windows.Forms.Label()
        Me.btnRefreshVVL = New System.Windows.Forms.Button()
        Me.lstSelectedValues = New System.Windows.Forms.ListBox()
        Me.lblFieldName2 = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.ctxNodeActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuAddAnd = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmnuAddOR = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmnuDeleteFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxValueList = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuRemoveFilter = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabReview.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.ctxFieldValue.SuspendLayout()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxNodeActions.SuspendLayout()
        Me.ctxValueList.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.treShowAll)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShowResult)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnSave)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOK)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOpen)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TabControl1)
        Me.SplitContainer1.Size = New System.Drawing.Size(584, 417)
        Me.SplitContainer1.SplitterDistance = 204
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 44
        '
        'treShowAll
        '
        Me.treShowAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.treShowAll.Location = New System.Drawing.Point(0, 0)
        Me.treShowAll.Name = "treShowAll"
        Me.treShowAll.Size = New System.Drawing.Size(200, 413)
        Me.treShowAll.TabIndex = 0
        '
        'btnShowResult
        '
        Me.btnShowResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnShowResult.Location = New System.Drawing.Point(5, 386)
        Me.btnShowResult.Name = "btnShowResult"
        Me.btnShowResult.Size = New System.Drawing.Size(86, 22)
        Me.btnShowResult.TabIndex = 3
        Me.btnShowResult.Text = "Show Result"
        Me.btnShowResult.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(216, 385)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Visible = False
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(311, 386)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(59, 22)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(253, 386)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(59, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(192, 385)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 7
        Me.btnOpen.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabReview)
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Location = New System.Drawing.Point(5, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(369, 381)
        Me.TabControl1.TabIndex = 0
        '
        'tabReview
        '
        Me.tabReview.BackColor = System.Drawing.Color.Transparent
        Me.tabReview.Controls.Add(Me.SplitContainer2)
        Me.tabReview.Location = New System.Drawing.Point(4, 22)
        Me.tabReview.Name = "tabReview"
        Me.tabReview.Size = New System.Drawing.Size(361, 355)
        Me.tabReview.TabIndex = 2
        Me.tabReview.Text = "Overview"
        Me.tabReview.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer2.Panel1.Controls.Add(Me.rtfFinalSQL_ALL)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.lblFieldName1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.rtfFinalSQL_Field)
        Me.SplitContainer2.Size = New System.Drawing.Size(361, 355)
        Me.SplitContainer2.SplitterDistance = 192
        Me.SplitContainer2.SplitterWidth = 2
        Me.SplitContainer2.TabIndex = 18
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "SQL statement"
        '
        'rtfFinalSQL_ALL
        '
        Me.rtfFinalSQL_ALL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfFinalSQL_ALL.Location = New System.Drawing.Point(0, 31)
        Me.rtfFinalSQL_ALL.Name = "rtfFinalSQL_ALL"
        Me.rtfFinalSQL_ALL.ReadOnly = True
        Me.rtfFinalSQL_ALL.Size = New System.Drawing.Size(357, 162)
        Me.rtfFinalSQL_ALL.TabIndex = 9
        Me.rtfFinalSQL_ALL.Text = ""
        '
        'lblFieldName1
        '
        Me.lblFieldName1.AutoSize = True
        Me.lblFieldName1.Location = New System.Drawing.Point(7, 7)
        Me.lblFieldName1.Name = "lblFieldName1"
        Me.lblFieldName1.Size = New System.Drawing.Size(72, 13)
        Me.lblFieldName1.TabIndex = 1
        Me.lblFieldName1.Text = "Field selected"
        '
        'rtfFinalSQL_Field
        '
        Me.rtfFinalSQL_Field.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfFinalSQL_Field.Location = New System.Drawing.Point(0, 23)
        Me.rtfFinalSQL_Field.Name = "rtfFinalSQL_Field"
        Me.rtfFinalSQL_Field.ReadOnly = True
        Me.rtfFinalSQL_Field.Size = New System.Drawing.Size(357, 134)
        Me.rtfFinalSQL_Field.TabIndex = 0
        Me.rtfFinalSQL_Field.Text = ""
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.Color.Transparent
        Me.tabGeneral.Controls.Add(Me.SplitContainer3)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.tabGeneral.Size = New System.Drawing.Size(361, 355)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "Set up value filter"
        Me.tabGeneral.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(3, 3)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnFieldsRemove)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnFieldsAdd)
        Me.SplitContainer3.Panel1.Controls.Add(Me.lstValidValueList)
        Me.SplitContainer3.Panel1.Controls.Add(Me.lblFieldName3)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnRefreshVVL)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.lstSelectedValues)
        Me.SplitContainer3.Panel2.Controls.Add(Me.lblFieldName2)
        Me.SplitContainer3.Size = New System.Drawing.Size(355, 349)
        Me.SplitContainer3.SplitterDistance = 194
        Me.SplitContainer3.SplitterWidth = 2
        Me.SplitContainer3.TabIndex = 17
        '
        'btnFieldsRemove
        '
        Me.btnFieldsRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFieldsRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFieldsRemove.Image = CType(resources.GetObject("btnFieldsRemove.Image"), System.Drawing.Image)
        Me.btnFieldsRemove.Location = New System.Drawing.Point(162, 118)
        Me.btnFieldsRemove.Name = "btnFieldsRemove"
        Me.btnFieldsRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnFieldsRemove.TabIndex = 39
        '
        'btnFieldsAdd
        '
        Me.btnFieldsAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFieldsAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFieldsAdd.Image = CType(resources.GetObject("btnFieldsAdd.Image"), System.Drawing.Image)
        Me.btnFieldsAdd.Location = New System.Drawing.Point(162, 95)
        Me.btnFieldsAdd.Name = "btnFieldsAdd"
        Me.btnFieldsAdd.Size = New System.Drawing.Size(24, 24)
        Me.btnFieldsAdd.TabIndex = 38
        '
        'lstValidValueList
        '
        Me.lstValidValueList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstValidValueList.ContextMenuStrip = Me.ctxFieldValue
        Me.lstValidValueList.FormattingEnabled = True
        Me.lstValidValueList.Location = New System.Drawing.Point(6, 22)
        Me.lstValidValueList.Name = "lstValidValueList"
        Me.lstValidValueList.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstValidValueList.Size = New System.Drawing.Size(151, 316)
        Me.lstValidValueList.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.lstValidValueList, "Double click to refresh")
        '
        'ctxFieldValue
        '
        Me.ctxFieldValue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuLoadFromTable, Me.ToolStripSeparator1, Me.InsertAsValueFilterToolStripMenuItem})
        Me.ctxFieldValue.Name = "ctxFieldValue"
        Me.ctxFieldValue.Size = New System.Drawing.Size(163, 54)
        '
        'cmnuLoadFromTable
        '
        Me.cmnuLoadFromTable.Name = "cmnuLoadFromTable"
        Me.cmnuLoadFromTable.Size = New System.Drawing.Size(162, 22)
        Me.cmnuLoadFromTable.Text = "Load from table"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'InsertAsValueFilterToolStripMenuItem
        '
        Me.InsertAsValueFilterToolStripMenuItem.Name = "InsertAsValueFilterToolStripMenuItem"
        Me.InsertAsValueFilterToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.InsertAsValueFilterToolStripMenuItem.Text = "Set as value filter"
        '
        'lblFieldName3
        '
        Me.lblFieldName3.AutoSize = True
        Me.lblFieldName3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldName3.Location = New System.Drawing.Point(3, 6)
        Me.lblFieldName3.Name = "lblFieldName3"
        Me.lblFieldName3.Size = New System.Drawing.Size(76, 13)
        Me.lblFieldName3.TabIndex = 11
        Me.lblFieldName3.Text = "Set up field "
        '
        'btnRefreshVVL
        '
        Me.btnRefreshVVL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshVVL.Image = CType(resources.GetObject("btnRefreshVVL.Image"), System.Drawing.Image)
        Me.btnRefreshVVL.Location = New System.Drawing.Point(162, 314)
        Me.btnRefreshVVL.Name = "btnRefreshVVL"
        Me.btnRefreshVVL.Size = New System.Drawing.Size(24, 24)
        Me.btnRefreshVVL.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.btnRefreshVVL, "Refresh the valid value list read from table")
        '
        'lstSelectedValues
        '
        Me.lstSelectedValues.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSelectedValues.FormattingEnabled = True
        Me.lstSelectedValues.Location = New System.Drawing.Point(6, 22)
        Me.lstSelectedValues.Name = "lstSelectedValues"
        Me.lstSelectedValues.Size = New System.Drawing.Size(146, 316)
        Me.lstSelectedValues.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.lstSelectedValues, "Double click to refresh")
        '
        'lblFieldName2
        '
        Me.lblFieldName2.AutoSize = True
        Me.lblFieldName2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFieldName2.Location = New System.Drawing.Point(12, 6)
        Me.lblFieldName2.Name = "lblFieldName2"
        Me.lblFieldName2.Size = New System.Drawing.Size(86, 13)
        Me.lblFieldName2.TabIndex = 16
        Me.lblFieldName2.Text = "Field value list"
        '
        'stpEnd
        '
        Me.stpEnd.Name = "stpEnd"
        Me.stpEnd.Width = 10
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpMessage
        '
        Me.stpMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMessage.Name = "stpMessage"
        Me.stpMessage.Width = 536
        '
        'stpBack
        '
        Me.stpBack.MinWidth = 14
        Me.stpBack.Name = "stpBack"
        Me.stpBack.Text = "<"
        Me.stpBack.Width = 14
        '
        'stpFront
        '
        Me.stpFront.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpFront.Name = "stpFront"
        Me.stpFront.Width = 10
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 417)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(584, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 43
        Me.StatusBar1.Text = "StatusBar1"
        '
        'ctxNodeActions
        '
        Me.ctxNodeActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuAddAnd, Me.cmnuAddOR, Me.ToolStripSeparator2, Me.cmnuDeleteFilter})
        Me.ctxNodeActions.Name = "ctxFieldValue"
        Me.ctxNodeActions.Size = New System.Drawing.Size(160, 76)
        '
        'cmnuAddAnd
        '
        Me.cmnuAddAnd.Name = "cmnuAddAnd"
        Me.cmnuAddAnd.Size = New System.Drawing.Size(159, 22)
        Me.cmnuAddAnd.Text = "Add new ""AND"""
        '
        'cmnuAddOR
        '
        Me.cmnuAddOR.Name = "cmnuAddOR"
        Me.cmnuAddOR.Size = New System.Drawing.Size(159, 22)
        Me.cmnuAddOR.Text = "Add new ""OR"""
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(156, 6)
        '
        'cmnuDeleteFilter
        '
        Me.cmnuDeleteFilter.Name = "cmnuDeleteFilter"
        Me.cmnuDeleteFilter.Size = New System.Drawing.Size(159, 22)
        Me.cmnuDeleteFilter.Text = "Delete"
        '
        'ctxValueList
        '
        Me.ctxValueList.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuRemoveFilter})
        Me.ctxValueList.Name = "ctxFieldValue"
        Me.ctxValueList.Size = New System.Drawing.Size(205, 26)
        '
        'cmnuRemoveFilter
        '
        Me.cmnuRemoveFilter.Name = "cmnuRemoveFilter"
        Me.cmnuRemoveFilter.Size = New System.Drawing.Size(204, 22)
        Me.cmnuRemoveFilter.Text = "Remove from value filter"
        '
        'frmAttributeFilter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 439)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(524, 305)
        Me.Name = "frmAttributeFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Attribute Filter"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabReview.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        Me.SplitContainer3.ResumeLayout(False)
        Me.ctxFieldValue.ResumeLayout(False)
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxNodeActions.ResumeLayout(False)
        Me.ctxValueList.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents treShowAll As System.Windows.Forms.TreeView
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabReview As System.Windows.Forms.TabPage
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lstValidValueList As System.Windows.Forms.ListBox
    Friend WithEvents ctxFieldValue As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuLoadFromTable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rtfFinalSQL_Field As System.Windows.Forms.RichTextBox
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents lblFieldName3 As System.Windows.Forms.Label
    Friend WithEvents btnRefreshVVL As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertAsValueFilterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNodeActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuAddAnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnShowResult As System.Windows.Forms.Button
    Friend WithEvents ctxValueList As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuRemoveFilter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFieldName2 As System.Windows.Forms.Label
    Friend WithEvents rtfFinalSQL_ALL As System.Windows.Forms.RichTextBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents lstSelectedValues As System.Windows.Forms.ListBox
    Friend WithEvents cmnuAddOR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblFieldName1 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuDeleteFilter As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents btnFieldsRemove As System.Windows.Forms.Button
    Public WithEvents btnFieldsAdd As System.Windows.Forms.Button
End Class
End Namespace
