Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports EltaTix.clsCharts
Imports Epiphiny_DLL

Namespace EPIPHINY
  Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

    Private Sub PopulateDataCheckerTab()
      'purpose: add the name of the fields into combo boxes
      'Pre-assumption: field names in aFiledNamesListFromDB have being populated
      'Is called by PopulateDataTypeAndJSComboBoxes() which might be called by:
      'called by cmdSetup_Click() or GetFileNameFromUser()
      Dim nIndex As Integer

      ' An empty field list exits before clearing, so the combo boxes keep their earlier items.
      If aFiledNamesListFromDB.Count = 0 Then Exit Sub

      Try
        'clear all combo boxes
        cboSelectedFieldFromDB.Items.Clear()
        cboSelectedFieldFromDB2.Items.Clear()
        cboFFFieldName1.Items.Clear()
        cboFFFieldName2.Items.Clear()
        cboFFFieldName3.Items.Clear()
        cboFFFieldName4.Items.Clear()
        cboSortItem1.Items.Clear()
        cboSortItem2.Items.Clear()
        cboSortItem3.Items.Clear()
        cboSortItem4.Items.Clear()


        'put field name into cboSelectedFieldFromDB
        'If the field is PRIMARY KEY, skip it
        For nIndex = 0 To aFiledNamesListFromDB.Count - 1

          ' Every combo box receives the same filtered items in the same order, so an index means
          ' the same field in each of them.
          If aFiledNamesListFromDB(nIndex).FieldValidValue.ToUpper <> astrReservedFieldTranslated_tData(0).ToUpper Then
            'add them to cboSelectedFieldFromDB
            cboSelectedFieldFromDB.Items.Add(aFiledNamesListFromDB(nIndex))
            cboSelectedFieldFromDB2.Items.Add(aFiledNamesListFromDB(nIndex))
            cboFFFieldName1.Items.Add(aFiledNamesListFromDB(nIndex))
            cboFFFieldName2.Items.Add(aFiledNamesListFromDB(nIndex))
            cboFFFieldName3.Items.Add(aFiledNamesListFromDB(nIndex))
            cboFFFieldName4.Items.Add(aFiledNamesListFromDB(nIndex))
            cboSortItem1.Items.Add(aFiledNamesListFromDB(nIndex))
            cboSortItem2.Items.Add(aFiledNamesListFromDB(nIndex))
            cboSortItem3.Items.Add(aFiledNamesListFromDB(nIndex))
            cboSortItem4.Items.Add(aFiledNamesListFromDB(nIndex))
          End If
        Next
      Catch ex As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub


    Private Function InReservedFields(ByVal strGivenName As String) As Boolean
      'purpose: if a field contained in aReservedField,return true
      Dim nIndex As Integer

      Try
        For nIndex = 0 To aReservedField.Length - 1
          ' The match ignores case. Any exception during the search, such as a missing array,
          ' yields False.
          If aReservedField(nIndex).ToUpper = strGivenName.ToUpper Then
            InReservedFields = True
            Exit Function
          End If
        Next
        InReservedFields = False '

      Catch ex As Exception
        InReservedFields = False '
      End Try

    End Function


    Private Sub RefreshDataCheckerTab(ByVal blnGivenForceRefreshLib As Boolean)
      'Purpose:
      ' to reset the tab data checker when the database is changed
      'Pre-assumption
      '     (1) all relocated fields are removed from aFiledNamesListFromDB
      '     (2) get the last non-empty string
      'Post-assumption
      '    (1) aFieldValuesDistToTData will be used in DataTypeAndJS issues to generated meta Fields validity template.
      'Input para: blnGivenForceRefreshLib , if blnGivenForceRefreshLib is true, will  populate aFieldValueVVLFromLib from import VVL template.
      'if blnGivenForceRefreshLib is false, will judge if it is empty.
      '
      'all VVLs in the database are loaded into aFieldValueVVLFromDB
      'all VVLs in the library are loaded into aFieldValueVVLFromLib

      Dim strFieldName As String
      Dim strTableName As String
      Dim strSQLQuery As String

      Try

        If aFiledNamesListFromDB.Count = 0 Then Exit Sub
        If cboSelectedFieldFromDB.SelectedIndex = -1 Then Exit Sub

        'to populate the aFieldValueVVLFromDB
        strTableName = InputDataTableName
        ' In these list entries FieldValidValue holds the column name. The database side always
        ' follows cboSelectedFieldFromDB, even though strFieldName is reused for the library field
        ' below.
        strFieldName = CStr(cboSelectedFieldFromDB.SelectedItem.FieldValidValue) ' always show the selection with cboSelectedFieldFromDB

        'if field selected from database is invalid, empty both vvl arrraylist and listboxes;

        If PopulateVVLArrayListFromDB(strTableName, strFieldName, aFieldValueVVLFromDB, False) = False Then aFieldValueVVLFromDB.Clear()

        'to populate the aFieldValueVVLFromLib
        If Len(lblVVLTemplatePath.Text) = 0 Or lblVVLTemplatePath.Text = "Select Valid Value List meta template or Valid Value List template" Then
          ' An empty label or the placeholder prompt means no template is chosen, so nothing can
          ' match on the library side.
          aFieldValueVVLFromLib.Clear()
        ElseIf aFieldValueVVLFromLib.Count = 0 Or blnGivenForceRefreshLib = True Then

          ' The library list is reloaded only when it is empty or a reload is forced; otherwise
          ' the cached list is reused. With no library field selected, the list stays as it was.
          If cboFieldNameFromLib.SelectedIndex <> -1 Then
            strFieldName = cboFieldNameFromLib.SelectedItem.FieldName.ToString()
            strTableName = cboFieldNameFromLib.SelectedItem.TableName.ToString()

            ' In meta-template mode the file to read comes from the selected item's FieldValue.
            ' Otherwise the label's path is read directly.
            If blnOpenVVLTemplateAsMetaTemplate = True Then
              strSQLQuery = cboFieldNameFromLib.SelectedItem.FieldValue.ToString
            Else
              strSQLQuery = lblVVLTemplatePath.Text ' === VVLTaskFilePath
            End If

            If PopulateVVLArrayListFromLib(strSQLQuery, strTableName, strFieldName) = False Then aFieldValueVVLFromLib.Clear()

          End If
        End If

        ' Marking must run before both Show calls. They count and filter by FieldFlag, which only
        ' MarkMatchedFieldValue sets.
        MarkMatchedFieldValue()
        ShowVVLsFromLib()
        ShowVVLsFromDB()

      Catch ex As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub

    Private Function PopulateVVLArrayListFromDB(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByRef aReturnArrayList As ArrayList, ByVal blnGivenNonEmptyValueOnly As Boolean) As Boolean
      'purpose: get the names of fields and the field "valid" values from DB.
      'if blnGivenNonEmptyValueOnly is true, only return the non-empty values;
      'if blnGivenNonEmptyValueOnly is false, return all valid values including the empty values.
      'example, for field [Present], only return "N" and "Y",  but not [Present] = ''. if blnGivenNonEmptyValueOnly = false, empty value will be returned.
      'Used by: RefreshDataCheckerTab()
      '*************************************************************************
      'To retrieve valid values of a field, DISTINCT is not recommended for its low efficiency.
      'Using 'GROUP BY" could give better performance as it is optimized for grouping the data.:
      'http://stackoverflow.com/questions/401747/get-unique-results-with-sql-group-by-and-more-than-one-column-or-is-distinct
      '*************************************************************************

      If Len(strGivenFieldName) = 0 Then
        ' An empty field name returns False, and RefreshDataCheckerTab then empties the database
        ' list.
        MessageBox.Show("Field name can't be empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        PopulateVVLArrayListFromDB = False
        Exit Function
      End If

      Dim myConnection As New System.Data.OleDb.OleDbConnection(SelectedDataset.ConnectionString)
      Dim myAdapter As New System.Data.OleDb.OleDbDataAdapter
      Dim DBValuesTable As New DataSet
      Dim drRowReturned As DataRow
      Dim DBValueClass As EltaTix.clsValidValueList
      Dim strSQLQuery As String
      Dim nIndex As Integer
      Dim nRecordCount As Integer

      ' GROUP BY returns one row per distinct value, sorted, so each database value appears once
      ' in the list.
      strSQLQuery = "SELECT [" & strGivenFieldName & "] FROM [" & strGivenTableName & "] GROUP BY [" & strGivenFieldName & "] " & " ORDER BY [" & strGivenFieldName & "]"

      'To consider for different data type ===============================================
      g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQLQuery)
      'To consider for different data type END ===========================================

      Try
        'Assign or associate query command with the data adaptor
        myAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQLQuery, myConnection)
        DBValuesTable.Clear()

        '.Fill method executes query, you must define table name in quotes ("SampleTable")
        myAdapter.Fill(DBValuesTable, "DistinctSampleValue")
        nRecordCount = DBValuesTable.Tables("DistinctSampleValue").Rows.Count


        ' With no rows the method returns False without clearing aReturnArrayList. The caller
        ' clears it on False.
        If nRecordCount < 1 Then
          PopulateVVLArrayListFromDB = False
          Exit Function
        End If

        ' The list is only cleared once the query has returned rows, so a failed query leaves the
        ' previous contents for the caller to handle.
        aReturnArrayList.Clear()

        For nIndex = 0 To nRecordCount - 1
          drRowReturned = DBValuesTable.Tables("DistinctSampleValue").Rows(nIndex)
          DBValueClass = New EltaTix.clsValidValueList()
          DBValueClass.FieldName = strGivenFieldName

          ' A database NULL arrives as DBNull, whose ToString is an empty string. NULL and ''
          ' therefore both count as empty values below.
          If drRowReturned.Item(strGivenFieldName) Is Nothing Then
            'do nothing
          Else
            DBValueClass.FieldValidValue = drRowReturned.Item(strGivenFieldName).ToString
          End If

          ' Len of an unset (Nothing) value is 0 in VB, so a value that was never assigned is
          ' treated as empty too.
          If Len(DBValueClass.FieldValidValue) = 0 Then
            If blnGivenNonEmptyValueOnly = False Then
              aReturnArrayList.Add(DBValueClass)
            End If
          Else
            aReturnArrayList.Add(DBValueClass)
          End If

        Next

        myConnection.Close()
        PopulateVVLArrayListFromDB = True '

      Catch ex As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        PopulateVVLArrayListFromDB = False
      End Try

    End Function


    Private Function PopulateVVLArrayListFromLib(ByVal strTemplatePath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String) As Boolean
      'purpose: to import VVL template as selected template from Windows Explorer; aFieldValueVVLFromLib
      'types of templates allowed: ini,xml;
      'Used by: OpenLibraryByUser(), RefreshDataCheckerTab(ByVal blnGivenForceRefreshLib As Boolean)
      'VVLTaskFilePath is meta template file path.
      'eg, program files\epiphiny\ValidValueListLibraryMeta.xml
      'amount to cmdVVLLibImport_Click

      If Len(strTemplatePath) = 0 Or IO.File.Exists(strTemplatePath) = False Then
        InsertMessage("VVL file template path is empty or invalid", True)
        Return False
      End If

      ' A call is only rejected when both names are empty. In meta-template mode the names are not
      ' used for filtering.
      If Len(strGivenTableName) = 0 And Len(strGivenFieldName) = 0 Then
        InsertMessage("Please select valid Table/Field in the VVL file template " & strTemplatePath, True)
        Return False
      End If

      Dim nIndex As Integer
      Dim drRecord As DataRow
      Dim myReader As New System.Xml.XmlTextReader(strTemplatePath)
      Dim VVLDataSet As New DataSet
      Dim VVLTable As New DataTable
      Dim blnIsItInTable As Boolean
      Dim VVLClass As EltaTix.clsValidValueList
      Dim strFoundTableName, strFoundFieldName As String
      Dim strFoundValidValue As String

      Try
        VVLDataSet.Clear()
        ' The library list is emptied before parsing. Any failure after this point leaves it empty
        ' or partly filled.
        aFieldValueVVLFromLib.Clear()
        VVLDataSet.ReadXml(myReader)
        ' The template must contain a table named FieldsValidValueList. If it is absent, the
        ' lookup gives Nothing and the check below reports an invalid format.
        VVLTable = VVLDataSet.Tables("FieldsValidValueList")
        myReader.Close()

        If VVLTable Is Nothing Then
          MessageBox.Show("Invalid file format" & vbCrLf & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
          PopulateVVLArrayListFromLib = False
          Exit Function
        End If

        If VVLTable.Rows.Count < 1 Then
          MessageBox.Show("File is empty" & vbCrLf & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
          PopulateVVLArrayListFromLib = False
          Exit Function
        End If

        For nIndex = 0 To VVLTable.Rows.Count - 1
          drRecord = VVLTable.Rows(nIndex)

          If drRecord("FieldTableName") Is Nothing Then Continue For
          If drRecord("FieldName") Is Nothing Then Continue For

          strFoundTableName = drRecord.Item("FieldTableName").ToString
          strFoundFieldName = drRecord.Item("FieldName").ToString

          ' Meta templates keep every row. Other templates keep only rows whose table and field
          ' names both match the given ones, ignoring case.
          If blnOpenVVLTemplateAsMetaTemplate = True Then
            blnIsItInTable = True
          Else
            If strFoundTableName.ToUpper = strGivenTableName.ToUpper And strFoundFieldName.ToUpper = strGivenFieldName.ToUpper Then
              blnIsItInTable = True
            Else
              blnIsItInTable = False
            End If
          End If

          If drRecord("FieldValidValue") Is Nothing Then Continue For
          strFoundValidValue = drRecord.Item("FieldValidValue").ToString

          VVLClass = New EltaTix.clsValidValueList(strFoundTableName, strFoundFieldName, strFoundValidValue)
          ' FieldDataFormat and FieldDescription must exist as columns. A missing one throws, and
          ' the whole load returns False. FieldCategory is optional.
          VVLClass.FieldDataFormat = drRecord.Item("FieldDataFormat").ToString
          VVLClass.FieldDescription = drRecord.Item("FieldDescription").ToString

          If VVLTable.Columns.Contains("FieldCategory") = True Then
            VVLClass.FieldCategory = drRecord.Item("FieldCategory").ToString
          End If

          ' Rows for other tables or fields are still read and built, but only matching rows are
          ' kept.
          If blnIsItInTable = True Then aFieldValueVVLFromLib.Add(VVLClass)

        Next

        VVLDataSet.Dispose()
        PopulateVVLArrayListFromLib = True

      Catch ex As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        myReader.Close()
        PopulateVVLArrayListFromLib = False
      End Try

    End Function


    Private Sub ShowVVLsFromDB()
      'Purpose: add valid value from aFieldValueVVLFromDB to DB valid value list.
      'used by: RefreshDataCheckerTab()
      Dim nIndex As Integer
      Dim DBMatchedCount As Integer
      Dim DBTotalCount As Integer


      ' Nothing is redrawn until blnStartReact is set. The list and the counts keep their previous
      ' state.
      If Not (blnStartReact) Then Return
      'Rebind control LsAllValuesFromBD ListBox
      'populate LsAllValuesFromDB

      Try
        DBTotalCount = aFieldValueVVLFromDB.Count
        LstAllValuesFromDB.Items.Clear()


        DBMatchedCount = 0

        ' Counts cover every value, whatever filter is shown. For example, 10 values with 7
        ' flagged give All (10), Matched (7), Unmatched (3).
        For nIndex = 0 To DBTotalCount - 1

          If aFieldValueVVLFromDB(nIndex).FieldFlag = True Then
            DBMatchedCount += 1
          End If

          ' ForeColor applies to the whole list box, so the colour marks the current filter, not
          ' individual items.
          If optShowAll_DB.Checked = True Then
            LstAllValuesFromDB.ForeColor = Color.Black
            LstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(nIndex))
          ElseIf optShowM_DB.Checked = True Then

            LstAllValuesFromDB.ForeColor = Color.Blue
            If (aFieldValueVVLFromDB(nIndex).FieldFlag = True) Then
              LstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(nIndex))
            End If

          ElseIf optShowUM_DB.Checked = True Then
            LstAllValuesFromDB.ForeColor = Color.Red
            If (aFieldValueVVLFromDB(nIndex).FieldFlag = False) Then
              LstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(nIndex))
            End If
          End If

        Next

        optShowAll_DB.Text = " All (" & DBTotalCount & ")"
        optShowM_DB.Text = " Matched (" & DBMatchedCount & ")"
        ' Subtraction binds tighter than &, so the difference is computed before concatenation.
        optShowUM_DB.Text = " Unmatched (" & DBTotalCount - DBMatchedCount & ")"

      Catch ex As Exception
        'MARK-EXCEPTION
        MessageBox.Show(Err().Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub

    Private Sub ShowVVLsFromLib()
      'Purpose: add valid value from aFieldValueVVLFromLib to lib valid value list.
      'used by: RefreshDataCheckerTab().
      Dim nIndex As Integer
      Dim LibMatchedCount As Integer
      Dim LibTotalCount As Integer


      If Not (blnStartReact) Then Return
      'Rebind control LstFieldValueFromVVLLib ListBox
      'populate LstFieldValueFromVVLLib

      Try
        LibTotalCount = aFieldValueVVLFromLib.Count
        LstFieldValueFromVVLLib.Items.Clear()

        LibMatchedCount = 0

        For nIndex = 0 To LibTotalCount - 1

          If aFieldValueVVLFromLib(nIndex).FieldFlag = True Then
            LibMatchedCount += 1
          End If

          If optShowAll_VVL.Checked = True Then
            LstFieldValueFromVVLLib.ForeColor = Color.Black
            LstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(nIndex))
          ElseIf optShowM_VVL.Checked = True Then
            LstFieldValueFromVVLLib.ForeColor = Color.Blue
            If (aFieldValueVVLFromLib(nIndex).FieldFlag = True) Then
              LstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(nIndex))
            End If

          ElseIf optShowUM_VVL.Checked = True Then
            LstFieldValueFromVVLLib.ForeColor = Color.Red
            If (aFieldValueVVLFromLib(nIndex).FieldFlag = False) Then
              LstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(nIndex))
            End If
          End If

        Next

        optShowAll_VVL.Text = " All (" & LibTotalCount & ")"
        optShowM_VVL.Text = " Matched (" & LibMatchedCount & ")"
        optShowUM_VVL.Text = " Unmatched (" & LibTotalCount - LibMatchedCount & ")"

        ' Selection is cleared after repopulating so no stale index points into the new items.
        LstFieldValueFromVVLLib.SelectedIndex = -1

      Catch ex As Exception
        'MARK-EXCEPTION
        MessageBox.Show(Err().Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
    End Sub

    Private Sub MarkMatchedFieldValue()
      'used by: RefreshDataCheckerTab().amount to UserControl11
      'actions : check matched item in both DB and Lib, and then marked them. store all value and marked information into aFieldValueVVLFromDB and aFieldValueVVLFromLib
      'check matched item in both DB and Lib,

      'called by RefreshDataCheckerTab()

      Dim DBIndex As Integer
      Dim LibIndex As Integer
      Dim DBFieldValue As String
      Dim LibFieldValue As String
      Dim DBValueClass As EltaTix.clsValidValueList
      Dim LibValueClass As EltaTix.clsValidValueList

      ' When either side is empty, no progress bar or message is shown. With no database values,
      ' the library flags are cleared first.
      If aFieldValueVVLFromDB.Count = 0 Then
        For LibIndex = 0 To aFieldValueVVLFromLib.Count - 1
          aFieldValueVVLFromLib(LibIndex).FieldFlag = False
        Next
      End If
      If aFieldValueVVLFromDB.Count = 0 Or aFieldValueVVLFromLib.Count = 0 Then Exit Sub

      Dim nDBLastIndex As Integer = aFieldValueVVLFromDB.Count - 1
      Dim nLibLastIndex As Integer = aFieldValueVVLFromLib.Count - 1

      Try
        DBValueClass = New EltaTix.clsValidValueList
        LibValueClass = New EltaTix.clsValidValueList
        DBValueClass.FieldFlag = False
        LibValueClass.FieldFlag = False

        Me.Cursor = Cursors.WaitCursor
        stpMessage.Style = StatusBarPanelStyle.OwnerDraw
        ProgressBar1.Visible = True
        StatusBar1.Refresh()
        ' The maximum leaves headroom for the stepping below. With 5 database values the maximum
        ' is 8; the bar shows 2 before the loop, then 3 through 7 in the loop.
        ProgressBar1.Maximum = nDBLastIndex + 4
        ProgressBar1.Step = 1
        ProgressBar1.Value = 1
        ProgressBar1.PerformStep()

        ' All library flags are reset before matching starts. Without this, values claimed in a
        ' previous run would be skipped and never matched again.
        For LibIndex = 0 To nLibLastIndex
          aFieldValueVVLFromLib(LibIndex).FieldFlag = False
        Next

        For DBIndex = 0 To nDBLastIndex
          DBFieldValue = aFieldValueVVLFromDB(DBIndex).FieldValidValue
          aFieldValueVVLFromDB(DBIndex).FieldFlag = False
          LibValueClass.CopyFrom(aFieldValueVVLFromDB(DBIndex))

          ProgressBar1.Value = DBIndex + 2
          ProgressBar1.PerformStep()


          For LibIndex = 0 To nLibLastIndex

            ' Matching is one-to-one. A library value already claimed by an earlier database value
            ' is skipped. For example, database values "y" and "Y" against a single library "Y"
            ' give one match; the second database value stays unmatched.
            If aFieldValueVVLFromLib(LibIndex).FieldFlag = False Then


              LibFieldValue = aFieldValueVVLFromLib(LibIndex).FieldValidValue
              DBValueClass.CopyFrom(aFieldValueVVLFromLib(LibIndex))

              ' The comparison ignores case, so "n" in the database matches "N" in the template.
              If DBFieldValue.ToUpper = LibFieldValue.ToUpper Then
                'set flags to indicate that this item in DB and lib is been matched before (prevent duplicated items)
                aFieldValueVVLFromDB(DBIndex).FieldFlag = True
                aFieldValueVVLFromLib(LibIndex).FieldFlag = True
                Exit For
              End If

            End If

          Next

        Next


      Catch ex As Exception
        MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Finally
        Me.Cursor = Cursors.Default
        stpMessage.Style = StatusBarPanelStyle.Text
        ProgressBar1.Visible = False

        If cboFieldNameFromLib.SelectedIndex <> -1 Then
          ' This runs in Finally, so the count is reported even after an exception. It reports the
          ' library total, not the number matched.
          InsertMessage("Showing Valid Value List (" & nLibLastIndex + 1 & ") of field [" & cboFieldNameFromLib.SelectedItem.ToString & "] from VVL template.", False)
        End If
      End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the option being cleared as well as the one being set. The Checked
    ''' test limits it to one refresh per switch.
    ''' </summary>
    Private Sub optShowM_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowM_DB.CheckedChanged
      If optShowM_DB.Checked = True Then ShowVVLsFromDB()
    End Sub

    Private Sub optShowUM_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUM_DB.CheckedChanged
      If optShowUM_DB.Checked = True Then ShowVVLsFromDB()
    End Sub

    Private Sub optShowAll_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAll_DB.CheckedChanged
      If optShowAll_DB.Checked = True Then ShowVVLsFromDB()
    End Sub

    Private Sub optShowM_VVL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowM_VVL.CheckedChanged
      If optShowM_VVL.Checked = True Then ShowVVLsFromLib()
    End Sub

    Private Sub optShowUM_VVL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUM_VVL.CheckedChanged
      If optShowUM_VVL.Checked = True Then ShowVVLsFromLib()
    End Sub

    Private Sub RoptShowAll_VVL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAll_VVL.CheckedChanged
      If optShowAll_VVL.Checked = True Then ShowVVLsFromLib()
    End Sub

    Private Sub ForceRefreshWhenDatabaseChanged()
      'Purpose: if the current database changes and current tab is opened, forcibly refresh the data grid. amount to TabQuery_Enter
      'called by TabControl1_SelectedIndexChanged()
      'Pre-assumption: of TabControl1_SelectedIndexChanged() : the TabControl1 has been changed, CommitUserChangesToDBBasedOnUserSetSelectons has been called

      Dim strCurTabName As String

      '===============================
      '     In case of failure
      '============================================

      Try

        strCurTabName = Me.TabControl1.SelectedTab.Name

        ' Any tab other than the data checker refreshes the query grid.
        If strCurTabName = Me.tabDataChecker.Name Then
          'if common DB or specific DB changes, refresh the tab "Data checker"
          Call RefreshDataCheckerTab(False)
          ' Storing the timestamp marks the tab as current until the data changes again.
          Me.tabDataChecker.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        Else
          'if common DB or specific DB changes, refresh the tab "Query"
          Call RefreshDataGridBasedOnUserSetups()
          Me.tabQuery.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        End If

      Catch ex As Exception
        'MARK-EXCEPTION
        MessageBox.Show(Err().Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error) '
        InsertMessage(Err.Description, True)
      End Try

    End Sub


    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
      'This sub is used in two situations:
      'Strategy: Display current database's data in data checker and query tabs , but not others.
      '(1) prevent tab switch before checking or save
      '(2) switch tab to display the latest data from the database.

      'Pre-assumption:
      'Pre-assumption of ForceRefreshWhenDatabaseChanged() : the TabControl1 has been changed
      'Pre-assumption of GetDBFilterFromUserSelection() : if querySmartSelect is changed, querySmartSelect, the object reference for QC and data Checker, must be updated in advance  or the TabControl1_SelectedIndexChanged.


      Dim strCurTabName As String

      Try

        ' Tab switches are ignored until blnStartReact is set.
        If Not (blnStartReact) Then Return
        strCurTabName = Me.TabControl1.SelectedTab.Name


        If strCurTabName = Me.tabDataChecker.Name Then


          ' This commit runs every time the checker tab is entered, before the staleness check, so
          ' pending user changes reach the database before any reload.
          CommitUserChangesToDBBasedOnUserSetSelectons(True)

          ' A tab whose Tag differs from the current change timestamp is stale. A tab that has
          ' never been refreshed has no Tag, so the first visit always refreshes.
          If Me.tabDataChecker.Tag <> CStr(datTimeStampWhenDataFromDBChanged) Then
            ForceRefreshWhenDatabaseChanged()
          End If

        ElseIf strCurTabName = Me.tabQuery.Name Then

          If Me.tabQuery.Tag <> CStr(datTimeStampWhenDataFromDBChanged) Then '***
            ' The current SQL is cleared so the grid is rebuilt from the user's setup selections.
            QueryCurrent.SQL_Clear()
            RefreshDataGridBasedOnUserSetups()
            Me.tabQuery.Tag = CStr(datTimeStampWhenDataFromDBChanged)
          End If

        Else
          ' Other tabs show no database data and need no refresh.
          Exit Sub
        End If


      Catch ex As Exception
        'MARK-EXCEPTION
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        InsertMessage(Err.Description, True)
      End Try


    End Sub

  End Class
End Namespace
