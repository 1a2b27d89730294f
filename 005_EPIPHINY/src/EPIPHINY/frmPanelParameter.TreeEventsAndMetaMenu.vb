' Handles the parameter-group tree on this panel: mouse clicks choose a context menu and whether a
' label may be edited, and the menu handlers add, create, import, rename, reorder, sort or reset
' parameter groups. Every handler that changes groups edits the shared aGroupListMeta list and
' then writes it back with SaveGeneralGroupMeta to MyProject.MetaParameterTemplate. Only after a
' successful save does it rebuild or update the tree and call
' SendSignalToQueryWindowAsParameterGroupChanged. The tree is read by depth: nodes with no parent
' are roots, their children are groups whose Tag holds the group file path, and deeper nodes are
' single parameters. Group handlers treat the position of a group under the first root as its
' index in aGroupListMeta, so list and tree must stay in the same order.
Imports System.Data
Imports System.IO

Imports System.Windows.Forms
Imports System.Windows.Forms.MenuItem
Imports System.Windows.Forms.ContextMenu
Imports System.Windows.Forms.TreeNode
Imports System.Windows.Forms.TreeNodeCollection
Imports System.Windows.Forms.TreeView


Namespace EPIPHINY
Partial Public Class frmPanelParameter
    Inherits EPIPHINY.SYS_frmPanelWithTreeView

#Region "Module Variables"

#End Region

#Region "UI Event Handlers"

    ''' <summary>
    ''' Raised when the user ends a rename of a group node; renames are only possible on group
    ''' nodes, because the MouseDown handler turns LabelEdit on for them alone.
    ''' </summary>
    Private Sub treShowAll_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treShowAll.AfterLabelEdit
        Try
            ' WinForms passes Nothing when the edit was cancelled or the text was left unchanged,
            ' so there is nothing to save in that case.
            If e.Label IsNot Nothing Then
                If Len(e.Label) = 0 Then
                    ' Cancel the label edit action, inform the user, and 
                    ' place the node in edit mode again. 
                    e.CancelEdit = True
                    MessageBox.Show("Invalid parameter group name." & vbCr & "The name cannot be blank", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    e.Node.BeginEdit()
                    Return
                Else
                    Dim sLabelOrigin As String, sLabelNew As String, sGroupPath As String
                    Dim iGroupIndex As Integer
                    sLabelOrigin = e.Node.Text
                    sGroupPath = e.Node.Tag.ToString
                    sLabelNew = e.Label
                    ' The node's index under its root is used directly as the index into
                    ' aGroupListMeta, so this depends on the tree order matching the list order.
                    iGroupIndex = e.Node.Index
                    ' changing name in aGroupListMeta as well
                    aGroupListMeta(iGroupIndex).GroupListName = sLabelNew
                    aGroupListMeta(iGroupIndex).LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                    aGroupListMeta(iGroupIndex).LastModifiedOn = Now

                    ' The new name is written to the project-wide meta file first; if that save
                    ' fails the group file itself is left untouched and no signal is sent.
                    If Not SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                        Return
                    End If

                    ' Next the same metadata is written into the group's own file; an empty string
                    ' is passed as the second argument, whereas cmnuCreateNewGroup_Click passes
                    ' the selected database there.
                    If SetAssociatedInfoToAnySingleGroupFile(aGroupListMeta(iGroupIndex).GroupListPath, "", aGroupListMeta(iGroupIndex)) Then
                        SendSignalToQueryWindowAsParameterGroupChanged()
                    Else
                        Return
                    End If
                End If
            Else
                ' Label returned blank
                e.Node.EndEdit(False)
            End If
        Catch ex As Exception
            ' Inside a Catch block the legacy Err object holds the caught exception, so its
            ' description and number are what the user sees.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click opens the parameter editor only for nodes at depth two or more; roots and
    ''' group nodes are ignored.
    ''' </summary>
    Private Sub treShowAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles treShowAll.DoubleClick
        Try
            If treShowAll.SelectedNode Is Nothing Then
                Return
            End If

            If treShowAll.SelectedNode.Parent Is Nothing Then
                Return
            ElseIf treShowAll.SelectedNode.Parent.Parent Is Nothing Then  ' to make sure the node is not the parameter node
                Return
            End If

            Call EditParameter()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Selects the node under the cursor before anything else, so the context-menu handlers and
    ''' later actions that read SelectedNode always work on the node that was clicked.
    ''' </summary>
    Private Sub treShowAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown
        Dim iMenuX As Integer, iMenuY As Integer

        Try
            treShowAll.Focus()
            treShowAll.SelectedNode = treShowAll.GetNodeAt(e.X, e.Y)
            ' A click on empty space leaves SelectedNode as Nothing, and neither a menu nor a
            ' label-edit change follows.
            If treShowAll.SelectedNode Is Nothing Then
                Return
            End If

            If e.Button = MouseButtons.Right Then
                '''' RIGHT CLICK ON NODE
                iMenuX = treShowAll.SelectedNode.Bounds.X + treShowAll.SelectedNode.Bounds.Width
                iMenuY = treShowAll.SelectedNode.Bounds.Y + treShowAll.SelectedNode.Bounds.Height

                ' Roots get the meta menu, which acts on the project's group list file as a whole.
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    ctxParameterMeta.Show(treShowAll, New System.Drawing.Point(iMenuX + 4, iMenuY + 2))
                    Return
                End If

                ' The choice depends on the parent's display text: children of the root titled
                ' "Parameter Groups" get the group menu, and every other non-root node gets the
                ' single-item menu.
                Select Case treShowAll.SelectedNode.Parent.Text
                    Case "Parameter Groups"
                        ctxParameter.Show(treShowAll, New System.Drawing.Point(iMenuX + 4, iMenuY + 2))
                    Case Else
                        ctxSingleItem.Show(treShowAll, New System.Drawing.Point(iMenuX + 4, iMenuY + 2))
                        Return
                End Select

            ElseIf e.Button = MouseButtons.Left Then
                '''' LEFT CLICK ON NODE
                If treShowAll.SelectedNode.Parent Is Nothing Then
                    treShowAll.LabelEdit = False
                    Return
                End If

                ' Label editing is turned on just for direct children of a root, the group nodes
                ' that AfterLabelEdit renames; it is turned off for roots and parameters.
                If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                    treShowAll.LabelEdit = True
                Else
                    treShowAll.LabelEdit = False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs just before the meta menu opens, so its two items always show the current meta file
    ''' path and its folder, which are the targets their Click handlers open.
    ''' </summary>
    Private Sub ctxParameterMeta_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxParameterMeta.Popup
        cmnuFullPathMeta.Text = MyProject.MetaParameterTemplate
        cmnuMetaFolder.Text = System.IO.Path.GetDirectoryName(MyProject.MetaParameterTemplate)
    End Sub


    ''' <summary>
    ''' Lets the user pick one or more existing group XML files and adds each one that is not yet
    ''' listed to aGroupListMeta. The meta file is saved, and the tree refreshed, once after the
    ''' loop if at least one file was added.
    ''' </summary>
    Private Sub cmnuOpenGroupTemplateAsXML_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpenGroupTemplateAsXML.Click
        Try
            Dim bEdited As Boolean, bSame As Boolean
            Dim iChosenFile As Integer, iIndexGroupList As Integer
            Dim a_sChosenFiles() As String
            Dim sChosenFile As String, sExistingFile As String
            Dim objGroup As EltaTix.clsGeneralGroup

            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaParameter)
                .Title = "Open Parameter Group Template Files"
                .Filter = "Parameter Group Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
                .Multiselect = True
            End With
            If OpenFileDialog1.ShowDialog = DialogResult.Cancel Then Return

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            a_sChosenFiles = OpenFileDialog1.FileNames
            sChosenFile = ""
            bEdited = False
            bSame = False
            ' bSame is cleared for each file; bEdited stays True from the first file that is added
            ' successfully.
            For iChosenFile = 0 To a_sChosenFiles.Length - 1 Step 1
                sChosenFile = a_sChosenFiles(iChosenFile)
                bSame = False

                ' check if group is already associated with this project
                For iIndexGroupList = 0 To treShowAll.Nodes.Item(0).GetNodeCount(False) - 1 Step 1
                    sExistingFile = treShowAll.Nodes.Item(0).Nodes.Item(iIndexGroupList).Tag.ToString
                    If sExistingFile.ToLower = sChosenFile.ToLower Then
                        MessageBox.Show("There is already a group in your project using this file." & vbNewLine & _
                                        sExistingFile, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        bSame = True
                        ' This leaves only the inner loop, so after the error message the outer
                        ' loop goes on to the next chosen file.
                        Exit For
                    End If
                Next

                If Not bSame Then
                    objGroup = New EltaTix.clsGeneralGroup
                    ' Files whose associated info cannot be read are skipped silently here and do
                    ' not set bEdited.
                    If ReadAssociatedInfoFromAnySingleGroupFile(sChosenFile, objGroup) Then

                        ' If the associated project is NOT defined in GroupListFile
                        If Len(objGroup.DataSetPath) = 0 Then
                            objGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
                        End If

                        ' Successfully open
                        aGroupListMeta.Add(objGroup)

                        ' log
                        Dim objNewLog As New clsLogItem
                        objNewLog.LogType = "Parameter Group Management"
                        objNewLog.LogEvent = "New Parameter Group is added: " & sChosenFile

                        InsertLogItem(objNewLog)

                        ' update meta
                        bEdited = True
                    End If

                End If

            Next iChosenFile

            If bEdited Then
                If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                    RefreshParameterTreeNode(False, True)
                    ' Selects the last child of the first root, where the refresh is expected to
                    ' place the group appended last.
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                    SendSignalToQueryWindowAsParameterGroupChanged()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Reset this property so that the dialog does not show more than one file.
            OpenFileDialog1.Multiselect = False
        End Try
    End Sub

    ''' <summary>
    ''' Reads group data from an Access database file, saves it as a new XML group template at a
    ''' path the user chooses, and then registers that template in the project meta. The user can
    ''' stop at either file dialog.
    ''' </summary>
    Private Sub cmnuLoadAccessTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuLoadAccessTable.Click
        Dim objParameterGroupSingle As ArrayList
        Dim sOldDBPath As String
        Dim objGroupPropertyMeta As EltaTix.clsGeneralGroup
        Dim sSingleTemplatePath As String

        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a group from Access Table"
                .Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            sOldDBPath = OpenFileDialog1.FileName

            If Not File.Exists(sOldDBPath) Then Return

            ResetCurrentDirectory_AfterFileReturned(sOldDBPath, False)

            objParameterGroupSingle = New ArrayList
            ' The helper fills objParameterGroupSingle; a result of True with no entries ends the
            ' handler quietly, with no save dialog and no message.
            If OpenAccessTableToCreateParameterGroup(sOldDBPath, objParameterGroupSingle) Then
                ' Successfully retrieved group templates.
                ' Ask for the filename and path to write the data.

                If objParameterGroupSingle.Count = 0 Then Exit Sub

                With SaveFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder

                    .Title = "Save group as XML template file"
                    .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With

                If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                ' Create a meta file object for this project
                sSingleTemplatePath = SaveFileDialog1.FileName
                ' The meta entry is built by hand: the group name is the file name without
                ' extension, for example "Lipids" for C:\Groups\Lipids.xml, and the source
                ' database is recorded in the description.
                objGroupPropertyMeta = New EltaTix.clsGeneralGroup
                objGroupPropertyMeta.GroupListName = Path.GetFileNameWithoutExtension(sSingleTemplatePath)
                objGroupPropertyMeta.GroupListPath = sSingleTemplatePath
                objGroupPropertyMeta.DataSetPath = MyProject.ProjectCurrentSelectedDB
                objGroupPropertyMeta.GroupDescription = "Based on Access Library: " & sOldDBPath
                objGroupPropertyMeta.CreatedBy = g_objEpiphinyConfig.DefaultUserName
                objGroupPropertyMeta.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                objGroupPropertyMeta.CreatedOn = Now
                objGroupPropertyMeta.LastModifiedOn = Now


                ' save new group list template as xml file
                If SaveParameterGroupSingle(objParameterGroupSingle, True, sSingleTemplatePath, objGroupPropertyMeta, False) Then
                    frmMyDataMain.InsertMessage("Create group from Access: " & sOldDBPath, False)
                    frmMyDataMain.InsertMessage("Group saved as: " & sSingleTemplatePath, False)
                Else
                    Exit Sub
                End If

                aGroupListMeta.Add(objGroupPropertyMeta)

                ' 3. for the loaded template, add/save the node to the panel and group list file
                If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                    RefreshParameterTreeNode(False, True)
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                    SendSignalToQueryWindowAsParameterGroupChanged()
                End If
            Else
                ' Only the False return from the Access reader reaches this branch; other failures
                ' end up in the Catch block.
                MessageBox.Show("Could not open the Access group tables" & vbNewLine & vbNewLine & sOldDBPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                frmMyDataMain.InsertMessage("Could not open the Access group tables: " & sOldDBPath, True)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new, empty group file from the standard template at a path the user picks. It then
    ''' stamps the file with project info and appends it both to aGroupListMeta and, as a single
    ''' node, to the tree.
    ''' </summary>
    Private Sub cmnuCreateNewGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCreateNewGroup.Click
        Dim iIndexGroupList As Integer, bAdded As Boolean, objNewGroup As EltaTix.clsGeneralGroup
        Dim sListName As String, sActualPath As String

        Try
            With SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaParameter)
                .Title = "Save a parameter group list"
                .Filter = "Parameter Group List File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then Return

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            ' The full path is stored, so the duplicate check and the node Tag both use an
            ' absolute path.
            sActualPath = Path.GetFullPath(SaveFileDialog1.FileName)
            sListName = Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)

            objNewGroup = New EltaTix.clsGeneralGroup(sListName, sActualPath, g_objEpiphinyConfig.DefaultUserName)
            objNewGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
            objNewGroup.GroupListAsLibrary = False

            ' check if group is already associated with this project
            For iIndexGroupList = 0 To aGroupListMeta.Count - 1 Step 1
                If objNewGroup.GroupListPath.ToLower = aGroupListMeta(iIndexGroupList).GroupListPath.ToLower Then
                    MessageBox.Show("Group " & aGroupListMeta(iIndexGroupList).GroupListName & vbNewLine & _
                               aGroupListMeta(iIndexGroupList).GroupListPath & vbNewLine & _
                               "is already in the project parameter group list.", _
                               g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    Exit Sub
                End If
            Next

            ' Creating a new group file, copy a standard template to new location
            If Not MakeCopyFromTemplate_ParameterGroupSingle(sActualPath) Then Return
            If Not SetAssociatedInfoToAnySingleGroupFile(sActualPath, MyProject.ProjectCurrentSelectedDB, objNewGroup) Then Return

            ' Successfully open
            aGroupListMeta.Add(objNewGroup)

            ' update meta
            If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                ' Instead of rebuilding the whole tree, a single node is appended to the first
                ' root, with its Tag set to the path as the other group handlers expect.
                treShowAll.Nodes(0).Nodes.Add(sListName)
                treShowAll.Nodes(0).LastNode.Tag = sActualPath
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                ' log
                Dim objNewLog As New clsLogItem
                objNewLog.LogType = "Parameter Group Management"
                objNewLog.LogEvent = "New Parameter Group (" & sListName & ") is created."
                objNewLog.LogLink = sActualPath
                InsertLogItem(objNewLog)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hands a GEMS Access dataset to the step-one import form, which opens it directly and does
    ''' not build a group automatically from TDATA. The tree is refreshed only if that form reports
    ''' it closed without needing confirmation.
    ''' </summary>
    Private Sub cmnuLoadFromGEMS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuLoadFromGEMS.Click
        Dim objParameterSetUp As frmModule_OldGEMS_Step1
        Dim sGemsPath As String

        Try
            ' The current directory is reset from the project database before the dialog opens.
            ResetCurrentDirectory_AfterFileReturned(MyProject.ProjectCurrentSelectedDB, False)

            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaParameter)
                .Title = "Open a GEMS dataset"
                .Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog = DialogResult.Cancel Then Return

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            sGemsPath = OpenFileDialog1.FileName

            objParameterSetUp = New frmModule_OldGEMS_Step1
            objParameterSetUp.SelectedDatasetPath = sGemsPath
            objParameterSetUp.AppendDataSet = False
            objParameterSetUp.CopyAsNewDataSet = False
            objParameterSetUp.LinkAsNewDataSet = False
            objParameterSetUp.SkipMakingAutoGroupFromTDATA = True
            objParameterSetUp.OpenDirectly = True
            objParameterSetUp.WorkingTabIndex = 0

            ' The form runs modally, so the flags set above must be in place before this call, and
            ' AskBeforeClose is read only after it closes.
            objParameterSetUp.ShowDialog()


            If Not objParameterSetUp.AskBeforeClose Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                RefreshParameterTreeNode(False, True)
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            objParameterSetUp.Dispose()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuFullPathMeta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFullPathMeta.Click
        Try
            Dim sPath As String

            sPath = "File://" & MyProject.MetaParameterTemplate
            System.Diagnostics.Process.Start(sPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuMetaFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMetaFolder.Click
        Try
            Dim sPath As String

            sPath = System.IO.Path.GetDirectoryName(MyProject.MetaParameterTemplate)
            ' Passing a folder path to Process.Start opens that folder in the shell.
            System.Diagnostics.Process.Start(sPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected group one place up by swapping it with the entry above, in both
    ''' aGroupListMeta and aAllParameterGroupList, which are kept index-aligned.
    ''' </summary>
    Private Sub cmnuMoveGroupUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMoveGroupUp.Click
        Dim aTempoGroup As ArrayList
        Dim objGroup As EltaTix.clsGeneralGroup
        Dim iIndexGroupList As Integer, iSelectedItem As Integer
        Dim sGroupListName As String, sGroupListPath As String


        Try
            sGroupListName = treShowAll.SelectedNode.Text  ' GroupListName
            sGroupListPath = treShowAll.SelectedNode.Tag.ToString  ' GroupListPath

            ' get the list number of groupList meta
            For iIndexGroupList = 0 To aGroupListMeta.Count - 1 Step 1
                If (aGroupListMeta(iIndexGroupList).GroupListName = sGroupListName) And (aGroupListMeta(iIndexGroupList).GroupListPath = sGroupListPath) Then
                    iSelectedItem = iIndexGroupList
                    Exit For
                End If
            Next

            '' If the group is already at the top
            If iSelectedItem = 0 Then
                Exit Sub
            End If

            objGroup = New EltaTix.clsGeneralGroup
            aTempoGroup = New ArrayList

            objGroup.CopyAllGroupPropertiesFrom(aGroupListMeta(iSelectedItem))
            aTempoGroup = aAllParameterGroupList(iSelectedItem)

            ' Insert-then-remove performs the swap: for index 3, the copy goes in at 2, the
            ' original is pushed to 4, and RemoveAt(4) deletes it, leaving the former item 2 at 3.
            aGroupListMeta.Insert(iSelectedItem - 1, objGroup)
            aGroupListMeta.RemoveAt(iSelectedItem + 1)

            ' The same swap is done on the parameter lists, moving the list object itself rather
            ' than a copy, so both collections keep the same order.
            aAllParameterGroupList.Insert(iSelectedItem - 1, aTempoGroup)
            aAllParameterGroupList.RemoveAt(iSelectedItem + 1)

            ' Both lists are reordered in memory before the save; the tree is refreshed only when
            ' the save reports success.
            If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                RefreshParameterTreeNode(False, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected group one place down by lifting the entry below it above it, in both
    ''' parallel lists.
    ''' </summary>
    Private Sub cmnuMoveGroupDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMoveGroupDown.Click
        Dim aTempoGroup As ArrayList, objGroup As EltaTix.clsGeneralGroup
        Dim iIndexGroupList As Integer, iTemp As Integer, iSelectedItem As Integer
        Dim sGroupListName As String, sGroupListPath As String


        Try
            sGroupListName = treShowAll.SelectedNode.Text  ' GroupListName
            sGroupListPath = treShowAll.SelectedNode.Tag.ToString  ' GroupListPath
            ' -1 marks "not found", so an unmatched node is told apart from the group at index 0.
            iSelectedItem = -1

            ' get the list number of groupList meta
            For iIndexGroupList = 0 To aGroupListMeta.Count - 1 Step 1
                If (aGroupListMeta(iIndexGroupList).GroupListName = sGroupListName) And (aGroupListMeta(iIndexGroupList).GroupListPath = sGroupListPath) Then
                    iSelectedItem = iIndexGroupList
                    Exit For
                End If
            Next

            ' If the group is already at the bottom
            If iSelectedItem = -1 OrElse iSelectedItem = aGroupListMeta.Count - 1 Then
                Exit Sub
            End If

            objGroup = New EltaTix.clsGeneralGroup
            aTempoGroup = New ArrayList

            ' For selected index 3, iTemp is 4; a copy of item 4 is inserted at 3, the original is
            ' pushed to 5, and RemoveAt(5) deletes it, so the selected group ends up at 4.
            iTemp = iSelectedItem + 1
            objGroup.CopyAllGroupPropertiesFrom(aGroupListMeta(iTemp))
            aTempoGroup = aAllParameterGroupList(iTemp)

            aGroupListMeta.Insert(iSelectedItem, objGroup)
            aGroupListMeta.RemoveAt(iTemp + 1)

            aAllParameterGroupList.Insert(iSelectedItem, aTempoGroup)
            aAllParameterGroupList.RemoveAt(iTemp + 1)

            If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                RefreshParameterTreeNode(False, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reorders aGroupListMeta with clsGeneralGroupComparer, saves the meta file, and rebuilds the
    ''' tree from the sorted list.
    ''' </summary>
    Private Sub cmnuSortGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSortGroup.Click
        Dim objGroupComparer As New clsGeneralGroupComparer

        Try
            aGroupListMeta.Sort(objGroupComparer)

            If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                RefreshParameterTreeNode(False, True)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuRefreshAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRefreshAll.Click
        ' Calls the rebuild with both flags True, whereas after edits the handlers pass False for
        ' the first flag.
        RefreshParameterTreeNode(True, True)
    End Sub

    ''' <summary>
    ''' After a Yes/No confirmation, deletes the project's parameter meta file, refreshes the tree,
    ''' signals the query window, and logs the reset.
    ''' </summary>
    Private Sub cmnuCleanReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCleanReset.Click
        Try
            Dim vbResult As DialogResult

            vbResult = MessageBox.Show("This action will remove all the group lists from the project and make a new group based on selected database. " & vbNewLine & vbNewLine & _
                           "Do you want to proceed?", _
                           g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Only an explicit No aborts; the dialog offers just Yes and No, so any other result
            ' goes ahead.
            If vbResult = DialogResult.No Then Exit Sub

            ' remove the parameter meta from the project
            File.Delete(MyProject.MetaParameterTemplate)

            ' update the treenode
            RefreshParameterTreeNode(True, True)

            ' signal query
            SendSignalToQueryWindowAsParameterGroupChanged()

            ' log
            Dim objNewLog As New clsLogItem
            objNewLog.LogType = "Parameter Group Management"
            objNewLog.LogEvent = "Parameter Group set was reset to defualt."

            InsertLogItem(objNewLog)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
End Namespace
