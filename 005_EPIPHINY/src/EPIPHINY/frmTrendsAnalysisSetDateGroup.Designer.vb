Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTrendsAnalysisSetDateGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTrendsAnalysisSetDateGroup))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.ctnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.lstAll = New System.Windows.Forms.ListBox
        Me.cmsAll = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuReset = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuDefault = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuSendToGroup1 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuSendToGroup2 = New System.Windows.Forms.ToolStripMenuItem
        Me.lstGroup1 = New System.Windows.Forms.ListBox
        Me.cmsGroup1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuSendItemToAll = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuSendItemToG2FromG1 = New System.Windows.Forms.ToolStripMenuItem
        Me.lstGroup2 = New System.Windows.Forms.ListBox
        Me.cmsGruop2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuSendItemToAll2 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuSendItemToG1FromG2 = New System.Windows.Forms.ToolStripMenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.cmsAll.SuspendLayout()
        Me.cmsGroup1.SuspendLayout()
        Me.cmsGruop2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusBar1.Location = New System.Drawing.Point(0, 342)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(484, 20)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 7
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
        Me.stpMessage.Width = 436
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
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 55.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 45.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 86.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ctnCancel, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAll, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstGroup1, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstGroup2, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(484, 342)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'ctnCancel
        '
        Me.ctnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ctnCancel.Location = New System.Drawing.Point(8, 317)
        Me.ctnCancel.Name = "ctnCancel"
        Me.ctnCancel.Size = New System.Drawing.Size(60, 22)
        Me.ctnCancel.TabIndex = 1
        Me.ctnCancel.Text = "Cancel"
        Me.ctnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(421, 317)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'lstAll
        '
        Me.lstAll.AllowDrop = True
        Me.lstAll.ContextMenuStrip = Me.cmsAll
        Me.lstAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAll.FormattingEnabled = True
        Me.lstAll.Location = New System.Drawing.Point(8, 29)
        Me.lstAll.Name = "lstAll"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstAll, 3)
        Me.lstAll.Size = New System.Drawing.Size(204, 277)
        Me.lstAll.TabIndex = 2
        '
        'cmsAll
        '
        Me.cmsAll.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuReset, Me.cmnuDefault, Me.ToolStripSeparator1, Me.cmnuSendToGroup1, Me.cmnuSendToGroup2})
        Me.cmsAll.Name = "cmsAll"
        Me.cmsAll.Size = New System.Drawing.Size(233, 98)
        '
        'cmnuReset
        '
        Me.cmnuReset.Name = "cmnuReset"
        Me.cmnuReset.Size = New System.Drawing.Size(232, 22)
        Me.cmnuReset.Text = "Reset"
        '
        'cmnuDefault
        '
        Me.cmnuDefault.Name = "cmnuDefault"
        Me.cmnuDefault.Size = New System.Drawing.Size(232, 22)
        Me.cmnuDefault.Text = "Dedault Set"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(229, 6)
        '
        'cmnuSendToGroup1
        '
        Me.cmnuSendToGroup1.Name = "cmnuSendToGroup1"
        Me.cmnuSendToGroup1.Size = New System.Drawing.Size(232, 22)
        Me.cmnuSendToGroup1.Text = "Send selected item to Group 1"
        '
        'cmnuSendToGroup2
        '
        Me.cmnuSendToGroup2.Name = "cmnuSendToGroup2"
        Me.cmnuSendToGroup2.Size = New System.Drawing.Size(232, 22)
        Me.cmnuSendToGroup2.Text = "Send selected item to Group 2"
        '
        'lstGroup1
        '
        Me.lstGroup1.AllowDrop = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstGroup1, 2)
        Me.lstGroup1.ContextMenuStrip = Me.cmsGroup1
        Me.lstGroup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstGroup1.FormattingEnabled = True
        Me.lstGroup1.Location = New System.Drawing.Point(228, 29)
        Me.lstGroup1.Name = "lstGroup1"
        Me.lstGroup1.Size = New System.Drawing.Size(253, 121)
        Me.lstGroup1.TabIndex = 3
        '
        'cmsGroup1
        '
        Me.cmsGroup1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuSendItemToAll, Me.cmnuSendItemToG2FromG1})
        Me.cmsGroup1.Name = "cmsAll"
        Me.cmsGroup1.Size = New System.Drawing.Size(241, 48)
        '
        'cmnuSendItemToAll
        '
        Me.cmnuSendItemToAll.Name = "cmnuSendItemToAll"
        Me.cmnuSendItemToAll.Size = New System.Drawing.Size(240, 22)
        Me.cmnuSendItemToAll.Text = "Send selected item to Group All"
        '
        'cmnuSendItemToG2FromG1
        '
        Me.cmnuSendItemToG2FromG1.Name = "cmnuSendItemToG2FromG1"
        Me.cmnuSendItemToG2FromG1.Size = New System.Drawing.Size(240, 22)
        Me.cmnuSendItemToG2FromG1.Text = "Send selected item to Group 2"
        '
        'lstGroup2
        '
        Me.lstGroup2.AllowDrop = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstGroup2, 2)
        Me.lstGroup2.ContextMenuStrip = Me.cmsGruop2
        Me.lstGroup2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstGroup2.FormattingEnabled = True
        Me.lstGroup2.Location = New System.Drawing.Point(228, 186)
        Me.lstGroup2.Name = "lstGroup2"
        Me.lstGroup2.Size = New System.Drawing.Size(253, 121)
        Me.lstGroup2.TabIndex = 4
        '
        'cmsGruop2
        '
        Me.cmsGruop2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuSendItemToAll2, Me.cmnuSendItemToG1FromG2})
        Me.cmsGruop2.Name = "cmsAll"
        Me.cmsGruop2.Size = New System.Drawing.Size(241, 48)
        '
        'cmnuSendItemToAll2
        '
        Me.cmnuSendItemToAll2.Name = "cmnuSendItemToAll2"
        Me.cmnuSendItemToAll2.Size = New System.Drawing.Size(240, 22)
        Me.cmnuSendItemToAll2.Text = "Send selected item to Group All"
        '
        'cmnuSendItemToG1FromG2
        '
        Me.cmnuSendItemToG1FromG2.Name = "cmnuSendItemToG1FromG2"
        Me.cmnuSendItemToG1FromG2.Size = New System.Drawing.Size(240, 22)
        Me.cmnuSendItemToG1FromG2.Text = "Send selected item to Group 1"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "All Samples"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(228, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(45, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Group 1"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(228, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Group 2"
        '
        'frmTrendsAnalysisSetDateGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 362)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(500, 400)
        Me.Name = "frmTrendsAnalysisSetDateGroup"
        Me.Text = "Set Trends Analysis Date Group"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.cmsAll.ResumeLayout(False)
        Me.cmsGroup1.ResumeLayout(False)
        Me.cmsGruop2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ctnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lstAll As System.Windows.Forms.ListBox
    Friend WithEvents lstGroup1 As System.Windows.Forms.ListBox
    Friend WithEvents lstGroup2 As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmsAll As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuReset As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuSendToGroup1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSendToGroup2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGroup1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuSendItemToAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSendItemToG2FromG1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsGruop2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuSendItemToAll2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuSendItemToG1FromG2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuDefault As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
