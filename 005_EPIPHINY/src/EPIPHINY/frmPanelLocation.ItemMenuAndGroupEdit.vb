Imports EltaTix    'a seperate place to hold data, which also allows DLL files (linl classes for hosting information
Imports VB = Microsoft.VisualBasic              'to make vb.len shorter
Imports System       'for accessing control and filez
Imports System.IO   'for accessing Directory.Getfiles to obtain total files in dir

Namespace EPIPHINY
Partial Public Class frmPanelLocation
    Inherits SYS_frmPanelWithTreeView

#Region "context menus"

    ''' <summary>
    ''' Fills the single-item menu from the selected location: description, coordinates, and one
    ''' submenu entry per alternative name.
    ''' </summary>
    Private Sub ctxSingleItem_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxSingleItem.Popup

        Dim intLocationListMetaIndex, intLocationIndex, intLoop As Integer
        Dim strLocationName, strGroupListName, strGroupListPath As String
        Dim blnIsLocationEmpty As Boolean   'to determine if there is no coordinates and description present in the item
        Dim intTotalAltNames As Integer  'total # of alias names
        Dim strAlias As String
        Dim iItemPos As Integer

        Try

            strLocationName = treShowAll.SelectedNode.text
            strGroupListName = treShowAll.SelectedNode.parent.text
            strGroupListPath = treShowAll.SelectedNode.parent.tag.ToString

            'get the list pos 
            intLocationListMetaIndex = 0
            For intLoop = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta(intLoop).GroupListName = strGroupListName And aGroupListMeta(intLoop).GroupListPath = strGroupListPath Then
                    ' The stored GroupPosition is used here, not the loop index; if no group
                    ' matches, the index stays 0 and the first group is read.
                    intLocationListMetaIndex = aGroupListMeta(intLoop).GroupPosition
                    Exit For
                End If
            Next

            'get the pos of items in that list
            intLocationIndex = 0
            ' The first location with a matching name wins; if none matches, the index stays 0 and
            ' the first location's details are shown.
            For intLoop = 0 To CType(aAllLocationGroupList(intLocationListMetaIndex).count - 1, Integer)
                If aAllLocationGroupList(intLocationListMetaIndex)(intLoop).LocationName = strLocationName Then
                    intLocationIndex = intLoop
                    Exit For
                End If
            Next

            'determine what is enable in the popup
            'if no description, disable that menu item
            If Len(aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).LocationDescription.ToString) = 0 Then
                cmnuLocationDescription.Enabled = False
            Else
                cmnuLocationDescription.Enabled = True
                cmnuLocDecriptionDetails.Text = aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).LocationDescription.ToString
            End If

            'check for coordinates
            blnIsLocationEmpty = True
            'if no coordinates name, by default
            If Len(aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).LocationCoordinatesName.ToString) = 0 Then
                cmnuCoordinatesName.text = cmnuCoordinatesName.Tag.ToString
            Else
                cmnuCoordinatesName.Text = aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).LocationCoordinatesName.ToString
                blnIsLocationEmpty = False
            End If

            'if no east coord, set default
            If Len(aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).LocationEast.ToString) = 0 OrElse aAllLocationGroupList(intLocationListMetaIndex)( _
                intLocationIndex).LocationEast.ToString = "0" Then
                cmnuCoordinatesEast.text = cmnuCoordinatesEast.Tag.ToString
            Else
                cmnuCoordinatesEast.Text = cmnuCoordinatesEast.Tag.ToString & ": " & aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).LocationEast.ToString
                blnIsLocationEmpty = False
            End If

            'if no north coord, set default
            If Len(aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).LocationNorth.ToString) = 0 OrElse aAllLocationGroupList(intLocationListMetaIndex)( _
                intLocationIndex).LocationNorth.ToString = "0" Then
                cmnuCoordinatesNorth.text = cmnuCoordinatesNorth.Tag.ToString
            Else
                cmnuCoordinatesNorth.Text = cmnuCoordinatesNorth.Tag.ToString & ": " & aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).LocationNorth.ToString
                blnIsLocationEmpty = False
            End If
            ' The coordinates menu is enabled if any one of name, east or north has a value.
            If blnIsLocationEmpty Then
                cmnuCoordinates.Enabled = False
            Else
                cmnuCoordinates.Enabled = True
            End If

            'set the alias
            intTotalAltNames = 0
            strAlias = ""
            intTotalAltNames = aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).AltNamesTotal
            If intTotalAltNames = 0 Then
                cmnuAlias.MenuItems.Clear()
                cmnuAlias.Text = strLocationName
            Else
                'obtain the alias menu's position
                iItemPos = cmnuAlias.Index
                ' The alias item is taken out of the context menu while its submenu is rebuilt,
                ' then put back at the same index so its place among the other items does not
                ' change.
                ctxSingleItem.MenuItems.RemoveAt(iItemPos)
                cmnuAlias.MenuItems.Clear()
                cmnuAlias.Text = strLocationName & "  [" & intTotalAltNames & "]: "
                Dim cmnuAliasNameList As MenuItem
                For intLoop = 0 To intTotalAltNames - 1
                    strAlias = aAllLocationGroupList(intLocationListMetaIndex)(intLocationIndex).AltNames(intLoop).ToString
                    cmnuAliasNameList = New MenuItem(strAlias)
                    ' Items are rebuilt on every popup after Clear, so each new item gets exactly
                    ' one Click handler.
                    cmnuAlias.MenuItems.Add(intLoop, cmnuAliasNameList)
                    cmnuAlias.MenuItems.Item(intLoop).Visible = False
                    cmnuAlias.MenuItems.Item(intLoop).Visible = True
                    AddHandler cmnuAliasNameList.Click, AddressOf Me.cmnuAliasNameList_Click
                Next
                'restore the alias menu item
                ctxSingleItem.MenuItems.Add(iItemPos, cmnuAlias)
            End If

        Catch ex As Exception
            'data retreival error
            cmnuAlias.Text = "Alias: NA"
            cmnuAlias.MenuItems.Clear()
        End Try

        'change track
        If Not blnAskBeforeDelete_Item Then
            cmnuReset_Item.Enabled = True
        Else
            cmnuReset_Item.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' sender is the clicked alias MenuItem, and its text becomes the location's new name.
    ''' </summary>
    Private Sub cmnuAliasNameList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'the code here deals with the clicking inside the name of the current item
        'it then changes that name to the original name
        Dim intTotalCounter, intSelectedGroupMetaIndex, intSelectedLocationIndex As Integer
        Dim intAliasCounter, intNameItem As Integer
        Dim strSelectedNodeName, strLocationNewName, strLocationCurrentName, strLocationListName, strLocationListPath As String

        Try

            intTotalCounter = cmnuAlias.MenuItems.Count
            strLocationNewName = sender.text
            strLocationCurrentName = treShowAll.SelectedNode.Text
            intNameItem = 0
            intSelectedGroupMetaIndex = 0
            intSelectedLocationIndex = 0
            strSelectedNodeName = treShowAll.SelectedNode.Text
            strLocationListName = treShowAll.SelectedNode.parent.text
            strLocationListPath = treShowAll.SelectedNode.parent.tag.ToString

            'Locate the pos of the groupmetaindex.
            For intNameItem = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta(intNameItem).GroupListName = strLocationListName And aGroupListMeta(intNameItem).GroupListPath = strLocationListPath Then
                    intSelectedGroupMetaIndex = intNameItem
                    ' SelectedGroupPath is only updated when a group matches; otherwise it keeps
                    ' its previous value for the save below.
                    SelectedGroupPath = aGroupListMeta(intNameItem).GroupListPath
                    Exit For
                End If
            Next intNameItem

            'next locate the item
            For intNameItem = 0 To CType(aAllLocationGroupList(intSelectedGroupMetaIndex).count - 1, Integer)
                If aAllLocationGroupList(intSelectedGroupMetaIndex)(intNameItem).LocationName = strSelectedNodeName Then
                    intSelectedLocationIndex = intNameItem
                    Exit For
                End If
            Next intNameItem

            'next change the text to its original name, and post the current name in the alias
            intAliasCounter = 0
            aAllLocationGroupList(intSelectedGroupMetaIndex)(intSelectedLocationIndex).LocationName = strLocationNewName
            intAliasCounter = aAllLocationGroupList(intSelectedGroupMetaIndex)(intSelectedLocationIndex).AltNamesTotal

            ' This swaps the names: the chosen alias becomes the location name, and every alias
            ' equal to it is replaced by the old name, so the alias count stays the same.
            For intNameItem = 0 To intAliasCounter - 1
                If aAllLocationGroupList(intSelectedGroupMetaIndex)(intSelectedLocationIndex).AltNames(intNameItem) = strLocationNewName Then
                    aAllLocationGroupList(intSelectedGroupMetaIndex)(intSelectedLocationIndex).AltNames(intNameItem) = strLocationCurrentName
                End If
            Next intNameItem
            'now save
            If SaveLocationGroupSingle(aAllLocationGroupList(intSelectedGroupMetaIndex), False, SelectedGroupPath, _
                aGroupListMeta(intSelectedGroupMetaIndex), False) Then
                'if save is ok, send a signal to other windows and set the node's name to the new name
                SendSignalToQueryWindowAsLocationGroupChanged()
                ' The tree text is only changed after the save succeeds, and other windows are
                ' signalled first.
                treShowAll.SelectedNode.Text = strLocationNewName
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuEditLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditLocation.Click

        'already changed from listtype to nodetype, so not need to update
        Call EditLocation()

    End Sub

    Private Sub cmnuDeleteLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteLocation.Click

        Call DeleteLocationItem()

    End Sub

    Private Sub cmnuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSearch.Click

        'already changed from listtype to nodetype, so not need to update
        Dim strQuery As String
        Try
            'create a search  at Google
            strQuery = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(treShowAll.SelectedNode.Text)
            'open the search in the default browser
            Process.Start(strQuery)
        Catch ex As Exception
            MessageBox.Show("Unable to open link that was clicked.")
        End Try

    End Sub

#End Region

#Region "group"

#Region "edit"

    ''' <summary>
    ''' Opens the group editor on the selected group node's name and tag path; the tree is refreshed
    ''' only if the editor asks for it.
    ''' </summary>
    Private Sub EditLocationGroup()
        'this module is called to show what is happening and to deal with local version
        'attempt to update form to list with node only
        Try
            Using FrmGroupEditor As New frmGroupEditorLocation
            FrmGroupEditor.WorkingOnGroupName = treShowAll.SelectedNode.text
            FrmGroupEditor.WorkingOnGroupPath = treShowAll.SelectedNode.Tag.ToString
            FrmGroupEditor.ShowDialog()
            If FrmGroupEditor.RequestRefreshWhenClose Then
                RefreshLocationTreeNode(False, True)
                'also send a signal to other windows
                SendSignalToQueryWindowAsLocationGroupChanged()
            End If
            End Using

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub EditLocationGroupProperty()
        'called by a popup right click menu and by the menu under edit
        'this module is called to show what is happening and to deal with local version
        'attempt to update form to list with node only
        Try
            Using FrmGroupEditProperties As New frmEditGroupProperties
            FrmGroupEditProperties.GroupMetaArrayList = aGroupListMeta
            ' The node's position among its siblings is passed as the meta index, so group nodes
            ' must stay in the same order as aGroupListMeta.
            FrmGroupEditProperties.GroupMetaSelectedIndex = treShowAll.SelectedNode.Index

            FrmGroupEditProperties.GroupAsParameter = False
            FrmGroupEditProperties.ShowDialog()
            If FrmGroupEditProperties.NeedRefresh Then
                RefreshLocationTreeNode(False, False)
                'also send a signal to other windows
                SendSignalToQueryWindowAsLocationGroupChanged()
            End If
            End Using

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "delete"

    ''' <summary>
    ''' Deletes the selected group from the meta list, optionally deletes its file, and logs each
    ''' step.
    ''' </summary>
    Private Sub DeleteLocationGroup()
        'this module is called to show what is happening and to deal with local version
        'from the node system, listtype is no longer used, another change due to group delete is the fact that there is the no item count
        'to update for each property popup after group delete, and that actual item count is less important and can be obtain
        'by clicking on a listtype
        Try
            Using FrmDelConfirm As New frmConfirmDelete
            Dim strGroupListPath, strGroupListScan As String
            Dim intSelectedGroupListMetaPos, intGroup As Integer
            Dim oLogItem As clsLogItem
            Dim oLogItem2 As clsLogItem

            ' This is preset to true so that when group confirmation is off, the dialog is skipped
            ' and the delete still goes ahead.
            FrmDelConfirm.ConfirmedDelete = True
            FrmDelConfirm.WorkingOn = "Delete location group: " & treShowAll.SelectedNode.text
            FrmDelConfirm.Source = " from list: " & treShowAll.SelectedNode.parent.text
            ' When group confirmation is off, the dialog is not shown and the previous choices are
            ' kept.
            FrmDelConfirm.DeleteAsFile = blnDeleteAsFile
            If blnAskBeforeDelete_Group = True Then
                FrmDelConfirm.ShowDialog()
            End If
            If FrmDelConfirm.ConfirmedDelete = True Then
                'record a delete is needed, reinstate the show delete confirmation and download the as file information
                blnAskBeforeDelete_Group = FrmDelConfirm.AskAgain
                blnDeleteAsFile = FrmDelConfirm.DeleteAsFile
            Else
                Exit Sub
            End If
            ' strGroupListPath gets the node text (the group name), and strGroupListScan gets the
            ' node tag, which is matched against GroupListPath and used as the file path.
            strGroupListPath = treShowAll.SelectedNode.text
            strGroupListScan = treShowAll.SelectedNode.tag.tostring
            intSelectedGroupListMetaPos = -1
            For intGroup = 0 To CType(aGroupListMeta.Count - 1, Integer)
                If aGroupListMeta(intGroup).GroupListName = strGroupListPath And aGroupListMeta(intGroup).GroupListPath.ToString = strGroupListScan Then
                    intSelectedGroupListMetaPos = intGroup
                    Exit For
                End If
            Next
            If intSelectedGroupListMetaPos <> -1 Then
                Dim oRemovedMeta As Object = aGroupListMeta(intSelectedGroupListMetaPos)
                Dim oRemovedGroupList As Object = aAllLocationGroupList(intSelectedGroupListMetaPos)
                'remove the group info from the meta list
                aGroupListMeta.RemoveAt(intSelectedGroupListMetaPos)
                aAllLocationGroupList.RemoveAt(intSelectedGroupListMetaPos)
                'save the meta
                If SaveGeneralGroupMeta("LocationListMeta", aGroupListMeta, MyProject.MetaLocationTemplate) Then
                    'also send a signal to other windows that an item is been removed
                    SendSignalToQueryWindowAsLocationGroupChanged()
                    ' The node is only removed, and the log entry below only written, if saving the
                    ' meta succeeds.
                    treShowAll.SelectedNode.Remove()
                Else
                    'put the group back so the lists stay in step with the tree
                    aGroupListMeta.Insert(intSelectedGroupListMetaPos, oRemovedMeta)
                    aAllLocationGroupList.Insert(intSelectedGroupListMetaPos, oRemovedGroupList)
                    Exit Sub
                End If
                oLogItem = New clsLogItem
                oLogItem.LogType = "Location Group Management"
                oLogItem.LogEvent = "Location Group (" & strGroupListPath & ") is removed from project."
                oLogItem.LogLink = strGroupListScan
                InsertLogItem(oLogItem)
            End If

            'if as file delete is checked, delete the file
            If blnDeleteAsFile = True Then
                ' This inner Try means a failed file delete is reported on its own, after the
                ' group has already been removed from the meta list.
                Try
                    If IO.File.Exists(strGroupListScan) Then
                        IO.File.Delete(strGroupListScan)
                    End If
                    oLogItem2 = New clsLogItem
                    oLogItem2.LogType = "Location Group Management"
                    oLogItem2.LogEvent = "Location Group (" & strGroupListPath & ") file is deleted."
                    oLogItem2.LogLink = strGroupListScan
                    InsertLogItem(oLogItem2)
                Catch ex As Exception
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If

            FrmDelConfirm.Dispose()
            End Using

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#End Region

End Class
End Namespace
