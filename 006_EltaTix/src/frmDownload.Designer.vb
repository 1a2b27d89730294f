Partial Class frmDownload
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDownload))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboSource = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.lnkProject = New System.Windows.Forms.LinkLabel
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.sbpIcon = New System.Windows.Forms.StatusBarPanel
        Me.sbpText = New System.Windows.Forms.StatusBarPanel
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.NotifyIcon2 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.sbpIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.sbpText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(266, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "OBVIRO provides online service"
        '
        'cboSource
        '
        Me.cboSource.Anchor = (((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.cboSource.Location = New System.Drawing.Point(16, 80)
        Me.cboSource.Name = "cboSource"
        Me.cboSource.Size = New System.Drawing.Size(284, 21)
        Me.cboSource.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(356, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Select the file you want to download and click on the ""Go"" button"
        '
        'btnOK
        '
        Me.btnOK.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(316, 80)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 20)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "Go"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(356, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Log on with your project account to find more resources."
        '
        'lnkProject
        '
        Me.lnkProject.Location = New System.Drawing.Point(16, 137)
        Me.lnkProject.Name = "lnkProject"
        Me.lnkProject.Size = New System.Drawing.Size(356, 20)
        Me.lnkProject.TabIndex = 5
        Me.lnkProject.TabStop = True
        Me.lnkProject.Text = "Your project account at OBVIRO server."
        '
        'StatusBar1
        '
        Me.StatusBar1.Cursor = System.Windows.Forms.Cursors.Default
        Me.StatusBar1.Location = New System.Drawing.Point(0, 168)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.sbpIcon, Me.sbpText})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(384, 24)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 7
        '
        'sbpIcon
        '
        Me.sbpIcon.Alignment = System.Windows.Forms.HorizontalAlignment.Right
        Me.sbpIcon.Name = "sbpIcon"
        Me.sbpIcon.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.sbpIcon.Width = 25
        '
        'sbpText
        '
        Me.sbpText.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.sbpText.Name = "sbpText"
        Me.sbpText.Width = 371
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        '
        'NotifyIcon2
        '
        Me.NotifyIcon2.Icon = CType(resources.GetObject("NotifyIcon2.Icon"), System.Drawing.Icon)
        Me.NotifyIcon2.Text = "NotifyIcon2"
        '
        'frmDownload
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(384, 192)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.lnkProject)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboSource)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(400, 230)
        Me.Name = "frmDownload"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "OBVIRO Downloading Service"
        CType(Me.sbpIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.sbpText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboSource As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents sbpIcon As System.Windows.Forms.StatusBarPanel
    Public WithEvents sbpText As System.Windows.Forms.StatusBarPanel
    Public WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Public WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Public WithEvents NotifyIcon2 As System.Windows.Forms.NotifyIcon
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents lnkProject As System.Windows.Forms.LinkLabel
End Class
