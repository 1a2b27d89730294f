Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmClipBoard_VVL_Advanced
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmClipBoard_VVL_Advanced))
        Me.lstPossibleItem = New System.Windows.Forms.ListBox
        Me.cmsItem = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmnuChange = New System.Windows.Forms.ToolStripMenuItem
        Me.cmnuClean = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuClear = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.cmnuPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.btnOK = New System.Windows.Forms.Button
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnPasteDescription = New System.Windows.Forms.Button
        Me.btnPasteFlag = New System.Windows.Forms.Button
        Me.txtFieldName = New System.Windows.Forms.TextBox
        Me.txtTableName = New System.Windows.Forms.TextBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.lstPossibleItemDescription = New System.Windows.Forms.ListBox
        Me.lstPossibleItemFlag = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnRUN = New System.Windows.Forms.Button
        Me.lblTitle = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lnkClean = New System.Windows.Forms.LinkLabel
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.cmsItem.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstPossibleItem
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstPossibleItem, 2)
        Me.lstPossibleItem.ContextMenuStrip = Me.cmsItem
        Me.lstPossibleItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPossibleItem.FormattingEnabled = True
        Me.lstPossibleItem.Location = New System.Drawing.Point(8, 104)
        Me.lstPossibleItem.Name = "lstPossibleItem"
        Me.lstPossibleItem.Size = New System.Drawing.Size(223, 264)
        Me.lstPossibleItem.TabIndex = 0
        '
        'cmsItem
        '
        Me.cmsItem.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuChange, Me.cmnuClean, Me.ToolStripSeparator2, Me.cmnuClear, Me.ToolStripSeparator1, Me.cmnuPaste})
        Me.cmsItem.Name = "cmsItem"
        Me.cmsItem.Size = New System.Drawing.Size(228, 104)
        '
        'cmnuChange
        '
        Me.cmnuChange.Name = "cmnuChange"
        Me.cmnuChange.Size = New System.Drawing.Size(227, 22)
        Me.cmnuChange.Text = "Change Value"
        '
        'cmnuClean
        '
        Me.cmnuClean.Name = "cmnuClean"
        Me.cmnuClean.Size = New System.Drawing.Size(227, 22)
        Me.cmnuClean.Text = "Auto Clean"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(224, 6)
        '
        'cmnuClear
        '
        Me.cmnuClear.Name = "cmnuClear"
        Me.cmnuClear.Size = New System.Drawing.Size(227, 22)
        Me.cmnuClear.Text = "Clear All"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(224, 6)
        '
        'cmnuPaste
        '
        Me.cmnuPaste.Name = "cmnuPaste"
        Me.cmnuPaste.Size = New System.Drawing.Size(227, 22)
        Me.cmnuPaste.Text = "Paste from System Clipboard"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(546, 385)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 23)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 9.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.btnPasteDescription, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnPasteFlag, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtFieldName, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPossibleItem, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtTableName, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 5, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPossibleItemDescription, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lstPossibleItemFlag, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnRUN, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTitle, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkClean, 1, 5)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(614, 412)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnPasteDescription
        '
        Me.btnPasteDescription.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPasteDescription.Location = New System.Drawing.Point(366, 78)
        Me.btnPasteDescription.Name = "btnPasteDescription"
        Me.btnPasteDescription.Size = New System.Drawing.Size(56, 20)
        Me.btnPasteDescription.TabIndex = 16
        Me.btnPasteDescription.Text = "Paste"
        Me.btnPasteDescription.UseVisualStyleBackColor = True
        '
        'btnPasteFlag
        '
        Me.btnPasteFlag.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnPasteFlag.Location = New System.Drawing.Point(237, 78)
        Me.btnPasteFlag.Name = "btnPasteFlag"
        Me.btnPasteFlag.Size = New System.Drawing.Size(56, 20)
        Me.btnPasteFlag.TabIndex = 15
        Me.btnPasteFlag.Text = "Paste"
        Me.btnPasteFlag.UseVisualStyleBackColor = True
        '
        'txtFieldName
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtFieldName, 3)
        Me.txtFieldName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtFieldName.Location = New System.Drawing.Point(108, 28)
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.Size = New System.Drawing.Size(424, 20)
        Me.txtFieldName.TabIndex = 10
        '
        'txtTableName
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtTableName, 3)
        Me.txtTableName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTableName.Location = New System.Drawing.Point(108, 3)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.Size = New System.Drawing.Size(424, 20)
        Me.txtTableName.TabIndex = 9
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Location = New System.Drawing.Point(476, 385)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 23)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'lstPossibleItemDescription
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.lstPossibleItemDescription, 2)
        Me.lstPossibleItemDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPossibleItemDescription.FormattingEnabled = True
        Me.lstPossibleItemDescription.Location = New System.Drawing.Point(366, 104)
        Me.lstPossibleItemDescription.Name = "lstPossibleItemDescription"
        Me.lstPossibleItemDescription.Size = New System.Drawing.Size(236, 264)
        Me.lstPossibleItemDescription.TabIndex = 11
        '
        'lstPossibleItemFlag
        '
        Me.lstPossibleItemFlag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPossibleItemFlag.FormattingEnabled = True
        Me.lstPossibleItemFlag.Location = New System.Drawing.Point(237, 104)
        Me.lstPossibleItemFlag.Name = "lstPossibleItemFlag"
        Me.lstPossibleItemFlag.Size = New System.Drawing.Size(123, 264)
        Me.lstPossibleItemFlag.TabIndex = 12
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(237, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Flag (optional)"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.Label4, 2)
        Me.Label4.Location = New System.Drawing.Point(366, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(236, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Description (optional)"
        '
        'btnRUN
        '
        Me.btnRUN.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnRUN.Location = New System.Drawing.Point(8, 78)
        Me.btnRUN.Name = "btnRUN"
        Me.btnRUN.Size = New System.Drawing.Size(56, 20)
        Me.btnRUN.TabIndex = 4
        Me.btnRUN.Text = "Paste"
        Me.btnRUN.UseVisualStyleBackColor = True
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblTitle, 2)
        Me.lblTitle.Location = New System.Drawing.Point(8, 56)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(223, 13)
        Me.lblTitle.TabIndex = 5
        Me.lblTitle.Text = "Valid Value List (required)"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(37, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Table Name"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(42, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Field Name"
        '
        'lnkClean
        '
        Me.lnkClean.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkClean.AutoSize = True
        Me.lnkClean.Location = New System.Drawing.Point(8, 390)
        Me.lnkClean.Name = "lnkClean"
        Me.lnkClean.Size = New System.Drawing.Size(34, 13)
        Me.lnkClean.TabIndex = 6
        Me.lnkClean.TabStop = True
        Me.lnkClean.Text = "Clean"
        '
        'frmClipBoard_VVL_Advanced
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(614, 412)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 450)
        Me.Name = "frmClipBoard_VVL_Advanced"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Copy from System Clipboard"
        Me.cmsItem.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstPossibleItem As System.Windows.Forms.ListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnRUN As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lnkClean As System.Windows.Forms.LinkLabel
    Friend WithEvents cmsItem As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmnuClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmnuClean As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmnuPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtFieldName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTableName As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmnuChange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPasteFlag As System.Windows.Forms.Button
    Friend WithEvents lstPossibleItemDescription As System.Windows.Forms.ListBox
    Friend WithEvents lstPossibleItemFlag As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnPasteDescription As System.Windows.Forms.Button
End Class
End Namespace
