' Runs the context-menu actions for two value lists: the list filled from the library
' (lstFieldValueFromVVLLib) and the list filled from the database (lstAllValuesFromDB). A list can
' be copied to the clipboard as text or saved through SaveListItemAsGroup_VVL as a new valid value
' list file. Field value filters come from a range dialog and are kept in two matching
' collections. Both duplicate-key handlers run the same SQL steps in a fixed order: count rows per
' key into tblTempCheckPK, write each count into systemFlag, then act on rows whose flag is not
' '1'. Each step reads what the step before it wrote.
Option Compare Text
Option Explicit On

Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles MouseDown for both lists, so sender is used late-bound. IndexFromPoint returns -1
    ''' when the click lands below the last item. In that case the last item is selected, so a
    ''' right-click on empty space still leaves a selection for the menu commands. An empty list
    ''' keeps -1, and any error is swallowed.
    ''' </summary>
    Private Sub lstFieldValueFromVVLLib_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFieldValueFromVVLLib.MouseDown, lstAllValuesFromDB.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            'show the end list item so user can see they have added.
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                'Resets the item selected after adding to the last item in 
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception
        End Try

    End Sub
    Private Sub cmnuEditLibraryVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditLibraryVVL.Click
        EditSelectedLibrary_VVL()
    End Sub

    ''' <summary>
    ''' Each item is joined with CRLF, with no separator before the first or after the last. For
    ''' example, items A, B and C become "A" CRLF "B" CRLF "C".
    ''' </summary>
    Private Sub cmnuCopyToClipboard_VVL_Library_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_VVL_Library.Click
        'Copy the listbox to clip board
        Dim intIndex As Integer
        Dim strClipBoard As String
        Dim strAllMessage As String
        Try
            If lstFieldValueFromVVLLib.Items.Count = 0 Then
                'nothing in the list to copy
                Exit Sub
            End If

            strAllMessage = ""

            ' The log text follows whichever option button is checked. If none is checked, an
            ' empty message is logged.
            If optShowMVVL_Lib.Checked = True Then
                strAllMessage = "Copy matched field values to system clipboard"
            End If

            If optShowAllVVL_Lib.Checked = True Then
                strAllMessage = "Copy all field values to system clipboard"
            End If

            If optShowUMVVL_Lib.Checked = True Then
                strAllMessage = "Copy unmatched field values to system clipboard"
            End If

            ' Seeding the string with item 0 and looping from 1 is what keeps a separator out of
            ' the front. The empty-list exit above makes Items(0) safe here.
            strClipBoard = lstFieldValueFromVVLLib.Items(0).ToString

            For intIndex = 1 To lstFieldValueFromVVLLib.Items.Count - 1
                strClipBoard = strClipBoard & vbCrLf & lstFieldValueFromVVLLib.Items(intIndex).ToString
            Next intIndex

            ' With the single-argument SetDataObject, the text is not kept on the clipboard once
            ' the application exits.
            System.Windows.Forms.Clipboard.SetDataObject(strClipBoard)

            Call InsertMessage(strAllMessage, False)
        Catch ex As Exception
            ' Err holds the same error as ex, so the dialog shows the exception's message and
            ' number.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only picks the dialog title from the library option buttons; all the saving is done by
    ''' SaveListItemAsGroup_VVL.
    ''' </summary>
    Private Sub cmnuSaveGroupVVL_Library_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupVVL_Library.Click
        Try
            Dim strMsg As String = ""
            If optShowMVVL_Lib.Checked = True Then
                strMsg = "Save matched items as a new Valid Value List File"
            End If
            If optShowAllVVL_Lib.Checked = True Then
                strMsg = "Save all items as a new Valid Value List File"
            End If
            If optShowUMVVL_Lib.Checked = True Then
                strMsg = "Save unmatched items as a new Valid Value List File"
            End If
            Call SaveListItemAsGroup_VVL(lstFieldValueFromVVLLib, strMsg)

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Shared by both save menus. It asks for a target file and copies the list items, as the
    ''' objects they are, into an ArrayList. It then hands them to SaveValidValueListCollection and
    ''' logs only when that returns True. An empty list is refused with a message before any dialog
    ''' opens.
    ''' </summary>
    Private Sub SaveListItemAsGroup_VVL(ByVal lstGivenListBox As ListBox, ByVal strGivenMsg As String)
        Dim arFieldValueCollection As ArrayList
        Dim intIndex As Integer
        Dim strSaveFilePath As String
        Try
            If lstGivenListBox.Items.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("The current Value List is empty.", "User Error", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
                Exit Sub
            End If

            ' FileName is cleared so the dialog never proposes the previous save target.
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = strGivenMsg
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancelling the dialog ends the save with nothing written and nothing logged.
            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            Call ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            strSaveFilePath = SaveFileDialog1.FileName

            arFieldValueCollection = New ArrayList
            arFieldValueCollection.Clear()
            For intIndex = 0 To lstGivenListBox.Items.Count - 1
                arFieldValueCollection.Add(lstGivenListBox.Items(intIndex))
            Next intIndex

            ' A False result leaves both the message list and rtfLog unchanged.
            If SaveValidValueListCollection(arFieldValueCollection, True, strSaveFilePath) = True Then
                Call InsertMessage("Valid Value List saved as :" & strSaveFilePath, False)
                'Add to the rich text box
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Valid Value List saved as :" & strSaveFilePath
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("Could not save the Valid Value List " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Same as the library save menu, but the title comes from the database option buttons and the
    ''' source list is lstAllValuesFromDB.
    ''' </summary>
    Private Sub cmnuSaveGroupVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupVVL.Click
        Try
            Dim strMsg As String = ""
            If optShowM_DB.Checked = True Then
                strMsg = "Save matched items as a new Valid Value List File"
            End If
            If optShowAll_DB.Checked = True Then
                strMsg = "Save all items as a new Valid Value List File"
            End If
            If optShowUM_DB.Checked = True Then
                strMsg = "Save unmatched items as a new Valid Value List File"
            End If
            Call SaveListItemAsGroup_VVL(lstAllValuesFromDB, strMsg)

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the library copy handler for the database list, driven by the database option
    ''' buttons.
    ''' </summary>
    Private Sub cmnuCopyToClipboard_VVL_DB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_VVL_DB.Click
        'Copy the listbox to clip board
        Dim intIndex As Integer
        Dim strClipBoard As String
        Dim strAllMessage As String
        Try
            If lstAllValuesFromDB.Items.Count = 0 Then
                'nothing in the list to copy
                Exit Sub
            End If

            strAllMessage = ""

            If optShowM_DB.Checked = True Then
                strAllMessage = "Copy matched field values to system clipboard"
            End If

            If optShowAll_DB.Checked = True Then
                strAllMessage = "Copy all field values to system clipboard"
            End If

            If optShowUM_DB.Checked = True Then
                strAllMessage = "Copy unmatched field values to system clipboard"
            End If

            strClipBoard = lstAllValuesFromDB.Items(0).ToString

            For intIndex = 1 To lstAllValuesFromDB.Items.Count - 1
                strClipBoard = strClipBoard & vbCrLf & lstAllValuesFromDB.Items(intIndex).ToString
            Next intIndex

            System.Windows.Forms.Clipboard.SetDataObject(strClipBoard)

            Call InsertMessage(strAllMessage, False)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the range dialog seeded with the current field list, the selected field and value
    ''' indexes (which may be -1), and the dataset connection. The dialog's result is copied into a
    ''' new clsValidValueList. That list is added as a filter only if no existing filter has the
    ''' same FieldName and FieldValidValue.
    ''' </summary>
    Private Sub cmnuSetUpRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetUpRange.Click
        Dim frmASFR As frmSetFieldRange
        Dim intIndex As Integer
        Dim objVVL As EltaTix.clsValidValueList
        Dim blNewAssignment As Boolean
        Try
            'Set range for a given field
            'Capture a field
            'Then copy a value list one at a time.
            frmASFR = New frmSetFieldRange
            frmASFR.UserAllFieldList = aFiledNamesListFromDB
            frmASFR.UserFieldSelectedIndex = cboSelectedFieldFromDB.SelectedIndex
            frmASFR.UserPresetFieldValueVVLFromDB = aFieldValueVVLFromDB
            frmASFR.UserFieldValueSelectedIndex = lstAllValuesFromDB.SelectedIndex
            frmASFR.InputDataTableName = InputDataTableName
            frmASFR.ConnectionString = Me.SelectedDataset.ConnectionString
            frmASFR.ConnectionTypeIndex = Me.SelectedDataset.ConnectionTypeIndex

            ' Modal, so the dialog's properties are read only after the user closes it.
            Call frmASFR.ShowDialog()
            If frmASFR.UserCanceled = True Then Exit Sub

            objVVL = New EltaTix.clsValidValueList
            ' The filter kept here is a new object filled by CopyFrom, so it does not depend on
            ' the dialog that is disposed in Finally.
            objVVL.CopyFrom(frmASFR.UserSelectedFilterSavedAsVVL)

            blNewAssignment = True
            'See if this exist
            For intIndex = 0 To aFieldValueFilters.Count - 1
                ' Under Option Compare Text, string comparisons ignore case, so values that differ
                ' only in case count as an existing filter.
                If aFieldValueFilters(intIndex).FieldName = objVVL.FieldName AndAlso aFieldValueFilters(intIndex).FieldValidValue = objVVL.FieldValidValue Then
                    blNewAssignment = False
                    Exit For
                End If
            Next

            If blNewAssignment = True Then
                ' Filters are added to aFieldValueFilters and cboFilters together, so the two stay
                ' in step.
                aFieldValueFilters.Add(objVVL)
                cboFilters.Items.Add(objVVL)
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            ' frmASFR stays Nothing if an error occurs before it is created, hence the check.
            ' Finally also runs on the cancel exit.
            If frmASFR IsNot Nothing Then frmASFR.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds tblTempCheckDups, which holds every row whose key occurs more than once, and opens
    ''' the primary key report on it. Each failed step ends the handler before the next one runs,
    ''' because later SQL reads the tables earlier SQL created.
    ''' </summary>
    Private Sub PrimaryKeyCheckingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaryKeyCheckingToolStripMenuItem.Click
        Dim strSQL, strTempPrimayKeyCheckingTableName As String
        Dim frmRPK As frmReport_PrimaryKey
        Dim blnRunSuccessful As Boolean

        Try

            strTempPrimayKeyCheckingTableName = "tblTempCheckPK"

            ' SELECT ... INTO creates a new table, so any leftover copy is dropped first. If it
            ' cannot be dropped, nothing else runs.
            If DropTableSafely(strTempPrimayKeyCheckingTableName, CurrentWorkingOnDatabasePath) = False Then
                Exit Sub
            End If
            'create table
            strSQL = "SELECT " & Me.FieldAsPrimaryKey & ", COUNT(" & Me.FieldAsPrimaryKey & ") AS CountOfPK INTO tblTempCheckPK  FROM " & Me.InputDataTableName & _
            " GROUP BY " & Me.FieldAsPrimaryKey
            ' The file path is set before ConnectionString is read, so every query targets the
            ' current working database.
            g_objDbConnString.ConnectionFilePath = Me.CurrentWorkingOnDatabasePath
            ' Counts rows per key. For example, keys 5, 5 and 7 give rows (5, 2) and (7, 1).
            blnRunSuccessful = RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, "")
            If blnRunSuccessful = False Then Exit Sub

            'add a system using the number 
            strSQL = "UPDATE " & Me.InputDataTableName & " LEFT JOIN " & strTempPrimayKeyCheckingTableName & " ON " & Me.InputDataTableName & "." & Me.FieldAsPrimaryKey & " = " & strTempPrimayKeyCheckingTableName & "." & Me.FieldAsPrimaryKey & _
                      " SET " & Me.InputDataTableName & ".systemFlag = " & strTempPrimayKeyCheckingTableName & ".CountOfPK"
            ' The LEFT JOIN writes each row's key count into systemFlag, so the example rows get
            ' 2, 2 and 1. A row with a Null key matches nothing, so its flag becomes Null.
            blnRunSuccessful = RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, "")
            If blnRunSuccessful = False Then Exit Sub

            'create a temp table selecting all where the systemflage is >1 - has duplicated pk
            strTempPrimayKeyCheckingTableName = "tblTempCheckDups"
            If DropTableSafely(strTempPrimayKeyCheckingTableName, CurrentWorkingOnDatabasePath) = False Then
                Exit Sub
            End If
            ' Keeps rows whose flag is not '1' (in the example, both rows with key 5). Null flags
            ' fail the comparison, so Null-key rows are left out. Sorting by count and then key
            ' places copies of the same key next to each other.
            strSQL = "SELECT " & Me.InputDataTableName & ".* INTO " & strTempPrimayKeyCheckingTableName & " FROM " & Me.InputDataTableName & " WHERE systemFlag <> '1' " & _
                     " ORDER BY systemFlag, " & Me.FieldAsPrimaryKey
            blnRunSuccessful = RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, "")
            If blnRunSuccessful = False Then Exit Sub

            frmRPK = New frmReport_PrimaryKey

            frmRPK.CurrentWorkingOnDatabasePath = Me.CurrentWorkingOnDatabasePath
            ' The report opens on the duplicates table, not on the input table.
            frmRPK.InputDataTableName = strTempPrimayKeyCheckingTableName
            frmRPK.FieldAsPrimaryKey = Me.FieldAsPrimaryKey

            frmRPK.ShowDialog()
            If frmRPK.UserCanceled = True Then
                Exit Sub
            End If


        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            ' frmRPK is disposed even when an earlier step exits before it is created.
            If frmRPK IsNot Nothing Then frmRPK.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every row whose key occurs more than once, keeping none of the copies. With keys 5,
    ''' 5 and 7, only the row with key 7 remains. The first two SQL steps match the primary key
    ''' check and must run in the same order.
    ''' </summary>
    Private Sub RemoveAllDuplicatedRecordsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveAllDuplicatedRecordsToolStripMenuItem.Click
        Try
            Dim strSQL, strTempPrimayKeyCheckingTableName As String
            Dim blnRunSuccessful As Boolean

            ' The wait cursor is reset in Finally, which also runs on each early Exit Sub.
            Me.Cursor = Cursors.WaitCursor

            strTempPrimayKeyCheckingTableName = "tblTempCheckPK"

            If DropTableSafely(strTempPrimayKeyCheckingTableName, CurrentWorkingOnDatabasePath) = False Then
                Exit Sub
            End If
            'create table
            strSQL = "SELECT " & Me.FieldAsPrimaryKey & ", COUNT(" & Me.FieldAsPrimaryKey & ") AS CountOfPK INTO tblTempCheckPK  FROM " & Me.InputDataTableName & _
            " GROUP BY " & Me.FieldAsPrimaryKey
            g_objDbConnString.ConnectionFilePath = Me.CurrentWorkingOnDatabasePath
            blnRunSuccessful = RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, "")
            If blnRunSuccessful = False Then
                Exit Sub
            End If

            'add a system using the number 
            strSQL = "UPDATE " & Me.InputDataTableName & " LEFT JOIN " & strTempPrimayKeyCheckingTableName & " ON " & Me.InputDataTableName & "." & Me.FieldAsPrimaryKey & " = " & strTempPrimayKeyCheckingTableName & "." & Me.FieldAsPrimaryKey & _
                      " SET " & Me.InputDataTableName & ".systemFlag = " & strTempPrimayKeyCheckingTableName & ".CountOfPK"
            blnRunSuccessful = RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, "")
            If blnRunSuccessful = False Then
                Exit Sub
            End If

            'exclude all duplicated records
            strSQL = "DELETE * FROM " & Me.InputDataTableName & " WHERE systemFlag <> '1'"
            blnRunSuccessful = RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, "")
            If blnRunSuccessful = False Then
                Exit Sub
            End If

            'reload the primary key.
            blnRunSuccessful = RefreshDataGridNewAndFieldList()
            If blnRunSuccessful = False Then Exit Sub


        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
