Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProjectNewStep2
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjectNewStep2))
        Me.btnBack = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.grpAction = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabGeneral = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblSummary = New System.Windows.Forms.Label()
        Me.rtfBasicFacts = New System.Windows.Forms.RichTextBox()
        Me.tabAdv = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.tabDataset = New System.Windows.Forms.TabPage()
        Me.btnSelectDB = New System.Windows.Forms.Button()
        Me.lblSelectDB = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDataset = New System.Windows.Forms.Label()
        Me.btnLoadDB = New System.Windows.Forms.Button()
        Me.tabParameter = New System.Windows.Forms.TabPage()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblParameter = New System.Windows.Forms.Label()
        Me.btnLoadParameter = New System.Windows.Forms.Button()
        Me.tabLocations = New System.Windows.Forms.TabPage()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.btnLoadLocation = New System.Windows.Forms.Button()
        Me.tabSampleDates = New System.Windows.Forms.TabPage()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.btnLoadDate = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tabLimits = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblLimits = New System.Windows.Forms.Label()
        Me.btnLoadLimits = New System.Windows.Forms.Button()
        Me.tabPreferences = New System.Windows.Forms.TabPage()
        Me.lblUIModule = New System.Windows.Forms.Label()
        Me.btnLoadUIModule = New System.Windows.Forms.Button()
        Me.lblUIReport = New System.Windows.Forms.Label()
        Me.btnLoadUIReport = New System.Windows.Forms.Button()
        Me.lblUIChart = New System.Windows.Forms.Label()
        Me.btnLoadUIChart = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblUIQuery = New System.Windows.Forms.Label()
        Me.btnLoadUIQuery = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAction.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabGeneral.SuspendLayout()
        Me.tabAdv.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tabDataset.SuspendLayout()
        Me.tabParameter.SuspendLayout()
        Me.tabLocations.SuspendLayout()
        Me.tabSampleDates.SuspendLayout()
        Me.tabLimits.SuspendLayout()
        Me.tabPreferences.SuspendLayout()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnBack
        '
        Me.btnBack.Location = New System.Drawing.Point(252, 248)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(64, 22)
        Me.btnBack.TabIndex = 19
        Me.btnBack.Text = "< Back"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(424, 248)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 22)
        Me.btnCancel.TabIndex = 18
        Me.btnCancel.Text = "Cancel"
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(316, 248)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(64, 22)
        Me.btnNext.TabIndex = 15
        Me.btnNext.Text = "Finish"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(84, 240)
        Me.PictureBox2.TabIndex = 17
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(-4, 240)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(500, 2)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox3.TabIndex = 16
        Me.PictureBox3.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 536)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(332, 2)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 14
        Me.PictureBox1.TabStop = False
        '
        'grpAction
        '
        Me.grpAction.BackColor = System.Drawing.SystemColors.Control
        Me.grpAction.Controls.Add(Me.TabControl1)
        Me.grpAction.Location = New System.Drawing.Point(84, -6)
        Me.grpAction.Name = "grpAction"
        Me.grpAction.Size = New System.Drawing.Size(412, 248)
        Me.grpAction.TabIndex = 20
        Me.grpAction.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabGeneral)
        Me.TabControl1.Controls.Add(Me.tabAdv)
        Me.TabControl1.Location = New System.Drawing.Point(8, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(400, 232)
        Me.TabControl1.TabIndex = 4
        '
        'tabGeneral
        '
        Me.tabGeneral.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabGeneral.Controls.Add(Me.Label2)
        Me.tabGeneral.Controls.Add(Me.lblSummary)
        Me.tabGeneral.Controls.Add(Me.rtfBasicFacts)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(392, 206)
        Me.tabGeneral.TabIndex = 0
        Me.tabGeneral.Text = "Summary"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(7, 124)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(376, 72)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'lblSummary
        '
        Me.lblSummary.Location = New System.Drawing.Point(11, 12)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(369, 20)
        Me.lblSummary.TabIndex = 13
        Me.lblSummary.Text = "Summary:"
        '
        'rtfBasicFacts
        '
        Me.rtfBasicFacts.BackColor = System.Drawing.SystemColors.Control
        Me.rtfBasicFacts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtfBasicFacts.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfBasicFacts.Location = New System.Drawing.Point(11, 40)
        Me.rtfBasicFacts.Name = "rtfBasicFacts"
        Me.rtfBasicFacts.ReadOnly = True
        Me.rtfBasicFacts.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Horizontal
        Me.rtfBasicFacts.Size = New System.Drawing.Size(368, 64)
        Me.rtfBasicFacts.TabIndex = 12
        Me.rtfBasicFacts.Text = ""
        '
        'tabAdv
        '
        Me.tabAdv.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabAdv.Controls.Add(Me.TabControl2)
        Me.tabAdv.Location = New System.Drawing.Point(4, 22)
        Me.tabAdv.Name = "tabAdv"
        Me.tabAdv.Size = New System.Drawing.Size(392, 206)
        Me.tabAdv.TabIndex = 1
        Me.tabAdv.Text = "Options"
        '
        'TabControl2
        '
        Me.TabControl2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl2.Controls.Add(Me.tabDataset)
        Me.TabControl2.Controls.Add(Me.tabParameter)
        Me.TabControl2.Controls.Add(Me.tabLocations)
        Me.TabControl2.Controls.Add(Me.tabSampleDates)
        Me.TabControl2.Controls.Add(Me.tabLimits)
        Me.TabControl2.Controls.Add(Me.tabPreferences)
        Me.TabControl2.Location = New System.Drawing.Point(0, 4)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(388, 196)
        Me.TabControl2.TabIndex = 19
        '
        'tabDataset
        '
        Me.tabDataset.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabDataset.Controls.Add(Me.btnSelectDB)
        Me.tabDataset.Controls.Add(Me.lblSelectDB)
        Me.tabDataset.Controls.Add(Me.Label3)
        Me.tabDataset.Controls.Add(Me.lblDataset)
        Me.tabDataset.Controls.Add(Me.btnLoadDB)
        Me.tabDataset.Location = New System.Drawing.Point(4, 4)
        Me.tabDataset.Name = "tabDataset"
        Me.tabDataset.Size = New System.Drawing.Size(380, 170)
        Me.tabDataset.TabIndex = 0
        Me.tabDataset.Text = "Dataset"
        '
        'btnSelectDB
        '
        Me.btnSelectDB.Location = New System.Drawing.Point(340, 132)
        Me.btnSelectDB.Name = "btnSelectDB"
        Me.btnSelectDB.Size = New System.Drawing.Size(24, 20)
        Me.btnSelectDB.TabIndex = 37
        Me.btnSelectDB.Text = "..."
        '
        'lblSelectDB
        '
        Me.lblSelectDB.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelectDB.Location = New System.Drawing.Point(12, 104)
        Me.lblSelectDB.Name = "lblSelectDB"
        Me.lblSelectDB.Size = New System.Drawing.Size(304, 48)
        Me.lblSelectDB.TabIndex = 36
        Me.lblSelectDB.Text = "Current Working on Database"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(360, 32)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "The dataset you are using now is shown below - you can click the ""..."" button to change it."
        '
        'lblDataset
        '
        Me.lblDataset.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDataset.Location = New System.Drawing.Point(12, 56)
        Me.lblDataset.Name = "lblDataset"
        Me.lblDataset.Size = New System.Drawing.Size(304, 36)
        Me.lblDataset.TabIndex = 34
        Me.lblDataset.Text = "Dataset"
        '
        'btnLoadDB
        '
        Me.btnLoadDB.Location = New System.Drawing.Point(340, 84)
        Me.btnLoadDB.Name = "btnLoadDB"
        Me.btnLoadDB.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadDB.TabIndex = 33
        Me.btnLoadDB.Text = "..."
        '
        'tabParameter
        '
        Me.tabParameter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabParameter.Controls.Add(Me.Label4)
        Me.tabParameter.Controls.Add(Me.lblParameter)
        Me.tabParameter.Controls.Add(Me.btnLoadParameter)
        Me.tabParameter.Location = New System.Drawing.Point(4, 4)
        Me.tabParameter.Name = "tabParameter"
        Me.tabParameter.Size = New System.Drawing.Size(380, 170)
        Me.tabParameter.TabIndex = 1
        Me.tabParameter.Text = "Parameters"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(360, 32)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "The setup for the parameters you are using now is shown below - you can click the ""..."" button to change it."
        '
        'lblParameter
        '
        Me.lblParameter.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblParameter.Location = New System.Drawing.Point(12, 51)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.Size = New System.Drawing.Size(304, 57)
        Me.lblParameter.TabIndex = 38
        Me.lblParameter.Text = "Parameters"
        '
        'btnLoadParameter
        '
        Me.btnLoadParameter.Location = New System.Drawing.Point(340, 47)
        Me.btnLoadParameter.Name = "btnLoadParameter"
        Me.btnLoadParameter.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadParameter.TabIndex = 37
        Me.btnLoadParameter.Text = "..."
        '
        'tabLocations
        '
        Me.tabLocations.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabLocations.Controls.Add(Me.Label9)
        Me.tabLocations.Controls.Add(Me.lblLocation)
        Me.tabLocations.Controls.Add(Me.btnLoadLocation)
        Me.tabLocations.Location = New System.Drawing.Point(4, 4)
        Me.tabLocations.Name = "tabLocations"
        Me.tabLocations.Size = New System.Drawing.Size(380, 170)
        Me.tabLocations.TabIndex = 2
        Me.tabLocations.Text = "Locations"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(8, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(360, 32)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "The setup for the locations you are using now is shown below - you can click the ""..."" button to change it."
        '
        'lblLocation
        '
        Me.lblLocation.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLocation.Location = New System.Drawing.Point(12, 51)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(304, 45)
        Me.lblLocation.TabIndex = 42
        Me.lblLocation.Text = "Locations"
        '
        'btnLoadLocation
        '
        Me.btnLoadLocation.Location = New System.Drawing.Point(340, 47)
        Me.btnLoadLocation.Name = "btnLoadLocation"
        Me.btnLoadLocation.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadLocation.TabIndex = 41
        Me.btnLoadLocation.Text = "..."
        '
        'tabSampleDates
        '
        Me.tabSampleDates.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabSampleDates.Controls.Add(Me.lblDate)
        Me.tabSampleDates.Controls.Add(Me.btnLoadDate)
        Me.tabSampleDates.Controls.Add(Me.Label10)
        Me.tabSampleDates.Location = New System.Drawing.Point(4, 4)
        Me.tabSampleDates.Name = "tabSampleDates"
        Me.tabSampleDates.Size = New System.Drawing.Size(380, 170)
        Me.tabSampleDates.TabIndex = 3
        Me.tabSampleDates.Text = "SampleDates"
        '
        'lblDate
        '
        Me.lblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDate.Location = New System.Drawing.Point(14, 63)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(304, 45)
        Me.lblDate.TabIndex = 44
        Me.lblDate.Text = "Locations"
        '
        'btnLoadDate
        '
        Me.btnLoadDate.Location = New System.Drawing.Point(342, 64)
        Me.btnLoadDate.Name = "btnLoadDate"
        Me.btnLoadDate.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadDate.TabIndex = 43
        Me.btnLoadDate.Text = "..."
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(8, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(360, 32)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "The setup for the SampleDates you are using now is shown below - you can click the ""..."" button to change it."
        '
        'tabLimits
        '
        Me.tabLimits.Controls.Add(Me.Label1)
        Me.tabLimits.Controls.Add(Me.lblLimits)
        Me.tabLimits.Controls.Add(Me.btnLoadLimits)
        Me.tabLimits.Location = New System.Drawing.Point(4, 4)
        Me.tabLimits.Name = "tabLimits"
        Me.tabLimits.Size = New System.Drawing.Size(380, 170)
        Me.tabLimits.TabIndex = 5
        Me.tabLimits.Text = "Limits"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(360, 32)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "The setup for the Limits you are using now is shown below - you can click the ""..."" button to change it."
        '
        'lblLimits
        '
        Me.lblLimits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLimits.Location = New System.Drawing.Point(12, 51)
        Me.lblLimits.Name = "lblLimits"
        Me.lblLimits.Size = New System.Drawing.Size(304, 65)
        Me.lblLimits.TabIndex = 45
        Me.lblLimits.Text = "Limits"
        '
        'btnLoadLimits
        '
        Me.btnLoadLimits.Location = New System.Drawing.Point(336, 60)
        Me.btnLoadLimits.Name = "btnLoadLimits"
        Me.btnLoadLimits.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadLimits.TabIndex = 44
        Me.btnLoadLimits.Text = "..."
        '
        'tabPreferences
        '
        Me.tabPreferences.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabPreferences.Controls.Add(Me.lblUIModule)
        Me.tabPreferences.Controls.Add(Me.btnLoadUIModule)
        Me.tabPreferences.Controls.Add(Me.lblUIReport)
        Me.tabPreferences.Controls.Add(Me.btnLoadUIReport)
        Me.tabPreferences.Controls.Add(Me.lblUIChart)
        Me.tabPreferences.Controls.Add(Me.btnLoadUIChart)
        Me.tabPreferences.Controls.Add(Me.Label11)
        Me.tabPreferences.Controls.Add(Me.lblUIQuery)
        Me.tabPreferences.Controls.Add(Me.btnLoadUIQuery)
        Me.tabPreferences.Location = New System.Drawing.Point(4, 4)
        Me.tabPreferences.Name = "tabPreferences"
        Me.tabPreferences.Size = New System.Drawing.Size(380, 170)
        Me.tabPreferences.TabIndex = 4
        Me.tabPreferences.Text = "Preferences"
        '
        'lblUIModule
        '
        Me.lblUIModule.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUIModule.Location = New System.Drawing.Point(8, 128)
        Me.lblUIModule.Name = "lblUIModule"
        Me.lblUIModule.Size = New System.Drawing.Size(304, 16)
        Me.lblUIModule.TabIndex = 47
        Me.lblUIModule.Text = "Module Preferences"
        '
        'btnLoadUIModule
        '
        Me.btnLoadUIModule.Location = New System.Drawing.Point(344, 124)
        Me.btnLoadUIModule.Name = "btnLoadUIModule"
        Me.btnLoadUIModule.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadUIModule.TabIndex = 46
        Me.btnLoadUIModule.Text = "..."
        '
        'lblUIReport
        '
        Me.lblUIReport.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUIReport.Location = New System.Drawing.Point(8, 100)
        Me.lblUIReport.Name = "lblUIReport"
        Me.lblUIReport.Size = New System.Drawing.Size(304, 16)
        Me.lblUIReport.TabIndex = 45
        Me.lblUIReport.Text = "Report Preferences"
        '
        'btnLoadUIReport
        '
        Me.btnLoadUIReport.Location = New System.Drawing.Point(344, 96)
        Me.btnLoadUIReport.Name = "btnLoadUIReport"
        Me.btnLoadUIReport.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadUIReport.TabIndex = 44
        Me.btnLoadUIReport.Text = "..."
        '
        'lblUIChart
        '
        Me.lblUIChart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUIChart.Location = New System.Drawing.Point(8, 72)
        Me.lblUIChart.Name = "lblUIChart"
        Me.lblUIChart.Size = New System.Drawing.Size(304, 16)
        Me.lblUIChart.TabIndex = 43
        Me.lblUIChart.Text = "Graph Preferences"
        '
        'btnLoadUIChart
        '
        Me.btnLoadUIChart.Location = New System.Drawing.Point(344, 68)
        Me.btnLoadUIChart.Name = "btnLoadUIChart"
        Me.btnLoadUIChart.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadUIChart.TabIndex = 42
        Me.btnLoadUIChart.Text = "..."
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 8)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(360, 32)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "The setup for the user interface you are using now is shown below - you can click the ""..."" button to change it."
        '
        'lblUIQuery
        '
        Me.lblUIQuery.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblUIQuery.Location = New System.Drawing.Point(8, 44)
        Me.lblUIQuery.Name = "lblUIQuery"
        Me.lblUIQuery.Size = New System.Drawing.Size(304, 16)
        Me.lblUIQuery.TabIndex = 40
        Me.lblUIQuery.Text = "Query Preferences"
        '
        'btnLoadUIQuery
        '
        Me.btnLoadUIQuery.Location = New System.Drawing.Point(344, 40)
        Me.btnLoadUIQuery.Name = "btnLoadUIQuery"
        Me.btnLoadUIQuery.Size = New System.Drawing.Size(24, 20)
        Me.btnLoadUIQuery.TabIndex = 39
        Me.btnLoadUIQuery.Text = "..."
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'frmProjectNewStep2
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(494, 275)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAction)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmProjectNewStep2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Create A New Project: Step 2"
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAction.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabAdv.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tabDataset.ResumeLayout(False)
        Me.tabParameter.ResumeLayout(False)
        Me.tabLocations.ResumeLayout(False)
        Me.tabSampleDates.ResumeLayout(False)
        Me.tabLimits.ResumeLayout(False)
        Me.tabPreferences.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents btnBack As System.Windows.Forms.Button
    Public WithEvents btnCancel As System.Windows.Forms.Button
    Public WithEvents btnNext As System.Windows.Forms.Button
    Public WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents grpAction As System.Windows.Forms.GroupBox
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabGeneral As System.Windows.Forms.TabPage
    Friend WithEvents tabAdv As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents tabDataset As System.Windows.Forms.TabPage
    Friend WithEvents tabParameter As System.Windows.Forms.TabPage
    Friend WithEvents tabLocations As System.Windows.Forms.TabPage
    Friend WithEvents tabSampleDates As System.Windows.Forms.TabPage
    Friend WithEvents btnLoadDB As System.Windows.Forms.Button
    Friend WithEvents tabPreferences As System.Windows.Forms.TabPage
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDataset As System.Windows.Forms.Label
    Friend WithEvents lblParameter As System.Windows.Forms.Label
    Friend WithEvents btnLoadParameter As System.Windows.Forms.Button
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents btnLoadLocation As System.Windows.Forms.Button
    Friend WithEvents lblUIQuery As System.Windows.Forms.Label
    Friend WithEvents btnLoadUIQuery As System.Windows.Forms.Button
    Friend WithEvents lblUIChart As System.Windows.Forms.Label
    Friend WithEvents btnLoadUIChart As System.Windows.Forms.Button
    Friend WithEvents lblUIReport As System.Windows.Forms.Label
    Friend WithEvents btnLoadUIReport As System.Windows.Forms.Button
    Friend WithEvents lblUIModule As System.Windows.Forms.Label
    Friend WithEvents btnLoadUIModule As System.Windows.Forms.Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents btnLoadDate As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lblSummary As System.Windows.Forms.Label
    Public WithEvents rtfBasicFacts As System.Windows.Forms.RichTextBox
    Friend WithEvents lblSelectDB As System.Windows.Forms.Label
    Friend WithEvents btnSelectDB As System.Windows.Forms.Button
    Friend WithEvents tabLimits As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnLoadLimits As System.Windows.Forms.Button
    Friend WithEvents lblLimits As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
End Namespace
