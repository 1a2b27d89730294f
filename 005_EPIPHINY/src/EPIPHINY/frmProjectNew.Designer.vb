Namespace EPIPHINY
Partial Class frmProjectNew
#Region "Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmProjectNew))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtProjectName = New System.Windows.Forms.TextBox
        Me.rtfMain = New System.Windows.Forms.RichTextBox
        Me.lblMain = New System.Windows.Forms.Label
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.grpAction = New System.Windows.Forms.GroupBox
        Me.FolderBrowserDialog_NewProject = New System.Windows.Forms.FolderBrowserDialog
        Me.grpAction.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(4, 536)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(332, 2)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label1.Location = New System.Drawing.Point(20, 164)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 20)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "New Project Name"
        '
        'txtProjectName
        '
        Me.txtProjectName.Location = New System.Drawing.Point(132, 163)
        Me.txtProjectName.Name = "txtProjectName"
        Me.txtProjectName.Size = New System.Drawing.Size(164, 20)
        Me.txtProjectName.TabIndex = 1
        Me.txtProjectName.Text = ""
        '
        'rtfMain
        '
        Me.rtfMain.BackColor = System.Drawing.SystemColors.Control
        Me.rtfMain.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfMain.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfMain.Location = New System.Drawing.Point(20, 72)
        Me.rtfMain.Name = "rtfMain"
        Me.rtfMain.ReadOnly = True
        Me.rtfMain.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.None
        Me.rtfMain.Size = New System.Drawing.Size(372, 60)
        Me.rtfMain.TabIndex = 1
        Me.rtfMain.TabStop = False
        Me.rtfMain.Text = "Please enter a project name - it also serves as the project directory name. Click" & _
            " on the ""Next"" button to choose the root directory of your new project."
        '
        'lblMain
        '
        Me.lblMain.BackColor = System.Drawing.SystemColors.Control
        Me.lblMain.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMain.Location = New System.Drawing.Point(20, 40)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(340, 28)
        Me.lblMain.TabIndex = 0
        Me.lblMain.Text = "Welcome to the New Project Wizard."
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(316, 248)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'btnNext
        '
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(424, 248)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(64, 22)
        Me.btnNext.TabIndex = 1
        Me.btnNext.Text = "Next >"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(84, 240)
        Me.PictureBox2.TabIndex = 10
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(0, 240)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(500, 2)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 9
        Me.PictureBox3.TabStop = False
        '
        'grpAction
        '
        Me.grpAction.BackColor = System.Drawing.SystemColors.Control
        Me.grpAction.Controls.Add(Me.rtfMain)
        Me.grpAction.Controls.Add(Me.Label1)
        Me.grpAction.Controls.Add(Me.lblMain)
        Me.grpAction.Controls.Add(Me.txtProjectName)
        Me.grpAction.Location = New System.Drawing.Point(84, -6)
        Me.grpAction.Name = "grpAction"
        Me.grpAction.Size = New System.Drawing.Size(412, 248)
        Me.grpAction.TabIndex = 0
        Me.grpAction.TabStop = False
        '
        'frmProjectNew
        '
        Me.AcceptButton = Me.btnNext
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(494, 275)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAction)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjectNew"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Create A New Project: Step 1"
        Me.grpAction.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents rtfMain As System.Windows.Forms.RichTextBox
    Public WithEvents lblMain As System.Windows.Forms.Label
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnNext As System.Windows.Forms.Button
    Public WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents txtProjectName As System.Windows.Forms.TextBox
    Public WithEvents grpAction As System.Windows.Forms.GroupBox
    Friend WithEvents FolderBrowserDialog_NewProject As System.Windows.Forms.FolderBrowserDialog
#End Region
End Class
End Namespace
