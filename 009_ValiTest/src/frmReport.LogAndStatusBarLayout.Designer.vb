Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
        Me.GroupBox2.Controls.Add(Me.chkAsk)
        Me.GroupBox2.Controls.Add(Me.cbxPreViewOrder)
        Me.GroupBox2.Controls.Add(Me.chkReadonly)
        Me.GroupBox2.Controls.Add(Me.optAll)
        Me.GroupBox2.Controls.Add(Me.optFirst1000)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox2.Location = New System.Drawing.Point(12, 306)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(460, 84)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Data Preview Options"
        '
        'chkAsk
        '
        Me.chkAsk.Checked = True
        Me.chkAsk.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAsk.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAsk.Location = New System.Drawing.Point(292, 52)
        Me.chkAsk.Name = "chkAsk"
        Me.chkAsk.Size = New System.Drawing.Size(152, 16)
        Me.chkAsk.TabIndex = 4
        Me.chkAsk.Text = " Always ask before deleting"
        '
        'cbxPreViewOrder
        '
        Me.cbxPreViewOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxPreViewOrder.Items.AddRange(New Object() {"", "SampleDate", "SampleLocation", "Parameter", "TextResult"})
        Me.cbxPreViewOrder.Location = New System.Drawing.Point(148, 24)
        Me.cbxPreViewOrder.Name = "cbxPreViewOrder"
        Me.cbxPreViewOrder.Size = New System.Drawing.Size(120, 21)
        Me.cbxPreViewOrder.TabIndex = 3
        '
        'chkReadonly
        '
        Me.chkReadonly.Checked = True
        Me.chkReadonly.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkReadonly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReadonly.Location = New System.Drawing.Point(292, 25)
        Me.chkReadonly.Name = "chkReadonly"
        Me.chkReadonly.Size = New System.Drawing.Size(140, 16)
        Me.chkReadonly.TabIndex = 2
        Me.chkReadonly.Text = " Open as read only"
        '
        'optAll
        '
        Me.optAll.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAll.Location = New System.Drawing.Point(16, 52)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(108, 16)
        Me.optAll.TabIndex = 1
        Me.optAll.Text = " All"
        '
        'optFirst1000
        '
        Me.optFirst1000.Checked = True
        Me.optFirst1000.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optFirst1000.Location = New System.Drawing.Point(16, 26)
        Me.optFirst1000.Name = "optFirst1000"
        Me.optFirst1000.Size = New System.Drawing.Size(120, 16)
        Me.optFirst1000.TabIndex = 0
        Me.optFirst1000.TabStop = True
        Me.optFirst1000.Text = " First 1000 Sort by "
        '
        'lblDBPath
        '
        Me.lblDBPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDBPath.ContextMenuStrip = Me.ctxLabelSimple
        Me.lblDBPath.Location = New System.Drawing.Point(16, 244)
        Me.lblDBPath.Name = "lblDBPath"
        Me.lblDBPath.Size = New System.Drawing.Size(577, 20)
        Me.lblDBPath.TabIndex = 8
        Me.lblDBPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblDBPath, "Double click to open the file")
        '
        'lblLogPath
        '
        Me.lblLogPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLogPath.ContextMenuStrip = Me.ctxLabelSimple
        Me.lblLogPath.Location = New System.Drawing.Point(16, 214)
        Me.lblLogPath.Name = "lblLogPath"
        Me.lblLogPath.Size = New System.Drawing.Size(577, 20)
        Me.lblLogPath.TabIndex = 7
        Me.lblLogPath.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblLogPath, "Double click to open the file")
        '
        'btnResult
        '
        Me.btnResult.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnResult.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnResult.Location = New System.Drawing.Point(609, 243)
        Me.btnResult.Name = "btnResult"
        Me.btnResult.Size = New System.Drawing.Size(104, 22)
        Me.btnResult.TabIndex = 6
        Me.btnResult.Text = "Save Result As"
        Me.ToolTip1.SetToolTip(Me.btnResult, "Create a new EPIPHINY database with new records added to table [tData]")
        '
        'btnSaveLog
        '
        Me.btnSaveLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnSaveLog.Location = New System.Drawing.Point(609, 213)
        Me.btnSaveLog.Name = "btnSaveLog"
        Me.btnSaveLog.Size = New System.Drawing.Size(104, 22)
        Me.btnSaveLog.TabIndex = 3
        Me.btnSaveLog.Text = "Save Log As"
        '
        'rtfLog
        '
        Me.rtfLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtfLog.Location = New System.Drawing.Point(12, 12)
        Me.rtfLog.Name = "rtfLog"
        Me.rtfLog.Size = New System.Drawing.Size(701, 190)
        Me.rtfLog.TabIndex = 4
        Me.rtfLog.Text = ""
        '
        'btnRefreshFromDB
        '
        Me.btnRefreshFromDB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshFromDB.ImageIndex = 2
        Me.btnRefreshFromDB.ImageList = Me.ImageList1
        Me.btnRefreshFromDB.Location = New System.Drawing.Point(544, 440)
        Me.btnRefreshFromDB.Name = "btnRefreshFromDB"
        Me.btnRefreshFromDB.Size = New System.Drawing.Size(23, 22)
        Me.btnRefreshFromDB.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.btnRefreshFromDB, "Click here to refresh the open window when the database is changed")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        '
        'btnShowAllData
        '
        Me.btnShowAllData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnShowAllData.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.HelpProvider1.SetHelpKeyword(Me.btnShowAllData, "Preview")
        Me.HelpProvider1.SetHelpNavigator(Me.btnShowAllData, System.Windows.Forms.HelpNavigator.TableOfContents)
        Me.btnShowAllData.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnShowAllData.Location = New System.Drawing.Point(576, 440)
        Me.btnShowAllData.Name = "btnShowAllData"
        Me.HelpProvider1.SetShowHelp(Me.btnShowAllData, True)
        Me.btnShowAllData.Size = New System.Drawing.Size(84, 22)
        Me.btnShowAllData.TabIndex = 19
        Me.btnShowAllData.Text = "Data Preview"
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnClose.Location = New System.Drawing.Point(668, 440)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(64, 22)
        Me.btnClose.TabIndex = 1
        Me.btnClose.Text = "Close"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'btnBack
        '
        Me.btnBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnBack.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnBack.Location = New System.Drawing.Point(9, 441)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(64, 22)
        Me.btnBack.TabIndex = 28
        Me.btnBack.Text = "Back"
        '
        'StatusBar1
        '
        Me.StatusBar1.Location = New System.Drawing.Point(0, 470)
        Me.StatusBar1.Name = "StatusBar1"
        Me.StatusBar1.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.stpFront, Me.stpBack, Me.stpMessage, Me.stpNext, Me.stpOptions})
        Me.StatusBar1.ShowPanels = True
        Me.StatusBar1.Size = New System.Drawing.Size(744, 22)
        Me.StatusBar1.SizingGrip = False
        Me.StatusBar1.TabIndex = 93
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
        Me.stpMessage.Width = 696
        '
        'stpNext
        '
        Me.stpNext.MinWidth = 14
        Me.stpNext.Name = "stpNext"
        Me.stpNext.Text = ">"
        Me.stpNext.Width = 14
        '
        'stpOptions
        '
        Me.stpOptions.Name = "stpOptions"
        Me.stpOptions.Width = 10
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ProgressBar1.Location = New System.Drawing.Point(96, 474)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(20, 16)
        Me.ProgressBar1.TabIndex = 94
        Me.ProgressBar1.Visible = False
        '
        'ctxStatusBar
        '
        Me.ctxStatusBar.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSaveFieldMatchingTemplate, Me.cmnuOpenTempFolder, Me.MenuItem28, Me.cmnuCopyAllMsgToClipBoard})
        '
        'cmnuSaveFieldMatchingTemplate
        '
        Me.cmnuSaveFieldMatchingTemplate.Index = 0
        Me.cmnuSaveFieldMatchingTemplate.Text = "Save Field Matching Template"
        '
        'cmnuOpenTempFolder
        '
        Me.cmnuOpenTempFolder.Index = 1
        Me.cmnuOpenTempFolder.Text = "Open Temp Folder"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 2
        Me.MenuItem28.Text = "-"
        '
        'cmnuCopyAllMsgToClipBoard
        '
        Me.cmnuCopyAllMsgToClipBoard.Index = 3
        Me.cmnuCopyAllMsgToClipBoard.Text = "Copy All Status Messages to System Clipboard"
        '
        'frmReport
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(744, 492)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.StatusBar1)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.btnShowAllData)
        Me.Controls.Add(Me.btnRefreshFromDB)
        Me.HelpButton = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(760, 530)
        Me.Name = "frmReport"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Validation report"
        Me.TabControl1.ResumeLayout(False)
        Me.tabParameter.ResumeLayout(False)
        Me.Panel_P_Right.ResumeLayout(False)
        Me.Panel_P_Right.PerformLayout()
        Me.Panel_P_Middle.ResumeLayout(False)
        Me.grpP_Lib.ResumeLayout(False)
        Me.Panel_P_Left.ResumeLayout(False)
        Me.grpP_Data.ResumeLayout(False)
        Me.Panel_P_Top.ResumeLayout(False)
        Me.ctxLabel.ResumeLayout(False)
        Me.tabLocation.ResumeLayout(False)
        Me.Panel_LocRight.ResumeLayout(False)
        Me.Panel_LocRight.PerformLayout()
        Me.Panel_LocMiddle.ResumeLayout(False)
        Me.grpL_Lib.ResumeLayout(False)
        Me.Panel_locLeft.ResumeLayout(False)
        Me.grpL_Data.ResumeLayout(False)
        Me.Panel_LocTop.ResumeLayout(False)
        Me.tabDate.ResumeLayout(False)
        Me.Panel_D_Right.ResumeLayout(False)
        Me.TabControl2_Histrogram.ResumeLayout(False)
        Me.tabGeneral.ResumeLayout(False)
        Me.tabHistroP.ResumeLayout(False)
        Me.tabHistroP.PerformLayout()
        Me.tabHistroL.ResumeLayout(False)
        Me.tabHistroL.PerformLayout()
        Me.Panel_D_Top.ResumeLayout(False)
        Me.TableLayoutPanel_SampleDate.ResumeLayout(False)
        Me.TableLayoutPanel_SampleDate.PerformLayout()
        Me.Panel_D_Left.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabQualifier.ResumeLayout(False)
        Me.Panel_Q_Right.ResumeLayout(False)
        Me.TabControl_Q.ResumeLayout(False)
        Me.tabBasic.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.tabOptions.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.tabActions.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.Panel_Q_Middle.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.Panel_Q_Left.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.Panel_Q_Top.ResumeLayout(False)
        Me.tabUnit.ResumeLayout(False)
        Me.Panel_Unit_Right.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel_Unit_Middle.ResumeLayout(False)
        Me.grpLabelColumn2.ResumeLayout(False)
        Me.Panel_Unit_Left.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.Panel_Unit_Top.ResumeLayout(False)
        Me.tabResult.ResumeLayout(False)
        Me.tabResult.PerformLayout()
        Me.grpDups.ResumeLayout(False)
        Me.grpDups.PerformLayout()
        Me.tabDataChecker.ResumeLayout(False)
        Me.Panel_DC_Right.ResumeLayout(False)
        Me.TableLayoutPanel_DataChecker_OverAll.ResumeLayout(False)
        Me.TableLayoutPanel_DataChecker_OverAll.PerformLayout()
        Me.TabControl_dataChecker_savedActions.ResumeLayout(False)
        Me.tabSimple.ResumeLayout(False)
        Me.TableLayoutPanel_DataChecker_Insider.ResumeLayout(False)
        Me.TableLayoutPanel_DataChecker_Insider.PerformLayout()
        Me.tabDataCheckerMoreOptions.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.Panel_DC_Middle.ResumeLayout(False)
        Me.grpVVL.ResumeLayout(False)
        Me.Panel_DC_Left.ResumeLayout(False)
        Me.grpField.ResumeLayout(False)
        Me.Panel_DC_Top.ResumeLayout(False)
        Me.tabFinalize.ResumeLayout(False)
        Me.grpAutoPilot.ResumeLayout(False)
        Me.grpAutoPilot.PerformLayout()
        Me.ctxLabelSimple.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpFront, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpBack, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpMessage, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpNext, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.stpOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
