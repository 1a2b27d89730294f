' Context-menu handlers and status-bar helpers for the location group editor form. The handlers
' read the working list lstWorkingOn, the three radio options that choose which Locations are
' shown, and the groups selected in the two combo boxes. From these they copy the list to the
' clipboard, save it as a new group, export it to Access, add items to the other group, add an
' alias, or rename items. They share the arrays aLocationSource and aLocationGroupMeta and the
' WorkingOn* flags. After writing a group file they reload it with
' ReadLocationGroupAndPopulateArrayList and then call WhenWorkingOnGroupChanged so the display
' follows the file. Option Strict Off is what allows the late-bound calls on SelectedItem and list
' items, such as GroupListName, QAFlag and QAString.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.ControlChars
Imports EltaTix
Namespace EPIPHINY
Partial Public Class frmGroupEditorLocation
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Puts the text of every item in the working list on the clipboard, one item per line. The
    ''' status message reflects whichever of the matched, all or unmatched options is checked.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_L.Click

        Try

            ' Required because Items(0) below would throw on an empty list.
            If lstWorkingOn.Items.Count = 0 Then Exit Sub

            Dim X As Integer
            Dim strContent As String
            Dim strMsg As String

            ' If none of the three options is checked, strMsg stays empty and InsertMessage
            ' receives an empty message.
            strMsg = ""
            If optShowML_DB.Checked Then strMsg = "Copy matched Locations to system clipboard"
            If optShowAllL_DB.Checked Then strMsg = "Copy all Locations to system clipboard"
            If optShowUML_DB.Checked Then strMsg = "Copy unmatched Locations to system clipboard"

            ' The first item seeds the string so the loop can prefix every later item with CR LF.
            ' For example, items A, B, C give "A" CR LF "B" CR LF "C" with no trailing line break.
            strContent = lstWorkingOn.Items(0).ToString

            For X = 1 To Me.lstWorkingOn.Items.Count - 1
                strContent = strContent & VB.Chr(13) & VB.Chr(10) & lstWorkingOn.Items(X).ToString
            Next X

            System.Windows.Forms.Clipboard.SetDataObject(strContent)

            InsertMessage(strMsg, False)

        Catch ex As Exception
            ' In a VB Catch block the Err object is filled from the caught exception, so
            ' Err.Description and Err.Number describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Saves the working list as a new Location Group file and registers its metadata. The metadata
    ''' is cloned from the working group, then its name, path, description and audit fields are
    ''' overridden. The group is saved first and then the metadata list. After that the form
    ''' switches to the new file as its working group.
    ''' </summary>
    Private Sub cmnuSaveAsNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveAsNewGroup.Click

        Try
            Dim strSavePath, strSaveName As String
            Dim X As Integer
            Dim objGroupMeta As clsGeneralGroup
            Dim arraylistSave As System.Collections.ArrayList
            Dim strMsg As String
            Dim strDescriptionLocal As String

            strMsg = ""
            ' cboWorkingOnLocationGroup must have a selection. Otherwise this late-bound call
            ' fails on Nothing and the Catch reports that the group could not be saved.
            strDescriptionLocal = "Based on [" & Me.cboWorkingOnLocationGroup.SelectedItem.GroupListName & "], "
            Dim strCompare As String = ""
            ' Example: working group "North", other group "South" and the matched option checked
            ' give "Based on [North], compared with [South], save matched Location as a new
            ' Location Group".
            If Me.cboOtherSourceGroup.SelectedIndex <> -1 Then strCompare = "compared with [" & Me.cboOtherSourceGroup.SelectedItem.GroupListName & "], "
            If Me.optShowML_DB.Checked Then
                strMsg = "Save matched Location as a new Location Group"
                strDescriptionLocal = strDescriptionLocal & strCompare & "save matched Location as a new Location Group"
            End If
            If Me.optShowAllL_DB.Checked Then
                strMsg = "Save all Location as a new Location Group"
                strDescriptionLocal = strDescriptionLocal & strCompare & "save all Location as a new Location Group"
            End If
            If Me.optShowUML_DB.Checked Then
                strMsg = "Save unmatched Location as a new Location Group"
                strDescriptionLocal = strDescriptionLocal & strCompare & "save unmatched Location as a new Location Group"
            End If

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancelling leaves every file and flag untouched.
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            'Get the full file path - the user input in SaveFileDialog
            '   The file may not be there and will be created when saved
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            strSavePath = SaveFileDialog1.FileName
            ' The name is the file name without its extension: a path ending in Sites.xml gives
            ' "Sites". The same value becomes GroupListName below.
            strSaveName = IO.Path.GetFileNameWithoutExtension(strSavePath)
            arraylistSave = New ArrayList
            arraylistSave.Clear()
            ' The list box items themselves are added, not their strings, so the saved list holds
            ' the same objects that are displayed.
            For X = 0 To lstWorkingOn.Items.Count - 1
                arraylistSave.Add(Me.lstWorkingOn.Items.Item(X))
            Next X

            objGroupMeta = New clsGeneralGroup
            ' Copying first means that every property not overwritten on the following lines keeps
            ' the working group's value.
            objGroupMeta.CopyAllGroupPropertiesFrom(Me.cboWorkingOnLocationGroup.SelectedItem)

            objGroupMeta.GroupListName = IO.Path.GetFileNameWithoutExtension(strSavePath)
            objGroupMeta.GroupListPath = strSavePath
            objGroupMeta.GroupDescription = strDescriptionLocal
            objGroupMeta.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objGroupMeta.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            objGroupMeta.CreatedOn = VB.Now
            objGroupMeta.LastModifiedOn = VB.Now


            ' If the group file fails to save, the handler exits before aLocationGroupMeta is
            ' touched.
            If SaveLocationGroupSingle(arraylistSave, True, strSavePath, objGroupMeta, False) Then
                InsertMessage("Location Group saved as :" & strSavePath, False)
            Else
                Exit Sub
            End If

            'Save a new GroupMeta in the memory and in the physical drive
            aLocationGroupMeta.Add(objGroupMeta)
            ' The new entry has already been added to aLocationGroupMeta in memory. If this save
            ' of the metadata returns False, the handler exits with the form still pointing at the
            ' previous working group.
            If SaveGeneralGroupMeta("LocationListMeta", aLocationGroupMeta, MyProject.MetaLocationTemplate) = False Then Exit Sub
            ' Called only after both the group file and the metadata list have been written.
            SendSignal_WhenLocationChanges()

            ' The just-written file now becomes the working group. The change and editing flags
            ' are cleared because the list matches what was saved.
            WorkingOnGroupPath = strSavePath
            WorkingOnGroupName = strSaveName
            WorkingOnGroupHasBeenChanged = False
            WorkingOnItemChangedByUserInput = False
            WorkingOnItemDuringEditing = False

            ' A False result is reported as an error message, but the new group and its metadata
            ' are already on disk by this point.
            If PopulateUIBasedOnMetaInfo() Then
                InsertMessage("Currently working on Location Group :" & strSavePath, False)
            Else
                InsertMessage("Failed to load up new saved as Location group :" & strSavePath, True)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not save the Location Group " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Exports the working group to a table in an Access database chosen by the user. An empty
    ''' group is refused, and AskIfSave can stop the export before the dialog opens.
    ''' </summary>
    Private Sub cmnuExportToAccess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToAccess.Click

        If lstWorkingOn.Items.Count = 0 Then
            MessageBox.Show("Your current group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'If the group is modified(changed and unsaved) - then ask the user if s/he wants to save it
        If AskIfSave() = False Then Exit Sub    'whether ask or not save, it has to return True Or False

        With SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the current group as a table in Access"
            .Filter = "Access database (*.mdb)|*.mdb|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        Dim strSavePath As String

        Try
            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            strSavePath = SaveFileDialog1.FileName
            ResetCurrentDirectory_AfterFileReturned(strSavePath, False)

            ' The array aLocationWorkingOn is passed rather than the list box items. A False
            ' result shows nothing here.
            If ExportLocationToAccessTable(aLocationWorkingOn, strSavePath) Then
                MessageBox.Show("Current group is saved successfully." & vbCrLf & vbCrLf & strSavePath, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                InsertMessage("Current group is saved successfully: " & strSavePath, False)
            End If

        Catch ex As Exception
            MessageBox.Show("Could not export the library as Access table" & ControlChars.CrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Appends the selected working items to the group chosen in cboOtherSourceGroup and saves that
    ''' group permanently. A first pass splits the selection by QAFlag: flagged items are reported
    ''' as already present, and the others are counted and named for the confirmation. A second pass
    ''' appends only the unflagged items.
    ''' </summary>
    Private Sub cmnuAddToLib_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddToLib.Click

        Try
            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub

            ' Both a working selection and another group are needed, because strPath and the save
            ' below come from cboOtherSourceGroup.
            If Me.cboOtherSourceGroup.SelectedIndex = -1 Then Exit Sub '20051215


            Dim X As Integer
            Dim CountNew As Integer
            Dim strMesg As String
            Dim objGroupMeta As clsGeneralGroup
            Dim resultDialog As DialogResult
            Dim strUnion As String
            Dim strGroupName As String
            Dim strPath As String


            strUnion = ""
            strGroupName = ""
            strMesg = ""
            strPath = Me.cboOtherSourceGroup.SelectedItem.GroupListPath


            CountNew = 0
            For X = 0 To lstWorkingOn.SelectedItems.Count - 1

                ' A true QAFlag is taken to mean the item already exists in the other group. Such
                ' items are listed in strUnion and never added.
                If CBool(Me.lstWorkingOn.SelectedItems(X).QAFlag) = True Then
                    If VB.Len(strUnion) = 0 Then
                        strUnion = Me.lstWorkingOn.SelectedItems(X).ToString
                    Else
                        strUnion = strUnion & ControlChars.CrLf _
                        & Me.lstWorkingOn.SelectedItems(X).ToString
                    End If
                Else
                    'at least one item will be added
                    CountNew = CountNew + 1
                    If VB.Len(strGroupName) = 0 Then
                        strGroupName = lstWorkingOn.SelectedItems(X).ToString
                        strMesg = " - Add Location to other group: " & strGroupName
                    Else
                        strGroupName = strGroupName & ControlChars.CrLf _
                        & lstWorkingOn.SelectedItems(X).ToString
                        strMesg = strMesg & ControlChars.CrLf & " - Add Location to other group: " _
                        & strGroupName
                    End If
                End If
            Next X

            ' This message only informs the user; the handler continues if some items are new.
            If VB.Len(strUnion) > 0 Then
                MessageBox.Show("Location " & ControlChars.CrLf & strUnion _
                                            & ControlChars.CrLf _
                                            & "is already in the other group.", _
                                            "Add to Group", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
            End If
            'If CountNew = 0 then check before go to save: because it could be possible that the squelected items were
            'already selected by the before save run - and if it is action duplicate will be wasted - do not ask the save
            If CountNew = 0 Then
                Exit Sub
            End If

            resultDialog = MessageBox.Show("Do you want to add " & ControlChars.CrLf & strGroupName _
                            & ControlChars.CrLf & "to group " & ControlChars.CrLf & strPath _
                            & "?" & ControlChars.CrLf & ControlChars.CrLf _
                            & "This change will be permanent. ", _
                            "Add To Group", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)

            If resultDialog = DialogResult.No Then Exit Sub


            'Add selected items into the group and then save to its original drive
            'Remember the QA match item will not be inserted 
            For X = 0 To lstWorkingOn.SelectedItems.Count - 1
                If CBool(Me.lstWorkingOn.SelectedItems(X).QAFlag) = True Then Continue For
                ' The item objects themselves are appended to aLocationSource; the metadata
                ' updates and the save follow.
                aLocationSource.Add(lstWorkingOn.SelectedItems(X))
            Next X

            ' Every add appends " (updated) " again, so "Sites" becomes "Sites (updated) " and
            ' then "Sites (updated)  (updated) " after a second add.
            Me.cboOtherSourceGroup.SelectedItem.GroupDescription = Me.cboOtherSourceGroup.SelectedItem.GroupDescription & " (updated) "
            Me.cboOtherSourceGroup.SelectedItem.LastModifiedOn = VB.Now
            Me.cboOtherSourceGroup.SelectedItem.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

            ' The updated aLocationSource is written to the other group's path, using the combo
            ' box item as its metadata.
            If SaveLocationGroupSingle(aLocationSource, True, strPath, cboOtherSourceGroup.SelectedItem, False) Then '20051228
                InsertMessage(CountNew & " Locations are added to the group :" & strPath, False)

                ' The reload replaces aLocationSource with what the file holds. Only when the save
                ' and the reload both succeed is the display refreshed and RequestRefreshWhenClose
                ' set.
                If ReadLocationGroupAndPopulateArrayList(SourceGroupPath, aLocationSource) Then
                    'Current source group has been refreshed - update the array that's being used in the display
                    WhenWorkingOnGroupChanged()
                    RequestRefreshWhenClose = True
                End If

            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Records the single selected working item's text as an alias of the selected library
    ''' Location, then saves and reloads the source group. The user must select exactly one working
    ''' item and one library item and then confirm.
    ''' </summary>
    Private Sub cmnuAddAlias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddAlias.Click

        Try
            Dim resultDialog As DialogResult
            Dim StrWorkOn As String
            Dim strSource As String
            Dim X As Integer


            If lstWorkingOn.SelectedIndex = -1 Then
                MessageBox.Show("Please select a valid Location.", "Add Alias", MessageBoxButtons.OK, MessageBoxIcon.Information) '20060523
                Exit Sub
            End If

            If lstSource.SelectedIndex = -1 Then
                MessageBox.Show("Please select a valid Location from the library.", _
                                "Add Alias", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The check for more than one selection is needed because SelectedIndex returns only
            ' the first selected index when several items are selected.
            If Me.lstWorkingOn.SelectedItems.Count > 1 Then
                MessageBox.Show("To avoid confusion, please select only ONE Location at a time.", _
                                "Add Alias", _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Information)
                Exit Sub
            End If

            StrWorkOn = lstWorkingOn.Items(lstWorkingOn.SelectedIndex).ToString
            strSource = lstSource.Items(lstSource.SelectedIndex).ToString

            resultDialog = MessageBox.Show("Do you want to add " & ControlChars.CrLf & "[" & StrWorkOn _
                            & "]" & ControlChars.CrLf & "as alternative name to " _
                            & ControlChars.CrLf & "[" & strSource & "]" & " ?" _
                            & ControlChars.CrLf & ControlChars.CrLf _
                            & "This change on your library will be permanent. ", _
                            "Add Alias", _
                            MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question)

            If resultDialog = DialogResult.No Then Exit Sub


            ' Matching is by item text, ignoring case, so "Depot A" matches "depot a". Exit For
            ' limits the alias to the first match. If nothing matches, no alias is added but the
            ' save below still runs.
            For X = 0 To aLocationSource.Count - 1
                If aLocationSource.Item(X).ToString.ToLower = strSource.ToLower Then
                    aLocationSource.Item(X).AddAliasLocationName(StrWorkOn)
                    Exit For
                End If
            Next X

            ' As in the add handler, each alias appends another " (updated) " to the description.
            Me.cboOtherSourceGroup.SelectedItem.GroupDescription = Me.cboOtherSourceGroup.SelectedItem.GroupDescription & " (updated) "
            Me.cboOtherSourceGroup.SelectedItem.LastModifiedOn = VB.Now
            Me.cboOtherSourceGroup.SelectedItem.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

            ' The source group is written to SourceGroupPath with the metadata of the item
            ' selected in cboOtherSourceGroup.
            If SaveLocationGroupSingle(aLocationSource, True, SourceGroupPath, cboOtherSourceGroup.SelectedItem, False) Then '20051228
                InsertMessage("Location Library was updated :" & SourceGroupPath, False)

                If ReadLocationGroupAndPopulateArrayList(SourceGroupPath, aLocationSource) Then
                    WhenWorkingOnGroupChanged()
                    RequestRefreshWhenClose = True

                End If

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Renames selected working items to a possibly equal Location from aLocationSource, in three
    ''' passes. The first pass counts unflagged items and reports flagged ones. The second pass
    ''' stores each unflagged item's first match in QAString and builds a preview. The third pass
    ''' runs after confirmation and applies the renames. Only the working group in memory changes.
    ''' </summary>
    Private Sub cmnuAIRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAIRename.Click

        Try
            If lstWorkingOn.SelectedIndex = -1 OrElse Me.cboOtherSourceGroup.SelectedIndex = -1 Then Exit Sub '20051228


            Dim X, Y As Integer
            Dim CountNew As Integer
            Dim strMesg As String
            Dim objGroupMeta As clsGeneralGroup
            Dim resultDialog As DialogResult
            Dim strUnion As String
            Dim strGroupName As String

            Dim InjectString As String

            'Find how many qualified (through the QA result flag) already in the source
            CountNew = 0
            ' The For loop below overwrites X, so this assignment has no effect on the count.
            X = 0   '20070615 Move the CountNew count out of the loop when debug
            strUnion = ""
            strGroupName = ""
            InjectString = ""
            For X = 0 To lstWorkingOn.SelectedItems.Count - 1
                If CBool(Me.lstWorkingOn.SelectedItems(X).QAFlag) = True Then
                    If VB.Len(strUnion) = 0 Then
                        strUnion = Me.lstWorkingOn.SelectedItems(X).ToString
                    Else
                        strUnion = strUnion & ControlChars.CrLf _
                        & Me.lstWorkingOn.SelectedItems(X).ToString
                    End If
                Else
                    CountNew = CountNew + 1 '20070615 Modify to catch existing - by FLAG
                End If
            Next X

            If VB.Len(strUnion) > 0 Then
                MessageBox.Show("Location " & ControlChars.CrLf & strUnion _
                                            & ControlChars.CrLf _
                                            & "is already in the Location library, no need to rename.", _
                                            "Rename Location", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
            End If
            'If CountNew = 0 then check before go to save: because it could be possible that the squelected items were
            'already selected by the before save run - and if it is action duplicate will be wasted - do not ask the save
            If CountNew = 0 Then
                Exit Sub
            End If

            ' From here CountNew is reused to count items that found a match, not items that are
            ' new.
            CountNew = 0
            For X = 0 To lstWorkingOn.SelectedItems.Count - 1
                'Inject QA verify
                lstWorkingOn.SelectedItems(X).QAString = ""
                If lstWorkingOn.SelectedItems(X).QAFlag = False Then
                    For Y = 0 To aLocationSource.Count - 1
                        ' The scan stops at the first library entry LocationPossibleEqualsTo
                        ' accepts, so the order of aLocationSource decides which name wins.
                        If lstWorkingOn.SelectedItems(X).LocationPossibleEqualsTo(aLocationSource(Y)) Then
                            ' Example: working item "Main St" judged equal to library entry "Main
                            ' Street" sets QAString to "Main Street" and adds "[Main St] To [Main
                            ' Street]" to the preview.
                            lstWorkingOn.SelectedItems(X).QAString = aLocationSource(Y).ToString
                            If VB.Len(InjectString) = 0 Then
                                InjectString = "[" & lstWorkingOn.SelectedItems(X).ToString & "]" _
                                                        & " To " _
                                                        & "[" & aLocationSource(Y).ToString & "]"

                            Else
                                InjectString = InjectString & ControlChars.CrLf _
                                            & "[" & lstWorkingOn.SelectedItems(X).ToString & "]" _
                                            & " To " _
                                            & "[" & aLocationSource(Y).ToString & "]"
                            End If
                            CountNew = CountNew + 1
                            Exit For
                        End If
                    Next Y
                End If
            Next X

            If CountNew = 0 Then
                MessageBox.Show("Could not find any possible matching item from the library.", _
                                            "Rename", _
                                            MessageBoxButtons.OK, _
                                            MessageBoxIcon.Information)
                Exit Sub
            End If

            resultDialog = MessageBox.Show("Do you want to rename " & ControlChars.CrLf & InjectString _
                        & "?", _
                        "Rename", _
                        MessageBoxButtons.YesNo, _
                        MessageBoxIcon.Question)

            ' A No leaves the proposals in QAString; the next run clears them at the start of the
            ' second pass.
            If resultDialog = DialogResult.No Then Exit Sub

            ' The Finally restores the default cursor, including after any earlier Exit Sub inside
            ' the Try.
            Me.Cursor = Cursors.WaitCursor
            For X = 0 To lstWorkingOn.SelectedItems.Count - 1
                ' Only unflagged items that received a proposal are renamed, and the proposal is
                ' cleared once it has been applied.
                If (lstWorkingOn.SelectedItems(X).QAFlag = False AndAlso VB.Len(lstWorkingOn.SelectedItems(X).QAString) > 0) Then
                    lstWorkingOn.SelectedItems(X).LocationName = lstWorkingOn.SelectedItems(X).QAString
                    lstWorkingOn.SelectedItems(X).QAString = ""
                End If
            Next X
            WhenWorkingOnGroupChanged()
            ' The group is marked as changed rather than saved, so the renames stay in memory
            ' until the group is saved.
            WorkingOnGroupHasBeenChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        CopyAllMesgs()
    End Sub

    ''' <summary>
    ''' Joins every non-empty entry of strAllMsgs, each preceded by CR LF, and puts the result on
    ''' the clipboard. Entries such as {"", "a", "b"} give CR LF "a" CR LF "b", which starts with a
    ''' line break.
    ''' </summary>
    Private Sub CopyAllMesgs()
        Try
            Dim X As Integer
            Dim strMsg As String
            strMsg = ""

            ' UBound fails if strAllMsgs is Nothing, and the Catch shows this as a warning.
            For X = 0 To UBound(strAllMsgs)
                If VB.Len(strAllMsgs(X)) > 0 Then
                    strMsg = strMsg & ControlChars.CrLf & strAllMsgs(X)
                End If

            Next X

            System.Windows.Forms.Clipboard.SetDataObject(strMsg)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try
    End Sub

    ''' <summary>
    ''' Does nothing unless blnStartSyn is True. Otherwise it makes the message panel owner-drawn so
    ''' StatusBar1_DrawItem places ProgressBar1 over it; the Refresh triggers that draw.
    ''' </summary>
    Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, ByVal intGivenMargin As Integer, ByVal intGivenStep As Integer)
        If blnStartSyn = False Then Exit Sub

        stpMessage.Style = StatusBarPanelStyle.OwnerDraw
        ProgressBar1.Visible = True
        StatusBar1.Refresh()

        ' The margin raises the maximum: max 100, margin 5 and step 1 give Maximum 105. Value is
        ' 1, then 2 after PerformStep.
        ProgressBar1.Maximum = intGivenMax + intGivenMargin
        ProgressBar1.Step = intGivenStep

        ProgressBar1.Value = 1
        ProgressBar1.PerformStep()
    End Sub
    ''' <summary>
    ''' Undoes GetProgressBarReady by switching the panel back to text and hiding the bar. It also
    ''' resets the cursor, and it does not check blnStartSyn.
    ''' </summary>
    Private Sub TurnOffProgressbar()

        Me.Cursor = Cursors.Default
        stpMessage.Style = StatusBarPanelStyle.Text
        ProgressBar1.Visible = False
    End Sub
    ''' <summary>
    ''' DrawItem is raised only for owner-drawn panels. Copying stpMessage's bounds onto
    ''' ProgressBar1 makes the bar cover that panel exactly.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem

        If (sbdevent.Panel Is stpMessage) Then
            Dim rect As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = rect

        End If
    End Sub

    ''' <summary>
    ''' Routes status-bar clicks. stpBack and stpNext step through the messages, stpEnd and stpFront
    ''' open ctxStatusBar at the click point, and stpMessage copies all messages. Any exception is
    ''' swallowed silently.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                CopyAllMesgs()
            ElseIf e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            End If
        Catch ex As Exception

        End Try
    End Sub


End Class
End Namespace
