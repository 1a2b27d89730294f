<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmReplace
  Inherits System.Windows.Forms.Form

  'Form overrides dispose to clean up the component list.
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso components IsNot Nothing Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  Friend WithEvents chkRememberChoice As System.Windows.Forms.CheckBox
  Friend WithEvents btnYes As System.Windows.Forms.Button
  Friend WithEvents btnNo As System.Windows.Forms.Button
  Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
  Friend WithEvents rtfShow As System.Windows.Forms.RichTextBox
  Friend WithEvents btnCancel As System.Windows.Forms.Button

  'Required by the Windows Form Designer
  Private components As System.ComponentModel.IContainer

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()> _
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmReplace))
    Me.chkRememberChoice = New System.Windows.Forms.CheckBox
    Me.btnYes = New System.Windows.Forms.Button
    Me.btnNo = New System.Windows.Forms.Button
    Me.btnCancel = New System.Windows.Forms.Button
    Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
    Me.rtfShow = New System.Windows.Forms.RichTextBox
    Me.TableLayoutPanel1.SuspendLayout()
    Me.SuspendLayout()
    '
    'chkRememberChoice
    '
    Me.chkRememberChoice.Anchor = System.Windows.Forms.AnchorStyles.Bottom
    Me.TableLayoutPanel1.SetColumnSpan(Me.chkRememberChoice, 3)
    Me.chkRememberChoice.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkRememberChoice.Location = New System.Drawing.Point(143, 136)
    Me.chkRememberChoice.Name = "chkRememberChoice"
    Me.chkRememberChoice.Size = New System.Drawing.Size(119, 20)
    Me.chkRememberChoice.TabIndex = 2
    Me.chkRememberChoice.Text = "    Don't ask again."
    '
    'btnYes
    '
    Me.btnYes.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.btnYes.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnYes.Location = New System.Drawing.Point(32, 162)
    Me.btnYes.Name = "btnYes"
    Me.btnYes.Size = New System.Drawing.Size(68, 22)
    Me.btnYes.TabIndex = 3
    Me.btnYes.Text = "Yes"
    '
    'btnNo
    '
    Me.btnNo.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.btnNo.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnNo.Location = New System.Drawing.Point(165, 162)
    Me.btnNo.Name = "btnNo"
    Me.btnNo.Size = New System.Drawing.Size(68, 22)
    Me.btnNo.TabIndex = 4
    Me.btnNo.Text = "No"
    '
    'btnCancel
    '
    Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.btnCancel.Location = New System.Drawing.Point(302, 162)
    Me.btnCancel.Name = "btnCancel"
    Me.btnCancel.Size = New System.Drawing.Size(68, 22)
    Me.btnCancel.TabIndex = 5
    Me.btnCancel.Text = "Cancel"
    '
    'TableLayoutPanel1
    '
    Me.TableLayoutPanel1.AutoScroll = True
    Me.TableLayoutPanel1.AutoSize = True
    Me.TableLayoutPanel1.ColumnCount = 3
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.0!))
    Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 34.0!))
    Me.TableLayoutPanel1.Controls.Add(Me.rtfShow, 0, 0)
    Me.TableLayoutPanel1.Controls.Add(Me.btnYes, 0, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 2, 2)
    Me.TableLayoutPanel1.Controls.Add(Me.chkRememberChoice, 0, 1)
    Me.TableLayoutPanel1.Controls.Add(Me.btnNo, 1, 2)
    Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
    Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
    Me.TableLayoutPanel1.RowCount = 3
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
    Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
    Me.TableLayoutPanel1.Size = New System.Drawing.Size(406, 189)
    Me.TableLayoutPanel1.TabIndex = 7
    '
    'rtfShow
    '
    Me.rtfShow.BackColor = System.Drawing.SystemColors.Control
    Me.rtfShow.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.TableLayoutPanel1.SetColumnSpan(Me.rtfShow, 3)
    Me.rtfShow.Dock = System.Windows.Forms.DockStyle.Fill
    Me.rtfShow.Location = New System.Drawing.Point(10, 10)
    Me.rtfShow.Margin = New System.Windows.Forms.Padding(10, 10, 10, 0)
    Me.rtfShow.Name = "rtfShow"
    Me.rtfShow.Size = New System.Drawing.Size(386, 123)
    Me.rtfShow.TabIndex = 8
    Me.rtfShow.Text = ""
    '
    'frmConfirmReplace
    '
    Me.AcceptButton = Me.btnYes
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
    Me.CancelButton = Me.btnCancel
    Me.ClientSize = New System.Drawing.Size(406, 189)
    Me.Controls.Add(Me.TableLayoutPanel1)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.MinimumSize = New System.Drawing.Size(422, 225)
    Me.Name = "frmConfirmReplace"
    Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = " Confirm your delete action"
    Me.TableLayoutPanel1.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
