Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataMakeGroupLocationProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnIsNull As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lnkCreateNewGroup As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCopy As System.Windows.Forms.LinkLabel
    Friend WithEvents lblRecords As System.Windows.Forms.Label
    Friend WithEvents lstResult As System.Windows.Forms.ListBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents lblSelect As System.Windows.Forms.Label
    Friend WithEvents btnOpLike As System.Windows.Forms.Button
    Friend WithEvents btnOpP As System.Windows.Forms.Button
    Friend WithEvents btnOpNot As System.Windows.Forms.Button
    Friend WithEvents btnOpOR As System.Windows.Forms.Button
    Friend WithEvents btnOpAnd As System.Windows.Forms.Button
    Friend WithEvents btnGetValidValueList As System.Windows.Forms.Button
    Friend WithEvents btnNGt As System.Windows.Forms.Button
    Friend WithEvents btnOpNLt As System.Windows.Forms.Button
    Friend WithEvents btnOpGt As System.Windows.Forms.Button
    Friend WithEvents btnOpLt As System.Windows.Forms.Button
    Friend WithEvents btnOpNEq As System.Windows.Forms.Button
    Friend WithEvents btnOpEq As System.Windows.Forms.Button
    Friend WithEvents rtfSQL As System.Windows.Forms.RichTextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lstFieldValiadValue As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lstFieldName As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmDataMakeGroupLocationProperties))
        Me.btnIsNull = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lnkCreateNewGroup = New System.Windows.Forms.LinkLabel
        Me.lnkCopy = New System.Windows.Forms.LinkLabel
        Me.lblRecords = New System.Windows.Forms.Label
        Me.lstResult = New System.Windows.Forms.ListBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnLoad = New System.Windows.Forms.Button
        Me.btnClear = New System.Windows.Forms.Button
        Me.lblSelect = New System.Windows.Forms.Label
        Me.btnOpLike = New System.Windows.Forms.Button
        Me.btnOpP = New System.Windows.Forms.Button
        Me.btnOpNot = New System.Windows.Forms.Button
        Me.btnOpOR = New System.Windows.Forms.Button
        Me.btnOpAnd = New System.Windows.Forms.Button
        Me.btnGetValidValueList = New System.Windows.Forms.Button
        Me.btnNGt = New System.Windows.Forms.Button
        Me.btnOpNLt = New System.Windows.Forms.Button
        Me.btnOpGt = New System.Windows.Forms.Button
        Me.btnOpLt = New System.Windows.Forms.Button
        Me.btnOpNEq = New System.Windows.Forms.Button
        Me.btnOpEq = New System.Windows.Forms.Button
        Me.rtfSQL = New System.Windows.Forms.RichTextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lstFieldValiadValue = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.lstFieldName = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnIsNull
        '
        Me.btnIsNull.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnIsNull.Location = New System.Drawing.Point(219, 113)
        Me.btnIsNull.Name = "btnIsNull"
        Me.btnIsNull.Size = New System.Drawing.Size(28, 22)
        Me.btnIsNull.TabIndex = 44
        Me.btnIsNull.Text = "IS"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lnkCreateNewGroup)
        Me.GroupBox3.Controls.Add(Me.lnkCopy)
        Me.GroupBox3.Controls.Add(Me.lblRecords)
        Me.GroupBox3.Controls.Add(Me.lstResult)
        Me.GroupBox3.Location = New System.Drawing.Point(477, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(175, 338)
        Me.GroupBox3.TabIndex = 33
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
        Me.lblRecords.Size = New System.Drawing.Size(104, 16)
        Me.lblRecords.TabIndex = 5
        Me.lblRecords.Text = "Selected Locations"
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
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(592, 345)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 22)
        Me.btnClose.TabIndex = 28
        Me.btnClose.Text = "Close"
        '
        'btnApply
        '
        Me.btnApply.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnApply.Location = New System.Drawing.Point(411, 345)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(60, 22)
        Me.btnApply.TabIndex = 27
        Me.btnApply.Text = "Apply"
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(252, 346)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(60, 22)
        Me.btnSave.TabIndex = 31
        Me.btnSave.Text = "Save"
        '
        'btnLoad
        '
        Me.btnLoad.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLoad.Location = New System.Drawing.Point(180, 346)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(60, 22)
        Me.btnLoad.TabIndex = 30
        Me.btnLoad.Text = "Load"
        '
        'btnClear
        '
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClear.Location = New System.Drawing.Point(6, 345)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(60, 22)
        Me.btnClear.TabIndex = 29
        Me.btnClear.Text = "Clear"
        '
        'lblSelect
        '
        Me.lblSelect.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelect.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblSelect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSelect.Location = New System.Drawing.Point(4, 227)
        Me.lblSelect.Name = "lblSelect"
        Me.lblSelect.Size = New System.Drawing.Size(467, 20)
        Me.lblSelect.TabIndex = 32
        Me.lblSelect.Text = "SELECT * FROM tblLocation_Dynamic "
        Me.lblSelect.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpLike
        '
        Me.btnOpLike.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpLike.Location = New System.Drawing.Point(253, 14)
        Me.btnOpLike.Name = "btnOpLike"
        Me.btnOpLike.Size = New System.Drawing.Size(36, 22)
        Me.btnOpLike.TabIndex = 36
        Me.btnOpLike.Text = "Like"
        '
        'btnOpP
        '
        Me.btnOpP.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpP.Location = New System.Drawing.Point(185, 113)
        Me.btnOpP.Name = "btnOpP"
        Me.btnOpP.Size = New System.Drawing.Size(28, 22)
        Me.btnOpP.TabIndex = 43
        Me.btnOpP.Text = "(  )"
        Me.btnOpP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpNot
        '
        Me.btnOpNot.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpNot.Location = New System.Drawing.Point(253, 113)
        Me.btnOpNot.Name = "btnOpNot"
        Me.btnOpNot.Size = New System.Drawing.Size(36, 22)
        Me.btnOpNot.TabIndex = 45
        Me.btnOpNot.Text = "NOT"
        '
        'btnOpOR
        '
        Me.btnOpOR.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpOR.Location = New System.Drawing.Point(253, 80)
        Me.btnOpOR.Name = "btnOpOR"
        Me.btnOpOR.Size = New System.Drawing.Size(36, 22)
        Me.btnOpOR.TabIndex = 42
        Me.btnOpOR.Text = "OR"
        '
        'btnOpAnd
        '
        Me.btnOpAnd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpAnd.Location = New System.Drawing.Point(253, 47)
        Me.btnOpAnd.Name = "btnOpAnd"
        Me.btnOpAnd.Size = New System.Drawing.Size(36, 22)
        Me.btnOpAnd.TabIndex = 39
        Me.btnOpAnd.Text = "AND"
        '
        'btnGetValidValueList
        '
        Me.btnGetValidValueList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGetValidValueList.Location = New System.Drawing.Point(191, 198)
        Me.btnGetValidValueList.Name = "btnGetValidValueList"
        Me.btnGetValidValueList.Size = New System.Drawing.Size(92, 22)
        Me.btnGetValidValueList.TabIndex = 24
        Me.btnGetValidValueList.Text = "Get Valid Value"
        '
        'btnNGt
        '
        Me.btnNGt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNGt.Location = New System.Drawing.Point(219, 80)
        Me.btnNGt.Name = "btnNGt"
        Me.btnNGt.Size = New System.Drawing.Size(28, 22)
        Me.btnNGt.TabIndex = 41
        Me.btnNGt.Text = "<="
        '
        'btnOpNLt
        '
        Me.btnOpNLt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpNLt.Location = New System.Drawing.Point(185, 80)
        Me.btnOpNLt.Name = "btnOpNLt"
        Me.btnOpNLt.Size = New System.Drawing.Size(28, 22)
        Me.btnOpNLt.TabIndex = 40
        Me.btnOpNLt.Text = ">="
        '
        'btnOpGt
        '
        Me.btnOpGt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpGt.Location = New System.Drawing.Point(185, 47)
        Me.btnOpGt.Name = "btnOpGt"
        Me.btnOpGt.Size = New System.Drawing.Size(28, 22)
        Me.btnOpGt.TabIndex = 37
        Me.btnOpGt.Text = ">"
        '
        'btnOpLt
        '
        Me.btnOpLt.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpLt.Location = New System.Drawing.Point(219, 47)
        Me.btnOpLt.Name = "btnOpLt"
        Me.btnOpLt.Size = New System.Drawing.Size(28, 22)
        Me.btnOpLt.TabIndex = 38
        Me.btnOpLt.Text = "<"
        '
        'btnOpNEq
        '
        Me.btnOpNEq.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpNEq.Location = New System.Drawing.Point(219, 14)
        Me.btnOpNEq.Name = "btnOpNEq"
        Me.btnOpNEq.Size = New System.Drawing.Size(28, 22)
        Me.btnOpNEq.TabIndex = 35
        Me.btnOpNEq.Text = "<>"
        '
        'btnOpEq
        '
        Me.btnOpEq.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpEq.Location = New System.Drawing.Point(185, 14)
        Me.btnOpEq.Name = "btnOpEq"
        Me.btnOpEq.Size = New System.Drawing.Size(28, 22)
        Me.btnOpEq.TabIndex = 34
        Me.btnOpEq.Text = "="
        '
        'rtfSQL
        '
        Me.rtfSQL.Location = New System.Drawing.Point(4, 251)
        Me.rtfSQL.Name = "rtfSQL"
        Me.rtfSQL.Size = New System.Drawing.Size(467, 88)
        Me.rtfSQL.TabIndex = 26
        Me.rtfSQL.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstFieldValiadValue)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(295, 1)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(175, 221)
        Me.GroupBox2.TabIndex = 25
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.lstFieldName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(175, 221)
        Me.GroupBox1.TabIndex = 23
        Me.GroupBox1.TabStop = False
        '
        'ComboBox1
        '
        Me.ComboBox1.Location = New System.Drawing.Point(8, 33)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(160, 21)
        Me.ComboBox1.TabIndex = 7
        Me.ComboBox1.Text = "Location Class"
        '
        'lstFieldName
        '
        Me.lstFieldName.Location = New System.Drawing.Point(7, 62)
        Me.lstFieldName.Name = "lstFieldName"
        Me.lstFieldName.Size = New System.Drawing.Size(160, 147)
        Me.lstFieldName.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(81, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Location name"
        '
        'frmDataMakeGroupLocationProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(658, 373)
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
        Me.MinimumSize = New System.Drawing.Size(664, 400)
        Me.Name = "frmDataMakeGroupLocationProperties"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Make new location group"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
