' Loads a validated value list (VVL) template from XML into aFieldValueVVLFromLib, shows the
' library and database value lists in list boxes filtered by All, Matched or Unmatched radio
' buttons, and keeps the data checker and query tabs in step with database edits. The radio button
' handlers call ShowVVLsFromDB or ShowVVLsFromLib, which only read the FieldFlag values set on the
' shared array lists. Saving grid edits stamps datTimeStampWhenDataFromDBChanged with the current
' time, and each tab keeps the stamp it last refreshed at in its Tag, so a tab refreshes only when
' the two differ. CheckFieldFilters turns stored or freshly selected field filters into a
' bracketed WHERE phrase for querying.
Imports System.Data.OleDb
Imports System.Xml
Imports ValiTest
Imports EltaTix
Imports SensorDataFastLane


Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form

    ' For result dataset


    ' Validated value list (VVL)

    Private Function PopulateVVLArrayListFromLib(ByVal strTemplatePath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String) As Boolean
        '======================================================================================================
        '**Target: Load VVL template to array list from template.
        '**Dependence: "aFieldValueVVLFromLib" (array list)
        'Arguments:
        '    strTemplatePath - The validated data input template file
        'Date: 5/18/2006
        '======================================================================================================
        If Len(strTemplatePath) = 0 Or Not IO.File.Exists(strTemplatePath) Then
            ' An empty path and a path to a missing file both stop here with False, before any
            ' reader is opened, so aFieldValueVVLFromLib keeps whatever it held before.
            InsertMessage("VVL file template path is empty or invalid", True)
            Return False
        End If
        ' The call is rejected only when both names are empty; with one name given, the
        ' case-insensitive comparison below still runs against the empty other name.
        If Len(strGivenTableName) = 0 And Len(strGivenFieldName) = 0 Then
            InsertMessage("Please select valid Table/Field in the VVL file template " & strTemplatePath, True)
            Return False
        End If

        Dim datareader As XmlTextReader = New XmlTextReader(strTemplatePath)
        Dim dstVVLTemplate As DataSet = New DataSet
        Dim dtbFieldsVVL As DataTable = New DataTable
        Dim drwCurrentRow As DataRow
        Dim i As Integer
        Dim objVVL As clsValidValueList
        Dim blnMatchedFound As Boolean
        Dim strVVLTableName, strVVLFieldname, strVVL As String
        Try
            dstVVLTemplate.Clear()
            ' The library list is cleared before parsing, so it ends up empty rather than stale if
            ' the template then turns out to be invalid or empty.
            aFieldValueVVLFromLib.Clear()


            ' ReadXml builds one table per repeated element, so the template must hold
            ' FieldsValidValueList elements for the lookup below to find a table.
            dstVVLTemplate.ReadXml(datareader)

            ' Tables(name) gives Nothing when the XML has no such element, and the check below
            ' treats that as a bad format.
            dtbFieldsVVL = dstVVLTemplate.Tables("FieldsValidValueList")

            datareader.Close()

            '**Check whether the template is invalid
            If dtbFieldsVVL Is Nothing Then
                MessageBox.Show("Invalid file format" & ControlChars.NewLine & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If dtbFieldsVVL.Rows.Count < 1 Then
                MessageBox.Show("File is empty" & ControlChars.NewLine & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            '**Start building return array
            For i = 0 To dtbFieldsVVL.Rows.Count - 1
                drwCurrentRow = dtbFieldsVVL.Rows(i)

                'One row in table "FieldsValidValueList" is a standalone clsValidValueList object
                If drwCurrentRow("FieldTableName") Is Nothing Then Continue For
                If drwCurrentRow("FieldName") Is Nothing Then Continue For
                strVVLTableName = drwCurrentRow("FieldTableName").ToString
                strVVLFieldname = drwCurrentRow("FieldName").ToString

                ' In meta-template mode every row is kept whatever its table and field; otherwise
                ' only rows whose table and field both match the given names, ignoring case, are
                ' kept. For example, "orders"/"qty" matches a request for "ORDERS"/"QTY".
                If blnOpenVVLTemplateAsMetaTemplate Then
                    blnMatchedFound = True
                ElseIf strVVLTableName.ToUpper = strGivenTableName.ToUpper And strVVLFieldname.ToUpper = strGivenFieldName.ToUpper Then
                    blnMatchedFound = True
                Else
                    blnMatchedFound = False
                End If

                If drwCurrentRow("FieldValidValue") Is Nothing Then Continue For
                strVVL = drwCurrentRow("FieldValidValue").ToString

                ' Each row becomes its own clsValidValueList. The object is built even for rows
                ' that did not match, but only matched ones are added to the list.
                objVVL = New clsValidValueList(strVVLTableName, strVVLFieldname, strVVL)
                objVVL.FieldDataFormat = drwCurrentRow("FieldDataFormat").ToString
                objVVL.FieldDescription = drwCurrentRow("FieldDescription").ToString
                ' FieldCategory is optional in the template and is read only when that column
                ' exists, so templates without it still load.
                If dtbFieldsVVL.Columns.Contains("FieldCategory") Then
                    objVVL.FieldCategory = drwCurrentRow("FieldCategory").ToString
                End If

                If blnMatchedFound Then
                    aFieldValueVVLFromLib.Add(objVVL)
                End If
            Next

            dstVVLTemplate.Dispose()

            Return True
        Catch ex As Exception
            datareader.Close()
            ' Any failure while reading or building rows returns False after a message box; rows
            ' added before the failure stay in aFieldValueVVLFromLib.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Fills lstAllValuesFromDB from aFieldValueVVLFromDB according to the checked radio button and
    ''' relabels the three buttons with counts. Does nothing until blnStartReact is set.
    ''' </summary>
    Private Sub ShowVVLsFromDB()
        '*****************************************************************************************************
        '**Purpose: Filter user's choice of values.  (show all values or matched values or unmatched values)
        '**Date: 7/10/2006
        '*****************************************************************************************************
        If Not blnStartReact Then Exit Sub

        Dim i, j, intNumTotal As Integer

        Try
            intNumTotal = aFieldValueVVLFromDB.Count

            lstAllValuesFromDB.Items.Clear()

            j = 0
            For i = 0 To intNumTotal - 1
                ' The matched count covers the whole list whatever filter is shown, so the labels
                ' stay the same across the three views. For example, 10 values with 3 flagged give
                ' "All (10)", "Matched (3)" and "Unmatched (7)".
                If aFieldValueVVLFromDB(i).FieldFlag = True Then j += 1

                If optShowAll_DB.Checked Then
                    ' The colour applies to the whole list box, so black, blue or red marks which
                    ' view is showing rather than single items.
                    lstAllValuesFromDB.ForeColor = Color.Black
                    lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(i))
                ElseIf optShowM_DB.Checked Then
                    lstAllValuesFromDB.ForeColor = Color.Blue
                    If aFieldValueVVLFromDB(i).FieldFlag = True Then lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(i))
                ElseIf optShowUM_DB.Checked Then
                    lstAllValuesFromDB.ForeColor = Color.Red
                    If aFieldValueVVLFromDB(i).FieldFlag = False Then lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(i))
                End If  'THIS MODULE SHOULD BE INVOKED WHEN SWITCHING BETWEEN "ALL" "M" "UM" BUTTON

            Next

            ' The labels are rewritten even when no button is checked and the list is left empty.
            optShowAll_DB.Text = " All (" & intNumTotal & ")"
            optShowM_DB.Text = " Matched (" & j & ")"
            optShowUM_DB.Text = " Unmatched (" & (intNumTotal - j) & ")"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Does for the template list what ShowVVLsFromDB does for the database list, using the same
    ''' counting and colouring, and then clears the selection.
    ''' </summary>
    Private Sub ShowVVLsFromLib()
        '*****************************************************************************************************
        '**Purpose: Filter user's choice of values.  (show all values or matched values or unmatched values)
        '**Date: 7/10/2006
        '*****************************************************************************************************
        If Not blnStartReact Then Exit Sub

        Dim i As Integer
        Dim j As Integer
        Dim intNumTotal As Integer

        Try
            intNumTotal = aFieldValueVVLFromLib.Count

            lstFieldValueFromVVLLib.Items.Clear()

            j = 0
            For i = 0 To intNumTotal - 1
                If aFieldValueVVLFromLib(i).FieldFlag = True Then j = j + 1

                If optShowAll_VVL.Checked Then
                    lstFieldValueFromVVLLib.ForeColor = Color.Black
                    lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(i))
                ElseIf optShowM_VVL.Checked Then
                    lstFieldValueFromVVLLib.ForeColor = Color.Blue
                    If aFieldValueVVLFromLib(i).FieldFlag = True Then lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(i))
                ElseIf optShowUM_VVL.Checked Then
                    lstFieldValueFromVVLLib.ForeColor = Color.Red
                    If aFieldValueVVLFromLib(i).FieldFlag = False Then lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(i))
                End If  'THIS MODULE SHOULD BE INVOKED WHEN SWITCHING BETWEEN "ALL" "M" "UM" BUTTON
            Next

            optShowAll_VVL.Text = " All (" & intNumTotal & ")"
            optShowM_VVL.Text = " Matched (" & j & ")"
            optShowUM_VVL.Text = " Unmatched (" & (intNumTotal - j) & ")"

            ' The list is rebuilt on every switch, so the selection is reset to none rather than
            ' left on an item from another view.
            lstFieldValueFromVVLLib.SelectedIndex = -1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Flags values that appear in both the database list and the template list by comparing
    ''' FieldValidValue without regard to case.
    ''' </summary>
    Private Sub MarkMatchedFieldValue()
        '**This module is obsolete
        Dim intNumTotal1, intNumTotal2 As Integer
        Dim i, j As Integer
        Dim objValiTestValue, objValiTestValue_Found As clsValidValueList
        Dim strValue, strValueFromLib As String

        '**If either array list has no members, do nothing (with no DB values the lib flags are cleared first)
        If aFieldValueVVLFromDB.Count = 0 Then
            ' With no database values, every template flag is reset to False before leaving, so an
            ' Unmatched view then shows the whole template list.
            For j = 0 To aFieldValueVVLFromLib.Count - 1
                aFieldValueVVLFromLib(j).FieldFlag = False
            Next
        End If
        ' This exit comes before the Try, so the cursor and progress bar are not touched when
        ' either list is empty.
        If aFieldValueVVLFromDB.Count = 0 Or aFieldValueVVLFromLib.Count = 0 Then Exit Sub
        intNumTotal1 = aFieldValueVVLFromDB.Count - 1
        intNumTotal2 = aFieldValueVVLFromLib.Count - 1

        Try
            objValiTestValue_Found = New clsValidValueList
            objValiTestValue = New clsValidValueList

            objValiTestValue_Found.FieldFlag = False
            objValiTestValue.FieldFlag = False

            Me.Cursor = Cursors.WaitCursor
            stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            ProgressBar1.Visible = True
            StatusBar1.Refresh()

            ' The bar's maximum is the database count plus 3; each outer pass sets it to i + 2 and
            ' then steps once more.
            ProgressBar1.Maximum = intNumTotal1 + 4
            ProgressBar1.Step = 1
            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()

            ' All template flags are reset first, because a template value already flagged is
            ' skipped by the inner loop.
            For j = 0 To intNumTotal2
                aFieldValueVVLFromLib(j).FieldFlag = False
            Next

            '**Start matching
            For i = 0 To intNumTotal1
                strValue = aFieldValueVVLFromDB(i).FieldValidValue
                aFieldValueVVLFromDB(i).FieldFlag = False
                objValiTestValue.CopyFrom(aFieldValueVVLFromDB(i))

                'progressbar
                ProgressBar1.Value = i + 2
                ProgressBar1.PerformStep()

                ' Each database value pairs with the first template value that is still unflagged
                ' and equal, so pairing is one to one. With database values "a" and "A" and one
                ' template value "A", only the first database value is marked as matched.
                For j = 0 To intNumTotal2
                    If aFieldValueVVLFromLib(j).FieldFlag = False Then
                        strValueFromLib = aFieldValueVVLFromLib(j).FieldValidValue
                        objValiTestValue_Found.CopyFrom(aFieldValueVVLFromLib(j))
                        If strValue.ToUpper = strValueFromLib.ToUpper Then
                            aFieldValueVVLFromDB(i).FieldFlag = True
                            aFieldValueVVLFromLib(j).FieldFlag = True
                            Exit For
                        End If
                    End If
                Next j

            Next i

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally restores the cursor and status bar even when matching fails partway
            ' through.
            Me.Cursor = Cursors.Default
            stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False

            If cboFieldNameFromLib.SelectedIndex <> -1 Then
                ' intNumTotal2 + 1 is the number of template values.
                InsertMessage("Showing Valid Value List (" & intNumTotal2 + 1 & ") of field [" & cboFieldNameFromLib.SelectedItem.ToString & "] from VVL template.", False)  'To the Data checking tab
            End If
        End Try

    End Sub


#Region "RadioButton_check"
    ''' <summary>
    ''' CheckedChanged fires both on the button being cleared and on the newly checked one, so
    ''' testing Checked lets only the newly checked button refresh the list. The same applies to the
    ''' five handlers below.
    ''' </summary>
    Private Sub optShowM_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowM_DB.CheckedChanged
        If optShowM_DB.Checked Then Call ShowVVLsFromDB()
    End Sub
    Private Sub optShowUM_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUM_DB.CheckedChanged
        If optShowUM_DB.Checked Then Call ShowVVLsFromDB()
    End Sub
    Private Sub optShowAll_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAll_DB.CheckedChanged
        If optShowAll_DB.Checked Then Call ShowVVLsFromDB()
    End Sub

    Private Sub optShowM_VVL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowM_VVL.CheckedChanged
        If optShowM_VVL.Checked Then Call ShowVVLsFromLib()
    End Sub
    Private Sub optShowUM_VVL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUM_VVL.CheckedChanged
        If optShowUM_VVL.Checked Then Call ShowVVLsFromLib()
    End Sub
    Private Sub RoptShowAll_VVL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAll_VVL.CheckedChanged
        If optShowAll_VVL.Checked Then Call ShowVVLsFromLib()
    End Sub
#End Region


    ''' <summary>
    ''' Refreshes whichever tab is showing and records the current data timestamp in that tab's Tag,
    ''' so TabControl1_SelectedIndexChanged does not refresh it again until the data changes.
    ''' </summary>
    Private Sub ForceRefreshWhenDatabaseChanged()
        Dim strCurrentTab As String

        Try

            strCurrentTab = TabControl1.SelectedTab.Name
            If strCurrentTab = tabDataChecker.Name Then
                RefreshDataCheckerTab(False)
                'Set TimeStamp to show data checker tab
                tabDataChecker.Tag = CStr(datTimeStampWhenDataFromDBChanged)
            Else
                ' Every tab other than the data checker is treated as the query tab here.
                RefreshDataGridBasedOnUserSetups()
                'Set TimeStamp to show data query tab
                tabQuery.Tag = CStr(datTimeStampWhenDataFromDBChanged)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Brings a tab up to date when it is selected. Nothing runs before blnStartReact is set.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim strCurrentTab As String

        Try
            If Not blnStartReact Then Exit Sub

            strCurrentTab = TabControl1.SelectedTab.Name
            If strCurrentTab = tabDataChecker.Name Then

                'Give user chance to save the current work
                Call CommitUserChangesToDBBasedOnUserSetSelectons(True)

                'If refresh is required
                If tabDataChecker.Tag <> CStr(datTimeStampWhenDataFromDBChanged) Then
                    ' ForceRefreshWhenDatabaseChanged picks its branch from the selected tab,
                    ' which here is the data checker tab.
                    Call ForceRefreshWhenDatabaseChanged()
                End If

            ElseIf strCurrentTab = tabQuery.Name Then

                'If refresh is required
                If tabQuery.Tag <> CStr(datTimeStampWhenDataFromDBChanged) Then
                    'Clear previous query
                    QueryCurrent.SQL_Clear()

                    'Refresh data query tab
                    Call RefreshDataGridBasedOnUserSetups()
                    'Set TimeStamp to show data query tab
                    tabQuery.Tag = CStr(datTimeStampWhenDataFromDBChanged)
                End If

            Else
                ' Other tabs need no refresh.
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Saves edits in the NewSelection table back through adpCurrentTableNew. When
    ''' blnGivenNeedToAsk is True the user is asked first.
    ''' </summary>
    Private Sub CommitUserChangesToDBBasedOnUserSetSelectons(Optional ByVal blnGivenNeedToAsk As Boolean = True)
        Dim blnUserWantsToSaveData, blnTempVar As Boolean
        Dim rsltMsgBoxUpdate As DialogResult

        Try

            ' Nothing else here sets this flag, so only FinalScanDatagrid can turn it to True to
            ' say there are edits worth saving.
            blnUserWantsToSaveData = False
            blnTempVar = FinalScanDatagrid(DataGridView1, dstShowResultNew.Tables("NewSelection"), blnUserWantsToSaveData)

            ' A False result from the grid scan ends the method without saving anything and
            ' without touching the timestamp.
            If blnTempVar = False Then
                'This step to scan all bad cells in the data grid so user can check it when he tries to save the updated data to table
                Exit Sub
            End If

            'UPDATE THE DATABASE
            If blnUserWantsToSaveData Then
                If blnGivenNeedToAsk Then
                    rsltMsgBoxUpdate = MessageBox.Show("Do you want to save the changes?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                    ' Answering No leaves the edits unsaved and the timestamp unchanged.
                    If rsltMsgBoxUpdate = DialogResult.No Then Exit Sub
                End If

                adpCurrentTableNew.Update(dstShowResultNew.Tables("NewSelection"))

                ' The new timestamp makes every tab Tag stale, so each tab refreshes the next time
                ' it is selected.
                datTimeStampWhenDataFromDBChanged = Now

                blnUserMadeChanges = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a WHERE phrase from field filters and returns it through strReturnWherePhase with
    ''' True. On False the argument is left as it was.
    ''' </summary>
    Private Function CheckFieldFilters(ByRef strReturnWherePhase As String) As Boolean
        Dim lngTemp As Integer
        Dim rsltMsgBox As DialogResult
        Dim strWherePhase As String
        Dim objVVL As clsValidValueList
        Dim strDescription As String
        Dim blnNotFound As Boolean

        Try
            blnNotFound = True
            strWherePhase = ""

            ' Index 1 joins every stored filter with AND. For example, descriptions "X=1" and
            ' "Y=2" give "(X=1) AND (Y=2)". An empty filter list returns False.
            If cboFilters.SelectedIndex = 1 Then   'More than one field filters

                For lngTemp = 0 To aFieldValueFilters.Count - 1
                    If Len(strWherePhase) = 0 Then
                        strWherePhase = "(" & aFieldValueFilters.Item(lngTemp).FieldDescription.ToString & ")"
                    Else
                        strWherePhase = strWherePhase & " AND (" & aFieldValueFilters.Item(lngTemp).FieldDescription.ToString & ")"
                    End If
                Next lngTemp
                ' The AND is placed only between entries, so the phrase never starts with a stray
                ' AND.
                If Len(strWherePhase) = 0 Then Return False

            Else   'No field filters selected

                '*In case user forgot to click the "=ADD" before he clicks "OK"
                If cboSelectedFieldFromDB.SelectedIndex <> -1 AndAlso lstAllValuesFromDB.SelectedIndex <> -1 Then
                    objVVL = New clsValidValueList
                    ' The table name is wrapped in square brackets, so names with spaces survive
                    ' in the SQL.
                    objVVL.FieldTableName = "[" & InputDataTableName & "]"
                    objVVL.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
                    objVVL.FieldValidValue = lstAllValuesFromDB.SelectedItem.FieldValidValue

                    strDescription = ""
                    ' The condition text comes from ValiTest_GetSQL_InConditionPhase for the
                    ' current connection type; a failure there stops the whole method with False.
                    If objValiTestActions.ValiTest_GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, objVVL.FieldValidValue, strDescription, SelectedDataset.ConnectionTypeIndex) = False Then
                        Return False
                    Else
                        objVVL.FieldDescription = strDescription
                    End If

                    'Check if the filter is on the list already
                    If cboFilters.SelectedItem.SimplySameAs(objVVL) = False Then
                        rsltMsgBox = MessageBox.Show("Include the current field value filter?" & ControlChars.NewLine & strDescription, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If rsltMsgBox = DialogResult.Yes Then

                            strWherePhase = "(" & strDescription & ")"

                            'See if the filter is on the list
                            For lngTemp = 0 To aFieldValueFilters.Count - 1
                                ' Duplicates are judged by exact field name and value, so the
                                ' filter is added to the stored list and the combo box at most
                                ' once.
                                If aFieldValueFilters(lngTemp).FieldName = objVVL.FieldName AndAlso aFieldValueFilters(lngTemp).FieldValidValue = objVVL.FieldValidValue Then
                                    blnNotFound = False
                                    Exit For
                                End If
                            Next

                            If blnNotFound Then
                                aFieldValueFilters.Add(objVVL)
                                cboFilters.Items.Add(objVVL)
                            End If
                        End If
                    End If

                End If

                ' The selected filter is always appended. For example, a new "F='x'" and a
                ' selected "G=1" give "(F='x') AND (G=1)"; with no new filter the result is "(G=1)
                ' " with a trailing space.
                If Len(strWherePhase) = 0 Then
                    strWherePhase = "(" & cboFilters.SelectedItem.FieldDescription.ToString & ") "
                Else
                    strWherePhase = strWherePhase & " AND (" & cboFilters.SelectedItem.FieldDescription.ToString & ")"
                End If

            End If


            strReturnWherePhase = strWherePhase

            Return True

        Catch ex As Exception
            ' Any exception, such as there being no selected filter to read, ends in a message box
            ' and False.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
End Namespace
