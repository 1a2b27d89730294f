Partial Class frmTimeChecking
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel0 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabDate As System.Windows.Forms.TabPage
    Friend WithEvents tabTime As System.Windows.Forms.TabPage
    Friend WithEvents lstTime As System.Windows.Forms.ListBox
    Friend WithEvents lstDate As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optDateAction1_FixedYearJulian As System.Windows.Forms.RadioButton
    Friend WithEvents optDateAction2_FreeJulian As System.Windows.Forms.RadioButton
    Friend WithEvents optTimeAction1 As System.Windows.Forms.RadioButton
    Friend WithEvents optTimeAction2 As System.Windows.Forms.RadioButton
    Friend WithEvents btnSetDate As System.Windows.Forms.Button
    Friend WithEvents btnSetTime As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents optTimeAction3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents optTimeAction4 As System.Windows.Forms.RadioButton
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cboYear As System.Windows.Forms.ComboBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateAndTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tabHelp As System.Windows.Forms.TabPage
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents optDateAction3_FreeMinutes As System.Windows.Forms.RadioButton
    Friend WithEvents optDateAction5_DoNothing As System.Windows.Forms.RadioButton
    Friend WithEvents optDateAction4_GeneralChecking As System.Windows.Forms.RadioButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmTimeChecking))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel0 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnClose = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.optDateAction1_FixedYearJulian = New System.Windows.Forms.RadioButton
        Me.optDateAction2_FreeJulian = New System.Windows.Forms.RadioButton
        Me.dtpDate = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpDateAndTime = New System.Windows.Forms.DateTimePicker
        Me.optDateAction3_FreeMinutes = New System.Windows.Forms.RadioButton
        Me.cboYear = New System.Windows.Forms.ComboBox
        Me.optDateAction5_DoNothing = New System.Windows.Forms.RadioButton
        Me.optDateAction4_GeneralChecking = New System.Windows.Forms.RadioButton
        Me.btnSetDate = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabDate = New System.Windows.Forms.TabPage
        Me.lstDate = New System.Windows.Forms.ListBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.tabTime = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dtpTime = New System.Windows.Forms.DateTimePicker
        Me.optTimeAction4 = New System.Windows.Forms.RadioButton
        Me.optTimeAction3 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.optTimeAction2 = New System.Windows.Forms.RadioButton
        Me.btnSetTime = New System.Windows.Forms.Button
        Me.optTimeAction1 = New System.Windows.Forms.RadioButton
        Me.lstTime = New System.Windows.Forms.ListBox
        Me.tabHelp = New System.Windows.Forms.TabPage
        Me.lblHelp = New System.Windows.Forms.Label
        Me.btnReset = New System.Windows.Forms.Button
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        CType(Me.StatusBarPanel0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabDate.SuspendLayout()
        Me.tabTime.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabHelp.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 272)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel0, Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(444, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 3
        '
        'StatusBarPanel0
        '
        Me.StatusBarPanel0.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel0.Width = 10
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 424
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Width = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Assigned Time column"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnClose
        '
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(368, 244)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 22)
        Me.btnClose.TabIndex = 8
        Me.btnClose.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(308, 244)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 22)
        Me.btnCancel.TabIndex = 9
        Me.btnCancel.Text = "Cancel"
        '
        'optDateAction1_FixedYearJulian
        '
        Me.optDateAction1_FixedYearJulian.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDateAction1_FixedYearJulian.Location = New System.Drawing.Point(12, 28)
        Me.optDateAction1_FixedYearJulian.Name = "optDateAction1_FixedYearJulian"
        Me.optDateAction1_FixedYearJulian.Size = New System.Drawing.Size(164, 20)
        Me.optDateAction1_FixedYearJulian.TabIndex = 10
        Me.optDateAction1_FixedYearJulian.Text = " It is Julian day of the year of"
        '
        'optDateAction2_FreeJulian
        '
        Me.optDateAction2_FreeJulian.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDateAction2_FreeJulian.Location = New System.Drawing.Point(12, 59)
        Me.optDateAction2_FreeJulian.Name = "optDateAction2_FreeJulian"
        Me.optDateAction2_FreeJulian.Size = New System.Drawing.Size(104, 20)
        Me.optDateAction2_FreeJulian.TabIndex = 11
        Me.optDateAction2_FreeJulian.Text = " It is days since "
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDate.Location = New System.Drawing.Point(120, 59)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(144, 20)
        Me.dtpDate.TabIndex = 12
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpDateAndTime)
        Me.GroupBox1.Controls.Add(Me.optDateAction3_FreeMinutes)
        Me.GroupBox1.Controls.Add(Me.cboYear)
        Me.GroupBox1.Controls.Add(Me.optDateAction5_DoNothing)
        Me.GroupBox1.Controls.Add(Me.optDateAction4_GeneralChecking)
        Me.GroupBox1.Controls.Add(Me.btnSetDate)
        Me.GroupBox1.Controls.Add(Me.optDateAction1_FixedYearJulian)
        Me.GroupBox1.Controls.Add(Me.optDateAction2_FreeJulian)
        Me.GroupBox1.Controls.Add(Me.dtpDate)
        Me.GroupBox1.Location = New System.Drawing.Point(136, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 188)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Pick up one possible fix"
        '
        'dtpDateAndTime
        '
        Me.dtpDateAndTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpDateAndTime.Location = New System.Drawing.Point(156, 90)
        Me.dtpDateAndTime.Name = "dtpDateAndTime"
        Me.dtpDateAndTime.Size = New System.Drawing.Size(108, 20)
        Me.dtpDateAndTime.TabIndex = 32
        '
        'optDateAction3_FreeMinutes
        '
        Me.optDateAction3_FreeMinutes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDateAction3_FreeMinutes.Location = New System.Drawing.Point(12, 90)
        Me.optDateAction3_FreeMinutes.Name = "optDateAction3_FreeMinutes"
        Me.optDateAction3_FreeMinutes.Size = New System.Drawing.Size(140, 20)
        Me.optDateAction3_FreeMinutes.TabIndex = 28
        Me.optDateAction3_FreeMinutes.Text = "  It is total minutes since"
        '
        'cboYear
        '
        Me.cboYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboYear.Location = New System.Drawing.Point(176, 26)
        Me.cboYear.Name = "cboYear"
        Me.cboYear.Size = New System.Drawing.Size(88, 21)
        Me.cboYear.TabIndex = 27
        '
        'optDateAction5_DoNothing
        '
        Me.optDateAction5_DoNothing.Checked = True
        Me.optDateAction5_DoNothing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDateAction5_DoNothing.Location = New System.Drawing.Point(12, 152)
        Me.optDateAction5_DoNothing.Name = "optDateAction5_DoNothing"
        Me.optDateAction5_DoNothing.Size = New System.Drawing.Size(108, 20)
        Me.optDateAction5_DoNothing.TabIndex = 26
        Me.optDateAction5_DoNothing.TabStop = True
        Me.optDateAction5_DoNothing.Text = "  No checking"
        '
        'optDateAction4_GeneralChecking
        '
        Me.optDateAction4_GeneralChecking.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optDateAction4_GeneralChecking.Location = New System.Drawing.Point(12, 121)
        Me.optDateAction4_GeneralChecking.Name = "optDateAction4_GeneralChecking"
        Me.optDateAction4_GeneralChecking.Size = New System.Drawing.Size(224, 20)
        Me.optDateAction4_GeneralChecking.TabIndex = 25
        Me.optDateAction4_GeneralChecking.Text = "  General checking by default"
        '
        'btnSetDate
        '
        Me.btnSetDate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetDate.Location = New System.Drawing.Point(220, 156)
        Me.btnSetDate.Name = "btnSetDate"
        Me.btnSetDate.Size = New System.Drawing.Size(44, 22)
        Me.btnSetDate.TabIndex = 13
        Me.btnSetDate.Text = "Set"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabDate)
        Me.TabControl1.Controls.Add(Me.tabTime)
        Me.TabControl1.Controls.Add(Me.tabHelp)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(432, 228)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 15
        '
        'tabDate
        '
        Me.tabDate.Controls.Add(Me.lstDate)
        Me.tabDate.Controls.Add(Me.Label3)
        Me.tabDate.Controls.Add(Me.GroupBox1)
        Me.tabDate.Location = New System.Drawing.Point(4, 22)
        Me.tabDate.Name = "tabDate"
        Me.tabDate.Size = New System.Drawing.Size(424, 202)
        Me.tabDate.TabIndex = 1
        Me.tabDate.Text = "Date"
        '
        'lstDate
        '
        Me.lstDate.Location = New System.Drawing.Point(8, 32)
        Me.lstDate.Name = "lstDate"
        Me.lstDate.Size = New System.Drawing.Size(120, 160)
        Me.lstDate.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Assigned Date Column"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabTime
        '
        Me.tabTime.Controls.Add(Me.GroupBox2)
        Me.tabTime.Controls.Add(Me.lstTime)
        Me.tabTime.Controls.Add(Me.Label1)
        Me.tabTime.Location = New System.Drawing.Point(4, 22)
        Me.tabTime.Name = "tabTime"
        Me.tabTime.Size = New System.Drawing.Size(424, 202)
        Me.tabTime.TabIndex = 2
        Me.tabTime.Text = "Time"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtpTime)
        Me.GroupBox2.Controls.Add(Me.optTimeAction4)
        Me.GroupBox2.Controls.Add(Me.optTimeAction3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.optTimeAction2)
        Me.GroupBox2.Controls.Add(Me.btnSetTime)
        Me.GroupBox2.Controls.Add(Me.optTimeAction1)
        Me.GroupBox2.Location = New System.Drawing.Point(136, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 188)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Pick up one possible fix"
        '
        'dtpTime
        '
        Me.dtpTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtpTime.Location = New System.Drawing.Point(156, 54)
        Me.dtpTime.Name = "dtpTime"
        Me.dtpTime.Size = New System.Drawing.Size(108, 20)
        Me.dtpTime.TabIndex = 26
        '
        'optTimeAction4
        '
        Me.optTimeAction4.Checked = True
        Me.optTimeAction4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTimeAction4.Location = New System.Drawing.Point(12, 136)
        Me.optTimeAction4.Name = "optTimeAction4"
        Me.optTimeAction4.Size = New System.Drawing.Size(108, 20)
        Me.optTimeAction4.TabIndex = 25
        Me.optTimeAction4.TabStop = True
        Me.optTimeAction4.Text = "  No checking"
        '
        'optTimeAction3
        '
        Me.optTimeAction3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTimeAction3.Location = New System.Drawing.Point(12, 108)
        Me.optTimeAction3.Name = "optTimeAction3"
        Me.optTimeAction3.Size = New System.Drawing.Size(172, 20)
        Me.optTimeAction3.TabIndex = 24
        Me.optTimeAction3.Text = "  General checking by default"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(32, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(168, 16)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "This field contains time info only."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'optTimeAction2
        '
        Me.optTimeAction2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTimeAction2.Location = New System.Drawing.Point(12, 54)
        Me.optTimeAction2.Name = "optTimeAction2"
        Me.optTimeAction2.Size = New System.Drawing.Size(140, 20)
        Me.optTimeAction2.TabIndex = 13
        Me.optTimeAction2.Text = "  It is total minutes since"
        '
        'btnSetTime
        '
        Me.btnSetTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSetTime.Location = New System.Drawing.Point(220, 156)
        Me.btnSetTime.Name = "btnSetTime"
        Me.btnSetTime.Size = New System.Drawing.Size(44, 22)
        Me.btnSetTime.TabIndex = 12
        Me.btnSetTime.Text = "Set"
        '
        'optTimeAction1
        '
        Me.optTimeAction1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTimeAction1.Location = New System.Drawing.Point(12, 28)
        Me.optTimeAction1.Name = "optTimeAction1"
        Me.optTimeAction1.Size = New System.Drawing.Size(256, 20)
        Me.optTimeAction1.TabIndex = 10
        Me.optTimeAction1.Text = "  It is in 24 hour format but missing "":"" (hh:mm)"
        '
        'lstTime
        '
        Me.lstTime.Location = New System.Drawing.Point(8, 32)
        Me.lstTime.Name = "lstTime"
        Me.lstTime.Size = New System.Drawing.Size(120, 160)
        Me.lstTime.TabIndex = 0
        '
        'tabHelp
        '
        Me.tabHelp.Controls.Add(Me.lblHelp)
        Me.tabHelp.Location = New System.Drawing.Point(4, 22)
        Me.tabHelp.Name = "tabHelp"
        Me.tabHelp.Size = New System.Drawing.Size(424, 202)
        Me.tabHelp.TabIndex = 3
        Me.tabHelp.Text = "Tips"
        '
        'lblHelp
        '
        Me.lblHelp.Location = New System.Drawing.Point(12, 12)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(404, 180)
        Me.lblHelp.TabIndex = 0
        Me.lblHelp.Text = "Tips: "
        '
        'btnReset
        '
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReset.Location = New System.Drawing.Point(8, 244)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(104, 22)
        Me.btnReset.TabIndex = 16
        Me.btnReset.Text = "Reset / Clean all"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(140, 243)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(24, 24)
        Me.btnSave.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.btnSave, "Save the template.")
        '
        'btnOpen
        '
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(116, 243)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.btnOpen, "Open a template.")
        '
        'frmTimeChecking
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(444, 294)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnOpen)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimeChecking"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Setup formtting check options for Date/Time columns"
        CType(Me.StatusBarPanel0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabDate.ResumeLayout(False)
        Me.tabTime.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tabHelp.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
