' Option Compare Text makes plain string comparisons in this file ignore case. The code behind the
' form's options button and menus covers renaming the table and field of the list being edited,
' the show filters, bulk selection in the library list, opening a file by double-clicking its path
' box, saving, and exporting to a new XML template. Every method works on the shared
' aFieldValueVVLFromDB collection and on UserCurrentWorkingOnTemplateFilePath. Saving and
' exporting follow one order: WrapUpValidValueListReadyToBeSaved, then
' objTempAction.MergeValidValueListCollection into a target file, then PreScanVVLTemplate rescans
' that file. blnStartReact is held False during the rescan, and the path box and message log are
' refreshed after it.
Option Compare Text

#Region " Imports "

Imports System
Imports System.IO

Imports System.Windows.Forms
Imports System.Xml
Imports Microsoft.Win32

#End Region ' Imports

Partial Public Class frmValidValueListManagement
    Inherits System.Windows.Forms.Form

#Region " Form Methods "

#Region " Form Methods - Others "

    ''' <summary>
    ''' Overwrites the table and field name of every entry in aFieldValueVVLFromDB. An empty
    ''' argument leaves that part as it is, so ("", "Status") keeps each entry's table and sets
    ''' every field name to Status.
    ''' </summary>
    Private Sub ReplaceTableAndFieldName(ByVal strGivenTableName As String, ByVal strGivenFieldName As String)
        Dim i As Integer
        Try
            For i = 0 To aFieldValueVVLFromDB.Count - 1
                If Len(strGivenTableName) > 0 Then
                    aFieldValueVVLFromDB(i).FieldTableName = strGivenTableName
                End If
                If Len(strGivenFieldName) > 0 Then
                    aFieldValueVVLFromDB(i).FieldName = strGivenFieldName
                End If
            Next i
            ' The list box is emptied and refilled from the collection so that it shows the
            ' renamed entries. An empty collection leaves the list box empty.
            lstAllValuesWorkingOn.Items.Clear()
            For i = 0 To aFieldValueVVLFromDB.Count - 1
                lstAllValuesWorkingOn.Items.Add(aFieldValueVVLFromDB(i))
            Next i
        Catch excThrown As Exception
            ' Inside a Catch block, VB fills the Err object from the caught exception, so the box
            ' shows that exception's description and number.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Try
            btnOptions.Focus()
            ' Only the left button opens the menu.
            If e.Button = MouseButtons.Left Then
                Dim iX As Integer = e.X
                Dim iY As Integer = e.Y
                ' With a control passed to Show, the point is in the button's own client
                ' coordinates, so the menu opens one pixel right of and below the pointer, over
                ' the button.
                ctxMoreOptions.Show(btnOptions, New System.Drawing.Point(iX + 1, iY + 1))
            End If
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


#End Region ' Form Methods - Others

#Region " Form Methods - Changes of selected options "

    ''' <summary>
    ''' Cancelling Opening keeps this context menu from appearing at all when no field is selected
    ''' in the combo box.
    ''' </summary>
    Private Sub ctxFieldNameLeft_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxFieldNameLeft.Opening

        Try
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                e.Cancel = True
                Exit Sub
            End If
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Renames the table and field of the group being edited. It prompts for both names, asks for
    ''' confirmation, renames the in-memory entries and, when a template file is loaded, merges the
    ''' change into that file and rescans it.
    ''' </summary>
    Private Sub ChangeTableNameToToolStripMenuItem_Click(ByVal cmnu As Object, ByVal e As EventArgs) Handles ChangeTableNameToToolStripMenuItem.Click

        Dim objAskUserInputTwoText As frmAskForUserTwoTextInputs
        Dim AllTableNames As ArrayList
        Dim iCurrentSelectedIndex As Integer
        Dim strOriginalTableName As String
        Dim strOriginalFieldName As String
        Dim strGivenTableName As String
        Dim strGivenFieldName As String
        Dim strTemplateFilePath As String
        Dim strFieldValue As String
        Dim diaResult As DialogResult

        Try
            ' "N/A" is shown in the prompt and used as the original names when the combo box has
            ' no selection.
            strOriginalTableName = "N/A"
            strOriginalFieldName = "N/A"
            If cboSelectedFieldFromDB.SelectedIndex <> -1 Then
                ' The combo box items are Object, so TableName and FieldName are bound late at run
                ' time. This needs Option Strict Off, and an item without these members raises an
                ' error that the Catch reports.
                strOriginalTableName = cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex).TableName.ToString
                strOriginalFieldName = cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex).FieldName.ToString
            End If
            AllTableNames = New ArrayList
            For iCurrentSelectedIndex = 0 To cboSelectedFieldFromDB.Items.Count - 1
                AllTableNames.Add(cboSelectedFieldFromDB.Items(iCurrentSelectedIndex).TableName.ToString)
            Next iCurrentSelectedIndex
            ' The two-input dialog is prefilled with the current names, so the user edits them
            ' instead of retyping them.
            objAskUserInputTwoText = New frmAskForUserTwoTextInputs()
            objAskUserInputTwoText.UserPresetText1 = "Table Name"
            objAskUserInputTwoText.UserPresetText2 = "Field Name"
            objAskUserInputTwoText.UserInputText1 = strOriginalTableName
            objAskUserInputTwoText.UserInputText2 = strOriginalFieldName

            Call objAskUserInputTwoText.ShowDialog()
            ' A cancelled dialog ends the rename with nothing changed.
            If objAskUserInputTwoText.UserCanceled = True Then
                Exit Sub
            End If
            strGivenTableName = objAskUserInputTwoText.UserInputText1
            strGivenFieldName = objAskUserInputTwoText.UserInputText2
            ' Exits when nothing differs apart from letter case. For example, "Orders"/"Id"
            ' against "orders"/"ID" counts as no change.
            If strGivenTableName.ToLower = strOriginalTableName.ToLower AndAlso strGivenFieldName.ToLower = strOriginalFieldName.ToLower Then
                Exit Sub
            End If

            diaResult = MessageBox.Show("Change table / field name?", SelectedDialogueTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If diaResult = DialogResult.No Then
                Exit Sub
            End If
            ' The rename happens in memory first. Both branches below work from the renamed
            ' collection.
            Call ReplaceTableAndFieldName(strGivenTableName, strGivenFieldName)
            ' With no template file loaded, the change is only flagged as unsaved. It reaches a
            ' file only when a save or export runs.
            If Len(UserCurrentWorkingOnTemplateFilePath) = 0 Then
                WorkingOnGroupHasBeenChanged = True
            Else
                ' By default the merge writes into the working template. In TFD mode, the selected
                ' item's FieldValue can name the target file instead.
                strTemplateFilePath = UserCurrentWorkingOnTemplateFilePath
                strFieldValue = cboSelectedFieldFromDB.SelectedItem.FieldValue.ToString
                If blnWorkingOnTemplateFileAsTFD AndAlso Len(strFieldValue) > 0 Then
                    ' An existing file path in FieldValue is used as it is.
                    If File.Exists(strFieldValue) Then
                        strTemplateFilePath = strFieldValue
                    Else
                        ' Otherwise, any text after the first "]: " is taken as the path. For
                        ' "[T]: C:\a.xml", InStr returns 3 and Mid starts at 3 + 3 = 6, giving
                        ' "C:\a.xml". A value without the marker leaves the working template as
                        ' the target.
                        If InStr(strFieldValue, "]: ", CompareMethod.Text) > 0 Then
                            strFieldValue = Mid(strFieldValue, InStr(strFieldValue, "]: ", CompareMethod.Text) + 3)
                            strTemplateFilePath = strFieldValue
                        End If
                    End If
                End If
                ' Unlike the plain save, which passes empty strings for the last two arguments,
                ' the rename passes the original table and field names in both name pairs. The new
                ' names travel inside the renamed collection entries.
                If objTempAction.MergeValidValueListCollection(aFieldValueVVLFromDB, False, strTemplateFilePath, strOriginalTableName, strOriginalFieldName, strOriginalTableName, strOriginalFieldName) = True Then
                    ' After a successful merge the group counts as saved, and the refresh flag
                    ' tells other code that the displayed data has changed.
                    WorkingOnGroupHasBeenChanged = False
                    UserUpdatedInfoAndNeedRefresh = True
                    ' blnStartReact is held False while PreScanVVLTemplate repopulates the
                    ' collection and combo, and is set True again after the display is updated or
                    ' on the early exit of a failed rescan.
                    blnStartReact = False
                    ' PreScanVVLTemplate reloads the collection and the combo box from the working
                    ' template, not from the TFD target chosen above. A failed rescan ends the
                    ' rename here, so the log message below is not written.
                    If PreScanVVLTemplate(UserCurrentWorkingOnTemplateFilePath, blnWorkingOnTemplateFileAsTFD, aFieldValueVVLFromDB, cboSelectedFieldFromDB) = False Then
                        blnStartReact = True
                        Exit Sub
                    End If
                    txtValidValueListAsCurrentWorkingOn.Text = Path.GetFileName(UserCurrentWorkingOnTemplateFilePath)
                    txtValidValueListAsCurrentWorkingOn.Tag = UserCurrentWorkingOnTemplateFilePath
                    Call InsertMessage("Current working on Valid Value List File Path: " & UserCurrentWorkingOnTemplateFilePath, False)
                    ' The working list box is emptied after the rescan. It is filled again when a
                    ' field is picked.
                    lstAllValuesWorkingOn.Items.Clear()
                    blnStartReact = True
                End If
            End If
            ' Logged whenever the method gets this far, including when no file was loaded and when
            ' the merge returned False.
            Call InsertMessage("Table name of valid value list " & UserCurrentWorkingOnTemplateFilePath & " is changed from [" & strOriginalTableName & "] to [" & strGivenTableName & "].", False)
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#Region " Form Methods - Changes of selected options (Show selected) "

    ''' <summary>
    ''' CheckedChanged fires both for the option losing its check and for the one gaining it. The
    ''' early exit means ShowVVLsFromDB runs once per switch, for the newly checked option only.
    ''' </summary>
    Private Sub optShowMP_DB_CheckedChanged(ByVal optShowMP_DB As Object, ByVal e As EventArgs) Handles optShowM_DB.CheckedChanged

        If optShowM_DB.Checked = False Then
            Exit Sub
        End If
        ' Up, Down and Sort are only enabled in the show-all view. The filtered views turn them
        ' off.
        btnUp.Enabled = False
        btnDown.Enabled = False
        btnSort.Enabled = False
        Call ShowVVLsFromDB()

    End Sub

    Private Sub optShowUMP_DB_CheckedChanged(ByVal optShowUMP_DB As Object, ByVal e As EventArgs) Handles optShowUM_DB.CheckedChanged

        If optShowUM_DB.Checked = False Then
            Exit Sub
        End If
        btnUp.Enabled = False
        btnDown.Enabled = False
        btnSort.Enabled = False
        Call ShowVVLsFromDB()

    End Sub

    Private Sub optShowAllP_DB_CheckedChanged(ByVal optShowAllP_DB As Object, ByVal e As EventArgs) Handles optShowAll_DB.CheckedChanged

        If optShowAll_DB.Checked = False Then
            Exit Sub
        End If
        ' Only the show-all database view allows reordering and sorting.
        btnUp.Enabled = True
        btnDown.Enabled = True
        btnSort.Enabled = True
        Call ShowVVLsFromDB()

    End Sub

    ''' <summary>
    ''' The library filters share the same early-exit rule. They reload through ShowVVLsFromLib and
    ''' leave the reorder buttons alone.
    ''' </summary>
    Private Sub optShowMP_Lib_CheckedChanged(ByVal optShowMP_Lib As Object, ByVal e As EventArgs) Handles optShowM_VVL.CheckedChanged

        If optShowM_VVL.Checked = False Then
            Exit Sub
        End If
        Call ShowVVLsFromLib()

    End Sub

    Private Sub optShowUMP_Lib_CheckedChanged(ByVal optShowUMP_Lib As Object, ByVal e As EventArgs) Handles optShowUM_VVL.CheckedChanged

        If optShowUM_VVL.Checked = False Then
            Exit Sub
        End If
        Call ShowVVLsFromLib()

    End Sub

    Private Sub optShowAllP_Lib_CheckedChanged(ByVal optShowAllP_Lib As Object, ByVal e As EventArgs) Handles optShowAll_VVL.CheckedChanged

        If optShowAll_VVL.Checked = False Then
            Exit Sub
        End If
        Call ShowVVLsFromLib()

    End Sub

#End Region ' Form Methods - Changes of selected options (Show selected)

#Region " Form Methods - Changes of selected options (Selection) "

    ''' <summary>
    ''' Codes passed to SelectionAction: 0 selects all, 1 selects none, 2 inverts.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click

        Call SelectionAction(0)

    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click

        Call SelectionAction(1)

    End Sub

    Private Sub btnSelectInverse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click

        Call SelectionAction(2)

    End Sub

    ''' <summary>
    ''' Applies the selection code to every row of the library list box. With an empty list, j is -1
    ''' and no loop body runs. Any code other than 0, 1 or 2 returns without changing anything.
    ''' </summary>
    Private Sub SelectionAction(ByVal iOption As Integer)

        Dim i As Integer = 0
        Dim j As Integer = lstFieldValueFromVVLLib.Items.Count - 1

        Try
            Select Case iOption
                Case 0
                    For i = 0 To j
                        lstFieldValueFromVVLLib.SetSelected(i, True)
                    Next i
                Case 1
                    For i = 0 To j
                        lstFieldValueFromVVLLib.SetSelected(i, False)
                    Next i
                ' Inverting reads each row's state before flipping it, so the rows selected before
                ' the call end up unselected, and the reverse.
                Case 2
                    For i = 0 To j
                        If lstFieldValueFromVVLLib.GetSelected(i) = False Then
                            lstFieldValueFromVVLLib.SetSelected(i, True)
                        Else
                            lstFieldValueFromVVLLib.SetSelected(i, False)
                        End If
                    Next
                Case Else
                    Exit Sub
            End Select
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region ' Form Methods - Changes of selected options (Selection)

#Region " Form Methods - Changes of selected options (Others) "

    ''' <summary>
    ''' Shared by both path text boxes. Tag holds the full path (this file sets it for the working
    ''' box), while Text holds only the file name. sender is Object, so Tag is read late-bound.
    ''' </summary>
    Private Sub txtValidValueListAsCurrentWorkingOn_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValidValueListAsCurrentWorkingOn.DoubleClick, txtValidValueListAsLibraryPath.DoubleClick

        Dim strExactPath As String

        Try
            ' An empty Tag or a missing file ends the handler without opening anything.
            If Len(sender.Tag.ToString) = 0 OrElse File.Exists(sender.Tag.ToString) = False Then
                Exit Sub
            End If
            strExactPath = sender.Tag.ToString
            ' Process.Start opens the file with its associated program, then opens its containing
            ' folder in the shell.
            Process.Start(strExactPath)
            strExactPath = Path.GetDirectoryName(sender.Tag.ToString)
            Process.Start(strExactPath)
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region ' Form Methods - Changes of selected options (Others)

#End Region ' Form Methods - Changes of selected options

#Region " Form Methods - Save the name (current modified name) in the current combobox by user's modifications "

    ''' <summary>
    ''' Returns True only when the user answers Yes. An error while asking counts as No, so callers
    ''' skip the save.
    ''' </summary>
    Private Function AskUserToSaveChanges() As Boolean

        Dim diaResult As DialogResult

        Try
            diaResult = MessageBox.Show("Do you want to save the changes?", SelectedDialogueTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If diaResult = DialogResult.No Then
                Return False
            End If
            Return True
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Saves the edited group into its template file. The argument chooses whether to rescan and
    ''' redisplay afterwards. When it is False, only the merge runs and WorkingOnGroupHasBeenChanged
    ''' is left as it was. Returns True only when the merge succeeds and any requested rescan also
    ''' succeeds.
    ''' </summary>
    Private Function SaveWorkingOnGroup(ByVal blnGivenUserAskRefreshScreenAfterSavingTheChanges As Boolean) As Boolean

        Dim strOriginalTableName As String
        Dim strOriginalFieldName As String
        Dim strFieldValue As String
        Dim strTemplateFilePath As String

        Try
            ' The collection must be prepared by WrapUpValidValueListReadyToBeSaved before any
            ' merge. If that fails, nothing is written.
            If WrapUpValidValueListReadyToBeSaved() = False Then
                Return False
            End If
            strOriginalTableName = "N/A"
            strOriginalFieldName = "N/A"
            If cboSelectedFieldFromDB.SelectedIndex <> -1 Then
                strOriginalTableName = cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex).TableName.ToString
                strOriginalFieldName = cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex).FieldName.ToString
            End If
            ' The target path is read only after SetupTemplatePathAndTableFieldName returns, so
            ' any path it sets is the one used below.
            If SetupTemplatePathAndTableFieldName(strOriginalTableName, strOriginalFieldName) = False Then
                Return False
            End If
            strTemplateFilePath = UserCurrentWorkingOnTemplateFilePath
            strFieldValue = cboSelectedFieldFromDB.SelectedItem.FieldValue.ToString
            ' Same TFD target choice as in the rename: an existing file named by FieldValue, else
            ' the text after "]: ".
            If blnWorkingOnTemplateFileAsTFD AndAlso Len(strFieldValue) > 0 Then
                If File.Exists(strFieldValue) Then
                    strTemplateFilePath = strFieldValue
                Else
                    If InStr(strFieldValue, "]: ", CompareMethod.Text) > 0 Then
                        strFieldValue = Mid(strFieldValue, InStr(strFieldValue, "]: ", CompareMethod.Text) + 3)
                        strTemplateFilePath = strFieldValue
                    End If
                End If
            End If
            ' Empty strings in the last two name arguments mark a plain save rather than a rename.
            If objTempAction.MergeValidValueListCollection(aFieldValueVVLFromDB, False, strTemplateFilePath, strOriginalTableName, strOriginalFieldName, "", "") = True Then
                If blnGivenUserAskRefreshScreenAfterSavingTheChanges = True Then
                    WorkingOnGroupHasBeenChanged = False
                    ' Held False during the rescan only.
                    blnStartReact = False
                    If PreScanVVLTemplate(UserCurrentWorkingOnTemplateFilePath, blnWorkingOnTemplateFileAsTFD, aFieldValueVVLFromDB, cboSelectedFieldFromDB) = False Then
                        blnStartReact = True
                        Return False
                    End If
                    txtValidValueListAsCurrentWorkingOn.Text = Path.GetFileName(UserCurrentWorkingOnTemplateFilePath)
                    txtValidValueListAsCurrentWorkingOn.Tag = UserCurrentWorkingOnTemplateFilePath
                    Call InsertMessage("Current working on Valid Value List File Path: " & UserCurrentWorkingOnTemplateFilePath, False)
                    lstAllValuesWorkingOn.Items.Clear()
                    blnStartReact = True
                End If
                Return True
            End If
            ' Reached only when the merge returns False.
            Call InsertMessage("Save template file failed.", True)
            Return False
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Runs on every exit, including failures and exceptions, so the refresh flag is always
            ' raised after a save attempt.
            UserUpdatedInfoAndNeedRefresh = True
        End Try

    End Function

#End Region ' Form Methods - Save the name (current modified name) in the current combobox by user's modifications

#Region " Form Methods - Export VVL "

#Region " Form Methods - Export VVL as template "

    ''' <summary>
    ''' Saves the whole working template, with the current group merged in, as a new XML file chosen
    ''' by the user. That file then becomes the working template.
    ''' </summary>
    Private Sub ExportAsMetaGroup()

        Dim diaResult As DialogResult
        Dim strFieldName As String
        Dim strTableName As String
        Dim strOrigFilePath As String

        Try
            diaResult = MessageBox.Show("Do you want to save all the table/field/valid value list as a new template?", SelectedDialogueTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If diaResult = DialogResult.No Then
                Exit Sub
            End If
            ' The wrap-up runs before the save dialog, so the collection is prepared even if the
            ' user then cancels.
            If WrapUpValidValueListReadyToBeSaved() = False Then
                Exit Sub
            End If
            ' With no template loaded there is no file to copy, so the export falls back to a
            ' single-list export without asking again.
            If Len(UserCurrentWorkingOnTemplateFilePath) = 0 Then
                Call ExportAsSingleList(False)
                Exit Sub
            End If
            ' The group's table and field come from the first entry, since
            ' ReplaceTableAndFieldName gives all entries the same names. An empty collection
            ' raises an error here, which ends in the error box.
            strTableName = aFieldValueVVLFromDB(0).FieldTableName.ToString
            strFieldName = aFieldValueVVLFromDB(0).FieldName.ToString
            With SaveFileDialog1
                .InitialDirectory = SelectedLocalAiFolder.SelectFolder
                .Title = "Save Valid Value List as XML template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If
            ' Called once the dialog returns a file name, with that file name.
            Call SelectedLocalAiFolder.ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            ' The old path is kept so it can be restored if the merge fails.
            strOrigFilePath = UserCurrentWorkingOnTemplateFilePath
            UserCurrentWorkingOnTemplateFilePath = SaveFileDialog1.FileName
            ' The copy carries every other group of the old template into the new file. Overwrite
            ' is True, so an existing file the user picked is replaced.
            File.Copy(strOrigFilePath, UserCurrentWorkingOnTemplateFilePath, True)
            If objTempAction.MergeValidValueListCollection(aFieldValueVVLFromDB, False, UserCurrentWorkingOnTemplateFilePath, strTableName, strFieldName, "", "") = True Then
                WorkingOnGroupHasBeenChanged = False
                ' Held False during the rescan only.
                blnStartReact = False
                If PreScanVVLTemplate(UserCurrentWorkingOnTemplateFilePath, blnWorkingOnTemplateFileAsTFD, aFieldValueVVLFromDB, cboSelectedFieldFromDB) = False Then
                    blnStartReact = True
                    Exit Sub
                End If
                txtValidValueListAsCurrentWorkingOn.Text = Path.GetFileName(UserCurrentWorkingOnTemplateFilePath)
                txtValidValueListAsCurrentWorkingOn.Tag = UserCurrentWorkingOnTemplateFilePath
                Call InsertMessage("Current working on Valid Value List File Path: " & UserCurrentWorkingOnTemplateFilePath, False)
                ' Reached only after a successful rescan.
                blnStartReact = True
            Else
                ' On a failed merge the old template stays the working one. The copied file is
                ' left on disk.
                UserCurrentWorkingOnTemplateFilePath = strOrigFilePath
            End If
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Exports the working template to a new file without the current table and field, then merges
    ''' the edited group into that file and switches to it. The original file is only read, never
    ''' changed.
    ''' </summary>
    Private Sub ExportAsSingleGroup()

        Dim diaResult As DialogResult
        Dim strFieldName_SingleGroup As String
        Dim strTableName_SingleGroup As String
        Dim strOrignalFieldValue As String
        Dim strSelectedXmlFilePath As String

        Try
            diaResult = MessageBox.Show("Do you want to save all the field/valid value list in the selected table as a new template?", SelectedDialogueTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If diaResult = DialogResult.No Then
                Exit Sub
            End If
            ' The same fallback as the template export: with no file loaded, the group is exported
            ' on its own.
            If Len(UserCurrentWorkingOnTemplateFilePath) = 0 Then
                Call ExportAsSingleList(False)
                Exit Sub
            End If
            With SaveFileDialog1
                .InitialDirectory = SelectedLocalAiFolder.SelectFolder
                .Title = "Save Valid Value List as XML template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If
            Call SelectedLocalAiFolder.ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            strSelectedXmlFilePath = SaveFileDialog1.FileName
            strOrignalFieldValue = UserCurrentWorkingOnTemplateFilePath
            ' The names come from the first collection entry, as in the template export.
            strTableName_SingleGroup = aFieldValueVVLFromDB(0).FieldTableName.ToString()
            strFieldName_SingleGroup = aFieldValueVVLFromDB(0).FieldName.ToString()
            ' A failed copy ends the export at once, with no message.
            Try
                File.Copy(UserCurrentWorkingOnTemplateFilePath, strSelectedXmlFilePath, True)
            Catch excThrown As Exception
                Exit Sub
            End Try
            ' The current table and field are removed from the copy before the edited group is
            ' merged back in.
            If objTempAction.RemoveTableAndFieldFromValidValueListTemplateFile(strSelectedXmlFilePath, strTableName_SingleGroup, strFieldName_SingleGroup, True) = False Then
                Exit Sub
            End If
            ' Here the wrap-up runs after the copy and removal, so a failed wrap-up leaves the
            ' trimmed copy on disk while the working path is still unchanged.
            If WrapUpValidValueListReadyToBeSaved() = False Then
                Exit Sub
            End If
            ' The working path switches to the new file only once the copy and removal have
            ' succeeded.
            UserCurrentWorkingOnTemplateFilePath = strSelectedXmlFilePath
            If objTempAction.MergeValidValueListCollection(aFieldValueVVLFromDB, False, UserCurrentWorkingOnTemplateFilePath, strTableName_SingleGroup, strFieldName_SingleGroup, "", "") = True Then
                WorkingOnGroupHasBeenChanged = False
                blnStartReact = False
                If PreScanVVLTemplate(UserCurrentWorkingOnTemplateFilePath, blnWorkingOnTemplateFileAsTFD, aFieldValueVVLFromDB, cboSelectedFieldFromDB) = False Then
                    blnStartReact = True
                    Exit Sub
                End If
                txtValidValueListAsCurrentWorkingOn.Text = Path.GetFileName(UserCurrentWorkingOnTemplateFilePath)
                txtValidValueListAsCurrentWorkingOn.Tag = UserCurrentWorkingOnTemplateFilePath
                Call InsertMessage("Current working on Valid Value List File Path: " & UserCurrentWorkingOnTemplateFilePath, False)
                blnStartReact = True
                Exit Sub
            End If
            ' Reached only when the merge fails. The previous working template is restored.
            UserCurrentWorkingOnTemplateFilePath = strOrignalFieldValue
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the current group alone into a new template and makes that file the working template.
    ''' The other exports call it with False because they have already asked the user.
    ''' </summary>
    Private Sub ExportAsSingleList(ByVal blnGivenUserNeedToAsk As Boolean)

        Dim strFieldName_CurrentGroup As String
        Dim strTableName_CurrentGroup As String
        Dim strOrignalFieldValue As String
        Dim diaResult As DialogResult

        Try
            If blnGivenUserNeedToAsk = True Then
                diaResult = MessageBox.Show("Do you want to export the current table/field/valid value list ONLY as a new template?", SelectedDialogueTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If diaResult = DialogResult.No Then
                    Exit Sub
                End If
            End If
            If WrapUpValidValueListReadyToBeSaved() = False Then
                Exit Sub
            End If
            ' Table and field are taken from the first entry before the path is cleared.
            strTableName_CurrentGroup = aFieldValueVVLFromDB(0).FieldTableName.ToString()
            strFieldName_CurrentGroup = aFieldValueVVLFromDB(0).FieldName.ToString()
            strOrignalFieldValue = UserCurrentWorkingOnTemplateFilePath
            ' The working path is cleared so that SetupTemplatePathAndTableFieldName runs with no
            ' template. The path it leaves is the merge target.
            UserCurrentWorkingOnTemplateFilePath = ""
            If SetupTemplatePathAndTableFieldName(strTableName_CurrentGroup, strFieldName_CurrentGroup) = False Then
                Exit Sub
            End If
            ' Here the second argument is True, while every other merge in this file passes False.
            If objTempAction.MergeValidValueListCollection(aFieldValueVVLFromDB, True, UserCurrentWorkingOnTemplateFilePath, strTableName_CurrentGroup, strFieldName_CurrentGroup, "", "") = True Then
                WorkingOnGroupHasBeenChanged = False
                blnStartReact = False
                If PreScanVVLTemplate(UserCurrentWorkingOnTemplateFilePath, blnWorkingOnTemplateFileAsTFD, aFieldValueVVLFromDB, cboSelectedFieldFromDB) = False Then
                    blnStartReact = True
                    Exit Sub
                End If
                txtValidValueListAsCurrentWorkingOn.Text = Path.GetFileName(UserCurrentWorkingOnTemplateFilePath)
                txtValidValueListAsCurrentWorkingOn.Tag = UserCurrentWorkingOnTemplateFilePath
                Call InsertMessage("Current working on Valid Value List File Path: " & UserCurrentWorkingOnTemplateFilePath, False)
                blnStartReact = True
                Exit Sub
            End If
            ' Reached only when the merge fails. The previous working path is restored.
            UserCurrentWorkingOnTemplateFilePath = strOrignalFieldValue
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region ' Form Methods - Export VVL as template

#Region " Form Methods - Export VVL as template (Menus) "

    ''' <summary>
    ''' Menu entry for exporting the whole template with the current group merged in.
    ''' </summary>
    Private Sub cmnuSaveAsNewMetaGroup_Click(ByVal cmnu As Object, ByVal e As EventArgs) Handles cmnuSaveAsNewMetaGroup.Click

        Call ExportAsMetaGroup()

    End Sub

    ''' <summary>
    ''' Menu entry for exporting the template with the current table and field replaced by the
    ''' edited group.
    ''' </summary>
    Private Sub cmnuExportToXmlFileAsGroup_Click(ByVal cmnu As Object, ByVal e As EventArgs) Handles cmnuExportToXmlFileAsGroup.Click

        Call ExportAsSingleGroup()

    End Sub

#End Region ' Form Methods - Export VVL as template (Menus)

#End Region ' Form Methods - Export VVL

#End Region ' Form Methods

#Region " Variables Declaration "

#End Region ' Variables Declaration

End Class

#Region " Classes of working variables "

#End Region ' Classes of working variables

#Region " Enum for Class variables (Public) "

#End Region ' Enum for Class variables (Public)

#Region " Enum for working variables "

#End Region ' Enum for working variables
