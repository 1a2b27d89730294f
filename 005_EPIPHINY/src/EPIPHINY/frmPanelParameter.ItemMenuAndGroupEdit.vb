' Menu actions for parameter groups in the tree view: showing a group as HTML, building a
' parameter's alias and CAS submenus, swapping a parameter name with a clicked alias, and editing,
' describing or deleting groups. Each handler finds a group by matching the selected node's Text
' and Tag against aGroupListMeta, then uses that same index into aAllParameterGroupList, so the
' two lists must stay aligned entry for entry. Every change that is saved calls
' SendSignalToQueryWindowAsParameterGroupChanged so the query window can react. The delete and
' reset actions share the flags blnAskBeforeDelete_Item, blnAskBeforeDelete_Group and
' blnDeleteAsFile, which persist between calls.
Imports System.Drawing.Printing
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmPanelParameter
    Inherits SYS_frmPanelWithTreeView

#Region "Parameter Group"

    ''' <summary>
    ''' Acts only on a selected node that has a parent, so the root node is ignored. The name and
    ''' path must both match exactly, with case counting. If no group matches, nothing happens.
    ''' </summary>
    Private Sub ViewParameterGroup()
        Try
            If treShowAll.SelectedNode Is Nothing OrElse treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub

            Dim i As Integer
            Dim iGroup As Integer

            Dim strGroupName As String
            Dim strGroupPath As String

            strGroupName = treShowAll.SelectedNode.Text
            strGroupPath = treShowAll.SelectedNode.Tag

            iGroup = -1
            For i = 0 To aGroupListMeta.Count - 1
                If CStr(aGroupListMeta.Item(i).GroupListPath) = strGroupPath And aGroupListMeta.Item(i).GroupListName = strGroupName Then
                    iGroup = i
                    Exit For
                End If
            Next

            If iGroup = -1 Then Exit Sub

            Dim strHTML As String = ""
            Dim blnAskingIfWantToSeeXML As Boolean = False
            Dim strXML As String = ""

            Dim oGroup As New clsGeneralGroup
            ' The conversion gets a new clsGeneralGroup filled by CopyAllGroupPropertiesFrom, not
            ' the list entry itself.
            oGroup.CopyAllGroupPropertiesFrom(CType(aGroupListMeta.Item(iGroup), clsGeneralGroup))

            If ConvertParameterGroupXMLtoHTML(oGroup.GroupListPath, "", strHTML, blnAskingIfWantToSeeXML, strXML, aAllParameterGroupList.Item(iGroup), oGroup) Then
                strHTML = "File://" & strHTML
                System.Diagnostics.Process.Start(strHTML)

                If blnAskingIfWantToSeeXML Then
                    strXML = "File://" & strXML
                    Dim proc As New Process
                    proc.Start(strXML)
                End If
            End If

        Catch ex As Exception
            ' Err.Description and Err.Number come from the VB Err object, which is set from the
            ' caught exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the default item-delete behaviour: ask before deleting, delete from one list only,
    ''' and leave the dataset alone.
    ''' </summary>
    Private Sub cmnuReset_Item_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuReset_Item.Click
        blnAskBeforeDelete_Item = True
        blnDeleteOneList = True
        blnDeleteFromDataset = False
    End Sub

    ''' <summary>
    ''' Rebuilds the alias and CAS submenus each time the context menu opens. The group match
    ''' ignores case, and iList stays 0 when nothing matches, so the first group would be read. The
    ''' item is taken by the node's position under its parent, which relies on the tree children
    ''' being in the same order as the group's list.
    ''' </summary>
    Private Sub ctxSingleItem_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxSingleItem.Popup
        'update CAS/Alias
        Try
            'setting cas
            Dim iList As Integer
            Dim iItem As Integer
            Dim iNodeIndex As Integer
            Dim i As Integer
            Dim strParameterName As String
            Dim strGroupName As String
            Dim strGroupSource As String
            Dim itemCount As Integer

            strParameterName = treShowAll.SelectedNode.Text
            strGroupName = treShowAll.SelectedNode.Parent.Text
            strGroupSource = treShowAll.SelectedNode.Parent.Tag.ToString()

            iNodeIndex = treShowAll.SelectedNode.Index

            iList = 0
            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(i).GroupListName.ToLower() = strGroupName.ToLower() Then
                    If aGroupListMeta.Item(i).GroupListPath.ToLower() = strGroupSource.ToLower() Then
                        iList = i
                        Exit For
                    End If
                End If
            Next

            iItem = iNodeIndex

            itemCount = 0
            Dim strAlias As String = ""


            itemCount = aAllParameterGroupList.Item(iList)(iItem).AltNamesTotal

            ' With no alternate names the submenu is emptied and shows only the parameter name.
            If itemCount = 0 Then
                cmnuAlias.MenuItems.Clear()
                cmnuAlias.Text = strParameterName
            Else

                ' The submenu is taken out of ctxSingleItem, refilled, then put back at the same
                ' index, so it keeps its place. For example, at index 2 it is removed, filled and
                ' re-added at 2.
                Dim intContextMenuIndex As Integer = cmnuAlias.Index
                ctxSingleItem.MenuItems.RemoveAt(intContextMenuIndex)  'remove from contextmenu

                cmnuAlias.MenuItems.Clear()
                ' For example, "Benzene" with two aliases reads "Benzene  [2]: ".
                cmnuAlias.Text = strParameterName & "  [" & itemCount & "]: "

                ' Each popup creates fresh items with their own Click handler. The Clear above
                ' drops the items from earlier popups.
                For i = 0 To itemCount - 1
                    strAlias = aAllParameterGroupList.Item(iList)(iItem).AltNames(i).ToString
                    Dim oItem As New MenuItem(strAlias)
                    cmnuAlias.MenuItems.Add(i, oItem)        'put aName(s) into the menu
                    cmnuAlias.MenuItems.Item(i).Visible = False
                    cmnuAlias.MenuItems.Item(i).Visible = True
                    'clicking an alias name makes it the parameter name
                    AddHandler oItem.Click, AddressOf cmnuAliasNameList_Click
                Next

                ctxSingleItem.MenuItems.Add(intContextMenuIndex, cmnuAlias)
            End If

            ' Len returns 0 for an empty or Nothing string, so both show "CAS: NA".
            If Len(aAllParameterGroupList.Item(iList)(iItem).CasNum) = 0 Then
                cmnuCas.MenuItems.Clear()
                cmnuCas.Text = "CAS: NA"
            Else
                Dim strCas As String = aAllParameterGroupList.Item(iList)(iItem).CasNum.ToString
                cmnuCas.Text = "CAS: " & strCas

                itemCount = aAllParameterGroupList.Item(iList)(iItem).AltCasNumsTotal

                If itemCount = 0 Then
                    cmnuCas.MenuItems.Clear()
                Else

                    Dim intContextMenuIndex As Integer = cmnuCas.Index
                    ctxSingleItem.MenuItems.RemoveAt(intContextMenuIndex)

                    cmnuCas.MenuItems.Clear()
                    cmnuCas.Text = "CAS: " & strCas & "  [" & itemCount & "]: "

                    ' Alternate CAS numbers are added without a Click handler, so they are for
                    ' display only.
                    For i = 0 To itemCount - 1
                        strAlias = aAllParameterGroupList.Item(iList)(iItem).AltCasNums(i).ToString
                        Dim oItem As New MenuItem(strAlias)

                        cmnuCas.MenuItems.Add(i, oItem)
                        cmnuCas.MenuItems.Item(i).Visible = False
                        cmnuCas.MenuItems.Item(i).Visible = True
                    Next

                    ctxSingleItem.MenuItems.Add(intContextMenuIndex, cmnuCas)
                End If
            End If


        Catch ex As Exception
            ' Any failure, such as no selected node or parent or an index out of range, falls back
            ' to NA labels. Only the alias submenu is cleared here.
            cmnuCas.Text = "CAS: NA"
            cmnuAlias.Text = "Alias: NA"
            cmnuAlias.MenuItems.Clear()
        End Try

        ' Reset is enabled only after the user has turned off asking before item deletes.
        If blnAskBeforeDelete_Item = False Then
            cmnuReset_Item.Enabled = True
        Else
            cmnuReset_Item.Enabled = False
        End If
    End Sub

    'add alias name
    Private Sub cmnuAliasNameList_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Swaps the clicked alias with the current name. For example, with name "Benzol" and
        ' aliases {"Benzene","C6H6"}, clicking "Benzene" gives name "Benzene" and aliases
        ' {"Benzol","C6H6"}. The group is matched with case counting, and the parameter is found
        ' by its name rather than by node index. Both indexes default to 0 when not found.
        Try
            Dim iMenuCount As Integer = cmnuAlias.MenuItems.Count 'all names
            Dim strNewName As String = sender.text       'clicked name

            Dim strTreeNewName As String = treShowAll.SelectedNode.Text       'parameterName
            Dim i As Integer = 0 'counter
            Dim iSelectedGroup As Integer = 0 'selected listmeta
            Dim iSelectedParameter As Integer = 0
            Dim strOldname As String = treShowAll.SelectedNode.Text

            Dim strGroupListName As String = treShowAll.SelectedNode.Parent.Text       'listmeta
            Dim strGroupListPath As String = treShowAll.SelectedNode.Parent.Tag.ToString() 'listmetapath

            Dim iTotalAlternativeName As Integer

            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(i).GroupListName = strGroupListName Then
                    If aGroupListMeta.Item(i).GroupListPath = strGroupListPath Then
                        iSelectedGroup = i
                        ' SelectedGroupPath is kept for the save call below.
                        SelectedGroupPath = aGroupListMeta.Item(i).GroupListPath
                        Exit For
                    End If
                End If
            Next

            For i = 0 To aAllParameterGroupList.Item(iSelectedGroup).count - 1

                If aAllParameterGroupList.Item(iSelectedGroup)(i).ParameterName = strOldname Then
                    iSelectedParameter = i
                    Exit For
                End If
            Next

            iTotalAlternativeName = 0

            'set name
            aAllParameterGroupList.Item(iSelectedGroup)(iSelectedParameter).ParameterName = strNewName

            iTotalAlternativeName = aAllParameterGroupList.Item(iSelectedGroup)(iSelectedParameter).AltNamesTotal

            ' Every alias equal to the clicked name is replaced, so duplicate entries all take the
            ' old name.
            For i = 0 To iTotalAlternativeName - 1
                If aAllParameterGroupList.Item(iSelectedGroup)(iSelectedParameter).AltNames(i) = strNewName Then
                    'found
                    aAllParameterGroupList.Item(iSelectedGroup)(iSelectedParameter).AltNames(i) = strTreeNewName
                End If
            Next

            ' The tree node is renamed and the query window told only when the save succeeds.
            If SaveParameterGroupSingle(aAllParameterGroupList.Item(iSelectedGroup),
                    False, SelectedGroupPath, aGroupListMeta.Item(iSelectedGroup), False) Then
                SendSignalToQueryWindowAsParameterGroupChanged()
                treShowAll.SelectedNode.Text = strNewName
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuEditParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEditParameter.Click
        EditParameter()
    End Sub

    Private Sub cmnuDeleteParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteParameter.Click
        DeleteParameterItem()
    End Sub

    Private Sub cmnuSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSearch.Click
        Try
            ' EscapeDataString percent-encodes the node text, so spaces and symbols such as "&"
            ' cannot break the query string.
            Dim strURL As String = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(treShowAll.SelectedNode.Text)
            System.Diagnostics.Process.Start(strURL)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the group editor modally for the group named by the node's Text and Tag. The tree is
    ''' reloaded and the query window signalled only if the editor asks for a refresh.
    ''' </summary>
    Private Sub EditParameterGroup()
        Try
            Dim frmEditGroup As New frmGroupEditorParameter
            frmEditGroup.WorkingOnGroupName = treShowAll.SelectedNode.Text
            frmEditGroup.WorkingOnGroupPath = treShowAll.SelectedNode.Tag.ToString
            frmEditGroup.ShowDialog()

            If frmEditGroup.RequestRefreshWhenClose Then
                RefreshParameterTreeNode(False, True)
                SendSignalToQueryWindowAsParameterGroupChanged()

            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            frmEditGroup.Dispose()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the whole meta list and uses the node's index as the selected entry. This relies on
    ''' tree order matching aGroupListMeta order.
    ''' </summary>
    Private Sub EditParameterGroupProperty()
        Try
            Dim frmGProp As New frmEditGroupProperties
            frmGProp.GroupMetaArrayList = aGroupListMeta
            frmGProp.GroupMetaSelectedIndex = treShowAll.SelectedNode.Index
            frmGProp.GroupAsParameter = True
            frmGProp.ShowDialog()

            If frmGProp.NeedRefresh Then
                RefreshParameterTreeNode(False, False)
                SendSignalToQueryWindowAsParameterGroupChanged()
            End If
            frmGProp.Dispose()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DeleteParameterGroup()
        Try
            Dim frmDelete As New frmConfirmDelete
            ' ConfirmedDelete is preset to True, so when asking is turned off and the dialog is
            ' skipped, the delete goes ahead.
            frmDelete.ConfirmedDelete = True
            frmDelete.WorkingOn = "Delete parameter group: " & treShowAll.SelectedNode.Text
            frmDelete.Source = " from list: " & treShowAll.SelectedNode.Parent.Text
            frmDelete.DeleteAsFile = blnDeleteAsFile
            If blnAskBeforeDelete_Group = True Then
                frmDelete.ShowDialog()
            End If

            ' When the dialog was shown, its "ask again" and "delete file" choices are kept for
            ' later group deletes.
            If frmDelete.ConfirmedDelete Then
                blnAskBeforeDelete_Group = frmDelete.AskAgain
                blnDeleteAsFile = frmDelete.DeleteAsFile
            Else
                frmDelete.Dispose()
                Exit Sub
            End If

            Dim i As Integer
            Dim iGroup As Integer
            Dim strGroupName As String
            Dim strGroupPath As String

            strGroupName = treShowAll.SelectedNode.Text
            strGroupPath = treShowAll.SelectedNode.Tag.ToString

            iGroup = -1
            For i = 0 To aGroupListMeta.Count - 1
                If aGroupListMeta.Item(i).GroupListName = strGroupName And aGroupListMeta.Item(i).GroupListPath.ToString = strGroupPath Then
                    iGroup = i
                    Exit For
                End If
            Next

            ' If no group matches, the meta is not saved and the node stays, but the file may
            ' still be deleted below.
            If iGroup <> -1 Then

                ' Both entries are removed at the same index and kept here. If saving the meta
                ' fails, they are put back at that index so the lists stay aligned.
                Dim oRemovedMeta As Object = aGroupListMeta.Item(iGroup)
                Dim oRemovedList As Object = aAllParameterGroupList.Item(iGroup)
                aGroupListMeta.RemoveAt(iGroup)
                aAllParameterGroupList.RemoveAt(iGroup)

                'if ok, update parameterGroupmeta

                If SaveGeneralGroupMeta("ParameterListMeta", aGroupListMeta, MyProject.MetaParameterTemplate) Then
                    SendSignalToQueryWindowAsParameterGroupChanged()
                    ' The node is removed only after the meta save succeeds.
                    treShowAll.SelectedNode.Remove()

                    Dim oLogItem As New clsLogItem
                    'log
                    oLogItem.LogType = "Parameter Group Management"
                    oLogItem.LogEvent = "Parameter Group (" & strGroupName & ") is removed from project."
                    oLogItem.LogLink = strGroupPath
                    InsertLogItem(oLogItem)
                Else
                    aGroupListMeta.Insert(iGroup, oRemovedMeta)
                    aAllParameterGroupList.Insert(iGroup, oRemovedList)
                    frmDelete.Dispose()
                    Exit Sub
                End If

            End If

            ' The file is deleted after the meta change, in its own Try, so a file error is
            ' reported without undoing the removal. The log entry is written even when no file
            ' existed.
            If blnDeleteAsFile = True Then
                Try
                    If System.IO.File.Exists(strGroupPath) Then
                        System.IO.File.Delete(strGroupPath)
                    End If
                    Dim oLogItem As New clsLogItem
                    'log
                    oLogItem.LogType = "Parameter Group Management"
                    oLogItem.LogEvent = "Parameter Group (" & strGroupName & ") file is deleted."
                    oLogItem.LogLink = strGroupPath
                    InsertLogItem(oLogItem)
                Catch ex As Exception
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If

            ' The dialog is disposed on every path that reaches here, including when it was never
            ' shown.
            frmDelete.Dispose()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

#End Region

End Class
End Namespace
