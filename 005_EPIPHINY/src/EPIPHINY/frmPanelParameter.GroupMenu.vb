' Handles the parameter-group tree panel's menu commands: switching and viewing the meta template
' file, opening a group's file or folder, flagging a group as default or library, exporting a
' group to a GEMS or plain Access database, and opening the clipboard window. Most commands start
' from treShowAll.SelectedNode, whose Text is the group name and whose Tag is its file path, and
' find the matching entry in aGroupListMeta. The export commands then use that same index in
' aAllParameterGroupList, so the two lists must stay aligned position by position. Changes are
' saved through SaveGeneralGroupMeta or the project template and then sent to open query windows
' with SendSignalToQueryWindowAsParameterGroupChanged. Each handler catches its own exceptions and
' shows them in a message box.
Imports RapidReport

Imports System.IO
Imports System.Xml
Imports adox
Imports ADODB

Namespace EPIPHINY
Partial Public Class frmPanelParameter
    Inherits SYS_frmPanelWithTreeView


#Region " UI management"
    ''' <summary>
    ''' Switches the whole parameter-group set to another meta template file. The old template path
    ''' is kept so that a refused refresh can put it back.
    ''' </summary>
    Private Sub cmnuOpenMetaParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenMetaParameter.Click
        Try
            With OpenFileDialog1
                ' Starts in the preferred meta-parameter folder. FileName is cleared so an earlier
                ' choice is not offered again.
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaParameter)
                .Title = "Open a ParameterGroup Meta Template file"
                .Filter = "ParameterGroup Meta Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            'if click open then process
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return
            End If

            ' Updates the remembered working folder from the chosen file before the template is
            ' swapped.
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            'reload new parameter group
            Dim strOrigin As String = MyProject.MetaParameterTemplate
            ' The new path must be in place before RefreshParameterTreeNode runs, because the
            ' refresh reads MyProject.MetaParameterTemplate.
            MyProject.MetaParameterTemplate = OpenFileDialog1.FileName

            'if cancel change from query window | update treeview | update property of this treeview window
            If RefreshParameterTreeNode(True, True) Then
                ' The project template is saved only after a successful refresh, so a cancelled
                ' switch never persists the new path.
                MyProject.SaveEpiphinyProjectTemplate() 'Save template file
                SendSignalToQueryWindowAsParameterGroupChanged() 'Virtually refresh all query windows
                ' Assumes the tree has at least one root node and selects the last child under it.
                treShowAll.SelectedNode = treShowAll.Nodes(0).LastNode 'select the last item (aka SYstem Parameter)
            Else
                'If cancel
                MyProject.MetaParameterTemplate = strOrigin
                ' Rolls back to the original template and rebuilds the tree from it. The first
                ' argument differs from the call above, and no save or signal follows.
                RefreshParameterTreeNode(False, True)
                Return
            End If


            'insert log
            Dim objGroupLibraryDictionary As New clsLogItem
            ' The log records both the new template path and the original one, so the switch can
            ' be traced back.
            objGroupLibraryDictionary.LogType = "Parameter Group Management"
            objGroupLibraryDictionary.LogEvent = _
                "Parameter Groups were switched to another set: " & _
                MyProject.MetaParameterTemplate
            objGroupLibraryDictionary.LogLink = "Original set: " & strOrigin
            InsertLogItem(objGroupLibraryDictionary)

        Catch ex As Exception
            ' Err.Description and Err.Number are filled from the caught exception. This reporting
            ' pattern is shared by every handler here.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmnuViewMetaFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewMetaFile.Click
        ViewParameterGroupFileMeta()
    End Sub
    ''' <summary>
    ''' Shows the current meta template as HTML, but only when a root node is selected. A child
    ''' node, or no selection, returns quietly.
    ''' </summary>
    Private Sub ViewParameterGroupFileMeta()
        Try
            If treShowAll.SelectedNode Is Nothing OrElse _
           treShowAll.SelectedNode.Parent IsNot Nothing Then
                Return
            End If

            Dim strMetaFileName As String = MyProject.MetaParameterTemplate
            Dim strMetaFileNameHTML As String = ""
            ' The last argument receives the generated HTML path. Nothing is opened unless the
            ' conversion reports success.
            If ConvertMetaGroupXMLtoSimpleHTML(0, strMetaFileName, "", strMetaFileNameHTML) Then
                strMetaFileNameHTML = "File://" & strMetaFileNameHTML
                System.Diagnostics.Process.Start(strMetaFileNameHTML)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Marks exactly the selected group as the default and clears the flag on every other meta
    ''' entry, then saves the meta file.
    ''' </summary>
    Private Sub SetGroupAsDefaultGroup()
        Try
            ' Upper loop bound. On an empty list it is -1, so the loop body never runs.
            Dim intGroupMetaCount As Integer = aGroupListMeta.Count - 1 'Get the maximum index of the group list

            Dim strList As String = treShowAll.SelectedNode.Text
            ' Root nodes are categories, not groups, so they cannot become the default.
            If treShowAll.SelectedNode.Parent Is Nothing Then
                Return
            End If

            Dim strCat As String = treShowAll.SelectedNode.Parent.Text
            Dim strPath As String = treShowAll.SelectedNode.Tag

            Dim i As Integer = 0
            ' A meta entry matches only when both its path and its name match the node. Example:
            ' with three entries where only index 1 matches, the flags become False, True, False.
            ' If two entries matched, both would be set True.
            For z As Integer = 0 To intGroupMetaCount
                If (CStr(aGroupListMeta(z).GroupListPath) = strPath) And _
                    (aGroupListMeta(z).GroupListName = strList) Then
                    aGroupListMeta(z).GroupListAsDefault = True
                Else
                    aGroupListMeta(z).GroupListAsDefault = False
                End If
            Next

            'save this file
            If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) = True Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                SetFormatOfTreeNodeOnly()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same single-selection scheme as SetGroupAsDefaultGroup, applied to the GroupListAsLibrary
    ''' flag instead.
    ''' </summary>
    Private Sub SetGroupAsLibrary()
        Try
            Dim intGroupMetaCount As Integer = aGroupListMeta.Count - 1
            Dim strList As String = treShowAll.SelectedNode.Text
            If treShowAll.SelectedNode.Parent Is Nothing Then
                Return
            End If

            Dim strCat As String = treShowAll.SelectedNode.Parent.Text
            Dim strPath As String = treShowAll.SelectedNode.Tag
            Dim i As Integer = 0
            ' The entry whose path and name match the node is flagged True. Every other entry is
            ' set False, so at most the matching entries carry the library flag.
            For z As Integer = 0 To intGroupMetaCount
                If (CStr(aGroupListMeta(z).GroupListPath) = strPath) And _
                    (aGroupListMeta(z).GroupListName = strList) Then
                    aGroupListMeta(z).GroupListAsLibrary = True
                Else
                    aGroupListMeta(z).GroupListAsLibrary = False
                End If
            Next

            'save this file
            If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) = True Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                SetFormatOfTreeNodeOnly()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the "Path" submenu each time the context menu opens. It offers the selected node's
    ''' full file path and its containing folder.
    ''' </summary>
    Private Sub ctxParameter_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxParameter.Popup
        Try

            ' Tag holds the file path, so a node without a Tag throws here. The exception is
            ' caught and shown below.
            Dim strFullPath As String = treShowAll.SelectedNode.Tag.ToString()
            Dim strPath As String = System.IO.Path.GetDirectoryName(strFullPath)
            Dim mnuFullPath As New MenuItem(strFullPath)
            Dim mnuPath As New System.Windows.Forms.MenuItem(strPath)
            cmnuShowPath.Text = treShowAll.SelectedNode.Text & " Path"
            ' Clearing first stops entries from earlier popups from piling up. Fresh MenuItem
            ' objects are created and wired each time.
            cmnuShowPath.MenuItems.Clear()
            cmnuShowPath.MenuItems.Add(mnuFullPath)
            cmnuShowPath.MenuItems.Add(mnuPath)
            AddHandler mnuFullPath.Click, AddressOf cmnuFullPath_Click
            AddHandler mnuPath.Click, AddressOf cmnuFolder_Click

            ' Reset is enabled only while blnAskBeforeDelete_Group is False. Once cmnuReset_Click
            ' sets the flag back to True, Reset greys out again.
            If blnAskBeforeDelete_Group = True Then
                cmnuReset.Enabled = False
            Else
                cmnuReset.Enabled = True
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuFullPath_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Opens the group's file with its default program through the shell.
            Dim fullPath As String = "File://" & treShowAll.SelectedNode.Tag.ToString
            System.Diagnostics.Process.Start(fullPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Opens the folder that holds the group file, taken from the Tag path with
            ' GetDirectoryName.
            Dim path As String = System.IO.Path.GetDirectoryName(treShowAll.SelectedNode.Tag.ToString)
            System.Diagnostics.Process.Start(path)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        EditParameterGroup()
    End Sub
    Private Sub cmnuEditGroupProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditGroupProperties.Click
        EditParameterGroupProperty()
    End Sub

    Private Sub cmnuAddAsNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddAsNew.Click
        AddNewParameter()
    End Sub
    Private Sub cmnuAddAsOld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddAsOld.Click
        EditParameterGroup()
    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeleteParameterGroup()
    End Sub
    Private Sub cmnuSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetDefault.Click
        SetGroupAsDefaultGroup()
    End Sub
    Private Sub cmnuSetLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetLibrary.Click
        SetGroupAsLibrary()
    End Sub
    ''' <summary>
    ''' Restores both delete-confirmation flags to True. This in turn disables Reset on the next
    ''' popup.
    ''' </summary>
    Private Sub cmnuReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset.Click
        blnAskBeforeDelete_Group = True
        blnDeleteAsFile = True
    End Sub
    ''' <summary>
    ''' Writes the selected group into the tSystem table of a chosen GEMS Access database. Old rows
    ''' for the group are deleted with direct SQL, then new rows are inserted through a DataAdapter.
    ''' </summary>
    Private Sub cmnuExportToGEMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToGEMS.Click

        ' Declared outside the Try so that the Finally block can dispose it on any exit path.
        Dim cnADO As OleDb.OleDbConnection = Nothing
        Try
            Dim strGName As String = treShowAll.SelectedNode.Text

            Dim strGPath As String = treShowAll.SelectedNode.Tag.ToString


            'Find the meta of this group
            Dim s As Integer = -1
            ' The group is matched by name and path with both sides lower-cased, so "Metals"
            ' matches "METALS". If nothing matches, the handler exits without a message.
            For j As Integer = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta(j).GroupListName.ToLower = strGName.ToLower AndAlso _
                aGroupListMeta(j).GroupListPath.ToLower = strGPath.ToLower Then
                    s = j
                    Exit For
                End If
            Next
            If s = -1 Then Exit Sub

            ' The dialog is pointed at the project's currently selected database, which is also
            ' offered as the default file name.
            ResetCurrentDirectory_AfterFileReturned(MyProject.ProjectCurrentSelectedDB, False)

            'Fill in the location of the soure db and destination db of every technique (project) accordingly
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.GetPreferredFolder(0)
                .Title = "Select GEMS Database"
                .Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = IO.Path.GetFileName(MyProject.ProjectCurrentSelectedDB)

            End With

            'if click open then process
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Return

            End If

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            Dim strDBPath As String = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            ' GEMS group names carry a leading underscore. "Metals" becomes "_Metals", while
            ' "_Metals" is left as it is.
            If Mid(strGName, 1, 1) = "_" Then
            Else
                strGName = "_" & strGName
            End If


            'Delete the group list inside the GEMS Access database (if existed)
            Dim strSQL As String

            ' The wait cursor is reset in Finally, including on the early returns that follow.
            Me.Cursor = Cursors.WaitCursor

            ' Doubling single quotes keeps names such as O'Brien valid inside the literal. This
            ' delete runs right away, before any insert.
            strSQL = "Delete FROM [tSystem] " & _
                "WHERE [Category] = 'ParameterGroups' " & _
                "AND [Data] = '" & Replace(strGName, "'", "''") & "'"

            ' If the old group rows cannot be removed, nothing is inserted.
            If RunQueryInAccess(strSQL, strDBPath) = False Then
                Return
            End If

            Dim strQueryString, strSelect As String


            'open the table again (to insert)
            Dim objDataSet As DataSet = New DataSet()
            Dim dtProject As DataTable = New DataTable()
            Dim objDataAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()

            Dim objCommandBuilder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(objDataAdapter)
            ' The shared connection-string object is pointed at the chosen database before its
            ' ConnectionString is read.
            g_objConnString.ConnectionFilePath = strDBPath

            'Create Connection
            cnADO = New OleDb.OleDbConnection(g_objConnString.ConnectionString)
            cnADO.Open()

            ' The SELECT uses the same filter as the delete above. Filling from it gives the
            ' adapter the tSystem schema that NewRow needs, and after the delete it returns no
            ' rows for this group.
            strSelect = "Select * from [tSystem] " & _
                  "WHERE [Category] = 'ParameterGroups' " & _
                  "AND [Data] = @Data"

            objDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSelect, cnADO)
            objDataAdapter.SelectCommand.Parameters.AddWithValue("@Data", strGName)

            ' OleDb binds parameters by position, not by name, so the Add calls below must keep
            ' the same order as the VALUES list.
            strQueryString = "INSERT INTO [tSystem] (Category, Qualifier, Data, Modifier1, Modifier2, Modifier3) " & _
            " VALUES " & _
            "(@Category, @Qualifier, @Data, @Modifier1, @Modifier2, @Modifier3) "

            objDataAdapter.InsertCommand = New OleDb.OleDbCommand(strQueryString, cnADO)

            ' Each parameter maps to a DataRow column of the same name. The sizes are 75
            ' characters, except 50 for Modifier3.
            objDataAdapter.InsertCommand.Parameters.Add("@Category", OleDb.OleDbType.VarChar, 75, "Category")
            objDataAdapter.InsertCommand.Parameters.Add("@Qualifier", OleDb.OleDbType.VarChar, 75, "Qualifier")
            objDataAdapter.InsertCommand.Parameters.Add("@Data", OleDb.OleDbType.VarChar, 75, "Data")
            objDataAdapter.InsertCommand.Parameters.Add("@Modifier1", OleDb.OleDbType.VarChar, 75, "Modifier1")
            objDataAdapter.InsertCommand.Parameters.Add("@Modifier2", OleDb.OleDbType.VarChar, 75, "Modifier2")
            objDataAdapter.InsertCommand.Parameters.Add("@Modifier3", OleDb.OleDbType.VarChar, 50, "Modifier3")
            objDataAdapter.Fill(objDataSet, "tSystem_PGroups")
            dtProject = objDataSet.Tables("tSystem_PGroups")


            Dim strParameter As String = ""
            ' Each parameter adds up to two rows. Example: parameter "Lead" in "_Metals" gives
            ' (ParameterGroups, Lead, _Metals, medium, unit, CAS) as its membership row and
            ' (ParameterGroups, Lead, Lead, ...) as its own entry.
            For i As Integer = 0 To aAllParameterGroupList.Item(s).Count - 1

                'insert into new group
                Dim rowNewProject As DataRow = dtProject.NewRow()
                Dim rowNewProject1 As DataRow = dtProject.NewRow()
                strParameter = aAllParameterGroupList.Item(s)(i).ParameterName.ToString

                rowNewProject("Category") = "ParameterGroups"
                rowNewProject("Qualifier") = strParameter
                rowNewProject("Data") = strGName

                rowNewProject("Modifier1") = aAllParameterGroupList.Item(s)(i).Medium
                rowNewProject("Modifier2") = aAllParameterGroupList.Item(s)(i).Unit
                rowNewProject("Modifier3") = aAllParameterGroupList.Item(s)(i).CasNum
                ' The membership row is added before the self-row's delete is tried, so it is
                ' inserted even when that delete fails.
                dtProject.Rows.Add(rowNewProject)


                'delete the parameter list
                strSQL = "Delete FROM [tSystem] " & _
                "WHERE [Category] = 'ParameterGroups' " & _
                "AND [Data] = '" & Replace(strParameter, "'", "''") & "' AND [Qualifier] = '" & Replace(strParameter, "'", "''") & "'"
                If RunQueryInAccess(strSQL, strDBPath) = False Then
                    ' When the delete fails, only this parameter's self-row is skipped. The loop
                    ' continues with the next parameter.
                    Continue For
                End If

                rowNewProject1("Category") = "ParameterGroups"
                rowNewProject1("Qualifier") = strParameter
                rowNewProject1("Data") = strParameter

                rowNewProject1("Modifier1") = aAllParameterGroupList.Item(s)(i).Medium
                rowNewProject1("Modifier2") = aAllParameterGroupList.Item(s)(i).Unit
                rowNewProject1("Modifier3") = aAllParameterGroupList.Item(s)(i).CasNum

                dtProject.Rows.Add(rowNewProject1)

            Next i


            'insert into [tProject]
            objDataAdapter.Update(objDataSet, "tSystem_PGroups")

            'close everything
            dtProject.Dispose()
            cnADO.Close()
            cnADO.Dispose()
            objDataAdapter.Dispose()


            Me.Cursor = Cursors.Default

            ' Success is reported three times: in a dialog, in the main window's message list and
            ' in the log.
            MessageBox.Show("ParameterGroup " & strGName & " was exported to GEMS database (" & strDBPath & ")", g_objPublic.EPI_PRODUCTNAME, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmMyDataMain.InsertMessage("ParameterGroup " & strGName & " was exported to GEMS database (" & strDBPath & ")", False)

            Dim objGroupLibraryDictionary As New clsLogItem
            objGroupLibraryDictionary.LogType = "Parameter Group Management"
            objGroupLibraryDictionary.LogEvent = _
                "Parameter Groups was Exported to GEMS: " & strDBPath & vbCrLf & _
                " (" & strGName & ")"
            InsertLogItem(objGroupLibraryDictionary)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Cursor = Cursors.Default
            ' Disposing a second time after the normal close does no harm. It guarantees the
            ' connection is released when an exception is thrown.
            If cnADO IsNot Nothing Then
                cnADO.Dispose()
            End If
        End Try

    End Sub
    ''' <summary>
    ''' Keeps a single clipboard window. The first click creates and registers it in
    ''' aClipBoardWindows, and later clicks focus the existing one at index 0.
    ''' </summary>
    Private Sub cmnuFromClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFromClipBoard.Click
        Try

            If aClipBoardWindows.Count = 0 Then
                Dim frmClip As New frmClipBoard
                ' Caller index 0 identifies this panel to the clipboard form.
                frmClip.PanelCallerIndex = 0
                aClipBoardWindows.Add(frmClip)
                frmClip.Show()

            Else
                aClipBoardWindows.Item(0).focus()
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Empties the clipboard-window list, so the next clipboard click creates a new window. Query
    ''' windows and the tree are refreshed only when blnUserRequestRefresh is True.
    ''' </summary>
    Public Sub ResetClipboardWindows(ByVal blnUserRequestRefresh As Boolean)
        Try
            aClipBoardWindows.Clear()

            If blnUserRequestRefresh Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                RefreshParameterTreeNode(False, True)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Saves the selected group's parameters as a table in an Access file chosen by the user. The
    ''' group is found the same way as in the GEMS export.
    ''' </summary>
    Private Sub cmnuExportToAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToAccess.Click
        Try
            Dim strGroupName As String = treShowAll.SelectedNode.Text
            Dim strGroupPath As String = treShowAll.SelectedNode.Tag.ToString

            'Find the meta of this group
            Dim s As Integer = -1
            For j As Integer = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta(j).GroupListName.ToLower = strGroupName.ToLower AndAlso _
                aGroupListMeta(j).GroupListPath.ToLower = strGroupPath.ToLower Then
                    s = j
                    Exit For
                End If
            Next
            ' Returns without a message when the selected node has no matching meta entry.
            If s = -1 Then Exit Sub


            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the current group as a table in Access"
                .Filter = "Access database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            'if click open then process
            If Me.SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
            Dim strAccessFilePath As String = SaveFileDialog1.FileName
            ResetCurrentDirectory_AfterFileReturned(strAccessFilePath, False)

            ' Passes the group's parameter list at the same index found in aGroupListMeta. The
            ' dialog, message and log entry follow only when the export reports success.
            If ExportParameterToAccessTable(aAllParameterGroupList.Item(s), strAccessFilePath) = True Then
                MessageBox.Show("Current Parameter group is saved successfully." & _
                vbCrLf & vbCrLf & strAccessFilePath, _
                "Export", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                frmMyDataMain.InsertMessage("Current Parameter group is saved successfully: " & strAccessFilePath, False)

                Dim objGroupLibraryDictionary As New clsLogItem
                objGroupLibraryDictionary.LogType = "Parameter Group Management"
                objGroupLibraryDictionary.LogEvent = _
                    "Parameter Groups was Exported to Access: " & strAccessFilePath & vbCrLf & _
                    " (" & strGroupName & ")"
                InsertLogItem(objGroupLibraryDictionary)

            End If

        Catch ex As Exception
            ' Unlike the other handlers, the error text here adds a leading explanation and shows
            ' the error number in the title.
            MessageBox.Show("Could not export the library as Access table" & vbCrLf & _
            Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub cmnuViewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewFile.Click
        Try
            ' Any error while viewing is shown in a message.
            ViewParameterGroup()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region
End Class
End Namespace
