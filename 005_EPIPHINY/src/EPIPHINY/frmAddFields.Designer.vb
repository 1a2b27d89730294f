Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddFields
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddFields))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lstAllFields = New System.Windows.Forms.ListBox
        Me.btnFieldsRemove = New System.Windows.Forms.Button
        Me.lstSelectedFields = New System.Windows.Forms.ListBox
        Me.btnFieldsAdd = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnShowDups = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 315)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(550, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 94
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
        Me.stpMessage.Width = 502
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
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOK)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnShowDups)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Size = New System.Drawing.Size(550, 315)
        Me.SplitContainer1.SplitterDistance = 276
        Me.SplitContainer1.TabIndex = 95
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.TableLayoutPanel1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.DataGridView1)
        Me.SplitContainer2.Size = New System.Drawing.Size(550, 276)
        Me.SplitContainer2.SplitterDistance = 147
        Me.SplitContainer2.TabIndex = 0
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllFields, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFieldsRemove, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lstSelectedFields, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFieldsAdd, 2, 2)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(550, 147)
        Me.TableLayoutPanel1.TabIndex = 38
        '
        'lstAllFields
        '
        Me.lstAllFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFields.Location = New System.Drawing.Point(13, 13)
        Me.lstAllFields.Name = "lstAllFields"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstAllFields, 4)
        Me.lstAllFields.Size = New System.Drawing.Size(239, 121)
        Me.lstAllFields.TabIndex = 1
        '
        'btnFieldsRemove
        '
        Me.btnFieldsRemove.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFieldsRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFieldsRemove.Image = CType(resources.GetObject("btnFieldsRemove.Image"), System.Drawing.Image)
        Me.btnFieldsRemove.Location = New System.Drawing.Point(263, 82)
        Me.btnFieldsRemove.Name = "btnFieldsRemove"
        Me.btnFieldsRemove.Size = New System.Drawing.Size(24, 22)
        Me.btnFieldsRemove.TabIndex = 37
        '
        'lstSelectedFields
        '
        Me.lstSelectedFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSelectedFields.ForeColor = System.Drawing.Color.Red
        Me.lstSelectedFields.Location = New System.Drawing.Point(298, 13)
        Me.lstSelectedFields.Name = "lstSelectedFields"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstSelectedFields, 4)
        Me.lstSelectedFields.Size = New System.Drawing.Size(239, 121)
        Me.lstSelectedFields.TabIndex = 0
        '
        'btnFieldsAdd
        '
        Me.btnFieldsAdd.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnFieldsAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFieldsAdd.Image = CType(resources.GetObject("btnFieldsAdd.Image"), System.Drawing.Image)
        Me.btnFieldsAdd.Location = New System.Drawing.Point(263, 52)
        Me.btnFieldsAdd.Name = "btnFieldsAdd"
        Me.btnFieldsAdd.Size = New System.Drawing.Size(24, 22)
        Me.btnFieldsAdd.TabIndex = 36
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(550, 125)
        Me.DataGridView1.TabIndex = 21
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.Black
        Me.btnOK.Location = New System.Drawing.Point(481, 5)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(59, 22)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "OK"
        '
        'btnShowDups
        '
        Me.btnShowDups.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowDups.Location = New System.Drawing.Point(11, 5)
        Me.btnShowDups.Name = "btnShowDups"
        Me.btnShowDups.Size = New System.Drawing.Size(96, 22)
        Me.btnShowDups.TabIndex = 16
        Me.btnShowDups.Text = "Test Group By"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Location = New System.Drawing.Point(423, 5)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(59, 22)
        Me.btnCancel.TabIndex = 19
        Me.btnCancel.Text = "Cancel"
        '
        'frmAddFields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(550, 337)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAddFields"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add More Fields"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lstAllFields As System.Windows.Forms.ListBox
    Friend WithEvents lstSelectedFields As System.Windows.Forms.ListBox
    Public WithEvents btnFieldsRemove As System.Windows.Forms.Button
    Public WithEvents btnFieldsAdd As System.Windows.Forms.Button
    Friend WithEvents btnShowDups As System.Windows.Forms.Button
End Class
End Namespace
