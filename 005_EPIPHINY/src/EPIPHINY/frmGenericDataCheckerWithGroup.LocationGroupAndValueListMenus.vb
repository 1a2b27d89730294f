' Context-menu handlers for the data checker's grid, filter boxes and valid value list (VVL)
' panel. Location export reads names from DataGridView1. It either joins them as newline text and
' hands them to a modal clipboard dialog, or, when the input is the location table with coordinate
' columns, saves them as an XML location group and adds that group to the project's location meta.
' Either path calls SendSignal_WhenLocationChanges only on success. Condition and reset handlers
' read ctxSelectFFField.Tag (1 to 4) to pick one of four control sets. The VVL handlers edit,
' reload, copy or save the library file named in lblVVLTemplatePath.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports EltaTix
Imports ValiTest

Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exports every row's value, selected or not. strFieldName starts empty and is passed to
    ''' SiteNameFieldNameChecking; a False result stops the export before anything is read, and the
    ''' variable is then used as the grid column to collect.
    ''' </summary>
    Private Sub ExportSelectedColumnAsLocationGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportWholeColumnAsLocGroup.Click
        Try
            Dim strFieldName As String = ""
            If SiteNameFieldNameChecking(strFieldName) = False Then Exit Sub

            'Export as location group with coordnate
            If InputDataTableName.ToLower = gTLOCATION.ToLower Then
                ' On the location table, when the reserved columns at indexes 2 and 3 both exist,
                ' the export goes through the coordinate path instead. True there means every
                ' named row is included, not only selected ones.
                If DataGridView1.Columns.Contains(modTableStructure.astrReservedFieldTranslated_tblLocation(2)) = True AndAlso DataGridView1.Columns.Contains(modTableStructure.astrReservedFieldTranslated_tblLocation(3)) = True Then
                    ExpoerAsLocationGroupWithCoordinates(True)
                    Exit Sub
                End If
            End If

            Dim strLocationNames As String = ""
            Dim i As Integer = 0
            Dim intRows As Integer = DataGridView1.RowCount
            Dim intLocCount As Integer = 0

            For i = 0 To intRows - 1
                ' Cells holding Nothing or DBNull are skipped. intLocCount only decides whether a
                ' separator is needed, so values A, null, B give "A" & vbCrLf & "B" with no blank
                ' line. There is no empty check here: with no values the dialog still opens,
                ' holding empty text.
                If DataGridView1.Rows(i).Cells(strFieldName).Value Is Nothing = False AndAlso DataGridView1.Rows(i).Cells(strFieldName).Value Is DBNull.Value = False Then
                    If intLocCount = 0 Then
                        strLocationNames = DataGridView1.Rows(i).Cells(strFieldName).Value.ToString
                    Else
                        strLocationNames = strLocationNames & vbCrLf & DataGridView1.Rows(i).Cells(strFieldName).Value.ToString
                    End If
                    intLocCount = intLocCount + 1
                End If
            Next

            Dim frmClp As New frmClipBoard
            frmClp.PanelCallerIndex = 1
            frmClp.OpenAsDialog = True
            ' The collected names reach the dialog only through UserPreDefinedText. The dialog is
            ' modal, so the next line runs after it closes and sends the location signal only when
            ' the dialog asks for updates.
            frmClp.UserPreDefinedText = strLocationNames
            frmClp.ShowDialog()
            If frmClp.FormClosedAndRequestUpdates = True Then SendSignal_WhenLocationChanges()
        Catch ex As Exception
            ' Err.Description and Err.Number describe the caught exception. Error texts are logged
            ' with InsertMessage's flag set to True throughout this code, and success notes with
            ' False.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one clsLocation per qualifying row and saves them as a group file. With
    ''' blnGivenAsWholeColumn True, every row with a name qualifies; with False, only rows with at
    ''' least one selected cell qualify.
    ''' </summary>
    Private Sub ExpoerAsLocationGroupWithCoordinates(ByVal blnGivenAsWholeColumn As Boolean)
        Try
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save as Location Group"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' SaveFileDialog1 is shared with SaveListItemAsGroup_VVL, so its title, filter and
                ' file name are set again on every use and no earlier name is offered.
                .FileName = ""
            End With
            ' Cancelling exits before the group object is built or any file is written.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strGroupPath As String = SaveFileDialog1.FileName
            Dim objGroupToAdd As New clsGeneralGroup
            With objGroupToAdd
                ' The group's list name comes from the chosen file name, so "Wells.xml" becomes
                ' "Wells". The full path is kept separately in GroupListPath.
                .GroupListName = IO.Path.GetFileNameWithoutExtension(strGroupPath)
                .GroupListPath = strGroupPath
                .GroupDescription = "Copied from generic data cheecker by user."
                .CreatedBy = g_objEpiphinyConfig.DefaultUserName
                .LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
                ' Created and modified times each read Now, so a new group starts with both stamps
                ' taken moments apart.
                .CreatedOn = Now
                .LastModifiedOn = Now
            End With
            Dim aGroupItems As New ArrayList
            Dim i As Integer
            Dim blnRecordSelected As Boolean = False
            Dim j As Integer

            For i = 0 To DataGridView1.RowCount - 1
                ' Rows with no value in the name column (index 1) are skipped entirely, even when
                ' some of their cells are selected.
                If DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(1)).Value Is Nothing = False AndAlso DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(1)).Value Is DBNull.Value = False Then
                    If blnGivenAsWholeColumn = True Then
                        blnRecordSelected = True
                    Else
                        blnRecordSelected = False
                        ' A row counts as selected if any one of its cells is selected. Selecting
                        ' a single cell therefore exports that whole row's location.
                        For j = 0 To DataGridView1.ColumnCount - 1
                            If DataGridView1.Rows(i).Cells(j).Selected = True Then
                                blnRecordSelected = True
                                Exit For
                            End If
                        Next
                    End If

                    If blnRecordSelected = True Then
                        Dim objNewLocation As New clsLocation
                        objNewLocation.LocationName = DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(1)).Value.ToString
                        ' East and north use CDbl on the cell text, which follows the current
                        ' culture. Non-numeric text throws, the catch below handles it, and the
                        ' whole export ends with nothing saved. An empty coordinate cell leaves
                        ' that property at its default.
                        If DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(2)).Value Is Nothing = False AndAlso DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(2)).Value Is DBNull.Value = False Then objNewLocation.LocationEast = CDbl(DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(2)).Value.ToString)
                        If DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(3)).Value Is Nothing = False AndAlso DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(3)).Value Is DBNull.Value = False Then objNewLocation.LocationNorth = CDbl(DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(3)).Value.ToString)
                        ' Callers only verify the index 2 and 3 columns, so the optional index 4
                        ' column is tested with Columns.Contains before its cells are read.
                        If DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLocation(4)) = True AndAlso DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(4)).Value Is Nothing = False AndAlso DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(4)).Value Is DBNull.Value = False Then objNewLocation.LocationCoordinatesName = DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(4)).Value.ToString
                        aGroupItems.Add(objNewLocation)
                    End If
                End If
            Next

            ' Steps run in a fixed order: save the file, log the path, then register the group in
            ' LocationListMeta. Listeners are signalled only if both the save and the meta insert
            ' return True.
            If SaveLocationGroupSingle(aGroupItems, True, strGroupPath, objGroupToAdd, False) = True Then
                frmMyDataMain.InsertMessage("Group saved as: " & strGroupPath, False)
                If InsertAndSaveSingleGroupListToMeta("LocationListMeta", objGroupToAdd, modSystem.MyProject.MetaLocationTemplate) = True Then SendSignal_WhenLocationChanges()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same export as the whole-column handler, except it collects only rows with a selected cell
    ''' and refuses an empty result.
    ''' </summary>
    Private Sub cmnuExportSelectedRowsAsLocGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportSelectedRowsAsLocGroup.Click
        Try
            Dim i As Integer = 0
            Dim intRows As Integer = DataGridView1.RowCount
            Dim intLocCount As Integer = 0
            Dim strFieldName As String = ""
            Dim j As Integer = 0

            If SiteNameFieldNameChecking(strFieldName) = False Then Exit Sub

            'Export as location group with coordnates
            If InputDataTableName.ToLower = gTLOCATION.ToLower Then
                If DataGridView1.Columns.Contains(modTableStructure.astrReservedFieldTranslated_tblLocation(2)) = True AndAlso DataGridView1.Columns.Contains(modTableStructure.astrReservedFieldTranslated_tblLocation(3)) = True Then
                    ' False makes the coordinate export use the same any-selected-cell row test as
                    ' the loop below.
                    ExpoerAsLocationGroupWithCoordinates(False)
                    Exit Sub
                End If
            End If

            Dim strLocationNames As String = ""
            Dim blnSelectedRow As Boolean = False
            For i = 0 To intRows - 1
                ' A row must have a value in strFieldName and at least one selected cell. For
                ' example, selected rows 0 and 2 holding "A" and "B", with row 1 unselected, give
                ' "A" & vbCrLf & "B".
                If DataGridView1.Rows(i).Cells(strFieldName).Value Is Nothing = False AndAlso DataGridView1.Rows(i).Cells(strFieldName).Value Is DBNull.Value = False Then
                    blnSelectedRow = False
                    For j = 0 To DataGridView1.ColumnCount - 1
                        If DataGridView1.Rows(i).Cells(j).Selected = True Then
                            blnSelectedRow = True
                            Exit For
                        End If
                    Next
                    If blnSelectedRow = True Then
                        If intLocCount = 0 Then
                            strLocationNames = DataGridView1.Rows(i).Cells(strFieldName).Value.ToString
                        Else
                            strLocationNames = strLocationNames & vbCrLf & DataGridView1.Rows(i).Cells(strFieldName).Value.ToString
                        End If
                        intLocCount = intLocCount + 1
                    End If
                End If
            Next i
            ' Unlike the whole-column export, an empty result stops here and the clipboard dialog
            ' never opens.
            If intLocCount = 0 Then
                MessageBox.Show("Selection is empty", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim frmClp As New frmClipBoard

            frmClp.PanelCallerIndex = 1
            frmClp.OpenAsDialog = True
            frmClp.UserPreDefinedText = strLocationNames
            frmClp.ShowDialog()
            If frmClp.FormClosedAndRequestUpdates = True Then SendSignal_WhenLocationChanges()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    'Set selected ComboBox cboGivenFieldName tag to Multiple Selectio and mark the selected field on the GUI
    Private Function SetMultipleFieldsWithConditions(ByRef cboGivenFieldName As ComboBox, ByRef cboGivenFieldValue As ComboBox) As Boolean
        Try
            ' Items are read late-bound to get FieldValidValue. A SelectedIndex of -1 makes
            ' Items(-1) throw, which the catch turns into a False return.
            Dim strSelectedItemFieldName As String = cboGivenFieldName.Items(cboGivenFieldName.SelectedIndex).FieldValidValue.ToString
            Dim fNewFieldValueCondition As New frmAskForUserTextInput
            With fNewFieldValueCondition
                ' The input box is prefilled with the bracketed field name, so the user only types
                ' the condition, e.g. "[Depth] > 10".
                .UserInputText = String.Concat("[", strSelectedItemFieldName, "] ")
                .ShowDialog()
                ' Cancel returns False, so the caller leaves its flag and null checkboxes
                ' unchanged.
                If .UserCanceled = True Then Return False
            End With
            Dim strFinalFieldConditionExpression As String = fNewFieldValueCondition.UserInputText
            ' Empty input returns True without touching the value combo, so the caller still ticks
            ' the flag box and clears the null box.
            If Len(strFinalFieldConditionExpression) <= 0 Then Return True

            ' Wildcards are translated only when "Like" also appears; the test ignores case.
            ' Replace changes every occurrence, so "[Name] Like 'AB*?'" becomes "[Name] Like
            ' 'AB%_'".
            If InStr(strFinalFieldConditionExpression, "*", CompareMethod.Text) > 0 AndAlso InStr(strFinalFieldConditionExpression, "Like", CompareMethod.Text) > 0 Then strFinalFieldConditionExpression = strFinalFieldConditionExpression.Replace("*", "%")
            If InStr(strFinalFieldConditionExpression, "?", CompareMethod.Text) > 0 AndAlso InStr(strFinalFieldConditionExpression, "Like", CompareMethod.Text) > 0 Then strFinalFieldConditionExpression = strFinalFieldConditionExpression.Replace("?", "_")
            ' Slot 2 of the value combo carries the "Multiple Selection" label, inserted only when
            ' absent so repeated calls add no duplicate. The combo must already hold at least
            ' three items, otherwise Item(2) throws and the function returns False.
            If cboGivenFieldValue.Items.Item(2).ToString <> "Multiple Selection" Then cboGivenFieldValue.Items.Insert(2, "Multiple Selection")
            ' The expression itself lives in Tag; the selected item is only the label.
            cboGivenFieldValue.Tag = strFinalFieldConditionExpression
            cboGivenFieldValue.SelectedIndex = 2

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub cmnuSetConditions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetConditions.Click
        Try
            Dim ctxSenderMenu As ContextMenu = ctxSelectFFField
            Dim chkGivenFilterCheckBox As CheckBox
            Dim chkGivenFlagCheckBox As CheckBox
            Dim chkGivenNullCheckBox As CheckBox
            Dim cboGivenFFFieldNameBox As ComboBox
            Dim cboGivenFFFieldValueBox As ComboBox
            ' The context menu's Tag records which of the four filter rows opened it. Non-numeric
            ' text makes CInt throw and is reported by the catch. Numbers outside 1 to 4 exit
            ' quietly.
            Dim intComboxNumber As Integer = CInt(ctxSenderMenu.Tag.ToString)

            Select Case intComboxNumber
                Case 1
                    chkGivenFilterCheckBox = chkFilterField1
                    chkGivenFlagCheckBox = chkFlagField1
                    chkGivenNullCheckBox = chkNullField1
                    cboGivenFFFieldNameBox = cboFFFieldName1
                    cboGivenFFFieldValueBox = cboFFFieldValue1
                Case 2
                    chkGivenFilterCheckBox = chkFilterField2
                    chkGivenFlagCheckBox = chkFlagField2
                    chkGivenNullCheckBox = chkNullField2
                    cboGivenFFFieldNameBox = cboFFFieldName2
                    cboGivenFFFieldValueBox = cboFFFieldValue2
                Case 3
                    chkGivenFilterCheckBox = chkFilterField3
                    chkGivenNullCheckBox = chkNullField3
                    chkGivenFlagCheckBox = chkFlagField3
                    cboGivenFFFieldNameBox = cboFFFieldName3
                    cboGivenFFFieldValueBox = cboFFFieldValue3
                Case 4
                    chkGivenFilterCheckBox = chkFilterField4
                    chkGivenNullCheckBox = chkNullField4
                    chkGivenFlagCheckBox = chkFlagField4
                    cboGivenFFFieldNameBox = cboFFFieldName4
                    cboGivenFFFieldValueBox = cboFFFieldValue4
                Case Else
                    Exit Sub
            End Select

            ' The checkboxes change only when a condition was set or the input was empty. Cancel
            ' or an error leaves them as they were.
            If SetMultipleFieldsWithConditions(cboGivenFFFieldNameBox, cboGivenFFFieldValueBox) = False Then Exit Sub

            chkGivenNullCheckBox.Checked = False
            ' Setting a condition clears the null option and turns on flagging for that row.
            chkGivenFlagCheckBox.Checked = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuResetSingleField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetSingleField.Click
        Try
            Dim ctxSenderMenu As ContextMenu = ctxSelectFFField
            ' Setting SelectedIndex to -1 clears only the chosen field name combo. Any exception
            ' is swallowed without a message.
            Dim intComboxNumber As Integer = CInt(ctxSenderMenu.Tag.ToString)
            Select Case intComboxNumber
                Case 1
                    cboFFFieldName1.SelectedIndex = -1
                Case 2
                    cboFFFieldName2.SelectedIndex = -1
                Case 3
                    cboFFFieldName3.SelectedIndex = -1
                Case 4
                    cboFFFieldName4.SelectedIndex = -1
                Case Else
                    Exit Sub
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub ctxShowMoreInfo_VVL_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxShowMoreInfo_VVL.Popup
        Try
            ' With nothing selected, the menu item shows a generic caption. Otherwise it shows the
            ' selected item's value and description, e.g. "AB/Sandstone", read late-bound from the
            ' list item.
            If lstFieldValueFromVVLLib.SelectedIndex = -1 Then
                cmnuInfo_VVL.Text = "Field Value"
            Else
                Dim strDesc As String = lstFieldValueFromVVLLib.SelectedItem.FieldDescription.ToString
                Dim strVal As String = lstFieldValueFromVVLLib.SelectedItem.FieldValidValue
                cmnuInfo_VVL.Text = String.Concat(strVal, "/", strDesc)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub cmnuEditLibraryVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditLibraryVVL.Click
        EditSelectedLibrary_VVL()
    End Sub

    Private Sub EditSelectedLibrary_VVL()
        Try
            Dim strVVLFilPathToEdit As String = lblVVLTemplatePath.Text
            ' The label doubles as the library path. Empty text, the "Empty, error!" text, or a
            ' path with no file behind it all count as no library being set.
            If Len(strVVLFilPathToEdit) = 0 OrElse lblVVLTemplatePath.Text = "Empty, error!" OrElse IO.File.Exists(strVVLFilPathToEdit) = False Then
                MessageBox.Show("Please set up a Valid Value Library first.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If Len(strVVLFilPathToEdit) > 0 AndAlso IO.File.Exists(strVVLFilPathToEdit) = True Then

                Dim objSelected As New clsValidValueList
                ' A new empty clsValidValueList is passed when nothing is selected; otherwise the
                ' selected library item goes to the editor.
                If lstFieldValueFromVVLLib.SelectedIndex <> -1 Then objSelected = lstFieldValueFromVVLLib.Items(lstFieldValueFromVVLLib.SelectedIndex)
                ' The file is reloaded into the panel only when the editor reports that it changed
                ' something.
                If EditSelectedLibraryAsVVL(strVVLFilPathToEdit, objSelected) = True Then
                    'Check if the current VVL library file is OVERWRITTEN by the this form due to editing
                    OpenFileAndRefreshUI_VVL(strVVLFilPathToEdit)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Opens frmValidValueListManagement modally on the single given file with the selected item
    ''' preset. After the dialog closes it returns the dialog's refresh request, or False if any
    ''' step throws.
    ''' </summary>
    Private Function EditSelectedLibraryAsVVL(ByVal strGivenFilePath As String, ByVal objGivenSelectedItem As clsValidValueList) As Boolean
        Try
            Dim objVV As New frmValidValueListManagement
            objVV.UserOpenAsSingle = True
            objVV.UserCurrentWorkingOnTemplateFilePath = strGivenFilePath
            objVV.SelectedValidValueListItem = objGivenSelectedItem
            objVV.SelectedDialogueTitle = g_objPublic.EPI_PRODUCTNAME
            objVV.SelectedLocalAiFolder = g_objAiFolder
            objVV.ShowDialog()
            Return objVV.UserUpdatedInfoAndNeedRefresh
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    Private Sub OpenFileAndRefreshUI_VVL(ByVal strGivenFilePath As String)
        Try
            ' The pre-scan receives the template flag, the library value array and the field-name
            ' combo, which the code below then reads. A False result exits before any list or the
            ' path label changes.
            If objValiTestActions.ValiTest_PreScanTemplateAsVVLorTFD(strGivenFilePath, blnOpenVVLTemplateAsMetaTemplate, aFieldValueVVLFromLib, cboFieldNameFromLib) = False Then Exit Sub
            If cboFieldNameFromLib.Items.Count = 0 Then
                ' A template with no fields clears the library list and exits before the label
                ' update, so lblVVLTemplatePath keeps the previous path.
                InsertMessage("Selected VVL template file " & strGivenFilePath & " has no values", True)
                lstFieldValueFromVVLLib.Items.Clear()
                Exit Sub
            Else
                If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                    ' Without a selected database field, only the database-side values are
                    ' cleared; the library side stays as the pre-scan left it.
                    aFieldValueVVLFromDB.Clear()
                Else
                    ' blnStartReact is cleared around the index change so that change-driven
                    ' handlers ignore it; it must be set back to True right after.
                    blnStartReact = False
                    cboFieldNameFromLib.SelectedIndex = 0
                    blnStartReact = True 'The preocedures thereafter depends on blnStartReact flag

                    Dim strVVLTableName As String = cboFieldNameFromLib.Items(0).TableName.ToString, strVVLFieldName As String = cboFieldNameFromLib.Items(0).FieldName.ToString, strVVLFieldValue As String
                    ' The first field entry supplies table and field names. Its value source is
                    ' the entry's FieldValue for a meta template, otherwise the template file path
                    ' itself.
                    If blnOpenVVLTemplateAsMetaTemplate = True Then
                        strVVLFieldValue = cboFieldNameFromLib.Items(0).FieldValue.ToString
                    Else
                        strVVLFieldValue = strGivenFilePath
                    End If

                    If PopulateVVLArrayListFromLib(strVVLFieldValue, strVVLTableName, strVVLFieldName) = False Then
                        ' If population fails, the library values are emptied rather than left
                        ' partly filled.
                        aFieldValueVVLFromLib.Clear()
                    End If
                End If
            End If
            ' Matches are marked before either list is redrawn, and the label takes the new path
            ' last, so it changes only when this sequence got this far.
            MarkMatchedFieldValue()
            ShowVVLsFromLib()
            ShowVVLsFromDB()
            lblVVLTemplatePath.Text = strGivenFilePath
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuCopyToClipboard_VVL_Library_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_VVL_Library.Click
        Try
            If lstFieldValueFromVVLLib.Items.Count = 0 Then Exit Sub
            Dim strMessage As String = ""
            ' The message only records which of the three options was checked, and stays empty if
            ' none is. The copied text is whatever the list currently shows.
            If optShowM_VVL.Checked = True Then strMessage = "Copy matched field values to system clipboard"
            If optShowAll_VVL.Checked = True Then strMessage = "Copy all field values to system clipboard"
            If optShowUM_VVL.Checked = True Then strMessage = "Copy unmatched field values to system clipboard"
            ' Each item's ToString is joined with vbCrLf, so three items "A", "B", "C" give one
            ' string with two line breaks.
            Dim strValueCopied As String = lstFieldValueFromVVLLib.Items(0).ToString
            For i As Integer = 1 To lstFieldValueFromVVLLib.Items.Count - 1
                strValueCopied = strValueCopied & vbCrLf & lstFieldValueFromVVLLib.Items(i).ToString
            Next
            Clipboard.SetDataObject(strValueCopied)
            InsertMessage(strMessage, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSaveGroupVVL_Library_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuSaveGroupVVL_Library.Click
        Try
            Dim strMessage As String = ""

            ' The chosen sentence becomes the save dialog's title. Any exception in this handler
            ' is swallowed silently.
            If optShowM_DB.Checked = True Then strMessage = "Save matched items as a new Valid Value List File"
            If optShowAll_DB.Checked = True Then strMessage = "Save all items as a new Valid Value List File"
            If optShowUM_DB.Checked = True Then strMessage = "Save unmatched items as a new Valid Value List File"
            SaveListItemAsGroup_VVL(lstFieldValueFromVVLLib, strMessage)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SaveListItemAsGroup_VVL(ByVal lstGivenListBox As ListBox, ByVal strGivenMsg As String)
        Try
            ' An empty list stops here before the save dialog opens.
            If lstGivenListBox.Items.Count = 0 Then
                MessageBox.Show("The current Value List is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strGivenMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            Dim strGroupPath As String = SaveFileDialog1.FileName
            Dim aGroupItems As New ArrayList
            Dim i As Integer
            aGroupItems.Clear()
            For i = 0 To lstGivenListBox.Items.Count - 1
                aGroupItems.Add(lstGivenListBox.Items(i))
            Next

            ' Every list item is saved into the chosen file. The success note is logged only when
            ' SaveValidValueListCollection returns True.
            If SaveValidValueListCollection(aGroupItems, True, strGroupPath) = True Then
                InsertMessage("Valid Value List saved as :" & strGroupPath, False)
            End If
        Catch ex As Exception
            MessageBox.Show("Could not save the Valid Value List " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSetUpRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSetUpRange.Click
        Try
            ' The range dialog gets all database fields, the current field and value selections,
            ' and the dataset's connection settings. Cancel ends the handler with no filter added.
            Dim fFieldRange As New frmSetFieldRange
            With fFieldRange
                .UserAllFieldList = aFiledNamesListFromDB
                .UserFieldSelectedIndex = cboSelectedFieldFromDB.SelectedIndex
                .UserPresetFieldValueVVLFromDB = aFieldValueVVLFromDB
                .UserFieldValueSelectedIndex = lstAllValuesFromDB.SelectedIndex
                .InputDataTableName = Me.InputDataTableName
                .ConnectionString = SelectedDataset.ConnectionString
                .ConnectionTypeIndex = SelectedDataset.ConnectionTypeIndex
                .ShowDialog()
                If .UserCanceled = True Then Exit Sub
            End With

            Dim objFilter As New clsValidValueList
            objFilter.CopyFrom(fFieldRange.UserSelectedFilterSavedAsVVL)
            Dim blnAdd As Boolean = True
            ' A filter counts as a duplicate only when FieldName, FieldValidValue and
            ' FieldDescription all match an existing entry. Same field and value with a different
            ' description is still added.
            For i As Integer = 0 To aFieldValueFilters.Count - 1
                If aFieldValueFilters(i).FieldName = objFilter.FieldName AndAlso aFieldValueFilters(i).FieldValidValue = objFilter.FieldValidValue AndAlso aFieldValueFilters(i).FieldDescription = objFilter.FieldDescription Then
                    blnAdd = False
                    Exit For
                End If
            Next i

            If blnAdd = True Then
                ' The new filter goes into both aFieldValueFilters and cboFilters in the same
                ' step, so their entries stay in the same order and index positions line up.
                aFieldValueFilters.Add(objFilter)
                cboFilters.Items.Add(objFilter)
            End If
        Catch ex As Exception
            ' Errors are shown in a message box and also logged to the form's message list with
            ' the error flag.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
End Class
End Namespace
