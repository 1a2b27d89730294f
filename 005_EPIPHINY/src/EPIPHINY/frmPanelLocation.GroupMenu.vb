' Handles the location panel's context menu: marking a group list as the library, showing and
' opening a node's file or folder, rendering a group to HTML for viewing, and copying coordinates
' from one group into all others by matching location names. Each action starts from the tree's
' selected node, whose Text is the list name and whose Tag is its file path, and finds the entry
' in aGroupListMeta whose path and name both match. The locations for metadata entry j are read
' from aAllLocationGroupList at the same index j. After a successful metadata save, the query
' window is signalled and the tree formatting refreshed.
Option Strict Off
Option Explicit On
Namespace EPIPHINY
Partial Public Class frmPanelLocation
    Inherits SYS_frmPanelWithTreeView

#Region " Variable Declaration "
#End Region

    ''' <summary>
    ''' Sets the library flag on each metadata entry whose path and name both equal the selected
    ''' node's, and clears it on every other entry. With a single match, only the selected list ends
    ''' up flagged.
    ''' </summary>
    Private Sub SetGroupAsLibrary()
        Try
            Dim i As Integer, j As Integer
            Dim intNumOfLists As Integer
            Dim strGroupName As String, strGroupListName As String, strPath As String

            ' With an empty metadata list this is -1, so the loop does not run but the save below
            ' still happens.
            intNumOfLists = aGroupListMeta.Count - 1
            strGroupListName = treShowAll.SelectedNode.Text
            ' Root nodes have no parent and are ignored. A missing selection throws on the line
            ' above and is reported by the Catch.
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
            strGroupName = treShowAll.SelectedNode.Parent.Text
            strPath = CStr(treShowAll.SelectedNode.Tag)

            i = 0
            For j = 0 To intNumOfLists
                ' Both the path and the display name must match. The string comparison is
                ' case-sensitive.
                If CStr(aGroupListMeta(j).GroupListPath) = strPath And aGroupListMeta(j).GroupListName = strGroupListName Then
                    aGroupListMeta(j).GroupListAsLibrary = True
                Else
                    aGroupListMeta(j).GroupListAsLibrary = False
                End If
            Next

            Dim blnUpdate As Boolean
            ' The signal and tree refresh happen only when this save reports success.
            blnUpdate = SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate)
            'Save back to meta
            If blnUpdate Then
                'Re-create the tag
                SendSignalToQueryWindowAsLocationGroupChanged()
                SetFormatOfTreeNodeOnly()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

#Region " Context Menu "
    ''' <summary>
    ''' Rebuilds the Path submenu every time the menu opens, from the node selected at that moment.
    ''' It adds two children: the full path and its folder, e.g. "C:\data\loc.xml" and "C:\data".
    ''' </summary>
    Private Sub ctxLocation_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxLocation.Popup
        Try

            Dim strPath As String
            Dim strFolder As String
            Dim mnuFullPath As MenuItem
            Dim mnuFolder As MenuItem
            If treShowAll.SelectedNode IsNot Nothing AndAlso treShowAll.SelectedNode.Tag IsNot Nothing Then
                strPath = treShowAll.SelectedNode.Tag.ToString
                strFolder = System.IO.Path.GetDirectoryName(strPath)
                mnuFullPath = New MenuItem(strPath)
                mnuFolder = New MenuItem(strFolder)
                cmnuShowPath.Text = treShowAll.SelectedNode.Text & " Path"
                ' Clearing first stops items from earlier popups piling up. Each popup attaches
                ' the click handlers to the newly created items.
                cmnuShowPath.MenuItems.Clear()
                cmnuShowPath.MenuItems.Add(mnuFullPath)
                cmnuShowPath.MenuItems.Add(mnuFolder)
                AddHandler mnuFullPath.Click, AddressOf cmnuFullPath_Click
                AddHandler mnuFolder.Click, AddressOf cmnuFolder_Click
            End If

            ' Reset is enabled only while the group delete confirmation is switched off. Clicking
            ' Reset turns it back on, so the item disables itself again on the next popup.
            If blnAskBeforeDelete_Group = True Then
                cmnuReset.Enabled = False
            Else
                cmnuReset.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    Private Sub cmnuFullPath_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Dim strPath As String
            ' Reads the selected node again rather than the menu text, so it relies on the
            ' selection being unchanged since the popup. The shell then opens the file with its
            ' associated program.
            strPath = "File://" & treShowAll.SelectedNode.Tag.ToString
            System.Diagnostics.Process.Start(strPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    Private Sub cmnuFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            Dim strPath As String

            ' Opens the containing folder of the selected node's path.
            strPath = System.IO.Path.GetDirectoryName(treShowAll.SelectedNode.Tag.ToString)
            System.Diagnostics.Process.Start(strPath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        EditLocationGroup()
    End Sub
    Private Sub cmnuEditGroupProperties_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditGroupProperties.Click
        EditLocationGroupProperty()
    End Sub

    Private Sub cmnuAddAsNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddAsNew.Click
        AddNewLocation()
    End Sub

    ''' <summary>
    ''' Adding as an existing group goes through the same edit routine as Edit.
    ''' </summary>
    Private Sub cmnuAddAsOld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddAsOld.Click
        EditLocationGroup()
    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeleteLocationGroup()
    End Sub

    Private Sub cmnuSetDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetDefault.Click
        SetGroupAsDefaultGroup()
    End Sub

    Private Sub cmnuSetLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetLibrary.Click
        SetGroupAsLibrary()
    End Sub

    ''' <summary>
    ''' Restores both group-level delete flags to True.
    ''' </summary>
    Private Sub cmnuReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset.Click
        blnAskBeforeDelete_Group = True
        blnDeleteAsFile = True
    End Sub

    Private Sub cmnuViewFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewFile.Click
        ViewLocationGroup()
    End Sub
    ''' <summary>
    ''' Renders the selected group list to HTML and opens the result. The converter returns the page
    ''' address by reference and can request a second page, which is then opened as well.
    ''' </summary>
    Private Sub ViewLocationGroup()
        Try
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            Dim i As Integer, j As Integer
            Dim strListName As String, strPath As String
            strListName = treShowAll.SelectedNode.Text
            strPath = CStr(treShowAll.SelectedNode.Tag)

            ' -1 marks "no match"; a node with no metadata entry exits quietly without opening
            ' anything.
            j = -1
            For i = 0 To aGroupListMeta.Count - 1
                If CStr(aGroupListMeta(i).GroupListPath) = strPath And aGroupListMeta(i).GroupListName = strListName Then
                    j = i
                    Exit For
                End If
            Next

            If j = -1 Then Exit Sub


            'Create the location list
            Dim strWebAddress As String = ""
            Dim blnOpenTwoWebPage As Boolean = False, strWebAddress2 As String = ""

            Dim objGroup As New EltaTix.clsGeneralGroup
            ' The converter gets a separate group object filled from metadata entry j, together
            ' with the location list at the same index.
            objGroup.CopyAllGroupPropertiesFrom(aGroupListMeta.Item(j))

            If ConvertLocationGroupXMLtoHTML(objGroup.GroupListPath, "", strWebAddress, blnOpenTwoWebPage, strWebAddress2, aAllLocationGroupList.Item(j), objGroup) = True Then
                'view file
                strWebAddress = "File://" & strWebAddress
                System.Diagnostics.Process.Start(strWebAddress)
                If blnOpenTwoWebPage = True Then
                    strWebAddress2 = "File://" & strWebAddress2
                    Dim openFile2 As New System.Diagnostics.Process
                    System.Diagnostics.Process.Start(strWebAddress2)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Copies coordinates from the selected group into every other group. Any target location whose
    ''' name equals a source location's, ignoring case, takes that location's East, North and
    ''' coordinates name. For example, source "Bridge" at East 512300, North 184200 updates a target
    ''' "BRIDGE".
    ''' </summary>
    Private Sub cmnuCalibrate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCalibrate.Click
        Try
            If treShowAll.SelectedNode Is Nothing Then Exit Sub
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            Dim i As Integer, j As Integer, k As Integer
            Dim strListName As String, strPath As String
            strListName = treShowAll.SelectedNode.Text
            strPath = CStr(treShowAll.SelectedNode.Tag)


            ' The change is permanent, so the user must confirm it; Cancel leaves everything
            ' untouched.
            If MessageBox.Show("This action will update the coordinates information of other location groups based on matching location name. " & ControlChars.NewLine & strPath & ControlChars.NewLine & "Please be aware of that the update is permanent." & ControlChars.NewLine & ControlChars.NewLine & "Click OK to proceed, click Cancel to withdraw.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            j = -1
            For i = 0 To aGroupListMeta.Count - 1
                If CStr(aGroupListMeta(i).GroupListPath) = strPath And aGroupListMeta(i).GroupListName = strListName Then
                    j = i
                    Exit For
                End If
            Next

            If j = -1 Then Exit Sub


            'Create the location list

            Dim blnLocationUpdated_Entire As Boolean = False
            Dim blnLocationUpdated As Boolean = False
            Dim aLocationUpdateList As New ArrayList
            ' The Finally block restores the cursor on every exit path, including errors.
            Me.Cursor = Cursors.WaitCursor
            For i = 0 To aGroupListMeta.Count - 1
                ' The source group itself is skipped, so it is never rewritten.
                If i <> j Then
                    blnLocationUpdated = False
                    Dim strLog As String = "Within location group (" & aGroupListMeta(i).GroupListName & "), coordinates updated locations: "
                    Dim strLocations As String = ""

                    ' Every source location is compared with every location of the current target
                    ' group, so the work grows as the product of the two list sizes.
                    For k = 0 To aAllLocationGroupList(j).count - 1
                        Dim objLocation As New EltaTix.clsLocation
                        objLocation = aAllLocationGroupList(j).item(k)
                        ' A location with East or North equal to zero is not used as a source and
                        ' never overwrites anything.
                        If objLocation.LocationEast <> 0 AndAlso objLocation.LocationNorth <> 0 Then

                            For m As Integer = 0 To aAllLocationGroupList(i).count - 1
                                If objLocation.LocationName.ToLower = aAllLocationGroupList(i).item(m).LocationName.ToLower Then
                                    aAllLocationGroupList(i).item(m).LocationEast = objLocation.LocationEast
                                    aAllLocationGroupList(i).item(m).LocationNorth = objLocation.LocationNorth
                                    aAllLocationGroupList(i).item(m).LocationCoordinatesName = objLocation.LocationCoordinatesName
                                    ' The name is added for every matching target, so a name
                                    ' matched twice appears twice in the log.
                                    strLocations &= ", " & objLocation.LocationName
                                    blnLocationUpdated = True
                                End If
                            Next
                        End If
                    Next

                    If blnLocationUpdated = True Then
                        ' Mid from position 2 drops the leading comma but keeps the following
                        ' space, e.g. ", A, B" becomes " A, B".
                        strLog = strLog & Mid(strLocations, 2)
                        ' The summary lists this group only when the save below succeeds.

                        If SaveLocationGroupSingle(aAllLocationGroupList(i), False, aGroupListMeta(i).GroupListPath, aGroupListMeta(i), False) = True Then
                            aLocationUpdateList.Add(strLog)
                            blnLocationUpdated_Entire = True
                            'Construct log
                            Dim objLog As New clsLogItem
                            ' Each saved group gets its own log entry naming the target path and
                            ' the source path, with the updated names as its link text.
                            objLog.LogType = "Location Group Management"
                            objLog.LogEvent = "Location Group (" & aGroupListMeta(i).GroupListPath & ") was updated coordinates with another location group (" & strPath & ")"
                            objLog.LogLink = strLog
                            InsertLogItem(objLog)
                        End If

                    End If

                End If
            Next

            ' Metadata is written back only if at least one group was saved. The summary, the
            ' signal and the tree refresh all depend on that write succeeding.
            If blnLocationUpdated_Entire = True Then
                If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) = True Then
                    'Send message
                    Dim strMessage As String = aLocationUpdateList.Count.ToString & " location groups have been updated."

                    For k = 0 To aLocationUpdateList.Count - 1
                        ' Entries are numbered from 1 with no space after the dot, and a blank
                        ' line separates each one.
                        strMessage &= ControlChars.NewLine & ControlChars.NewLine & CStr(k + 1) & "." & aLocationUpdateList.Item(k).ToString
                    Next
                    MessageBox.Show(strMessage)

                    'Re-create the tag
                    SendSignalToQueryWindowAsLocationGroupChanged()
                    SetFormatOfTreeNodeOnly()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Restores the item-level delete flags: confirm again, delete one list, and do not delete from
    ''' the dataset.
    ''' </summary>
    Private Sub cmnuReset_Item_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset_Item.Click
        blnAskBeforeDelete_Item = True
        blnDeleteOneList = True
        blnDeleteFromDataset = False
    End Sub
#End Region

End Class
End Namespace
