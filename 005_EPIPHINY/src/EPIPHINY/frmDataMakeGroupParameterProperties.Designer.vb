Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataMakeGroupParameterProperties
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rtfSQL As System.Windows.Forms.RichTextBox
    Friend WithEvents btnOpEq As System.Windows.Forms.Button
    Friend WithEvents btnOpNEq As System.Windows.Forms.Button
    Friend WithEvents btnOpLt As System.Windows.Forms.Button
    Friend WithEvents btnOpGt As System.Windows.Forms.Button
    Friend WithEvents btnOpNLt As System.Windows.Forms.Button
    Friend WithEvents btnNGt As System.Windows.Forms.Button
    Friend WithEvents btnGetValidValueList As System.Windows.Forms.Button
    Friend WithEvents btnOpAnd As System.Windows.Forms.Button
    Friend WithEvents btnOpOR As System.Windows.Forms.Button
    Friend WithEvents btnOpNot As System.Windows.Forms.Button
    Friend WithEvents btnOpP As System.Windows.Forms.Button
    Friend WithEvents btnOpLike As System.Windows.Forms.Button
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lstFieldName As System.Windows.Forms.ListBox
    Friend WithEvents lnkCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCreateNewGroup As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents lstFieldValiadValue As System.Windows.Forms.ListBox
    Friend WithEvents lstResult As System.Windows.Forms.ListBox
    Friend WithEvents btnIsNull As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog_Group As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog_SQL As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider_AttributeP As System.Windows.Forms.HelpProvider
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDataMakeGroupParameterProperties))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lstFieldName = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstFieldValiadValue = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.rtfSQL = New System.Windows.Forms.RichTextBox
        Me.btnOpEq = New System.Windows.Forms.Button
        Me.btnOpNEq = New System.Windows.Forms.Button
        Me.btnOpLt = New System.Windows.Forms.Button
        Me.btnOpGt = New System.Windows.Forms.Button
        Me.btnOpNLt = New System.Windows.Forms.Button
        Me.btnNGt = New System.Windows.Forms.Button
        Me.btnGetValidValueList = New System.Windows.Forms.Button
        Me.btnOpAnd = New System.Windows.Forms.Button
        Me.btnOpOR = New System.Windows.Forms.Button
        Me.btnOpNot = New System.Windows.Forms.Button
        Me.btnOpP = New System.Windows.Forms.Button
        Me.btnOpLike = New System.Windows.Forms.Button
        Me.lblSelect = New System.Windows.Forms.Label
        Me.btnClear = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnLoad = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lnkCreateNewGroup = New System.Windows.Forms.LinkLabel
        Me.lnkCopy = New System.Windows.Forms.LinkLabel
        Me.lblRecords = New System.Windows.Forms.Label
        Me.lstResult = New System.Windows.Forms.ListBox
        Me.btnIsNull = New System.Windows.Forms.Button
        Me.SaveFileDialog_Group = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog_SQL = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider_AttributeP = New System.Windows.Forms.HelpProvider
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lstFieldName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(5, -1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(175, 221)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lstFieldName
        '
        Me.lstFieldName.Location = New System.Drawing.Point(7, 36)
        Me.lstFieldName.Name = "lstFieldName"
        Me.lstFieldName.Size = New System.Drawing.Size(160, 173)
        Me.lstFieldName.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Property name"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstFieldValiadValue)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(296, -1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(175, 221)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        '
        'lstFieldValiadValue
        '
        Me.lstFieldValiadValue.BackColor = System.Drawing.SystemColors.Control
        Me.lstFieldValiadValue.Location = New System.Drawing.Point(8, 36)
        Me.lstFieldValiadValue.Name = "lstFieldValiadValue"
        Me.lstFieldValiadValue.Size = New System.Drawing.Size(160, 173)
        Me.lstFieldValiadValue.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(8, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Unique Value "
        '
        'rtfSQL
        '
        Me.rtfSQL.Location = New System.Drawing.Point(5, 249)
        Me.rtfSQL.Name = "rtfSQL"
        Me.rtfSQL.Size = New System.Drawing.Size(467, 88)
        Me.rtfSQL.TabIndex = 3
        Me.rtfSQL.Text = ""
        '
        'btnOpEq
        '
        Me.btnOpEq.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpEq.Location = New System.Drawing.Point(186, 12)
        Me.btnOpEq.Name = "btnOpEq"
        Me.btnOpEq.Size = New System.Drawing.Size(28, 22)
        Me.btnOpEq.TabIndex = 11
        Me.btnOpEq.Text = "="
        '
        'btnOpNEq
        '
        Me.btnOpNEq.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpNEq.Location = New System.Drawing.Point(220, 12)
        Me.btnOpNEq.Name = "btnOpNEq"
        Me.btnOpNEq.Size = New System.Drawing.Size(28, 22)
        Me.btnOpNEq.TabIndex = 12
        Me.btnOpNEq.Text = "<>"
        '
        'btnOpLt
        '
        Me.btnOpLt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpLt.Location = New System.Drawing.Point(220, 45)
        Me.btnOpLt.Name = "btnOpLt"
        Me.btnOpLt.Size = New System.Drawing.Size(28, 22)
        Me.btnOpLt.TabIndex = 15
        Me.btnOpLt.Text = "<"
        '
        'btnOpGt
        '
        Me.btnOpGt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpGt.Location = New System.Drawing.Point(186, 45)
        Me.btnOpGt.Name = "btnOpGt"
        Me.btnOpGt.Size = New System.Drawing.Size(28, 22)
        Me.btnOpGt.TabIndex = 14
        Me.btnOpGt.Text = ">"
        '
        'btnOpNLt
        '
        Me.btnOpNLt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpNLt.Location = New System.Drawing.Point(186, 78)
        Me.btnOpNLt.Name = "btnOpNLt"
        Me.btnOpNLt.Size = New System.Drawing.Size(28, 22)
        Me.btnOpNLt.TabIndex = 17
        Me.btnOpNLt.Text = ">="
        '
        'btnNGt
        '
        Me.btnNGt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNGt.Location = New System.Drawing.Point(220, 78)
        Me.btnNGt.Name = "btnNGt"
        Me.btnNGt.Size = New System.Drawing.Size(28, 22)
        Me.btnNGt.TabIndex = 18
        Me.btnNGt.Text = "<="
        '
        'btnGetValidValueList
        '
        Me.btnGetValidValueList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGetValidValueList.Location = New System.Drawing.Point(192, 196)
        Me.btnGetValidValueList.Name = "btnGetValidValueList"
        Me.btnGetValidValueList.Size = New System.Drawing.Size(92, 22)
        Me.btnGetValidValueList.TabIndex = 1
        Me.btnGetValidValueList.Text = "Get Valid Value"
        '
        'btnOpAnd
        '
        Me.btnOpAnd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpAnd.Location = New System.Drawing.Point(254, 45)
        Me.btnOpAnd.Name = "btnOpAnd"
        Me.btnOpAnd.Size = New System.Drawing.Size(36, 22)
        Me.btnOpAnd.TabIndex = 16
        Me.btnOpAnd.Text = "AND"
        '
        'btnOpOR
        '
        Me.btnOpOR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpOR.Location = New System.Drawing.Point(254, 78)
        Me.btnOpOR.Name = "btnOpOR"
        Me.btnOpOR.Size = New System.Drawing.Size(36, 22)
        Me.btnOpOR.TabIndex = 19
        Me.btnOpOR.Text = "OR"
        '
        'btnOpNot
        '
        Me.btnOpNot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpNot.Location = New System.Drawing.Point(254, 111)
        Me.btnOpNot.Name = "btnOpNot"
        Me.btnOpNot.Size = New System.Drawing.Size(36, 22)
        Me.btnOpNot.TabIndex = 22
        Me.btnOpNot.Text = "NOT"
        '
        'btnOpP
        '
        Me.btnOpP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpP.Location = New System.Drawing.Point(186, 111)
        Me.btnOpP.Name = "btnOpP"
        Me.btnOpP.Size = New System.Drawing.Size(28, 22)
        Me.btnOpP.TabIndex = 20
        Me.btnOpP.Text = "(  )"
        Me.btnOpP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpLike
        '
        Me.btnOpLike.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpLike.Location = New System.Drawing.Point(254, 12)
        Me.btnOpLike.Name = "btnOpLike"
        Me.btnOpLike.Size = New System.Drawing.Size(36, 22)
        Me.btnOpLike.TabIndex = 13
        Me.btnOpLike.Text = "Like"
        Me.ToolTip1.SetToolTip(Me.btnOpLike, "Access users please notice, using % and _ instead of * and ? as the wildcard.")
        '
        'lblSelect
        '
        Me.lblSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelect.Location = New System.Drawing.Point(5, 225)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(467, 20)
        Me.lblSelect.TabIndex = 9
        Me.lblSelect.Text = "SELECT * FROM tblParameter_Dynamic "
        Me.lblSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(7, 346)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 6
        Me.btnClear.Text = "Clear"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(253, 347)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 22)
        Me.btnSave.TabIndex = 8
        Me.btnSave.Text = "Save"
        '
        'btnLoad
        '
        Me.btnLoad.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLoad.Location = New System.Drawing.Point(181, 347)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(60, 22)
        Me.btnLoad.TabIndex = 7
        Me.btnLoad.Text = "Load"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(593, 346)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 22)
        Me.btnClose.TabIndex = 5
        Me.btnClose.Text = "Close"
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Location = New System.Drawing.Point(412, 346)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 22)
        Me.btnApply.TabIndex = 4
        Me.btnApply.Text = "Apply"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lnkCreateNewGroup)
        Me.GroupBox3.Controls.Add(Me.lnkCopy)
        Me.GroupBox3.Controls.Add(Me.lblRecords)
        Me.GroupBox3.Controls.Add(Me.lstResult)
        Me.GroupBox3.Location = New System.Drawing.Point(478, -1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(175, 338)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        '
        'lnkCreateNewGroup
        '
        Me.lnkCreateNewGroup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkCreateNewGroup.Location = New System.Drawing.Point(8, 315)
        Me.lnkCreateNewGroup.Name = "lnkCreateNewGroup"
        Me.lnkCreateNewGroup.Size = New System.Drawing.Size(108, 20)
        Me.lnkCreateNewGroup.TabIndex = 1
        Me.lnkCreateNewGroup.TabStop = True
        Me.lnkCreateNewGroup.Text = "Creata a new group"
        '
        'lnkCopy
        '
        Me.lnkCopy.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lnkCopy.Location = New System.Drawing.Point(8, 292)
        Me.lnkCopy.Name = "lnkCopy"
        Me.lnkCopy.Size = New System.Drawing.Size(92, 20)
        Me.lnkCopy.TabIndex = 0
        Me.lnkCopy.TabStop = True
        Me.lnkCopy.Text = "Copy to clipboard"
        '
        'lblRecords
        '
        Me.lblRecords.AutoSize = True
        Me.lblRecords.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRecords.Location = New System.Drawing.Point(8, 14)
        Me.lblRecords.Name = "lblRecords"
        Me.lblRecords.Size = New System.Drawing.Size(114, 16)
        Me.lblRecords.TabIndex = 5
        Me.lblRecords.Text = "Selected Parameters"
        '
        'lstResult
        '
        Me.lstResult.BackColor = System.Drawing.SystemColors.Control
        Me.lstResult.Location = New System.Drawing.Point(7, 36)
        Me.lstResult.Name = "lstResult"
        Me.lstResult.Size = New System.Drawing.Size(160, 251)
        Me.lstResult.Sorted = True
        Me.lstResult.TabIndex = 0
        '
        'btnIsNull
        '
        Me.btnIsNull.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnIsNull.Location = New System.Drawing.Point(220, 111)
        Me.btnIsNull.Name = "btnIsNull"
        Me.btnIsNull.Size = New System.Drawing.Size(28, 22)
        Me.btnIsNull.TabIndex = 21
        Me.btnIsNull.Text = "IS"
        '
        'frmDataMakeGroupParameterProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 376)
        Me.Controls.Add(Me.btnIsNull)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblSelect)
        Me.Controls.Add(Me.btnOpLike)
        Me.Controls.Add(Me.btnOpP)
        Me.Controls.Add(Me.btnOpNot)
        Me.Controls.Add(Me.btnOpOR)
        Me.Controls.Add(Me.btnOpAnd)
        Me.Controls.Add(Me.btnGetValidValueList)
        Me.Controls.Add(Me.btnNGt)
        Me.Controls.Add(Me.btnOpNLt)
        Me.Controls.Add(Me.btnOpGt)
        Me.Controls.Add(Me.btnOpLt)
        Me.Controls.Add(Me.btnOpNEq)
        Me.Controls.Add(Me.btnOpEq)
        Me.Controls.Add(Me.rtfSQL)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataMakeGroupParameterProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Make new parameter group"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
End Namespace
