' Context-menu handlers for the location panel that add, create, import, reorder, sort, reset and
' switch the project's location groups. The groups are held in aGroupListMeta and written to the
' meta template at MyProject.MetaLocationTemplate. Most handlers first change aGroupListMeta in
' memory, then call SaveGeneralGroupMeta. Only when that save returns True do they refresh the
' tree, notify the query window and, in some cases, write a log item. The tree's root node
' treShowAll.Nodes(0) holds one child per group, with the group file path in its Tag; the name and
' path checks below read from there. OpenFileDialog1 and SaveFileDialog1 are shared by all
' handlers, so each one sets every dialog property it relies on.
Imports System.Windows.Forms.CheckBox
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports ADODB
Imports EltaTix
Imports EltaTix.clsGeneralGroup
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Namespace EPIPHINY
Partial Public Class frmPanelLocation
    Inherits SYS_frmPanelWithTreeView

    ''' <summary>
    ''' Before the menu shows, its two items are labelled with the meta template's full path and
    ''' with its folder.
    ''' </summary>
    Private Sub ctxLocationMeta_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxLocationMeta.Popup
        ' An exception here is swallowed, for example from a path that Path.GetDirectoryName
        ' rejects, so the menu still opens with whatever labels it had.
        Try
            Me.cmnuFullPathMeta.Text = MyProject.MetaLocationTemplate
            Me.cmnuMetaFolder.Text = Path.GetDirectoryName(MyProject.MetaLocationTemplate)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmnuLoadFromXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadFromXML.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Open Location Group Template Files"
                .Filter = "Location Group Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
                ' Multiselect is turned on only for this dialog, and the Finally block turns it
                ' off again, so other handlers that reuse OpenFileDialog1 still get a single-file
                ' dialog.
                .Multiselect = True
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            Dim _strSelectedList() As String = OpenFileDialog1.FileNames
            Dim _strList As String = ""
            Dim _blnModified As Boolean = False

            ' Each selected file is handled on its own, so a duplicate or unreadable file skips
            ' only that file and the remaining selections are still processed.
            For i As Integer = 0 To _strSelectedList.Length - 1
                _strList = _strSelectedList(i)

                Dim isExist As Boolean = False
                ' The duplicate check compares the file path case-insensitively with the Tag of
                ' every child of the root node; "C:\G\North.xml" and "c:\g\north.xml" count as the
                ' same group.
                For j As Integer = 0 To Me.treShowAll.Nodes(0).GetNodeCount(False) - 1
                    Dim _strListInTreeNode As String = Me.treShowAll.Nodes(0).Nodes(j).Tag.ToString
                    If _strListInTreeNode.ToLower = _strList.ToLower Then
                        MessageBox.Show("There is already a group in your project using this file." & vbCrLf & _strListInTreeNode, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        isExist = True
                        Exit For
                    End If
                Next
                If isExist Then Continue For

                Dim _objCheckGroup As New clsGeneralGroup
                _objCheckGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
                _objCheckGroup.GroupListAsShared = True
                ' The new group object is bound to the current database and marked shared before
                ' its details are read from the file; it is appended to aGroupListMeta only when
                ' the read returns True.
                If ReadAssociatedInfoFromAnySingleGroupFile(_strList, _objCheckGroup) Then
                    aGroupListMeta.Add(_objCheckGroup)

                    Dim _objLog As New clsLogItem
                    _objLog.LogType = "Location Group Management"
                    _objLog.LogEvent = "New Location Group is added: " & _strList
                    ' The log item is written as soon as each group is added, before the meta
                    ' template is saved, so it exists even if the later save fails.
                    InsertLogItem(_objLog)

                    _blnModified = True
                End If
            Next

            ' The meta template is saved only if at least one file was added, so selecting only
            ' duplicates writes nothing.
            If _blnModified Then
                If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) Then
                    RefreshLocationTreeNode(False, True)
                    ' New groups were appended to the end of aGroupListMeta, and after the refresh
                    ' the last child of the root node is selected.
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                    SendSignalToQueryWindowAsLocationGroupChanged()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            OpenFileDialog1.Multiselect = False
        End Try
    End Sub

    Private Sub cmnuLoadAccessTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLoadAccessTable.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a group from Access Table"
                .Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim _strSelectedAccessPath As String = OpenFileDialog1.FileName
            ' This stops quietly when the typed file name does not exist, because the dialog may
            ' return a path that was never checked on disk.
            If Not System.IO.File.Exists(_strSelectedAccessPath) Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(_strSelectedAccessPath, False)
            Dim _aTevents As New ArrayList
            ' OpenAccessTableToCreateLocationGroup fills _aTevents from the Access file. A True
            ' result with zero entries ends the handler without asking where to save.
            Dim _blnResult As Boolean = OpenAccessTableToCreateLocationGroup(_strSelectedAccessPath, _aTevents)
            If _blnResult Then
                If _aTevents.Count = 0 Then Exit Sub
                With SaveFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Save group as XML template file"
                    .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                Dim _strGroupListPath As String = SaveFileDialog1.FileName
                Dim _objNewGroup As New clsGeneralGroup
                ' The group is named after the chosen XML file, so "D:\groups\North.xml" gives a
                ' group named "North".
                _objNewGroup.GroupListName = Path.GetFileNameWithoutExtension(_strGroupListPath)
                _objNewGroup.GroupListPath = _strGroupListPath
                _objNewGroup.GroupDescription = "Based on Access Library: " & _strSelectedAccessPath
                _objNewGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
                _objNewGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                _objNewGroup.CreatedOn = Now
                _objNewGroup.LastModifiedOn = Now
                ' The single group file is written first. A failed write exits before
                ' aGroupListMeta is touched, so the meta template never refers to a file that was
                ' not saved.
                Dim _blnSaveGroup As Boolean = SaveLocationGroupSingle(_aTevents, True, _strGroupListPath, _objNewGroup, False)
                If _blnSaveGroup Then
                    frmMyDataMain.InsertMessage("Create group from Access: " & _strSelectedAccessPath, False)
                    frmMyDataMain.InsertMessage("Group saved as: " & _strGroupListPath, False)
                Else
                    Exit Sub
                End If
                ' The group is added to the meta list here, only after the
                ' single-group save succeeds.
                aGroupListMeta.Add(_objNewGroup)
                ' Refreshing, selecting the last node, signalling and logging happen only when the
                ' meta template save succeeds.
                If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) Then
                    RefreshLocationTreeNode(False, True)
                    treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
                    SendSignalToQueryWindowAsLocationGroupChanged()

                    Dim _objLog As New clsLogItem
                    _objLog.LogType = "Location Group Management"
                    _objLog.LogEvent = "New Location Group is added: " & _strGroupListPath & vbCrLf & "   based on Access dataset: " & _strSelectedAccessPath
                    InsertLogItem(_objLog)
                End If
            Else
                ' The message box is shown to the user and the same text goes to the main message
                ' list, with True passed as the second argument, unlike the success messages
                ' above.
                MessageBox.Show("Could not open the Access group tables" & vbCrLf & vbCrLf & _strSelectedAccessPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                frmMyDataMain.InsertMessage("Could not open the Access group tables: " & _strSelectedAccessPath, True)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuLocationNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLocationNew.Click
        Try
            With SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Save a location group list"
                .Filter = "Location Group List File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            ' The full path is stored in the new group and used for the duplicate test, so
            ' different spellings of the same file that the path API resolves alike are compared
            ' in the same form.
            Dim _strPath As String = Path.GetFullPath(SaveFileDialog1.FileName)
            Dim _strName As String = Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)

            Dim objGroup As New clsGeneralGroup(_strName, _strPath, g_objEpiphinyConfig.DefaultUserName)
            objGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
            objGroup.GroupListAsLibrary = False
            ' Unlike the XML loader, this duplicate test reads paths from aGroupListMeta rather
            ' than from the tree tags. It also runs before any file is written, so a duplicate
            ' leaves the disk untouched.
            For i As Integer = 0 To aGroupListMeta.Count - 1
                If objGroup.GroupListPath.ToLower = aGroupListMeta(i).GroupListPath.ToLower Then
                    MessageBox.Show("Group " & aGroupListMeta(i).GroupListName & vbCrLf & aGroupListMeta(i).GroupListPath & vbCrLf & _
                    "is already in the project location group list.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If
            Next

            ' The group file is created from the template first; if that copy fails, nothing is
            ' added to the list.
            Dim _blnResult As Boolean = MakeCopyFromTemplate_LocationGroupSingle(_strPath)
            If Not _blnResult Then Exit Sub
            aGroupListMeta.Add(objGroup)

            ' The group is already in aGroupListMeta when its details are written to the new file.
            ' On failure it is removed again, so the in-memory list matches the saved meta
            ' template.
            Dim _blnSaveAssociatedInfo As Boolean = SetAssociatedInfoToAnySingleGroupFile(_strPath, MyProject.ProjectCurrentSelectedDB, objGroup)

            If Not _blnSaveAssociatedInfo Then
                aGroupListMeta.Remove(objGroup)
                Exit Sub
            End If

            ' Here the query window is signalled before the tree refresh, and the log item records
            ' the file path in LogLink.
            If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshLocationTreeNode(False, True)
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode

                Dim _objLog As New clsLogItem
                _objLog.LogType = "Location Group Management"
                _objLog.LogEvent = "New Location Group (" & _strName & ") is created."
                _objLog.LogLink = _strPath
                InsertLogItem(_objLog)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuImportFromGEMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuImportFromGEMS.Click
        Try
            ' The current-directory reset runs once with the project database path before the
            ' dialog opens, and again with the chosen file afterwards.
            ResetCurrentDirectory_AfterFileReturned(MyProject.ProjectCurrentSelectedDB, False)
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Open a GEMS dataset"
                .Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            Dim _strSelectedPath As String = OpenFileDialog1.FileName

            ' The import form is set to open the chosen dataset straight away, on tab 1, without
            ' appending, copying or linking it as a new dataset and without building automatic
            ' groups from TDATA.
            Dim _frm As New frmModule_OldGEMS_Step1
            _frm.SelectedDatasetPath = _strSelectedPath
            _frm.AppendDataSet = False
            _frm.CopyAsNewDataSet = False
            _frm.LinkAsNewDataSet = False
            _frm.SkipMakingAutoGroupFromTDATA = True
            _frm.OpenDirectly = True
            _frm.WorkingTabIndex = 1
            _frm.ShowDialog()

            ' The tree is refreshed and the load is logged only when the import form reports
            ' AskBeforeClose as False after it closes.
            If Not _frm.AskBeforeClose Then
                RefreshLocationTreeNode(False, True)
                Dim _objLog As New clsLogItem
                _objLog.LogType = "Location Group Management"
                _objLog.LogEvent = "Location Groups are loaded from GEMS: " & _strSelectedPath
                InsertLogItem(_objLog)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuFullPathMeta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFullPathMeta.Click
        Try
            Dim _strPath As String = "File://" & MyProject.MetaLocationTemplate
            Process.Start(_strPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuMetaFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMetaFolder.Click
        Try
            Dim _strPath As String = Path.GetDirectoryName(MyProject.MetaLocationTemplate)
            ' The folder path alone is passed to Process.Start, so the shell opens the folder
            ' itself.
            Process.Start(_strPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuMoveGroupUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMoveGroupUp.Click
        Try
            ' j is never set to -1. If no entry matches the selected node, j keeps its default 0
            ' and the handler exits as if the top group were selected.
            Dim i, j As Integer
            Dim _strNodeName As String = treShowAll.SelectedNode.Text
            Dim _strGroupListPath As String = treShowAll.SelectedNode.Tag.ToString

            'Locate the item in the meta list
            For i = 0 To aGroupListMeta.Count - 1
                ' A match needs both the name and the path to be equal, compared case-sensitively.
                ' And evaluates both sides, so an entry with a Nothing path would raise an error
                ' here.
                If aGroupListMeta(i).GroupListName = _strNodeName And aGroupListMeta(i).GroupListPath = _strGroupListPath Then
                    j = i
                    Exit For
                End If
            Next

            'We don't need to move the top item any higher.
            If j = 0 Then Exit Sub

            Dim _objGroupMeta As New clsGeneralGroup
            Dim _aCurrentTevents As New ArrayList
            ' A property copy of the group is inserted, while the event list of
            ' aAllLocationGroupList at j is reused as the same object. The two lists move in step
            ' so their indexes stay aligned.
            _objGroupMeta.CopyAllGroupPropertiesFrom(aGroupListMeta(j))
            _aCurrentTevents = aAllLocationGroupList(j)

            'To move up, insert the new group back one position from current index.
            aGroupListMeta.Insert(j - 1, _objGroupMeta)
            aGroupListMeta.RemoveAt(j + 1)
            aAllLocationGroupList.Insert(j - 1, _aCurrentTevents)
            aAllLocationGroupList.RemoveAt(j + 1)

            If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                ' Both moves refresh with False as the second argument, whereas the add, sort and
                ' reset paths pass True.
                RefreshLocationTreeNode(False, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuMoveGroupDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMoveGroupDown.Click
        Try
            ' If the selected entry is not found, j stays -1.
            Dim i, j, k As Integer
            ' j starts at -1 here, so a selection that is not found is told apart from the first
            ' entry and ends the handler.
            j = -1
            Dim _strNodeName As String = treShowAll.SelectedNode.Text
            Dim _strGroupListPath As String = treShowAll.SelectedNode.Tag.ToString

            'Locate the item in the meta list
            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta(i).GroupListName = _strNodeName And aGroupListMeta(i).GroupListPath = _strGroupListPath Then
                    j = i
                    Exit For
                End If
            Next

            'We don't need to move the bottom item any lower.
            If j = -1 OrElse j = (aGroupListMeta.Count - 1) Then Exit Sub

            Dim _objGroupMeta As New clsGeneralGroup
            Dim _aCurrentTevents As New ArrayList

            ' Moving j down is done by moving its lower neighbour k = j + 1 up one place.
            k = j + 1
            _objGroupMeta.CopyAllGroupPropertiesFrom(aGroupListMeta(k))
            _aCurrentTevents = aAllLocationGroupList(k)

            'To move down the item, we insert a new group at the position, then remove a group from a higher position.
            aGroupListMeta.Insert(j, _objGroupMeta)
            aGroupListMeta.RemoveAt(k + 1)
            aAllLocationGroupList.Insert(j, _aCurrentTevents)
            aAllLocationGroupList.RemoveAt(k + 1)

            If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshLocationTreeNode(False, False)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSortGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSortGroup.Click
        Dim _objSorter As New clsLocationGroupComparer
        Try
            ' Only aGroupListMeta is reordered here, using clsLocationGroupComparer;
            ' aAllLocationGroupList is not touched by this handler.
            aGroupListMeta.Sort(_objSorter)
            If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshLocationTreeNode(False, True)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuRefreshAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefreshAll.Click
        ' This rebuilds the tree with True for both arguments, the same call that the reset
        ' handler and the meta-template switch use.
        RefreshLocationTreeNode(True, True)
    End Sub

    Private Sub cmnuCleanReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCleanReset.Click
        Try
            Dim _dialogResult As DialogResult = MessageBox.Show("This action will remove all the group lists from the project and make a new group based on selected database. " & vbCrLf & vbCrLf & _
                "Do you want to proceed?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            ' Only an explicit No cancels. The reset then deletes the meta template and rebuilds
            ' the tree from scratch.
            If _dialogResult = Windows.Forms.DialogResult.No Then Exit Sub
            ' File.Delete does not throw when the file is already missing, so the reset still goes
            ' ahead if there is no meta template.
            System.IO.File.Delete(MyProject.MetaLocationTemplate)
            ' The return value of the refresh is ignored, so the reset is logged whether or not
            ' the rebuild reports success.
            RefreshLocationTreeNode(True, True)

            Dim _objLog As New clsLogItem
            _objLog.LogType = "Location Group Management"
            _objLog.LogEvent = "Location Group set was reset to defualt."
            InsertLogItem(_objLog)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub cmnuOpenGroupMetaLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenGroupMetaLocation.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Open a LocationGroup Meta Template file"
                .Filter = "LocationGroup Meta Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            ' The current template path is kept first so it can be restored if the chosen file
            ' does not load.
            Dim _strMeta As String = MyProject.MetaLocationTemplate
            MyProject.MetaLocationTemplate = OpenFileDialog1.FileName
            ' The project file is saved and the query window notified only after the new meta
            ' template loads. On failure the old path is put back and the tree rebuilt from it, so
            ' the saved project never points at a set that failed to load.
            If RefreshLocationTreeNode(True, True) = True Then
                MyProject.SaveEpiphinyProjectTemplate()
                SendSignalToQueryWindowAsLocationGroupChanged()
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode
            Else
                MyProject.MetaLocationTemplate = _strMeta
                RefreshLocationTreeNode(False, True)
                Exit Sub
            End If

            ' The log is written only after the new set loads.
            Dim _objLog As New clsLogItem
            _objLog.LogType = "Location Group Management"
            _objLog.LogEvent = "Location Groups were switched to another set: " & MyProject.MetaLocationTemplate
            ' LogLink holds the previous template path, so the log records both the new set and
            ' the old one.
            _objLog.LogLink = "Original set: " & _strMeta
            InsertLogItem(_objLog)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuViewFileMeta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewFileMeta.Click
        ViewLocationGroupFileMeta()
    End Sub

    Private Sub ViewLocationGroupFileMeta()
        Try
            ' The view runs only when the selected node is the root, meaning a node with no
            ' parent; a group node or an empty selection ends it.
            If treShowAll.SelectedNode Is Nothing OrElse Not treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            Dim _strMetaXmlSource As String = MyProject.MetaLocationTemplate
            Dim _strMetaHtmlTarget As String = ""
            Dim _result1 As Boolean = ConvertMetaGroupXMLtoSimpleHTML(1, _strMetaXmlSource, "", _strMetaHtmlTarget)
            If _result1 Then
                _strMetaHtmlTarget = "File://" & _strMetaHtmlTarget
                Process.Start(_strMetaHtmlTarget)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetGroupAsDefaultGroup()
        Try
            Dim i As Integer
            Dim c As Integer = aGroupListMeta.Count - 1
            ' The node text is read before the parent check, so an empty selection raises an error
            ' that the Catch block reports. A root node ends the method because it has no parent.
            Dim _strGroupListName As String = treShowAll.SelectedNode.Text
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            Dim _strDatasetName As String = treShowAll.SelectedNode.Parent.Text
            ' The Tag is assigned to a String by implicit conversion, the same path text that the
            ' loop below compares with GroupListPath.
            Dim _strGroupListPath As String = treShowAll.SelectedNode.Tag
            Dim j As Integer = 0

            ' Every entry whose path and name both match is marked as default and every other
            ' entry is cleared. If nothing matches, no group is left marked as default.
            For i = 0 To c
                If CStr(aGroupListMeta(i).GroupListPath) = _strGroupListPath And aGroupListMeta(i).GroupListName = _strGroupListName Then
                    aGroupListMeta(i).GroupListAsDefault = True
                Else
                    aGroupListMeta(i).GroupListAsDefault = False
                End If
            Next

            ' After a successful save, only the node formatting is updated rather than the whole
            ' tree being rebuilt, because only the default flag changed.
            If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                SetFormatOfTreeNodeOnly()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
