Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQueryTextExportor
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optTab As System.Windows.Forms.RadioButton
    Friend WithEvents optComma As System.Windows.Forms.RadioButton
    Friend WithEvents optSemicolon As System.Windows.Forms.RadioButton
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboTextQualifier As System.Windows.Forms.ComboBox
    Friend WithEvents chkHaveHeader As System.Windows.Forms.CheckBox
    Friend WithEvents optOther As System.Windows.Forms.RadioButton
    Friend WithEvents txtDelimiterInput As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUsingTextNull As System.Windows.Forms.CheckBox
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmQueryTextExportor))
        Me.cboTextQualifier = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDelimiterInput = New System.Windows.Forms.TextBox
        Me.optOther = New System.Windows.Forms.RadioButton
        Me.optSemicolon = New System.Windows.Forms.RadioButton
        Me.optComma = New System.Windows.Forms.RadioButton
        Me.optTab = New System.Windows.Forms.RadioButton
        Me.chkHaveHeader = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkUsingTextNull = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'cboTextQualifier
        '
        Me.cboTextQualifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTextQualifier.Items.AddRange(New Object() {"""", "'", "{none}"})
        Me.cboTextQualifier.Location = New System.Drawing.Point(92, 113)
        Me.cboTextQualifier.Name = "cboTextQualifier"
        Me.cboTextQualifier.Size = New System.Drawing.Size(76, 21)
        Me.cboTextQualifier.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label3.Location = New System.Drawing.Point(7, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(79, 20)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Text Qualifier: "
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(284, 115)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 21)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(387, 115)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(60, 21)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "OK"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDelimiterInput)
        Me.GroupBox1.Controls.Add(Me.optOther)
        Me.GroupBox1.Controls.Add(Me.optSemicolon)
        Me.GroupBox1.Controls.Add(Me.optComma)
        Me.GroupBox1.Controls.Add(Me.optTab)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(7, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 48)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Choose the delimiter that separates your fields:"
        '
        'txtDelimiterInput
        '
        Me.txtDelimiterInput.Location = New System.Drawing.Point(388, 18)
        Me.txtDelimiterInput.MaxLength = 2
        Me.txtDelimiterInput.Name = "txtDelimiterInput"
        Me.txtDelimiterInput.Size = New System.Drawing.Size(32, 20)
        Me.txtDelimiterInput.TabIndex = 4
        Me.txtDelimiterInput.Text = ""
        '
        'optOther
        '
        Me.optOther.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optOther.Location = New System.Drawing.Point(324, 20)
        Me.optOther.Name = "optOther"
        Me.optOther.Size = New System.Drawing.Size(56, 16)
        Me.optOther.TabIndex = 3
        Me.optOther.Text = "&Other:"
        '
        'optSemicolon
        '
        Me.optSemicolon.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSemicolon.Location = New System.Drawing.Point(120, 20)
        Me.optSemicolon.Name = "optSemicolon"
        Me.optSemicolon.Size = New System.Drawing.Size(80, 16)
        Me.optSemicolon.TabIndex = 1
        Me.optSemicolon.Text = "&Semicolon"
        '
        'optComma
        '
        Me.optComma.Checked = True
        Me.optComma.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optComma.Location = New System.Drawing.Point(16, 20)
        Me.optComma.Name = "optComma"
        Me.optComma.Size = New System.Drawing.Size(80, 16)
        Me.optComma.TabIndex = 0
        Me.optComma.TabStop = True
        Me.optComma.Text = "&Comma"
        '
        'optTab
        '
        Me.optTab.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTab.Location = New System.Drawing.Point(224, 20)
        Me.optTab.Name = "optTab"
        Me.optTab.Size = New System.Drawing.Size(80, 16)
        Me.optTab.TabIndex = 2
        Me.optTab.Text = "&Tab"
        '
        'chkHaveHeader
        '
        Me.chkHaveHeader.Checked = True
        Me.chkHaveHeader.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHaveHeader.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHaveHeader.Location = New System.Drawing.Point(12, 12)
        Me.chkHaveHeader.Name = "chkHaveHeader"
        Me.chkHaveHeader.Size = New System.Drawing.Size(196, 20)
        Me.chkHaveHeader.TabIndex = 0
        Me.chkHaveHeader.Text = "First Row Contains Field Names"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkUsingTextNull)
        Me.GroupBox2.Controls.Add(Me.chkHaveHeader)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(7, 64)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(440, 40)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'chkUsingTextNull
        '
        Me.chkUsingTextNull.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkUsingTextNull.Location = New System.Drawing.Point(224, 12)
        Me.chkUsingTextNull.Name = "chkUsingTextNull"
        Me.chkUsingTextNull.Size = New System.Drawing.Size(196, 20)
        Me.chkUsingTextNull.TabIndex = 1
        Me.chkUsingTextNull.Text = "Replace Null with ""null"""
        '
        'frmQueryTextExportor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(454, 143)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.cboTextQualifier)
        Me.Controls.Add(Me.Label3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQueryTextExportor"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Text Exportor Options"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
