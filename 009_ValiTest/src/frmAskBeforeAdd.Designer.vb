<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAskBeforeAdd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAskBeforeAdd))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optMakeNew = New System.Windows.Forms.RadioButton()
        Me.optSimpleAppend = New System.Windows.Forms.RadioButton()
        Me.btnRun = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkSetTable = New System.Windows.Forms.LinkLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabOptions = New System.Windows.Forms.TabPage()
        Me.lnkPathFinder = New System.Windows.Forms.LinkLabel()
        Me.lblSummaryPath = New System.Windows.Forms.Label()
        Me.lblSummaryTableName = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optMySQL = New System.Windows.Forms.RadioButton()
        Me.optSQLServer = New System.Windows.Forms.RadioButton()
        Me.optAccess = New System.Windows.Forms.RadioButton()
        Me.tabMoreOptions = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lnkDupCheck = New System.Windows.Forms.LinkLabel()
        Me.chkKeepExtraFields = New System.Windows.Forms.CheckBox()
        Me.optReaplce = New System.Windows.Forms.RadioButton()
        Me.optAllNewRecords = New System.Windows.Forms.RadioButton()
        Me.optAllRecords = New System.Windows.Forms.RadioButton()
        Me.tabSQL = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnSQL_ConnectionTest = New System.Windows.Forms.Button()
        Me.btnSaveQuickLinkAs_SQL = New System.Windows.Forms.Button()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.txtInput5 = New System.Windows.Forms.TextBox()
        Me.txtInput4 = New System.Windows.Forms.TextBox()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.txtInput3 = New System.Windows.Forms.TextBox()
        Me.txtInput2 = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.txtInput1 = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.cboQuickLink_SQL = New System.Windows.Forms.ComboBox()
        Me.tabMySQL = New System.Windows.Forms.TabPage()
        Me.txtInputMySQL4 = New System.Windows.Forms.TextBox()
        Me.txtInputMySQL5 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtInputMySQL2 = New System.Windows.Forms.TextBox()
        Me.txtInputMySQL1 = New System.Windows.Forms.TextBox()
        Me.txtInputMySQL3 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMy2 = New System.Windows.Forms.Label()
        Me.lblMy1 = New System.Windows.Forms.Label()
        Me.btnPreview = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabOptions.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabMoreOptions.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tabSQL.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabMySQL.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optMakeNew)
        Me.GroupBox1.Controls.Add(Me.optSimpleAppend)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 61)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(382, 62)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Access EPIPHINY Database"
        '
        'optMakeNew
        '
        Me.optMakeNew.Location = New System.Drawing.Point(206, 26)
        Me.optMakeNew.Name = "optMakeNew"
        Me.optMakeNew.Size = New System.Drawing.Size(150, 20)
        Me.optMakeNew.TabIndex = 1
        Me.optMakeNew.Text = " Make a new target table"
        Me.ToolTip1.SetToolTip(Me.optMakeNew, "Find your existing EPIPHINY database and the system will make a copy of it and empty table [tData], so all the other tables are still the same while table [tData] only contains the new records.")
        '
        'optSimpleAppend
        '
        Me.optSimpleAppend.Checked = True
        Me.optSimpleAppend.Location = New System.Drawing.Point(16, 26)
        Me.optSimpleAppend.Name = "optSimpleAppend"
        Me.optSimpleAppend.Size = New System.Drawing.Size(184, 20)
        Me.optSimpleAppend.TabIndex = 0
        Me.optSimpleAppend.TabStop = True
        Me.optSimpleAppend.Text = " Add data to target table"
        Me.ToolTip1.SetToolTip(Me.optSimpleAppend, "All other tables in your EPIPHINY database remain the same, new data are added to table [tData].")
        '
        'btnRun
        '
        Me.btnRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRun.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRun.Location = New System.Drawing.Point(369, 253)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(52, 22)
        Me.btnRun.TabIndex = 0
        Me.btnRun.Text = "OK"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(317, 253)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(52, 22)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "Cancel"
        '
        'lnkSetTable
        '
        Me.lnkSetTable.AutoSize = True
        Me.lnkSetTable.Location = New System.Drawing.Point(17, 135)
        Me.lnkSetTable.Name = "lnkSetTable"
        Me.lnkSetTable.Size = New System.Drawing.Size(131, 13)
        Me.lnkSetTable.TabIndex = 6
        Me.lnkSetTable.TabStop = True
        Me.lnkSetTable.Text = "Desternation Table Name:"
        Me.ToolTip1.SetToolTip(Me.lnkSetTable, "Click the link to reset it.")
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.tabOptions)
        Me.TabControl1.Controls.Add(Me.tabMoreOptions)
        Me.TabControl1.Controls.Add(Me.tabSQL)
        Me.TabControl1.Controls.Add(Me.tabMySQL)
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(417, 244)
        Me.TabControl1.TabIndex = 3
        '
        'tabOptions
        '
        Me.tabOptions.Controls.Add(Me.lnkPathFinder)
        Me.tabOptions.Controls.Add(Me.lnkSetTable)
        Me.tabOptions.Controls.Add(Me.lblSummaryPath)
        Me.tabOptions.Controls.Add(Me.lblSummaryTableName)
        Me.tabOptions.Controls.Add(Me.GroupBox2)
        Me.tabOptions.Controls.Add(Me.GroupBox1)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(409, 218)
        Me.tabOptions.TabIndex = 0
        Me.tabOptions.Text = "Options"
        '
        'lnkPathFinder
        '
        Me.lnkPathFinder.AutoSize = True
        Me.lnkPathFinder.Location = New System.Drawing.Point(17, 161)
        Me.lnkPathFinder.Name = "lnkPathFinder"
        Me.lnkPathFinder.Size = New System.Drawing.Size(144, 13)
        Me.lnkPathFinder.TabIndex = 7
        Me.lnkPathFinder.TabStop = True
        Me.lnkPathFinder.Text = "Desternation Database Path:"
        '
        'lblSummaryPath
        '
        Me.lblSummaryPath.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSummaryPath.Location = New System.Drawing.Point(23, 180)
        Me.lblSummaryPath.Name = "lblSummaryPath"
        Me.lblSummaryPath.Size = New System.Drawing.Size(366, 26)
        Me.lblSummaryPath.TabIndex = 5
        '
        'lblSummaryTableName
        '
        Me.lblSummaryTableName.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSummaryTableName.Location = New System.Drawing.Point(152, 135)
        Me.lblSummaryTableName.Name = "lblSummaryTableName"
        Me.lblSummaryTableName.Size = New System.Drawing.Size(231, 13)
        Me.lblSummaryTableName.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optMySQL)
        Me.GroupBox2.Controls.Add(Me.optSQLServer)
        Me.GroupBox2.Controls.Add(Me.optAccess)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 13)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(384, 44)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'optMySQL
        '
        Me.optMySQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optMySQL.Location = New System.Drawing.Point(284, 14)
        Me.optMySQL.Name = "optMySQL"
        Me.optMySQL.Size = New System.Drawing.Size(80, 20)
        Me.optMySQL.TabIndex = 2
        Me.optMySQL.Text = " MySQL"
        '
        'optSQLServer
        '
        Me.optSQLServer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optSQLServer.Location = New System.Drawing.Point(144, 14)
        Me.optSQLServer.Name = "optSQLServer"
        Me.optSQLServer.Size = New System.Drawing.Size(78, 20)
        Me.optSQLServer.TabIndex = 1
        Me.optSQLServer.Text = "SQL Server"
        '
        'optAccess
        '
        Me.optAccess.Checked = True
        Me.optAccess.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAccess.Location = New System.Drawing.Point(12, 14)
        Me.optAccess.Name = "optAccess"
        Me.optAccess.Size = New System.Drawing.Size(80, 20)
        Me.optAccess.TabIndex = 0
        Me.optAccess.TabStop = True
        Me.optAccess.Text = " Access"
        '
        'tabMoreOptions
        '
        Me.tabMoreOptions.Controls.Add(Me.GroupBox3)
        Me.tabMoreOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabMoreOptions.Name = "tabMoreOptions"
        Me.tabMoreOptions.Size = New System.Drawing.Size(409, 218)
        Me.tabMoreOptions.TabIndex = 3
        Me.tabMoreOptions.Text = "More Options"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lnkDupCheck)
        Me.GroupBox3.Controls.Add(Me.chkKeepExtraFields)
        Me.GroupBox3.Controls.Add(Me.optReaplce)
        Me.GroupBox3.Controls.Add(Me.optAllNewRecords)
        Me.GroupBox3.Controls.Add(Me.optAllRecords)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(382, 177)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "EPIPHINY Database"
        '
        'lnkDupCheck
        '
        Me.lnkDupCheck.AutoSize = True
        Me.lnkDupCheck.Location = New System.Drawing.Point(37, 58)
        Me.lnkDupCheck.Name = "lnkDupCheck"
        Me.lnkDupCheck.Size = New System.Drawing.Size(124, 13)
        Me.lnkDupCheck.TabIndex = 3
        Me.lnkDupCheck.TabStop = True
        Me.lnkDupCheck.Text = "Check potential overlaps"
        '
        'chkKeepExtraFields
        '
        Me.chkKeepExtraFields.Enabled = False
        Me.chkKeepExtraFields.Location = New System.Drawing.Point(16, 142)
        Me.chkKeepExtraFields.Name = "chkKeepExtraFields"
        Me.chkKeepExtraFields.Size = New System.Drawing.Size(280, 24)
        Me.chkKeepExtraFields.TabIndex = 8
        Me.chkKeepExtraFields.Text = " Still keep the extra fields"
        '
        'optReaplce
        '
        Me.optReaplce.Location = New System.Drawing.Point(16, 84)
        Me.optReaplce.Name = "optReaplce"
        Me.optReaplce.Size = New System.Drawing.Size(356, 24)
        Me.optReaplce.TabIndex = 6
        Me.optReaplce.Text = " Append all records, replace the existing duplicated records if any"
        '
        'optAllNewRecords
        '
        Me.optAllNewRecords.Location = New System.Drawing.Point(16, 113)
        Me.optAllNewRecords.Name = "optAllNewRecords"
        Me.optAllNewRecords.Size = New System.Drawing.Size(284, 24)
        Me.optAllNewRecords.TabIndex = 7
        Me.optAllNewRecords.Text = " Append new records only."
        '
        'optAllRecords
        '
        Me.optAllRecords.Checked = True
        Me.optAllRecords.Location = New System.Drawing.Point(16, 24)
        Me.optAllRecords.Name = "optAllRecords"
        Me.optAllRecords.Size = New System.Drawing.Size(284, 24)
        Me.optAllRecords.TabIndex = 5
        Me.optAllRecords.TabStop = True
        Me.optAllRecords.Text = " Append all records"
        '
        'tabSQL
        '
        Me.tabSQL.Controls.Add(Me.TableLayoutPanel1)
        Me.tabSQL.Location = New System.Drawing.Point(4, 22)
        Me.tabSQL.Name = "tabSQL"
        Me.tabSQL.Size = New System.Drawing.Size(409, 218)
        Me.tabSQL.TabIndex = 1
        Me.tabSQL.Text = "SQL server"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 5
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 117.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSQL_ConnectionTest, 3, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSaveQuickLinkAs_SQL, 2, 13)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput5, 2, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput4, 2, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl2, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl3, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput3, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput2, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl5, 1, 11)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput1, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lbl4, 1, 9)
        Me.TableLayoutPanel1.Controls.Add(Me.cboQuickLink_SQL, 2, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 15
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(409, 218)
        Me.TableLayoutPanel1.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(13, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(111, 20)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Saved Quick Link"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnSQL_ConnectionTest
        '
        Me.btnSQL_ConnectionTest.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSQL_ConnectionTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSQL_ConnectionTest.Location = New System.Drawing.Point(301, 184)
        Me.btnSQL_ConnectionTest.Name = "btnSQL_ConnectionTest"
        Me.btnSQL_ConnectionTest.Size = New System.Drawing.Size(95, 22)
        Me.btnSQL_ConnectionTest.TabIndex = 4
        Me.btnSQL_ConnectionTest.Text = "Test Connection "
        '
        'btnSaveQuickLinkAs_SQL
        '
        Me.btnSaveQuickLinkAs_SQL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaveQuickLinkAs_SQL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveQuickLinkAs_SQL.Location = New System.Drawing.Point(130, 184)
        Me.btnSaveQuickLinkAs_SQL.Name = "btnSaveQuickLinkAs_SQL"
        Me.btnSaveQuickLinkAs_SQL.Size = New System.Drawing.Size(116, 22)
        Me.btnSaveQuickLinkAs_SQL.TabIndex = 4
        Me.btnSaveQuickLinkAs_SQL.Text = "Save Quick Link As"
        '
        'lbl1
        '
        Me.lbl1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl1.Location = New System.Drawing.Point(13, 36)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(111, 20)
        Me.lbl1.TabIndex = 1
        Me.lbl1.Text = "SQl Server Network"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput5
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput5, 2)
        Me.txtInput5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput5.Location = New System.Drawing.Point(130, 153)
        Me.txtInput5.Name = "txtInput5"
        Me.txtInput5.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtInput5.Size = New System.Drawing.Size(266, 20)
        Me.txtInput5.TabIndex = 4
        '
        'txtInput4
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput4, 2)
        Me.txtInput4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput4.Location = New System.Drawing.Point(130, 124)
        Me.txtInput4.Name = "txtInput4"
        Me.txtInput4.Size = New System.Drawing.Size(266, 20)
        Me.txtInput4.TabIndex = 3
        '
        'lbl2
        '
        Me.lbl2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl2.Location = New System.Drawing.Point(13, 65)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(111, 20)
        Me.lbl2.TabIndex = 3
        Me.lbl2.Text = "SQL Server Name"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl3
        '
        Me.lbl3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl3.Location = New System.Drawing.Point(13, 94)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(111, 20)
        Me.lbl3.TabIndex = 5
        Me.lbl3.Text = "Database Name"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput3
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput3, 2)
        Me.txtInput3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput3.Location = New System.Drawing.Point(130, 95)
        Me.txtInput3.Name = "txtInput3"
        Me.txtInput3.Size = New System.Drawing.Size(266, 20)
        Me.txtInput3.TabIndex = 2
        '
        'txtInput2
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput2, 2)
        Me.txtInput2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput2.Location = New System.Drawing.Point(130, 66)
        Me.txtInput2.Name = "txtInput2"
        Me.txtInput2.Size = New System.Drawing.Size(266, 20)
        Me.txtInput2.TabIndex = 1
        '
        'lbl5
        '
        Me.lbl5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl5.Location = New System.Drawing.Point(13, 152)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(111, 20)
        Me.lbl5.TabIndex = 9
        Me.lbl5.Text = "Password"
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.txtInput1, 2)
        Me.txtInput1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtInput1.Location = New System.Drawing.Point(130, 37)
        Me.txtInput1.Name = "txtInput1"
        Me.txtInput1.Size = New System.Drawing.Size(266, 20)
        Me.txtInput1.TabIndex = 0
        '
        'lbl4
        '
        Me.lbl4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl4.Location = New System.Drawing.Point(13, 123)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(111, 20)
        Me.lbl4.TabIndex = 7
        Me.lbl4.Text = "User Name"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboQuickLink_SQL
        '
        Me.cboQuickLink_SQL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cboQuickLink_SQL.FormattingEnabled = True
        Me.cboQuickLink_SQL.Location = New System.Drawing.Point(130, 8)
        Me.cboQuickLink_SQL.Name = "cboQuickLink_SQL"
        Me.cboQuickLink_SQL.Size = New System.Drawing.Size(130, 21)
        Me.cboQuickLink_SQL.TabIndex = 10
        '
        'tabMySQL
        '
        Me.tabMySQL.Controls.Add(Me.txtInputMySQL4)
        Me.tabMySQL.Controls.Add(Me.txtInputMySQL5)
        Me.tabMySQL.Controls.Add(Me.Label1)
        Me.tabMySQL.Controls.Add(Me.Label2)
        Me.tabMySQL.Controls.Add(Me.txtInputMySQL2)
        Me.tabMySQL.Controls.Add(Me.txtInputMySQL1)
        Me.tabMySQL.Controls.Add(Me.txtInputMySQL3)
        Me.tabMySQL.Controls.Add(Me.Label3)
        Me.tabMySQL.Controls.Add(Me.lblMy2)
        Me.tabMySQL.Controls.Add(Me.lblMy1)
        Me.tabMySQL.Location = New System.Drawing.Point(4, 22)
        Me.tabMySQL.Name = "tabMySQL"
        Me.tabMySQL.Size = New System.Drawing.Size(409, 218)
        Me.tabMySQL.TabIndex = 2
        Me.tabMySQL.Text = "MySQL"
        '
        'txtInputMySQL4
        '
        Me.txtInputMySQL4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInputMySQL4.Location = New System.Drawing.Point(122, 102)
        Me.txtInputMySQL4.Name = "txtInputMySQL4"
        Me.txtInputMySQL4.Size = New System.Drawing.Size(277, 20)
        Me.txtInputMySQL4.TabIndex = 3
        '
        'txtInputMySQL5
        '
        Me.txtInputMySQL5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInputMySQL5.Location = New System.Drawing.Point(122, 131)
        Me.txtInputMySQL5.Name = "txtInputMySQL5"
        Me.txtInputMySQL5.Size = New System.Drawing.Size(277, 20)
        Me.txtInputMySQL5.TabIndex = 4
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 131)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 20)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Password"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 20)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "User Name"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInputMySQL2
        '
        Me.txtInputMySQL2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInputMySQL2.Location = New System.Drawing.Point(122, 44)
        Me.txtInputMySQL2.Name = "txtInputMySQL2"
        Me.txtInputMySQL2.Size = New System.Drawing.Size(277, 20)
        Me.txtInputMySQL2.TabIndex = 1
        '
        'txtInputMySQL1
        '
        Me.txtInputMySQL1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInputMySQL1.Location = New System.Drawing.Point(122, 15)
        Me.txtInputMySQL1.Name = "txtInputMySQL1"
        Me.txtInputMySQL1.Size = New System.Drawing.Size(277, 20)
        Me.txtInputMySQL1.TabIndex = 0
        '
        'txtInputMySQL3
        '
        Me.txtInputMySQL3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInputMySQL3.Location = New System.Drawing.Point(122, 73)
        Me.txtInputMySQL3.Name = "txtInputMySQL3"
        Me.txtInputMySQL3.Size = New System.Drawing.Size(277, 20)
        Me.txtInputMySQL3.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 20)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Database Name"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMy2
        '
        Me.lblMy2.Location = New System.Drawing.Point(10, 44)
        Me.lblMy2.Name = "lblMy2"
        Me.lblMy2.Size = New System.Drawing.Size(104, 20)
        Me.lblMy2.TabIndex = 13
        Me.lblMy2.Text = "Port Number"
        Me.lblMy2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMy1
        '
        Me.lblMy1.Location = New System.Drawing.Point(10, 15)
        Me.lblMy1.Name = "lblMy1"
        Me.lblMy1.Size = New System.Drawing.Size(104, 20)
        Me.lblMy1.TabIndex = 11
        Me.lblMy1.Text = "Host Address"
        Me.lblMy1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPreview
        '
        Me.btnPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreview.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPreview.Location = New System.Drawing.Point(20, 253)
        Me.btnPreview.Name = "btnPreview"
        Me.btnPreview.Size = New System.Drawing.Size(116, 22)
        Me.btnPreview.TabIndex = 1
        Me.btnPreview.Text = "Preview target table"
        '
        'frmAskBeforeAdd
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(429, 282)
        Me.Controls.Add(Me.btnPreview)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRun)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(445, 320)
        Me.Name = "frmAskBeforeAdd"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Add Data to EPIPHINY Database"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabOptions.ResumeLayout(False)
        Me.tabOptions.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.tabMoreOptions.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.tabSQL.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.tabMySQL.ResumeLayout(False)
        Me.tabMySQL.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents optMakeNew As System.Windows.Forms.RadioButton
    Friend WithEvents optSimpleAppend As System.Windows.Forms.RadioButton
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabSQL As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optAccess As System.Windows.Forms.RadioButton
    Friend WithEvents optMySQL As System.Windows.Forms.RadioButton
    Friend WithEvents optSQLServer As System.Windows.Forms.RadioButton
    Friend WithEvents txtInput2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput1 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput3 As System.Windows.Forms.TextBox
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents txtInput4 As System.Windows.Forms.TextBox
    Friend WithEvents txtInput5 As System.Windows.Forms.TextBox
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents tabOptions As System.Windows.Forms.TabPage
    Friend WithEvents btnPreview As System.Windows.Forms.Button
    Friend WithEvents tabMySQL As System.Windows.Forms.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtInputMySQL4 As System.Windows.Forms.TextBox
    Friend WithEvents txtInputMySQL5 As System.Windows.Forms.TextBox
    Friend WithEvents txtInputMySQL2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInputMySQL1 As System.Windows.Forms.TextBox
    Friend WithEvents txtInputMySQL3 As System.Windows.Forms.TextBox
    Friend WithEvents lblMy2 As System.Windows.Forms.Label
    Friend WithEvents lblMy1 As System.Windows.Forms.Label
    Friend WithEvents tabMoreOptions As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkKeepExtraFields As System.Windows.Forms.CheckBox
    Friend WithEvents optAllNewRecords As System.Windows.Forms.RadioButton
    Friend WithEvents optAllRecords As System.Windows.Forms.RadioButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnSQL_ConnectionTest As System.Windows.Forms.Button
    Friend WithEvents btnSaveQuickLinkAs_SQL As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboQuickLink_SQL As System.Windows.Forms.ComboBox
    Friend WithEvents optReaplce As System.Windows.Forms.RadioButton
    Friend WithEvents lnkDupCheck As System.Windows.Forms.LinkLabel
    Friend WithEvents lblSummaryPath As System.Windows.Forms.Label
    Friend WithEvents lblSummaryTableName As System.Windows.Forms.Label
    Friend WithEvents lnkPathFinder As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSetTable As System.Windows.Forms.LinkLabel

    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
