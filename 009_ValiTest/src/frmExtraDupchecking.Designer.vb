<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExtraDupchecking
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExtraDupchecking))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel
        Me.btnFieldsRemove = New System.Windows.Forms.Button
        Me.btnFieldsAdd = New System.Windows.Forms.Button
        Me.lstAllFieldsForDupsChecking = New System.Windows.Forms.ListBox
        Me.lstSelectedFields = New System.Windows.Forms.ListBox
        Me.btnShowDups = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 332)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(422, 22)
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
        Me.stpMessage.Width = 374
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
        'btnFieldsRemove
        '
        Me.btnFieldsRemove.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFieldsRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFieldsRemove.Image = CType(resources.GetObject("btnFieldsRemove.Image"), System.Drawing.Image)
        Me.btnFieldsRemove.Location = New System.Drawing.Point(199, 174)
        Me.btnFieldsRemove.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFieldsRemove.Name = "btnFieldsRemove"
        Me.btnFieldsRemove.Size = New System.Drawing.Size(24, 22)
        Me.btnFieldsRemove.TabIndex = 37
        '
        'btnFieldsAdd
        '
        Me.btnFieldsAdd.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnFieldsAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFieldsAdd.Image = CType(resources.GetObject("btnFieldsAdd.Image"), System.Drawing.Image)
        Me.btnFieldsAdd.Location = New System.Drawing.Point(199, 128)
        Me.btnFieldsAdd.Margin = New System.Windows.Forms.Padding(0)
        Me.btnFieldsAdd.Name = "btnFieldsAdd"
        Me.btnFieldsAdd.Size = New System.Drawing.Size(24, 22)
        Me.btnFieldsAdd.TabIndex = 36
        '
        'lstAllFieldsForDupsChecking
        '
        Me.lstAllFieldsForDupsChecking.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstAllFieldsForDupsChecking.Location = New System.Drawing.Point(3, 29)
        Me.lstAllFieldsForDupsChecking.Name = "lstAllFieldsForDupsChecking"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstAllFieldsForDupsChecking, 5)
        Me.lstAllFieldsForDupsChecking.Size = New System.Drawing.Size(191, 264)
        Me.lstAllFieldsForDupsChecking.TabIndex = 1
        '
        'lstSelectedFields
        '
        Me.lstSelectedFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstSelectedFields.ForeColor = System.Drawing.Color.Red
        Me.lstSelectedFields.Items.AddRange(New Object() {"SampleLocation", "SampleDate", "Parameter", "TextResult"})
        Me.lstSelectedFields.Location = New System.Drawing.Point(228, 29)
        Me.lstSelectedFields.Name = "lstSelectedFields"
        Me.TableLayoutPanel1.SetRowSpan(Me.lstSelectedFields, 5)
        Me.lstSelectedFields.Size = New System.Drawing.Size(191, 264)
        Me.lstSelectedFields.TabIndex = 0
        '
        'btnShowDups
        '
        Me.btnShowDups.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnShowDups.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowDups.Location = New System.Drawing.Point(330, 306)
        Me.btnShowDups.Margin = New System.Windows.Forms.Padding(3, 3, 8, 3)
        Me.btnShowDups.Name = "btnShowDups"
        Me.btnShowDups.Size = New System.Drawing.Size(84, 22)
        Me.btnShowDups.TabIndex = 16
        Me.btnShowDups.Text = "Preview data"
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 13)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Field(s) for Duplicates Checking"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFieldsAdd, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnShowDups, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.btnFieldsRemove, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllFieldsForDupsChecking, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lstSelectedFields, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 0, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(422, 332)
        Me.TableLayoutPanel1.TabIndex = 97
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(8, 306)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(8, 3, 3, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(61, 22)
        Me.btnCancel.TabIndex = 97
        Me.btnCancel.Text = "Cancel"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(100, 338)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 98
        Me.ProgressBar1.Visible = False
        '
        'frmExtraDupchecking
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(422, 354)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(438, 392)
        Me.Name = "frmExtraDupchecking"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Integrality Checking "
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Public WithEvents btnFieldsRemove As System.Windows.Forms.Button
    Public WithEvents btnFieldsAdd As System.Windows.Forms.Button
    Friend WithEvents lstAllFieldsForDupsChecking As System.Windows.Forms.ListBox
    Friend WithEvents lstSelectedFields As System.Windows.Forms.ListBox
    Friend WithEvents btnShowDups As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
End Class
