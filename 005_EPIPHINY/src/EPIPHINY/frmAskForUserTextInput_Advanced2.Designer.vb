Namespace EPIPHINY

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAskForUserTextInput_Advanced2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAskForUserTextInput_Advanced2))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblOption2 = New System.Windows.Forms.Label()
        Me.lblOption1 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtUserInput = New System.Windows.Forms.TextBox()
        Me.optUseInput = New System.Windows.Forms.RadioButton()
        Me.optUseAs = New System.Windows.Forms.RadioButton()
        Me.lblUserPredefined = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblOption2, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOption1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtUserInput, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.optUseInput, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.optUseAs, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblUserPredefined, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(356, 147)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'lblOption2
        '
        Me.lblOption2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOption2.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblOption2, 3)
        Me.lblOption2.Location = New System.Drawing.Point(33, 63)
        Me.lblOption2.Name = "lblOption2"
        Me.lblOption2.Size = New System.Drawing.Size(310, 13)
        Me.lblOption2.TabIndex = 9
        '
        'lblOption1
        '
        Me.lblOption1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblOption1.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblOption1, 3)
        Me.lblOption1.Location = New System.Drawing.Point(33, 35)
        Me.lblOption1.Name = "lblOption1"
        Me.lblOption1.Size = New System.Drawing.Size(310, 13)
        Me.lblOption1.TabIndex = 8
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Location = New System.Drawing.Point(213, 115)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(283, 115)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtUserInput
        '
        Me.txtUserInput.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtUserInput.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtUserInput, 3)
        Me.txtUserInput.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUserInput.Location = New System.Drawing.Point(33, 87)
        Me.txtUserInput.Name = "txtUserInput"
        Me.txtUserInput.Size = New System.Drawing.Size(310, 20)
        Me.txtUserInput.TabIndex = 4
        '
        'optUseInput
        '
        Me.optUseInput.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optUseInput.AutoSize = True
        Me.optUseInput.Location = New System.Drawing.Point(15, 63)
        Me.optUseInput.Margin = New System.Windows.Forms.Padding(1)
        Me.optUseInput.Name = "optUseInput"
        Me.optUseInput.Size = New System.Drawing.Size(14, 13)
        Me.optUseInput.TabIndex = 6
        Me.optUseInput.UseVisualStyleBackColor = True
        '
        'optUseAs
        '
        Me.optUseAs.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.optUseAs.AutoSize = True
        Me.optUseAs.Checked = True
        Me.optUseAs.Location = New System.Drawing.Point(15, 35)
        Me.optUseAs.Margin = New System.Windows.Forms.Padding(1)
        Me.optUseAs.Name = "optUseAs"
        Me.optUseAs.Size = New System.Drawing.Size(14, 13)
        Me.optUseAs.TabIndex = 7
        Me.optUseAs.TabStop = True
        Me.optUseAs.UseVisualStyleBackColor = True
        '
        'lblUserPredefined
        '
        Me.lblUserPredefined.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblUserPredefined.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblUserPredefined, 3)
        Me.lblUserPredefined.Location = New System.Drawing.Point(33, 7)
        Me.lblUserPredefined.Name = "lblUserPredefined"
        Me.lblUserPredefined.Size = New System.Drawing.Size(310, 13)
        Me.lblUserPredefined.TabIndex = 5
        '
        'frmAskForUserTextInput_Advanced2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(356, 147)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(300, 185)
        Me.Name = "frmAskForUserTextInput_Advanced2"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User Input"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtUserInput As System.Windows.Forms.TextBox
    Friend WithEvents lblUserPredefined As System.Windows.Forms.Label
    Friend WithEvents optUseInput As System.Windows.Forms.RadioButton
    Friend WithEvents optUseAs As System.Windows.Forms.RadioButton
    Friend WithEvents lblOption2 As System.Windows.Forms.Label
    Friend WithEvents lblOption1 As System.Windows.Forms.Label
End Class
End Namespace
