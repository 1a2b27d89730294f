Namespace EPIPHINY
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditLocationItemInDatabase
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditLocationItemInDatabase))
        Me.StatusBar1 = New System.Windows.Forms.StatusBar
        Me.stpFront = New System.Windows.Forms.StatusBarPanel
        Me.stpBack = New System.Windows.Forms.StatusBarPanel
        Me.stpMessage = New System.Windows.Forms.StatusBarPanel
        Me.stpNext = New System.Windows.Forms.StatusBarPanel
        Me.stpEnd = New System.Windows.Forms.StatusBarPanel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.lblShow = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabStd = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.grpOutPut = New System.Windows.Forms.GroupBox
        Me.pnlText = New System.Windows.Forms.Panel
        Me.txt01 = New System.Windows.Forms.TextBox
        Me.txt02 = New System.Windows.Forms.TextBox
        Me.txt03 = New System.Windows.Forms.TextBox
        Me.txt04 = New System.Windows.Forms.TextBox
        Me.txt05 = New System.Windows.Forms.TextBox
        Me.txt06 = New System.Windows.Forms.TextBox
        Me.txt07 = New System.Windows.Forms.TextBox
        Me.Splitter3 = New System.Windows.Forms.Splitter
        Me.pnlLabel = New System.Windows.Forms.Panel
        Me.lbl01 = New System.Windows.Forms.Label
        Me.lbl02 = New System.Windows.Forms.Label
        Me.lbl03 = New System.Windows.Forms.Label
        Me.lbl04 = New System.Windows.Forms.Label
        Me.lbl05 = New System.Windows.Forms.Label
        Me.lbl06 = New System.Windows.Forms.Label
        Me.lbl07 = New System.Windows.Forms.Label
        Me.tabViewAll = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.DataGridView2 = New System.Windows.Forms.DataGridView
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.tabOptions = New System.Windows.Forms.TabPage
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label2 = New System.Windows.Forms.Label
        Me.chklstFields = New System.Windows.Forms.CheckedListBox
        Me.btnCancel = New System.Windows.Forms.Button
        Me.cboAllItems = New System.Windows.Forms.ComboBox
        Me.lnkSelectedItem = New System.Windows.Forms.LinkLabel
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnOptionsForward = New System.Windows.Forms.Button
        Me.btnOptionsBackward = New System.Windows.Forms.Button
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnSelectAll = New System.Windows.Forms.Button
        Me.btnApply = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnSelectInverse = New System.Windows.Forms.Button
        Me.btnSelectNone = New System.Windows.Forms.Button
        Me.btnOpen = New System.Windows.Forms.Button
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabStd.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.grpOutPut.SuspendLayout()
        Me.pnlText.SuspendLayout()
        Me.pnlLabel.SuspendLayout()
        Me.tabViewAll.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOptions.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 301)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpEnd})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(584, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 40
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
        Me.stpMessage.Width = 536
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
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 8
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblShow, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOptionsForward, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOptionsBackward, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.btnOK, 6, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.TabControl1, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 5, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboAllItems, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lnkSelectedItem, 1, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(584, 301)
        Me.TableLayoutPanel1.TabIndex = 41
        '
        'lblShow
        '
        Me.lblShow.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblShow.AutoSize = True
        Me.lblShow.Location = New System.Drawing.Point(38, 279)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(74, 13)
        Me.lblShow.TabIndex = 29
        Me.lblShow.Tag = "Position"
        Me.lblShow.Text = "Label3"
        '
        'btnOK
        '
        Me.btnOK.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOK.Location = New System.Drawing.Point(518, 275)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(58, 22)
        Me.btnOK.TabIndex = 26
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.TabControl1, 7)
        Me.TabControl1.Controls.Add(Me.tabStd)
        Me.TabControl1.Controls.Add(Me.tabViewAll)
        Me.TabControl1.Controls.Add(Me.tabOptions)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(8, 35)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(573, 233)
        Me.TabControl1.TabIndex = 24
        '
        'tabStd
        '
        Me.tabStd.BackColor = System.Drawing.Color.Transparent
        Me.tabStd.Controls.Add(Me.Panel1)
        Me.tabStd.Location = New System.Drawing.Point(4, 22)
        Me.tabStd.Name = "tabStd"
        Me.tabStd.Padding = New System.Windows.Forms.Padding(3)
        Me.tabStd.Size = New System.Drawing.Size(565, 207)
        Me.tabStd.TabIndex = 0
        Me.tabStd.Text = "Data Point View"
        Me.tabStd.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.AutoScrollMargin = New System.Drawing.Size(4, 4)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.grpOutPut)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(559, 201)
        Me.Panel1.TabIndex = 5
        '
        'grpOutPut
        '
        Me.grpOutPut.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpOutPut.Controls.Add(Me.pnlText)
        Me.grpOutPut.Controls.Add(Me.Splitter3)
        Me.grpOutPut.Controls.Add(Me.pnlLabel)
        Me.grpOutPut.Location = New System.Drawing.Point(4, 4)
        Me.grpOutPut.Name = "grpOutPut"
        Me.grpOutPut.Size = New System.Drawing.Size(552, 189)
        Me.grpOutPut.TabIndex = 4
        Me.grpOutPut.TabStop = False
        '
        'pnlText
        '
        Me.pnlText.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlText.Controls.Add(Me.txt01)
        Me.pnlText.Controls.Add(Me.txt02)
        Me.pnlText.Controls.Add(Me.txt03)
        Me.pnlText.Controls.Add(Me.txt04)
        Me.pnlText.Controls.Add(Me.txt05)
        Me.pnlText.Controls.Add(Me.txt06)
        Me.pnlText.Controls.Add(Me.txt07)
        Me.pnlText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlText.Location = New System.Drawing.Point(262, 16)
        Me.pnlText.Name = "pnlText"
        Me.pnlText.Size = New System.Drawing.Size(287, 170)
        Me.pnlText.TabIndex = 2
        '
        'txt01
        '
        Me.txt01.AllowDrop = True
        Me.txt01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt01.Location = New System.Drawing.Point(11, 13)
        Me.txt01.Name = "txt01"
        Me.txt01.Size = New System.Drawing.Size(262, 20)
        Me.txt01.TabIndex = 0
        Me.txt01.Tag = ""
        '
        'txt02
        '
        Me.txt02.AllowDrop = True
        Me.txt02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt02.Location = New System.Drawing.Point(11, 35)
        Me.txt02.Name = "txt02"
        Me.txt02.Size = New System.Drawing.Size(262, 20)
        Me.txt02.TabIndex = 1
        Me.txt02.Tag = ""
        '
        'txt03
        '
        Me.txt03.AllowDrop = True
        Me.txt03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt03.Location = New System.Drawing.Point(11, 57)
        Me.txt03.Name = "txt03"
        Me.txt03.Size = New System.Drawing.Size(262, 20)
        Me.txt03.TabIndex = 2
        Me.txt03.Tag = ""
        '
        'txt04
        '
        Me.txt04.AllowDrop = True
        Me.txt04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt04.Location = New System.Drawing.Point(11, 79)
        Me.txt04.Name = "txt04"
        Me.txt04.Size = New System.Drawing.Size(262, 20)
        Me.txt04.TabIndex = 3
        Me.txt04.Tag = ""
        '
        'txt05
        '
        Me.txt05.AllowDrop = True
        Me.txt05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt05.Location = New System.Drawing.Point(11, 101)
        Me.txt05.Name = "txt05"
        Me.txt05.Size = New System.Drawing.Size(262, 20)
        Me.txt05.TabIndex = 4
        Me.txt05.Tag = ""
        '
        'txt06
        '
        Me.txt06.AllowDrop = True
        Me.txt06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt06.Location = New System.Drawing.Point(11, 123)
        Me.txt06.Name = "txt06"
        Me.txt06.Size = New System.Drawing.Size(262, 20)
        Me.txt06.TabIndex = 5
        Me.txt06.Tag = ""
        '
        'txt07
        '
        Me.txt07.AllowDrop = True
        Me.txt07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txt07.Location = New System.Drawing.Point(11, 145)
        Me.txt07.Name = "txt07"
        Me.txt07.Size = New System.Drawing.Size(262, 20)
        Me.txt07.TabIndex = 6
        Me.txt07.Tag = ""
        '
        'Splitter3
        '
        Me.Splitter3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter3.Location = New System.Drawing.Point(260, 16)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(2, 170)
        Me.Splitter3.TabIndex = 1
        Me.Splitter3.TabStop = False
        '
        'pnlLabel
        '
        Me.pnlLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pnlLabel.Controls.Add(Me.lbl01)
        Me.pnlLabel.Controls.Add(Me.lbl02)
        Me.pnlLabel.Controls.Add(Me.lbl03)
        Me.pnlLabel.Controls.Add(Me.lbl04)
        Me.pnlLabel.Controls.Add(Me.lbl05)
        Me.pnlLabel.Controls.Add(Me.lbl06)
        Me.pnlLabel.Controls.Add(Me.lbl07)
        Me.pnlLabel.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlLabel.Location = New System.Drawing.Point(3, 16)
        Me.pnlLabel.Name = "pnlLabel"
        Me.pnlLabel.Size = New System.Drawing.Size(257, 170)
        Me.pnlLabel.TabIndex = 0
        '
        'lbl01
        '
        Me.lbl01.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl01.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl01.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl01.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl01.Location = New System.Drawing.Point(11, 13)
        Me.lbl01.Name = "lbl01"
        Me.lbl01.Size = New System.Drawing.Size(231, 20)
        Me.lbl01.TabIndex = 25
        Me.lbl01.Tag = ""
        Me.lbl01.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl02
        '
        Me.lbl02.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl02.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl02.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl02.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl02.Location = New System.Drawing.Point(11, 35)
        Me.lbl02.Name = "lbl02"
        Me.lbl02.Size = New System.Drawing.Size(231, 20)
        Me.lbl02.TabIndex = 26
        Me.lbl02.Tag = ""
        Me.lbl02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl03
        '
        Me.lbl03.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl03.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl03.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl03.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl03.Location = New System.Drawing.Point(11, 57)
        Me.lbl03.Name = "lbl03"
        Me.lbl03.Size = New System.Drawing.Size(231, 20)
        Me.lbl03.TabIndex = 27
        Me.lbl03.Tag = ""
        Me.lbl03.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl04
        '
        Me.lbl04.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl04.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl04.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl04.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl04.Location = New System.Drawing.Point(11, 79)
        Me.lbl04.Name = "lbl04"
        Me.lbl04.Size = New System.Drawing.Size(231, 20)
        Me.lbl04.TabIndex = 28
        Me.lbl04.Tag = ""
        Me.lbl04.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl05
        '
        Me.lbl05.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl05.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl05.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl05.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl05.Location = New System.Drawing.Point(11, 101)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.Size = New System.Drawing.Size(231, 20)
        Me.lbl05.TabIndex = 29
        Me.lbl05.Tag = ""
        Me.lbl05.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl06
        '
        Me.lbl06.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl06.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl06.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl06.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl06.Location = New System.Drawing.Point(11, 123)
        Me.lbl06.Name = "lbl06"
        Me.lbl06.Size = New System.Drawing.Size(231, 20)
        Me.lbl06.TabIndex = 30
        Me.lbl06.Tag = ""
        Me.lbl06.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl07
        '
        Me.lbl07.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl07.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl07.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl07.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl07.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lbl07.Location = New System.Drawing.Point(11, 145)
        Me.lbl07.Name = "lbl07"
        Me.lbl07.Size = New System.Drawing.Size(231, 20)
        Me.lbl07.TabIndex = 31
        Me.lbl07.Tag = ""
        Me.lbl07.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabViewAll
        '
        Me.tabViewAll.BackColor = System.Drawing.Color.Transparent
        Me.tabViewAll.Controls.Add(Me.TableLayoutPanel3)
        Me.tabViewAll.Location = New System.Drawing.Point(4, 22)
        Me.tabViewAll.Name = "tabViewAll"
        Me.tabViewAll.Padding = New System.Windows.Forms.Padding(3)
        Me.tabViewAll.Size = New System.Drawing.Size(565, 207)
        Me.tabViewAll.TabIndex = 1
        Me.tabViewAll.Text = "Data Table"
        Me.tabViewAll.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Panel2, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnRefresh, 4, 1)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 4
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(559, 201)
        Me.TableLayoutPanel3.TabIndex = 11
        '
        'Panel2
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.Panel2, 4)
        Me.Panel2.Controls.Add(Me.DataGridView2)
        Me.Panel2.Controls.Add(Me.DataGridView1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(13, 41)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(533, 147)
        Me.Panel2.TabIndex = 12
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView2.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(533, 147)
        Me.DataGridView2.TabIndex = 1
        Me.DataGridView2.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(0, 0)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(533, 147)
        Me.DataGridView1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label1.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label1, 2)
        Me.Label1.Location = New System.Drawing.Point(13, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Selected Data Point"
        '
        'tabOptions
        '
        Me.tabOptions.BackColor = System.Drawing.Color.Transparent
        Me.tabOptions.Controls.Add(Me.TableLayoutPanel2)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(565, 207)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "Options"
        Me.tabOptions.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 5
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectAll, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.btnApply, 3, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.chklstFields, 2, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 3, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectInverse, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSelectNone, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.btnOpen, 3, 3)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 8
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(565, 207)
        Me.TableLayoutPanel2.TabIndex = 49
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "")
        Me.ImageList1.Images.SetKeyName(5, "")
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label2.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label2, 2)
        Me.Label2.Location = New System.Drawing.Point(41, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(216, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Select Fields to show at the Data Point View"
        '
        'chklstFields
        '
        Me.chklstFields.CheckOnClick = True
        Me.chklstFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.chklstFields.FormattingEnabled = True
        Me.chklstFields.Location = New System.Drawing.Point(41, 41)
        Me.chklstFields.Name = "chklstFields"
        Me.TableLayoutPanel2.SetRowSpan(Me.chklstFields, 5)
        Me.chklstFields.Size = New System.Drawing.Size(243, 139)
        Me.chklstFields.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnCancel.Location = New System.Drawing.Point(438, 275)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(58, 22)
        Me.btnCancel.TabIndex = 25
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cboAllItems
        '
        Me.cboAllItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.SetColumnSpan(Me.cboAllItems, 2)
        Me.cboAllItems.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAllItems.Enabled = False
        Me.cboAllItems.FormattingEnabled = True
        Me.cboAllItems.Location = New System.Drawing.Point(118, 6)
        Me.cboAllItems.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.cboAllItems.Name = "cboAllItems"
        Me.cboAllItems.Size = New System.Drawing.Size(298, 21)
        Me.cboAllItems.TabIndex = 31
        '
        'lnkSelectedItem
        '
        Me.lnkSelectedItem.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lnkSelectedItem.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lnkSelectedItem, 2)
        Me.lnkSelectedItem.Location = New System.Drawing.Point(40, 9)
        Me.lnkSelectedItem.Name = "lnkSelectedItem"
        Me.lnkSelectedItem.Size = New System.Drawing.Size(72, 13)
        Me.lnkSelectedItem.TabIndex = 33
        Me.lnkSelectedItem.TabStop = True
        Me.lnkSelectedItem.Text = "Selected Item"
        '
        'btnOptionsForward
        '
        Me.btnOptionsForward.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnOptionsForward.Image = CType(resources.GetObject("btnOptionsForward.Image"), System.Drawing.Image)
        Me.btnOptionsForward.Location = New System.Drawing.Point(118, 276)
        Me.btnOptionsForward.Name = "btnOptionsForward"
        Me.btnOptionsForward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsForward.TabIndex = 28
        '
        'btnOptionsBackward
        '
        Me.btnOptionsBackward.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOptionsBackward.Image = CType(resources.GetObject("btnOptionsBackward.Image"), System.Drawing.Image)
        Me.btnOptionsBackward.Location = New System.Drawing.Point(12, 276)
        Me.btnOptionsBackward.Name = "btnOptionsBackward"
        Me.btnOptionsBackward.Size = New System.Drawing.Size(20, 20)
        Me.btnOptionsBackward.TabIndex = 27
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(524, 13)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(22, 22)
        Me.btnRefresh.TabIndex = 8
        '
        'btnSelectAll
        '
        Me.btnSelectAll.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSelectAll.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectAll.ForeColor = System.Drawing.Color.Green
        Me.btnSelectAll.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectAll.ImageIndex = 0
        Me.btnSelectAll.ImageList = Me.ImageList1
        Me.btnSelectAll.Location = New System.Drawing.Point(13, 78)
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.Size = New System.Drawing.Size(22, 22)
        Me.btnSelectAll.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.btnSelectAll, "Select All")
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnApply.Image = CType(resources.GetObject("btnApply.Image"), System.Drawing.Image)
        Me.btnApply.Location = New System.Drawing.Point(290, 134)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(22, 22)
        Me.btnApply.TabIndex = 9
        '
        'btnSave
        '
        Me.btnSave.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.Location = New System.Drawing.Point(290, 106)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(22, 22)
        Me.btnSave.TabIndex = 11
        '
        'btnSelectInverse
        '
        Me.btnSelectInverse.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSelectInverse.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectInverse.ForeColor = System.Drawing.Color.Green
        Me.btnSelectInverse.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectInverse.ImageIndex = 2
        Me.btnSelectInverse.ImageList = Me.ImageList1
        Me.btnSelectInverse.Location = New System.Drawing.Point(13, 134)
        Me.btnSelectInverse.Name = "btnSelectInverse"
        Me.btnSelectInverse.Size = New System.Drawing.Size(22, 22)
        Me.btnSelectInverse.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.btnSelectInverse, "Inverse selection")
        '
        'btnSelectNone
        '
        Me.btnSelectNone.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.btnSelectNone.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSelectNone.ForeColor = System.Drawing.Color.Green
        Me.btnSelectNone.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.btnSelectNone.ImageIndex = 1
        Me.btnSelectNone.ImageList = Me.ImageList1
        Me.btnSelectNone.Location = New System.Drawing.Point(13, 106)
        Me.btnSelectNone.Name = "btnSelectNone"
        Me.btnSelectNone.Size = New System.Drawing.Size(22, 22)
        Me.btnSelectNone.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.btnSelectNone, "Select none")
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(290, 78)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(22, 22)
        Me.btnOpen.TabIndex = 10
        '
        'frmEditLocationItemInDatabase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 323)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditLocationItemInDatabase"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Location"
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tabStd.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.grpOutPut.ResumeLayout(False)
        Me.pnlText.ResumeLayout(False)
        Me.pnlText.PerformLayout()
        Me.pnlLabel.ResumeLayout(False)
        Me.tabViewAll.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOptions.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents StatusBar1 As System.Windows.Forms.StatusBar
    Friend WithEvents stpFront As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpBack As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpMessage As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpNext As System.Windows.Forms.StatusBarPanel
    Friend WithEvents stpEnd As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabStd As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents grpOutPut As System.Windows.Forms.GroupBox
    Friend WithEvents pnlText As System.Windows.Forms.Panel
    Friend WithEvents txt01 As System.Windows.Forms.TextBox
    Friend WithEvents txt02 As System.Windows.Forms.TextBox
    Friend WithEvents txt03 As System.Windows.Forms.TextBox
    Friend WithEvents txt04 As System.Windows.Forms.TextBox
    Friend WithEvents txt05 As System.Windows.Forms.TextBox
    Friend WithEvents txt06 As System.Windows.Forms.TextBox
    Friend WithEvents txt07 As System.Windows.Forms.TextBox
    Friend WithEvents Splitter3 As System.Windows.Forms.Splitter
    Friend WithEvents pnlLabel As System.Windows.Forms.Panel
    Friend WithEvents lbl01 As System.Windows.Forms.Label
    Friend WithEvents lbl02 As System.Windows.Forms.Label
    Friend WithEvents lbl03 As System.Windows.Forms.Label
    Friend WithEvents lbl04 As System.Windows.Forms.Label
    Friend WithEvents lbl05 As System.Windows.Forms.Label
    Friend WithEvents lbl06 As System.Windows.Forms.Label
    Friend WithEvents lbl07 As System.Windows.Forms.Label
    Friend WithEvents tabViewAll As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chklstFields As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOptionsBackward As System.Windows.Forms.Button
    Friend WithEvents btnOptionsForward As System.Windows.Forms.Button
    Friend WithEvents lblShow As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents btnSelectInverse As System.Windows.Forms.Button
    Public WithEvents btnSelectNone As System.Windows.Forms.Button
    Public WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cboAllItems As System.Windows.Forms.ComboBox
    Friend WithEvents lnkSelectedItem As System.Windows.Forms.LinkLabel
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
End Class
End Namespace
