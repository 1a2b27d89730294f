Namespace EPIPHINY
Partial Public Class frmProjectPanelGeneral
    Inherits SYS_frmEmptyPanel

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProjectPanelGeneral))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Access Database")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("SQL Server Database")
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("MySQL Database")
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Oracle Database")
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Project Portal Database")
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Database", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4, TreeNode5})
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("User")
        Me.treShowAll = New System.Windows.Forms.TreeView
        Me.imglst_Node = New System.Windows.Forms.ImageList(Me.components)
        Me.btnOptions = New System.Windows.Forms.Button
        Me.ctxMetaDatasetOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuAddNew = New System.Windows.Forms.MenuItem
        Me.cmnuCopyToLocal = New System.Windows.Forms.MenuItem
        Me.cmnuLink = New System.Windows.Forms.MenuItem
        Me.cmnuRefresh = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.cmnuShowPathMeta = New System.Windows.Forms.MenuItem
        Me.cmnuFullPathMetaFolder = New System.Windows.Forms.MenuItem
        Me.cmnuFullPathMeta = New System.Windows.Forms.MenuItem
        Me.ctxUserOptions = New System.Windows.Forms.ContextMenu
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ctxSingleDatasetOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuRemove = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveFromListOnly_Access = New System.Windows.Forms.MenuItem
        Me.cmnuDeleteFile = New System.Windows.Forms.MenuItem
        Me.cmnuOpenFolder = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.cmnuUseAsCurrent_Access = New System.Windows.Forms.MenuItem
        Me.cmnuRefreshSingleDB = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.cmnuConfig_Data = New System.Windows.Forms.MenuItem
        Me.cmnuEditConfig_Data = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFilePath_Data = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFileFullPath_Data = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFolder_Data = New System.Windows.Forms.MenuItem
        Me.cmnuViewFile_Data = New System.Windows.Forms.MenuItem
        Me.cmnuConfig_Loc = New System.Windows.Forms.MenuItem
        Me.cmnuEditConfig_Location = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFilePath_loc = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFileFullPath_loc = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFolder_loc = New System.Windows.Forms.MenuItem
        Me.cmnuViewFile_Loc = New System.Windows.Forms.MenuItem
        Me.cmnuConfig_Layer = New System.Windows.Forms.MenuItem
        Me.cmnuEditConfig_Layer = New System.Windows.Forms.MenuItem
        Me.MenuItem21 = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFilePath_Layer = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFileFullPath_layer = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFolder_layer = New System.Windows.Forms.MenuItem
        Me.cmnuViewFile_Layer = New System.Windows.Forms.MenuItem
        Me.cmnuConfig_Limits = New System.Windows.Forms.MenuItem
        Me.cmnuEditConfig_Limits = New System.Windows.Forms.MenuItem
        Me.MenuItem27 = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFilePath_Limits = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFileFullPath_Limits = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFolder_Limits = New System.Windows.Forms.MenuItem
        Me.cmnuViewFile_Limits = New System.Windows.Forms.MenuItem
        Me.cmnuConfig_VVL = New System.Windows.Forms.MenuItem
        Me.cmnuEditConfig_VVL = New System.Windows.Forms.MenuItem
        Me.MenuItem32 = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFilePath_VVLs = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFileFullPath_VVL = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFolder_VVL = New System.Windows.Forms.MenuItem
        Me.cmnuViewFile_VVL = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.cmnuShowSummary = New System.Windows.Forms.MenuItem
        Me.ctxSqlServerMeta = New System.Windows.Forms.ContextMenu
        Me.cmnuLinkToSqlServer = New System.Windows.Forms.MenuItem
        Me.MenuItem14 = New System.Windows.Forms.MenuItem
        Me.cmnuPath1 = New System.Windows.Forms.MenuItem
        Me.cmnuSqlServerConnStringFolder = New System.Windows.Forms.MenuItem
        Me.cmnuSqlServerConnString = New System.Windows.Forms.MenuItem
        Me.ctxSingleSqlOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuTestSqlConnection = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveFromList_SqlServer = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.cmnuUseAsCurrent_SqlServer = New System.Windows.Forms.MenuItem
        Me.cmnuRefresh_SqlServer = New System.Windows.Forms.MenuItem
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.cmnuShowSummary_SQL = New System.Windows.Forms.MenuItem
        Me.ctxMySQLMeta = New System.Windows.Forms.ContextMenu
        Me.cmnuLinkMySQL = New System.Windows.Forms.MenuItem
        Me.MenuItem12 = New System.Windows.Forms.MenuItem
        Me.cmnuPath2 = New System.Windows.Forms.MenuItem
        Me.cmnuMySQLConnStringFolder = New System.Windows.Forms.MenuItem
        Me.cmnuMySQLConnString = New System.Windows.Forms.MenuItem
        Me.ctxSingleMySQLOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuTestMySQLConnection = New System.Windows.Forms.MenuItem
        Me.MenuItem20 = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveFromList_MySQL = New System.Windows.Forms.MenuItem
        Me.MenuItem22 = New System.Windows.Forms.MenuItem
        Me.cmnuUseAsCurrent_MySQL = New System.Windows.Forms.MenuItem
        Me.cmnuRefresh_MySQL = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.cmnuShowSummary_mySql = New System.Windows.Forms.MenuItem
        Me.ctxUserMeta = New System.Windows.Forms.ContextMenu
        Me.cmnuSetupUser = New System.Windows.Forms.MenuItem
        Me.ctxOracleMeta = New System.Windows.Forms.ContextMenu
        Me.cmnuLinkOracle = New System.Windows.Forms.MenuItem
        Me.MenuItem23 = New System.Windows.Forms.MenuItem
        Me.cmnuPath3 = New System.Windows.Forms.MenuItem
        Me.cmnuOracleConnStringFolder = New System.Windows.Forms.MenuItem
        Me.cmnuOracleConnString = New System.Windows.Forms.MenuItem
        Me.ctxSingleOracleOptions = New System.Windows.Forms.ContextMenu
        Me.cmnuTestOracleConnection = New System.Windows.Forms.MenuItem
        Me.MenuItem24 = New System.Windows.Forms.MenuItem
        Me.cmnuRemoveFromList_Oracle = New System.Windows.Forms.MenuItem
        Me.MenuItem26 = New System.Windows.Forms.MenuItem
        Me.cmnuUseAsCurrent_Oracle = New System.Windows.Forms.MenuItem
        Me.cmnuRefresh_Oracle = New System.Windows.Forms.MenuItem
        Me.MenuItem31 = New System.Windows.Forms.MenuItem
        Me.cmnuShowSummary_Oracle = New System.Windows.Forms.MenuItem
        Me.cmnuGeneralConfig = New System.Windows.Forms.MenuItem
        Me.cmnuMetaPath = New System.Windows.Forms.MenuItem
        Me.MenuItem19 = New System.Windows.Forms.MenuItem
        Me.MenuItem25 = New System.Windows.Forms.MenuItem
        Me.MenuItem28 = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFilePath_Meta = New System.Windows.Forms.MenuItem
        Me.cmnuViewFileMeta = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFileFullPath_Meta = New System.Windows.Forms.MenuItem
        Me.cmnuTfdFolder_Meta = New System.Windows.Forms.MenuItem
        Me.SuspendLayout()
        '
        'treShowAll
        '
        Me.treShowAll.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.treShowAll.HideSelection = False
        Me.treShowAll.ImageIndex = 4
        Me.treShowAll.ImageList = Me.imglst_Node
        Me.treShowAll.Location = New System.Drawing.Point(2, 4)
        Me.treShowAll.Name = "treShowAll"
        TreeNode1.Name = "Node0"
        TreeNode1.Text = "Access Database"
        TreeNode2.Name = "Node1"
        TreeNode2.Text = "SQL Server Database"
        TreeNode3.Name = "Node2"
        TreeNode3.Text = "MySQL Database"
        TreeNode4.Name = "Node3"
        TreeNode4.Text = "Oracle Database"
        TreeNode5.Name = "Node4"
        TreeNode5.Text = "Project Portal Database"
        TreeNode6.Name = ""
        TreeNode6.Text = "Database"
        TreeNode7.Name = ""
        TreeNode7.Text = "User"
        Me.treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7})
        Me.treShowAll.SelectedImageIndex = 5
        Me.treShowAll.Size = New System.Drawing.Size(289, 260)
        Me.treShowAll.TabIndex = 1
        '
        'imglst_Node
        '
        Me.imglst_Node.ImageStream = CType(resources.GetObject("imglst_Node.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imglst_Node.TransparentColor = System.Drawing.Color.Transparent
        Me.imglst_Node.Images.SetKeyName(0, "")
        Me.imglst_Node.Images.SetKeyName(1, "")
        Me.imglst_Node.Images.SetKeyName(2, "")
        Me.imglst_Node.Images.SetKeyName(3, "")
        Me.imglst_Node.Images.SetKeyName(4, "")
        Me.imglst_Node.Images.SetKeyName(5, "")
        '
        'btnOptions
        '
        Me.btnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOptions.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOptions.ForeColor = System.Drawing.Color.Black
        Me.btnOptions.Image = CType(resources.GetObject("btnOptions.Image"), System.Drawing.Image)
        Me.btnOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnOptions.Location = New System.Drawing.Point(222, 268)
        Me.btnOptions.Name = "btnOptions"
        Me.btnOptions.Size = New System.Drawing.Size(69, 22)
        Me.btnOptions.TabIndex = 2
        Me.btnOptions.Text = " Options"
        Me.btnOptions.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctxMetaDatasetOptions
        '
        Me.ctxMetaDatasetOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuAddNew, Me.cmnuRefresh, Me.MenuItem1, Me.cmnuShowPathMeta})
        '
        'cmnuAddNew
        '
        Me.cmnuAddNew.Index = 0
        Me.cmnuAddNew.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuCopyToLocal, Me.cmnuLink})
        Me.cmnuAddNew.Text = "Add EPIPHINY Database"
        '
        'cmnuCopyToLocal
        '
        Me.cmnuCopyToLocal.Index = 0
        Me.cmnuCopyToLocal.Text = "Copy to Project Folder"
        '
        'cmnuLink
        '
        Me.cmnuLink.Index = 1
        Me.cmnuLink.Text = "Link to Original Database"
        '
        'cmnuRefresh
        '
        Me.cmnuRefresh.Index = 1
        Me.cmnuRefresh.Text = "Refresh"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 2
        Me.MenuItem1.Text = "-"
        '
        'cmnuShowPathMeta
        '
        Me.cmnuShowPathMeta.Index = 3
        Me.cmnuShowPathMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuFullPathMetaFolder, Me.cmnuFullPathMeta})
        Me.cmnuShowPathMeta.Text = "Path"
        '
        'cmnuFullPathMetaFolder
        '
        Me.cmnuFullPathMetaFolder.Index = 0
        Me.cmnuFullPathMetaFolder.Text = ""
        '
        'cmnuFullPathMeta
        '
        Me.cmnuFullPathMeta.Index = 1
        Me.cmnuFullPathMeta.Text = ""
        '
        'ctxUserOptions
        '
        Me.ctxUserOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem5, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 0
        Me.MenuItem5.Text = "Prompt Myself As Poweruser"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem4, Me.MenuItem6, Me.MenuItem7})
        Me.MenuItem3.Text = "Power User Management"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 0
        Me.MenuItem4.Text = "Add New User"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 1
        Me.MenuItem6.Text = "Delete User"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 2
        Me.MenuItem7.Text = "Edit User"
        '
        'ctxSingleDatasetOptions
        '
        Me.ctxSingleDatasetOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRemove, Me.cmnuOpenFolder, Me.MenuItem16, Me.cmnuUseAsCurrent_Access, Me.cmnuRefreshSingleDB, Me.MenuItem10, Me.cmnuGeneralConfig, Me.MenuItem11, Me.cmnuShowSummary})
        '
        'cmnuRemove
        '
        Me.cmnuRemove.Index = 0
        Me.cmnuRemove.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuRemoveFromListOnly_Access, Me.cmnuDeleteFile})
        Me.cmnuRemove.Text = "Remove from Project"
        '
        'cmnuRemoveFromListOnly_Access
        '
        Me.cmnuRemoveFromListOnly_Access.Index = 0
        Me.cmnuRemoveFromListOnly_Access.Text = "Remove from list only"
        '
        'cmnuDeleteFile
        '
        Me.cmnuDeleteFile.Index = 1
        Me.cmnuDeleteFile.Text = "Delete the file"
        '
        'cmnuOpenFolder
        '
        Me.cmnuOpenFolder.Index = 1
        Me.cmnuOpenFolder.Text = "Open Folder"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 2
        Me.MenuItem16.Text = "-"
        '
        'cmnuUseAsCurrent_Access
        '
        Me.cmnuUseAsCurrent_Access.Index = 3
        Me.cmnuUseAsCurrent_Access.Text = "Use as Current"
        '
        'cmnuRefreshSingleDB
        '
        Me.cmnuRefreshSingleDB.Index = 4
        Me.cmnuRefreshSingleDB.Text = "Refresh Current"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 5
        Me.MenuItem10.Text = "-"
        '
        'cmnuConfig_Data
        '
        Me.cmnuConfig_Data.Index = 2
        Me.cmnuConfig_Data.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditConfig_Data, Me.MenuItem9, Me.cmnuTfdFilePath_Data, Me.cmnuViewFile_Data})
        Me.cmnuConfig_Data.Text = "Data Table Configurations"
        '
        'cmnuEditConfig_Data
        '
        Me.cmnuEditConfig_Data.Index = 0
        Me.cmnuEditConfig_Data.Text = "Edit"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 1
        Me.MenuItem9.Text = "-"
        '
        'cmnuTfdFilePath_Data
        '
        Me.cmnuTfdFilePath_Data.Index = 2
        Me.cmnuTfdFilePath_Data.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTfdFileFullPath_Data, Me.cmnuTfdFolder_Data})
        Me.cmnuTfdFilePath_Data.Text = "Path"
        '
        'cmnuTfdFileFullPath_Data
        '
        Me.cmnuTfdFileFullPath_Data.Index = 0
        Me.cmnuTfdFileFullPath_Data.Text = ""
        '
        'cmnuTfdFolder_Data
        '
        Me.cmnuTfdFolder_Data.Index = 1
        Me.cmnuTfdFolder_Data.Text = ""
        '
        'cmnuViewFile_Data
        '
        Me.cmnuViewFile_Data.Index = 3
        Me.cmnuViewFile_Data.Text = "View File"
        '
        'cmnuConfig_Loc
        '
        Me.cmnuConfig_Loc.Index = 3
        Me.cmnuConfig_Loc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditConfig_Location, Me.MenuItem17, Me.cmnuTfdFilePath_loc, Me.cmnuViewFile_Loc})
        Me.cmnuConfig_Loc.Text = "Location Table Configurations"
        '
        'cmnuEditConfig_Location
        '
        Me.cmnuEditConfig_Location.Index = 0
        Me.cmnuEditConfig_Location.Text = "Edit"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 1
        Me.MenuItem17.Text = "-"
        '
        'cmnuTfdFilePath_loc
        '
        Me.cmnuTfdFilePath_loc.Index = 2
        Me.cmnuTfdFilePath_loc.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTfdFileFullPath_loc, Me.cmnuTfdFolder_loc})
        Me.cmnuTfdFilePath_loc.Text = "Path"
        '
        'cmnuTfdFileFullPath_loc
        '
        Me.cmnuTfdFileFullPath_loc.Index = 0
        Me.cmnuTfdFileFullPath_loc.Text = ""
        '
        'cmnuTfdFolder_loc
        '
        Me.cmnuTfdFolder_loc.Index = 1
        Me.cmnuTfdFolder_loc.Text = ""
        '
        'cmnuViewFile_Loc
        '
        Me.cmnuViewFile_Loc.Index = 3
        Me.cmnuViewFile_Loc.Text = "View File"
        '
        'cmnuConfig_Layer
        '
        Me.cmnuConfig_Layer.Index = 4
        Me.cmnuConfig_Layer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditConfig_Layer, Me.MenuItem21, Me.cmnuTfdFilePath_Layer, Me.cmnuViewFile_Layer})
        Me.cmnuConfig_Layer.Text = "Layer Table Configurations"
        '
        'cmnuEditConfig_Layer
        '
        Me.cmnuEditConfig_Layer.Index = 0
        Me.cmnuEditConfig_Layer.Text = "Edit"
        '
        'MenuItem21
        '
        Me.MenuItem21.Index = 1
        Me.MenuItem21.Text = "-"
        '
        'cmnuTfdFilePath_Layer
        '
        Me.cmnuTfdFilePath_Layer.Index = 2
        Me.cmnuTfdFilePath_Layer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTfdFileFullPath_layer, Me.cmnuTfdFolder_layer})
        Me.cmnuTfdFilePath_Layer.Text = "Path"
        '
        'cmnuTfdFileFullPath_layer
        '
        Me.cmnuTfdFileFullPath_layer.Index = 0
        Me.cmnuTfdFileFullPath_layer.Text = ""
        '
        'cmnuTfdFolder_layer
        '
        Me.cmnuTfdFolder_layer.Index = 1
        Me.cmnuTfdFolder_layer.Text = ""
        '
        'cmnuViewFile_Layer
        '
        Me.cmnuViewFile_Layer.Index = 3
        Me.cmnuViewFile_Layer.Text = "View File"
        '
        'cmnuConfig_Limits
        '
        Me.cmnuConfig_Limits.Index = 5
        Me.cmnuConfig_Limits.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditConfig_Limits, Me.MenuItem27, Me.cmnuTfdFilePath_Limits, Me.cmnuViewFile_Limits})
        Me.cmnuConfig_Limits.Text = "Limits Table Configurations"
        '
        'cmnuEditConfig_Limits
        '
        Me.cmnuEditConfig_Limits.Index = 0
        Me.cmnuEditConfig_Limits.Text = "Edit"
        '
        'MenuItem27
        '
        Me.MenuItem27.Index = 1
        Me.MenuItem27.Text = "-"
        '
        'cmnuTfdFilePath_Limits
        '
        Me.cmnuTfdFilePath_Limits.Index = 2
        Me.cmnuTfdFilePath_Limits.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTfdFileFullPath_Limits, Me.cmnuTfdFolder_Limits})
        Me.cmnuTfdFilePath_Limits.Text = "Path"
        '
        'cmnuTfdFileFullPath_Limits
        '
        Me.cmnuTfdFileFullPath_Limits.Index = 0
        Me.cmnuTfdFileFullPath_Limits.Text = ""
        '
        'cmnuTfdFolder_Limits
        '
        Me.cmnuTfdFolder_Limits.Index = 1
        Me.cmnuTfdFolder_Limits.Text = ""
        '
        'cmnuViewFile_Limits
        '
        Me.cmnuViewFile_Limits.Index = 3
        Me.cmnuViewFile_Limits.Text = "View File"
        '
        'cmnuConfig_VVL
        '
        Me.cmnuConfig_VVL.Index = 6
        Me.cmnuConfig_VVL.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuEditConfig_VVL, Me.MenuItem32, Me.cmnuTfdFilePath_VVLs, Me.cmnuViewFile_VVL})
        Me.cmnuConfig_VVL.Text = "Valid Value List Configurations"
        '
        'cmnuEditConfig_VVL
        '
        Me.cmnuEditConfig_VVL.Index = 0
        Me.cmnuEditConfig_VVL.Text = "Edit"
        '
        'MenuItem32
        '
        Me.MenuItem32.Index = 1
        Me.MenuItem32.Text = "-"
        '
        'cmnuTfdFilePath_VVLs
        '
        Me.cmnuTfdFilePath_VVLs.Index = 2
        Me.cmnuTfdFilePath_VVLs.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTfdFileFullPath_VVL, Me.cmnuTfdFolder_VVL})
        Me.cmnuTfdFilePath_VVLs.Text = "Path"
        '
        'cmnuTfdFileFullPath_VVL
        '
        Me.cmnuTfdFileFullPath_VVL.Index = 0
        Me.cmnuTfdFileFullPath_VVL.Text = ""
        '
        'cmnuTfdFolder_VVL
        '
        Me.cmnuTfdFolder_VVL.Index = 1
        Me.cmnuTfdFolder_VVL.Text = ""
        '
        'cmnuViewFile_VVL
        '
        Me.cmnuViewFile_VVL.Index = 3
        Me.cmnuViewFile_VVL.Text = "View File"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 7
        Me.MenuItem11.Text = "-"
        '
        'cmnuShowSummary
        '
        Me.cmnuShowSummary.Index = 8
        Me.cmnuShowSummary.Text = "Show Summary"
        '
        'ctxSqlServerMeta
        '
        Me.ctxSqlServerMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLinkToSqlServer, Me.MenuItem14, Me.cmnuPath1})
        '
        'cmnuLinkToSqlServer
        '
        Me.cmnuLinkToSqlServer.Index = 0
        Me.cmnuLinkToSqlServer.Text = "Link to SQL Server EPIPHINY Database"
        '
        'MenuItem14
        '
        Me.MenuItem14.Index = 1
        Me.MenuItem14.Text = "-"
        '
        'cmnuPath1
        '
        Me.cmnuPath1.Index = 2
        Me.cmnuPath1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSqlServerConnStringFolder, Me.cmnuSqlServerConnString})
        Me.cmnuPath1.Text = "Path"
        '
        'cmnuSqlServerConnStringFolder
        '
        Me.cmnuSqlServerConnStringFolder.Index = 0
        Me.cmnuSqlServerConnStringFolder.Text = ""
        '
        'cmnuSqlServerConnString
        '
        Me.cmnuSqlServerConnString.Index = 1
        Me.cmnuSqlServerConnString.Text = ""
        '
        'ctxSingleSqlOptions
        '
        Me.ctxSingleSqlOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTestSqlConnection, Me.MenuItem8, Me.cmnuRemoveFromList_SqlServer, Me.MenuItem13, Me.cmnuUseAsCurrent_SqlServer, Me.cmnuRefresh_SqlServer, Me.MenuItem15, Me.cmnuShowSummary_SQL})
        '
        'cmnuTestSqlConnection
        '
        Me.cmnuTestSqlConnection.Index = 0
        Me.cmnuTestSqlConnection.Text = "Edit Connection"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 1
        Me.MenuItem8.Text = "-"
        '
        'cmnuRemoveFromList_SqlServer
        '
        Me.cmnuRemoveFromList_SqlServer.Index = 2
        Me.cmnuRemoveFromList_SqlServer.Text = "Remove from Project"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 3
        Me.MenuItem13.Text = "-"
        '
        'cmnuUseAsCurrent_SqlServer
        '
        Me.cmnuUseAsCurrent_SqlServer.Index = 4
        Me.cmnuUseAsCurrent_SqlServer.Text = "Use as Current"
        '
        'cmnuRefresh_SqlServer
        '
        Me.cmnuRefresh_SqlServer.Index = 5
        Me.cmnuRefresh_SqlServer.Text = "Refresh Current"
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 6
        Me.MenuItem15.Text = "-"
        '
        'cmnuShowSummary_SQL
        '
        Me.cmnuShowSummary_SQL.Index = 7
        Me.cmnuShowSummary_SQL.Text = "Show Summary"
        '
        'ctxMySQLMeta
        '
        Me.ctxMySQLMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLinkMySQL, Me.MenuItem12, Me.cmnuPath2})
        '
        'cmnuLinkMySQL
        '
        Me.cmnuLinkMySQL.Index = 0
        Me.cmnuLinkMySQL.Text = "Link to MySQL EPIPHINY Database"
        '
        'MenuItem12
        '
        Me.MenuItem12.Index = 1
        Me.MenuItem12.Text = "-"
        '
        'cmnuPath2
        '
        Me.cmnuPath2.Index = 2
        Me.cmnuPath2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuMySQLConnStringFolder, Me.cmnuMySQLConnString})
        Me.cmnuPath2.Text = "Path"
        '
        'cmnuMySQLConnStringFolder
        '
        Me.cmnuMySQLConnStringFolder.Index = 0
        Me.cmnuMySQLConnStringFolder.Text = ""
        '
        'cmnuMySQLConnString
        '
        Me.cmnuMySQLConnString.Index = 1
        Me.cmnuMySQLConnString.Text = ""
        '
        'ctxSingleMySQLOptions
        '
        Me.ctxSingleMySQLOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTestMySQLConnection, Me.MenuItem20, Me.cmnuRemoveFromList_MySQL, Me.MenuItem22, Me.cmnuUseAsCurrent_MySQL, Me.cmnuRefresh_MySQL, Me.MenuItem18, Me.cmnuShowSummary_mySql})
        '
        'cmnuTestMySQLConnection
        '
        Me.cmnuTestMySQLConnection.Index = 0
        Me.cmnuTestMySQLConnection.Text = "Test Connection"
        '
        'MenuItem20
        '
        Me.MenuItem20.Index = 1
        Me.MenuItem20.Text = "-"
        '
        'cmnuRemoveFromList_MySQL
        '
        Me.cmnuRemoveFromList_MySQL.Index = 2
        Me.cmnuRemoveFromList_MySQL.Text = "Remove from Project"
        '
        'MenuItem22
        '
        Me.MenuItem22.Index = 3
        Me.MenuItem22.Text = "-"
        '
        'cmnuUseAsCurrent_MySQL
        '
        Me.cmnuUseAsCurrent_MySQL.Index = 4
        Me.cmnuUseAsCurrent_MySQL.Text = "Use as Current"
        '
        'cmnuRefresh_MySQL
        '
        Me.cmnuRefresh_MySQL.Index = 5
        Me.cmnuRefresh_MySQL.Text = "Refresh Current"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 6
        Me.MenuItem18.Text = "-"
        '
        'cmnuShowSummary_mySql
        '
        Me.cmnuShowSummary_mySql.Index = 7
        Me.cmnuShowSummary_mySql.Text = "Show Summary"
        '
        'ctxUserMeta
        '
        Me.ctxUserMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuSetupUser})
        '
        'cmnuSetupUser
        '
        Me.cmnuSetupUser.Index = 0
        Me.cmnuSetupUser.Text = "User Management"
        '
        'ctxOracleMeta
        '
        Me.ctxOracleMeta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuLinkOracle, Me.MenuItem23, Me.cmnuPath3})
        '
        'cmnuLinkOracle
        '
        Me.cmnuLinkOracle.Index = 0
        Me.cmnuLinkOracle.Text = "Link to Oracle EPIPHINY Database"
        '
        'MenuItem23
        '
        Me.MenuItem23.Index = 1
        Me.MenuItem23.Text = "-"
        '
        'cmnuPath3
        '
        Me.cmnuPath3.Index = 2
        Me.cmnuPath3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuOracleConnStringFolder, Me.cmnuOracleConnString})
        Me.cmnuPath3.Text = "Path"
        '
        'cmnuOracleConnStringFolder
        '
        Me.cmnuOracleConnStringFolder.Index = 0
        Me.cmnuOracleConnStringFolder.Text = ""
        '
        'cmnuOracleConnString
        '
        Me.cmnuOracleConnString.Index = 1
        Me.cmnuOracleConnString.Text = ""
        '
        'ctxSingleOracleOptions
        '
        Me.ctxSingleOracleOptions.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTestOracleConnection, Me.MenuItem24, Me.cmnuRemoveFromList_Oracle, Me.MenuItem26, Me.cmnuUseAsCurrent_Oracle, Me.cmnuRefresh_Oracle, Me.MenuItem31, Me.cmnuShowSummary_Oracle})
        '
        'cmnuTestOracleConnection
        '
        Me.cmnuTestOracleConnection.Index = 0
        Me.cmnuTestOracleConnection.Text = "Test Connection"
        '
        'MenuItem24
        '
        Me.MenuItem24.Index = 1
        Me.MenuItem24.Text = "-"
        '
        'cmnuRemoveFromList_Oracle
        '
        Me.cmnuRemoveFromList_Oracle.Index = 2
        Me.cmnuRemoveFromList_Oracle.Text = "Remove from Project"
        '
        'MenuItem26
        '
        Me.MenuItem26.Index = 3
        Me.MenuItem26.Text = "-"
        '
        'cmnuUseAsCurrent_Oracle
        '
        Me.cmnuUseAsCurrent_Oracle.Index = 4
        Me.cmnuUseAsCurrent_Oracle.Text = "Use as Current"
        '
        'cmnuRefresh_Oracle
        '
        Me.cmnuRefresh_Oracle.Index = 5
        Me.cmnuRefresh_Oracle.Text = "Refresh Current"
        '
        'MenuItem31
        '
        Me.MenuItem31.Index = 6
        Me.MenuItem31.Text = "-"
        '
        'cmnuShowSummary_Oracle
        '
        Me.cmnuShowSummary_Oracle.Index = 7
        Me.cmnuShowSummary_Oracle.Text = "Show Summary"
        '
        'cmnuGeneralConfig
        '
        Me.cmnuGeneralConfig.Index = 6
        Me.cmnuGeneralConfig.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuMetaPath, Me.MenuItem19, Me.cmnuConfig_Data, Me.cmnuConfig_Loc, Me.cmnuConfig_Layer, Me.cmnuConfig_Limits, Me.cmnuConfig_VVL})
        Me.cmnuGeneralConfig.Text = "Dataset Configurations"
        '
        'cmnuMetaPath
        '
        Me.cmnuMetaPath.Index = 0
        Me.cmnuMetaPath.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem25, Me.MenuItem28, Me.cmnuTfdFilePath_Meta, Me.cmnuViewFileMeta})
        Me.cmnuMetaPath.Text = "MetaPath"
        '
        'MenuItem19
        '
        Me.MenuItem19.Index = 1
        Me.MenuItem19.Text = "-"
        '
        'MenuItem25
        '
        Me.MenuItem25.Index = 0
        Me.MenuItem25.Text = "Edit"
        '
        'MenuItem28
        '
        Me.MenuItem28.Index = 1
        Me.MenuItem28.Text = "-"
        '
        'cmnuTfdFilePath_Meta
        '
        Me.cmnuTfdFilePath_Meta.Index = 2
        Me.cmnuTfdFilePath_Meta.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.cmnuTfdFileFullPath_Meta, Me.cmnuTfdFolder_Meta})
        Me.cmnuTfdFilePath_Meta.Text = "Path"
        '
        'cmnuViewFileMeta
        '
        Me.cmnuViewFileMeta.Index = 3
        Me.cmnuViewFileMeta.Text = "View File"
        '
        'cmnuTfdFileFullPath_Meta
        '
        Me.cmnuTfdFileFullPath_Meta.Index = 0
        Me.cmnuTfdFileFullPath_Meta.Text = ""
        '
        'cmnuTfdFolder_Meta
        '
        Me.cmnuTfdFolder_Meta.Index = 1
        Me.cmnuTfdFolder_Meta.Text = ""
        '
        'frmProjectPanelGeneral
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(292, 292)
        Me.Controls.Add(Me.btnOptions)
        Me.Controls.Add(Me.treShowAll)
        Me.Name = "frmProjectPanelGeneral"
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
