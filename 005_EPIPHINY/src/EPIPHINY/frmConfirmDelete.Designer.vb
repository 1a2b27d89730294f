Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmDelete
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents optDelViewOnly As System.Windows.Forms.RadioButton
    Friend WithEvents labDelete As System.Windows.Forms.Label
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents chkRememberChoice As System.Windows.Forms.CheckBox
    Friend WithEvents optDeleteAsFile As System.Windows.Forms.RadioButton
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmDelete))
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpMain = New System.Windows.Forms.GroupBox
        Me.optDeleteAsFile = New System.Windows.Forms.RadioButton
        Me.optDelViewOnly = New System.Windows.Forms.RadioButton
        Me.chkRememberChoice = New System.Windows.Forms.CheckBox
        Me.labDelete = New System.Windows.Forms.Label
        Me.lblFrom = New System.Windows.Forms.Label
        Me.grpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(339, 105)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(57, 22)
        Me.btnOK.TabIndex = 0
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(339, 66)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(57, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'grpMain
        '
        Me.grpMain.Controls.Add(Me.optDeleteAsFile)
        Me.grpMain.Controls.Add(Me.optDelViewOnly)
        Me.grpMain.Location = New System.Drawing.Point(10, 53)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(304, 78)
        Me.grpMain.TabIndex = 2
        Me.grpMain.TabStop = False
        '
        'optDeleteAsFile
        '
        Me.optDeleteAsFile.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDeleteAsFile.Location = New System.Drawing.Point(24, 46)
        Me.optDeleteAsFile.Name = "optDeleteAsFile"
        Me.optDeleteAsFile.Size = New System.Drawing.Size(204, 18)
        Me.optDeleteAsFile.TabIndex = 1
        Me.optDeleteAsFile.Text = "   Delete permanently"
        '
        'optDelViewOnly
        '
        Me.optDelViewOnly.Checked = True
        Me.optDelViewOnly.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDelViewOnly.Location = New System.Drawing.Point(24, 20)
        Me.optDelViewOnly.Name = "optDelViewOnly"
        Me.optDelViewOnly.Size = New System.Drawing.Size(204, 18)
        Me.optDelViewOnly.TabIndex = 0
        Me.optDelViewOnly.TabStop = True
        Me.optDelViewOnly.Text = "   Remove from project"
        '
        'chkRememberChoice
        '
        Me.chkRememberChoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRememberChoice.ForeColor = System.Drawing.Color.Black
        Me.chkRememberChoice.Location = New System.Drawing.Point(10, 135)
        Me.chkRememberChoice.Name = "chkRememberChoice"
        Me.chkRememberChoice.Size = New System.Drawing.Size(384, 20)
        Me.chkRememberChoice.TabIndex = 3
        Me.chkRememberChoice.Text = "Remember my choice and do not ask again during this session"
        '
        'labDelete
        '
        Me.labDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDelete.Location = New System.Drawing.Point(12, 8)
        Me.labDelete.Name = "labDelete"
        Me.labDelete.Size = New System.Drawing.Size(384, 22)
        Me.labDelete.TabIndex = 4
        Me.labDelete.Text = "WorkingOn"
        '
        'lblFrom
        '
        Me.lblFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.Location = New System.Drawing.Point(12, 36)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(384, 22)
        Me.lblFrom.TabIndex = 5
        Me.lblFrom.Text = "from source"
        '
        'frmConfirmDelete
        '
        Me.AcceptButton = Me.btnCancel
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(408, 159)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.labDelete)
        Me.Controls.Add(Me.chkRememberChoice)
        Me.Controls.Add(Me.grpMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConfirmDelete"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Confirm your delete action"
        Me.grpMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
