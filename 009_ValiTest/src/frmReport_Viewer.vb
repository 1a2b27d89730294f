' Lets the report form edit its reference libraries and manage the field-value filters used to
' query the input data table. Each library editor checks that its path label points to an existing
' file, works out which item is selected, and opens a modal editor. If that editor reports
' changes, the library is reloaded and the form's lists are refreshed. Filters are held in
' aFieldValueFilters and mirrored as cboFilters entries after the three fixed entries at indexes
' 0–2, and the add, delete and reset handlers keep the two in step. CheckFieldFilters turns them
' into a WHERE clause for the record viewer, and Option Compare Text makes every string equality
' here, including the duplicate checks, case-insensitive.
Option Compare Text

Imports System.IO
Imports EltaTix

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Library..."

    ''' <summary>
    ''' The path is rejected when it is empty, still shows the "Empty, error!" placeholder, or names
    ''' a missing file. The editor then receives an index into aParameterListFromLib, not a list-box
    ''' position.
    ''' </summary>
    Private Sub EditSelectedLibrary_P()
        Try
            If Len(lblPath_P.Text) = 0 OrElse (lblPath_P.Text = "Empty, error!") OrElse File.Exists(lblPath_P.Text) = False Then
                MessageBox.Show("Please set up a valid Parameter Library first.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim frmParameterEditor As New frmLibraryParameter
            frmParameterEditor.WorkingOnGroupPath = lblPath_P.Text
            Dim intChangeIndex As Integer = 0, i As Integer = 0
            Dim strSelectedItemName As String = ""
            ' The matched/unmatched options show only part of the library, so a list position may
            ' not match the library index, and the item is looked up by name instead. The index
            ' stays 0 if no name matches. With no selection, Items(-1) throws and the Catch below
            ' reports it.
            If optShowMP_Lib.Checked = True OrElse optShowUMP_Lib.Checked = True Then
                strSelectedItemName = lstParameterFromLib.Items(lstParameterFromLib.SelectedIndex).ToString
                For i = 0 To aParameterListFromLib.Count - 1
                    If strSelectedItemName = aParameterListFromLib(i).ToString Then
                        intChangeIndex = i
                        Exit For
                    End If
                Next i
            Else
                ' When neither subset option is checked, the list position is passed on unchanged
                ' as the library index.
                intChangeIndex = lstParameterFromLib.SelectedIndex
            End If
            frmParameterEditor.SelectedItemIndex = intChangeIndex
            frmParameterEditor.ShowDialog()

            ' The library is reloaded from the file before marking and redisplaying, so both the
            ' library list and the database list reflect the edited file.
            If frmParameterEditor.RequestRefreshWhenClose = True Then
                FindAllParametersFromLib(lblPath_P.Text, aParameterListFromLib, True)
                MarkMatchedParameter()
                ShowParametersFromLib()
                ShowParametersFromDB()
            End If
        Catch ex As Exception
            ' Err.Description and Err.Number are the Visual Basic Err object's view of the
            ' exception just caught.
            MessageBox.Show("Could not edit the library." & ControlChars.CrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuEditLibraryL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEditLibraryL.Click
        EditSelectedLibrary_L()
    End Sub
    ''' <summary>
    ''' Works like EditSelectedLibrary_P, but uses the location path label, the matched/unmatched
    ''' location options, aLocationListFromLib and the location editor.
    ''' </summary>
    Private Sub EditSelectedLibrary_L()
        Try
            If Len(lblPath_L.Text) = 0 OrElse (lblPath_L.Text = "Empty, error!") OrElse File.Exists(lblPath_L.Text) = False Then
                MessageBox.Show("Please set up a valid Location Library first.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim frmLocationEditor As New frmLibraryLocation
            frmLocationEditor.WorkingOnGroupPath = lblPath_L.Text
            Dim intChangeIndex As Integer = 0, i As Integer = 0
            Dim strSelectedItemName As String = ""
            If optShowML_Lib.Checked = True OrElse optShowUML_Lib.Checked = True Then
                strSelectedItemName = lstLocationFromLib.Items(lstLocationFromLib.SelectedIndex).ToString
                For i = 0 To aLocationListFromLib.Count - 1
                    If strSelectedItemName = aLocationListFromLib(i).ToString Then
                        intChangeIndex = i
                        Exit For
                    End If
                Next i
            Else
                intChangeIndex = lstLocationFromLib.SelectedIndex
            End If
            frmLocationEditor.SelectedItemIndex = intChangeIndex
            frmLocationEditor.ShowDialog()

            If frmLocationEditor.RequestRefreshWhenClose = True Then
                FindAllLocationsFromLib(lblPath_L.Text, aLocationListFromLib, True)
                MarkMatchedLocation()
                ShowLocationsFromLib()
                ShowLocationsFromDB()
            End If
        Catch ex As Exception
            MessageBox.Show("Could not edit the library." & ControlChars.CrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuEditLibraryQ_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEditLibraryQ.Click
        EditSelectedLibrary_Q()
    End Sub
    Private Sub cmnuEditLibraryU_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEditLibraryU.Click
        EditSelectedLibrary_U()
    End Sub
    Private Sub cmnuEditLibraryVVL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEditLibraryVVL.Click
        EditSelectedLibrary_VVL()
    End Sub
    ''' <summary>
    ''' The label's Tag holds the text shown when no library is set, so a path equal to the Tag
    ''' counts as unset. A Tag of Nothing makes ToString throw, and the Catch handles it.
    ''' </summary>
    Private Sub EditSelectedLibrary_Q()
        Try
            Dim strSelectedFilePath As String
            strSelectedFilePath = lblVVL_Qualifier.Text
            If strSelectedFilePath = lblVVL_Qualifier.Tag.ToString OrElse File.Exists(strSelectedFilePath) = False Then
                MessageBox.Show("Please set up a valid Qualifier Library first.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If Len(strSelectedFilePath) > 0 AndAlso File.Exists(strSelectedFilePath) = True Then
                ' With no selection, the editor gets a fresh empty item. Otherwise the list's own
                ' item object is passed.
                Dim objQualifierItem As New clsValidValueList
                If lstQualifierFromLib.SelectedIndex <> -1 Then
                    objQualifierItem = lstQualifierFromLib.Items(lstQualifierFromLib.SelectedIndex)
                End If
                ' The qualifier UI is reopened only when the editor reports that it updated
                ' something.
                If EditSelectedLibraryAsVVL(strSelectedFilePath, objQualifierItem) Then
                    OpenFileAndRefreshUI_Q(strSelectedFilePath)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Same flow as EditSelectedLibrary_Q, applied to the unit/medium label, its list and its
    ''' refresh routine.
    ''' </summary>
    Private Sub EditSelectedLibrary_U()
        Try
            Dim strSelectedFilePath As String
            strSelectedFilePath = Me.lblVVL_Unit.Text
            If strSelectedFilePath = Me.lblVVL_Unit.Tag.ToString OrElse File.Exists(strSelectedFilePath) = False Then
                MessageBox.Show("Please set up a valid Unit/Medium Library first.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            If Len(strSelectedFilePath) > 0 AndAlso File.Exists(strSelectedFilePath) = True Then
                Dim objUnitItem As New clsValidValueList
                If lstUnitsFromLib.SelectedIndex <> -1 Then
                    objUnitItem = lstUnitsFromLib.Items(lstUnitsFromLib.SelectedIndex)
                End If
                If EditSelectedLibraryAsVVL(strSelectedFilePath, objUnitItem) Then
                    OpenFileAndRefreshUI_U(strSelectedFilePath)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' The chosen file may be a valid value list or a field template.
    ''' ProofReadingTemplateFileAsVVLOrTFD tells them apart through its ByRef flag, and a False
    ''' result ends the edit without a message here.
    ''' </summary>
    Private Sub EditSelectedLibrary_VVL()
        Try
            Dim strSelectedFilePath As String
            strSelectedFilePath = lblVVLTemplatePath.Text
            If Len(strSelectedFilePath) = 0 OrElse _
                (lblVVLTemplatePath.Text = "Empty, error!") OrElse _
                File.Exists(strSelectedFilePath) = False Then
                MessageBox.Show("Please set up a Valid Value Library first.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            If Len(strSelectedFilePath) > 0 AndAlso File.Exists(strSelectedFilePath) = True Then
                Dim objVVLItem As New clsValidValueList
                If lstFieldValueFromVVLLib.SelectedIndex <> -1 Then
                    objVVLItem = lstFieldValueFromVVLLib.Items(lstFieldValueFromVVLLib.SelectedIndex)
                End If
                Dim blnIsTemplateFile As Boolean = False
                If modPreReadXML.ProofReadingTemplateFileAsVVLOrTFD(strSelectedFilePath, blnIsTemplateFile) = False Then
                    Exit Sub
                End If
                If blnIsTemplateFile = True Then
                    ' If the template has no field chosen in cboFieldNameFromLib, the template is
                    ' shown read-only in the field editor. The form refreshes only if that editor
                    ' reports changes.
                    If cboFieldNameFromLib.Items.Count = 0 OrElse cboFieldNameFromLib.SelectedIndex = -1 Then
                        Dim frmTemplateEditor As New frmFieldEditor
                        frmTemplateEditor.WorkingTemplatePath = strSelectedFilePath
                        frmTemplateEditor.OpenAsReadOnly = True
                        frmTemplateEditor.ShowDialog()
                        If frmTemplateEditor.UpdatedChanges Then
                            OpenFileAndRefreshUI_VVL(strSelectedFilePath)
                        End If
                    Else
                        ' The combo value has the form "[Table].[Field]: rest". For "[T].[F]:
                        ' rest", "].[" is found at 3 and "]: " at 7. The table is Mid(s, 2, 1) =
                        ' "T", the field is Mid(s, 6, 7 - 3 - 3) = "F", and the text left over is
                        ' Mid(s, 10) = "rest".
                        Dim strTextPhase As String = cboFieldNameFromLib.SelectedItem.FieldValue.ToString
                        objVVLItem.FieldTableName = Mid(strTextPhase, 2, InStr(strTextPhase, "].[", CompareMethod.Text) - 2)
                        objVVLItem.FieldName = Mid(strTextPhase, InStr(strTextPhase, "].[", CompareMethod.Text) + 3, InStr(strTextPhase, "]: ", CompareMethod.Text) - InStr(strTextPhase, "].[", CompareMethod.Text) - 3)
                        strTextPhase = Mid(strTextPhase, InStr(strTextPhase, "]: ", CompareMethod.Text) + 3)

                        ' The text after "]: " is passed as the file path to edit, but the refresh
                        ' still reopens the template path.
                        If EditSelectedLibraryAsVVL(strTextPhase, objVVLItem) Then
                            OpenFileAndRefreshUI_VVL(strSelectedFilePath)
                        End If
                    End If
                Else
                    If EditSelectedLibraryAsVVL(strSelectedFilePath, objVVLItem) Then
                        OpenFileAndRefreshUI_VVL(strSelectedFilePath)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the valid value list manager in single mode on the given file with the given item
    ''' preselected. It returns True only when the manager says it changed something and needs a
    ''' refresh. Because exceptions also return False, callers skip their refresh after a failure.
    ''' </summary>
    Private Function EditSelectedLibraryAsVVL(ByVal strGivenFilePath As String, ByVal objGivenSelectedItem As clsValidValueList) As Boolean
        Try
            Dim frmVVLManagement As New frmValidValueListManagement
            frmVVLManagement.UserOpenAsSingle = True

            frmVVLManagement.UserCurrentWorkingOnTemplateFilePath = strGivenFilePath
            frmVVLManagement.SelectedValidValueListItem = objGivenSelectedItem
            frmVVLManagement.SelectedDialogueTitle = EPI_ProductName_VT
            frmVVLManagement.SelectedLocalAiFolder = g_objAiFolder
            frmVVLManagement.ShowDialog()
            If frmVVLManagement.UserUpdatedInfoAndNeedRefresh = True Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

#End Region

#Region "Filter setting, case filters..."

    ''' <summary>
    ''' Indexes 0–2 of cboFilters are fixed entries and cannot be deleted. With only those three
    ''' present, there is nothing to remove.
    ''' </summary>
    Private Sub cmnuDeleteFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteFilter.Click
        Dim i As Integer
        Try
            If cboFilters.SelectedIndex <= 2 OrElse cboFilters.Items.Count = 3 Then
                Exit Sub
            End If
            ' Scans backwards and removes only the first stored filter that SimplySameAs matches
            ' against the selected entry. The combo entry itself is then removed by position.
            For i = aFieldValueFilters.Count - 1 To 0 Step -1
                If cboFilters.SelectedItem.SimplySameAs(aFieldValueFilters(i)) = True Then
                    aFieldValueFilters.RemoveAt(i)
                    Exit For
                End If
            Next i
            cboFilters.Items.RemoveAt(cboFilters.SelectedIndex)
            ' Index 1 is the entry that CheckFieldFilters treats as "combine all stored filters".
            cboFilters.SelectedIndex = 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clears every user-added filter. Removal runs from the last index down to 3, so the indexes
    ''' still to be removed stay valid, and the fixed entries at 0–2 are kept.
    ''' </summary>
    Private Sub cmnuResetFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuResetFilters.Click
        Dim i As Integer
        Try
            If cboFilters.Items.Count = 3 Then Exit Sub
            For i = cboFilters.Items.Count - 1 To 3 Step -1
                cboFilters.Items.RemoveAt(i)
            Next i
            aFieldValueFilters.Clear()
            cboFilters.SelectedIndex = 0
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the range dialog with the database's field list, the current field and value
    ''' selections, and the connection details, so the dialog can query the data itself.
    ''' </summary>
    Private Sub cmnuSetUpRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSetUpRange.Click
        Try
            Dim frmFieldRange As New frmSetFieldRange
            frmFieldRange.UserAllFieldList = aFiledNamesListFromDB
            frmFieldRange.UserFieldSelectedIndex = cboSelectedFieldFromDB.SelectedIndex
            frmFieldRange.UserPresetFieldValueVVLFromDB = aFieldValueVVLFromDB
            frmFieldRange.UserFieldValueSelectedIndex = lstAllValuesFromDB.SelectedIndex

            frmFieldRange.InputDataTableName = InputDataTableName
            frmFieldRange.ConnectionString = SelectedDataset.ConnectionString
            frmFieldRange.ConnectionTypeIndex = SelectedDataset.ConnectionTypeIndex

            Call frmFieldRange.ShowDialog()
            If frmFieldRange.UserCanceled = True Then Exit Sub
            ' The dialog's result is copied into a new object, and that new object is what gets
            ' stored and shown.
            Dim c As New clsValidValueList
            c.CopyFrom(frmFieldRange.UserSelectedFilterSavedAsVVL)
            Dim bSetNewID As Boolean = True, i As Integer
            ' A filter counts as a duplicate when its field name, value and description all match
            ' an existing one, compared case-insensitively. Duplicates are silently ignored.
            For i = 0 To aFieldValueFilters.Count - 1
                If aFieldValueFilters(i).FieldName = c.FieldName AndAlso aFieldValueFilters(i).FieldValidValue = c.FieldValidValue AndAlso _
                    aFieldValueFilters(i).FieldDescription = c.FieldDescription Then
                    bSetNewID = False
                    Exit For
                End If
            Next i
            If bSetNewID = True Then
                aFieldValueFilters.Add(c)
                cboFilters.Items.Add(c)
                cboFilters.SelectedIndex = cboFilters.Items.Count - 1
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' The error also goes to the form's message log, with True as the second argument, as
            ' in the other error paths that log.
            Call InsertMessage(Err.Description, True)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a single-value filter from the field chosen in cboSelectedFieldFromDB and the value
    ''' chosen in lstAllValuesFromDB. The table name is wrapped in brackets.
    ''' </summary>
    Private Sub cmnuAddAsNewFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAddAsNewFilter.Click
        Try
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                InsertMessage("please select a valid Field", True)
                Exit Sub
            End If
            Dim c As New clsValidValueList
            Dim bSetNewID As Boolean = True, i As Integer
            c.FieldTableName = "[" & InputDataTableName & "]"
            c.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            c.FieldValidValue = lstAllValuesFromDB.SelectedItem.FieldValidValue

            Dim strDescription As String = ""
            ' GetSQL_InConditionPhase writes the SQL condition for this field and value into
            ' strDescription. A False result abandons the filter.
            If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, c.FieldValidValue, strDescription, SelectedDataset.ConnectionTypeIndex) = False Then
                Exit Sub
            End If
            c.FieldDescription = strDescription

            ' Unlike the range handler, this duplicate test compares only field name and value,
            ' not the description.
            For i = 0 To aFieldValueFilters.Count - 1
                If aFieldValueFilters(i).FieldName = c.FieldName AndAlso aFieldValueFilters(i).FieldValidValue = c.FieldValidValue Then
                    bSetNewID = False
                    Exit For
                End If
            Next i
            If bSetNewID = True Then
                aFieldValueFilters.Add(c)
                cboFilters.Items.Add(c)
                cboFilters.SelectedIndex = cboFilters.Items.Count - 1
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call InsertMessage(Err.Description, True)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the WHERE text for the current filter selection into strReturnWherePhase and returns
    ''' True. It returns False if a condition cannot be built or an exception occurs. When the
    ''' selection is index 1, every stored filter is ANDed in storage order, so filters "A" and "B"
    ''' give "(A) AND (B)", and an empty list gives "".
    ''' </summary>
    Private Function CheckFieldFilters(ByRef strReturnWherePhase As String) As Boolean
        Try
            Dim bOK As Boolean = True
            Dim i As Integer
            Dim strAll As String = ""
            If cboFilters.SelectedIndex = 1 Then
                For i = 0 To aFieldValueFilters.Count - 1
                    If Len(strAll) = 0 Then
                        strAll = "(" & aFieldValueFilters(i).FieldDescription.ToString & ")"
                    Else
                        strAll = strAll & " AND (" & aFieldValueFilters(i).FieldDescription.ToString & ")"
                    End If
                Next i
            Else
                ' With a single filter selected, the current field and value selection is also
                ' considered. If it differs from the selected filter, the user decides whether to
                ' include it.
                If cboSelectedFieldFromDB.SelectedIndex <> -1 AndAlso lstAllValuesFromDB.SelectedIndex <> -1 Then
                    Dim c As New clsValidValueList
                    Dim bSetNewID As Boolean = True, j As Integer
                    c.FieldTableName = "[" & InputDataTableName & "]"
                    c.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
                    c.FieldValidValue = lstAllValuesFromDB.SelectedItem.FieldValidValue
                    Dim strDescription As String = ""
                    If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, c.FieldValidValue, strDescription, SelectedDataset.ConnectionTypeIndex) = False Then
                        Return False
                    End If
                    c.FieldDescription = strDescription
                    If cboFilters.SelectedItem.SimplySameAs(c) = False Then
                        Dim confirmation As System.Windows.Forms.DialogResult
                        confirmation = MessageBox.Show("Include the current field value filter?" & ControlChars.CrLf & strDescription, EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        ' On Yes, the current condition goes first and is also stored as a new
                        ' filter unless it is a duplicate. It is added to the combo without
                        ' changing the selection, so the selected filter is still appended below.
                        If confirmation = System.Windows.Forms.DialogResult.Yes Then
                            strAll = "(" & strDescription & ")"
                            For j = 0 To aFieldValueFilters.Count - 1
                                If aFieldValueFilters(j).FieldName = c.FieldName AndAlso aFieldValueFilters(j).FieldValidValue = c.FieldValidValue Then
                                    bSetNewID = False
                                    Exit For
                                End If
                            Next j
                            If bSetNewID = True Then
                                aFieldValueFilters.Add(c)
                                cboFilters.Items.Add(c)
                            End If
                        End If
                    End If
                End If

                ' With current condition "X" and selected filter "Y", the result is "(X) AND (Y)".
                ' With no current condition it is "(Y) ", including the trailing space.
                If Len(strAll) = 0 Then
                    strAll = "(" & cboFilters.SelectedItem.FieldDescription.ToString & ") "
                Else
                    strAll = strAll & " AND (" & cboFilters.SelectedItem.FieldDescription.ToString & ")"
                End If
            End If
            strReturnWherePhase = strAll

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Only index 1 (all stored filters) or a user-added filter at index 3 or above can be run. No
    ''' selection (-1), index 0 and index 2 are refused.
    ''' </summary>
    Private Sub cmnuShowRecords_Filters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShowRecords_Filters.Click
        Try
            If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
                MessageBox.Show("Filter is not selected. ", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim strWhere As String = ""
            If CheckFieldFilters(strWhere) = False Then Exit Sub
            ' An empty clause, for example from index 1 with no stored filters, ends the action
            ' without a message.
            If Len(strWhere) = 0 Then Exit Sub
            InsertMessage(strWhere, False)
            ' Any "]" inside the table name is doubled so the bracketed identifier stays intact.
            ' For example, "A]B" becomes "[A]]B]".
            Dim strDBTable_FullPath As String = "[" & Replace(InputDataTableName, "]", "]]") & "]"

            Dim objFrmShowTable As New frmShowTable
            objFrmShowTable.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            objFrmShowTable.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            objFrmShowTable.ShowRecordsNumber = 0
            ' The query selects every column of the input table that satisfies the combined
            ' clause. The clause and the full statement are both written to the message log first.
            objFrmShowTable.SQL_Statement = "SELECT * FROM " & strDBTable_FullPath & " WHERE " & strWhere
            InsertMessage(objFrmShowTable.SQL_Statement, False)
            ' Whether the viewer allows edits follows the form's read-only checkbox.
            objFrmShowTable.DataIsReadOnly = Me.chkReadonly.Checked
            objFrmShowTable.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
