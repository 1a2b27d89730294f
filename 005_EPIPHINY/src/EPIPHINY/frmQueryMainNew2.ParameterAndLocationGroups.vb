' Handles the context menus of the query form that work on parameter and location lists and their
' saved groups. Each handler reads the current item from a combo box, and these items are late
' bound, so members such as GroupListPath are resolved at run time. Some handlers open a modal
' editor or selector and, when the dialog reports a change, follow the same sequence: reload the
' list for that group, signal the data window, clear both queries and reset QueryChanged. The
' SelectedParameterGroup and SelectedLocationGroup name and path fields are refreshed from the
' combo box before each dialog, so later calls see the group last acted on. Menu popups show or
' hide entries from the selected location's details, and errors are either swallowed or shown
' through the VB Err object.
Imports System
Imports System.IO
Imports System.Xml
Imports EltaTix
Imports Microsoft.Win32

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    ' variable declaration


    ' generated variables based on all nodes 

#Region "Option buttons"

#Region "Group of Location"

    ''' <summary>
    ''' Fills the location group menu just before it opens. The second item's Text holds the full
    ''' file path, and cmnuShowFullPath_L_Click later reads that path back from it, so the two
    ''' handlers share the menu text as state.
    ''' </summary>
    Private Sub ctxGroupOptions_Location_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxGroupOptions_Location.Popup
        Try

            ' With no selection SelectedItem is Nothing, so the late-bound member reads below
            ' would throw; leaving early keeps the labels from the previous popup.
            If (Me.cboLocationGroup.SelectedIndex = -1) Or (Me.cboLocationGroup.Items.Count = 0) Then
                Exit Sub
            End If

            ' Both members are looked up at run time on the combo item; if the item lacks them the
            ' exception is swallowed by the empty Catch and the menu keeps its old text.
            Dim locationGroupName As String = Me.cboLocationGroup.SelectedItem.GroupListName
            Dim locationGroupPath As String = Me.cboLocationGroup.SelectedItem.GroupListPath
            Me.cmnuShowPath_L.Text = locationGroupName & " Path"
            Me.cmnuShowFullPath_L.Text = locationGroupPath

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the folder that contains the group file, using the path stored in the menu text by the
    ''' popup handler.
    ''' </summary>
    Private Sub cmnuShowFullPath_L_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShowFullPath_L.Click
        ' show the full path if grouped was selected
        Try

            Dim locationGroupPath As String = Me.cmnuShowFullPath_L.Text
            ' Only an existing file is acted on, so a stale or empty path does nothing. Passing a
            ' directory to Process.Start makes the shell open that folder.
            If System.IO.File.Exists(locationGroupPath) Then
                Process.Start(System.IO.Path.GetDirectoryName(locationGroupPath)) 'open explore and select a file '
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region

#End Region

#Region "Context menu Items"

    ''' <summary>
    ''' Builds the site info menu for the selected location: the alias header with its alternate
    ''' names, the description, and the coordinate entries, enabling each part only when it has
    ''' data.
    ''' </summary>
    Private Sub ctxShowMoreSiteInfo_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreSiteInfo.Popup
        Try
            ' With nothing selected every item is hidden instead of disabled, and leaving here
            ' avoids reading SelectedItem while it is Nothing.
            If Me.cboLocation.SelectedIndex = -1 Then ' no item is selected
                TurnContextMenuOnOff(False, Me.ctxShowMoreSiteInfo) 'turn off the menu
                Exit Sub
            Else
                TurnContextMenuOnOff(True, Me.ctxShowMoreSiteInfo)
            End If

            ' An empty item text leaves the header as the plain "Alias:" label; otherwise the
            ' location's own text becomes the header.
            If Len(Me.cboLocation.SelectedItem.ToString) = 0 Then
                Me.mnuAlias.Text = "Alias:"
            Else

                Me.mnuAlias.Text = Me.cboLocation.SelectedItem.ToString()
            End If

            ' Submenu entries are cleared first because this runs on every popup and would
            ' otherwise pile up the names added on earlier popups.
            Me.mnuAlias.MenuItems.Clear()
            Dim i As Integer
            ' Only the first AltNamesTotal entries are read, at indexes 0 to total minus 1; a
            ' total of zero or less adds no submenu items.
            Dim intNumberOfAltNames As Integer = Me.cboLocation.SelectedItem.AltNamesTotal
            If intNumberOfAltNames >= 1 Then
                For i = 0 To intNumberOfAltNames - 1
                    Me.mnuAlias.MenuItems.Add(Me.cboLocation.SelectedItem.AltNames(i))
                Next
            End If

            'figure out location item is selected
            Dim indexLocationSelected As Integer = Me.cboLocation.SelectedIndex
            ' Items.Item at the selected index is the same object as SelectedItem. An empty
            ' description disables the menu entry and leaves its details text as it was.
            If Len(Me.cboLocation.Items.Item(indexLocationSelected).LocationDescription.ToString()) = 0 Then
                Me.cmnuLocationDescription.Enabled = False
            Else
                Me.cmnuLocationDescription.Enabled = True
                Me.cmnuLocDecriptionDetails.Text = Me.cboLocation.Items.Item(indexLocationSelected).LocationDescription.ToString()
            End If

            'retriveing info
            Dim blnNA As Boolean = True 'first we think the site info is all NA

            If Len(Me.cboLocation.Items.Item(indexLocationSelected).LocationCoordinatesName.ToString()) = 0 Then
                ' When there is no value the entry shows the fallback text kept in the menu item's
                ' Tag, so every coordinate item needs a Tag set or ToString throws.
                Me.cmnuCoordinatesName.Text = Me.cmnuCoordinatesName.Tag.ToString()
            Else
                Me.cmnuCoordinatesName.Text = Me.cboLocation.Items.Item(indexLocationSelected).LocationCoordinatesName.ToString()
                blnNA = False
            End If

            ' An east value of "0" counts as missing, the same as empty. For example, with no
            ' name, east "0" and north "512", name and east show their Tag text, north shows 512,
            ' and since north cleared blnNA the coordinates menu stays enabled.
            If (Len(Me.cboLocation.Items.Item(indexLocationSelected).LocationEast.ToString()) = 0) OrElse (Me.cboLocation.Items.Item(indexLocationSelected).LocationEast.ToString() = "0") Then
                Me.cmnuCoordinatesEast.Text = Me.cmnuCoordinatesEast.Tag.ToString()
            Else
                Me.cmnuCoordinatesEast.Text = Me.cboLocation.Items.Item(indexLocationSelected).LocationEast.ToString()
                blnNA = False
            End If

            If (Len(Me.cboLocation.Items.Item(indexLocationSelected).LocationNorth.ToString()) = 0) OrElse (Me.cboLocation.Items.Item(indexLocationSelected).LocationNorth.ToString() = "0") Then
                Me.cmnuCoordinatesNorth.Text = Me.cmnuCoordinatesNorth.Tag.ToString()
            Else
                Me.cmnuCoordinatesNorth.Text = Me.cboLocation.Items.Item(indexLocationSelected).LocationNorth.ToString()
                blnNA = False
            End If
            If blnNA = True Then
                Me.cmnuCoordinates.Enabled = False 'disable the menu
            Else
                Me.cmnuCoordinates.Enabled = True
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets Visible on each top-level item of the given menu to the requested state; submenu items
    ''' are not touched. An empty menu does nothing.
    ''' </summary>
    Private Sub TurnContextMenuOnOff(ByVal blnGivenUserRequestOn As Boolean, ByRef ctxGivenContextMenu As System.Windows.Forms.ContextMenu)
        Try
            Dim i As Integer

            For i = 0 To ctxGivenContextMenu.MenuItems.Count - 1
                ctxGivenContextMenu.MenuItems(i).Visible = blnGivenUserRequestOn
            Next
        Catch ex As Exception

        End Try
    End Sub

#Region "Menu Items "
    ''' <summary>
    ''' Opens a Google search for the selected parameter's name in the default browser.
    ''' </summary>
    Private Sub mnuWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWeb.Click
        Try
            If Me.cboParameter.SelectedIndex <> -1 Then
                Dim URL As String = Me.cboParameter.SelectedItem.ParameterName
                ' If() turns a Nothing name into an empty query, and EscapeDataString
                ' percent-encodes it, so a name such as "pH level" is sent as "pH%20level".
                URL = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(If(URL, ""))
                System.Diagnostics.Process.Start(URL)
            End If

        Catch ex As Exception
            ' Inside a VB Catch the Err object is filled from the caught exception, so its
            ' Description and Number describe that exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same search as mnuWeb_Click, but the query text is the selected location's name.
    ''' </summary>
    Private Sub mnuSearchWeb_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSearchWeb.Click
        Try
            If Me.cboLocation.SelectedIndex <> -1 Then
                Dim URL As String = Me.cboLocation.SelectedItem.LocationName
                URL = "http://www.google.com/search?hl=en&q=" & Uri.EscapeDataString(If(URL, ""))
                System.Diagnostics.Process.Start(URL)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Parameter Group control"


    Private Sub cmnuEditGroup_Parameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditGroup_Parameter.Click
        Me.EditParameterGroup()
    End Sub

    ''' <summary>
    ''' Opens the parameter group editor for the selected group and, if the editor asks for a
    ''' refresh, rebuilds the parameter list with that group's path and discards the current and
    ''' previous query results.
    ''' </summary>
    Private Sub EditParameterGroup()
        Try
            Dim ParameterGroupIndexCurrent As Integer = Me.cboParameterGroup.SelectedIndex
            If ParameterGroupIndexCurrent = -1 Then
                Exit Sub
            Else
                ' A new editor instance is made on each call; it only learns which group to edit
                ' through the WorkingOnGroup properties set below.
                Dim frmGroupParameter As New frmGroupEditorParameter 'I need to pass them as reference

                Me.SelectedParameterGroupNameCurrent = Me.cboParameterGroup.SelectedItem.ToString()
                Me.SelectedParameterGroupPathCurrent = Me.cboParameterGroup.SelectedItem.GroupListPath.ToString()

                frmGroupParameter.WorkingOnGroupPath = Me.SelectedParameterGroupPathCurrent 'pass the curent selected group
                frmGroupParameter.WorkingOnGroupName = Me.SelectedParameterGroupNameCurrent
                ' ShowDialog blocks until the editor closes, so RequestRefreshWhenClose is read
                ' only after the user has finished editing.
                frmGroupParameter.ShowDialog()

                If frmGroupParameter.RequestRefreshWhenClose() Then
                    Me.LoadParameterListWithPreferredGroup(Me.SelectedParameterGroupPathCurrent)
                    'send signal to dataviewrequest form
                    Call SendSignalToDataWindowAsParameterGroupChanged()
                    'clear current query results
                    Call ClearBothCurrentAndPreviousQuery()
                    ' Both queries were just cleared, so QueryChanged is reset and no change is
                    ' left pending against a query that no longer exists.
                    Me.QueryChanged = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSelectFromGroupPartially_Parameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSelectFromGroupPartially_Parameter.Click
        Me.SelectFromParameterGroup()
    End Sub

    ''' <summary>
    ''' Lets the user pick part of the selected parameter group. The dialog's outcome picks one of
    ''' three paths: apply the subset straight away, save the group and reload, or do nothing more.
    ''' </summary>
    Private Sub SelectFromParameterGroup()
        Try
            Dim ParameterGroupIndexCurrent As Integer = Me.cboParameterGroup.SelectedIndex
            If ParameterGroupIndexCurrent = -1 Then
                Exit Sub
            Else

                Me.SelectedParameterGroupNameCurrent = Me.cboParameterGroup.SelectedItem.ToString()
                Me.SelectedParameterGroupPathCurrent = Me.cboParameterGroup.SelectedItem.GroupListPath.ToString()
                Dim frmSelectPartiallyFromAGroup_Parameter As New frmSelectPartiallyFromParameterGroup


                ' The selector gets the group item itself together with the current parameter
                ' selection list, which it works on.
                frmSelectPartiallyFromAGroup_Parameter.SelectedSingleGroup = Me.cboParameterGroup.SelectedItem
                frmSelectPartiallyFromAGroup_Parameter.aParameterList_CurrentSelected = Me.aParameterList_CurrentSelected
                frmSelectPartiallyFromAGroup_Parameter.ShowDialog()
                ' For an instant, unsaved subset the form marks the radio button with "(*)" and
                ' sets QueryChanged so the query is re-run with the partial group.
                If frmSelectPartiallyFromAGroup_Parameter.UsingInstantChanges Then 'user need to make changes
                    Me.UsingPartialParameterGroup = True
                    Me.QueryChanged = True
                    Me.optParameterGroup.Text = " Parameter Group (*) "
                Else
                    ' Any other outcome drops the partial flag and the asterisk; only a saved
                    ' change also triggers the reload and query clear.
                    Me.optParameterGroup.Text = " Parameter Group"
                    Me.UsingPartialParameterGroup = False
                    If frmSelectPartiallyFromAGroup_Parameter.SaveUpdated Then 'true saved
                        ' need to relaod public lists
                        Me.LoadParameterListWithPreferredGroup(Me.SelectedParameterGroupPathCurrent)
                        'send signal to dataviewrequest form
                        Call SendSignalToDataWindowAsParameterGroupChanged()
                        'clear current query results
                        Call ClearBothCurrentAndPreviousQuery()
                        Me.QueryChanged = False
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuViewGroup_Parameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewGroup_Parameter.Click
        ViewParameterGroup()
    End Sub

    ''' <summary>
    ''' Renders the selected parameter group to HTML and opens it in the shell's default viewer,
    ''' with an optional second page when the output uses frames.
    ''' </summary>
    Private Sub ViewParameterGroup()
        Try
            Dim ParameterGroupIndexCurrent As Integer = Me.cboParameterGroup.SelectedIndex
            If ParameterGroupIndexCurrent = -1 Then
                Exit Sub
            Else
                Dim strHTMLPath As String = ""

                Dim blnIsInFrame As Boolean = False
                Dim strHTMLFramePath As String = ""

                Me.SelectedParameterGroupNameCurrent = Me.cboParameterGroup.SelectedItem.ToString()
                Me.SelectedParameterGroupPathCurrent = Me.cboParameterGroup.SelectedItem.GroupListPath.ToString()

                ' The converter gets a new clsGeneralGroup filled by CopyAllGroupPropertiesFrom,
                ' not the combo item itself.
                Dim objParameterGroupClass As New clsGeneralGroup
                objParameterGroupClass.CopyAllGroupPropertiesFrom(cboParameterGroup.SelectedItem)
                ' The converter's return value gates the viewing step, and the HTML path, frame
                ' flag and frame path read afterwards are the values it leaves in these variables.
                If ConvertParameterGroupXMLtoHTML(Me.SelectedParameterGroupPathCurrent, "", strHTMLPath, blnIsInFrame, strHTMLFramePath, Me.aParameterList_CurrentSelected, objParameterGroupClass) Then
                    'view group
                    strHTMLPath = "File://" & strHTMLPath
                    Process.Start(strHTMLPath)
                    ' Framed output opens a second document, so the user gets both the main page
                    ' and its frame page.
                    If blnIsInFrame Then
                        strHTMLFramePath = "File://" & strHTMLFramePath
                        Dim processFrame As New System.Diagnostics.Process
                        Process.Start(strHTMLFramePath)
                    End If

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuCreateNewGroupOfParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCreateNewGroupOfParameter.Click
        Me.CreateNewParameterGroup()
    End Sub

    ''' <summary>
    ''' Creates a new parameter group. The user first picks a file name, the group is added to the
    ''' shared list and its meta file is saved, and only then is the editor opened on the new group.
    ''' </summary>
    Private Sub CreateNewParameterGroup()
        Try
            'call directly to the editor form
            'in the editor form: you need to select the object you need

            Dim GroupParameterSample As frmGroupEditorParameter
            Dim objParameterGroupCreate As clsGeneralGroup
            Dim strGroupIDTemp As String
            Dim strGroupNameTemp As String
            Dim strGroupPathTemp As String

            Dim strMetaDirectory As String = MyProject.DirectoryOfMetaParameter

            ' The dialog starts in the parameter meta directory, which is passed through
            ' GetInitialFolderWithPreferred.
            Me.SaveFileDialog1.InitialDirectory = GetInitialFolderWithPreferred(strMetaDirectory)

            Me.SaveFileDialog1.Title = "Save a Parameter group list template file"
            Me.SaveFileDialog1.Filter = "Parameter File (*.xml)|*.xml|All Files (*.*)|*.*"
            Me.SaveFileDialog1.FilterIndex = 1
            ' The file name is cleared so the dialog does not suggest the name from a previous
            ' save.
            Me.SaveFileDialog1.FileName = "" 'clear out the file name

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else

                ResetCurrentDirectory_AfterFileReturned(Me.SaveFileDialog1.FileName, False)
                ' The group name is the file name without its extension, so choosing a file named
                ' Rain.xml in any folder gives a group called "Rain" stored at that full path.
                strGroupPathTemp = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                strGroupNameTemp = System.IO.Path.GetFileNameWithoutExtension(strGroupPathTemp)

                objParameterGroupCreate = New clsGeneralGroup(strGroupNameTemp, strGroupPathTemp, g_objEpiphinyConfig.DefaultUserName)

                objParameterGroupCreate.DataSetPath = MyProject.ProjectCurrentSelectedDB
                ' The new group gets the project's current database path and is marked as shared
                ' before it is added to aParameterGroupList.
                objParameterGroupCreate.GroupListAsShared = True 'store as shared
                aParameterGroupList.Add(objParameterGroupCreate)
                'Save current list
                If Not SaveGeneralGroupMeta("ParameterListMeta", aParameterGroupList, MyProject.MetaParameterTemplate) Then
                    Exit Sub
                End If


                'before loading the form, need to pass information to it
                GroupParameterSample = New frmGroupEditorParameter
                'always load the form but pass the local list
                GroupParameterSample.WorkingOnGroupName = strGroupNameTemp
                GroupParameterSample.WorkingOnGroupPath = strGroupPathTemp
                strGroupIDTemp = ""
                ' With no current selection the source fields are left unset; otherwise the editor
                ' gets the selected group as a source alongside the new one it is working on.
                If (Me.cboParameterGroup.SelectedIndex = -1) Or (Me.cboParameterGroup.Items.Count = 0) Then
                Else
                    GroupParameterSample.SourceGroupName = Me.cboParameterGroup.SelectedItem.ToString()
                    GroupParameterSample.SourceGroupPath = Me.cboParameterGroup.SelectedItem.GroupListPath.ToString()
                    strGroupIDTemp = Me.cboParameterGroup.SelectedItem.GroupListPath.ToString()
                End If

                GroupParameterSample.ShowDialog()
                If GroupParameterSample.RequestRefreshWhenClose() Then
                    ' A refresh loads the list with the new group's path rather than the
                    ' previously selected one.
                    Me.LoadParameterListWithPreferredGroup(strGroupPathTemp)
                    'send signal to dataviewrequest form
                    Call SendSignalToDataWindowAsParameterGroupChanged()
                    'clear current query results
                    Call ClearBothCurrentAndPreviousQuery()
                    Me.QueryChanged = False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmnuDeleteSelectedGroup_Parameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteSelectedGroup_Parameter.Click
        Call DeleteSelectedParameterGroup()
    End Sub

    ''' <summary>
    ''' Deletes the selected parameter group after an optional confirmation. It can also delete the
    ''' group's file, removes the group from the meta list and updates the combo box.
    ''' </summary>
    Private Sub DeleteSelectedParameterGroup()
        Try
            Dim intGroupIndexFound As Integer
            Dim intIndexParameterGroupDeleted As Integer
            Dim strGroupNameDeleted As String = ""
            Dim strGroupPathDeleted As String = ""

            If (Me.cboParameterGroup.SelectedIndex = -1) Or (Me.cboParameterGroup.Items.Count = 0) Then
                Exit Sub
            End If

            strGroupNameDeleted = Me.cboParameterGroup.SelectedItem.ToString()
            strGroupPathDeleted = Me.cboParameterGroup.SelectedItem.GroupListPath.ToString()

            ' use default behavior
            Dim confirmDeleteBehavior As New frmConfirmDelete

            ' Preset to True so that when confirmation is turned off the dialog is never shown and
            ' the delete still goes ahead.
            confirmDeleteBehavior.ConfirmedDelete = True
            confirmDeleteBehavior.WorkingOn = "Delete parameter group (" & strGroupNameDeleted & "): " & strGroupPathDeleted
            confirmDeleteBehavior.Source = " from list: " & MyProject.MetaParameterTemplate

            ' The dialog starts from the user's last file-delete choice. After a confirmed delete,
            ' its AskAgain and DeleteAsFile answers are kept for the next delete.
            If Me.blnAskBeforeDelete_Group Then
                confirmDeleteBehavior.DeleteAsFile = Me.blnDeleteAsFile ' follow user's original choice
                confirmDeleteBehavior.ShowDialog()
            End If

            If confirmDeleteBehavior.ConfirmedDelete Then
                If Me.blnAskBeforeDelete_Group Then
                    Me.blnAskBeforeDelete_Group = confirmDeleteBehavior.AskAgain
                    Me.blnDeleteAsFile = confirmDeleteBehavior.DeleteAsFile
                End If

            Else
                Exit Sub
            End If

            'Delete a group from the template XML file if it exist 
            If Me.blnDeleteAsFile Then
                If System.IO.File.Exists(strGroupPathDeleted) Then
                    System.IO.File.Delete(strGroupPathDeleted)
                End If
            End If


            ' remove from database
            intGroupIndexFound = -1 'not found yet
            ' The combo index is captured before RemoveGroupFromMetaList runs, because that call
            ' reports only the position it found in the meta list.
            intIndexParameterGroupDeleted = Me.cboParameterGroup.SelectedIndex

            If RemoveGroupFromMetaList("ParameterListMeta", strGroupPathDeleted, Me.aParameterGroupList, MyProject.MetaParameterTemplate, intGroupIndexFound) Then
                ' A result of -1 means the group was not in the meta list, so the combo box and
                ' queries are left as they are.
                If intGroupIndexFound = -1 Then

                Else
                    'remove from current list and 'next selected index
                    Me.cboParameterGroup.Items.RemoveAt(intIndexParameterGroupDeleted)
                    ' The previous entry becomes selected, so deleting index 3 selects 2; deleting
                    ' index 0 sets -1, which leaves nothing selected.
                    Me.cboParameterGroup.SelectedIndex = intIndexParameterGroupDeleted - 1

                    ' Deleted a group from existing Array List parameter Group List 
                    'send signal to dataviewrequest form
                    Call SendSignalToDataWindowAsParameterGroupChanged()
                    'clear current query results
                    Call ClearBothCurrentAndPreviousQuery()
                    Me.QueryChanged = False
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Location Group Control"

    Private Sub cmnuEditGroup_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditGroup_Location.Click
        Call EditLocationGroup()
    End Sub

    ''' <summary>
    ''' Location counterpart of EditParameterGroup: runs the location group editor on the selected
    ''' group and, on refresh, reloads locations and clears the queries.
    ''' </summary>
    Private Sub EditLocationGroup()
        Try
            Dim locationGroupIndexCurrent As Integer = Me.cboLocationGroup.SelectedIndex
            If locationGroupIndexCurrent = -1 Then
                Exit Sub
            Else
                Dim frmGroupLocation As New frmGroupEditorLocation 'I need to pass them as reference
                Me.SelectedLocationGroupNameCurrent = Me.cboLocationGroup.SelectedItem.ToString

                Me.SelectedLocationGroupPathCurrent = Me.cboLocationGroup.SelectedItem.GroupListPath.ToString

                frmGroupLocation.WorkingOnGroupName = Me.SelectedLocationGroupNameCurrent
                frmGroupLocation.WorkingOnGroupPath = Me.SelectedLocationGroupPathCurrent 'pass the curent selected group
                frmGroupLocation.ShowDialog()
                ' The reload uses the path saved before the dialog opened, so the edited group is
                ' the one passed to the reload.
                If frmGroupLocation.RequestRefreshWhenClose() Then
                    'need to relaod public lists
                    Me.LoadLocationListWithPreferredGroup(Me.SelectedLocationGroupPathCurrent)
                    'send signal to dataviewrequest form
                    Call SendSignalToDataWindowAsLocationGroupChanged()
                    'clear current query results
                    Call ClearBothCurrentAndPreviousQuery()
                    Me.QueryChanged = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmnuSelectFromGroupPartially_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSelectFromGroupPartially_Location.Click
        Call SelectFromLocationGroup()
    End Sub

    ''' <summary>
    ''' Location counterpart of SelectFromParameterGroup, using the same three outcomes and the
    ''' asterisk marker on the location group radio button.
    ''' </summary>
    Private Sub SelectFromLocationGroup()
        Try

            Dim locationGroupIndexCurrent As Integer = Me.cboLocationGroup.SelectedIndex
            If locationGroupIndexCurrent = -1 Then
                Exit Sub
            Else
                Dim frmSelectPartiallyFromAGroup_Location As New frmSelectPartiallyFromLocationGroup
                Me.SelectedLocationGroupNameCurrent = Me.cboLocationGroup.SelectedItem.ToString

                Me.SelectedLocationGroupPathCurrent = Me.cboLocationGroup.SelectedItem.GroupListPath.ToString

                frmSelectPartiallyFromAGroup_Location.SelectedSingleGroup = Me.cboLocationGroup.SelectedItem
                frmSelectPartiallyFromAGroup_Location.aLocationList_CurrentSelected = Me.aLocationList_CurrentSelected
                frmSelectPartiallyFromAGroup_Location.ShowDialog()
                ' An instant subset sets UsingPartialLocationGroup and QueryChanged so the next
                ' run uses the partial group.
                If frmSelectPartiallyFromAGroup_Location.UsingInstantChanges Then
                    Me.optLocationGroup.Text = " Location Group (*)"
                    UsingPartialLocationGroup = True
                    Me.QueryChanged = True
                Else
                    Me.optLocationGroup.Text = " Location Group"
                    UsingPartialLocationGroup = False
                    ' Only a saved change reloads the location list, signals the data window and
                    ' clears both queries.
                    If frmSelectPartiallyFromAGroup_Location.SaveUpdated Then
                        'need to relaod public lists
                        Me.LoadLocationListWithPreferredGroup(Me.SelectedLocationGroupPathCurrent)
                        'send signal to dataviewrequest form
                        Call SendSignalToDataWindowAsLocationGroupChanged()
                        'clear current query results
                        Call ClearBothCurrentAndPreviousQuery()
                        Me.QueryChanged = False
                    End If

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    Private Sub cmnuViewGroup_Location_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewGroup_Location.Click
        ViewLocationGroup()

    End Sub

    ''' <summary>
    ''' Location counterpart of ViewParameterGroup: converts the selected location group's XML to
    ''' HTML and opens the page, plus the frame page when there is one.
    ''' </summary>
    Private Sub ViewLocationGroup()
        Try

            Dim locationGroupIndexCurrent As Integer = Me.cboLocationGroup.SelectedIndex
            If locationGroupIndexCurrent = -1 Then
                Exit Sub
            Else
                Dim strHTMLPath As String = ""

                Dim blnIsInFrame As Boolean = False
                Dim strHTMLFramePath As String = ""

                Me.SelectedLocationGroupNameCurrent = Me.cboLocationGroup.SelectedItem.ToString()
                Me.SelectedLocationGroupPathCurrent = Me.cboLocationGroup.SelectedItem.GroupListPath.ToString()

                Dim objLocationGroupClass As New clsGeneralGroup
                objLocationGroupClass.CopyAllGroupPropertiesFrom(cboLocationGroup.SelectedItem)
                ' As with parameters, the converter gets a copy of the group's properties and the
                ' current location selection, and a False result skips viewing.
                If ConvertLocationGroupXMLtoHTML(Me.SelectedLocationGroupPathCurrent, "", strHTMLPath, blnIsInFrame, strHTMLFramePath, Me.aLocationList_CurrentSelected, objLocationGroupClass) Then
                    'view group
                    strHTMLPath = "File://" & strHTMLPath
                    Process.Start(strHTMLPath)
                    If blnIsInFrame Then
                        strHTMLFramePath = "File://" & strHTMLFramePath
                        Dim processFrame As New System.Diagnostics.Process
                        Process.Start(strHTMLFramePath)
                    End If

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Menu handler that starts creating a new location group.
    ''' </summary>
    Private Sub cmnuCreateNewGroupOfLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCreateNewGroupOfLocation.Click
        Call CreateNewLocationGroup()

    End Sub

#End Region

#End Region

#End Region


End Class
End Namespace
