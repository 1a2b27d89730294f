Option Compare Text

Partial Class frmReport
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReport))
        Me.Panel_LocRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_LocRight.Location = New System.Drawing.Point(484, 44)
        Me.Panel_LocRight.Name = "Panel_LocRight"
        Me.Panel_LocRight.Size = New System.Drawing.Size(237, 356)
        Me.Panel_LocRight.TabIndex = 45
        '
        'lnkReMatchLocation
        '
        Me.lnkReMatchLocation.Location = New System.Drawing.Point(33, 294)
        Me.lnkReMatchLocation.Name = "lnkReMatchLocation"
        Me.lnkReMatchLocation.Size = New System.Drawing.Size(138, 22)
        Me.lnkReMatchLocation.TabIndex = 52
        Me.lnkReMatchLocation.TabStop = True
        Me.lnkReMatchLocation.Text = "Rematch Location List"
        '
        'lnkSetDepthMoreOptions
        '
        Me.lnkSetDepthMoreOptions.Location = New System.Drawing.Point(23, 214)
        Me.lnkSetDepthMoreOptions.Name = "lnkSetDepthMoreOptions"
        Me.lnkSetDepthMoreOptions.Size = New System.Drawing.Size(168, 17)
        Me.lnkSetDepthMoreOptions.TabIndex = 51
        Me.lnkSetDepthMoreOptions.TabStop = True
        Me.lnkSetDepthMoreOptions.Text = "Set Depth with Sampling Info"
        '
        'lnkSetDepth
        '
        Me.lnkSetDepth.Location = New System.Drawing.Point(23, 189)
        Me.lnkSetDepth.Name = "lnkSetDepth"
        Me.lnkSetDepth.Size = New System.Drawing.Size(100, 17)
        Me.lnkSetDepth.TabIndex = 50
        Me.lnkSetDepth.TabStop = True
        Me.lnkSetDepth.Text = "Set Depth"
        '
        'lblRenaming_L
        '
        Me.lblRenaming_L.AutoSize = True
        Me.lblRenaming_L.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRenaming_L.Location = New System.Drawing.Point(26, 12)
        Me.lblRenaming_L.Name = "lblRenaming_L"
        Me.lblRenaming_L.Size = New System.Drawing.Size(175, 13)
        Me.lblRenaming_L.TabIndex = 38
        Me.lblRenaming_L.Text = "Change SampleLocation name from"
        Me.ToolTip1.SetToolTip(Me.lblRenaming_L, "Double click to reset.")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(16, 13)
        Me.Label18.TabIndex = 39
        Me.Label18.Text = "to"
        '
        'lblSelectedLocationFrom
        '
        Me.lblSelectedLocationFrom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedLocationFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelectedLocationFrom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ErrorProvider1.SetIconAlignment(Me.lblSelectedLocationFrom, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.lblSelectedLocationFrom.Location = New System.Drawing.Point(26, 35)
        Me.lblSelectedLocationFrom.Name = "lblSelectedLocationFrom"
        Me.lblSelectedLocationFrom.Size = New System.Drawing.Size(196, 20)
        Me.lblSelectedLocationFrom.TabIndex = 40
        Me.lblSelectedLocationFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSelectedLocationFrom, "Double click here to get back the previous value")
        '
        'txtSelectedLocationTo
        '
        Me.txtSelectedLocationTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedLocationTo.Location = New System.Drawing.Point(26, 64)
        Me.txtSelectedLocationTo.Name = "txtSelectedLocationTo"
        Me.txtSelectedLocationTo.Size = New System.Drawing.Size(196, 20)
        Me.txtSelectedLocationTo.TabIndex = 18
        '
        'btnRenameL
        '
        Me.btnRenameL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRenameL.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRenameL.Location = New System.Drawing.Point(158, 92)
        Me.btnRenameL.Name = "btnRenameL"
        Me.btnRenameL.Size = New System.Drawing.Size(60, 22)
        Me.btnRenameL.TabIndex = 16
        Me.btnRenameL.Text = "Rename"
        '
        'cboDepthField
        '
        Me.cboDepthField.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboDepthField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepthField.Items.AddRange(New Object() {"FieldSampleID", "CustomText1"})
        Me.cboDepthField.Location = New System.Drawing.Point(20, 154)
        Me.cboDepthField.Name = "cboDepthField"
        Me.cboDepthField.Size = New System.Drawing.Size(202, 21)
        Me.cboDepthField.TabIndex = 42
        Me.ToolTip1.SetToolTip(Me.cboDepthField, "You can type in the field name if it is not in the list")
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(21, 135)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(180, 13)
        Me.Label20.TabIndex = 41
        Me.Label20.Text = "Read Sample Begin/End Depth from"
        '
        'chkCompare_L
        '
        Me.chkCompare_L.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCompare_L.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompare_L.Location = New System.Drawing.Point(16, 260)
        Me.chkCompare_L.Name = "chkCompare_L"
        Me.chkCompare_L.Size = New System.Drawing.Size(208, 31)
        Me.chkCompare_L.TabIndex = 44
        Me.chkCompare_L.Text = "Compare Sample Location Name and its Alias"
        '
        'Splitter_Loc_MiddleRight
        '
        Me.Splitter_Loc_MiddleRight.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter_Loc_MiddleRight.Location = New System.Drawing.Point(482, 44)
        Me.Splitter_Loc_MiddleRight.Name = "Splitter_Loc_MiddleRight"
        Me.Splitter_Loc_MiddleRight.Size = New System.Drawing.Size(2, 356)
        Me.Splitter_Loc_MiddleRight.TabIndex = 44
        Me.Splitter_Loc_MiddleRight.TabStop = False
        '
        'Panel_LocMiddle
        '
        Me.Panel_LocMiddle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_LocMiddle.Controls.Add(Me.grpL_Lib)
        Me.Panel_LocMiddle.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_LocMiddle.Location = New System.Drawing.Point(242, 44)
        Me.Panel_LocMiddle.Name = "Panel_LocMiddle"
        Me.Panel_LocMiddle.Size = New System.Drawing.Size(240, 356)
        Me.Panel_LocMiddle.TabIndex = 43
        '
        'grpL_Lib
        '
        Me.grpL_Lib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpL_Lib.Controls.Add(Me.optShowUML_Lib)
        Me.grpL_Lib.Controls.Add(Me.optShowML_Lib)
        Me.grpL_Lib.Controls.Add(Me.optShowAllL_Lib)
        Me.grpL_Lib.Controls.Add(Me.lstLocationFromLib)
        Me.grpL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpL_Lib.Location = New System.Drawing.Point(4, 1)
        Me.grpL_Lib.Name = "grpL_Lib"
        Me.grpL_Lib.Size = New System.Drawing.Size(228, 350)
        Me.grpL_Lib.TabIndex = 14
        Me.grpL_Lib.TabStop = False
        Me.grpL_Lib.Text = "Location Library"
        '
        'optShowUML_Lib
        '
        Me.optShowUML_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUML_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUML_Lib.Location = New System.Drawing.Point(21, 295)
        Me.optShowUML_Lib.Name = "optShowUML_Lib"
        Me.optShowUML_Lib.Size = New System.Drawing.Size(187, 20)
        Me.optShowUML_Lib.TabIndex = 6
        Me.optShowUML_Lib.Text = " Unmatched"
        '
        'optShowML_Lib
        '
        Me.optShowML_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowML_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowML_Lib.Location = New System.Drawing.Point(21, 271)
        Me.optShowML_Lib.Name = "optShowML_Lib"
        Me.optShowML_Lib.Size = New System.Drawing.Size(187, 20)
        Me.optShowML_Lib.TabIndex = 5
        Me.optShowML_Lib.Text = " Matched"
        '
        'optShowAllL_Lib
        '
        Me.optShowAllL_Lib.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAllL_Lib.Checked = True
        Me.optShowAllL_Lib.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllL_Lib.Location = New System.Drawing.Point(21, 319)
        Me.optShowAllL_Lib.Name = "optShowAllL_Lib"
        Me.optShowAllL_Lib.Size = New System.Drawing.Size(187, 20)
        Me.optShowAllL_Lib.TabIndex = 4
        Me.optShowAllL_Lib.TabStop = True
        Me.optShowAllL_Lib.Text = " All"
        '
        'lstLocationFromLib
        '
        Me.lstLocationFromLib.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLocationFromLib.ContextMenu = Me.ctxShowMoreInfo_Site
        Me.lstLocationFromLib.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstLocationFromLib.Location = New System.Drawing.Point(12, 24)
        Me.lstLocationFromLib.Name = "lstLocationFromLib"
        Me.lstLocationFromLib.Size = New System.Drawing.Size(204, 225)
        Me.lstLocationFromLib.TabIndex = 1
        '
        'ctxShowMoreInfo_Site
        '
        Me.ctxShowMoreInfo_Site.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAlias, Me.cmnuSiteInfo, Me.cmnuWeb_LocationLib, Me.MenuItem3, Me.cmnuEditLibraryL, Me.MenuItem25, Me.cmnuCopyToClipboard_L_Library, Me.cmnuSaveGroupL_Library})
        '
        'cmnuAlias
        '
        Me.cmnuAlias.Index = 0
        Me.cmnuAlias.Text = "Alias List"
        '
        'cmnuSiteInfo
        '
        Me.cmnuSiteInfo.Index = 1
        Me.cmnuSiteInfo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLocationCoorSystem, Me.cmnuLocEast, Me.cmnuLocNorth})
        Me.cmnuSiteInfo.Text = "Properties"
        '
        'cmnuLocationCoorSystem
        '
        Me.cmnuLocationCoorSystem.Index = 0
        Me.cmnuLocationCoorSystem.Text = "Coordiates System"
        '
        'cmnuLocEast
        '
        Me.cmnuLocEast.Index = 1
        Me.cmnuLocEast.Text = "East"
        '
        'cmnuLocNorth
        '
        Me.cmnuLocNorth.Index = 2
        Me.cmnuLocNorth.Text = "North"
        '
        'cmnuWeb_LocationLib
        '
        Me.cmnuWeb_LocationLib.Index = 2
        Me.cmnuWeb_LocationLib.Text = "Search Online"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 3
        Me.MenuItem3.Text = "-"
        '
        'cmnuEditLibraryL
        '
        Me.cmnuEditLibraryL.Index = 4
        Me.cmnuEditLibraryL.Text = "Edit"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 5
        Me.MenuItem25.Text = "-"
        '
        'cmnuCopyToClipboard_L_Library
        '
        Me.cmnuCopyToClipboard_L_Library.Index = 6
        Me.cmnuCopyToClipboard_L_Library.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupL_Library
        '
        Me.cmnuSaveGroupL_Library.Index = 7
        Me.cmnuSaveGroupL_Library.Text = "Save As Location Group"
        '
        'Splitter3
        '
        Me.Splitter3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter3.Location = New System.Drawing.Point(240, 44)
        Me.Splitter3.Name = "Splitter3"
        Me.Splitter3.Size = New System.Drawing.Size(2, 356)
        Me.Splitter3.TabIndex = 42
        Me.Splitter3.TabStop = False
        '
        'Panel_locLeft
        '
        Me.Panel_locLeft.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_locLeft.Controls.Add(Me.grpL_Data)
        Me.Panel_locLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_locLeft.Location = New System.Drawing.Point(0, 44)
        Me.Panel_locLeft.Name = "Panel_locLeft"
        Me.Panel_locLeft.Size = New System.Drawing.Size(240, 356)
        Me.Panel_locLeft.TabIndex = 1
        '
        'grpL_Data
        '
        Me.grpL_Data.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpL_Data.Controls.Add(Me.optShowUML_DB)
        Me.grpL_Data.Controls.Add(Me.optShowML_DB)
        Me.grpL_Data.Controls.Add(Me.optShowAllL_DB)
        Me.grpL_Data.Controls.Add(Me.lstLocationFromDB)
        Me.grpL_Data.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpL_Data.Location = New System.Drawing.Point(4, 1)
        Me.grpL_Data.Name = "grpL_Data"
        Me.grpL_Data.Size = New System.Drawing.Size(228, 350)
        Me.grpL_Data.TabIndex = 13
        Me.grpL_Data.TabStop = False
        Me.grpL_Data.Text = "Locations in the testing file"
        '
        'optShowUML_DB
        '
        Me.optShowUML_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowUML_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowUML_DB.Location = New System.Drawing.Point(21, 295)
        Me.optShowUML_DB.Name = "optShowUML_DB"
        Me.optShowUML_DB.Size = New System.Drawing.Size(187, 20)
        Me.optShowUML_DB.TabIndex = 3
        Me.optShowUML_DB.Text = " Unmatched"
        '
        'optShowML_DB
        '
        Me.optShowML_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowML_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowML_DB.Location = New System.Drawing.Point(21, 271)
        Me.optShowML_DB.Name = "optShowML_DB"
        Me.optShowML_DB.Size = New System.Drawing.Size(187, 20)
        Me.optShowML_DB.TabIndex = 2
        Me.optShowML_DB.Text = " Matched"
        '
        'optShowAllL_DB
        '
        Me.optShowAllL_DB.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowAllL_DB.Checked = True
        Me.optShowAllL_DB.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowAllL_DB.Location = New System.Drawing.Point(21, 319)
        Me.optShowAllL_DB.Name = "optShowAllL_DB"
        Me.optShowAllL_DB.Size = New System.Drawing.Size(187, 20)
        Me.optShowAllL_DB.TabIndex = 1
        Me.optShowAllL_DB.TabStop = True
        Me.optShowAllL_DB.Text = " All"
        '
        'lstLocationFromDB
        '
        Me.lstLocationFromDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstLocationFromDB.ContextMenu = Me.ctxShowMoreActions_Site
        Me.lstLocationFromDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstLocationFromDB.Location = New System.Drawing.Point(12, 24)
        Me.lstLocationFromDB.Name = "lstLocationFromDB"
        Me.lstLocationFromDB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstLocationFromDB.Size = New System.Drawing.Size(204, 225)
        Me.lstLocationFromDB.TabIndex = 0
        '
        'ctxShowMoreActions_Site
        '
        Me.ctxShowMoreActions_Site.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteLocationFromDB, Me.MenuItem8, Me.cmnuShowRecordsL, Me.MenuItem9, Me.cmnuTruncate_L, Me.cmnuSearchMatchingL, Me.cmnuBatchRenameL, Me.MenuItem22, Me.cmnuCopyToClipboard_L, Me.cmnuSaveGroupL, Me.MenuItem10, Me.cmnuAddToLibraryL, Me.cmnuAddAliasL, Me.MenuItem41, Me.cmnuResetField_SampleLocation})
        '
        'cmnuDeleteLocationFromDB
        '
        Me.cmnuDeleteLocationFromDB.Index = 0
        Me.cmnuDeleteLocationFromDB.Text = "Delete Records"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        Me.MenuItem8.Text = "-"
        '
        'cmnuShowRecordsL
        '
        Me.cmnuShowRecordsL.Index = 2
        Me.cmnuShowRecordsL.Text = "Show Records"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 3
        Me.MenuItem9.Text = "-"
        '
        'cmnuTruncate_L
        '
        Me.cmnuTruncate_L.Index = 4
        Me.cmnuTruncate_L.Text = "Truncate  Blanks"
        '
        'cmnuSearchMatchingL
        '
        Me.cmnuSearchMatchingL.Index = 5
        Me.cmnuSearchMatchingL.Text = "Search Possible Library Item"
        '
        'cmnuBatchRenameL
        '
        Me.cmnuBatchRenameL.Index = 6
        Me.cmnuBatchRenameL.Text = "Rename To Possible Matching Item"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 7
        Me.MenuItem22.Text = "-"
        '
        'cmnuCopyToClipboard_L
        '
        Me.cmnuCopyToClipboard_L.Index = 8
        Me.cmnuCopyToClipboard_L.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupL
        '
        Me.cmnuSaveGroupL.Index = 9
        Me.cmnuSaveGroupL.Text = "Save As Location Group"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 10
        Me.MenuItem10.Text = "-"
        '
        'cmnuAddToLibraryL
        '
        Me.cmnuAddToLibraryL.Index = 11
        Me.cmnuAddToLibraryL.Text = "Add to Library"
        '
        'cmnuAddAliasL
        '
        Me.cmnuAddAliasL.Index = 12
        Me.cmnuAddAliasL.Text = "Add As Alias to Library"
        '
        'MenuItem41
        '
        Me.MenuItem41.Index = 13
        Me.MenuItem41.Text = "-"
        '
        'cmnuResetField_SampleLocation
        '
        Me.cmnuResetField_SampleLocation.Index = 14
        Me.cmnuResetField_SampleLocation.Text = "Reset SampleLocation Field"
        '
        'Panel_LocTop
        '
        Me.Panel_LocTop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_LocTop.Controls.Add(Me.btnSetLib_L)
        Me.Panel_LocTop.Controls.Add(Me.lblPath_L)
        Me.Panel_LocTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_LocTop.Location = New System.Drawing.Point(0, 0)
        Me.Panel_LocTop.Name = "Panel_LocTop"
        Me.Panel_LocTop.Size = New System.Drawing.Size(721, 44)
        Me.Panel_LocTop.TabIndex = 0
        '
        'btnSetLib_L
        '
        Me.btnSetLib_L.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetLib_L.Image = CType(resources.GetObject("btnSetLib_L.Image"), System.Drawing.Image)
        Me.btnSetLib_L.Location = New System.Drawing.Point(688, 8)
        Me.btnSetLib_L.Name = "btnSetLib_L"
        Me.btnSetLib_L.Size = New System.Drawing.Size(24, 24)
        Me.btnSetLib_L.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btnSetLib_L, "Change Location Library.")
        '
        'lblPath_L
        '
        Me.lblPath_L.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPath_L.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPath_L.ContextMenuStrip = Me.ctxLabel
        Me.lblPath_L.Location = New System.Drawing.Point(10, 9)
        Me.lblPath_L.Name = "lblPath_L"
        Me.lblPath_L.Size = New System.Drawing.Size(668, 22)
        Me.lblPath_L.TabIndex = 3
        Me.lblPath_L.Text = "Selected Location library file"
        Me.lblPath_L.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabDate
        '
        Me.tabDate.Controls.Add(Me.Panel_D_Right)
        Me.tabDate.Controls.Add(Me.Splitter_D_TopRight)
        Me.tabDate.Controls.Add(Me.Panel_D_Top)
        Me.tabDate.Controls.Add(Me.Splitter7)
        Me.tabDate.Controls.Add(Me.Panel_D_Left)
        Me.tabDate.Location = New System.Drawing.Point(4, 26)
        Me.tabDate.Name = "tabDate"
        Me.tabDate.Size = New System.Drawing.Size(721, 400)
        Me.tabDate.TabIndex = 13
        Me.tabDate.Text = "SampleDate"
        '
        'Panel_D_Right
        '
        Me.Panel_D_Right.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_D_Right.Controls.Add(Me.TabControl2_Histrogram)
        Me.Panel_D_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_D_Right.Location = New System.Drawing.Point(206, 46)
        Me.Panel_D_Right.Name = "Panel_D_Right"
        Me.Panel_D_Right.Size = New System.Drawing.Size(515, 354)
        Me.Panel_D_Right.TabIndex = 45
        '
        'TabControl2_Histrogram
        '
        Me.TabControl2_Histrogram.Controls.Add(Me.tabGeneral)
        Me.TabControl2_Histrogram.Controls.Add(Me.tabHistroP)
        Me.TabControl2_Histrogram.Controls.Add(Me.tabHistroL)
        Me.TabControl2_Histrogram.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2_Histrogram.Location = New System.Drawing.Point(0, 0)
        Me.TabControl2_Histrogram.Name = "TabControl2_Histrogram"
        Me.TabControl2_Histrogram.SelectedIndex = 0
        Me.TabControl2_Histrogram.Size = New System.Drawing.Size(511, 350)
        Me.TabControl2_Histrogram.TabIndex = 0
        '
        'tabGeneral
        '
        Me.tabGeneral.BackColor = System.Drawing.SystemColors.Control
        Me.tabGeneral.Controls.Add(Me.PegoHistogram)
        Me.tabGeneral.Location = New System.Drawing.Point(4, 22)
        Me.tabGeneral.Name = "tabGeneral"
        Me.tabGeneral.Size = New System.Drawing.Size(503, 324)
        Me.tabGeneral.TabIndex = 2
        Me.tabGeneral.Text = "General Histogram"
        '
        'PegoHistogram
        '
        Me.PegoHistogram.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PegoHistogram.Location = New System.Drawing.Point(6, 12)
        Me.PegoHistogram.Name = "PegoHistogram"
        Me.PegoHistogram.Size = New System.Drawing.Size(491, 301)
        Me.PegoHistogram.TabIndex = 35
        '
        'tabHistroP
        '
        Me.tabHistroP.BackColor = System.Drawing.SystemColors.Control
        Me.tabHistroP.Controls.Add(Me.PegoParameter)
        Me.tabHistroP.Controls.Add(Me.lblParameter)
        Me.tabHistroP.Controls.Add(Me.cboGraphParameter)
        Me.tabHistroP.Location = New System.Drawing.Point(4, 22)
        Me.tabHistroP.Name = "tabHistroP"
        Me.tabHistroP.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHistroP.Size = New System.Drawing.Size(503, 324)
        Me.tabHistroP.TabIndex = 0
        Me.tabHistroP.Text = "Sampling Histogram on Parameter"
        '
        'PegoParameter
        '
        Me.PegoParameter.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PegoParameter.Location = New System.Drawing.Point(15, 50)
        Me.PegoParameter.Name = "PegoParameter"
        Me.PegoParameter.Size = New System.Drawing.Size(469, 263)
        Me.PegoParameter.TabIndex = 34
        '
        'lblParameter
        '
        Me.lblParameter.AutoSize = True
        Me.lblParameter.Location = New System.Drawing.Point(12, 18)
        Me.lblParameter.Name = "lblParameter"
        Me.lblParameter.Size = New System.Drawing.Size(123, 13)
        Me.lblParameter.TabIndex = 32
        Me.lblParameter.Text = "Select sample parameter"
        '
        'cboGraphParameter
        '
        Me.cboGraphParameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGraphParameter.Location = New System.Drawing.Point(155, 14)
        Me.cboGraphParameter.Name = "cboGraphParameter"
        Me.cboGraphParameter.Size = New System.Drawing.Size(329, 21)
        Me.cboGraphParameter.TabIndex = 31
        '
        'tabHistroL
        '
        Me.tabHistroL.BackColor = System.Drawing.SystemColors.Control
        Me.tabHistroL.Controls.Add(Me.lblSampleLocation)
        Me.tabHistroL.Controls.Add(Me.cboGraphLocation)
        Me.tabHistroL.Controls.Add(Me.PegoLocation)
        Me.tabHistroL.Location = New System.Drawing.Point(4, 22)
        Me.tabHistroL.Name = "tabHistroL"
        Me.tabHistroL.Padding = New System.Windows.Forms.Padding(3)
        Me.tabHistroL.Size = New System.Drawing.Size(503, 324)
        Me.tabHistroL.TabIndex = 1
        Me.tabHistroL.Text = "Sampling Histogram on Location"
        '
        'lblSampleLocation
        '
        Me.lblSampleLocation.AutoSize = True
        Me.lblSampleLocation.Location = New System.Drawing.Point(12, 18)
        Me.lblSampleLocation.Name = "lblSampleLocation"
        Me.lblSampleLocation.Size = New System.Drawing.Size(113, 13)
        Me.lblSampleLocation.TabIndex = 30
        Me.lblSampleLocation.Text = "Select sample location"
        '
        'cboGraphLocation
        '
        Me.cboGraphLocation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboGraphLocation.Location = New System.Drawing.Point(155, 14)
        Me.cboGraphLocation.Name = "cboGraphLocation"
        Me.cboGraphLocation.Size = New System.Drawing.Size(329, 21)
        Me.cboGraphLocation.TabIndex = 29
        '
        'PegoLocation
        '
        Me.PegoLocation.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PegoLocation.Location = New System.Drawing.Point(15, 50)
        Me.PegoLocation.Name = "PegoLocation"
        Me.PegoLocation.Size = New System.Drawing.Size(469, 263)
        Me.PegoLocation.TabIndex = 33
        '
        'Splitter_D_TopRight
        '
        Me.Splitter_D_TopRight.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter_D_TopRight.Location = New System.Drawing.Point(206, 44)
        Me.Splitter_D_TopRight.Name = "Splitter_D_TopRight"
        Me.Splitter_D_TopRight.Size = New System.Drawing.Size(515, 2)
        Me.Splitter_D_TopRight.TabIndex = 44
        Me.Splitter_D_TopRight.TabStop = False
        '
        'Panel_D_Top
        '
        Me.Panel_D_Top.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_D_Top.Controls.Add(Me.TableLayoutPanel_SampleDate)
        Me.Panel_D_Top.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel_D_Top.Location = New System.Drawing.Point(206, 0)
        Me.Panel_D_Top.Name = "Panel_D_Top"
        Me.Panel_D_Top.Size = New System.Drawing.Size(515, 44)
        Me.Panel_D_Top.TabIndex = 43
        '
        'TableLayoutPanel_SampleDate
        '
        Me.TableLayoutPanel_SampleDate.ColumnCount = 7
        Me.TableLayoutPanel_SampleDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel_SampleDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.TableLayoutPanel_SampleDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_SampleDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_SampleDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_SampleDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel_SampleDate.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.TableLayoutPanel_SampleDate.Controls.Add(Me.btnRenameD, 5, 1)
        Me.TableLayoutPanel_SampleDate.Controls.Add(Me.lblRenaming_D, 1, 1)
        Me.TableLayoutPanel_SampleDate.Controls.Add(Me.lblSelectSampleDateFrom, 2, 1)
        Me.TableLayoutPanel_SampleDate.Controls.Add(Me.txtSelectSampleDateTo, 4, 1)
        Me.TableLayoutPanel_SampleDate.Controls.Add(Me.Label5, 3, 1)
        Me.TableLayoutPanel_SampleDate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel_SampleDate.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel_SampleDate.Name = "TableLayoutPanel_SampleDate"
        Me.TableLayoutPanel_SampleDate.RowCount = 3
        Me.TableLayoutPanel_SampleDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_SampleDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel_SampleDate.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel_SampleDate.Size = New System.Drawing.Size(511, 40)
        Me.TableLayoutPanel_SampleDate.TabIndex = 43
        '
        'btnRenameD
        '
        Me.btnRenameD.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRenameD.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRenameD.Location = New System.Drawing.Point(448, 9)
        Me.btnRenameD.Name = "btnRenameD"
        Me.btnRenameD.Size = New System.Drawing.Size(54, 22)
        Me.btnRenameD.TabIndex = 26
        Me.btnRenameD.Text = "Rename"
        '
        'lblRenaming_D
        '
        Me.lblRenaming_D.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.lblRenaming_D.AutoSize = True
        Me.lblRenaming_D.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRenaming_D.Location = New System.Drawing.Point(8, 13)
        Me.lblRenaming_D.Name = "lblRenaming_D"
        Me.lblRenaming_D.Size = New System.Drawing.Size(134, 13)
        Me.lblRenaming_D.TabIndex = 27
        Me.lblRenaming_D.Text = "Change Sample Date From"
        Me.ToolTip1.SetToolTip(Me.lblRenaming_D, "Double click to reset.")
        '
        'lblSelectSampleDateFrom
        '
        Me.lblSelectSampleDateFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectSampleDateFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSelectSampleDateFrom.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ErrorProvider1.SetIconAlignment(Me.lblSelectSampleDateFrom, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.lblSelectSampleDateFrom.Location = New System.Drawing.Point(148, 10)
        Me.lblSelectSampleDateFrom.Name = "lblSelectSampleDateFrom"
        Me.lblSelectSampleDateFrom.Size = New System.Drawing.Size(130, 20)
        Me.lblSelectSampleDateFrom.TabIndex = 41
        Me.lblSelectSampleDateFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSelectSampleDateFrom, "Double click here to get back the previous value")
        '
        'txtSelectSampleDateTo
        '
        Me.txtSelectSampleDateTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectSampleDateTo.Location = New System.Drawing.Point(312, 10)
        Me.txtSelectSampleDateTo.Name = "txtSelectSampleDateTo"
        Me.txtSelectSampleDateTo.Size = New System.Drawing.Size(130, 20)
        Me.txtSelectSampleDateTo.TabIndex = 28
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(287, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(16, 13)
        Me.Label5.TabIndex = 42
        Me.Label5.Text = "to"
        '
        'Splitter7
        '
        Me.Splitter7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter7.Location = New System.Drawing.Point(204, 0)
        Me.Splitter7.Name = "Splitter7"
        Me.Splitter7.Size = New System.Drawing.Size(2, 400)
        Me.Splitter7.TabIndex = 42
        Me.Splitter7.TabStop = False
        '
        'Panel_D_Left
        '
        Me.Panel_D_Left.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_D_Left.Controls.Add(Me.GroupBox1)
        Me.Panel_D_Left.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel_D_Left.Location = New System.Drawing.Point(0, 0)
        Me.Panel_D_Left.Name = "Panel_D_Left"
        Me.Panel_D_Left.Size = New System.Drawing.Size(204, 400)
        Me.Panel_D_Left.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.btnRefreshDate)
        Me.GroupBox1.Controls.Add(Me.optShowDataAndTime)
        Me.GroupBox1.Controls.Add(Me.optShowDateOnly)
        Me.GroupBox1.Controls.Add(Me.lstSampleDateFromDB)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(2, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(196, 382)
        Me.GroupBox1.TabIndex = 14
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SampleDate in the testing file"
        '
        'btnRefreshDate
        '
        Me.btnRefreshDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefreshDate.Image = CType(resources.GetObject("btnRefreshDate.Image"), System.Drawing.Image)
        Me.btnRefreshDate.Location = New System.Drawing.Point(161, 350)
        Me.btnRefreshDate.Name = "btnRefreshDate"
        Me.btnRefreshDate.Size = New System.Drawing.Size(24, 24)
        Me.btnRefreshDate.TabIndex = 49
        Me.btnRefreshDate.Visible = False
        '
        'optShowDataAndTime
        '
        Me.optShowDataAndTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowDataAndTime.Checked = True
        Me.optShowDataAndTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowDataAndTime.Location = New System.Drawing.Point(10, 354)
        Me.optShowDataAndTime.Name = "optShowDataAndTime"
        Me.optShowDataAndTime.Size = New System.Drawing.Size(150, 20)
        Me.optShowDataAndTime.TabIndex = 8
        Me.optShowDataAndTime.TabStop = True
        Me.optShowDataAndTime.Text = " Date and Time (All)"
        '
        'optShowDateOnly
        '
        Me.optShowDateOnly.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.optShowDateOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optShowDateOnly.Location = New System.Drawing.Point(10, 330)
        Me.optShowDateOnly.Name = "optShowDateOnly"
        Me.optShowDateOnly.Size = New System.Drawing.Size(150, 20)
        Me.optShowDateOnly.TabIndex = 7
        Me.optShowDateOnly.Text = " Date Only (Valid)"
        '
        'lstSampleDateFromDB
        '
        Me.lstSampleDateFromDB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstSampleDateFromDB.ContextMenu = Me.ctxShowMoreActions_Date
        Me.lstSampleDateFromDB.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lstSampleDateFromDB.Location = New System.Drawing.Point(10, 22)
        Me.lstSampleDateFromDB.Name = "lstSampleDateFromDB"
        Me.lstSampleDateFromDB.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstSampleDateFromDB.Size = New System.Drawing.Size(175, 303)
        Me.lstSampleDateFromDB.TabIndex = 0
        '
        'ctxShowMoreActions_Date
        '
        Me.ctxShowMoreActions_Date.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDeleteSampleDateFromDB, Me.MenuItem6, Me.cmnuShowRecordsD, Me.MenuItem35, Me.MenuItem37, Me.MenuItem38, Me.cmnuResetField_SampleDate})
        '
        'cmnuDeleteSampleDateFromDB
        '
        Me.cmnuDeleteSampleDateFromDB.Index = 0
        Me.cmnuDeleteSampleDateFromDB.Text = "Delete Records"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "-"
        '
        'cmnuShowRecordsD
        '
        Me.cmnuShowRecordsD.Index = 2
        Me.cmnuShowRecordsD.Text = "Show Records"
        '
        'MenuItem35
        '
        Me.MenuItem35.Index = 3
        Me.MenuItem35.Text = "-"
        '
        'MenuItem37
        '
        Me.MenuItem37.Index = 4
        Me.MenuItem37.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuDowngrageToDate, Me.cmnuDowngrageToMonth})
        Me.MenuItem37.Text = "Reset Date/Time Format"
        '
        'cmnuDowngrageToDate
        '
        Me.cmnuDowngrageToDate.Index = 0
        Me.cmnuDowngrageToDate.Text = "YYYY/MM/DD"
        '
        'cmnuDowngrageToMonth
        '
        Me.cmnuDowngrageToMonth.Index = 1
        Me.cmnuDowngrageToMonth.Text = "YYYY/MM"
        '
        'MenuItem38
        '
        Me.MenuItem38.Index = 5
        Me.MenuItem38.Text = "-"
        '
        'cmnuResetField_SampleDate
        '
        Me.cmnuResetField_SampleDate.Index = 6
        Me.cmnuResetField_SampleDate.Text = "Reset SampleDate Field"
        '
        'tabQualifier
        '
        Me.tabQualifier.Controls.Add(Me.Panel_Q_Right)
        Me.tabQualifier.Controls.Add(Me.Splitter9)
        Me.tabQualifier.Controls.Add(Me.Panel_Q_Middle)
        Me.tabQualifier.Controls.Add(Me.Splitter8)
        Me.tabQualifier.Controls.Add(Me.Panel_Q_Left)
        Me.tabQualifier.Controls.Add(Me.Panel_Q_Top)
        Me.tabQualifier.Location = New System.Drawing.Point(4, 26)
        Me.tabQualifier.Name = "tabQualifier"
        Me.tabQualifier.Size = New System.Drawing.Size(721, 400)
        Me.tabQualifier.TabIndex = 14
        Me.tabQualifier.Text = "Qualifier"
        '
        'Panel_Q_Right
        '
        Me.Panel_Q_Right.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel_Q_Right.Controls.Add(Me.TabControl_Q)
        Me.Panel_Q_Right.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel_Q_Right.Location = New System.Drawing.Point(484, 44)
        Me.Panel_Q_Right.Name = "Panel_Q_Right"
        Me.Panel_Q_Right.Size = New System.Drawing.Size(237, 356)
        Me.Panel_Q_Right.TabIndex = 45
        '
        'TabControl_Q
        '
        Me.TabControl_Q.Controls.Add(Me.tabBasic)
        Me.TabControl_Q.Controls.Add(Me.tabOptions)
        Me.TabControl_Q.Controls.Add(Me.tabActions)
        Me.TabControl_Q.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl_Q.Location = New System.Drawing.Point(0, 0)
        Me.TabControl_Q.Name = "TabControl_Q"
        Me.TabControl_Q.SelectedIndex = 0
        Me.TabControl_Q.Size = New System.Drawing.Size(233, 352)
        Me.TabControl_Q.TabIndex = 84
        '
        'tabBasic
        '
        Me.tabBasic.BackColor = System.Drawing.SystemColors.Control
        Me.tabBasic.Controls.Add(Me.TableLayoutPanel3)
        Me.tabBasic.Location = New System.Drawing.Point(4, 22)
        Me.tabBasic.Name = "tabBasic"
        Me.tabBasic.Padding = New System.Windows.Forms.Padding(3)
        Me.tabBasic.Size = New System.Drawing.Size(225, 326)
        Me.tabBasic.TabIndex = 0
        Me.tabBasic.Text = "Basic"
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 6
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 1, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.txtQualifierAssigned, 3, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.btnRenameQ, 4, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.txtSelectedQualifierTo, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label17, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.lblSelectedQualifierFrom, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.cboSelectDetectionLimit, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.lstPresetQDL, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.lblRenaming_Q, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.btnInsertQualifier, 4, 4)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 7
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 22.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(219, 320)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.Label8.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.Label8, 2)
        Me.Label8.Location = New System.Drawing.Point(8, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Set DL to"
        '
        'txtQualifierAssigned
        '
        Me.txtQualifierAssigned.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQualifierAssigned.BackColor = System.Drawing.SystemColors.Window
        Me.txtQualifierAssigned.Enabled = False
        Me.txtQualifierAssigned.Location = New System.Drawing.Point(91, 73)
        Me.txtQualifierAssigned.Name = "txtQualifierAssigned"
        Me.txtQualifierAssigned.Size = New System.Drawing.Size(54, 20)
        Me.txtQualifierAssigned.TabIndex = 28
        '
        'btnRenameQ
        '
        Me.btnRenameQ.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnRenameQ.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnRenameQ.Location = New System.Drawing.Point(151, 35)
        Me.btnRenameQ.Name = "btnRenameQ"
        Me.btnRenameQ.Size = New System.Drawing.Size(59, 22)
        Me.btnRenameQ.TabIndex = 34
        Me.btnRenameQ.Text = "Rename"
        '
        'txtSelectedQualifierTo
        '
        Me.txtSelectedQualifierTo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSelectedQualifierTo.Location = New System.Drawing.Point(91, 36)
        Me.txtSelectedQualifierTo.Name = "txtSelectedQualifierTo"
        Me.txtSelectedQualifierTo.Size = New System.Drawing.Size(54, 20)
        Me.txtSelectedQualifierTo.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.txtSelectedQualifierTo, "If you need to empty it, type in ""null""")
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(68, 39)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(16, 13)
        Me.Label17.TabIndex = 43
        Me.Label17.Text = "to"
        '
        'lblSelectedQualifierFrom
        '
        Me.lblSelectedQualifierFrom.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSelectedQualifierFrom.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ErrorProvider1.SetIconAlignment(Me.lblSelectedQualifierFrom, System.Windows.Forms.ErrorIconAlignment.TopLeft)
        Me.lblSelectedQualifierFrom.Location = New System.Drawing.Point(8, 36)
        Me.lblSelectedQualifierFrom.Name = "lblSelectedQualifierFrom"
        Me.lblSelectedQualifierFrom.Size = New System.Drawing.Size(54, 20)
        Me.lblSelectedQualifierFrom.TabIndex = 42
        Me.lblSelectedQualifierFrom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.lblSelectedQualifierFrom, "Double click here to get back the previous value")
        '
        'cboSelectDetectionLimit
        '
        Me.cboSelectDetectionLimit.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.SetColumnSpan(Me.cboSelectDetectionLimit, 4)
        Me.cboSelectDetectionLimit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSelectDetectionLimit.Enabled = False
        Me.cboSelectDetectionLimit.Items.AddRange(New Object() {"MDL  (Method Detection Limits)", "RL    (Reporting Limits)", "PQL  (Practical Quantitation Limits)"})
        Me.cboSelectDetectionLimit.Location = New System.Drawing.Point(8, 99)
        Me.cboSelectDetectionLimit.Name = "cboSelectDetectionLimit"
        Me.cboSelectDetectionLimit.Size = New System.Drawing.Size(202, 21)
        Me.cboSelectDetectionLimit.TabIndex = 30
        '
        'lstPresetQDL
        '
        Me.lstPresetQDL.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel3.SetColumnSpan(Me.lstPresetQDL, 4)
        Me.lstPresetQDL.ContextMenu = Me.ctxEdit_QualifierList
        Me.lstPresetQDL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstPresetQDL.FormattingEnabled = True
        Me.lstPresetQDL.Location = New System.Drawing.Point(8, 127)
        Me.lstPresetQDL.Name = "lstPresetQDL"
        Me.lstPresetQDL.Size = New System.Drawing.Size(202, 186)
        Me.lstPresetQDL.TabIndex = 83
        '
        'ctxEdit_QualifierList
        '
        Me.ctxEdit_QualifierList.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddNewQ, Me.cmnuReAssignQList, Me.MenuItem40, Me.cmnuInfo_QList, Me.MenuItem42, Me.cmnuCopyToClipboard_Q_List, Me.cmnuSaveGroupQ_List, Me.MenuItem45, Me.cmnuRemoveQ, Me.cmnuClearQList})
        '
        'cmnuAddNewQ
        '
        Me.cmnuAddNewQ.Index = 0
        Me.cmnuAddNewQ.Text = "Add New Entry"
        '
        'cmnuReAssignQList
        '
        Me.cmnuReAssignQList.Index = 1
        Me.cmnuReAssignQList.Text = "Change Assigned DL"
        '
        'MenuItem40
        '
        Me.MenuItem40.Index = 2
        Me.MenuItem40.Text = "-"
        '
        'cmnuInfo_QList
        '
        Me.cmnuInfo_QList.Index = 3
        Me.cmnuInfo_QList.Text = "Qualifier/DetectionLimit"
        '
        'MenuItem42
        '
        Me.MenuItem42.Index = 4
        Me.MenuItem42.Text = "-"
        '
        'cmnuCopyToClipboard_Q_List
        '
        Me.cmnuCopyToClipboard_Q_List.Index = 5
        Me.cmnuCopyToClipboard_Q_List.Text = "Copy To System Clipboard"
        '
        'cmnuSaveGroupQ_List
        '
        Me.cmnuSaveGroupQ_List.Index = 6
        Me.cmnuSaveGroupQ_List.Text = "Save As Valid Value List"
        '
        'MenuItem45
        '
        Me.MenuItem45.Index = 7
        Me.MenuItem45.Text = "-"
        '
        'cmnuRemoveQ
        '
        Me.cmnuRemoveQ.Index = 8
        Me.cmnuRemoveQ.Text = "Temporarily Remove From List"
        '
        'cmnuClearQList
        '
        Me.cmnuClearQList.Index = 9
        Me.cmnuClearQList.Text = "Clear List"
        '
        'lblRenaming_Q
        '
        Me.lblRenaming_Q.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblRenaming_Q.AutoSize = True
        Me.TableLayoutPanel3.SetColumnSpan(Me.lblRenaming_Q, 3)
        Me.lblRenaming_Q.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblRenaming_Q.Location = New System.Drawing.Point(8, 14)
        Me.lblRenaming_Q.Name = "lblRenaming_Q"
        Me.lblRenaming_Q.Size = New System.Drawing.Size(108, 13)
        Me.lblRenaming_Q.TabIndex = 35
        Me.lblRenaming_Q.Text = "Change Qualifier from"
        Me.ToolTip1.SetToolTip(Me.lblRenaming_Q, "Double click to reset.")
        '
        'btnInsertQualifier
        '
        Me.btnInsertQualifier.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInsertQualifier.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnInsertQualifier.Location = New System.Drawing.Point(154, 73)
        Me.btnInsertQualifier.Name = "btnInsertQualifier"
        Me.btnInsertQualifier.Size = New System.Drawing.Size(56, 20)
        Me.btnInsertQualifier.TabIndex = 82
        Me.btnInsertQualifier.Text = "Set"
        Me.ToolTip1.SetToolTip(Me.btnInsertQualifier, "Set the assigned DetectionLimit to selected Qualifier")
        '
        'tabOptions
        '
        Me.tabOptions.BackColor = System.Drawing.SystemColors.Control
        Me.tabOptions.Controls.Add(Me.TableLayoutPanel2)
        Me.tabOptions.Location = New System.Drawing.Point(4, 22)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.Size = New System.Drawing.Size(225, 326)
        Me.tabOptions.TabIndex = 2
        Me.tabOptions.Text = "Options"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.SystemColors.Control
        Me.TableLayoutPanel2.ColumnCount = 6
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 23.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 6.0!))
    End Sub

End Class
