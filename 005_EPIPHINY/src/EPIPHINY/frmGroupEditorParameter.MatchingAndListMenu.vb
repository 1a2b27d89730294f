' Supports a parameter group editor form in which the working group's parameters (lstWorkingOn)
' are compared against another group or library (lstSource). One routine searches lstSource for a
' match to the selected working parameter, and context-menu handlers delete, copy, save as new,
' export or extend groups. Two combo boxes hold the same list of groups in the same order as
' aParameterGroupMeta. That is why one removed index is applied to both combo boxes. Files and the
' meta list are changed in a fixed order: a new group's file is written before its meta entry is
' appended, and a deleted group leaves the meta list before its file is removed.
Option Explicit On

Imports System.IO
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmGroupEditorParameter
    Inherits System.Windows.Forms.Form

#Region "Common variables"

#End Region

    ''' <summary>
    ''' Moves the lstSource selection to the first candidate for the selected working parameter and
    ''' logs the result through InsertMessage. Up to three passes run, each starting at the same row
    ''' intOri and stopping at the first hit: ParameterPossibleEqualsTo, then substring containment
    ''' of names in either direction, then a keyword the user types.
    ''' </summary>
    Private Sub AiSearch()
        'Find similar parameters in library or sensor database based on names.
        'Assuming parameters under sensor database refers to parameters in library
        If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
        ' Checked after SelectedIndex. An empty working list already gives -1, so this is a second
        ' guard; an empty lstSource leaves nothing to scan.
        If lstWorkingOn.Items.Count = 0 Then Exit Sub
        If lstSource.Items.Count = 0 Then Exit Sub

        Try
            Dim intRowNum As Integer
            Dim intCurRow As Integer
            Dim intSourceRow As Integer
            Dim intOri As Integer
            Dim strOri As String
            Dim strName As String
            Dim strTemp As String
            Dim strNew As String
            Dim strMessage As DialogResult
            intCurRow = Me.lstWorkingOn.SelectedIndex

            '----QAFlag control
            If CBool(Me.lstWorkingOn.Items(intCurRow).QAFlag) = True Then
                ' The working item's QAFlag decides which library option is checked before any
                ' scanning starts.
                optShowMP_Lib.Checked = True
            Else
                optShowAllP_Lib.Checked = True
            End If
            '-------------------

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Find possible matching item in the database (source)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            intOri = 0
            strOri = Me.lstWorkingOn.Items(Me.lstWorkingOn.SelectedIndex).ToString
            ' In a multi-select ListBox, SelectedIndex is the lowest selected row. Clearing the
            ' selection and reselecting that row collapses a multi-selection to it.
            intRowNum = Me.lstSource.SelectedIndex

            If Me.lstSource.SelectedItems.Count > 1 Then    'multi-selection occured
                Me.lstSource.SelectedItems.Clear()
                Me.lstSource.SelectedIndex = intRowNum
            End If

            ' The question is asked only when the selection is before the last row. For
            ' example, with 10 items a selection at 0 or 3 asks, while 9 or none starts from the top
            ' without asking.
            If Me.lstSource.SelectedIndex >= 0 And _
                Me.lstSource.SelectedIndex < (Me.lstSource.Items.Count - 1) Then

                strMessage = MessageBox.Show("Start from top?", "Searching", _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question)
                If strMessage = Windows.Forms.DialogResult.No Then
                    ' Answering No resumes one row past the current selection, so repeated
                    ' searches step through successive candidates. For example, a selection at row
                    ' 3 makes every pass start at row 4.
                    intOri = CInt(Me.lstSource.SelectedIndex) + 1
                Else
                    intOri = 0
                End If
            End If

            ' Calls on list items are late bound, because Items holds Object.
            ' ParameterPossibleEqualsTo is called on the working item with each source item and
            ' True.
            For intSourceRow = intOri To Me.lstSource.Items.Count - 1
                With Me.lstWorkingOn.Items(intCurRow)
                    If .ParameterPossibleEqualsTo(Me.lstSource.Items(intSourceRow), True) Then
                        ' Clearing first makes the found row the only selected row, rather than
                        ' adding it to an existing selection.
                        Me.lstSource.SelectedItems.Clear()
                        Me.lstSource.SelectedIndex = intSourceRow
                        Me.InsertMessage("Found possible matching item [" & _
                                 strOri & "] : [" & _
                                 CStr(Me.lstSource.Items(intSourceRow).ParameterName.ToString) & "]", False)
                        Exit Sub
                    End If
                End With
            Next

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Scan for partially matching item in the database (source)
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            strName = Me.lstWorkingOn.Items(intCurRow).ParameterName.ToString.ToUpper

            ' Both names are upper-cased, so containment is case-insensitive in either direction.
            ' For example, working TEMP and source TEMPERATURE match, and so do PH FIELD and PH.
            ' An empty name on either side counts as contained, because InStr returns 1 for an
            ' empty search string.
            For intSourceRow = intOri To Me.lstSource.Items.Count - 1
                strNew = Me.lstSource.Items(intSourceRow).ParameterName.ToString.ToUpper

                If InStr(strName, strNew, CompareMethod.Text) > 0 Or _
                        InStr(strNew, strName, CompareMethod.Text) > 0 Then
                    Me.lstSource.SelectedItems.Clear()
                    Me.lstSource.SelectedIndex = intSourceRow
                    Me.InsertMessage("Found partially possible matching item [" & _
                                strOri & "] : [" & _
                                strNew & "]", False)
                    Exit Sub
                End If
            Next

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ''' Scan for partially matching item in the database (source)
            ''' Try search using key words input by user
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            strName = Me.lstWorkingOn.Items(intCurRow).ParameterName.ToString
            ' The keyword pass is offered only for compound names containing a space, underscore
            ' or comma. Other names skip straight to the not-found message.
            If InStr(strName, " ") > 0 OrElse InStr(strName, "_") > 0 OrElse _
                InStr(strName, ",") > 0 Then
                strTemp = InputBox("Please define the key word you want to search.", _
                                    "Advanced search", _
                                    strName)
                ' InputBox returns an empty string when the user cancels, which ends the search
                ' silently.
                If Len(strTemp) = 0 Then Exit Sub
                ' A keyword equal to the whole name, ignoring case, would only repeat the second
                ' pass, so it is refused.
                If strTemp.ToLower = strName.ToLower Then
                    MessageBox.Show("Please use a different key word", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    Exit Sub
                End If

                strTemp = strTemp.ToUpper
                ' Leading and trailing spaces are stripped by hand. For example, "  PH  " becomes
                ' "PH".
                While Mid(strTemp, 1, 1) = " "
                    strTemp = Mid(strTemp, 2)
                End While
                ' An all-space entry is empty at this point. Without this exit, the next loop
                ' would call Mid with start 0 and raise an error.
                If Len(strTemp) = 0 Then Exit Sub
                ' Mid with only a start position returns the last character here, so trailing
                ' spaces are dropped one at a time.
                While Mid(strTemp, Len(strTemp)) = " "
                    strTemp = Mid(strTemp, 1, Len(strTemp) - 1)
                End While

                For intSourceRow = intOri To Me.lstSource.Items.Count - 1
                    strNew = Me.lstSource.Items(intSourceRow).ParameterName.ToString.ToUpper

                    ' Unlike the second pass, the keyword only needs to occur inside the source
                    ' name, not the other way round.
                    If InStr(strNew, strTemp, CompareMethod.Text) > 0 Then
                        Me.lstSource.SelectedItems.Clear()
                        Me.lstSource.SelectedIndex = intSourceRow
                        Me.InsertMessage("Found partially possible matching item [" & _
                                    strOri & "] : [" & _
                                    strNew & "]", False)
                        Exit Sub
                    End If
                Next
            End If

            ' Reached when every pass misses, or when the keyword pass was not offered.
            Me.InsertMessage("Could not find possible matching item of " & strOri, False)

        Catch ex As Exception
            ' Err is filled from the caught exception, so its description and number describe the
            ' failure.
            MessageBox.Show("Could not find possible matching library item." & vbCrLf & _
                                Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Confirms, then removes the working group from the meta list, optionally deletes its file,
    ''' and drops it from both combo boxes. ConfirmedDelete is preset True, so when
    ''' blnAskBeforeDelete_Group is False the dialog is skipped and the stored blnDeleteAsFile
    ''' choice is reused.
    ''' </summary>
    Private Sub cmnuDeleteEntireList_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuDeleteEntireList.Click
        Try
            Dim objfrmDelete As New frmConfirmDelete
            objfrmDelete.ConfirmedDelete = True
            objfrmDelete.WorkingOn = "Delete parameter group: " & Me.WorkingOnGroupPath
            objfrmDelete.Source = " from list: " & MyProject.MetaParameterTemplate
            objfrmDelete.DeleteAsFile = blnDeleteAsFile
            If blnAskBeforeDelete_Group = True Then
                objfrmDelete.ShowDialog()
            End If
            ' When the dialog was shown, its AskAgain and DeleteAsFile answers are kept for the
            ' next deletion. A cancel exits before anything is changed.
            If objfrmDelete.ConfirmedDelete = True Then
                blnAskBeforeDelete_Group = objfrmDelete.AskAgain
                blnDeleteAsFile = objfrmDelete.DeleteAsFile
            Else
                Exit Sub
            End If

            ' Both selections are captured before RemoveAt, because removing items from a ComboBox
            ' can move or clear its selection.
            Dim intRemovedIndex As Integer = -1
            Dim intWorkingOnParaGroup As Integer = Me.cboWorkingOnParameterGroup.SelectedIndex
            Dim intOtherSource As Integer = Me.cboOtherSourceGroup.SelectedIndex

            ' The index returned by RemoveGroupFromMetaList is used directly on both combo boxes.
            ' Their items must therefore stay in meta-list order.
            If RemoveGroupFromMetaList("ParameterListMeta", Me.WorkingOnGroupPath, Me.aParameterGroupMeta, MyProject.MetaParameterTemplate, intRemovedIndex) = True AndAlso intRemovedIndex <> -1 Then
                ' The file is removed only after the meta list has been updated.
                If blnDeleteAsFile = True Then
                    If File.Exists(Me.WorkingOnGroupPath) Then
                        File.Delete(Me.WorkingOnGroupPath)
                    End If
                End If
                ' The group being edited no longer exists, so its change flags are reset.
                Me.WorkingOnGroupHasBeenChanged = False
                Me.WorkingOnItemChangedByUserInput = False

                ' The same index is removed from both combos, so they keep the same length.
                Me.cboWorkingOnParameterGroup.Items.RemoveAt(intRemovedIndex)
                Me.cboOtherSourceGroup.Items.RemoveAt(intRemovedIndex)

                ' When the removed index is at or before the selection, the selection shifts down.
                ' For example, with A,B,C,D and C (2) selected, removing B (1) selects 1, which is
                ' still C. Removing the selected group itself lands on the one before it.
                If Me.cboWorkingOnParameterGroup.Items.Count = 0 Then
                    Me.lstWorkingOn.Items.Clear()
                    Me.cboWorkingOnParameterGroup.SelectedIndex = -1
                ElseIf intWorkingOnParaGroup >= intRemovedIndex Then
                    Me.cboWorkingOnParameterGroup.SelectedIndex = intWorkingOnParaGroup - 1
                Else
                    Me.cboWorkingOnParameterGroup.SelectedIndex = intWorkingOnParaGroup
                End If

                ' The other-source combo is adjusted with the same rule but from its own saved
                ' selection.
                If Me.cboOtherSourceGroup.Items.Count = 0 Then
                    Me.lstSource.Items.Clear()
                    Me.cboOtherSourceGroup.SelectedIndex = -1
                ElseIf intOtherSource >= intRemovedIndex Then
                    Me.cboOtherSourceGroup.SelectedIndex = intOtherSource - 1
                Else
                    Me.cboOtherSourceGroup.SelectedIndex = intOtherSource
                End If

                ' RequestRefreshWhenClose is set True once the group has been removed.
                Me.RequestRefreshWhenClose = True
            End If

        Catch ex As Exception
            MessageBox.Show("Could not save the Parameter Group " & vbCrLf & _
                            Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuCopyToClipboard_P_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_P.Click
        ' Delegates to CopyToClipboard_P so the copy can also be started from other places.
        CopyToClipboard_P()
    End Sub

    ''' <summary>
    ''' Builds tab-separated text with one line per row of lstWorkingOn. The first line is the
    ''' item's ToString and CasNum. Each later line has ParameterName, CasNum and True or False for
    ''' whether that row is selected.
    ''' </summary>
    Private Sub CopyToClipboard_P()
        'Use System clipboard for copy
        Try
            If Me.lstWorkingOn.Items.Count = 0 Then Exit Sub

            Dim intRowNum As Integer
            Dim strCopyString As String

            Dim strMsg As String = ""
            ' The log text follows whichever DB view option is checked. It stays empty if none is
            ' checked, and later checks win if several are.
            If Me.optShowMP_DB.Checked = True Then strMsg = "Copy matched Parameters to system clipboard"
            If Me.optShowAllP_DB.Checked = True Then strMsg = "Copy all Parameters to system clipboard"
            If Me.optShowUMP_DB.Checked = True Then strMsg = "Copy unmatched Parameters to system clipboard"

            strCopyString = Me.lstWorkingOn.Items(0).ToString & _
                vbTab & Me.lstWorkingOn.Items(0).CasNum.ToString

            For intRowNum = 1 To Me.lstWorkingOn.Items.Count - 1
                strCopyString = strCopyString & vbCrLf & _
                    Me.lstWorkingOn.Items(intRowNum).ParameterName.ToString & _
                    vbTab & Me.lstWorkingOn.Items(intRowNum).CasNum.ToString & _
                    vbTab & Me.lstWorkingOn.GetSelected(intRowNum).ToString
            Next

            ' Passing only the data to SetDataObject means the text is not kept on the clipboard
            ' after the application exits.
            Clipboard.SetDataObject(strCopyString)

            InsertMessage(strMsg, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes every row currently in lstWorkingOn to a new XML group file and registers it in the
    ''' parameter meta list. The form then switches to editing that file.
    ''' </summary>
    Private Sub cmnuSaveAsNewGroup_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuSaveAsNewGroup.Click
        'Save as new Parameter group
        Try
            Dim aParameterToBeStored As ArrayList
            Dim intRowNum As Integer
            Dim objNewGroup As clsGeneralGroup

            Dim strFullPath As String
            Dim strFileName As String

            Dim strMsg As String = ""
            ' The description records the groups used. For example: "Based on [A], compared with
            ' [B], save matched parameter as a new Parameter Group".
            Dim strNewDescription As String = "Based on [" & Me.cboWorkingOnParameterGroup.SelectedItem.GroupListName & "], "
            Dim strComparedWith As String = ""
            If Me.cboOtherSourceGroup.SelectedIndex <> -1 Then
                strComparedWith = "compared with [" & Me.cboOtherSourceGroup.SelectedItem.GroupListName & "], "
            End If
            ' The view options only choose the dialog title and description text. The rows saved
            ' are whatever lstWorkingOn holds.
            If Me.optShowMP_DB.Checked = True Then
                strMsg = "Save matched parameter as a new Parameter Group"
                strNewDescription = strNewDescription & strComparedWith & "save matched parameter as a new Parameter Group"
            End If
            If Me.optShowAllP_DB.Checked = True Then
                strMsg = "Save all parameter as a new Parameter Group"
                strNewDescription = strNewDescription & strComparedWith & "save all parameter as a new Parameter Group"
            End If
            If Me.optShowUMP_DB.Checked = True Then
                strMsg = "Save unmatched parameter as a new Parameter Group"
                strNewDescription = strNewDescription & strComparedWith & "save unmatched parameter as a new Parameter Group"
            End If

            With Me.SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' Clearing FileName stops the previous save name from being offered again.
                .FileName = ""
            End With
            If Me.SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(Me.SaveFileDialog1.FileName, False)

            strFullPath = Me.SaveFileDialog1.FileName
            ' The file name without its extension becomes the group name; for example, Metals.xml
            ' gives Metals.
            strFileName = System.IO.Path.GetFileNameWithoutExtension(strFullPath)

            'Me.lstWorkingon should have the updated list, which applied both join item and clicking on specific items
            aParameterToBeStored = New ArrayList
            aParameterToBeStored.Clear()
            ' Rows are copied in list order, selected or not.
            For intRowNum = 0 To Me.lstWorkingOn.Items.Count - 1
                aParameterToBeStored.Add(Me.lstWorkingOn.Items(intRowNum))
            Next

            objNewGroup = New clsGeneralGroup
            ' All properties are copied from the current working group first. Only the identity,
            ' description and audit fields below are then overwritten.
            objNewGroup.CopyAllGroupPropertiesFrom(CType(cboWorkingOnParameterGroup.SelectedItem, clsGeneralGroup))

            objNewGroup.GroupListName = strFileName
            objNewGroup.GroupListPath = strFullPath
            objNewGroup.GroupDescription = strNewDescription
            objNewGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objNewGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            objNewGroup.CreatedOn = Now
            objNewGroup.LastModifiedOn = Now
            'Save the group as file. If file alreay exists, overwrite it.
            If SaveParameterGroupSingle(aParameterToBeStored, True, strFullPath, objNewGroup, False) Then
                InsertMessage("Parameter Group saved as :" & strFullPath, False)
            Else
                InsertMessage("Failed to save Parameter Group :" & strFullPath, True)
                ' On failure the meta list is left untouched, so no entry points to an unwritten
                ' file.
                Exit Sub
            End If

            ' The meta entry is appended only after SaveParameterGroupSingle succeeded.
            Me.aParameterGroupMeta.Add(objNewGroup)
            ' Only after the meta list is saved does the form move on to the new group.
            If SaveGeneralGroupMeta("ParameterListMeta", Me.aParameterGroupMeta, MyProject.MetaParameterTemplate) = True Then
                SendSignal_WhenParameterChanges()

                ' The working-group fields point at the new file and the change flags are cleared
                ' before PopulateUIBasedOnMetaInfo rebuilds the form.
                Me.WorkingOnGroupPath = strFullPath
                Me.WorkingOnGroupName = strFileName
                Me.WorkingOnGroupHasBeenChanged = False
                Me.WorkingOnItemChangedByUserInput = False
                Me.WorkingOnItemDuringEditing = False

                If PopulateUIBasedOnMetaInfo() = True Then
                    InsertMessage("Currently working on Parameter Group :" & strFullPath, False)
                Else
                    InsertMessage("Failed to load up new saved as parameter group :" & strFullPath, True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Could not save the Parameter Group " & vbCrLf & _
                            Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the working group to a table in an Access file chosen by the user. Before the dialog
    ''' opens, the group must be non-empty and AskIfSave must not return False.
    ''' </summary>
    Private Sub cmnuExportToAccess_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuExportToAccess.Click
        'Call export procedure
        If Me.lstWorkingOn.Items.Count = 0 Then
            MessageBox.Show("Your current group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Me.AskIfSave() = False Then Exit Sub

        With Me.SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the current group as a table in Access"
            .Filter = "Access database (*.mdb)|*.mdb|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""  ' default file name
        End With
        Try
            If Me.SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim strPath As String = Me.SaveFileDialog1.FileName
            ResetCurrentDirectory_AfterFileReturned(strPath, False)

            ' aParameterWorkingOn is exported, not the list box rows. If the export returns False,
            ' no message is shown here.
            If ExportParameterToAccessTable(Me.aParameterWorkingOn, strPath) = True Then
                MessageBox.Show("Current group is saved successfully." & vbCrLf & vbCrLf & strPath, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Me.InsertMessage("Current group is saved successfully: " & strPath, False)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not export the library as Access table" & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the selected working parameters whose QAFlag is not True to the other source group,
    ''' then saves that group's file and reloads it.
    ''' </summary>
    Private Sub cmnuAddToLib_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmnuAddToLib.Click
        'In the parameter header: add parameter from another standard group to the opearting group
        Try
            If Me.lstWorkingOn.SelectedIndex = -1 Then Exit Sub
            If Me.cboOtherSourceGroup.SelectedIndex = -1 Then Exit Sub

            Dim intRowNum As Integer        'current selection
            Dim intCaseProced As Integer    'number of cases been processed
            Dim strMsg_Exist As String = ""
            Dim strMsg_ToBeAdded As String = ""
            Dim strMsgTt As String = ""
            Dim strOtherGroupPath As String = Me.cboOtherSourceGroup.SelectedItem.GroupListPath

            intCaseProced = 0
            For intRowNum = 0 To Me.lstWorkingOn.SelectedItems.Count - 1
                ' A True QAFlag is reported as already present in the other group, and that item
                ' is left out of the count and the confirmation list.
                If CBool(Me.lstWorkingOn.SelectedItems(intRowNum).QAFlag) = True Then
                    If Len(strMsg_Exist) = 0 Then
                        strMsg_Exist = lstWorkingOn.SelectedItems(intRowNum).ToString
                    Else
                        strMsg_Exist = strMsg_Exist & vbCrLf & lstWorkingOn.SelectedItems(intRowNum).ToString
                    End If
                Else
                    intCaseProced = intCaseProced + 1
                    If Len(strMsg_ToBeAdded) = 0 Then
                        strMsg_ToBeAdded = lstWorkingOn.SelectedItems(intRowNum).ToString
                        strMsgTt = " - Add parameter to other group: " & strMsg_ToBeAdded
                    Else
                        strMsg_ToBeAdded = strMsg_ToBeAdded & vbCrLf & lstWorkingOn.SelectedItems(intRowNum).ToString
                        strMsgTt = strMsgTt & vbCrLf & " - Add parameter to other group: " & strMsg_ToBeAdded
                    End If

                End If
            Next

            If Len(strMsg_Exist) > 0 Then
                MessageBox.Show("Parameter " & vbCrLf & strMsg_Exist & vbCrLf & "is already in the other group.", "Add to Group", _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' When every selected item is flagged, there is nothing to add after the notice.
            If intCaseProced = 0 Then Exit Sub


            If MessageBox.Show("Do you want to add " & vbCrLf & _
                    strMsg_ToBeAdded & vbCrLf & _
                    "to group " & vbCrLf & strOtherGroupPath & "?" & vbCrLf & vbCrLf & _
                    "This change will be permanent. ", _
                    "Add To Group", MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If

            ' The selection is walked again with the same QAFlag test, so exactly the items listed
            ' in the confirmation are appended to aParameterSource.
            For intRowNum = 0 To Me.lstWorkingOn.SelectedItems.Count - 1
                If CBool(Me.lstWorkingOn.SelectedItems(intRowNum).QAFlag) = True Then Continue For
                Me.aParameterSource.Add(Me.lstWorkingOn.SelectedItems(intRowNum))
            Next

            ' The suffix is appended on every add, so repeated adds lengthen the description.
            Me.cboOtherSourceGroup.SelectedItem.GroupDescription = _
                Me.cboOtherSourceGroup.SelectedItem.GroupDescription & " (updated) "
            Me.cboOtherSourceGroup.SelectedItem.LastModifiedOn = Now
            Me.cboOtherSourceGroup.SelectedItem.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

            ' The whole aParameterSource list is written to the other group's file, together with
            ' its updated group object.
            If SaveParameterGroupSingle(Me.aParameterSource, _
                    True, strOtherGroupPath, CType(Me.cboOtherSourceGroup.SelectedItem, clsGeneralGroup), False) = True Then
                InsertMessage(CStr(intCaseProced) & " parameters are added to the group :" & strOtherGroupPath, False)

                ' After a successful save, the source list is reloaded from SourceGroupPath. The
                ' working view is then refreshed through WhenWorkingOnGroupChanged.
                If ReadParameterGroupAndPopulateArrayList(Me.SourceGroupPath, _
                        Me.aParameterSource) = True Then
                    Me.WhenWorkingOnGroupChanged()
                    Me.RequestRefreshWhenClose = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
