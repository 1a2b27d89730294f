Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmSelectOtherFields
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

    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents chklstTableFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnNone As System.Windows.Forms.Button
    Friend WithEvents btnAll As System.Windows.Forms.Button
    Friend WithEvents btnInverse As System.Windows.Forms.Button
    Friend WithEvents txtCondition As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstConditions As System.Windows.Forms.ListBox
    Friend WithEvents btnAddCondition As System.Windows.Forms.Button
    Friend WithEvents SplitContainer_ALL As System.Windows.Forms.SplitContainer
    Friend WithEvents btnOpenTemplate As System.Windows.Forms.Button
    Friend WithEvents btnSaveTemplate As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents txtFieldName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectOtherFields))
        Me.chklstTableFields = New System.Windows.Forms.CheckedListBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtFieldName = New System.Windows.Forms.TextBox()
        Me.btnAddCondition = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCondition = New System.Windows.Forms.TextBox()
        Me.lstConditions = New System.Windows.Forms.ListBox()
        Me.btnAll = New System.Windows.Forms.Button()
        Me.btnNone = New System.Windows.Forms.Button()
        Me.btnInverse = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer_ALL = New System.Windows.Forms.SplitContainer()
        Me.btnOpenTemplate = New System.Windows.Forms.Button()
        Me.btnSaveTemplate = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SplitContainer_ALL.Panel1.SuspendLayout()
        Me.SplitContainer_ALL.Panel2.SuspendLayout()
        Me.SplitContainer_ALL.SuspendLayout()
        Me.SuspendLayout()
        '
        'chklstTableFields
        '
        Me.chklstTableFields.CheckOnClick = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.chklstTableFields, 4)
        Me.chklstTableFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstTableFields.Location = New System.Drawing.Point(13, 33)
        Me.chklstTableFields.Name = "chklstTableFields"
        Me.TableLayoutPanel1.SetRowSpan(Me.chklstTableFields, 5)
        Me.chklstTableFields.Size = New System.Drawing.Size(231, 184)
        Me.chklstTableFields.TabIndex = 0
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtFieldName, 6, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAddCondition, 7, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 6, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 6, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtCondition, 6, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.chklstTableFields, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstConditions, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAll, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnNone, 3, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnInverse, 4, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(577, 263)
        Me.TableLayoutPanel1.TabIndex = 13
        '
        'txtFieldName
        '
        Me.txtFieldName.AllowDrop = True
        Me.txtFieldName.Location = New System.Drawing.Point(260, 208)
        Me.txtFieldName.Multiline = True
        Me.txtFieldName.Name = "txtFieldName"
        Me.txtFieldName.ReadOnly = True
        Me.txtFieldName.Size = New System.Drawing.Size(267, 22)
        Me.txtFieldName.TabIndex = 23
        '
        'btnAddCondition
        '
        Me.btnAddCondition.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnAddCondition.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAddCondition.Location = New System.Drawing.Point(533, 237)
        Me.btnAddCondition.Name = "btnAddCondition"
        Me.btnAddCondition.Size = New System.Drawing.Size(22, 22)
        Me.btnAddCondition.TabIndex = 14
        Me.btnAddCondition.Text = "+"
        Me.ToolTip1.SetToolTip(Me.btnAddCondition, "Select all")
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(260, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(267, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Set condition"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.Location = New System.Drawing.Point(260, 184)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Set condition"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(141, 13)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Set condition"
        '
        'txtCondition
        '
        Me.txtCondition.AllowDrop = True
        Me.txtCondition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtCondition.Location = New System.Drawing.Point(260, 236)
        Me.txtCondition.Multiline = True
        Me.txtCondition.Name = "txtCondition"
        Me.txtCondition.Size = New System.Drawing.Size(267, 24)
        Me.txtCondition.TabIndex = 11
        '
        'lstConditions
        '
        Me.lstConditions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstConditions.FormattingEnabled = True
        Me.lstConditions.Location = New System.Drawing.Point(260, 33)
        Me.lstConditions.Name = "lstConditions"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstConditions, 3)
        Me.lstConditions.Size = New System.Drawing.Size(267, 134)
        Me.lstConditions.TabIndex = 15
        '
        'btnAll
        '
        Me.btnAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAll.ImageIndex = 0
        Me.btnAll.ImageList = Me.ImageList1
        Me.btnAll.Location = New System.Drawing.Point(162, 238)
        Me.btnAll.Name = "btnAll"
        Me.btnAll.Size = New System.Drawing.Size(22, 22)
        Me.btnAll.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.btnAll, "Select all")
        '
        'btnNone
        '
        Me.btnNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnNone.ImageIndex = 1
        Me.btnNone.ImageList = Me.ImageList1
        Me.btnNone.Location = New System.Drawing.Point(192, 238)
        Me.btnNone.Name = "btnNone"
        Me.btnNone.Size = New System.Drawing.Size(22, 22)
        Me.btnNone.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.btnNone, "Select none")
        '
        'btnInverse
        '
        Me.btnInverse.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnInverse.ImageIndex = 2
        Me.btnInverse.ImageList = Me.ImageList1
        Me.btnInverse.Location = New System.Drawing.Point(222, 238)
        Me.btnInverse.Name = "btnInverse"
        Me.btnInverse.Size = New System.Drawing.Size(22, 22)
        Me.btnInverse.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.btnInverse, "Reverse selection ")
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(460, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(48, 22)
        Me.btnCancel.TabIndex = 11
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(521, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(48, 22)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        '
        'SplitContainer_ALL
        '
        Me.SplitContainer_ALL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer_ALL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_ALL.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer_ALL.IsSplitterFixed = True
        Me.SplitContainer_ALL.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_ALL.Name = "SplitContainer_ALL"
        Me.SplitContainer_ALL.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_ALL.Panel1
        '
        Me.SplitContainer_ALL.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer_ALL.Panel2
        '
        Me.SplitContainer_ALL.Panel2.Controls.Add(Me.btnOpenTemplate)
        Me.SplitContainer_ALL.Panel2.Controls.Add(Me.btnSaveTemplate)
        Me.SplitContainer_ALL.Panel2.Controls.Add(Me.btnOK)
        Me.SplitContainer_ALL.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer_ALL.Panel2MinSize = 30
        Me.SplitContainer_ALL.Size = New System.Drawing.Size(581, 299)
        Me.SplitContainer_ALL.SplitterDistance = 267
        Me.SplitContainer_ALL.SplitterWidth = 2
        Me.SplitContainer_ALL.TabIndex = 12
        '
        'btnOpenTemplate
        '
        Me.btnOpenTemplate.Image = CType(resources.GetObject("btnOpenTemplate.Image"), System.Drawing.Image)
        Me.btnOpenTemplate.Location = New System.Drawing.Point(10, 4)
        Me.btnOpenTemplate.Name = "btnOpenTemplate"
        Me.btnOpenTemplate.Size = New System.Drawing.Size(24, 22)
        Me.btnOpenTemplate.TabIndex = 21
        Me.btnOpenTemplate.TabStop = False
        '
        'btnSaveTemplate
        '
        Me.btnSaveTemplate.Image = CType(resources.GetObject("btnSaveTemplate.Image"), System.Drawing.Image)
        Me.btnSaveTemplate.Location = New System.Drawing.Point(41, 4)
        Me.btnSaveTemplate.Name = "btnSaveTemplate"
        Me.btnSaveTemplate.Size = New System.Drawing.Size(23, 22)
        Me.btnSaveTemplate.TabIndex = 22
        Me.btnSaveTemplate.TabStop = False
        '
        'frmSelectOtherFields
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(581, 299)
        Me.Controls.Add(Me.SplitContainer_ALL)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(276, 260)
        Me.Name = "frmSelectOtherFields"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select other fields"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.SplitContainer_ALL.Panel1.ResumeLayout(False)
        Me.SplitContainer_ALL.Panel2.ResumeLayout(False)
        Me.SplitContainer_ALL.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
