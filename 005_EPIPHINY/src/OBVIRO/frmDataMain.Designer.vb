Option Strict Off
Option Explicit On
Namespace EPIPHINY
Partial Class frmDataMain
#Region "Windows Form Designer generated code "
    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents lnkTime As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkQATest As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLimits As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkViewTables As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkViewQueries As System.Windows.Forms.LinkLabel
    Friend WithEvents tabView As System.Windows.Forms.TabPage
    Friend WithEvents tabOthers As System.Windows.Forms.TabPage
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents tabParameter As System.Windows.Forms.TabPage
    Friend WithEvents tabLocation As System.Windows.Forms.TabPage
    Friend WithEvents lnkWhat As System.Windows.Forms.LinkLabel
    Friend WithEvents lblWhat As System.Windows.Forms.Label
    Friend WithEvents lnkWhere As System.Windows.Forms.LinkLabel
    Friend WithEvents lblWhere As System.Windows.Forms.Label
    Friend WithEvents tabTime As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkParameter As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lnkLocation As System.Windows.Forms.LinkLabel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtDataMainTodo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkVVL As System.Windows.Forms.LinkLabel
    Friend WithEvents tabDatabase As System.Windows.Forms.TabPage
    Friend WithEvents tabFileSystem As System.Windows.Forms.TabPage
    Friend WithEvents lnklblAllDBs As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lnkFileSystem As System.Windows.Forms.LinkLabel
    Friend WithEvents lblHow As System.Windows.Forms.Label
    Friend WithEvents cboDataQA As System.Windows.Forms.ComboBox
    Friend WithEvents btnGoDataQA As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents ctxStatusBar As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnuCopyAllMsgToClipBoard As System.Windows.Forms.MenuItem
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataMain))
        Me.btnClose = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabDatabase = New System.Windows.Forms.TabPage
        Me.lnklblAllDBs = New System.Windows.Forms.LinkLabel
        Me.Label7 = New System.Windows.Forms.Label
        Me.tabFileSystem = New System.Windows.Forms.TabPage
        Me.lnkFileSystem = New System.Windows.Forms.LinkLabel
        Me.lblHow = New System.Windows.Forms.Label
        Me.tabLocation = New System.Windows.Forms.TabPage
        Me.Label3 = New System.Windows.Forms.Label
        Me.lnkLocation = New System.Windows.Forms.LinkLabel
        Me.lnkWhere = New System.Windows.Forms.LinkLabel
        Me.lblWhere = New System.Windows.Forms.Label
        Me.tabParameter = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.lnkParameter = New System.Windows.Forms.LinkLabel
        Me.lnkWhat = New System.Windows.Forms.LinkLabel
        Me.lblWhat = New System.Windows.Forms.Label
        Me.tabTime = New System.Windows.Forms.TabPage
        Me.Label4 = New System.Windows.Forms.Label
        Me.lnkTime = New System.Windows.Forms.LinkLabel
        Me.tabOthers = New System.Windows.Forms.TabPage
        Me.Label1 = New System.Windows.Forms.Label
        Me.lnkVVL = New System.Windows.Forms.LinkLabel
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.lnkLimits = New System.Windows.Forms.LinkLabel
        Me.lnkQATest = New System.Windows.Forms.LinkLabel
        Me.tabView = New System.Windows.Forms.TabPage
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.btnGoDataQA = New System.Windows.Forms.Button
        Me.cboDataQA = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.lnkViewTables = New System.Windows.Forms.LinkLabel
        Me.lnkViewQueries = New System.Windows.Forms.LinkLabel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.pnlData = New System.Windows.Forms.Panel
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtDataMainTodo = New System.Windows.Forms.TextBox
        Me.ctxStatusBar = New System.Windows.Forms.ContextMenu
        Me.cmnuCopyAllMsgToClipBoard = New System.Windows.Forms.MenuItem
        Me.TabControl1.SuspendLayout()
        Me.tabDatabase.SuspendLayout()
        Me.tabFileSystem.SuspendLayout()
        Me.tabLocation.SuspendLayout()
        Me.tabParameter.SuspendLayout()
        Me.tabTime.SuspendLayout()
        Me.tabOthers.SuspendLayout()
        Me.tabView.SuspendLayout()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(222, 283)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(56, 22)
        Me.btnClose.TabIndex = 33
        Me.btnClose.Text = "Close"
        Me.ToolTip1.SetToolTip(Me.btnClose, "Close")
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabDatabase)
        Me.TabControl1.Controls.Add(Me.tabFileSystem)
        Me.TabControl1.Controls.Add(Me.tabLocation)
        Me.TabControl1.Controls.Add(Me.tabParameter)
        Me.TabControl1.Controls.Add(Me.tabTime)
        Me.TabControl1.Controls.Add(Me.tabOthers)
        Me.TabControl1.Controls.Add(Me.tabView)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.Location = New System.Drawing.Point(6, 8)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.ShowToolTips = True
        Me.TabControl1.Size = New System.Drawing.Size(272, 268)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.TabControl1.TabIndex = 37
        '
        'tabDatabase
        '
        Me.tabDatabase.BackColor = System.Drawing.SystemColors.Control
        Me.tabDatabase.Controls.Add(Me.lnklblAllDBs)
        Me.tabDatabase.Controls.Add(Me.Label7)
        Me.tabDatabase.Location = New System.Drawing.Point(4, 40)
        Me.tabDatabase.Name = "tabDatabase"
        Me.tabDatabase.Size = New System.Drawing.Size(264, 224)
        Me.tabDatabase.TabIndex = 7
        Me.tabDatabase.Text = "Database"
        '
        'lnklblAllDBs
        '
        Me.lnklblAllDBs.AutoSize = True
        Me.lnklblAllDBs.Location = New System.Drawing.Point(47, 54)
        Me.lnklblAllDBs.Name = "lnklblAllDBs"
        Me.lnklblAllDBs.Size = New System.Drawing.Size(72, 13)
        Me.lnklblAllDBs.TabIndex = 5
        Me.lnklblAllDBs.TabStop = True
        Me.lnklblAllDBs.Text = "All Databases"
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(154, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Project Database Management"
        '
        'tabFileSystem
        '
        Me.tabFileSystem.BackColor = System.Drawing.SystemColors.Control
        Me.tabFileSystem.Controls.Add(Me.lnkFileSystem)
        Me.tabFileSystem.Controls.Add(Me.lblHow)
        Me.tabFileSystem.Location = New System.Drawing.Point(4, 40)
        Me.tabFileSystem.Name = "tabFileSystem"
        Me.tabFileSystem.Size = New System.Drawing.Size(264, 224)
        Me.tabFileSystem.TabIndex = 8
        Me.tabFileSystem.Text = "File System"
        '
        'lnkFileSystem
        '
        Me.lnkFileSystem.Location = New System.Drawing.Point(16, 23)
        Me.lnkFileSystem.Name = "lnkFileSystem"
        Me.lnkFileSystem.Size = New System.Drawing.Size(208, 16)
        Me.lnkFileSystem.TabIndex = 38
        Me.lnkFileSystem.TabStop = True
        Me.lnkFileSystem.Text = "File Structure"
        '
        'lblHow
        '
        Me.lblHow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblHow.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHow.ForeColor = System.Drawing.Color.Black
        Me.lblHow.Location = New System.Drawing.Point(24, 45)
        Me.lblHow.Name = "lblHow"
        Me.lblHow.Size = New System.Drawing.Size(216, 56)
        Me.lblHow.TabIndex = 37
        Me.lblHow.Text = "Check the file system by right clicking the item you select"
        '
        'tabLocation
        '
        Me.tabLocation.BackColor = System.Drawing.SystemColors.Control
        Me.tabLocation.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabLocation.Controls.Add(Me.Label3)
        Me.tabLocation.Controls.Add(Me.lnkLocation)
        Me.tabLocation.Controls.Add(Me.lnkWhere)
        Me.tabLocation.Controls.Add(Me.lblWhere)
        Me.tabLocation.Location = New System.Drawing.Point(4, 40)
        Me.tabLocation.Name = "tabLocation"
        Me.tabLocation.Size = New System.Drawing.Size(264, 224)
        Me.tabLocation.TabIndex = 6
        Me.tabLocation.Text = "Location"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(16, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 56)
        Me.Label3.TabIndex = 47
        Me.Label3.Text = "Manage Location Groups.  Location Groups are useful to query multiple locations a" & _
            "t once."
        '
        'lnkLocation
        '
        Me.lnkLocation.AutoSize = True
        Me.lnkLocation.Location = New System.Drawing.Point(12, 108)
        Me.lnkLocation.Name = "lnkLocation"
        Me.lnkLocation.Size = New System.Drawing.Size(145, 13)
        Me.lnkLocation.TabIndex = 46
        Me.lnkLocation.TabStop = True
        Me.lnkLocation.Text = "User Defined Location Group"
        '
        'lnkWhere
        '
        Me.lnkWhere.AutoSize = True
        Me.lnkWhere.Location = New System.Drawing.Point(12, 16)
        Me.lnkWhere.Name = "lnkWhere"
        Me.lnkWhere.Size = New System.Drawing.Size(136, 13)
        Me.lnkWhere.TabIndex = 40
        Me.lnkWhere.TabStop = True
        Me.lnkWhere.Text = "Sample Location Properties"
        '
        'lblWhere
        '
        Me.lblWhere.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWhere.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWhere.ForeColor = System.Drawing.Color.Black
        Me.lblWhere.Location = New System.Drawing.Point(16, 40)
        Me.lblWhere.Name = "lblWhere"
        Me.lblWhere.Size = New System.Drawing.Size(232, 56)
        Me.lblWhere.TabIndex = 39
        Me.lblWhere.Text = "Set up of the basic Sample Location Class/Type and its properties."
        '
        'tabParameter
        '
        Me.tabParameter.BackColor = System.Drawing.SystemColors.Control
        Me.tabParameter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabParameter.Controls.Add(Me.Label2)
        Me.tabParameter.Controls.Add(Me.lnkParameter)
        Me.tabParameter.Controls.Add(Me.lnkWhat)
        Me.tabParameter.Controls.Add(Me.lblWhat)
        Me.tabParameter.Location = New System.Drawing.Point(4, 40)
        Me.tabParameter.Name = "tabParameter"
        Me.tabParameter.Size = New System.Drawing.Size(264, 224)
        Me.tabParameter.TabIndex = 5
        Me.tabParameter.Text = "Parameter"
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(16, 128)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(236, 56)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Manage parameter groups.  Parameter groups are useful for querying multiple param" & _
            "eters at once."
        '
        'lnkParameter
        '
        Me.lnkParameter.Location = New System.Drawing.Point(12, 108)
        Me.lnkParameter.Name = "lnkParameter"
        Me.lnkParameter.Size = New System.Drawing.Size(212, 16)
        Me.lnkParameter.TabIndex = 43
        Me.lnkParameter.TabStop = True
        Me.lnkParameter.Text = "User Defined Parameter Group"
        '
        'lnkWhat
        '
        Me.lnkWhat.Location = New System.Drawing.Point(12, 16)
        Me.lnkWhat.Name = "lnkWhat"
        Me.lnkWhat.Size = New System.Drawing.Size(212, 16)
        Me.lnkWhat.TabIndex = 39
        Me.lnkWhat.TabStop = True
        Me.lnkWhat.Text = "Parameter Properties"
        '
        'lblWhat
        '
        Me.lblWhat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblWhat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWhat.ForeColor = System.Drawing.Color.Black
        Me.lblWhat.Location = New System.Drawing.Point(16, 40)
        Me.lblWhat.Name = "lblWhat"
        Me.lblWhat.Size = New System.Drawing.Size(236, 56)
        Me.lblWhat.TabIndex = 38
        Me.lblWhat.Text = "Manage parameter and parameter group names and properties."
        '
        'tabTime
        '
        Me.tabTime.BackColor = System.Drawing.SystemColors.Control
        Me.tabTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabTime.Controls.Add(Me.Label4)
        Me.tabTime.Controls.Add(Me.lnkTime)
        Me.tabTime.Location = New System.Drawing.Point(4, 40)
        Me.tabTime.Name = "tabTime"
        Me.tabTime.Size = New System.Drawing.Size(264, 224)
        Me.tabTime.TabIndex = 0
        Me.tabTime.Text = "Sample Date"
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(16, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(236, 56)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Manage Time Groups.  Time Groups are useful to query multiple time intervals at o" & _
            "nce."
        '
        'lnkTime
        '
        Me.lnkTime.Location = New System.Drawing.Point(12, 16)
        Me.lnkTime.Name = "lnkTime"
        Me.lnkTime.Size = New System.Drawing.Size(168, 16)
        Me.lnkTime.TabIndex = 15
        Me.lnkTime.TabStop = True
        Me.lnkTime.Text = "User Defined Time Group"
        '
        'tabOthers
        '
        Me.tabOthers.BackColor = System.Drawing.SystemColors.Control
        Me.tabOthers.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabOthers.Controls.Add(Me.Label1)
        Me.tabOthers.Controls.Add(Me.lnkVVL)
        Me.tabOthers.Controls.Add(Me.Label11)
        Me.tabOthers.Controls.Add(Me.Label8)
        Me.tabOthers.Controls.Add(Me.lnkLimits)
        Me.tabOthers.Controls.Add(Me.lnkQATest)
        Me.tabOthers.Location = New System.Drawing.Point(4, 40)
        Me.tabOthers.Name = "tabOthers"
        Me.tabOthers.Size = New System.Drawing.Size(264, 224)
        Me.tabOthers.TabIndex = 3
        Me.tabOthers.Text = "QA/QC"
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(15, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(228, 28)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Valid Value Lists are managed here."
        '
        'lnkVVL
        '
        Me.lnkVVL.Location = New System.Drawing.Point(12, 62)
        Me.lnkVVL.Name = "lnkVVL"
        Me.lnkVVL.Size = New System.Drawing.Size(128, 16)
        Me.lnkVVL.TabIndex = 25
        Me.lnkVVL.TabStop = True
        Me.lnkVVL.Text = "Valid Value List"
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(15, 137)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(228, 28)
        Me.Label11.TabIndex = 24
        Me.Label11.Text = "Regulatory Limits are managed here."
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(15, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(228, 28)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "QA/QC functions are managed here."
        '
        'lnkLimits
        '
        Me.lnkLimits.Location = New System.Drawing.Point(12, 117)
        Me.lnkLimits.Name = "lnkLimits"
        Me.lnkLimits.Size = New System.Drawing.Size(128, 16)
        Me.lnkLimits.TabIndex = 20
        Me.lnkLimits.TabStop = True
        Me.lnkLimits.Text = "Limits"
        '
        'lnkQATest
        '
        Me.lnkQATest.Location = New System.Drawing.Point(12, 16)
        Me.lnkQATest.Name = "lnkQATest"
        Me.lnkQATest.Size = New System.Drawing.Size(128, 16)
        Me.lnkQATest.TabIndex = 18
        Me.lnkQATest.TabStop = True
        Me.lnkQATest.Text = "QA Test"
        '
        'tabView
        '
        Me.tabView.BackColor = System.Drawing.SystemColors.Control
        Me.tabView.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabView.Controls.Add(Me.LinkLabel1)
        Me.tabView.Controls.Add(Me.btnGoDataQA)
        Me.tabView.Controls.Add(Me.cboDataQA)
        Me.tabView.Controls.Add(Me.Label6)
        Me.tabView.Controls.Add(Me.lnkViewTables)
        Me.tabView.Controls.Add(Me.lnkViewQueries)
        Me.tabView.Location = New System.Drawing.Point(4, 40)
        Me.tabView.Name = "tabView"
        Me.tabView.Size = New System.Drawing.Size(264, 224)
        Me.tabView.TabIndex = 1
        Me.tabView.Text = "Data View"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(12, 108)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(128, 16)
        Me.LinkLabel1.TabIndex = 24
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Manage System Tables"
        '
        'btnGoDataQA
        '
        Me.btnGoDataQA.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnGoDataQA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGoDataQA.ForeColor = System.Drawing.Color.Black
        Me.btnGoDataQA.Location = New System.Drawing.Point(190, 172)
        Me.btnGoDataQA.Name = "btnGoDataQA"
        Me.btnGoDataQA.Size = New System.Drawing.Size(56, 22)
        Me.btnGoDataQA.TabIndex = 23
        Me.btnGoDataQA.Text = "Go"
        '
        'cboDataQA
        '
        Me.cboDataQA.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDataQA.BackColor = System.Drawing.SystemColors.Control
        Me.cboDataQA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataQA.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDataQA.ItemHeight = 13
        Me.cboDataQA.Location = New System.Drawing.Point(17, 141)
        Me.cboDataQA.Name = "cboDataQA"
        Me.cboDataQA.Size = New System.Drawing.Size(229, 21)
        Me.cboDataQA.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(16, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(232, 45)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Review the internal tables in your project database."
        '
        'lnkViewTables
        '
        Me.lnkViewTables.Location = New System.Drawing.Point(12, 16)
        Me.lnkViewTables.Name = "lnkViewTables"
        Me.lnkViewTables.Size = New System.Drawing.Size(128, 16)
        Me.lnkViewTables.TabIndex = 16
        Me.lnkViewTables.TabStop = True
        Me.lnkViewTables.Text = "View Internal Tables"
        '
        'lnkViewQueries
        '
        Me.lnkViewQueries.Location = New System.Drawing.Point(140, 16)
        Me.lnkViewQueries.Name = "lnkViewQueries"
        Me.lnkViewQueries.Size = New System.Drawing.Size(112, 16)
        Me.lnkViewQueries.TabIndex = 17
        Me.lnkViewQueries.TabStop = True
        Me.lnkViewQueries.Text = "View Stored Queries"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 316)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(712, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 38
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
        Me.stpMessage.Width = 664
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpEnd
        '
        Me.stpEnd.Name = "stpEnd"
        Me.stpEnd.Width = 10
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(288, 316)
        Me.Panel1.TabIndex = 39
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(288, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 316)
        Me.Splitter1.TabIndex = 40
        Me.Splitter1.TabStop = False
        '
        'pnlData
        '
        Me.pnlData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlData.Location = New System.Drawing.Point(290, 0)
        Me.pnlData.Name = "pnlData"
        Me.pnlData.Size = New System.Drawing.Size(422, 316)
        Me.pnlData.TabIndex = 41
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'txtDataMainTodo
        '
        Me.txtDataMainTodo.Location = New System.Drawing.Point(296, 285)
        Me.txtDataMainTodo.Name = "txtDataMainTodo"
        Me.txtDataMainTodo.Size = New System.Drawing.Size(37, 20)
        Me.txtDataMainTodo.TabIndex = 38
        Me.txtDataMainTodo.Visible = False
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 0
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'frmDataMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(712, 338)
        Me.Controls.Add(Me.txtDataMainTodo)
        Me.Controls.Add(Me.pnlData)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(720, 372)
        Me.Name = "frmDataMain"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Data Management"
        Me.TabControl1.ResumeLayout(False)
        Me.tabDatabase.ResumeLayout(False)
        Me.tabDatabase.PerformLayout()
        Me.tabFileSystem.ResumeLayout(False)
        Me.tabLocation.ResumeLayout(False)
        Me.tabLocation.PerformLayout()
        Me.tabParameter.ResumeLayout(False)
        Me.tabTime.ResumeLayout(False)
        Me.tabOthers.ResumeLayout(False)
        Me.tabView.ResumeLayout(False)
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
End Namespace
