Partial Class frmActionCrossTab
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboColumnHearder2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboColumnHearder1 As System.Windows.Forms.ComboBox
    Friend WithEvents cboRowHearder2 As System.Windows.Forms.ComboBox
    Friend WithEvents cboRowHearder1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents optTwoColumns As System.Windows.Forms.RadioButton
    Friend WithEvents optTwoRows As System.Windows.Forms.RadioButton
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanel0 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents StatusBarPanel2 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblUnits As System.Windows.Forms.Label
    Friend WithEvents lblMedium As System.Windows.Forms.Label
    Friend WithEvents txt04Medium As System.Windows.Forms.TextBox
    Friend WithEvents txt09Units As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt23Source As System.Windows.Forms.TextBox
    Friend WithEvents txt50LogDateTime As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmActionCrossTab))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboColumnHearder2 = New System.Windows.Forms.ComboBox
        Me.cboColumnHearder1 = New System.Windows.Forms.ComboBox
        Me.cboRowHearder2 = New System.Windows.Forms.ComboBox
        Me.cboRowHearder1 = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.optTwoColumns = New System.Windows.Forms.RadioButton
        Me.optTwoRows = New System.Windows.Forms.RadioButton
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel0 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanel2 = New System.Windows.Forms.StatusBarPanel
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.DataGrid1 = New System.Windows.Forms.DataGrid
        Me.lblUnits = New System.Windows.Forms.Label
        Me.lblMedium = New System.Windows.Forms.Label
        Me.txt04Medium = New System.Windows.Forms.TextBox
        Me.txt09Units = New System.Windows.Forms.TextBox
        Me.txt23Source = New System.Windows.Forms.TextBox
        Me.txt50LogDateTime = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        CType(Me.StatusBarPanel0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cboColumnHearder2)
        Me.GroupBox1.Controls.Add(Me.cboColumnHearder1)
        Me.GroupBox1.Controls.Add(Me.cboRowHearder2)
        Me.GroupBox1.Controls.Add(Me.cboRowHearder1)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.optTwoColumns)
        Me.GroupBox1.Controls.Add(Me.optTwoRows)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(392, 2)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(328, 176)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cboColumnHearder2
        '
        Me.cboColumnHearder2.Items.AddRange(New Object() {"SampleDate", "SampleLocation", "SampleParameter"})
        Me.cboColumnHearder2.Location = New System.Drawing.Point(188, 64)
        Me.cboColumnHearder2.Name = "cboColumnHearder2"
        Me.cboColumnHearder2.Size = New System.Drawing.Size(124, 21)
        Me.cboColumnHearder2.TabIndex = 9
        Me.cboColumnHearder2.TabStop = False
        '
        'cboColumnHearder1
        '
        Me.cboColumnHearder1.Items.AddRange(New Object() {"SampleDate", "SampleLocation", "SampleParameter"})
        Me.cboColumnHearder1.Location = New System.Drawing.Point(188, 40)
        Me.cboColumnHearder1.Name = "cboColumnHearder1"
        Me.cboColumnHearder1.Size = New System.Drawing.Size(124, 21)
        Me.cboColumnHearder1.TabIndex = 8
        Me.cboColumnHearder1.TabStop = False
        '
        'cboRowHearder2
        '
        Me.cboRowHearder2.Items.AddRange(New Object() {"SampleDate", "SampleLocation", "SampleParameter"})
        Me.cboRowHearder2.Location = New System.Drawing.Point(188, 140)
        Me.cboRowHearder2.Name = "cboRowHearder2"
        Me.cboRowHearder2.Size = New System.Drawing.Size(124, 21)
        Me.cboRowHearder2.TabIndex = 7
        Me.cboRowHearder2.TabStop = False
        '
        'cboRowHearder1
        '
        Me.cboRowHearder1.Items.AddRange(New Object() {"SampleDate", "SampleLocation", "SampleParameter"})
        Me.cboRowHearder1.Location = New System.Drawing.Point(188, 116)
        Me.cboRowHearder1.Name = "cboRowHearder1"
        Me.cboRowHearder1.Size = New System.Drawing.Size(124, 21)
        Me.cboRowHearder1.TabIndex = 6
        Me.cboRowHearder1.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(32, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(148, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "The second column header"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(32, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(148, 20)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "The first cloumn header"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(148, 20)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "The second row header"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(148, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "The first row header"
        '
        'optTwoColumns
        '
        Me.optTwoColumns.Checked = True
        Me.optTwoColumns.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTwoColumns.Location = New System.Drawing.Point(12, 16)
        Me.optTwoColumns.Name = "optTwoColumns"
        Me.optTwoColumns.Size = New System.Drawing.Size(244, 16)
        Me.optTwoColumns.TabIndex = 1
        Me.optTwoColumns.TabStop = True
        Me.optTwoColumns.Text = " Two column headers (Single row header)"
        '
        'optTwoRows
        '
        Me.optTwoRows.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTwoRows.Location = New System.Drawing.Point(12, 96)
        Me.optTwoRows.Name = "optTwoRows"
        Me.optTwoRows.Size = New System.Drawing.Size(248, 16)
        Me.optTwoRows.TabIndex = 0
        Me.optTwoRows.Text = " Two row headers (Single column header)"
        '
        'btnOK
        '
        Me.btnOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnOK.Location = New System.Drawing.Point(656, 236)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 22)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Text = "Run"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(584, 236)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(64, 22)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "Cancel"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 266)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel0, Me.StatusBarPanel1, Me.StatusBarPanel2})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(730, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 4
        '
        'StatusBarPanel0
        '
        Me.StatusBarPanel0.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Contents
        Me.StatusBarPanel0.Width = 10
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        Me.StatusBarPanel1.Width = 710
        '
        'StatusBarPanel2
        '
        Me.StatusBarPanel2.Width = 10
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(500, 244)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(44, 16)
        Me.ProgressBar1.TabIndex = 85
        '
        'DataGrid1
        '
        Me.DataGrid1.AllowNavigation = False
        Me.DataGrid1.AllowSorting = False
        Me.DataGrid1.CaptionVisible = False
        Me.DataGrid1.ColumnHeadersVisible = False
        Me.DataGrid1.DataMember = ""
        Me.DataGrid1.HeaderFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.DataGrid1.Location = New System.Drawing.Point(12, 8)
        Me.DataGrid1.Name = "DataGrid1"
        Me.DataGrid1.ReadOnly = True
        Me.DataGrid1.RowHeadersVisible = False
        Me.DataGrid1.RowHeaderWidth = 10
        Me.DataGrid1.Size = New System.Drawing.Size(372, 256)
        Me.DataGrid1.TabIndex = 86
        Me.DataGrid1.TabStop = False
        '
        'lblUnits
        '
        Me.lblUnits.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblUnits.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblUnits.Location = New System.Drawing.Point(560, 184)
        Me.lblUnits.Name = "lblUnits"
        Me.lblUnits.Size = New System.Drawing.Size(80, 19)
        Me.lblUnits.TabIndex = 88
        Me.lblUnits.Text = "Unit"
        Me.lblUnits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMedium
        '
        Me.lblMedium.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMedium.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblMedium.Location = New System.Drawing.Point(392, 184)
        Me.lblMedium.Name = "lblMedium"
        Me.lblMedium.Size = New System.Drawing.Size(80, 19)
        Me.lblMedium.TabIndex = 87
        Me.lblMedium.Text = "Medium"
        Me.lblMedium.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt04Medium
        '
        Me.txt04Medium.AllowDrop = True
        Me.txt04Medium.Location = New System.Drawing.Point(476, 183)
        Me.txt04Medium.Name = "txt04Medium"
        Me.txt04Medium.Size = New System.Drawing.Size(76, 20)
        Me.txt04Medium.TabIndex = 89
        Me.txt04Medium.Tag = "Medium"
        Me.txt04Medium.Text = "Null"
        '
        'txt09Units
        '
        Me.txt09Units.AllowDrop = True
        Me.txt09Units.Location = New System.Drawing.Point(644, 183)
        Me.txt09Units.Name = "txt09Units"
        Me.txt09Units.Size = New System.Drawing.Size(76, 20)
        Me.txt09Units.TabIndex = 90
        Me.txt09Units.Tag = "Units"
        Me.txt09Units.Text = "Null"
        '
        'txt23Source
        '
        Me.txt23Source.AllowDrop = True
        Me.txt23Source.Location = New System.Drawing.Point(476, 208)
        Me.txt23Source.Name = "txt23Source"
        Me.txt23Source.Size = New System.Drawing.Size(76, 20)
        Me.txt23Source.TabIndex = 93
        Me.txt23Source.Tag = "Medium"
        Me.txt23Source.Text = "Null"
        '
        'txt50LogDateTime
        '
        Me.txt50LogDateTime.AllowDrop = True
        Me.txt50LogDateTime.Location = New System.Drawing.Point(644, 208)
        Me.txt50LogDateTime.Name = "txt50LogDateTime"
        Me.txt50LogDateTime.Size = New System.Drawing.Size(76, 20)
        Me.txt50LogDateTime.TabIndex = 94
        Me.txt50LogDateTime.Tag = "Units"
        Me.txt50LogDateTime.Text = "Null"
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(560, 208)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 92
        Me.Label1.Text = "LogDate"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(392, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 19)
        Me.Label6.TabIndex = 91
        Me.Label6.Text = "Source"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmActionCrossTab
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(730, 288)
        Me.Controls.Add(Me.txt23Source)
        Me.Controls.Add(Me.txt50LogDateTime)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txt04Medium)
        Me.Controls.Add(Me.txt09Units)
        Me.Controls.Add(Me.lblUnits)
        Me.Controls.Add(Me.lblMedium)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmActionCrossTab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Define crosstab data"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.StatusBarPanel0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
