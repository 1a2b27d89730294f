Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGraphOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabSetup = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.lstLocation = New System.Windows.Forms.ListBox
        Me.lblDistinctLocation = New System.Windows.Forms.Label
        Me.lblCountL = New System.Windows.Forms.Label
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.lstParameter = New System.Windows.Forms.ListBox
        Me.lblDistinctParameter = New System.Windows.Forms.Label
        Me.lblCountP = New System.Windows.Forms.Label
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.lstSubset6 = New System.Windows.Forms.ListBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Splitter8 = New System.Windows.Forms.Splitter
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.lstSubset5 = New System.Windows.Forms.ListBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Splitter7 = New System.Windows.Forms.Splitter
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.lstSubset4 = New System.Windows.Forms.ListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Splitter6 = New System.Windows.Forms.Splitter
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.lstSubset3 = New System.Windows.Forms.ListBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Splitter5 = New System.Windows.Forms.Splitter
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.lstSubset2 = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Splitter4 = New System.Windows.Forms.Splitter
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.lstSubset1 = New System.Windows.Forms.ListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblSort = New System.Windows.Forms.Label
        Me.lstSubsetAll = New System.Windows.Forms.ListBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtMaxSubcharts = New System.Windows.Forms.TextBox
        Me.btnReset = New System.Windows.Forms.Button
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.chkPopAllInOne = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtYAxis = New System.Windows.Forms.TextBox
        Me.txtXAxis = New System.Windows.Forms.TextBox
        Me.txtSubTitle = New System.Windows.Forms.TextBox
        Me.txtMainTitle = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cboLengendLocation = New System.Windows.Forms.ComboBox
        Me.txtLegendSubTitle = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboGroup = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboStart = New System.Windows.Forms.ComboBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.cboEnd = New System.Windows.Forms.ComboBox
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.tabSetup.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 567)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(826, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 22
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
        Me.stpMessage.Width = 778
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
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabSetup)
        Me.TabControl1.Controls.Add(Me.tabOptions)
        Me.TabControl1.ItemSize = New System.Drawing.Size(120, 18)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(802, 508)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 23
        '
        'tabSetup
        '
        Me.tabSetup.Controls.Add(Me.Panel3)
        Me.tabSetup.Controls.Add(Me.Splitter2)
        Me.tabSetup.Controls.Add(Me.Panel2)
        Me.tabSetup.Controls.Add(Me.Splitter1)
        Me.tabSetup.Controls.Add(Me.Panel1)
        Me.tabSetup.Location = New System.Drawing.Point(4, 22)
        Me.tabSetup.Name = "tabSetup"
        Me.tabSetup.Size = New System.Drawing.Size(794, 482)
        Me.tabSetup.TabIndex = 1
        Me.tabSetup.Text = "Subsets Setup"
        Me.tabSetup.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Panel5)
        Me.Panel3.Controls.Add(Me.Splitter3)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(610, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(184, 482)
        Me.Panel3.TabIndex = 52
        '
        'Panel5
        '
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel5.Controls.Add(Me.lstLocation)
        Me.Panel5.Controls.Add(Me.lblDistinctLocation)
        Me.Panel5.Controls.Add(Me.lblCountL)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 228)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(184, 254)
        Me.Panel5.TabIndex = 2
        '
        'lstLocation
        '
        Me.lstLocation.AllowDrop = True
        Me.lstLocation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLocation.Location = New System.Drawing.Point(7, 32)
        Me.lstLocation.Name = "lstLocation"
        Me.lstLocation.Size = New System.Drawing.Size(166, 199)
        Me.lstLocation.TabIndex = 45
        '
        'lblDistinctLocation
        '
        Me.lblDistinctLocation.Location = New System.Drawing.Point(11, 8)
        Me.lblDistinctLocation.Name = "lblDistinctLocation"
        Me.lblDistinctLocation.Size = New System.Drawing.Size(60, 18)
        Me.lblDistinctLocation.TabIndex = 44
        Me.lblDistinctLocation.Text = "Location"
        '
        'lblCountL
        '
        Me.lblCountL.Location = New System.Drawing.Point(79, 8)
        Me.lblCountL.Name = "lblCountL"
        Me.lblCountL.Size = New System.Drawing.Size(92, 18)
        Me.lblCountL.TabIndex = 47
        '
        'Splitter3
        '
        Me.Splitter3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter3.Location = New System.Drawing.Point(0, 226)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(184, 2)
        Me.Splitter3.TabIndex = 1
        Me.Splitter3.TabStop = False
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel4.Controls.Add(Me.lstParameter)
        Me.Panel4.Controls.Add(Me.lblDistinctParameter)
        Me.Panel4.Controls.Add(Me.lblCountP)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(184, 226)
        Me.Panel4.TabIndex = 0
        '
        'lstParameter
        '
        Me.lstParameter.AllowDrop = True
        Me.lstParameter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstParameter.Location = New System.Drawing.Point(7, 32)
        Me.lstParameter.Name = "lstParameter"
        Me.lstParameter.Size = New System.Drawing.Size(166, 173)
        Me.lstParameter.TabIndex = 43
        '
        'lblDistinctParameter
        '
        Me.lblDistinctParameter.Location = New System.Drawing.Point(11, 7)
        Me.lblDistinctParameter.Name = "lblDistinctParameter"
        Me.lblDistinctParameter.Size = New System.Drawing.Size(60, 18)
        Me.lblDistinctParameter.TabIndex = 42
        Me.lblDistinctParameter.Text = "Parameter"
        '
        'lblCountP
        '
        Me.lblCountP.Location = New System.Drawing.Point(79, 7)
        Me.lblCountP.Name = "lblCountP"
        Me.lblCountP.Size = New System.Drawing.Size(92, 18)
        Me.lblCountP.TabIndex = 46
        '
        'Splitter2
        '
        Me.Splitter2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter2.Location = New System.Drawing.Point(608, 0)
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.Size = New System.Drawing.Size(2, 482)
        Me.Splitter2.TabIndex = 51
        Me.Splitter2.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel11)
        Me.Panel2.Controls.Add(Me.Splitter8)
        Me.Panel2.Controls.Add(Me.Panel10)
        Me.Panel2.Controls.Add(Me.Splitter7)
        Me.Panel2.Controls.Add(Me.Panel9)
        Me.Panel2.Controls.Add(Me.Splitter6)
        Me.Panel2.Controls.Add(Me.Panel8)
        Me.Panel2.Controls.Add(Me.Splitter5)
        Me.Panel2.Controls.Add(Me.Panel7)
        Me.Panel2.Controls.Add(Me.Splitter4)
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(190, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(418, 482)
        Me.Panel2.TabIndex = 50
        '
        'Panel11
        '
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel11.Controls.Add(Me.lstSubset6)
        Me.Panel11.Controls.Add(Me.Label8)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 398)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(418, 84)
        Me.Panel11.TabIndex = 11
        '
        'lstSubset6
        '
        Me.lstSubset6.AllowDrop = True
        Me.lstSubset6.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSubset6.Location = New System.Drawing.Point(4, 4)
        Me.lstSubset6.Name = "lstSubset6"
        Me.lstSubset6.Size = New System.Drawing.Size(316, 69)
        Me.lstSubset6.TabIndex = 41
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(337, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 38
        Me.Label8.Text = "Stack Chart 6"
        '
        'Splitter8
        '
        Me.Splitter8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter8.Location = New System.Drawing.Point(0, 396)
        Me.Splitter8.Name = "Splitter8"
        Me.Splitter8.Size = New System.Drawing.Size(418, 2)
        Me.Splitter8.TabIndex = 10
        Me.Splitter8.TabStop = False
        '
        'Panel10
        '
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel10.Controls.Add(Me.lstSubset5)
        Me.Panel10.Controls.Add(Me.Label9)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(0, 311)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(418, 85)
        Me.Panel10.TabIndex = 9
        '
        'lstSubset5
        '
        Me.lstSubset5.AllowDrop = True
        Me.lstSubset5.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSubset5.Location = New System.Drawing.Point(4, 4)
        Me.lstSubset5.Name = "lstSubset5"
        Me.lstSubset5.Size = New System.Drawing.Size(316, 69)
        Me.lstSubset5.TabIndex = 40
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(337, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 13)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Stack Chart 5"
        '
        'Splitter7
        '
        Me.Splitter7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter7.Location = New System.Drawing.Point(0, 309)
        Me.Splitter7.Name = "Splitter7"
        Me.Splitter7.Size = New System.Drawing.Size(418, 2)
        Me.Splitter7.TabIndex = 8
        Me.Splitter7.TabStop = False
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel9.Controls.Add(Me.lstSubset4)
        Me.Panel9.Controls.Add(Me.Label10)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 228)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(418, 81)
        Me.Panel9.TabIndex = 7
        '
        'lstSubset4
        '
        Me.lstSubset4.AllowDrop = True
        Me.lstSubset4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSubset4.Location = New System.Drawing.Point(4, 4)
        Me.lstSubset4.Name = "lstSubset4"
        Me.lstSubset4.Size = New System.Drawing.Size(316, 69)
        Me.lstSubset4.TabIndex = 39
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(337, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 34
        Me.Label10.Text = "Stack Chart 4"
        '
        'Splitter6
        '
        Me.Splitter6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter6.Location = New System.Drawing.Point(0, 226)
        Me.Splitter6.Name = "Splitter6"
        Me.Splitter6.Size = New System.Drawing.Size(418, 2)
        Me.Splitter6.TabIndex = 6
        Me.Splitter6.TabStop = False
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel8.Controls.Add(Me.lstSubset3)
        Me.Panel8.Controls.Add(Me.Label7)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(0, 149)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(418, 77)
        Me.Panel8.TabIndex = 5
        '
        'lstSubset3
        '
        Me.lstSubset3.AllowDrop = True
        Me.lstSubset3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSubset3.Location = New System.Drawing.Point(4, 4)
        Me.lstSubset3.Name = "lstSubset3"
        Me.lstSubset3.Size = New System.Drawing.Size(316, 56)
        Me.lstSubset3.TabIndex = 2
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(337, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 13)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Stack Chart 3"
        '
        'Splitter5
        '
        Me.Splitter5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter5.Location = New System.Drawing.Point(0, 147)
        Me.Splitter5.Name = "Splitter5"
        Me.Splitter5.Size = New System.Drawing.Size(418, 2)
        Me.Splitter5.TabIndex = 4
        Me.Splitter5.TabStop = False
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel7.Controls.Add(Me.lstSubset2)
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 70)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(418, 77)
        Me.Panel7.TabIndex = 3
        '
        'lstSubset2
        '
        Me.lstSubset2.AllowDrop = True
        Me.lstSubset2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSubset2.Location = New System.Drawing.Point(4, 4)
        Me.lstSubset2.Name = "lstSubset2"
        Me.lstSubset2.Size = New System.Drawing.Size(316, 56)
        Me.lstSubset2.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(337, 8)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Stack Chart 2"
        '
        'Splitter4
        '
        Me.Splitter4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter4.Location = New System.Drawing.Point(0, 68)
        Me.Splitter4.Name = "Splitter4"
        Me.Splitter4.Size = New System.Drawing.Size(418, 2)
        Me.Splitter4.TabIndex = 2
        Me.Splitter4.TabStop = False
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel6.Controls.Add(Me.lstSubset1)
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(418, 68)
        Me.Panel6.TabIndex = 0
        '
        'lstSubset1
        '
        Me.lstSubset1.AllowDrop = True
        Me.lstSubset1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSubset1.Location = New System.Drawing.Point(4, 4)
        Me.lstSubset1.Name = "lstSubset1"
        Me.lstSubset1.Size = New System.Drawing.Size(316, 56)
        Me.lstSubset1.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(337, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 13)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "Stack Chart 1"
        '
        'Splitter1
        '
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Location = New System.Drawing.Point(188, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(2, 482)
        Me.Splitter1.TabIndex = 49
        Me.Splitter1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.lblSort)
        Me.Panel1.Controls.Add(Me.lstSubsetAll)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtMaxSubcharts)
        Me.Panel1.Controls.Add(Me.btnReset)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(188, 482)
        Me.Panel1.TabIndex = 48
        '
        'lblSort
        '
        Me.lblSort.Location = New System.Drawing.Point(10, 7)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.Size = New System.Drawing.Size(164, 18)
        Me.lblSort.TabIndex = 21
        Me.lblSort.Text = "Parameter     |     Location"
        '
        'lstSubsetAll
        '
        Me.lstSubsetAll.AllowDrop = True
        Me.lstSubsetAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSubsetAll.Location = New System.Drawing.Point(8, 32)
        Me.lstSubsetAll.Name = "lstSubsetAll"
        Me.lstSubsetAll.Size = New System.Drawing.Size(168, 394)
        Me.lstSubsetAll.TabIndex = 41
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Location = New System.Drawing.Point(8, 452)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(80, 13)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "Total subcharts"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMaxSubcharts
        '
        Me.txtMaxSubcharts.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtMaxSubcharts.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaxSubcharts.Location = New System.Drawing.Point(96, 450)
        Me.txtMaxSubcharts.Name = "txtMaxSubcharts"
        Me.txtMaxSubcharts.Size = New System.Drawing.Size(20, 20)
        Me.txtMaxSubcharts.TabIndex = 48
        Me.txtMaxSubcharts.Text = "6"
        '
        'btnReset
        '
        Me.btnReset.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnReset.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnReset.Location = New System.Drawing.Point(132, 449)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(44, 22)
        Me.btnReset.TabIndex = 96
        Me.btnReset.Text = "Reset"
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.chkPopAllInOne)
        Me.tabOptions.Controls.Add(Me.Label1)
        Me.tabOptions.Controls.Add(Me.Label11)
        Me.tabOptions.Controls.Add(Me.txtYAxis)
        Me.tabOptions.Controls.Add(Me.txtXAxis)
        Me.tabOptions.Controls.Add(Me.txtSubTitle)
        Me.tabOptions.Controls.Add(Me.txtMainTitle)
        Me.tabOptions.Controls.Add(Me.Label12)
        Me.tabOptions.Controls.Add(Me.Label13)
        Me.tabOptions.Controls.Add(Me.cboLengendLocation)
        Me.tabOptions.Controls.Add(Me.txtLegendSubTitle)
        Me.tabOptions.Controls.Add(Me.Label15)
        Me.tabOptions.Controls.Add(Me.Label16)
        Me.tabOptions.Controls.Add(Me.Label4)
        Me.tabOptions.Controls.Add(Me.cboGroup)
        Me.tabOptions.Controls.Add(Me.Label2)
        Me.tabOptions.Controls.Add(Me.cboStart)
        Me.tabOptions.Controls.Add(Me.Label19)
        Me.tabOptions.Controls.Add(Me.cboEnd)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(794, 482)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "More Options"
        Me.tabOptions.UseVisualStyleBackColor = True
        '
        'chkPopAllInOne
        '
        Me.chkPopAllInOne.AutoSize = True
        Me.chkPopAllInOne.Location = New System.Drawing.Point(420, 282)
        Me.chkPopAllInOne.Name = "chkPopAllInOne"
        Me.chkPopAllInOne.Size = New System.Drawing.Size(220, 17)
        Me.chkPopAllInOne.TabIndex = 47
        Me.chkPopAllInOne.Text = " Show data point in same pop up window"
        Me.chkPopAllInOne.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(77, 67)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Sub Title"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(73, 35)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 13)
        Me.Label11.TabIndex = 33
        Me.Label11.Text = "Main Title"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtYAxis
        '
        Me.txtYAxis.BackColor = System.Drawing.SystemColors.Window
        Me.txtYAxis.Location = New System.Drawing.Point(140, 127)
        Me.txtYAxis.Name = "txtYAxis"
        Me.txtYAxis.Size = New System.Drawing.Size(340, 20)
        Me.txtYAxis.TabIndex = 40
        '
        'txtXAxis
        '
        Me.txtXAxis.BackColor = System.Drawing.SystemColors.Window
        Me.txtXAxis.Location = New System.Drawing.Point(140, 95)
        Me.txtXAxis.Name = "txtXAxis"
        Me.txtXAxis.Size = New System.Drawing.Size(340, 20)
        Me.txtXAxis.TabIndex = 39
        '
        'txtSubTitle
        '
        Me.txtSubTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtSubTitle.Location = New System.Drawing.Point(140, 63)
        Me.txtSubTitle.Name = "txtSubTitle"
        Me.txtSubTitle.Size = New System.Drawing.Size(340, 20)
        Me.txtSubTitle.TabIndex = 38
        '
        'txtMainTitle
        '
        Me.txtMainTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtMainTitle.Location = New System.Drawing.Point(140, 31)
        Me.txtMainTitle.Name = "txtMainTitle"
        Me.txtMainTitle.Size = New System.Drawing.Size(340, 20)
        Me.txtMainTitle.TabIndex = 37
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(90, 131)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(36, 13)
        Me.Label12.TabIndex = 36
        Me.Label12.Text = "Y Axis"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(90, 99)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(36, 13)
        Me.Label13.TabIndex = 35
        Me.Label13.Text = "X Axis"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboLengendLocation
        '
        Me.cboLengendLocation.BackColor = System.Drawing.SystemColors.Window
        Me.cboLengendLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLengendLocation.Items.AddRange(New Object() {"Top", "Bottom", "Left", "Right"})
        Me.cboLengendLocation.Location = New System.Drawing.Point(140, 159)
        Me.cboLengendLocation.Name = "cboLengendLocation"
        Me.cboLengendLocation.Size = New System.Drawing.Size(120, 21)
        Me.cboLengendLocation.TabIndex = 44
        '
        'txtLegendSubTitle
        '
        Me.txtLegendSubTitle.BackColor = System.Drawing.SystemColors.Window
        Me.txtLegendSubTitle.Location = New System.Drawing.Point(140, 195)
        Me.txtLegendSubTitle.Name = "txtLegendSubTitle"
        Me.txtLegendSubTitle.Size = New System.Drawing.Size(236, 20)
        Me.txtLegendSubTitle.TabIndex = 43
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(53, 195)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 13)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "Lengend Title"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(38, 163)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(87, 13)
        Me.Label16.TabIndex = 41
        Me.Label16.Text = "Legend Location"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(139, 283)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(130, 13)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "Multiple Data Point Option"
        '
        'cboGroup
        '
        Me.cboGroup.Items.AddRange(New Object() {"None", "First", "Last", "Max", "Min", "Mean"})
        Me.cboGroup.Location = New System.Drawing.Point(289, 280)
        Me.cboGroup.Name = "cboGroup"
        Me.cboGroup.Size = New System.Drawing.Size(96, 21)
        Me.cboGroup.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(139, 328)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(176, 18)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Sample Date/Time Group"
        '
        'cboStart
        '
        Me.cboStart.Location = New System.Drawing.Point(139, 348)
        Me.cboStart.Name = "cboStart"
        Me.cboStart.Size = New System.Drawing.Size(176, 21)
        Me.cboStart.TabIndex = 42
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(327, 328)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(176, 18)
        Me.Label19.TabIndex = 44
        Me.Label19.Text = "Sample Date/Time Group"
        '
        'cboEnd
        '
        Me.cboEnd.Location = New System.Drawing.Point(327, 348)
        Me.cboEnd.Name = "cboEnd"
        Me.cboEnd.Size = New System.Drawing.Size(176, 21)
        Me.cboEnd.TabIndex = 43
        '
        'frmGraphOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(826, 589)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Name = "frmGraphOptions"
        Me.Text = "Graph Options"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.tabSetup.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSetup As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents lstLocation As System.Windows.Forms.ListBox
    Friend WithEvents lblDistinctLocation As System.Windows.Forms.Label
    Friend WithEvents lblCountL As System.Windows.Forms.Label
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lstParameter As System.Windows.Forms.ListBox
    Friend WithEvents lblDistinctParameter As System.Windows.Forms.Label
    Friend WithEvents lblCountP As System.Windows.Forms.Label
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents lstSubset6 As System.Windows.Forms.ListBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Splitter8 As System.Windows.Forms.Splitter
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents lstSubset5 As System.Windows.Forms.ListBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Splitter7 As System.Windows.Forms.Splitter
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents lstSubset4 As System.Windows.Forms.ListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Splitter6 As System.Windows.Forms.Splitter
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents lstSubset3 As System.Windows.Forms.ListBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Splitter5 As System.Windows.Forms.Splitter
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lstSubset2 As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Splitter4 As System.Windows.Forms.Splitter
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lstSubset1 As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents lblSort As System.Windows.Forms.Label
    Friend WithEvents lstSubsetAll As System.Windows.Forms.ListBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMaxSubcharts As System.Windows.Forms.TextBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents chkPopAllInOne As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtYAxis As System.Windows.Forms.TextBox
    Friend WithEvents txtXAxis As System.Windows.Forms.TextBox
    Friend WithEvents txtSubTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtMainTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboLengendLocation As System.Windows.Forms.ComboBox
    Friend WithEvents txtLegendSubTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboGroup As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboStart As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cboEnd As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
End Namespace
