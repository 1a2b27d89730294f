<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFieldMatchingSimple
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFieldMatchingSimple))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.ctxStatusbar = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuOpenFile = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuOpenFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lstHide = New System.Windows.Forms.ListBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpOutPut = New System.Windows.Forms.GroupBox
        Me.pnlLabel = New System.Windows.Forms.Panel
        Me.lbl01 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.pnlText = New System.Windows.Forms.Panel
        Me.txt01 = New System.Windows.Forms.TextBox
        Me.txt02 = New System.Windows.Forms.TextBox
        Me.txt03 = New System.Windows.Forms.TextBox
        Me.txt04 = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lstFieldsFromInput = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ctxStatusbar.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpOutPut.SuspendLayout()
        Me.pnlLabel.SuspendLayout()
        Me.pnlText.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(60, 268)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 100
        Me.ProgressBar1.Visible = False
        '
        'StatusBar1
        '
        Me.StatusBar1.ContextMenuStrip = Me.ctxStatusbar
        Me.StatusBar1.Location = New System.Drawing.Point(0, 264)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(584, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 99
        Me.StatusBar1.Text = "StatusBar1"
        '
        'ctxStatusbar
        '
        Me.ctxStatusbar.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuOpenFile, Me.cmnuOpenFolder})
        Me.ctxStatusbar.Name = "ctxLabel"
        Me.ctxStatusbar.Size = New System.Drawing.Size(140, 48)
        '
        'cmnuOpenFile
        '
        Me.cmnuOpenFile.Name = "cmnuOpenFile"
        Me.cmnuOpenFile.Size = New System.Drawing.Size(139, 22)
        Me.cmnuOpenFile.Text = "Open File"
        '
        'cmnuOpenFolder
        '
        Me.cmnuOpenFolder.Name = "cmnuOpenFolder"
        Me.cmnuOpenFolder.Size = New System.Drawing.Size(139, 22)
        Me.cmnuOpenFolder.Text = "Open Folder"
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
        Me.stpMessage.Width = 536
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
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lstHide, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 0, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 34.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(584, 264)
        Me.TableLayoutPanel1.TabIndex = 101
        '
        'lstHide
        '
        Me.lstHide.Location = New System.Drawing.Point(195, 233)
        Me.lstHide.Name = "lstHide"
        Me.lstHide.Size = New System.Drawing.Size(48, 4)
        Me.lstHide.TabIndex = 100
        Me.lstHide.TabStop = False
        Me.lstHide.Visible = False
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TableLayoutPanel1.SetColumnSpan(Me.Panel1, 2)
        Me.Panel1.Controls.Add(Me.grpOutPut)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(195, 33)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(386, 194)
        Me.Panel1.TabIndex = 1
        '
        'grpOutPut
        '
        Me.grpOutPut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutPut.Controls.Add(Me.pnlLabel)
        Me.grpOutPut.Controls.Add(Me.Splitter3)
        Me.grpOutPut.Controls.Add(Me.pnlText)
        Me.grpOutPut.Location = New System.Drawing.Point(0, 0)
        Me.grpOutPut.Margin = New System.Windows.Forms.Padding(0)
        Me.grpOutPut.Name = "grpOutPut"
        Me.grpOutPut.Padding = New System.Windows.Forms.Padding(0)
        Me.grpOutPut.Size = New System.Drawing.Size(363, 147)
        Me.grpOutPut.TabIndex = 4
        Me.grpOutPut.TabStop = False
        '
        'pnlLabel
        '
        Me.pnlLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLabel.Controls.Add(Me.lbl01)
        Me.pnlLabel.Controls.Add(Me.lbl02)
        Me.pnlLabel.Controls.Add(Me.lbl03)
        Me.pnlLabel.Controls.Add(Me.lbl04)
        Me.pnlLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLabel.Location = New System.Drawing.Point(186, 13)
        Me.pnlLabel.Name = "pnlLabel"
        Me.pnlLabel.Size = New System.Drawing.Size(177, 134)
        Me.pnlLabel.TabIndex = 2
        '
        'lbl01
        '
        Me.lbl01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl01.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl01.Location = New System.Drawing.Point(8, 14)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(160, 20)
        Me.lbl01.TabIndex = 25
        Me.lbl01.Tag = ""
        Me.lbl01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl02
        '
        Me.lbl02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl02.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl02.Location = New System.Drawing.Point(8, 36)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(160, 20)
        Me.lbl02.TabIndex = 26
        Me.lbl02.Tag = ""
        Me.lbl02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl03
        '
        Me.lbl03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl03.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl03.Location = New System.Drawing.Point(8, 58)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(160, 20)
        Me.lbl03.TabIndex = 27
        Me.lbl03.Tag = ""
        Me.lbl03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl04
        '
        Me.lbl04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl04.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl04.Location = New System.Drawing.Point(8, 80)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(160, 20)
        Me.lbl04.TabIndex = 28
        Me.lbl04.Tag = ""
        Me.lbl04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Splitter3
        '
        Me.Splitter3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter3.Location = New System.Drawing.Point(184, 13)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(2, 134)
        Me.Splitter3.TabIndex = 1
        Me.Splitter3.TabStop = False
        '
        'pnlText
        '
        Me.pnlText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlText.Controls.Add(Me.txt01)
        Me.pnlText.Controls.Add(Me.txt02)
        Me.pnlText.Controls.Add(Me.txt03)
        Me.pnlText.Controls.Add(Me.txt04)
        Me.pnlText.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlText.Location = New System.Drawing.Point(0, 13)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(184, 134)
        Me.pnlText.TabIndex = 0
        '
        'txt01
        '
        Me.txt01.AllowDrop = True
        Me.txt01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt01.Location = New System.Drawing.Point(24, 14)
        Me.txt01.Name = "txt01"
        Me.txt01.Size = New System.Drawing.Size(147, 20)
        Me.txt01.TabIndex = 0
        Me.txt01.Tag = ""
        '
        'txt02
        '
        Me.txt02.AllowDrop = True
        Me.txt02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt02.Location = New System.Drawing.Point(24, 36)
        Me.txt02.Name = "txt02"
        Me.txt02.Size = New System.Drawing.Size(147, 20)
        Me.txt02.TabIndex = 1
        Me.txt02.Tag = ""
        '
        'txt03
        '
        Me.txt03.AllowDrop = True
        Me.txt03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt03.Location = New System.Drawing.Point(24, 58)
        Me.txt03.Name = "txt03"
        Me.txt03.Size = New System.Drawing.Size(147, 20)
        Me.txt03.TabIndex = 2
        Me.txt03.Tag = ""
        '
        'txt04
        '
        Me.txt04.AllowDrop = True
        Me.txt04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt04.Location = New System.Drawing.Point(24, 80)
        Me.txt04.Name = "txt04"
        Me.txt04.Size = New System.Drawing.Size(147, 20)
        Me.txt04.TabIndex = 3
        Me.txt04.Tag = ""
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel2.Controls.Add(Me.lstFieldsFromInput)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(3, 33)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(186, 194)
        Me.Panel2.TabIndex = 2
        '
        'lstFieldsFromInput
        '
        Me.lstFieldsFromInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstFieldsFromInput.FormattingEnabled = True
        Me.lstFieldsFromInput.Location = New System.Drawing.Point(0, 0)
        Me.lstFieldsFromInput.Margin = New System.Windows.Forms.Padding(0)
        Me.lstFieldsFromInput.Name = "lstFieldsFromInput"
        Me.lstFieldsFromInput.Size = New System.Drawing.Size(182, 186)
        Me.lstFieldsFromInput.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(128, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Field names from input file"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(195, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(107, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Matching field names"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(387, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(141, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Field names in the output file"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(516, 236)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(58, 21)
        Me.btnOK.TabIndex = 16
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.Location = New System.Drawing.Point(10, 236)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 17
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmFieldMatchingSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 286)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 324)
        Me.Name = "frmFieldMatchingSimple"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  Simple Field Matching"
        Me.ctxStatusbar.ResumeLayout(False)
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.grpOutPut.ResumeLayout(False)
        Me.pnlLabel.ResumeLayout(False)
        Me.pnlText.ResumeLayout(False)
        Me.pnlText.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstFieldsFromInput As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpOutPut As System.Windows.Forms.GroupBox
    Friend WithEvents pnlLabel As System.Windows.Forms.Panel
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents pnlText As System.Windows.Forms.Panel
    Friend WithEvents txt01 As System.Windows.Forms.TextBox
    Friend WithEvents txt02 As System.Windows.Forms.TextBox
    Friend WithEvents txt03 As System.Windows.Forms.TextBox
    Friend WithEvents txt04 As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ctxStatusbar As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuOpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents lstHide As System.Windows.Forms.ListBox

End Class
