Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
        Me.TableLayoutPanel2.Controls.Add(Me.txtDefaultNDSymbolUsedInQuaifier, 1, 11)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDefaultGraphicResultValue, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label15, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.cboDefaultDL, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 1, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.txtDefaultNDSymbolUsedInTextResult, 1, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.Label11, 1, 10)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 13
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(225, 326)
        Me.TableLayoutPanel2.TabIndex = 83
        '
        'txtDefaultNDSymbolUsedInQuaifier
        '
        Me.txtDefaultNDSymbolUsedInQuaifier.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDefaultNDSymbolUsedInQuaifier.BackColor = System.Drawing.SystemColors.Window
        Me.txtDefaultNDSymbolUsedInQuaifier.Location = New System.Drawing.Point(8, 209)
        Me.txtDefaultNDSymbolUsedInQuaifier.Name = "txtDefaultNDSymbolUsedInQuaifier"
        Me.txtDefaultNDSymbolUsedInQuaifier.Size = New System.Drawing.Size(36, 20)
        Me.txtDefaultNDSymbolUsedInQuaifier.TabIndex = 95
        Me.txtDefaultNDSymbolUsedInQuaifier.Text = "U"
        Me.ToolTip1.SetToolTip(Me.txtDefaultNDSymbolUsedInQuaifier, "Default value to present ND in Qualifier column.")
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label24.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label24, 4)
        Me.Label24.Location = New System.Drawing.Point(8, 14)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(175, 13)
        Me.Label24.TabIndex = 84
        Me.Label24.Text = "Default GraphicResult Value for ND"
        '
        'txtDefaultGraphicResultValue
        '
        Me.txtDefaultGraphicResultValue.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDefaultGraphicResultValue.BackColor = System.Drawing.SystemColors.Window
        Me.txtDefaultGraphicResultValue.Location = New System.Drawing.Point(8, 35)
        Me.txtDefaultGraphicResultValue.Name = "txtDefaultGraphicResultValue"
        Me.txtDefaultGraphicResultValue.Size = New System.Drawing.Size(54, 20)
        Me.txtDefaultGraphicResultValue.TabIndex = 87
        Me.txtDefaultGraphicResultValue.Text = "0.00001"
        Me.ToolTip1.SetToolTip(Me.txtDefaultGraphicResultValue, "Default value to present ND in GraphicResult column.")
        '
        'Label15
        '
        Me.Label15.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label15.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label15, 4)
        Me.Label15.Location = New System.Drawing.Point(8, 72)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(186, 13)
        Me.Label15.TabIndex = 32
        Me.Label15.Text = "Default DL to use when reset Qualifier"
        '
        'cboDefaultDL
        '
        Me.cboDefaultDL.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel2.SetColumnSpan(Me.cboDefaultDL, 4)
        Me.cboDefaultDL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefaultDL.Items.AddRange(New Object() {"MDL  (Method Detection Limits)", "RL    (Reporting Limits)", "PQL  (Practical Quantitation Limits)"})
        Me.cboDefaultDL.Location = New System.Drawing.Point(8, 93)
        Me.cboDefaultDL.Name = "cboDefaultDL"
        Me.cboDefaultDL.Size = New System.Drawing.Size(208, 21)
        Me.cboDefaultDL.TabIndex = 31
        Me.cboDefaultDL.TabStop = False
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label3.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label3, 4)
        Me.Label3.Location = New System.Drawing.Point(8, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(192, 13)
        Me.Label3.TabIndex = 89
        Me.Label3.Text = "Default ND symbol to use in TextResult"
        '
        'txtDefaultNDSymbolUsedInTextResult
        '
        Me.txtDefaultNDSymbolUsedInTextResult.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtDefaultNDSymbolUsedInTextResult.BackColor = System.Drawing.SystemColors.Window
        Me.txtDefaultNDSymbolUsedInTextResult.Location = New System.Drawing.Point(8, 151)
        Me.txtDefaultNDSymbolUsedInTextResult.Name = "txtDefaultNDSymbolUsedInTextResult"
        Me.txtDefaultNDSymbolUsedInTextResult.Size = New System.Drawing.Size(36, 20)
        Me.txtDefaultNDSymbolUsedInTextResult.TabIndex = 88
        Me.txtDefaultNDSymbolUsedInTextResult.Text = "<"
        Me.ToolTip1.SetToolTip(Me.txtDefaultNDSymbolUsedInTextResult, "Default symbol to be used in TextResult to present ND. ")
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label11.AutoSize = True
        Me.TableLayoutPanel2.SetColumnSpan(Me.Label11, 4)
        Me.Label11.Location = New System.Drawing.Point(8, 188)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(151, 13)
        Me.Label11.TabIndex = 90
        Me.Label11.Text = "Default Qualifier to present ND"
        '
        'tabActions
        '
        Me.tabActions.BackColor = System.Drawing.SystemColors.Control
        Me.tabActions.Controls.Add(Me.Label6)
        Me.tabActions.Controls.Add(Me.Label4)
        Me.tabActions.Controls.Add(Me.btnQuickFixLevel2)
        Me.tabActions.Controls.Add(Me.GroupBox8)
        Me.tabActions.Controls.Add(Me.btnShowResultWithErrorCheck)
        Me.tabActions.Controls.Add(Me.btnPreScan)
        Me.tabActions.Controls.Add(Me.btnQuickFixLevel1)
        Me.tabActions.Location = New System.Drawing.Point(4, 22)
        Me.tabActions.Name = "tabActions"
        Me.tabActions.Padding = New System.Windows.Forms.Padding(3)
        Me.tabActions.Size = New System.Drawing.Size(225, 326)
        Me.tabActions.TabIndex = 1
        Me.tabActions.Text = "Advanced QA/QC"
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.Location = New System.Drawing.Point(10, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(195, 49)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Level 2: Qualifier has its own column, TextResult is numeric value, DL is out of c" & _
            "onsideration."
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(10, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(195, 31)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Level 1: Qualifier is embedded in TextResult, DL is out of consideration. "
        '
        'btnQuickFixLevel2
        '
        Me.btnQuickFixLevel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuickFixLevel2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnQuickFixLevel2.Location = New System.Drawing.Point(139, 124)
        Me.btnQuickFixLevel2.Name = "btnQuickFixLevel2"
        Me.btnQuickFixLevel2.Size = New System.Drawing.Size(80, 22)
        Me.btnQuickFixLevel2.TabIndex = 21
        Me.btnQuickFixLevel2.Text = "Quick Fix"
        Me.ToolTip1.SetToolTip(Me.btnQuickFixLevel2, "Work on TextResult, GraphicResult, NumericResult and Qualifier only.  Will do noth" & _
                "ing on Detection Limit.")
        '
        'GroupBox8
        '
        Me.GroupBox8.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox8.Controls.Add(Me.chkFlushAll)
        Me.GroupBox8.Controls.Add(Me.optNumericResult)
        Me.GroupBox8.Controls.Add(Me.optTextResult)
        Me.GroupBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox8.Location = New System.Drawing.Point(6, 156)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(213, 136)
        Me.GroupBox8.TabIndex = 20
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Level 3: Complete Check/Fix"
        '
        'chkFlushAll
        '
        Me.chkFlushAll.Checked = True
        Me.chkFlushAll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFlushAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkFlushAll.Location = New System.Drawing.Point(12, 30)
        Me.chkFlushAll.Name = "chkFlushAll"
        Me.chkFlushAll.Size = New System.Drawing.Size(161, 20)
        Me.chkFlushAll.TabIndex = 3
        Me.chkFlushAll.Text = " Overwrite last QA/QC result"
        '
        'optNumericResult
        '
        Me.optNumericResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optNumericResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optNumericResult.Location = New System.Drawing.Point(12, 94)
        Me.optNumericResult.Name = "optNumericResult"
        Me.optNumericResult.Size = New System.Drawing.Size(185, 28)
        Me.optNumericResult.TabIndex = 1
        Me.optNumericResult.Text = "Step 2:  Numeric/GraphicResult V.S. TextResult and Qualifier"
        '
        'optTextResult
        '
        Me.optTextResult.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.optTextResult.Checked = True
        Me.optTextResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optTextResult.Location = New System.Drawing.Point(12, 58)
        Me.optTextResult.Name = "optTextResult"
        Me.optTextResult.Size = New System.Drawing.Size(185, 28)
        Me.optTextResult.TabIndex = 0
        Me.optTextResult.TabStop = True
        Me.optTextResult.Text = "Step 1:  Text Result V.S. DetectionLimit and Qualifier"
        '
        'btnShowResultWithErrorCheck
        '
        Me.btnShowResultWithErrorCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowResultWithErrorCheck.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnShowResultWithErrorCheck.Location = New System.Drawing.Point(107, 298)
        Me.btnShowResultWithErrorCheck.Name = "btnShowResultWithErrorCheck"
        Me.btnShowResultWithErrorCheck.Size = New System.Drawing.Size(112, 22)
        Me.btnShowResultWithErrorCheck.TabIndex = 0
        Me.btnShowResultWithErrorCheck.Text = "Show Errors / Fix"
        '
        'btnPreScan
        '
        Me.btnPreScan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnPreScan.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPreScan.Location = New System.Drawing.Point(6, 298)
        Me.btnPreScan.Name = "btnPreScan"
        Me.btnPreScan.Size = New System.Drawing.Size(80, 22)
        Me.btnPreScan.TabIndex = 2
        Me.btnPreScan.Text = "Pre Scan"
        '
        'btnQuickFixLevel1
        '
        Me.btnQuickFixLevel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuickFixLevel1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnQuickFixLevel1.Location = New System.Drawing.Point(139, 51)
        Me.btnQuickFixLevel1.Name = "btnQuickFixLevel1"
        Me.btnQuickFixLevel1.Size = New System.Drawing.Size(80, 22)
        Me.btnQuickFixLevel1.TabIndex = 5
        Me.btnQuickFixLevel1.Text = "Quick Fix"
        Me.ToolTip1.SetToolTip(Me.btnQuickFixLevel1, "Work on TextResult, GraphicResult and NumericResult only. ")
        '
        'Splitter9
        '
        Me.Splitter9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter9.Location = New System.Drawing.Point(482, 44)
        Me.Splitter9.Name = "Splitter9"
        Me.Splitter9.Size = New System.Drawing.Size(2, 356)
        Me.Splitter9.TabIndex = 44
        Me.Splitter9.TabStop = False
        '
        'Panel_Q_Middle
        '
        Me.Panel_Q_Middle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Q_Middle.Controls.Add(Me.GroupBox7)
        Me.Panel_Q_Middle.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Q_Middle.Location = New System.Drawing.Point(242, 44)
        Me.Panel_Q_Middle.Name = "Panel_Q_Middle"
        Me.Panel_Q_Middle.Size = New System.Drawing.Size(240, 356)
        Me.Panel_Q_Middle.TabIndex = 43
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.optShowUMQ_Lib)
        Me.GroupBox7.Controls.Add(Me.optShowMQ_Lib)
        Me.GroupBox7.Controls.Add(Me.optShowAllQ_Lib)
        Me.GroupBox7.Controls.Add(Me.lstQualifierFromLib)
        Me.GroupBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox7.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(228, 350)
        Me.GroupBox7.TabIndex = 16
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Qualifier for Non-Detected"
        '
        'optShowUMQ_Lib
        '
        Me.optShowUMQ_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUMQ_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMQ_Lib.Location = New System.Drawing.Point(21, 295)
        Me.optShowUMQ_Lib.Name = "optShowUMQ_Lib"
        Me.optShowUMQ_Lib.Size = New System.Drawing.Size(156, 20)
        Me.optShowUMQ_Lib.TabIndex = 9
        Me.optShowUMQ_Lib.Text = " Unmatched"
        '
        'optShowMQ_Lib
        '
        Me.optShowMQ_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowMQ_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMQ_Lib.Location = New System.Drawing.Point(21, 271)
        Me.optShowMQ_Lib.Name = "optShowMQ_Lib"
        Me.optShowMQ_Lib.Size = New System.Drawing.Size(156, 20)
        Me.optShowMQ_Lib.TabIndex = 8
        Me.optShowMQ_Lib.Text = " Matched"
        '
        'optShowAllQ_Lib
        '
        Me.optShowAllQ_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAllQ_Lib.Checked = True
        Me.optShowAllQ_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllQ_Lib.Location = New System.Drawing.Point(21, 319)
        Me.optShowAllQ_Lib.Name = "optShowAllQ_Lib"
        Me.optShowAllQ_Lib.Size = New System.Drawing.Size(156, 20)
        Me.optShowAllQ_Lib.TabIndex = 7
        Me.optShowAllQ_Lib.TabStop = True
        Me.optShowAllQ_Lib.Text = " All"
        '
        'lstQualifierFromLib
        '
        Me.lstQualifierFromLib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstQualifierFromLib.ContextMenu = Me.ctxEdit_Qualifier
        Me.lstQualifierFromLib.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstQualifierFromLib.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstQualifierFromLib.Location = New System.Drawing.Point(12, 24)
        Me.lstQualifierFromLib.Name = "lstQualifierFromLib"
        Me.lstQualifierFromLib.Size = New System.Drawing.Size(204, 225)
        Me.lstQualifierFromLib.TabIndex = 0
        '
        'ctxEdit_Qualifier
        '
        Me.ctxEdit_Qualifier.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuInfo_Q, Me.MenuItem32, Me.cmnuEditLibraryQ, Me.MenuItem39, Me.cmnuCopyToClipboard_Q_Library, Me.cmnuSaveGroupQ_Library, Me.MenuItem21, Me.cmnuTransferQList})
        '
        'cmnuInfo_Q
        '
        Me.cmnuInfo_Q.Index = 0
        Me.cmnuInfo_Q.Text = "Qualifier/DetectionLimit"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 1
        Me.MenuItem32.Text = "-"
        '
        'cmnuEditLibraryQ
        '
        Me.cmnuEditLibraryQ.Index = 2
        Me.cmnuEditLibraryQ.Text = "Edit"
        '
        'MenuItem39
        '
        Me.MenuItem39.Index = 3
        Me.MenuItem39.Text = "-"
        '
        'cmnuCopyToClipboard_Q_Library
        '
        Me.cmnuCopyToClipboard_Q_Library.Index = 4
        Me.cmnuCopyToClipboard_Q_Library.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupQ_Library
        '
        Me.cmnuSaveGroupQ_Library.Index = 5
        Me.cmnuSaveGroupQ_Library.Text = "Save As Valid Value List"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 6
        Me.MenuItem21.Text = "-"
        '
        'cmnuTransferQList
        '
        Me.cmnuTransferQList.Index = 7
        Me.cmnuTransferQList.Text = "Use the list for QA/QC"
        '
        'Splitter8
        '
        Me.Splitter8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter8.Location = New System.Drawing.Point(240, 44)
        Me.Splitter8.Name = "Splitter8"
        Me.Splitter8.Size = New System.Drawing.Size(2, 356)
        Me.Splitter8.TabIndex = 42
        Me.Splitter8.TabStop = False
        '
        'Panel_Q_Left
        '
        Me.Panel_Q_Left.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Q_Left.Controls.Add(Me.GroupBox4)
        Me.Panel_Q_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Q_Left.Location = New System.Drawing.Point(0, 44)
        Me.Panel_Q_Left.Name = "Panel_Q_Left"
        Me.Panel_Q_Left.Size = New System.Drawing.Size(240, 356)
        Me.Panel_Q_Left.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.optShowUMQ_DB)
        Me.GroupBox4.Controls.Add(Me.optShowMQ_DB)
        Me.GroupBox4.Controls.Add(Me.optShowAllQ_DB)
        Me.GroupBox4.Controls.Add(Me.lstQualifierFromDB)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(228, 350)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Qualifier in the testing file"
        '
        'optShowUMQ_DB
        '
        Me.optShowUMQ_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUMQ_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUMQ_DB.Location = New System.Drawing.Point(21, 295)
        Me.optShowUMQ_DB.Name = "optShowUMQ_DB"
        Me.optShowUMQ_DB.Size = New System.Drawing.Size(156, 20)
        Me.optShowUMQ_DB.TabIndex = 6
        Me.optShowUMQ_DB.Text = " Unmatched"
        '
        'optShowMQ_DB
        '
        Me.optShowMQ_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowMQ_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowMQ_DB.Location = New System.Drawing.Point(21, 271)
        Me.optShowMQ_DB.Name = "optShowMQ_DB"
        Me.optShowMQ_DB.Size = New System.Drawing.Size(156, 20)
        Me.optShowMQ_DB.TabIndex = 5
        Me.optShowMQ_DB.Text = " Matched"
        '
        'optShowAllQ_DB
        '
        Me.optShowAllQ_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAllQ_DB.Checked = True
        Me.optShowAllQ_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllQ_DB.Location = New System.Drawing.Point(21, 319)
        Me.optShowAllQ_DB.Name = "optShowAllQ_DB"
        Me.optShowAllQ_DB.Size = New System.Drawing.Size(156, 20)
        Me.optShowAllQ_DB.TabIndex = 4
        Me.optShowAllQ_DB.TabStop = True
        Me.optShowAllQ_DB.Text = " All"
        '
        'lstQualifierFromDB
        '
        Me.lstQualifierFromDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstQualifierFromDB.ContextMenu = Me.ctxShowMoreActions_Qualifier
        Me.lstQualifierFromDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstQualifierFromDB.Location = New System.Drawing.Point(11, 24)
        Me.lstQualifierFromDB.Name = "lstQualifierFromDB"
        Me.lstQualifierFromDB.Size = New System.Drawing.Size(206, 225)
        Me.lstQualifierFromDB.TabIndex = 0
        '
        'ctxShowMoreActions_Qualifier
        '
        Me.ctxShowMoreActions_Qualifier.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteQualifierFromDB, Me.MenuItem7, Me.cmnuShowRecordsQ, Me.MenuItem13, Me.cmnuInfo_Q_DB, Me.cmnuSetND, Me.MenuItem31, Me.cmnuCopyToClipboard_Q, Me.cmnuSaveGroupQ})
        '
        'cmnuDeleteQualifierFromDB
        '
        Me.cmnuDeleteQualifierFromDB.Index = 0
        Me.cmnuDeleteQualifierFromDB.Text = "Delete Records"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 1
        Me.MenuItem7.Text = "-"
        '
        'cmnuShowRecordsQ
        '
        Me.cmnuShowRecordsQ.Index = 2
        Me.cmnuShowRecordsQ.Text = "Show Records"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 3
        Me.MenuItem13.Text = "-"
        '
        'cmnuInfo_Q_DB
        '
        Me.cmnuInfo_Q_DB.Index = 4
        Me.cmnuInfo_Q_DB.Text = "Qualifier/DetectionLimit"
        '
        'cmnuSetND
        '
        Me.cmnuSetND.Index = 5
        Me.cmnuSetND.Text = "Set ND and DL"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 6
        Me.MenuItem31.Text = "-"
        '
        'cmnuCopyToClipboard_Q
        '
        Me.cmnuCopyToClipboard_Q.Index = 7
        Me.cmnuCopyToClipboard_Q.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupQ
        '
        Me.cmnuSaveGroupQ.Index = 8
        Me.cmnuSaveGroupQ.Text = "Save As Valid Value List"
        '
        'Panel_Q_Top
        '
        Me.Panel_Q_Top.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Q_Top.Controls.Add(Me.lblVVL_Qualifier)
        Me.Panel_Q_Top.Controls.Add(Me.btnOpenQ)
        Me.Panel_Q_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Q_Top.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Q_Top.Name = "Panel_Q_Top"
        Me.Panel_Q_Top.Size = New System.Drawing.Size(721, 44)
        Me.Panel_Q_Top.TabIndex = 2
        '
        'lblVVL_Qualifier
        '
        Me.lblVVL_Qualifier.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVVL_Qualifier.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVVL_Qualifier.ContextMenuStrip = Me.ctxLabel
        Me.lblVVL_Qualifier.Location = New System.Drawing.Point(10, 9)
        Me.lblVVL_Qualifier.Name = "lblVVL_Qualifier"
        Me.lblVVL_Qualifier.Size = New System.Drawing.Size(668, 22)
        Me.lblVVL_Qualifier.TabIndex = 3
        Me.lblVVL_Qualifier.Tag = "Selected Qualifier valid value list template"
        Me.lblVVL_Qualifier.Text = "Selected Qualifier valid value list template"
        Me.lblVVL_Qualifier.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpenQ
        '
        Me.btnOpenQ.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenQ.Image = CType(resources.GetObject("btnOpenQ.Image"), System.Drawing.Image)
        Me.btnOpenQ.Location = New System.Drawing.Point(688, 8)
        Me.btnOpenQ.Name = "btnOpenQ"
        Me.btnOpenQ.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenQ.TabIndex = 81
        Me.ToolTip1.SetToolTip(Me.btnOpenQ, "Open a template")
        '
        'tabUnit
        '
        Me.tabUnit.Controls.Add(Me.Panel_Unit_Right)
        Me.tabUnit.Controls.Add(Me.Splitter6)
        Me.tabUnit.Controls.Add(Me.Panel_Unit_Middle)
        Me.tabUnit.Controls.Add(Me.Splitter5)
        Me.tabUnit.Controls.Add(Me.Panel_Unit_Left)
        Me.tabUnit.Controls.Add(Me.Panel_Unit_Top)
        Me.tabUnit.Location = New System.Drawing.Point(4, 26)
        Me.tabUnit.Name = "tabUnit"
        Me.tabUnit.Size = New System.Drawing.Size(721, 400)
        Me.tabUnit.TabIndex = 12
        Me.tabUnit.Text = "Medium/Unit"
        '
        'Panel_Unit_Right
        '
        Me.Panel_Unit_Right.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Unit_Right.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel_Unit_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Unit_Right.Location = New System.Drawing.Point(484, 44)
        Me.Panel_Unit_Right.Name = "Panel_Unit_Right"
        Me.Panel_Unit_Right.Size = New System.Drawing.Size(237, 356)
        Me.Panel_Unit_Right.TabIndex = 46
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 65.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 35.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 13.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblRenaming_U, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.btnAdvUnitConvert, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSelectedMediumTo, 4, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnSimpleUnitRename, 4, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSelectedUnitFrom, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSelectedMediumFrom, 4, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtSelectedUnitTo, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 1, 3)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 7
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(233, 352)
        Me.TableLayoutPanel1.TabIndex = 51
        '
        'lblRenaming_U
        '
        Me.lblRenaming_U.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRenaming_U.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.lblRenaming_U, 2)
        Me.lblRenaming_U.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRenaming_U.Location = New System.Drawing.Point(8, 35)
        Me.lblRenaming_U.Name = "lblRenaming_U"
        Me.lblRenaming_U.Size = New System.Drawing.Size(118, 13)
        Me.lblRenaming_U.TabIndex = 43
        Me.lblRenaming_U.Text = "Change Unit name from"
        Me.ToolTip1.SetToolTip(Me.lblRenaming_U, "Double click to reset.")
        '
        'btnAdvUnitConvert
        '
        Me.btnAdvUnitConvert.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.TableLayoutPanel1.SetColumnSpan(Me.btnAdvUnitConvert, 3)
        Me.btnAdvUnitConvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAdvUnitConvert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnAdvUnitConvert.Location = New System.Drawing.Point(133, 143)
        Me.btnAdvUnitConvert.Name = "btnAdvUnitConvert"
        Me.btnAdvUnitConvert.Size = New System.Drawing.Size(84, 22)
        Me.btnAdvUnitConvert.TabIndex = 47
        Me.btnAdvUnitConvert.Text = "Convert Unit"
        '
        'txtSelectedMediumTo
        '
        Me.txtSelectedMediumTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedMediumTo.Location = New System.Drawing.Point(160, 88)
        Me.txtSelectedMediumTo.Name = "txtSelectedMediumTo"
        Me.txtSelectedMediumTo.Size = New System.Drawing.Size(57, 20)
        Me.txtSelectedMediumTo.TabIndex = 50
        '
        'btnSimpleUnitRename
        '
        Me.btnSimpleUnitRename.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnSimpleUnitRename.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSimpleUnitRename.Location = New System.Drawing.Point(160, 115)
        Me.btnSimpleUnitRename.Name = "btnSimpleUnitRename"
        Me.btnSimpleUnitRename.Size = New System.Drawing.Size(57, 22)
        Me.btnSimpleUnitRename.TabIndex = 41
        Me.btnSimpleUnitRename.Text = "Rename"
        '
        'lblSelectedUnitFrom
        '
        Me.lblSelectedUnitFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedUnitFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelectedUnitFrom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ErrorProvider1.SetIconAlignment(Me.lblSelectedUnitFrom, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.lblSelectedUnitFrom.Location = New System.Drawing.Point(38, 60)
        Me.lblSelectedUnitFrom.Name = "lblSelectedUnitFrom"
        Me.lblSelectedUnitFrom.Size = New System.Drawing.Size(111, 20)
        Me.lblSelectedUnitFrom.TabIndex = 45
        Me.lblSelectedUnitFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSelectedUnitFrom, "Double click here to get back the previous value")
        '
        'lblSelectedMediumFrom
        '
        Me.lblSelectedMediumFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedMediumFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelectedMediumFrom.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.ErrorProvider1.SetIconAlignment(Me.lblSelectedMediumFrom, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.lblSelectedMediumFrom.Location = New System.Drawing.Point(160, 60)
        Me.lblSelectedMediumFrom.Name = "lblSelectedMediumFrom"
        Me.lblSelectedMediumFrom.Size = New System.Drawing.Size(57, 20)
        Me.lblSelectedMediumFrom.TabIndex = 48
        Me.lblSelectedMediumFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(163, 35)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 49
        Me.Label2.Text = "(Medium)"
        '
        'txtSelectedUnitTo
        '
        Me.txtSelectedUnitTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedUnitTo.Location = New System.Drawing.Point(38, 88)
        Me.txtSelectedUnitTo.Name = "txtSelectedUnitTo"
        Me.txtSelectedUnitTo.Size = New System.Drawing.Size(111, 20)
        Me.txtSelectedUnitTo.TabIndex = 42
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 91)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(16, 13)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "to"
        '
        'Splitter6
        '
        Me.Splitter6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter6.Location = New System.Drawing.Point(482, 44)
        Me.Splitter6.Name = "Splitter6"
        Me.Splitter6.Size = New System.Drawing.Size(2, 356)
        Me.Splitter6.TabIndex = 45
        Me.Splitter6.TabStop = False
        '
        'Panel_Unit_Middle
        '
        Me.Panel_Unit_Middle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Unit_Middle.Controls.Add(Me.grpLabelColumn2)
        Me.Panel_Unit_Middle.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Unit_Middle.Location = New System.Drawing.Point(242, 44)
        Me.Panel_Unit_Middle.Name = "Panel_Unit_Middle"
        Me.Panel_Unit_Middle.Size = New System.Drawing.Size(240, 356)
        Me.Panel_Unit_Middle.TabIndex = 43
        '
        'grpLabelColumn2
        '
        Me.grpLabelColumn2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpLabelColumn2.Controls.Add(Me.optShowUMU_Lib)
        Me.grpLabelColumn2.Controls.Add(Me.optShowMU_Lib)
        Me.grpLabelColumn2.Controls.Add(Me.optShowAllU_Lib)
        Me.grpLabelColumn2.Controls.Add(Me.lstUnitsFromLib)
        Me.grpLabelColumn2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpLabelColumn2.Location = New System.Drawing.Point(4, 1)
        Me.grpLabelColumn2.Name = "grpLabelColumn2"
        Me.grpLabelColumn2.Size = New System.Drawing.Size(228, 350)
        Me.grpLabelColumn2.TabIndex = 17
        Me.grpLabelColumn2.TabStop = False
        Me.grpLabelColumn2.Text = "Unit / Medium"
        '
        'optShowUMU_Lib
        '
        Me.optShowUMU_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUMU_Lib.Location = New System.Drawing.Point(21, 295)
        Me.optShowUMU_Lib.Name = "optShowUMU_Lib"
        Me.optShowUMU_Lib.Size = New System.Drawing.Size(156, 20)
        Me.optShowUMU_Lib.TabIndex = 9
        Me.optShowUMU_Lib.Text = " Unmatched"
        '
        'optShowMU_Lib
        '
        Me.optShowMU_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowMU_Lib.Location = New System.Drawing.Point(21, 271)
        Me.optShowMU_Lib.Name = "optShowMU_Lib"
        Me.optShowMU_Lib.Size = New System.Drawing.Size(156, 20)
        Me.optShowMU_Lib.TabIndex = 8
        Me.optShowMU_Lib.Text = " Matched"
        '
        'optShowAllU_Lib
        '
        Me.optShowAllU_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAllU_Lib.Checked = True
        Me.optShowAllU_Lib.Location = New System.Drawing.Point(21, 319)
        Me.optShowAllU_Lib.Name = "optShowAllU_Lib"
        Me.optShowAllU_Lib.Size = New System.Drawing.Size(156, 20)
        Me.optShowAllU_Lib.TabIndex = 7
        Me.optShowAllU_Lib.TabStop = True
        Me.optShowAllU_Lib.Text = " All"
        '
        'lstUnitsFromLib
        '
        Me.lstUnitsFromLib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUnitsFromLib.ContextMenu = Me.ctxEdit_Unit
        Me.lstUnitsFromLib.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstUnitsFromLib.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstUnitsFromLib.Location = New System.Drawing.Point(11, 24)
        Me.lstUnitsFromLib.Name = "lstUnitsFromLib"
        Me.lstUnitsFromLib.Size = New System.Drawing.Size(204, 225)
        Me.lstUnitsFromLib.TabIndex = 0
        '
        'ctxEdit_Unit
        '
        Me.ctxEdit_Unit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuInfo_Unit, Me.MenuItem30, Me.cmnuEditLibraryU, Me.MenuItem20, Me.cmnuCopyToClipboard_U_Library, Me.cmnuSaveGroupU_Library})
        '
        'cmnuInfo_Unit
        '
        Me.cmnuInfo_Unit.Index = 0
        Me.cmnuInfo_Unit.Text = "Units/Medium"
        '
        'MenuItem30
        '
        Me.MenuItem30.Index = 1
        Me.MenuItem30.Text = "-"
        '
        'cmnuEditLibraryU
        '
        Me.cmnuEditLibraryU.Index = 2
        Me.cmnuEditLibraryU.Text = "Edit"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 3
        Me.MenuItem20.Text = "-"
        '
        'cmnuCopyToClipboard_U_Library
        '
        Me.cmnuCopyToClipboard_U_Library.Index = 4
        Me.cmnuCopyToClipboard_U_Library.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupU_Library
        '
        Me.cmnuSaveGroupU_Library.Index = 5
        Me.cmnuSaveGroupU_Library.Text = "Save As Valid Value List"
        '
        'Splitter5
        '
        Me.Splitter5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter5.Location = New System.Drawing.Point(240, 44)
        Me.Splitter5.Name = "Splitter5"
        Me.Splitter5.Size = New System.Drawing.Size(2, 356)
        Me.Splitter5.TabIndex = 42
        Me.Splitter5.TabStop = False
        '
        'Panel_Unit_Left
        '
        Me.Panel_Unit_Left.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Unit_Left.Controls.Add(Me.GroupBox3)
        Me.Panel_Unit_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_Unit_Left.Location = New System.Drawing.Point(0, 44)
        Me.Panel_Unit_Left.Name = "Panel_Unit_Left"
        Me.Panel_Unit_Left.Size = New System.Drawing.Size(240, 356)
        Me.Panel_Unit_Left.TabIndex = 2
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.optShowUMU_DB)
        Me.GroupBox3.Controls.Add(Me.optShowMU_DB)
        Me.GroupBox3.Controls.Add(Me.optShowAllU_DB)
        Me.GroupBox3.Controls.Add(Me.lstUnitsFromDB)
        Me.GroupBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox3.Location = New System.Drawing.Point(4, 1)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(228, 350)
        Me.GroupBox3.TabIndex = 16
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Unit in the testing file"
        '
        'optShowUMU_DB
        '
        Me.optShowUMU_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUMU_DB.Location = New System.Drawing.Point(21, 295)
        Me.optShowUMU_DB.Name = "optShowUMU_DB"
        Me.optShowUMU_DB.Size = New System.Drawing.Size(156, 20)
        Me.optShowUMU_DB.TabIndex = 6
        Me.optShowUMU_DB.Text = " Unmatched"
        '
        'optShowMU_DB
        '
        Me.optShowMU_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowMU_DB.Location = New System.Drawing.Point(21, 271)
        Me.optShowMU_DB.Name = "optShowMU_DB"
        Me.optShowMU_DB.Size = New System.Drawing.Size(156, 20)
        Me.optShowMU_DB.TabIndex = 5
        Me.optShowMU_DB.Text = " Matched"
        '
        'optShowAllU_DB
        '
        Me.optShowAllU_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAllU_DB.Checked = True
        Me.optShowAllU_DB.Location = New System.Drawing.Point(21, 319)
        Me.optShowAllU_DB.Name = "optShowAllU_DB"
        Me.optShowAllU_DB.Size = New System.Drawing.Size(156, 20)
        Me.optShowAllU_DB.TabIndex = 4
        Me.optShowAllU_DB.TabStop = True
        Me.optShowAllU_DB.Text = " All"
        '
        'lstUnitsFromDB
        '
        Me.lstUnitsFromDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstUnitsFromDB.ContextMenu = Me.ctxShowMoreActions_Unit
        Me.lstUnitsFromDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstUnitsFromDB.Location = New System.Drawing.Point(12, 24)
        Me.lstUnitsFromDB.Name = "lstUnitsFromDB"
        Me.lstUnitsFromDB.Size = New System.Drawing.Size(204, 225)
        Me.lstUnitsFromDB.TabIndex = 0
        '
        'ctxShowMoreActions_Unit
        '
        Me.ctxShowMoreActions_Unit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteUnitFromDB, Me.MenuItem16, Me.cmnuShowRecordsU, Me.MenuItem12, Me.cmnuMedium, Me.MenuItem18, Me.cmnuConvertUnit, Me.MenuItem27, Me.cmnuCopyToClipboard_U, Me.cmnuSaveGroupU, Me.MenuItem43, Me.cmnuResetField_Unit, Me.cmnuResetField_Medium})
        '
        'cmnuDeleteUnitFromDB
        '
        Me.cmnuDeleteUnitFromDB.Index = 0
        Me.cmnuDeleteUnitFromDB.Text = "Delete Records"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 1
        Me.MenuItem16.Text = "-"
        '
        'cmnuShowRecordsU
        '
        Me.cmnuShowRecordsU.Index = 2
        Me.cmnuShowRecordsU.Text = "Show Records"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 3
        Me.MenuItem12.Text = "-"
        '
        'cmnuMedium
        '
        Me.cmnuMedium.Index = 4
        Me.cmnuMedium.Text = "Medium: "
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 5
        Me.MenuItem18.Text = "-"
        '
        'cmnuConvertUnit
        '
        Me.cmnuConvertUnit.Index = 6
        Me.cmnuConvertUnit.Text = "Convert"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 7
        Me.MenuItem27.Text = "-"
        '
        'cmnuCopyToClipboard_U
        '
        Me.cmnuCopyToClipboard_U.Index = 8
        Me.cmnuCopyToClipboard_U.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupU
        '
        Me.cmnuSaveGroupU.Index = 9
        Me.cmnuSaveGroupU.Text = "Save As Valid Value List"
        '
        'MenuItem43
        '
        Me.MenuItem43.Index = 10
        Me.MenuItem43.Text = "-"
        '
        'cmnuResetField_Unit
        '
        Me.cmnuResetField_Unit.Index = 11
        Me.cmnuResetField_Unit.Text = "Reset Unit Field"
        '
        'cmnuResetField_Medium
        '
        Me.cmnuResetField_Medium.Index = 12
        Me.cmnuResetField_Medium.Text = "Reset Medium Field"
        '
        'Panel_Unit_Top
        '
        Me.Panel_Unit_Top.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Unit_Top.Controls.Add(Me.lblVVL_Unit)
        Me.Panel_Unit_Top.Controls.Add(Me.btnOpenUnit)
        Me.Panel_Unit_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_Unit_Top.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Unit_Top.Name = "Panel_Unit_Top"
        Me.Panel_Unit_Top.Size = New System.Drawing.Size(721, 44)
        Me.Panel_Unit_Top.TabIndex = 1
        '
        'lblVVL_Unit
        '
        Me.lblVVL_Unit.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblVVL_Unit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVVL_Unit.ContextMenuStrip = Me.ctxLabel
        Me.lblVVL_Unit.Location = New System.Drawing.Point(10, 9)
        Me.lblVVL_Unit.Name = "lblVVL_Unit"
        Me.lblVVL_Unit.Size = New System.Drawing.Size(668, 22)
        Me.lblVVL_Unit.TabIndex = 3
        Me.lblVVL_Unit.Tag = "Selected Unit valid value list template"
        Me.lblVVL_Unit.Text = "Selected Unit valid value list template"
        Me.lblVVL_Unit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnOpenUnit
        '
        Me.btnOpenUnit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpenUnit.Image = CType(resources.GetObject("btnOpenUnit.Image"), System.Drawing.Image)
        Me.btnOpenUnit.Location = New System.Drawing.Point(688, 8)
        Me.btnOpenUnit.Name = "btnOpenUnit"
        Me.btnOpenUnit.Size = New System.Drawing.Size(24, 24)
        Me.btnOpenUnit.TabIndex = 81
        Me.ToolTip1.SetToolTip(Me.btnOpenUnit, "Open a template")
        '
        'tabResult
        '
        Me.tabResult.Controls.Add(Me.lnkPotentialOverlaps)
        Me.tabResult.Controls.Add(Me.lnkJoinCalculation)
        Me.tabResult.Controls.Add(Me.lnkStat)
        Me.tabResult.Controls.Add(Me.lnkMakeNewParameter)
        Me.tabResult.Controls.Add(Me.lnkNormalResampling)
        Me.tabResult.Controls.Add(Me.lnkQuickResampling)
        Me.tabResult.Controls.Add(Me.btnGraphNow)
        Me.tabResult.Controls.Add(Me.Label9)
        Me.tabResult.Controls.Add(Me.cboSelectField)
        Me.tabResult.Controls.Add(Me.Label7)
        Me.tabResult.Controls.Add(Me.cboGraphParameterAll)
        Me.tabResult.Controls.Add(Me.PegoAll)
        Me.tabResult.Controls.Add(Me.Label1)
        Me.tabResult.Controls.Add(Me.cboGraphLocationAll)
        Me.tabResult.Controls.Add(Me.grpDups)
        Me.tabResult.Location = New System.Drawing.Point(4, 26)
        Me.tabResult.Name = "tabResult"
        Me.tabResult.Size = New System.Drawing.Size(721, 400)
        Me.tabResult.TabIndex = 3
        Me.tabResult.Text = "Result Value"
        '
        'lnkPotentialOverlaps
        '
        Me.lnkPotentialOverlaps.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkPotentialOverlaps.AutoSize = True
        Me.lnkPotentialOverlaps.Location = New System.Drawing.Point(18, 253)
        Me.lnkPotentialOverlaps.Name = "lnkPotentialOverlaps"
        Me.lnkPotentialOverlaps.Size = New System.Drawing.Size(124, 13)
        Me.lnkPotentialOverlaps.TabIndex = 58
        Me.lnkPotentialOverlaps.TabStop = True
        Me.lnkPotentialOverlaps.Text = "Check potential overlaps"
        '
        'lnkJoinCalculation
        '
        Me.lnkJoinCalculation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkJoinCalculation.AutoSize = True
        Me.lnkJoinCalculation.Location = New System.Drawing.Point(18, 349)
        Me.lnkJoinCalculation.Name = "lnkJoinCalculation"
        Me.lnkJoinCalculation.Size = New System.Drawing.Size(240, 13)
        Me.lnkJoinCalculation.TabIndex = 57
        Me.lnkJoinCalculation.TabStop = True
        Me.lnkJoinCalculation.Text = "Link to other data source and create new records"
        '
        'lnkStat
        '
        Me.lnkStat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkStat.AutoSize = True
        Me.lnkStat.Enabled = False
        Me.lnkStat.Location = New System.Drawing.Point(18, 373)
        Me.lnkStat.Name = "lnkStat"
        Me.lnkStat.Size = New System.Drawing.Size(84, 13)
        Me.lnkStat.TabIndex = 56
        Me.lnkStat.TabStop = True
        Me.lnkStat.Text = "Statistic analysis"
        '
        'lnkMakeNewParameter
        '
        Me.lnkMakeNewParameter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkMakeNewParameter.AutoSize = True
        Me.lnkMakeNewParameter.Location = New System.Drawing.Point(18, 325)
        Me.lnkMakeNewParameter.Name = "lnkMakeNewParameter"
        Me.lnkMakeNewParameter.Size = New System.Drawing.Size(277, 13)
        Me.lnkMakeNewParameter.TabIndex = 55
        Me.lnkMakeNewParameter.TabStop = True
        Me.lnkMakeNewParameter.Text = "Link to other data source and update with new parameter"
        '
        'lnkNormalResampling
        '
        Me.lnkNormalResampling.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkNormalResampling.AutoSize = True
        Me.lnkNormalResampling.Location = New System.Drawing.Point(18, 301)
        Me.lnkNormalResampling.Name = "lnkNormalResampling"
    End Sub

End Class
