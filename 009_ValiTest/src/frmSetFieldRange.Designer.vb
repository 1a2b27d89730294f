<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetFieldRange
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetFieldRange))
        Me.lstAllValuesFromDB = New System.Windows.Forms.ListBox
        Me.cboSelectedFieldFromDB = New System.Windows.Forms.ComboBox
        Me.txtUserInput = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lnkSelectedField = New System.Windows.Forms.LinkLabel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnAI = New System.Windows.Forms.Button
        Me.lnkClear = New System.Windows.Forms.LinkLabel
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstAllValuesFromDB
        '
        Me.lstAllValuesFromDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstAllValuesFromDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstAllValuesFromDB.Location = New System.Drawing.Point(8, 87)
        Me.lstAllValuesFromDB.Name = "lstAllValuesFromDB"
        Me.lstAllValuesFromDB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstAllValuesFromDB.Size = New System.Drawing.Size(277, 134)
        Me.lstAllValuesFromDB.TabIndex = 1
        '
        'cboSelectedFieldFromDB
        '
        Me.cboSelectedFieldFromDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.cboSelectedFieldFromDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectedFieldFromDB.Enabled = False
        Me.cboSelectedFieldFromDB.Location = New System.Drawing.Point(8, 31)
        Me.cboSelectedFieldFromDB.Name = "cboSelectedFieldFromDB"
        Me.cboSelectedFieldFromDB.Size = New System.Drawing.Size(277, 21)
        Me.cboSelectedFieldFromDB.TabIndex = 0
        '
        'txtUserInput
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtUserInput, 3)
        Me.txtUserInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUserInput.Location = New System.Drawing.Point(327, 31)
        Me.txtUserInput.Multiline = True
        Me.txtUserInput.Name = "txtUserInput"
        Me.TableLayoutPanel1.SetRowSpan(Me.txtUserInput, 3)
        Me.txtUserInput.Size = New System.Drawing.Size(242, 198)
        Me.txtUserInput.TabIndex = 33
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 72.3658!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 36.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 27.6342!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lnkSelectedField, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatus, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lstAllValuesFromDB, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSelectedFieldFromDB, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 5, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUserInput, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAI, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkClear, 3, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(584, 262)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'lnkSelectedField
        '
        Me.lnkSelectedField.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkSelectedField.AutoSize = True
        Me.lnkSelectedField.Location = New System.Drawing.Point(8, 7)
        Me.lnkSelectedField.Name = "lnkSelectedField"
        Me.lnkSelectedField.Size = New System.Drawing.Size(74, 13)
        Me.lnkSelectedField.TabIndex = 3
        Me.lnkSelectedField.TabStop = True
        Me.lnkSelectedField.Text = "Selected Field"
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Location = New System.Drawing.Point(8, 240)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(64, 13)
        Me.lblStatus.TabIndex = 37
        Me.lblStatus.Text = "Field Values"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Field Values"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(509, 236)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 34
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Location = New System.Drawing.Point(439, 236)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnAI
        '
        Me.btnAI.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.btnAI.Image = CType(resources.GetObject("btnAI.Image"), System.Drawing.Image)
        Me.btnAI.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAI.Location = New System.Drawing.Point(294, 87)
        Me.btnAI.Name = "btnAI"
        Me.btnAI.Size = New System.Drawing.Size(24, 24)
        Me.btnAI.TabIndex = 38
        '
        'lnkClear
        '
        Me.lnkClear.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lnkClear.AutoSize = True
        Me.lnkClear.Location = New System.Drawing.Point(327, 7)
        Me.lnkClear.Name = "lnkClear"
        Me.lnkClear.Size = New System.Drawing.Size(58, 13)
        Me.lnkClear.TabIndex = 39
        Me.lnkClear.TabStop = True
        Me.lnkClear.Text = "Clear Input"
        '
        'frmSetFieldRange
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 262)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(600, 300)
        Me.Name = "frmSetFieldRange"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Set Value Range or Conditions"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstAllValuesFromDB As System.Windows.Forms.ListBox
    Friend WithEvents cboSelectedFieldFromDB As System.Windows.Forms.ComboBox
    Friend WithEvents txtUserInput As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkSelectedField As System.Windows.Forms.LinkLabel
    Friend WithEvents btnAI As System.Windows.Forms.Button
    Friend WithEvents lnkClear As System.Windows.Forms.LinkLabel
End Class
