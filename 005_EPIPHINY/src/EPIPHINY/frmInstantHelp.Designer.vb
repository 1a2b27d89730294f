Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstantHelp
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents chkShow As System.Windows.Forms.CheckBox
	Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents tabHelp As System.Windows.Forms.TabPage
	Friend WithEvents tabMsg As System.Windows.Forms.TabPage
	Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
	Friend WithEvents rtfMsg As System.Windows.Forms.RichTextBox

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInstantHelp))
        Me.chkShow = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabMsg = New System.Windows.Forms.TabPage
        Me.rtfMsg = New System.Windows.Forms.RichTextBox
        Me.tabHelp = New System.Windows.Forms.TabPage
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.TabControl1.SuspendLayout()
        Me.tabMsg.SuspendLayout()
        Me.tabHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkShow
        '
        Me.chkShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShow.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShow.ForeColor = System.Drawing.SystemColors.WindowText
        Me.chkShow.Location = New System.Drawing.Point(9, 533)
        Me.chkShow.Name = "chkShow"
        Me.chkShow.Size = New System.Drawing.Size(200, 24)
        Me.chkShow.TabIndex = 4
        Me.chkShow.Text = "   Show Instant Help at startup"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(273, 536)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 22)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                                                                    Or System.Windows.Forms.AnchorStyles.Left) _
                                                                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabMsg)
        Me.TabControl1.Controls.Add(Me.tabHelp)
        Me.TabControl1.Location = New System.Drawing.Point(7, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(328, 516)
        Me.TabControl1.TabIndex = 7
        '
        'tabMsg
        '
        Me.tabMsg.Controls.Add(Me.rtfMsg)
        Me.tabMsg.Location = New System.Drawing.Point(4, 22)
        Me.tabMsg.Name = "tabMsg"
        Me.tabMsg.Size = New System.Drawing.Size(320, 490)
        Me.tabMsg.TabIndex = 1
        Me.tabMsg.Text = "Message"
        '
        'rtfMsg
        '
        Me.rtfMsg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfMsg.Location = New System.Drawing.Point(8, 12)
        Me.rtfMsg.Name = "rtfMsg"
        Me.rtfMsg.Size = New System.Drawing.Size(304, 468)
        Me.rtfMsg.TabIndex = 0
        Me.rtfMsg.Text = ""
        '
        'tabHelp
        '
        Me.tabHelp.Controls.Add(Me.WebBrowser1)
        Me.tabHelp.Location = New System.Drawing.Point(4, 22)
        Me.tabHelp.Name = "tabHelp"
        Me.tabHelp.Size = New System.Drawing.Size(320, 490)
        Me.tabHelp.TabIndex = 0
        Me.tabHelp.Text = "Help"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(14, 14)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(291, 460)
        Me.WebBrowser1.TabIndex = 0
        '
        'frmInstantHelp
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(342, 566)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.chkShow)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimumSize = New System.Drawing.Size(296, 112)
        Me.Name = "frmInstantHelp"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "EPIPHINY Instant Help"
        Me.TabControl1.ResumeLayout(False)
        Me.tabMsg.ResumeLayout(False)
        Me.tabHelp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
