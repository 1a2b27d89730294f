Partial Class frmSystemSetup_TDFL
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnTempFolder As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btnDump As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents chkSaveCopies As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblTempFolder As System.Windows.Forms.Label
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel0 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnSetDBPath As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDBPath As System.Windows.Forms.Label
    Friend WithEvents chkSaveCopyOfOriginal As System.Windows.Forms.CheckBox
    Friend WithEvents btnSetLog As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblLog As System.Windows.Forms.Label
    Friend WithEvents chkNewDataOnly As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtSiteNamePosition As System.Windows.Forms.TextBox
    Friend WithEvents txtSiteNamePattern As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFirstDataRowPattern As System.Windows.Forms.TextBox
    Friend WithEvents txtFirstDataRowPosition As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtGWEInput As System.Windows.Forms.TextBox
    Friend WithEvents txtFRInput As System.Windows.Forms.TextBox
    Friend WithEvents btnDeleteDups As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents btnResample As System.Windows.Forms.Button
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtFASInput As System.Windows.Forms.TextBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents lblBp As System.Windows.Forms.Label
    Friend WithEvents txtBPInput As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents cboPositionSite As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtColumnIndexValue As System.Windows.Forms.TextBox
    Friend WithEvents txtColumnIndexTime As System.Windows.Forms.TextBox
    Friend WithEvents txtColumnIndexDate As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtMaxRows As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtPreResampling As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents lnkLoadLocs As System.Windows.Forms.LinkLabel
    Friend WithEvents Label17 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystemSetup_TDFL))
        Me.btnTempFolder = New System.Windows.Forms.Button
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.btnDump = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.btnSetDBPath = New System.Windows.Forms.Button
        Me.btnSetLog = New System.Windows.Forms.Button
        Me.txtPreResampling = New System.Windows.Forms.TextBox
        Me.lnkLoadLocs = New System.Windows.Forms.LinkLabel
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.chkSaveCopies = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTempFolder = New System.Windows.Forms.Label
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel0 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblDBPath = New System.Windows.Forms.Label
        Me.chkSaveCopyOfOriginal = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblLog = New System.Windows.Forms.Label
        Me.chkNewDataOnly = New System.Windows.Forms.CheckBox
        Me.txtBPInput = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtFASInput = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtFRInput = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtGWEInput = New System.Windows.Forms.TextBox
        Me.cboPositionSite = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtFirstDataRowPattern = New System.Windows.Forms.TextBox
        Me.txtFirstDataRowPosition = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtSiteNamePattern = New System.Windows.Forms.TextBox
        Me.txtSiteNamePosition = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.cboLocation = New System.Windows.Forms.ComboBox
        Me.btnResample = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.btnDeleteDups = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtMaxRows = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtColumnIndexValue = New System.Windows.Forms.TextBox
        Me.txtColumnIndexTime = New System.Windows.Forms.TextBox
        Me.txtColumnIndexDate = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.lblBp = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        CType(Me.StatusBarPanel0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnTempFolder
        '
        Me.btnTempFolder.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTempFolder.Location = New System.Drawing.Point(524, 12)
        Me.btnTempFolder.Name = "btnTempFolder"
        Me.btnTempFolder.Size = New System.Drawing.Size(28, 22)
        Me.btnTempFolder.TabIndex = 5
        Me.btnTempFolder.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnTempFolder, "Click here to reset the directory you want to save the all the temp files.")
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(528, 320)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(60, 22)
        Me.btnOK.TabIndex = 6
        Me.btnOK.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(460, 320)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "Cancel"
        '
        'btnDump
        '
        Me.btnDump.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDump.Location = New System.Drawing.Point(8, 320)
        Me.btnDump.Name = "btnDump"
        Me.btnDump.Size = New System.Drawing.Size(104, 22)
        Me.btnDump.TabIndex = 11
        Me.btnDump.Text = "Empty temp bin"
        Me.ToolTip1.SetToolTip(Me.btnDump, "Click here to delete all the files saved in the Sensor Data Fast Lane system tem" & _
                "porary folder.")
        '
        'btnUpdate
        '
        Me.btnUpdate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnUpdate.Location = New System.Drawing.Point(120, 320)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(104, 22)
        Me.btnUpdate.TabIndex = 13
        Me.btnUpdate.Text = "System Updates"
        Me.ToolTip1.SetToolTip(Me.btnUpdate, "Click here to get updates online.")
        '
        'btnSetDBPath
        '
        Me.btnSetDBPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetDBPath.Location = New System.Drawing.Point(524, 84)
        Me.btnSetDBPath.Name = "btnSetDBPath"
        Me.btnSetDBPath.Size = New System.Drawing.Size(28, 22)
        Me.btnSetDBPath.TabIndex = 89
        Me.btnSetDBPath.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetDBPath, "Click here to reset the default GEMS/Epiphiny Database.")
        '
        'btnSetLog
        '
        Me.btnSetLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetLog.Location = New System.Drawing.Point(524, 48)
        Me.btnSetLog.Name = "btnSetLog"
        Me.btnSetLog.Size = New System.Drawing.Size(28, 22)
        Me.btnSetLog.TabIndex = 91
        Me.btnSetLog.Text = "..."
        Me.ToolTip1.SetToolTip(Me.btnSetLog, "Click here to reset the directory you want to save the log file as a backup. ")
        '
        'txtPreResampling
        '
        Me.txtPreResampling.Location = New System.Drawing.Point(400, 132)
        Me.txtPreResampling.MaxLength = 5
        Me.txtPreResampling.Name = "txtPreResampling"
        Me.txtPreResampling.Size = New System.Drawing.Size(36, 20)
        Me.txtPreResampling.TabIndex = 27
        Me.txtPreResampling.Text = "1"
        Me.ToolTip1.SetToolTip(Me.txtPreResampling, "The default value 1 means no pre-resampling, while value 5 means to import every " & _
                "5th record.")
        '
        'lnkLoadLocs
        '
        Me.lnkLoadLocs.AutoSize = True
        Me.lnkLoadLocs.Location = New System.Drawing.Point(130, 151)
        Me.lnkLoadLocs.Name = "lnkLoadLocs"
        Me.lnkLoadLocs.Size = New System.Drawing.Size(207, 13)
        Me.lnkLoadLocs.TabIndex = 100
        Me.lnkLoadLocs.TabStop = True
        Me.lnkLoadLocs.Text = "Resample GWE data on Sample Location "
        Me.ToolTip1.SetToolTip(Me.lnkLoadLocs, "Click here to load up Sample Locations")
        '
        'chkSaveCopies
        '
        Me.chkSaveCopies.Location = New System.Drawing.Point(24, 184)
        Me.chkSaveCopies.Name = "chkSaveCopies"
        Me.chkSaveCopies.Size = New System.Drawing.Size(252, 20)
        Me.chkSaveCopies.TabIndex = 14
        Me.chkSaveCopies.Text = " Save a copy of each file imported individually "
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 22)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Temp Folder"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTempFolder
        '
        Me.lblTempFolder.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTempFolder.Location = New System.Drawing.Point(118, 12)
        Me.lblTempFolder.Name = "lblTempFolder"
        Me.lblTempFolder.Size = New System.Drawing.Size(394, 22)
        Me.lblTempFolder.TabIndex = 17
        Me.lblTempFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 352)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel0, Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(594, 20)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 29
        '
        'StatusBarPanel0
        '
        Me.StatusBarPanel0.Name = "StatusBarPanel0"
        Me.StatusBarPanel0.Width = 10
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.MinWidth = 20
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
        Me.StatusBarPanel1.Width = 574
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Name = "StatusBarPanel2"
        Me.StatusBarPanel2.Width = 10
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(384, 326)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(12, 16)
        Me.ProgressBar1.TabIndex = 86
        Me.ProgressBar1.Visible = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 22)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "Default DB Path"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDBPath
        '
        Me.lblDBPath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDBPath.Location = New System.Drawing.Point(118, 84)
        Me.lblDBPath.Name = "lblDBPath"
        Me.lblDBPath.Size = New System.Drawing.Size(394, 22)
        Me.lblDBPath.TabIndex = 88
        Me.lblDBPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSaveCopyOfOriginal
        '
        Me.chkSaveCopyOfOriginal.Location = New System.Drawing.Point(24, 212)
        Me.chkSaveCopyOfOriginal.Name = "chkSaveCopyOfOriginal"
        Me.chkSaveCopyOfOriginal.Size = New System.Drawing.Size(200, 20)
        Me.chkSaveCopyOfOriginal.TabIndex = 90
        Me.chkSaveCopyOfOriginal.Text = " Save a copy of original Database"
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(10, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 22)
        Me.Label5.TabIndex = 92
        Me.Label5.Text = "Log File Folder"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLog
        '
        Me.lblLog.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLog.Location = New System.Drawing.Point(118, 48)
        Me.lblLog.Name = "lblLog"
        Me.lblLog.Size = New System.Drawing.Size(394, 22)
        Me.lblLog.TabIndex = 93
        Me.lblLog.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkNewDataOnly
        '
        Me.chkNewDataOnly.Location = New System.Drawing.Point(24, 240)
        Me.chkNewDataOnly.Name = "chkNewDataOnly"
        Me.chkNewDataOnly.Size = New System.Drawing.Size(155, 20)
        Me.chkNewDataOnly.TabIndex = 94
        Me.chkNewDataOnly.Text = " Import new data only"
        '
        'txtBPInput
        '
        Me.txtBPInput.Location = New System.Drawing.Point(27, 120)
        Me.txtBPInput.Name = "txtBPInput"
        Me.txtBPInput.Size = New System.Drawing.Size(124, 20)
        Me.txtBPInput.TabIndex = 15
        Me.txtBPInput.Text = "Barometric Pressure"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(161, 124)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(223, 13)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Default name for ""Barometric Pressure"" in Hg "
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFASInput
        '
        Me.txtFASInput.Location = New System.Drawing.Point(27, 27)
        Me.txtFASInput.Name = "txtFASInput"
        Me.txtFASInput.Size = New System.Drawing.Size(124, 20)
        Me.txtFASInput.TabIndex = 13
        Me.txtFASInput.Text = "Feet Above Sensor"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(161, 31)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(192, 13)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "Default name for ""Feet Above Sensor"" "
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFRInput
        '
        Me.txtFRInput.Location = New System.Drawing.Point(27, 89)
        Me.txtFRInput.Name = "txtFRInput"
        Me.txtFRInput.Size = New System.Drawing.Size(124, 20)
        Me.txtFRInput.TabIndex = 11
        Me.txtFRInput.Text = "Flow Rate"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(161, 93)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(149, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Default name for ""Flow Rate"" "
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(161, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(206, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Default name for ""Groundwater Elevation"""
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtGWEInput
        '
        Me.txtGWEInput.Location = New System.Drawing.Point(27, 58)
        Me.txtGWEInput.Name = "txtGWEInput"
        Me.txtGWEInput.Size = New System.Drawing.Size(124, 20)
        Me.txtGWEInput.TabIndex = 10
        Me.txtGWEInput.Text = "Groundwater Elevation"
        '
        'cboPositionSite
        '
        Me.cboPositionSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPositionSite.FormattingEnabled = True
        Me.cboPositionSite.Items.AddRange(New Object() {"Next Right", "Next Down"})
        Me.cboPositionSite.Location = New System.Drawing.Point(287, 81)
        Me.cboPositionSite.Name = "cboPositionSite"
        Me.cboPositionSite.Size = New System.Drawing.Size(104, 21)
        Me.cboPositionSite.TabIndex = 13
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(397, 82)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(97, 13)
        Me.Label19.TabIndex = 12
        Me.Label19.Text = "(Position/Direction)"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(397, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 20)
        Me.Label9.TabIndex = 9
        Me.Label9.Text = "(text pattern)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(397, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 20)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "(text pattern)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(207, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 20)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "No. "
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFirstDataRowPattern
        '
        Me.txtFirstDataRowPattern.Location = New System.Drawing.Point(287, 21)
        Me.txtFirstDataRowPattern.Name = "txtFirstDataRowPattern"
        Me.txtFirstDataRowPattern.Size = New System.Drawing.Size(104, 20)
        Me.txtFirstDataRowPattern.TabIndex = 6
        Me.txtFirstDataRowPattern.Text = "Date and Time"
        '
        'txtFirstDataRowPosition
        '
        Me.txtFirstDataRowPosition.Location = New System.Drawing.Point(243, 21)
        Me.txtFirstDataRowPosition.Name = "txtFirstDataRowPosition"
        Me.txtFirstDataRowPosition.Size = New System.Drawing.Size(36, 20)
        Me.txtFirstDataRowPosition.TabIndex = 5
        Me.txtFirstDataRowPosition.Text = "2"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(207, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 20)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "No. "
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSiteNamePattern
        '
        Me.txtSiteNamePattern.Location = New System.Drawing.Point(287, 51)
        Me.txtSiteNamePattern.Name = "txtSiteNamePattern"
        Me.txtSiteNamePattern.Size = New System.Drawing.Size(104, 20)
        Me.txtSiteNamePattern.TabIndex = 3
        Me.txtSiteNamePattern.Text = "Site"
        '
        'txtSiteNamePosition
        '
        Me.txtSiteNamePosition.Location = New System.Drawing.Point(243, 51)
        Me.txtSiteNamePosition.Name = "txtSiteNamePosition"
        Me.txtSiteNamePosition.Size = New System.Drawing.Size(36, 20)
        Me.txtSiteNamePosition.TabIndex = 2
        Me.txtSiteNamePosition.Text = "1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(27, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Text pattern for Sample Location "
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(159, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Text pattern for data header row"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.HotTrack = True
        Me.TabControl1.ItemSize = New System.Drawing.Size(125, 18)
        Me.TabControl1.Location = New System.Drawing.Point(7, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(580, 309)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 98
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage1.Controls.Add(Me.lnkLoadLocs)
        Me.TabPage1.Controls.Add(Me.cboLocation)
        Me.TabPage1.Controls.Add(Me.btnResample)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.btnDeleteDups)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.lblDBPath)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.btnSetDBPath)
        Me.TabPage1.Controls.Add(Me.btnTempFolder)
        Me.TabPage1.Controls.Add(Me.btnSetLog)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lblTempFolder)
        Me.TabPage1.Controls.Add(Me.lblLog)
        Me.TabPage1.Controls.Add(Me.chkSaveCopyOfOriginal)
        Me.TabPage1.Controls.Add(Me.chkNewDataOnly)
        Me.TabPage1.Controls.Add(Me.chkSaveCopies)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(572, 283)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "System Configurations"
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Location = New System.Drawing.Point(343, 147)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(120, 21)
        Me.cboLocation.TabIndex = 99
        '
        'btnResample
        '
        Me.btnResample.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResample.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnResample.Location = New System.Drawing.Point(484, 146)
        Me.btnResample.Name = "btnResample"
        Me.btnResample.Size = New System.Drawing.Size(44, 22)
        Me.btnResample.TabIndex = 97
        Me.btnResample.Text = "Run"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(116, 117)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(348, 20)
        Me.Label12.TabIndex = 96
        Me.Label12.Text = "Delete duplicated Groundwater Elevation records in GEMS dataset"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnDeleteDups
        '
        Me.btnDeleteDups.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteDups.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnDeleteDups.Location = New System.Drawing.Point(484, 116)
        Me.btnDeleteDups.Name = "btnDeleteDups"
        Me.btnDeleteDups.Size = New System.Drawing.Size(44, 22)
        Me.btnDeleteDups.TabIndex = 95
        Me.btnDeleteDups.Text = "Run"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage2.Controls.Add(Me.txtPreResampling)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtMaxRows)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.txtColumnIndexValue)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.txtColumnIndexTime)
        Me.TabPage2.Controls.Add(Me.txtSiteNamePattern)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.txtColumnIndexDate)
        Me.TabPage2.Controls.Add(Me.cboPositionSite)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.txtSiteNamePosition)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.txtFirstDataRowPosition)
        Me.TabPage2.Controls.Add(Me.txtFirstDataRowPattern)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(572, 283)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Header Text Patterns"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(315, 135)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(76, 13)
        Me.Label24.TabIndex = 26
        Me.Label24.Text = "Pre-resampling"
        '
        'txtMaxRows
        '
        Me.txtMaxRows.Location = New System.Drawing.Point(209, 132)
        Me.txtMaxRows.MaxLength = 5
        Me.txtMaxRows.Name = "txtMaxRows"
        Me.txtMaxRows.Size = New System.Drawing.Size(36, 20)
        Me.txtMaxRows.TabIndex = 25
        Me.txtMaxRows.Text = "300"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(59, 135)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(132, 13)
        Me.Label23.TabIndex = 24
        Me.Label23.Text = "Max Possible Header rows"
        '
        'txtColumnIndexValue
        '
        Me.txtColumnIndexValue.Location = New System.Drawing.Point(209, 230)
        Me.txtColumnIndexValue.Name = "txtColumnIndexValue"
        Me.txtColumnIndexValue.Size = New System.Drawing.Size(36, 20)
        Me.txtColumnIndexValue.TabIndex = 23
        Me.txtColumnIndexValue.Text = "2"
        '
        'txtColumnIndexTime
        '
        Me.txtColumnIndexTime.Location = New System.Drawing.Point(209, 198)
        Me.txtColumnIndexTime.Name = "txtColumnIndexTime"
        Me.txtColumnIndexTime.Size = New System.Drawing.Size(36, 20)
        Me.txtColumnIndexTime.TabIndex = 22
        Me.txtColumnIndexTime.Text = "1"
        '
        'txtColumnIndexDate
        '
        Me.txtColumnIndexDate.Location = New System.Drawing.Point(209, 166)
        Me.txtColumnIndexDate.Name = "txtColumnIndexDate"
        Me.txtColumnIndexDate.Size = New System.Drawing.Size(36, 20)
        Me.txtColumnIndexDate.TabIndex = 21
        Me.txtColumnIndexDate.Text = "1"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(83, 233)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(112, 13)
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "Value Column Position"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(83, 201)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(108, 13)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "Time Column Position"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(83, 169)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(108, 13)
        Me.Label16.TabIndex = 18
        Me.Label16.Text = "Date Column Position"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage3.Controls.Add(Me.Label15)
        Me.TabPage3.Controls.Add(Me.lblBp)
        Me.TabPage3.Controls.Add(Me.txtBPInput)
        Me.TabPage3.Controls.Add(Me.TextBox1)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label10)
        Me.TabPage3.Controls.Add(Me.txtFASInput)
        Me.TabPage3.Controls.Add(Me.txtGWEInput)
        Me.TabPage3.Controls.Add(Me.txtFRInput)
        Me.TabPage3.Controls.Add(Me.Label14)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(572, 283)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Parameter Name"
        '
        'lblBp
        '
        Me.lblBp.Location = New System.Drawing.Point(161, 151)
        Me.lblBp.Name = "lblBp"
        Me.lblBp.Size = New System.Drawing.Size(176, 20)
        Me.lblBp.TabIndex = 1
        Me.lblBp.Text = "Calibration factor of BP data"
        Me.lblBp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(100, 151)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(52, 20)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.Text = "-0.779"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.Control
        Me.TabPage4.Controls.Add(Me.Label22)
        Me.TabPage4.Controls.Add(Me.Label21)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(572, 283)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Restrictions"
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Red
        Me.Label22.Location = New System.Drawing.Point(22, 119)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(525, 27)
        Me.Label22.TabIndex = 19
        Me.Label22.Text = "3. Please make sure you have checked the column position which is 1 based."
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.ForeColor = System.Drawing.Color.Red
        Me.Label21.Location = New System.Drawing.Point(22, 77)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(525, 27)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "2. Please make sure your data starts as the next row of the text pattern you set" & _
            " up."
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(22, 27)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(525, 27)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "1. Please remove any unnecessary worksheets in your excel file before running thi" & _
            "s program. "
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(271, 319)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 96
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(247, 319)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 95
        '
        'frmSystemSetup_TDFL
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(594, 372)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnUpdate)
        Me.Controls.Add(Me.btnDump)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(600, 400)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(600, 400)
        Me.Name = "frmSystemSetup_TDFL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " System setup"
        CType(Me.StatusBarPanel0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
