' Provides the data-checker form's context-menu and label handlers. They clean text values in the
' selected database field, manage a list of value filters, and open the database file, its folder
' or the message log. The cleanup handlers scan the values already loaded in lstAllValuesFromDB to
' work out how many times a one-character UPDATE must be repeated. They run it through
' RunQueryGeneral against SelectedDataset and, on success, flag tabDataChecker and tabQuery for
' refresh and call ForceRefreshWhenDatabaseChanged. Filters are held twice, in aFieldValueFilters
' and as cboFilters items after three fixed leading entries, so every add or remove touches both;
' the show and delete handlers get their WHERE clause from CheckFieldFilters.
Imports System.Collections
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports EltaTix
Imports ValiTest
Imports adodb
Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form








    ''' <summary>
    ''' Strips leading and trailing spaces from the values of the selected text field by repeating
    ''' single-character UPDATEs. Example: if the list holds "  ab" and " c ", the scan finds a
    ''' leading maximum of 2 and a trailing maximum of 1, so the left query runs twice, the right
    ''' query once, and the log reports 3 times.
    ''' </summary>
    Private Sub cmnuTruncate_Field_Click(sender As Object, e As EventArgs) Handles cmnuTruncate_Field.Click
        Dim strSQL As String
        Dim strFieldName As String
        Dim blnSuccess As Boolean
        Dim intRecordLoop As Integer
        Dim intShortDataItemCount As Integer
        Dim intMaxCharactorLEFTRemoveCount As Integer
        Dim intMaxCharactorRIGHTRemoveCount As Integer
        Dim intLeftBlankCharacterCount As Integer
        Dim intRightBlankCharacterCount As Integer
        Dim intRemovingIndex As Integer
        Dim strItemValue As String
        Dim strAddressValue As String

        ' SelectedIndex -1 means no field is picked; SelectedItem would be Nothing in the lines
        ' below.
        If cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The combo item carries the column name in FieldValidValue and its .NET type name in
        ' FieldDataFormat; only System.String columns pass, since the SQL applies Mid and Len to
        ' the value.
        strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString
        If Not cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToLower = "system.string" Then
            MessageBox.Show("This feature is only available to Text field. Selected field type: " & cboSelectedFieldFromDB.SelectedItem.FieldDataFormat, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            intRecordLoop = 0
            intRemovingIndex = 0
            intMaxCharactorLEFTRemoveCount = 0
            intMaxCharactorRIGHTRemoveCount = 0
            intLeftBlankCharacterCount = 0
            intRightBlankCharacterCount = 0
            strItemValue = ""
            strAddressValue = ""

            ' The scan reads the values shown in the list rather than the table, so the pass
            ' counts are only as accurate as the list is current.
            For intRecordLoop = 0 To lstAllValuesFromDB.Items.Count - 1
                strItemValue = lstAllValuesFromDB.Items(intRecordLoop).ToString
                ' Empty values are skipped; they have no leading or trailing space, and the SQL
                ' also excludes them with <> ''.
                If Len(strItemValue) > 0 Then
                    ' These two counters only record whether any value starts or ends with a
                    ' space; they decide which query runs, not how many times.
                    If Mid(strItemValue, 1, 1) = Chr(32) Then intLeftBlankCharacterCount = intLeftBlankCharacterCount + 1
                    If Mid(strItemValue, Len(strItemValue), 1) = Chr(32) Then intRightBlankCharacterCount = intRightBlankCharacterCount + 1

                    ' Strips one leading space at a time from a copy and keeps the longest run
                    ' seen across all values; that maximum becomes the number of left-hand UPDATE
                    ' passes.
                    intRemovingIndex = 0
                    strAddressValue = strItemValue
                    Do While Mid(strAddressValue, 1, 1) = Chr(32)
                        intRemovingIndex = intRemovingIndex + 1
                        If intRemovingIndex > intMaxCharactorLEFTRemoveCount Then intMaxCharactorLEFTRemoveCount = intRemovingIndex
                        strAddressValue = Mid(strAddressValue, 2)
                    Loop

                    intRemovingIndex = 0
                    strAddressValue = strItemValue
                    ' The Len guard ends the loop once an all-space value has been emptied; for "
                    ' " both maxima can reach 3.
                    Do While Len(strAddressValue) > 0 AndAlso Mid(strAddressValue, Len(strAddressValue), 1) = Chr(32)
                        intRemovingIndex = intRemovingIndex + 1
                        If intRemovingIndex > intMaxCharactorRIGHTRemoveCount Then intMaxCharactorRIGHTRemoveCount = intRemovingIndex
                        strAddressValue = Mid(strAddressValue, 1, Len(strAddressValue) - 1)
                    Loop

                End If
            Next

            If intLeftBlankCharacterCount = 0 AndAlso intRightBlankCharacterCount = 0 Then
                MessageBox.Show("No need to perform the action.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' intRemovingIndex is reused from here on as the count of successful query runs across
            ' both passes, reported in the log at the end.
            blnSuccess = False
            intRemovingIndex = 0
            If intLeftBlankCharacterCount > 0 Then
                ' Each run removes exactly one leading space from every non-empty row that still
                ' starts with one, so rows with shorter runs simply stop matching on later passes.
                strSQL = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = Mid([" & strFieldName & "],2) WHERE [" & strFieldName & "] <> '' AND Mid([" & strFieldName & "],1,1)=' '"
                ' The statement goes through TableAndFieldNameHandler for the connection type
                ' once, before the repeat loop, and the same text is then executed on each pass.
                g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
                Me.Cursor = Cursors.WaitCursor
                ' A failed run is not retried and does not stop later runs; the half-second pause
                ' follows only successful ones, so N successful passes add about N/2 seconds.
                For intRecordLoop = 0 To intMaxCharactorLEFTRemoveCount - 1
                    If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                        intRemovingIndex = intRemovingIndex + 1
                        blnSuccess = True
                        Threading.Thread.Sleep(500)
                    End If
                Next
            End If
            If intRightBlankCharacterCount > 0 Then
                ' Same pattern for the tail: each run drops the final character from non-empty
                ' rows whose last character is a space.
                strSQL = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = Mid([" & strFieldName & "],1,Len([" & strFieldName & "])-1) " & " WHERE [" & strFieldName & "] <> '' AND Mid([" & strFieldName & "],Len([" & strFieldName & "]), 1)=' '"
                g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
                Me.Cursor = Cursors.WaitCursor
                For intRecordLoop = 0 To intMaxCharactorRIGHTRemoveCount - 1
                    If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                        intRemovingIndex = intRemovingIndex + 1
                        blnSuccess = True
                        Threading.Thread.Sleep(500)
                    End If
                Next

            End If

            ' Refresh happens only if at least one run succeeded; the "Need Refresh" tags mark the
            ' other tabs to reload.
            If blnSuccess Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()

                InsertMessage(" - Field [" & strFieldName & "] value truncated:  " & intRemovingIndex & " times.", False)
            End If

        Catch exp As Exception
            ' Inside the Catch block the Err object reflects the caught exception, so its
            ' description and number are what is shown.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        Finally
            ' Finally restores the cursor on every exit, including the early "No need" Exit Sub
            ' inside the Try.
            Me.Cursor = Cursors.Default

        End Try
    End Sub


    ''' <summary>
    ''' Removes line-feed characters (Chr(10)) from the selected text field, one per row per pass.
    ''' Example: if the most line feeds in any listed value is 2, the UPDATE runs twice; a row with
    ''' one line feed is cleaned on the first pass and no longer matches the WHERE on the second.
    ''' </summary>
    Private Sub cmnuRemoveHiddenChars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveHiddenChars.Click
        Dim blnSuccess As Boolean
        Dim intRecordLoop As Integer
        Dim inthiddenChararctorCount As Integer
        Dim intMaxRemoveCount As Integer
        Dim intSelectedRecourdIndex As Integer
        Dim strlongestText As String
        Dim strFieldName As String
        Dim strSQL As String
        Dim strItem As String
        Dim strSecondItem As String

        Try

            ' Only connection type indexes 0 and 1 continue; the statement below relies on the
            ' Mid, InStr and Chr expression functions.
            If SelectedDataset.ConnectionTypeIndex > 1 Then
                MessageBox.Show("Only works on Access database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The list selection is saved here and put back after a successful refresh.
            intSelectedRecourdIndex = lstAllValuesFromDB.SelectedIndex
            strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString
            If Not cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToLower = "system.string" Then
                MessageBox.Show("This feature is only available to Text field. Selected field type: " & cboSelectedFieldFromDB.SelectedItem.FieldDataFormat, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            inthiddenChararctorCount = 0
            intMaxRemoveCount = 0
            strItem = ""
            strSecondItem = ""

            For intRecordLoop = 0 To lstAllValuesFromDB.Items.Count - 1
                strItem = lstAllValuesFromDB.Items(intRecordLoop).ToString
                ' Removing vbLf and comparing lengths counts the line feeds in a value; the
                ' largest count across all values is the number of passes. Carriage returns are
                ' not counted or removed.
                strSecondItem = strItem.Replace(vbLf, "")
                If (Len(strSecondItem) < Len(strItem)) Then
                    If (intMaxRemoveCount < Len(strItem) - Len(strSecondItem)) Then intMaxRemoveCount = Len(strItem) - Len(strSecondItem)
                End If
            Next

            If intMaxRemoveCount = 0 Then
                MessageBox.Show("No need to perform the action.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The new value joins the text before the first line feed with the text after it, and
            ' only rows where InStr finds one are touched, so each pass removes exactly one line
            ' feed per row.
            strlongestText = "UPDATE [" & InputDataTableName & "] SET [" & strFieldName & "] = " _
                    & "MID([" & strFieldName & "], 1, instr([" & strFieldName & "], Chr(10)) -1 ) &  " _
                    & "MID([" & strFieldName & "], instr([" & strFieldName & "], Chr(10)) + 1 )  " _
                    & "WHERE (InStr([" & strFieldName & "],Chr(10))> 0) "
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strlongestText)

            Me.Cursor = Cursors.WaitCursor
            blnSuccess = False
            ' As in the truncate handler, a failed run is skipped without retry and each success
            ' is followed by a half-second pause.
            For intRecordLoop = 0 To intMaxRemoveCount - 1
                If RunQueryGeneral(strlongestText, SelectedDataset.ConnectionString) Then
                    blnSuccess = True
                    Threading.Thread.Sleep(500)
                End If
            Next

            If blnSuccess Then
                tabDataChecker.Tag = "Need Refresh"
                tabQuery.Tag = "Need Refresh"
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()

                InsertMessage(" - Field [" & strFieldName & "] value was normalized by removing hidden character ASCII(10).", False)
                lstAllValuesFromDB.SelectedIndex = intSelectedRecourdIndex

            End If

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub


    ''' <summary>
    ''' Adds the value selected in the list as a filter on the selected field, unless a filter with
    ''' the same field and value already exists.
    ''' </summary>
    Private Sub cmnuAddAsNewFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddAsNewFilter.Click
        Dim blnSuccess As Boolean
        Dim intRecordLoop As Integer
        Dim objNew As clsValidValueList
        Dim strSqlEndPart As String

        Try
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                InsertMessage("please select a valid Field", True)
                Exit Sub
            End If

            objNew = New clsValidValueList
            ' The table name is stored bracketed, while the field name is the bare column name
            ' taken from the combo item.
            objNew.FieldTableName = "[" & InputDataTableName & "]"
            objNew.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            ' A value must also be selected in the list, since its FieldValidValue is read here;
            ' an exception at this point is reported by the Catch.
            objNew.FieldValidValue = lstAllValuesFromDB.SelectedItem.FieldValidValue
            strSqlEndPart = ""
            ' ValiTest_GetSQL_InConditionPhase fills strSqlEndPart with the condition for this
            ' field and value under the current connection type; when it returns False nothing is
            ' added. The condition text is kept in FieldDescription.
            If Not objValiTestActions.ValiTest_GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, objNew.FieldValidValue, strSqlEndPart, SelectedDataset.ConnectionTypeIndex) Then Exit Sub
            objNew.FieldDescription = strSqlEndPart

            blnSuccess = True

            ' Duplicates are judged on field name and value only; FieldDescription is not
            ' compared.
            For intRecordLoop = 0 To aFieldValueFilters.Count - 1
                If aFieldValueFilters.Item(intRecordLoop).FieldName = objNew.FieldName _
                            AndAlso aFieldValueFilters.Item(intRecordLoop).FieldValidValue = objNew.FieldValidValue Then
                    blnSuccess = False
                    Exit For
                End If
            Next

            If blnSuccess Then
                ' The filter goes into both the list and the combo so the two stay parallel; the
                ' delete and reset handlers remove from both.
                aFieldValueFilters.Add(objNew)
                cboFilters.Items.Add(objNew)
            End If

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        End Try

    End Sub


    ''' <summary>
    ''' cboFilters indexes 0 to 2 are fixed entries that are never deleted; a count of exactly three
    ''' means no user filters exist.
    ''' </summary>
    Private Sub cmnuDeleteFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteFilter.Click
        Dim intRecordLoop As Integer

        Try
            If cboFilters.SelectedIndex <= 2 OrElse cboFilters.Items.Count = 3 Then Exit Sub

            ' Searches from the end and removes only the first filter that SimplySameAs matches,
            ' so at most one list entry goes per click.
            For intRecordLoop = aFieldValueFilters.Count - 1 To 0 Step -1
                If cboFilters.SelectedItem.SimplySameAs(aFieldValueFilters(intRecordLoop)) Then
                    aFieldValueFilters.RemoveAt(intRecordLoop)
                    Exit For
                End If
            Next

            ' The combo entry is removed whether or not a list match was found, then selection
            ' moves to fixed entry 1.
            cboFilters.Items.RemoveAt(cboFilters.SelectedIndex)
            cboFilters.SelectedIndex = 1

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Clears all user filters while keeping the three fixed combo entries.
    ''' </summary>
    Private Sub cmnuResetFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetFilters.Click
        Dim intRecordLoop As Integer

        Try
            If cboFilters.Items.Count = 3 Then Exit Sub

            ' Removing from the highest index down keeps the remaining indexes valid; entries 0 to
            ' 2 are never touched.
            For intRecordLoop = cboFilters.Items.Count - 1 To 3 Step -1
                cboFilters.Items.RemoveAt(intRecordLoop)
            Next
            aFieldValueFilters.Clear()
            cboFilters.SelectedIndex = 0

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Opens an editable grid of the rows matched by the current filter choice. Selections 0 and 2
    ''' are rejected; 1 and any user filter from index 3 up continue.
    ''' </summary>
    Private Sub cmnuShowRecords_Filters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowRecords_Filters.Click
        Dim frmGenericTable As frmShowTable
        Dim strWhereSql As String
        Dim strSelect As String

        Try
            If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
                MessageBox.Show("Filter is not selected. ", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            strWhereSql = ""
            ' CheckFieldFilters returns the WHERE text through its argument; a False result or
            ' empty text ends the handler without a message.
            If Not CheckFieldFilters(strWhereSql) Then Exit Sub
            If Len(strWhereSql) = 0 Then Exit Sub
            InsertMessage(strWhereSql, False)

            strSelect = "[" & InputDataTableName & "]"
            frmGenericTable = New frmShowTable
            frmGenericTable.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            frmGenericTable.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            frmGenericTable.ShowRecordsNumber = 0
            frmGenericTable.SQL_Statement = "SELECT * FROM " & strSelect & " WHERE " & strWhereSql
            ' With DataIsReadOnly False the user can edit rows, and UpdatedChanges after the modal
            ' dialog closes decides whether to stamp the change time and refresh.
            frmGenericTable.DataIsReadOnly = False

            frmGenericTable.ShowDialog()
            If frmGenericTable.UpdatedChanges Then
                datTimeStampWhenDataFromDBChanged = Now()
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Table was opened and changed manually (opened with field - value : " & strWhereSql, False)
            End If

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Deletes every row matching the current filter selection after a confirmation dialog; the
    ''' same rejection of selections 0 and 2 applies as in the show handler.
    ''' </summary>
    Private Sub cmnuDeleteRecords_Filter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteRecords_Filter.Click
        Dim strSQL As String
        Dim strSelect As String
        Dim strWhereSql As String

        Try
            If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
                MessageBox.Show("Filter is not selected. ", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim frmConfirmDelete As New ValiTest.frmConfirmDelete
            With frmConfirmDelete
                .PreSetAsk = True
                .PreSetAsQA = True
                .ShowDialog()
                ' Nothing is built or run unless the dialog reports ConfirmedDelete.
                If Not .ConfirmedDelete Then Exit Sub
            End With

            strWhereSql = ""
            If Not CheckFieldFilters(strWhereSql) Then Exit Sub
            If Len(strWhereSql) = 0 Then Exit Sub
            InsertMessage(strWhereSql, False)

            strSelect = "[" & InputDataTableName & "]"
            strSQL = "DELETE  FROM " & strSelect & " WHERE " & strWhereSql
            ' The statement is rewritten for the connection type, date/time formatting first and
            ' then table and field names, before the single DELETE run.
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            Me.Cursor = Cursors.WaitCursor
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString) Then
                datTimeStampWhenDataFromDBChanged = Now()
                blnUserMadeChanges = True
                ForceRefreshWhenDatabaseChanged()
                InsertMessage(" - Records deleted: " & strWhereSql, False)
            End If

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Sub


    ''' <summary>
    ''' Double-clicking the label blanks the rename source label and the target text box.
    ''' </summary>
    Private Sub lblDataCheckerRenaming_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDataCheckerRenaming.DoubleClick
        ClearValueLableAndTextbox(lblSelectedValueFrom, txtSelectedValueTo)
    End Sub


    ''' <summary>
    ''' Resets the selection of both field combos and empties the value list.
    ''' </summary>
    Private Sub lblUpdateFieldCombox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpdateFieldCombox.DoubleClick
        Me.cboSelectedFieldFromDB.SelectedIndex = -1

        Me.lstAllValuesFromDB.Items.Clear()
        Me.cboSelectedFieldFromDB2.SelectedIndex = -1
    End Sub


    Private Sub lblFilterCombox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFilterCombox.DoubleClick

        ' Index 0 is the first fixed filter entry, the same one that the reset handler selects.
        Me.cboFilters.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' The label text is saved into its Tag before both controls are cleared, so the previous value
    ''' can still be read.
    ''' </summary>
    Private Sub ClearValueLableAndTextbox(ByRef lblGivenLable As Label, ByRef txtGivenTextBox As TextBox)
        Try
            lblGivenLable.Tag = lblGivenLable.Text
            lblGivenLable.Text = ""
            txtGivenTextBox.Text = ""

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private Sub cmnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFile.Click
        OpenDbFile()
    End Sub


    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        OpenDbFolder()
    End Sub


    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        CopyAllMesgs()
    End Sub

    ''' <summary>
    ''' Connection type 0 is handled as a file on disk, opened with its default application only if
    ''' the path is set and exists. Other types open frmOpenSQLAndSelectTable with the connection
    ''' string and do not require a table choice on leaving.
    ''' </summary>
    Private Sub OpenDbFile()
        Try
            If SelectedDataset.ConnectionTypeIndex = 0 Then
                If Len(CurrentWorkingOnDatabasePath) > 0 AndAlso File.Exists(CurrentWorkingOnDatabasePath) Then
                    Process.Start(CurrentWorkingOnDatabasePath)
                End If
            Else
                Dim frmSQLDatabases As New frmOpenSQLAndSelectTable
                With frmSQLDatabases
                    .SQLConnection = SelectedDataset.ConnectionString
                    .NeedPickTableWhenLeave = False
                    .ConnectionTypeIndex = SelectedDataset.ConnectionTypeIndex
                    .ShowDialog()
                End With
            End If

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Tries the dataset's own folder first and falls back to DefaultTempFolder when that path is
    ''' empty or missing; each successful open exits early, so only one folder is shown.
    ''' </summary>
    Private Sub OpenDbFolder()
        Try
            Dim strDefaultFolder As String
            If SelectedDataset.ConnectionTypeIndex = 0 Then
                If Len(CurrentWorkingOnDatabasePath) > 0 Then
                    Dim strTmpPath As String = Path.GetDirectoryName(CurrentWorkingOnDatabasePath)
                    If Directory.Exists(strTmpPath) Then
                        Process.Start(strTmpPath)
                        Exit Sub
                    End If
                End If
            Else
                ' Path.GetDirectoryName drops the last path segment, so this opens the folder that
                ' contains it; for example, D:\Work\Set1 gives D:\Work.
                Dim strTmpPath As String = Path.GetDirectoryName(SelectedDataset.EpiDatasetFolder)
                If Directory.Exists(strTmpPath) Then
                    Process.Start(strTmpPath)
                    Exit Sub
                End If

            End If
            strDefaultFolder = g_objEpiphinyConfig.DefaultTempFolder
            If Directory.Exists(strDefaultFolder) Then Process.Start(strDefaultFolder)

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Joins every non-empty entry of strAllMsgs, each preceded by a line break, and puts the
    ''' result on the clipboard; the text therefore begins with a line break.
    ''' </summary>
    Private Sub CopyAllMesgs()
        Dim intLoop As Integer
        Dim strText As String

        Try
            strText = ""
            For intLoop = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(intLoop)) > 0 Then strText = strText & ControlChars.NewLine & strAllMsgs(intLoop)
            Next

            Clipboard.SetDataObject(strText)

        Catch exp As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


    End Sub

    ''' <summary>
    ''' Raised for owner-drawn panels; whenever stpMessage is drawn, ProgressBar1 is moved onto that
    ''' panel's bounds so the bar sits over the message panel.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is stpMessage Then
            Dim r As Rectangle = sbdevent.Bounds
            Dim rect As New Rectangle(r.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = rect
        End If
    End Sub

End Class
End Namespace
