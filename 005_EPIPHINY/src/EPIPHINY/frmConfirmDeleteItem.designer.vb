Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConfirmDeleteItem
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

    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents labDelete As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents optDelAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkRememberChoice As System.Windows.Forms.CheckBox
    Friend WithEvents optDeleteOneList As System.Windows.Forms.RadioButton
    Friend WithEvents optDeleteDB2 As System.Windows.Forms.RadioButton
    Friend WithEvents grpMain As System.Windows.Forms.GroupBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConfirmDeleteItem))
        Me.lblFrom = New System.Windows.Forms.Label
        Me.labDelete = New System.Windows.Forms.Label
        Me.chkRememberChoice = New System.Windows.Forms.CheckBox
        Me.grpMain = New System.Windows.Forms.GroupBox
        Me.optDeleteDB2 = New System.Windows.Forms.RadioButton
        Me.optDelAll = New System.Windows.Forms.RadioButton
        Me.optDeleteOneList = New System.Windows.Forms.RadioButton
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.grpMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblFrom
        '
        Me.lblFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblFrom.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrom.Location = New System.Drawing.Point(11, 33)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Size = New System.Drawing.Size(384, 22)
        Me.lblFrom.TabIndex = 11
        Me.lblFrom.Text = "from source"
        '
        'labDelete
        '
        Me.labDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.labDelete.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDelete.Location = New System.Drawing.Point(11, 5)
        Me.labDelete.Name = "labDelete"
        Me.labDelete.Size = New System.Drawing.Size(384, 22)
        Me.labDelete.TabIndex = 10
        Me.labDelete.Text = "WorkingOn"
        '
        'chkRememberChoice
        '
        Me.chkRememberChoice.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRememberChoice.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkRememberChoice.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkRememberChoice.Location = New System.Drawing.Point(28, 171)
        Me.chkRememberChoice.Name = "chkRememberChoice"
        Me.chkRememberChoice.Size = New System.Drawing.Size(340, 20)
        Me.chkRememberChoice.TabIndex = 9
        Me.chkRememberChoice.Text = "  Remember my choice and do not ask again during this session"
        '
        'grpMain
        '
        Me.grpMain.Controls.Add(Me.optDeleteDB2)
        Me.grpMain.Controls.Add(Me.optDelAll)
        Me.grpMain.Controls.Add(Me.optDeleteOneList)
        Me.grpMain.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpMain.Location = New System.Drawing.Point(9, 56)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(351, 106)
        Me.grpMain.TabIndex = 8
        Me.grpMain.TabStop = False
        '
        'optDeleteDB2
        '
        Me.optDeleteDB2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDeleteDB2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDeleteDB2.Location = New System.Drawing.Point(20, 71)
        Me.optDeleteDB2.Name = "optDeleteDB2"
        Me.optDeleteDB2.Size = New System.Drawing.Size(320, 18)
        Me.optDeleteDB2.TabIndex = 2
        Me.optDeleteDB2.Text = "   Delete from project related lists and datasets"
        '
        'optDelAll
        '
        Me.optDelAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDelAll.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDelAll.Location = New System.Drawing.Point(20, 44)
        Me.optDelAll.Name = "optDelAll"
        Me.optDelAll.Size = New System.Drawing.Size(320, 18)
        Me.optDelAll.TabIndex = 1
        Me.optDelAll.Text = "   Delete from project related lists"
        '
        'optDeleteOneList
        '
        Me.optDeleteOneList.Checked = True
        Me.optDeleteOneList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDeleteOneList.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDeleteOneList.Location = New System.Drawing.Point(20, 17)
        Me.optDeleteOneList.Name = "optDeleteOneList"
        Me.optDeleteOneList.Size = New System.Drawing.Size(320, 18)
        Me.optDeleteOneList.TabIndex = 0
        Me.optDeleteOneList.TabStop = True
        Me.optDeleteOneList.Text = "   Delete from this list only"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(376, 111)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(57, 22)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(376, 139)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(57, 22)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'frmConfirmDeleteItem
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(445, 202)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.labDelete)
        Me.Controls.Add(Me.chkRememberChoice)
        Me.Controls.Add(Me.grpMain)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(414, 184)
        Me.Name = "frmConfirmDeleteItem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Confirm your delete action"
        Me.grpMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
