Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
		'
		'lnkNormalResampling
		'
		Me.lnkNormalResampling.Size = New System.Drawing.Size(202, 13)
		Me.lnkNormalResampling.TabIndex = 54
		Me.lnkNormalResampling.TabStop = True
		Me.lnkNormalResampling.Text = "Resample the data by location/parameter"
		'
		'lnkQuickResampling
		'
		Me.lnkQuickResampling.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lnkQuickResampling.AutoSize = True
		Me.lnkQuickResampling.Location = New System.Drawing.Point(18, 277)
		Me.lnkQuickResampling.Name = "lnkQuickResampling"
		Me.lnkQuickResampling.Size = New System.Drawing.Size(88, 13)
		Me.lnkQuickResampling.TabIndex = 53
		Me.lnkQuickResampling.TabStop = True
		Me.lnkQuickResampling.Text = "Quick resampling"
		'
		'btnGraphNow
		'
		Me.btnGraphNow.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnGraphNow.Image = CType(resources.GetObject("btnGraphNow.Image"), System.Drawing.Image)
        Me.btnGraphNow.Location = New System.Drawing.Point(689, 60)
		Me.btnGraphNow.Name = "btnGraphNow"
		Me.btnGraphNow.Size = New System.Drawing.Size(24, 24)
		Me.btnGraphNow.TabIndex = 48
		Me.ToolTip1.SetToolTip(Me.btnGraphNow, "When the Graph contains too much data, it will take quite a while to draw the gra" & _
				"ph, please click here to start.")
        Me.btnGraphNow.Visible = False
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.Location = New System.Drawing.Point(348, 20)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(99, 13)
		Me.Label9.TabIndex = 44
		Me.Label9.Text = "Select numeric field"
		'
		'cboSelectField
		'
		Me.cboSelectField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboSelectField.Location = New System.Drawing.Point(484, 16)
		Me.cboSelectField.Name = "cboSelectField"
		Me.cboSelectField.Size = New System.Drawing.Size(193, 21)
		Me.cboSelectField.TabIndex = 43
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.Location = New System.Drawing.Point(348, 68)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(123, 13)
		Me.Label7.TabIndex = 38
		Me.Label7.Text = "Select sample parameter"
		'
		'cboGraphParameterAll
		'
		Me.cboGraphParameterAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboGraphParameterAll.Location = New System.Drawing.Point(484, 64)
		Me.cboGraphParameterAll.Name = "cboGraphParameterAll"
		Me.cboGraphParameterAll.Size = New System.Drawing.Size(193, 21)
		Me.cboGraphParameterAll.TabIndex = 37
		'
		'PegoAll
		'
		Me.PegoAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.PegoAll.Location = New System.Drawing.Point(344, 96)
		Me.PegoAll.Name = "PegoAll"
		Me.PegoAll.Size = New System.Drawing.Size(369, 294)
		Me.PegoAll.TabIndex = 36
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(348, 44)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(113, 13)
		Me.Label1.TabIndex = 35
		Me.Label1.Text = "Select sample location"
		'
		'cboGraphLocationAll
		'
		Me.cboGraphLocationAll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboGraphLocationAll.Location = New System.Drawing.Point(484, 40)
		Me.cboGraphLocationAll.Name = "cboGraphLocationAll"
		Me.cboGraphLocationAll.Size = New System.Drawing.Size(193, 21)
		Me.cboGraphLocationAll.TabIndex = 34
		'
		'grpDups
		'
		Me.grpDups.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.grpDups.Controls.Add(Me.chkKeepNewer)
		Me.grpDups.Controls.Add(Me.chkDupsWithNoNulls)
		Me.grpDups.Controls.Add(Me.btnFieldsRemove)
		Me.grpDups.Controls.Add(Me.btnFieldsAdd)
		Me.grpDups.Controls.Add(Me.lstAllFieldsForDupsChecking)
		Me.grpDups.Controls.Add(Me.lstSelectedFields)
		Me.grpDups.Controls.Add(Me.btnShowDups)
		Me.grpDups.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpDups.Location = New System.Drawing.Point(8, 12)
		Me.grpDups.Name = "grpDups"
		Me.grpDups.Size = New System.Drawing.Size(328, 229)
		Me.grpDups.TabIndex = 17
		Me.grpDups.TabStop = False
		Me.grpDups.Text = "Field(s) for Duplicates Checking"
		'
		'chkKeepNewer
		'
		Me.chkKeepNewer.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chkKeepNewer.AutoSize = True
		Me.chkKeepNewer.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkKeepNewer.Location = New System.Drawing.Point(14, 201)
		Me.chkKeepNewer.Name = "chkKeepNewer"
		Me.chkKeepNewer.Size = New System.Drawing.Size(130, 18)
		Me.chkKeepNewer.TabIndex = 39
		Me.chkKeepNewer.Text = " Keep newer records"
		Me.ToolTip1.SetToolTip(Me.chkKeepNewer, "Sort by ID, lower ID usually means older record.")
		'
		'chkDupsWithNoNulls
		'
		Me.chkDupsWithNoNulls.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.chkDupsWithNoNulls.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkDupsWithNoNulls.Location = New System.Drawing.Point(14, 176)
		Me.chkDupsWithNoNulls.Name = "chkDupsWithNoNulls"
		Me.chkDupsWithNoNulls.Size = New System.Drawing.Size(292, 16)
		Me.chkDupsWithNoNulls.TabIndex = 38
		Me.chkDupsWithNoNulls.Text = " Preserve the null values in the new added column(s)"
		'
		'btnFieldsRemove
		'
		Me.btnFieldsRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnFieldsRemove.Image = CType(resources.GetObject("btnFieldsRemove.Image"), System.Drawing.Image)
		Me.btnFieldsRemove.Location = New System.Drawing.Point(152, 132)
		Me.btnFieldsRemove.Name = "btnFieldsRemove"
		Me.btnFieldsRemove.Size = New System.Drawing.Size(24, 22)
		Me.btnFieldsRemove.TabIndex = 37
		'
		'btnFieldsAdd
		'
		Me.btnFieldsAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnFieldsAdd.Image = CType(resources.GetObject("btnFieldsAdd.Image"), System.Drawing.Image)
		Me.btnFieldsAdd.Location = New System.Drawing.Point(152, 92)
		Me.btnFieldsAdd.Name = "btnFieldsAdd"
		Me.btnFieldsAdd.Size = New System.Drawing.Size(24, 22)
		Me.btnFieldsAdd.TabIndex = 36
		'
		'lstAllFieldsForDupsChecking
		'
		Me.lstAllFieldsForDupsChecking.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lstAllFieldsForDupsChecking.Location = New System.Drawing.Point(12, 24)
		Me.lstAllFieldsForDupsChecking.Name = "lstAllFieldsForDupsChecking"
		Me.lstAllFieldsForDupsChecking.Size = New System.Drawing.Size(132, 134)
		Me.lstAllFieldsForDupsChecking.TabIndex = 1
		'
		'lstSelectedFields
		'
		Me.lstSelectedFields.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.lstSelectedFields.ForeColor = System.Drawing.Color.Red
		Me.lstSelectedFields.Items.AddRange(New Object() {"SampleLocation", "SampleDate", "Parameter", "TextResult"})
		Me.lstSelectedFields.Location = New System.Drawing.Point(184, 24)
		Me.lstSelectedFields.Name = "lstSelectedFields"
		Me.lstSelectedFields.Size = New System.Drawing.Size(132, 134)
		Me.lstSelectedFields.TabIndex = 0
		'
		'btnShowDups
		'
		Me.btnShowDups.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnShowDups.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnShowDups.Location = New System.Drawing.Point(220, 199)
		Me.btnShowDups.Name = "btnShowDups"
		Me.btnShowDups.Size = New System.Drawing.Size(96, 22)
		Me.btnShowDups.TabIndex = 16
		Me.btnShowDups.Text = "Show duplicates"
		'
		'tabDataChecker
		'
		Me.tabDataChecker.Controls.Add(Me.Panel_DC_Right)
		Me.tabDataChecker.Controls.Add(Me.Splitter4)
		Me.tabDataChecker.Controls.Add(Me.Panel_DC_Middle)
		Me.tabDataChecker.Controls.Add(Me.Splitter12)
		Me.tabDataChecker.Controls.Add(Me.Panel_DC_Left)
		Me.tabDataChecker.Controls.Add(Me.Panel_DC_Top)
		Me.tabDataChecker.Location = New System.Drawing.Point(4, 26)
		Me.tabDataChecker.Name = "tabDataChecker"
		Me.tabDataChecker.Size = New System.Drawing.Size(721, 400)
		Me.tabDataChecker.TabIndex = 15
		Me.tabDataChecker.Text = "Data Checker"
		'
		'Panel_DC_Right
		'
		Me.Panel_DC_Right.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel_DC_Right.Controls.Add(Me.TableLayoutPanel_DataChecker_OverAll)
		Me.Panel_DC_Right.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel_DC_Right.Location = New System.Drawing.Point(484, 44)
		Me.Panel_DC_Right.Name = "Panel_DC_Right"
		Me.Panel_DC_Right.Size = New System.Drawing.Size(237, 356)
		Me.Panel_DC_Right.TabIndex = 46
		'
		'TableLayoutPanel_DataChecker_OverAll
		'
		Me.TableLayoutPanel_DataChecker_OverAll.ColumnCount = 3
		Me.TableLayoutPanel_DataChecker_OverAll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
		Me.TableLayoutPanel_DataChecker_OverAll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_DataChecker_OverAll.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
		Me.TableLayoutPanel_DataChecker_OverAll.Controls.Add(Me.TabControl_dataChecker_savedActions, 0, 4)
		Me.TableLayoutPanel_DataChecker_OverAll.Controls.Add(Me.Label32, 0, 2)
		Me.TableLayoutPanel_DataChecker_OverAll.Controls.Add(Me.lblSelectedValueFrom, 1, 1)
		Me.TableLayoutPanel_DataChecker_OverAll.Controls.Add(Me.lblRenaming_DC, 1, 0)
		Me.TableLayoutPanel_DataChecker_OverAll.Controls.Add(Me.txtSelectedValueTo, 1, 2)
		Me.TableLayoutPanel_DataChecker_OverAll.Controls.Add(Me.btnRenameFieldValue, 2, 3)
		Me.TableLayoutPanel_DataChecker_OverAll.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_DataChecker_OverAll.Location = New System.Drawing.Point(0, 0)
		Me.TableLayoutPanel_DataChecker_OverAll.Name = "TableLayoutPanel_DataChecker_OverAll"
		Me.TableLayoutPanel_DataChecker_OverAll.RowCount = 5
		Me.TableLayoutPanel_DataChecker_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
		Me.TableLayoutPanel_DataChecker_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_DataChecker_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_DataChecker_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_DataChecker_OverAll.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_DataChecker_OverAll.Size = New System.Drawing.Size(233, 352)
		Me.TableLayoutPanel_DataChecker_OverAll.TabIndex = 52
		'
		'TabControl_dataChecker_savedActions
		'
		Me.TableLayoutPanel_DataChecker_OverAll.SetColumnSpan(Me.TabControl_dataChecker_savedActions, 3)
		Me.TabControl_dataChecker_savedActions.Controls.Add(Me.tabSimple)
		Me.TabControl_dataChecker_savedActions.Controls.Add(Me.tabDataCheckerMoreOptions)
		Me.TabControl_dataChecker_savedActions.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl_dataChecker_savedActions.Location = New System.Drawing.Point(3, 117)
		Me.TabControl_dataChecker_savedActions.Name = "TabControl_dataChecker_savedActions"
		Me.TabControl_dataChecker_savedActions.SelectedIndex = 0
		Me.TabControl_dataChecker_savedActions.Size = New System.Drawing.Size(227, 232)
		Me.TabControl_dataChecker_savedActions.TabIndex = 51
		'
		'tabSimple
		'
		Me.tabSimple.BackColor = System.Drawing.SystemColors.Control
		Me.tabSimple.Controls.Add(Me.TableLayoutPanel_DataChecker_Insider)
		Me.tabSimple.Location = New System.Drawing.Point(4, 22)
		Me.tabSimple.Name = "tabSimple"
		Me.tabSimple.Padding = New System.Windows.Forms.Padding(3)
		Me.tabSimple.Size = New System.Drawing.Size(219, 206)
		Me.tabSimple.TabIndex = 0
		Me.tabSimple.Text = "Data Checker"
		'
		'TableLayoutPanel_DataChecker_Insider
		'
		Me.TableLayoutPanel_DataChecker_Insider.ColumnCount = 3
		Me.TableLayoutPanel_DataChecker_Insider.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
		Me.TableLayoutPanel_DataChecker_Insider.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel_DataChecker_Insider.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
		Me.TableLayoutPanel_DataChecker_Insider.Controls.Add(Me.btnAssignFieldValue, 2, 6)
		Me.TableLayoutPanel_DataChecker_Insider.Controls.Add(Me.txtAssignValue, 1, 5)
		Me.TableLayoutPanel_DataChecker_Insider.Controls.Add(Me.Label30, 0, 5)
		Me.TableLayoutPanel_DataChecker_Insider.Controls.Add(Me.cboFilters, 1, 2)
		Me.TableLayoutPanel_DataChecker_Insider.Controls.Add(Me.cboSelectedFieldFromDB2, 1, 4)
		Me.TableLayoutPanel_DataChecker_Insider.Controls.Add(Me.lblUpdateFieldCombox, 1, 3)
		Me.TableLayoutPanel_DataChecker_Insider.Controls.Add(Me.lblFilterCombox, 1, 1)
		Me.TableLayoutPanel_DataChecker_Insider.Controls.Add(Me.lnkSaveOperation, 1, 6)
		Me.TableLayoutPanel_DataChecker_Insider.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel_DataChecker_Insider.Location = New System.Drawing.Point(3, 3)
		Me.TableLayoutPanel_DataChecker_Insider.Name = "TableLayoutPanel_DataChecker_Insider"
		Me.TableLayoutPanel_DataChecker_Insider.RowCount = 8
		Me.TableLayoutPanel_DataChecker_Insider.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
		Me.TableLayoutPanel_DataChecker_Insider.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
		Me.TableLayoutPanel_DataChecker_Insider.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
		Me.TableLayoutPanel_DataChecker_Insider.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
		Me.TableLayoutPanel_DataChecker_Insider.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
		Me.TableLayoutPanel_DataChecker_Insider.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
		Me.TableLayoutPanel_DataChecker_Insider.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel_DataChecker_Insider.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
		Me.TableLayoutPanel_DataChecker_Insider.Size = New System.Drawing.Size(213, 200)
		Me.TableLayoutPanel_DataChecker_Insider.TabIndex = 51
		'
		'btnAssignFieldValue
		'
		Me.btnAssignFieldValue.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnAssignFieldValue.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnAssignFieldValue.Location = New System.Drawing.Point(156, 148)
		Me.btnAssignFieldValue.Name = "btnAssignFieldValue"
		Me.btnAssignFieldValue.Size = New System.Drawing.Size(54, 22)
		Me.btnAssignFieldValue.TabIndex = 44
		Me.btnAssignFieldValue.Text = "Run"
		'
		'txtAssignValue
		'
		Me.txtAssignValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel_DataChecker_Insider.SetColumnSpan(Me.txtAssignValue, 2)
		Me.txtAssignValue.Location = New System.Drawing.Point(29, 122)
		Me.txtAssignValue.Name = "txtAssignValue"
		Me.txtAssignValue.Size = New System.Drawing.Size(181, 20)
		Me.txtAssignValue.TabIndex = 46
		'
		'Label30
		'
		Me.Label30.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label30.AutoSize = True
		Me.Label30.Location = New System.Drawing.Point(7, 125)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(16, 13)
		Me.Label30.TabIndex = 47
		Me.Label30.Text = "to"
		'
		'cboFilters
		'
		Me.cboFilters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel_DataChecker_Insider.SetColumnSpan(Me.cboFilters, 2)
		Me.cboFilters.ContextMenu = Me.ctxShowMoreActions_Filters
		Me.cboFilters.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cboFilters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFilters.Items.AddRange(New Object() {"Use None", "Use All", "--"})
		Me.cboFilters.Location = New System.Drawing.Point(29, 44)
		Me.cboFilters.Name = "cboFilters"
		Me.cboFilters.Size = New System.Drawing.Size(181, 21)
		Me.cboFilters.TabIndex = 50
		'
		'ctxShowMoreActions_Filters
		'
		Me.ctxShowMoreActions_Filters.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuShowSelectedItem, Me.MenuItem33, Me.cmnuDeleteFilter, Me.cmnuResetFilters, Me.MenuItem15, Me.cmnuShowRecords_Filters, Me.cmnuDeleteRecords_Filter})
		'
		'cmnuShowSelectedItem
		'
		Me.cmnuShowSelectedItem.Index = 0
		Me.cmnuShowSelectedItem.Text = "Selected Filter"
		'
		'MenuItem33
		'
		Me.MenuItem33.Index = 1
		Me.MenuItem33.Text = "-"
		'
		'cmnuDeleteFilter
		'
		Me.cmnuDeleteFilter.Index = 2
		Me.cmnuDeleteFilter.Text = "Delete Selected Filter"
		'
		'cmnuResetFilters
		'
		Me.cmnuResetFilters.Index = 3
		Me.cmnuResetFilters.Text = "Clear All Filters"
		'
		'MenuItem15
		'
		Me.MenuItem15.Index = 4
		Me.MenuItem15.Text = "-"
		'
		'cmnuShowRecords_Filters
		'
		Me.cmnuShowRecords_Filters.Index = 5
		Me.cmnuShowRecords_Filters.Text = "Show Records"
		'
		'cmnuDeleteRecords_Filter
		'
		Me.cmnuDeleteRecords_Filter.Index = 6
		Me.cmnuDeleteRecords_Filter.Text = "Delete Records"
		'
		'cboSelectedFieldFromDB2
		'
		Me.cboSelectedFieldFromDB2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel_DataChecker_Insider.SetColumnSpan(Me.cboSelectedFieldFromDB2, 2)
		Me.cboSelectedFieldFromDB2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSelectedFieldFromDB2.Location = New System.Drawing.Point(29, 96)
		Me.cboSelectedFieldFromDB2.Name = "cboSelectedFieldFromDB2"
		Me.cboSelectedFieldFromDB2.Size = New System.Drawing.Size(181, 21)
		Me.cboSelectedFieldFromDB2.TabIndex = 48
		'
		'lblUpdateFieldCombox
		'
		Me.lblUpdateFieldCombox.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblUpdateFieldCombox.AutoSize = True
		Me.TableLayoutPanel_DataChecker_Insider.SetColumnSpan(Me.lblUpdateFieldCombox, 2)
		Me.lblUpdateFieldCombox.Location = New System.Drawing.Point(29, 73)
		Me.lblUpdateFieldCombox.Name = "lblUpdateFieldCombox"
		Me.lblUpdateFieldCombox.Size = New System.Drawing.Size(118, 13)
		Me.lblUpdateFieldCombox.TabIndex = 45
		Me.lblUpdateFieldCombox.Text = "Set Field Value at Field "
		'
		'lblFilterCombox
		'
		Me.lblFilterCombox.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblFilterCombox.AutoSize = True
		Me.TableLayoutPanel_DataChecker_Insider.SetColumnSpan(Me.lblFilterCombox, 2)
		Me.lblFilterCombox.Location = New System.Drawing.Point(29, 22)
		Me.lblFilterCombox.Name = "lblFilterCombox"
		Me.lblFilterCombox.Size = New System.Drawing.Size(111, 13)
		Me.lblFilterCombox.TabIndex = 49
		Me.lblFilterCombox.Text = "Stackable AND Filters"
		'
		'lnkSaveOperation
		'
		Me.lnkSaveOperation.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lnkSaveOperation.AutoSize = True
		Me.lnkSaveOperation.Enabled = False
		Me.lnkSaveOperation.Location = New System.Drawing.Point(29, 152)
		Me.lnkSaveOperation.Name = "lnkSaveOperation"
		Me.lnkSaveOperation.Size = New System.Drawing.Size(79, 13)
		Me.lnkSaveOperation.TabIndex = 51
		Me.lnkSaveOperation.TabStop = True
		Me.lnkSaveOperation.Text = "Save operation"
		Me.lnkSaveOperation.Visible = False
		'
		'tabDataCheckerMoreOptions
		'
		Me.tabDataCheckerMoreOptions.BackColor = System.Drawing.SystemColors.Control
		Me.tabDataCheckerMoreOptions.Controls.Add(Me.TableLayoutPanel4)
		Me.tabDataCheckerMoreOptions.Location = New System.Drawing.Point(4, 22)
		Me.tabDataCheckerMoreOptions.Name = "tabDataCheckerMoreOptions"
		Me.tabDataCheckerMoreOptions.Padding = New System.Windows.Forms.Padding(3)
		Me.tabDataCheckerMoreOptions.Size = New System.Drawing.Size(219, 206)
		Me.tabDataCheckerMoreOptions.TabIndex = 1
		Me.tabDataCheckerMoreOptions.Text = "More Options"
		'
		'TableLayoutPanel4
		'
		Me.TableLayoutPanel4.ColumnCount = 3
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
		Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel4.Controls.Add(Me.txtActionInDetails, 0, 5)
		Me.TableLayoutPanel4.Controls.Add(Me.cboActionGroup, 0, 2)
		Me.TableLayoutPanel4.Controls.Add(Me.cboActionSingle, 0, 4)
		Me.TableLayoutPanel4.Controls.Add(Me.Label13, 0, 3)
		Me.TableLayoutPanel4.Controls.Add(Me.Label14, 0, 1)
		Me.TableLayoutPanel4.Controls.Add(Me.btnRunSavedAction, 1, 6)
		Me.TableLayoutPanel4.Controls.Add(Me.btnOpenSavedActionTemplate, 2, 2)
		Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
		Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
		Me.TableLayoutPanel4.RowCount = 8
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
		Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
		Me.TableLayoutPanel4.Size = New System.Drawing.Size(213, 200)
		Me.TableLayoutPanel4.TabIndex = 52
		'
		'txtActionInDetails
		'
		Me.txtActionInDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel4.SetColumnSpan(Me.txtActionInDetails, 3)
		Me.txtActionInDetails.Location = New System.Drawing.Point(3, 123)
		Me.txtActionInDetails.Name = "txtActionInDetails"
		Me.txtActionInDetails.Size = New System.Drawing.Size(207, 20)
		Me.txtActionInDetails.TabIndex = 46
		Me.txtActionInDetails.Tag = "filePath"
		'
		'cboActionGroup
		'
		Me.cboActionGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel4.SetColumnSpan(Me.cboActionGroup, 2)
		Me.cboActionGroup.Cursor = System.Windows.Forms.Cursors.Hand
		Me.cboActionGroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboActionGroup.Location = New System.Drawing.Point(3, 43)
		Me.cboActionGroup.Name = "cboActionGroup"
		Me.cboActionGroup.Size = New System.Drawing.Size(179, 21)
		Me.cboActionGroup.TabIndex = 50
		'
		'cboActionSingle
		'
		Me.cboActionSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel4.SetColumnSpan(Me.cboActionSingle, 3)
		Me.cboActionSingle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboActionSingle.Location = New System.Drawing.Point(3, 97)
		Me.cboActionSingle.Name = "cboActionSingle"
		Me.cboActionSingle.Size = New System.Drawing.Size(207, 21)
		Me.cboActionSingle.TabIndex = 48
		Me.cboActionSingle.Tag = "OriginalSQL"
		'
		'Label13
		'
		Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label13.AutoSize = True
		Me.TableLayoutPanel4.SetColumnSpan(Me.Label13, 3)
		Me.Label13.Location = New System.Drawing.Point(3, 74)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(122, 13)
		Me.Label13.TabIndex = 45
		Me.Label13.Text = "Data Checker Operation"
		'
		'Label14
		'
		Me.Label14.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.Label14.AutoSize = True
		Me.TableLayoutPanel4.SetColumnSpan(Me.Label14, 3)
		Me.Label14.Location = New System.Drawing.Point(3, 21)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(205, 13)
		Me.Label14.TabIndex = 49
		Me.Label14.Text = "Saved Data Checker Operations In Group"
		'
		'btnRunSavedAction
		'
		Me.btnRunSavedAction.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.TableLayoutPanel4.SetColumnSpan(Me.btnRunSavedAction, 2)
		Me.btnRunSavedAction.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnRunSavedAction.Location = New System.Drawing.Point(156, 149)
		Me.btnRunSavedAction.Name = "btnRunSavedAction"
		Me.btnRunSavedAction.Size = New System.Drawing.Size(54, 22)
		Me.btnRunSavedAction.TabIndex = 44
		Me.btnRunSavedAction.Text = "Run*"
		'
		'btnOpenSavedActionTemplate
		'
		Me.btnOpenSavedActionTemplate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOpenSavedActionTemplate.Image = CType(resources.GetObject("btnOpenSavedActionTemplate.Image"), System.Drawing.Image)
		Me.btnOpenSavedActionTemplate.Location = New System.Drawing.Point(188, 41)
		Me.btnOpenSavedActionTemplate.Margin = New System.Windows.Forms.Padding(1)
		Me.btnOpenSavedActionTemplate.Name = "btnOpenSavedActionTemplate"
		Me.btnOpenSavedActionTemplate.Size = New System.Drawing.Size(24, 24)
		Me.btnOpenSavedActionTemplate.TabIndex = 51
		'
		'Label32
		'
		Me.Label32.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.Label32.AutoSize = True
		Me.Label32.Location = New System.Drawing.Point(14, 65)
		Me.Label32.Name = "Label32"
		Me.Label32.Size = New System.Drawing.Size(16, 13)
		Me.Label32.TabIndex = 41
		Me.Label32.Text = "to"
		'
		'lblSelectedValueFrom
		'
		Me.lblSelectedValueFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblSelectedValueFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TableLayoutPanel_DataChecker_OverAll.SetColumnSpan(Me.lblSelectedValueFrom, 2)
		Me.lblSelectedValueFrom.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblSelectedValueFrom.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.ErrorProvider1.SetIconAlignment(Me.lblSelectedValueFrom, System.Windows.Forms.ErrorIconAlignment.TopLeft)
		Me.lblSelectedValueFrom.Location = New System.Drawing.Point(36, 34)
		Me.lblSelectedValueFrom.Name = "lblSelectedValueFrom"
		Me.lblSelectedValueFrom.Size = New System.Drawing.Size(194, 20)
		Me.lblSelectedValueFrom.TabIndex = 42
		Me.lblSelectedValueFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'lblRenaming_DC
		'
		Me.lblRenaming_DC.Anchor = System.Windows.Forms.AnchorStyles.Left
		Me.lblRenaming_DC.AutoSize = True
		Me.lblRenaming_DC.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lblRenaming_DC.Location = New System.Drawing.Point(36, 8)
		Me.lblRenaming_DC.Name = "lblRenaming_DC"
		Me.lblRenaming_DC.Size = New System.Drawing.Size(122, 13)
		Me.lblRenaming_DC.TabIndex = 39
		Me.lblRenaming_DC.Text = "Change Field Value from"
		Me.ToolTip1.SetToolTip(Me.lblRenaming_DC, "Double click to reset.")
		'
		'txtSelectedValueTo
		'
		Me.txtSelectedValueTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel_DataChecker_OverAll.SetColumnSpan(Me.txtSelectedValueTo, 2)
		Me.txtSelectedValueTo.Location = New System.Drawing.Point(36, 62)
		Me.txtSelectedValueTo.Name = "txtSelectedValueTo"
		Me.txtSelectedValueTo.Size = New System.Drawing.Size(194, 20)
		Me.txtSelectedValueTo.TabIndex = 40
		'
		'btnRenameFieldValue
		'
		Me.btnRenameFieldValue.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnRenameFieldValue.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnRenameFieldValue.Location = New System.Drawing.Point(173, 89)
		Me.btnRenameFieldValue.Name = "btnRenameFieldValue"
		Me.btnRenameFieldValue.Size = New System.Drawing.Size(57, 22)
		Me.btnRenameFieldValue.TabIndex = 38
		Me.btnRenameFieldValue.Text = "Run"
		'
		'Splitter4
		'
		Me.Splitter4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Splitter4.Location = New System.Drawing.Point(482, 44)
		Me.Splitter4.Name = "Splitter4"
		Me.Splitter4.Size = New System.Drawing.Size(2, 356)
		Me.Splitter4.TabIndex = 45
		Me.Splitter4.TabStop = False
		'
		'Panel_DC_Middle
		'
		Me.Panel_DC_Middle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel_DC_Middle.Controls.Add(Me.grpVVL)
		Me.Panel_DC_Middle.Dock = System.Windows.Forms.DockStyle.Left
		Me.Panel_DC_Middle.Location = New System.Drawing.Point(242, 44)
		Me.Panel_DC_Middle.Name = "Panel_DC_Middle"
		Me.Panel_DC_Middle.Size = New System.Drawing.Size(240, 356)
		Me.Panel_DC_Middle.TabIndex = 43
		'
		'grpVVL
		'
		Me.grpVVL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grpVVL.Controls.Add(Me.cboFieldNameFromLib)
		Me.grpVVL.Controls.Add(Me.optShowUMVVL_Lib)
		Me.grpVVL.Controls.Add(Me.optShowMVVL_Lib)
		Me.grpVVL.Controls.Add(Me.optShowAllVVL_Lib)
		Me.grpVVL.Controls.Add(Me.lstFieldValueFromVVLLib)
		Me.grpVVL.Location = New System.Drawing.Point(4, 3)
		Me.grpVVL.Name = "grpVVL"
		Me.grpVVL.Size = New System.Drawing.Size(228, 346)
		Me.grpVVL.TabIndex = 32
		Me.grpVVL.TabStop = False
		Me.grpVVL.Text = "Valid Value List Data Checker"
		'
		'cboFieldNameFromLib
		'
		Me.cboFieldNameFromLib.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboFieldNameFromLib.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFieldNameFromLib.Location = New System.Drawing.Point(13, 20)
		Me.cboFieldNameFromLib.Name = "cboFieldNameFromLib"
		Me.cboFieldNameFromLib.Size = New System.Drawing.Size(203, 21)
		Me.cboFieldNameFromLib.TabIndex = 43
		'
		'optShowUMVVL_Lib
		'
		Me.optShowUMVVL_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.optShowUMVVL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optShowUMVVL_Lib.Location = New System.Drawing.Point(12, 298)
		Me.optShowUMVVL_Lib.Name = "optShowUMVVL_Lib"
		Me.optShowUMVVL_Lib.Size = New System.Drawing.Size(204, 20)
		Me.optShowUMVVL_Lib.TabIndex = 33
		Me.optShowUMVVL_Lib.Text = " Unmatched"
		'
		'optShowMVVL_Lib
		'
		Me.optShowMVVL_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.optShowMVVL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optShowMVVL_Lib.Location = New System.Drawing.Point(12, 274)
		Me.optShowMVVL_Lib.Name = "optShowMVVL_Lib"
		Me.optShowMVVL_Lib.Size = New System.Drawing.Size(204, 20)
		Me.optShowMVVL_Lib.TabIndex = 32
		Me.optShowMVVL_Lib.Text = " Matched"
		'
		'optShowAllVVL_Lib
		'
		Me.optShowAllVVL_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.optShowAllVVL_Lib.Checked = True
		Me.optShowAllVVL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optShowAllVVL_Lib.Location = New System.Drawing.Point(12, 322)
		Me.optShowAllVVL_Lib.Name = "optShowAllVVL_Lib"
		Me.optShowAllVVL_Lib.Size = New System.Drawing.Size(204, 20)
		Me.optShowAllVVL_Lib.TabIndex = 31
		Me.optShowAllVVL_Lib.TabStop = True
		Me.optShowAllVVL_Lib.Text = " All"
		'
		'lstFieldValueFromVVLLib
		'
		Me.lstFieldValueFromVVLLib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstFieldValueFromVVLLib.ContextMenu = Me.ctxShowMoreInfo_VVL
		Me.lstFieldValueFromVVLLib.Location = New System.Drawing.Point(13, 56)
		Me.lstFieldValueFromVVLLib.Name = "lstFieldValueFromVVLLib"
		Me.lstFieldValueFromVVLLib.Size = New System.Drawing.Size(203, 199)
		Me.lstFieldValueFromVVLLib.TabIndex = 30
		'
		'ctxShowMoreInfo_VVL
		'
		Me.ctxShowMoreInfo_VVL.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuInfo_VVL, Me.MenuItem34, Me.cmnuEditLibraryVVL, Me.MenuItem36, Me.cmnuCopyToClipboard_VVL_Library, Me.cmnuSaveGroupVVL_Library})
		'
		'cmnuInfo_VVL
		'
		Me.cmnuInfo_VVL.Index = 0
		Me.cmnuInfo_VVL.Text = "Field Value"
		'
		'MenuItem34
		'
		Me.MenuItem34.Index = 1
		Me.MenuItem34.Text = "-"
		'
		'cmnuEditLibraryVVL
		'
		Me.cmnuEditLibraryVVL.Index = 2
		Me.cmnuEditLibraryVVL.Text = "Edit"
		'
		'MenuItem36
		'
		Me.MenuItem36.Index = 3
		Me.MenuItem36.Text = "-"
		'
		'cmnuCopyToClipboard_VVL_Library
		'
		Me.cmnuCopyToClipboard_VVL_Library.Index = 4
		Me.cmnuCopyToClipboard_VVL_Library.Text = "Copy To System Clipboard"
		'
		'cmnuSaveGroupVVL_Library
		'
		Me.cmnuSaveGroupVVL_Library.Index = 5
		Me.cmnuSaveGroupVVL_Library.Text = "Save As Valid Value List"
		'
		'Splitter12
		'
		Me.Splitter12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Splitter12.Location = New System.Drawing.Point(240, 44)
		Me.Splitter12.Name = "Splitter12"
		Me.Splitter12.Size = New System.Drawing.Size(2, 356)
		Me.Splitter12.TabIndex = 42
		Me.Splitter12.TabStop = False
		'
		'Panel_DC_Left
		'
		Me.Panel_DC_Left.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel_DC_Left.Controls.Add(Me.grpField)
		Me.Panel_DC_Left.Dock = System.Windows.Forms.DockStyle.Left
		Me.Panel_DC_Left.Location = New System.Drawing.Point(0, 44)
		Me.Panel_DC_Left.Name = "Panel_DC_Left"
		Me.Panel_DC_Left.Size = New System.Drawing.Size(240, 356)
		Me.Panel_DC_Left.TabIndex = 1
		'
		'grpField
		'
		Me.grpField.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grpField.Controls.Add(Me.optShowUM_DB)
		Me.grpField.Controls.Add(Me.optShowM_DB)
		Me.grpField.Controls.Add(Me.optShowAll_DB)
		Me.grpField.Controls.Add(Me.lstAllValuesFromDB)
		Me.grpField.Controls.Add(Me.cboSelectedFieldFromDB)
		Me.grpField.Location = New System.Drawing.Point(4, 3)
		Me.grpField.Name = "grpField"
		Me.grpField.Size = New System.Drawing.Size(228, 346)
		Me.grpField.TabIndex = 31
		Me.grpField.TabStop = False
		Me.grpField.Text = "Select Field"
		'
		'optShowUM_DB
		'
		Me.optShowUM_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.optShowUM_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optShowUM_DB.Location = New System.Drawing.Point(12, 298)
		Me.optShowUM_DB.Name = "optShowUM_DB"
		Me.optShowUM_DB.Size = New System.Drawing.Size(204, 20)
		Me.optShowUM_DB.TabIndex = 6
		Me.optShowUM_DB.Text = " Unmatched"
		'
		'optShowM_DB
		'
		Me.optShowM_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.optShowM_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optShowM_DB.Location = New System.Drawing.Point(12, 274)
		Me.optShowM_DB.Name = "optShowM_DB"
		Me.optShowM_DB.Size = New System.Drawing.Size(204, 20)
		Me.optShowM_DB.TabIndex = 5
		Me.optShowM_DB.Text = " Matched"
		'
		'optShowAll_DB
		'
		Me.optShowAll_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.optShowAll_DB.Checked = True
		Me.optShowAll_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.optShowAll_DB.Location = New System.Drawing.Point(12, 322)
		Me.optShowAll_DB.Name = "optShowAll_DB"
		Me.optShowAll_DB.Size = New System.Drawing.Size(204, 20)
		Me.optShowAll_DB.TabIndex = 4
		Me.optShowAll_DB.TabStop = True
		Me.optShowAll_DB.Text = " All"
		'
		'lstAllValuesFromDB
		'
		Me.lstAllValuesFromDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lstAllValuesFromDB.ContextMenu = Me.ctxShowMoreActions_DBField
		Me.lstAllValuesFromDB.Cursor = System.Windows.Forms.Cursors.Hand
		Me.lstAllValuesFromDB.Location = New System.Drawing.Point(12, 56)
		Me.lstAllValuesFromDB.Name = "lstAllValuesFromDB"
		Me.lstAllValuesFromDB.Size = New System.Drawing.Size(204, 199)
		Me.lstAllValuesFromDB.TabIndex = 1
		'
		'ctxShowMoreActions_DBField
		'
		Me.ctxShowMoreActions_DBField.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteFieldValueFromDB, Me.MenuItem5, Me.cmunShowRecordsVVL, Me.MenuItem19, Me.cmnuTruncate_Field, Me.cmnuRemoveHiddenChars, Me.cmnuNH, Me.MenuItem14, Me.cmnuAddAsNewFilter, Me.cmnuSetUpRange, Me.MenuItem26, Me.cmnuCopyToClipboard_VVL_DB, Me.cmnuSaveGroupVVL})
		'
		'cmnuDeleteFieldValueFromDB
		'
		Me.cmnuDeleteFieldValueFromDB.Index = 0
		Me.cmnuDeleteFieldValueFromDB.Text = "Delete Records"
		'
		'MenuItem5
		'
		Me.MenuItem5.Index = 1
		Me.MenuItem5.Text = "-"
		'
		'cmunShowRecordsVVL
		'
		Me.cmunShowRecordsVVL.Index = 2
		Me.cmunShowRecordsVVL.Text = "Show Records"
		'
		'MenuItem19
		'
		Me.MenuItem19.Index = 3
		Me.MenuItem19.Text = "-"
		'
		'cmnuTruncate_Field
		'
		Me.cmnuTruncate_Field.Index = 4
		Me.cmnuTruncate_Field.Text = "Truncate  Blanks"
		'
		'cmnuRemoveHiddenChars
		'
		Me.cmnuRemoveHiddenChars.Index = 5
		Me.cmnuRemoveHiddenChars.Text = "Remove Hidden Characters"
		'
		'cmnuNH
		'
		Me.cmnuNH.Index = 6
		Me.cmnuNH.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRoundAction, Me.cmnuShowStatistics})
		Me.cmnuNH.Text = "Numeric Value Handling"
		'
		'cmnuRoundAction
		'
		Me.cmnuRoundAction.Index = 0
		Me.cmnuRoundAction.Text = "Round"
		'
		'cmnuShowStatistics
		'
		Me.cmnuShowStatistics.Index = 1
		Me.cmnuShowStatistics.Text = "Show Statistics"
		'
		'MenuItem14
		'
		Me.MenuItem14.Index = 7
		Me.MenuItem14.Text = "-"
		'
		'cmnuAddAsNewFilter
		'
		Me.cmnuAddAsNewFilter.Index = 8
		Me.cmnuAddAsNewFilter.Text = "Add As New AND Filter"
		'
		'cmnuSetUpRange
		'
		Me.cmnuSetUpRange.Index = 9
		Me.cmnuSetUpRange.Text = "Set Range As New AND Filter"
		'
		'MenuItem26
		'
		Me.MenuItem26.Index = 10
		Me.MenuItem26.Text = "-"
		'
		'cmnuCopyToClipboard_VVL_DB
		'
		Me.cmnuCopyToClipboard_VVL_DB.Index = 11
		Me.cmnuCopyToClipboard_VVL_DB.Text = "Copy To System Clipboard"
		'
		'cmnuSaveGroupVVL
		'
		Me.cmnuSaveGroupVVL.Index = 12
		Me.cmnuSaveGroupVVL.Text = "Save As Valid Value List"
		'
		'cboSelectedFieldFromDB
		'
		Me.cboSelectedFieldFromDB.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cboSelectedFieldFromDB.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSelectedFieldFromDB.Location = New System.Drawing.Point(12, 20)
		Me.cboSelectedFieldFromDB.Name = "cboSelectedFieldFromDB"
		Me.cboSelectedFieldFromDB.Size = New System.Drawing.Size(204, 21)
		Me.cboSelectedFieldFromDB.TabIndex = 0
		'
		'Panel_DC_Top
		'
		Me.Panel_DC_Top.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Panel_DC_Top.Controls.Add(Me.lblVVLTemplatePath)
		Me.Panel_DC_Top.Controls.Add(Me.btnOpenVVLTemplateFile)
		Me.Panel_DC_Top.Dock = System.Windows.Forms.DockStyle.Top
		Me.Panel_DC_Top.Location = New System.Drawing.Point(0, 0)
		Me.Panel_DC_Top.Name = "Panel_DC_Top"
		Me.Panel_DC_Top.Size = New System.Drawing.Size(721, 44)
		Me.Panel_DC_Top.TabIndex = 0
		'
		'lblVVLTemplatePath
		'
		Me.lblVVLTemplatePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblVVLTemplatePath.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblVVLTemplatePath.ContextMenuStrip = Me.ctxLabel
		Me.lblVVLTemplatePath.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.lblVVLTemplatePath.Location = New System.Drawing.Point(8, 8)
		Me.lblVVLTemplatePath.Name = "lblVVLTemplatePath"
		Me.lblVVLTemplatePath.Size = New System.Drawing.Size(668, 22)
		Me.lblVVLTemplatePath.TabIndex = 28
		Me.lblVVLTemplatePath.Text = "Selected Valid Value List meta template or Valid Value List template"
		Me.lblVVLTemplatePath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'btnOpenVVLTemplateFile
		'
		Me.btnOpenVVLTemplateFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOpenVVLTemplateFile.Image = CType(resources.GetObject("btnOpenVVLTemplateFile.Image"), System.Drawing.Image)
		Me.btnOpenVVLTemplateFile.Location = New System.Drawing.Point(688, 7)
		Me.btnOpenVVLTemplateFile.Name = "btnOpenVVLTemplateFile"
		Me.btnOpenVVLTemplateFile.Size = New System.Drawing.Size(24, 24)
		Me.btnOpenVVLTemplateFile.TabIndex = 29
		'
		'tabFinalize
		'
		Me.tabFinalize.Controls.Add(Me.grpAutoPilot)
		Me.tabFinalize.Controls.Add(Me.lblDBToPath)
		Me.tabFinalize.Controls.Add(Me.btnAppendDB)
		Me.tabFinalize.Controls.Add(Me.GroupBox2)
		Me.tabFinalize.Controls.Add(Me.lblDBPath)
		Me.tabFinalize.Controls.Add(Me.lblLogPath)
		Me.tabFinalize.Controls.Add(Me.btnResult)
		Me.tabFinalize.Controls.Add(Me.btnSaveLog)
		Me.tabFinalize.Controls.Add(Me.rtfLog)
		Me.tabFinalize.Location = New System.Drawing.Point(4, 26)
		Me.tabFinalize.Name = "tabFinalize"
		Me.tabFinalize.Size = New System.Drawing.Size(721, 400)
		Me.tabFinalize.TabIndex = 9
		Me.tabFinalize.Text = "Finalize"
		'
		'grpAutoPilot
		'
		Me.grpAutoPilot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.grpAutoPilot.Controls.Add(Me.txtPilotName)
		Me.grpAutoPilot.Controls.Add(Me.chkStartNew)
		Me.grpAutoPilot.Controls.Add(Me.btnSaveAutoPilot)
		Me.grpAutoPilot.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.grpAutoPilot.Location = New System.Drawing.Point(481, 306)
		Me.grpAutoPilot.Name = "grpAutoPilot"
		Me.grpAutoPilot.Size = New System.Drawing.Size(231, 84)
		Me.grpAutoPilot.TabIndex = 13
		Me.grpAutoPilot.TabStop = False
		Me.grpAutoPilot.Text = "AutoPilot"
		'
		'txtPilotName
		'
		Me.txtPilotName.Location = New System.Drawing.Point(16, 24)
		Me.txtPilotName.Name = "txtPilotName"
		Me.txtPilotName.Size = New System.Drawing.Size(165, 20)
		Me.txtPilotName.TabIndex = 11
		'
		'chkStartNew
		'
		Me.chkStartNew.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkStartNew.Location = New System.Drawing.Point(16, 56)
		Me.chkStartNew.Name = "chkStartNew"
		Me.chkStartNew.Size = New System.Drawing.Size(144, 16)
		Me.chkStartNew.TabIndex = 10
		Me.chkStartNew.Text = " Start a new session"
		'
		'btnSaveAutoPilot
		'
		Me.btnSaveAutoPilot.Image = CType(resources.GetObject("btnSaveAutoPilot.Image"), System.Drawing.Image)
		Me.btnSaveAutoPilot.Location = New System.Drawing.Point(192, 21)
		Me.btnSaveAutoPilot.Name = "btnSaveAutoPilot"
		Me.btnSaveAutoPilot.Size = New System.Drawing.Size(24, 24)
		Me.btnSaveAutoPilot.TabIndex = 9
		Me.ToolTip1.SetToolTip(Me.btnSaveAutoPilot, "Create / Save Autopilot")
		'
		'lblDBToPath
		'
		Me.lblDBToPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblDBToPath.ContextMenuStrip = Me.ctxLabelSimple
		Me.lblDBToPath.Location = New System.Drawing.Point(16, 276)
		Me.lblDBToPath.Name = "lblDBToPath"
		Me.lblDBToPath.Size = New System.Drawing.Size(577, 20)
		Me.lblDBToPath.TabIndex = 12
		Me.lblDBToPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.ToolTip1.SetToolTip(Me.lblDBToPath, "Double click to open the file")
		'
		'ctxLabelSimple
		'
		Me.ctxLabelSimple.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmnuOpenFileSimple, Me.cmnuOpenFolerSimple})
		Me.ctxLabelSimple.Name = "ctxLabel"
		Me.ctxLabelSimple.Size = New System.Drawing.Size(140, 48)
		'
		'cmnuOpenFileSimple
		'
		Me.cmnuOpenFileSimple.Name = "cmnuOpenFileSimple"
		Me.cmnuOpenFileSimple.Size = New System.Drawing.Size(139, 22)
		Me.cmnuOpenFileSimple.Text = "Open File"
		'
		'cmnuOpenFolerSimple
		'
		Me.cmnuOpenFolerSimple.Name = "cmnuOpenFolerSimple"
		Me.cmnuOpenFolerSimple.Size = New System.Drawing.Size(139, 22)
		Me.cmnuOpenFolerSimple.Text = "Open Folder"
		'
		'btnAppendDB
		'
		Me.btnAppendDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnAppendDB.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.btnAppendDB.Location = New System.Drawing.Point(609, 275)
		Me.btnAppendDB.Name = "btnAppendDB"
		Me.btnAppendDB.Size = New System.Drawing.Size(104, 22)
		Me.btnAppendDB.TabIndex = 11
		Me.btnAppendDB.Text = "Add to Database"
		Me.ToolTip1.SetToolTip(Me.btnAppendDB, "Add new records to existing EPIPHINY database")
		'
		'GroupBox2
		'
		Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)

	End Sub
End Class
