Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmQueryCustomized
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

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    Public WithEvents txtQueryName As System.Windows.Forms.TextBox
    Public WithEvents lstSavedQuery As System.Windows.Forms.ListBox
    Public WithEvents rtfSqlAll As System.Windows.Forms.RichTextBox
    Public WithEvents btnSave As System.Windows.Forms.Button
    Public WithEvents btnAdd As System.Windows.Forms.Button
    Public WithEvents btnDelete As System.Windows.Forms.Button
    Public WithEvents btnClose As System.Windows.Forms.Button
    Public WithEvents btnLoadOrRun As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents HelpProvider_CustomizedQuery As System.Windows.Forms.HelpProvider
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Public WithEvents btnResetName As System.Windows.Forms.Button
    Public WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmQueryCustomized))
        Me.txtQueryName = New System.Windows.Forms.TextBox
        Me.lstSavedQuery = New System.Windows.Forms.ListBox
        Me.rtfSqlAll = New System.Windows.Forms.RichTextBox
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnLoadOrRun = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider_CustomizedQuery = New System.Windows.Forms.HelpProvider
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnResetName = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'txtQueryName
        '
        Me.txtQueryName.Location = New System.Drawing.Point(212, 8)
        Me.txtQueryName.Name = "txtQueryName"
        Me.txtQueryName.Size = New System.Drawing.Size(200, 20)
        Me.txtQueryName.TabIndex = 0
        Me.txtQueryName.Text = ""
        '
        'lstSavedQuery
        '
        Me.lstSavedQuery.Location = New System.Drawing.Point(4, 9)
        Me.lstSavedQuery.Name = "lstSavedQuery"
        Me.lstSavedQuery.Size = New System.Drawing.Size(200, 212)
        Me.lstSavedQuery.TabIndex = 1
        '
        'rtfSqlAll
        '
        Me.rtfSqlAll.Location = New System.Drawing.Point(212, 35)
        Me.rtfSqlAll.Name = "rtfSqlAll"
        Me.rtfSqlAll.Size = New System.Drawing.Size(576, 186)
        Me.rtfSqlAll.TabIndex = 2
        Me.rtfSqlAll.Text = ""
        '
        'btnSave
        '
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSave.Location = New System.Drawing.Point(308, 229)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(68, 22)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Save As"
        '
        'btnAdd
        '
        Me.btnAdd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdd.Location = New System.Drawing.Point(8, 229)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(56, 22)
        Me.btnAdd.TabIndex = 4
        Me.btnAdd.Text = "Add"
        '
        'btnDelete
        '
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDelete.Location = New System.Drawing.Point(84, 229)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(56, 22)
        Me.btnDelete.TabIndex = 5
        Me.btnDelete.Text = "Delete"
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(720, 229)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(68, 22)
        Me.btnClose.TabIndex = 6
        Me.btnClose.Text = "Close"
        '
        'btnLoadOrRun
        '
        Me.btnLoadOrRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnLoadOrRun.Location = New System.Drawing.Point(212, 229)
        Me.btnLoadOrRun.Name = "btnLoadOrRun"
        Me.btnLoadOrRun.Size = New System.Drawing.Size(88, 22)
        Me.btnLoadOrRun.TabIndex = 7
        Me.btnLoadOrRun.Text = "Run Query"
        '
        'btnResetName
        '
        Me.btnResetName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnResetName.Location = New System.Drawing.Point(424, 8)
        Me.btnResetName.Name = "btnResetName"
        Me.btnResetName.Size = New System.Drawing.Size(76, 22)
        Me.btnResetName.TabIndex = 8
        Me.btnResetName.Text = "Reset Name"
        '
        'btnOpen
        '
        Me.btnOpen.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOpen.Location = New System.Drawing.Point(384, 229)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.TabIndex = 9
        Me.btnOpen.Text = "Open"
        '
        'frmQueryCustomized
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(794, 260)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnResetName)
        Me.Controls.Add(Me.btnLoadOrRun)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.rtfSqlAll)
        Me.Controls.Add(Me.lstSavedQuery)
        Me.Controls.Add(Me.txtQueryName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmQueryCustomized"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "  Customized Query"
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
