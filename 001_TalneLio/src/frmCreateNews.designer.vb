<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreateNews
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

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblNewsCategory As System.Windows.Forms.Label
    Friend WithEvents cboNewsCategory As System.Windows.Forms.ComboBox
    Friend WithEvents txtNewsSubjectName As System.Windows.Forms.TextBox
    Friend WithEvents dtpNewsTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblNewsProvider As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNewsTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents rtfNewsHeadLine As System.Windows.Forms.RichTextBox
    Friend WithEvents chkNewsAsRedAlert As System.Windows.Forms.CheckBox
    Friend WithEvents lblLocalPath As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnOptionsForward As System.Windows.Forms.Button
    Friend WithEvents btnOptionsBackward As System.Windows.Forms.Button
    Friend WithEvents txtNewsLink As System.Windows.Forms.TextBox
    Friend WithEvents lblObviroWebNewsIDTriger As System.Windows.Forms.Label
    Friend WithEvents lblObviroWebNewsID As System.Windows.Forms.Label
    Public WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpOptions As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents cboNewsProvider As System.Windows.Forms.ComboBox
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnOK As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCreateNews))
        Me.lblLocalPath = New System.Windows.Forms.Label()
        Me.lblObviroWebNewsID = New System.Windows.Forms.Label()
        Me.lblObviroWebNewsIDTriger = New System.Windows.Forms.Label()
        Me.lblNewsCategory = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboNewsCategory = New System.Windows.Forms.ComboBox()
        Me.txtNewsSubjectName = New System.Windows.Forms.TextBox()
        Me.dtpNewsTime = New System.Windows.Forms.DateTimePicker()
        Me.cboNewsProvider = New System.Windows.Forms.ComboBox()
        Me.lblNewsProvider = New System.Windows.Forms.Label()
        Me.txtNewsTitle = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.rtfNewsHeadLine = New System.Windows.Forms.RichTextBox()
        Me.txtNewsLink = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.chkNewsAsRedAlert = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.btnOptionsForward = New System.Windows.Forms.Button()
        Me.btnOptionsBackward = New System.Windows.Forms.Button()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar()
        Me.stpFront = New System.Windows.Forms.StatusBarPanel()
        Me.stpBack = New System.Windows.Forms.StatusBarPanel()
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel()
        Me.stpNext = New System.Windows.Forms.StatusBarPanel()
        Me.stpOptions = New System.Windows.Forms.StatusBarPanel()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblLocalPath
        '
        Me.lblLocalPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLocalPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLocalPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblLocalPath.Location = New System.Drawing.Point(8, 4)
        Me.lblLocalPath.Name = "lblLocalPath"
        Me.lblLocalPath.Size = New System.Drawing.Size(564, 22)
        Me.lblLocalPath.TabIndex = 0
        Me.lblLocalPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblObviroWebNewsID
        '
        Me.lblObviroWebNewsID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblObviroWebNewsID.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblObviroWebNewsID.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.lblObviroWebNewsID.Location = New System.Drawing.Point(72, 14)
        Me.lblObviroWebNewsID.Name = "lblObviroWebNewsID"
        Me.lblObviroWebNewsID.Size = New System.Drawing.Size(235, 20)
        Me.lblObviroWebNewsID.TabIndex = 2
        Me.lblObviroWebNewsID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblObviroWebNewsIDTriger
        '
        Me.lblObviroWebNewsIDTriger.AutoSize = True
        Me.lblObviroWebNewsIDTriger.Location = New System.Drawing.Point(13, 17)
        Me.lblObviroWebNewsIDTriger.Name = "lblObviroWebNewsIDTriger"
        Me.lblObviroWebNewsIDTriger.Size = New System.Drawing.Size(48, 13)
        Me.lblObviroWebNewsIDTriger.TabIndex = 3
        Me.lblObviroWebNewsIDTriger.Text = "News ID"
        Me.lblObviroWebNewsIDTriger.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNewsCategory
        '
        Me.lblNewsCategory.AutoSize = True
        Me.lblNewsCategory.Location = New System.Drawing.Point(11, 14)
        Me.lblNewsCategory.Name = "lblNewsCategory"
        Me.lblNewsCategory.Size = New System.Drawing.Size(49, 13)
        Me.lblNewsCategory.TabIndex = 5
        Me.lblNewsCategory.Text = "Category"
        Me.lblNewsCategory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Subject"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(32, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Date"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboNewsCategory
        '
        Me.cboNewsCategory.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNewsCategory.Items.AddRange(New Object() {"Unknown", "SystemUpdates", "SystemInternal", "Project"})
        Me.cboNewsCategory.Location = New System.Drawing.Point(67, 14)
        Me.cboNewsCategory.Name = "cboNewsCategory"
        Me.cboNewsCategory.Size = New System.Drawing.Size(217, 21)
        Me.cboNewsCategory.TabIndex = 10
        '
        'txtNewsSubjectName
        '
        Me.txtNewsSubjectName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewsSubjectName.Location = New System.Drawing.Point(72, 42)
        Me.txtNewsSubjectName.Name = "txtNewsSubjectName"
        Me.txtNewsSubjectName.Size = New System.Drawing.Size(235, 20)
        Me.txtNewsSubjectName.TabIndex = 11
        '
        'dtpNewsTime
        '
        Me.dtpNewsTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtpNewsTime.CustomFormat = "YYYY/mm/yy"
        Me.dtpNewsTime.Location = New System.Drawing.Point(72, 70)
        Me.dtpNewsTime.Name = "dtpNewsTime"
        Me.dtpNewsTime.Size = New System.Drawing.Size(235, 20)
        Me.dtpNewsTime.TabIndex = 12
        '
        'cboNewsProvider
        '
        Me.cboNewsProvider.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboNewsProvider.Items.AddRange(New Object() {"OBVIRO", "Project"})
        Me.cboNewsProvider.Location = New System.Drawing.Point(67, 42)
        Me.cboNewsProvider.Name = "cboNewsProvider"
        Me.cboNewsProvider.Size = New System.Drawing.Size(217, 21)
        Me.cboNewsProvider.TabIndex = 14
        '
        'lblNewsProvider
        '
        Me.lblNewsProvider.AutoSize = True
        Me.lblNewsProvider.Location = New System.Drawing.Point(15, 42)
        Me.lblNewsProvider.Name = "lblNewsProvider"
        Me.lblNewsProvider.Size = New System.Drawing.Size(46, 13)
        Me.lblNewsProvider.TabIndex = 13
        Me.lblNewsProvider.Text = "Provider"
        Me.lblNewsProvider.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewsTitle
        '
        Me.txtNewsTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewsTitle.Location = New System.Drawing.Point(72, 16)
        Me.txtNewsTitle.Name = "txtNewsTitle"
        Me.txtNewsTitle.Size = New System.Drawing.Size(532, 20)
        Me.txtNewsTitle.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(27, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Title"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(17, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Headline"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'rtfNewsHeadLine
        '
        Me.rtfNewsHeadLine.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfNewsHeadLine.Location = New System.Drawing.Point(72, 43)
        Me.rtfNewsHeadLine.Name = "rtfNewsHeadLine"
        Me.rtfNewsHeadLine.Size = New System.Drawing.Size(532, 110)
        Me.rtfNewsHeadLine.TabIndex = 18
        Me.rtfNewsHeadLine.Text = ""
        '
        'txtNewsLink
        '
        Me.txtNewsLink.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewsLink.Location = New System.Drawing.Point(72, 160)
        Me.txtNewsLink.Name = "txtNewsLink"
        Me.txtNewsLink.Size = New System.Drawing.Size(532, 20)
        Me.txtNewsLink.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(34, 164)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Link"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(548, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(56, 22)
        Me.btnOK.TabIndex = 23
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(484, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(56, 22)
        Me.btnCancel.TabIndex = 24
        Me.btnCancel.Text = "Cancel"
        '
        'chkNewsAsRedAlert
        '
        Me.chkNewsAsRedAlert.Location = New System.Drawing.Point(69, 73)
        Me.chkNewsAsRedAlert.Name = "chkNewsAsRedAlert"
        Me.chkNewsAsRedAlert.Size = New System.Drawing.Size(132, 16)
        Me.chkNewsAsRedAlert.TabIndex = 21
        Me.chkNewsAsRedAlert.Text = " Set as News Alert"
        '
        'btnOptionsForward
        '
        Me.btnOptionsForward.Image = CType(resources.GetObject("btnOptionsForward.Image"), System.Drawing.Image)
        Me.btnOptionsForward.Location = New System.Drawing.Point(96, 3)
        Me.btnOptionsForward.Name = "btnOptionsForward"
        Me.btnOptionsForward.Size = New System.Drawing.Size(24, 24)
        Me.btnOptionsForward.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.btnOptionsForward, "New web news")
        '
        'btnOptionsBackward
        '
        Me.btnOptionsBackward.Image = CType(resources.GetObject("btnOptionsBackward.Image"), System.Drawing.Image)
        Me.btnOptionsBackward.Location = New System.Drawing.Point(48, 3)
        Me.btnOptionsBackward.Name = "btnOptionsBackward"
        Me.btnOptionsBackward.Size = New System.Drawing.Size(24, 24)
        Me.btnOptionsBackward.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.btnOptionsBackward, "Previous web news")
        '
        'btnRemove
        '
        Me.btnRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnRemove.Location = New System.Drawing.Point(240, 3)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(24, 24)
        Me.btnRemove.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.btnRemove, "Delete a web news")
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnAdd.Location = New System.Drawing.Point(264, 3)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(24, 24)
        Me.btnAdd.TabIndex = 88
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Insert a new web news")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 379)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(626, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 93
        Me.StatusBar1.Text = "StatusBar1"
        '
        'stpFront
        '
        Me.stpFront.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.stpFront.Name = "stpFront"
        Me.stpFront.Width = 10
        '
        'stpBack
        '
        Me.stpBack.MinWidth = 14
        Me.stpBack.Name = "stpBack"
        Me.stpBack.Text = "<"
        Me.stpBack.Width = 14
        '
        'stpMessage
        '
        Me.stpMessage.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.stpMessage.Name = "stpMessage"
        Me.stpMessage.Width = 578
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpOptions
        '
        Me.stpOptions.Name = "stpOptions"
        Me.stpOptions.Width = 10
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(159, 10)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(32, 16)
        Me.ProgressBar1.TabIndex = 94
        Me.ProgressBar1.Visible = False
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(72, 3)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(24, 24)
        Me.btnRefresh.TabIndex = 95
        Me.ToolTip1.SetToolTip(Me.btnRefresh, "Refresh")
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(586, 3)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 96
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(288, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 97
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save web news")
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOptionsForward)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnSave)
        Me.SplitContainer1.Panel2.Controls.Add(Me.ProgressBar1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOptionsBackward)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnRefresh)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnOK)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnAdd)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnRemove)
        Me.SplitContainer1.Size = New System.Drawing.Size(626, 379)
        Me.SplitContainer1.SplitterDistance = 343
        Me.SplitContainer1.SplitterWidth = 2
        Me.SplitContainer1.TabIndex = 98
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.lblLocalPath)
        Me.SplitContainer2.Panel1.Controls.Add(Me.btnOpen)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer2.Size = New System.Drawing.Size(626, 343)
        Me.SplitContainer2.SplitterDistance = 35
        Me.SplitContainer2.SplitterWidth = 1
        Me.SplitContainer2.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer4)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtNewsTitle)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtNewsLink)
        Me.SplitContainer3.Panel2.Controls.Add(Me.rtfNewsHeadLine)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer3.Size = New System.Drawing.Size(626, 307)
        Me.SplitContainer3.SplitterDistance = 107
        Me.SplitContainer3.SplitterWidth = 2
        Me.SplitContainer3.TabIndex = 0
        '
        'SplitContainer4
        '
        Me.SplitContainer4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.lblObviroWebNewsID)
        Me.SplitContainer4.Panel1.Controls.Add(Me.dtpNewsTime)
        Me.SplitContainer4.Panel1.Controls.Add(Me.lblObviroWebNewsIDTriger)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Label7)
        Me.SplitContainer4.Panel1.Controls.Add(Me.Label5)
        Me.SplitContainer4.Panel1.Controls.Add(Me.txtNewsSubjectName)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.chkNewsAsRedAlert)
        Me.SplitContainer4.Panel2.Controls.Add(Me.cboNewsCategory)
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblNewsProvider)
        Me.SplitContainer4.Panel2.Controls.Add(Me.cboNewsProvider)
        Me.SplitContainer4.Panel2.Controls.Add(Me.lblNewsCategory)
        Me.SplitContainer4.Size = New System.Drawing.Size(626, 107)
        Me.SplitContainer4.SplitterDistance = 324
        Me.SplitContainer4.SplitterWidth = 2
        Me.SplitContainer4.TabIndex = 0
        '
        'frmCreateNews
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(626, 401)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCreateNews"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = " Create Web News"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        Me.SplitContainer4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
