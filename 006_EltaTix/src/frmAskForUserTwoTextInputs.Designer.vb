<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAskForUserTwoTextInputs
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAskForUserTwoTextInputs))
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
    Me.txtUserInput1 = New System.Windows.Forms.TextBox
    Me.btnCancel = New System.Windows.Forms.Button
    Me.btnOK = New System.Windows.Forms.Button
    Me.txtUserInput2 = New System.Windows.Forms.TextBox
    Me.lblMsg1 = New System.Windows.Forms.Label
    Me.lblMsg2 = New System.Windows.Forms.Label
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.ColumnCount = 5
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 16.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.txtUserInput1, 1, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 3)
    Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 3, 3)
    Me.TableLayoutPanel1.Controls.Add(Me.txtUserInput2, 1, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.lblMsg1, 0, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.lblMsg2, 0, 2)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 5
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(444, 106)
    Me.TableLayoutPanel1.TabIndex = 0
    '
    'txtUserInput1
    '
    Me.txtUserInput1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
    Me.txtUserInput1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    Me.TableLayoutPanel1.SetColumnSpan(Me.txtUserInput1, 3)
    Me.txtUserInput1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtUserInput1.Location = New System.Drawing.Point(123, 14)
    Me.txtUserInput1.Name = "txtUserInput1"
    Me.txtUserInput1.Size = New System.Drawing.Size(302, 20)
    Me.txtUserInput1.TabIndex = 5
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.btnCancel.Location = New System.Drawing.Point(295, 70)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(60, 22)
    Me.btnCancel.TabIndex = 3
    Me.btnCancel.Text = "Cancel"
    Me.btnCancel.UseVisualStyleBackColor = True
    '
    'btnOK
    '
    Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.btnOK.Location = New System.Drawing.Point(365, 70)
    Me.btnOK.Name = "btnOK"
    Me.btnOK.Size = New System.Drawing.Size(60, 22)
    Me.btnOK.TabIndex = 2
    Me.btnOK.Text = "OK"
    Me.btnOK.UseVisualStyleBackColor = True
    '
    'txtUserInput2
    '
    Me.txtUserInput2.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
    Me.txtUserInput2.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
    Me.TableLayoutPanel1.SetColumnSpan(Me.txtUserInput2, 3)
    Me.txtUserInput2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.txtUserInput2.Location = New System.Drawing.Point(123, 42)
    Me.txtUserInput2.Name = "txtUserInput2"
    Me.txtUserInput2.Size = New System.Drawing.Size(302, 20)
    Me.txtUserInput2.TabIndex = 4
    '
    'lblMsg1
    '
    Me.lblMsg1.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.lblMsg1.AutoSize = True
    Me.lblMsg1.Location = New System.Drawing.Point(78, 18)
    Me.lblMsg1.Name = "lblMsg1"
    Me.lblMsg1.Size = New System.Drawing.Size(39, 13)
    Me.lblMsg1.TabIndex = 6
    Me.lblMsg1.Text = "Label1"
    '
    'lblMsg2
    '
    Me.lblMsg2.Anchor = System.Windows.Forms.AnchorStyles.Right
    Me.lblMsg2.AutoSize = True
    Me.lblMsg2.Location = New System.Drawing.Point(78, 46)
    Me.lblMsg2.Name = "lblMsg2"
    Me.lblMsg2.Size = New System.Drawing.Size(39, 13)
    Me.lblMsg2.TabIndex = 7
    Me.lblMsg2.Text = "Label2"
    '
    'frmAskForUserTwoTextInputs
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(444, 106)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(300, 130)
    Me.Name = "frmAskForUserTwoTextInputs"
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
  Friend WithEvents txtUserInput2 As System.Windows.Forms.TextBox
  Friend WithEvents txtUserInput1 As System.Windows.Forms.TextBox
  Friend WithEvents lblMsg1 As System.Windows.Forms.Label
  Friend WithEvents lblMsg2 As System.Windows.Forms.Label
End Class
