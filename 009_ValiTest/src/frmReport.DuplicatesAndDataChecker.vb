' Finds duplicate rows in the form's input data table and compares a field's values against
' valid-value lists for the data checker tab. For duplicates, btnShowDups_Click first calls
' FindNullRecords, which rewrites the systemFlag column to tag null reserved fields. It then
' builds a grouping SQL query from the four reserved fields plus any extra selected fields and
' hands it to a modal frmShowTableDup dialog, logging the result if rows were deleted. For the
' data checker, RefreshDataCheckerTab fills aFieldValueVVLFromDB and aFieldValueVVLFromLib, runs
' MarkMatchedFieldValue, and then displays both lists. ShowVVLsFromDB filters and counts the
' database list by each entry's FieldFlag. Option Compare Text makes the string = and <> tests
' below case-insensitive, including the "PASS" check.
Option Compare Text

Imports MathParser
Imports System
Imports EltaTix
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.Office.Interop
Imports System.ComponentModel
Imports System.Drawing.Color
Imports System.Xml
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Collections
Imports System.IO
Imports Gigasoft.ProEssentials

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When lstAllFieldsForDupsChecking is empty, exactly four selected fields are required; when
    ''' it has items, no count is checked. An Exit Sub inside the outer Try still runs Finally, so
    ''' the cursor is always restored.
    ''' </summary>
    Private Sub btnShowDups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowDups.Click
        Try
            If Me.lstAllFieldsForDupsChecking.Items.Count = 0 Then
                If Me.lstSelectedFields.Items.Count <> 4 Then
                    MessageBox.Show("Invalid selection.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
            ' The index order here sets the tags FindNullRecords writes: text result gets 'NULL0',
            ' location 'NULL1', parameter 'NULL2' and sample date 'NULL3'.
            Dim astrReservedFieldArray(3) As String
            Dim aDupCheckingFieldsName As New ArrayList()
            Dim DBGrid As frmShowTableDup
            Dim i As Integer, strReservedFieldNameList As String, strReservedFieldNameListWithPreFix As String
            Dim strReservedFieldOrderByClause As String, strReservedFieldSQL As String
            Dim strAllFieldNameList As String, strSelectSQL As String
            Dim strReturnError As String
            Dim strListSelected As String

            astrReservedFieldArray(0) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult)
            astrReservedFieldArray(3) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate)
            astrReservedFieldArray(1) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location)
            astrReservedFieldArray(2) = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter)
            ' This list starts with sample date, location, parameter and text result, and extra
            ' selected fields are appended later. The dialog receives it as the duplicate-checking
            ' field set.
            aDupCheckingFieldsName.Add(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate))
            aDupCheckingFieldsName.Add(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location))
            aDupCheckingFieldsName.Add(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter))
            aDupCheckingFieldsName.Add(astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult))

            strReturnError = ""
            Me.Cursor = Cursors.WaitCursor
            ' True with "PASS" means no reserved field is null. True with other text is only a
            ' notice, and the search continues. False carries a database error and stops here.
            If FindNullRecords(astrReservedFieldArray, strReturnError) Then
                If strReturnError <> "PASS" Then
                    MessageBox.Show(strReturnError, "Notice", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                MessageBox.Show(strReturnError, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            'Prepare list of the original system fields
            strReservedFieldNameList = Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) & ", " & _
            Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & ", " & _
            Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) & ", " & _
            Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult) & ""

            strReservedFieldNameListWithPreFix = "[" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) & "], " & _
            "[" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "], " & _
            "[" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) & "], " & _
            "[" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult) & "]"

            ' This is the GROUP BY column list for the subquery aliased Tmp, so a duplicate group
            ' needs equal values in all of these columns.
            strReservedFieldSQL = "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) & "], " & _
            "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "], " & _
            "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) & "], " & _
            "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult) & "]"

            ' Although named as an order clause, this is appended to the HAVING condition.
            ' Unqualified names resolve to Tmp's grouped columns and the qualified ones to the
            ' outer row, so a group only counts for an outer row with the same location, parameter
            ' and text result. Sample date is tied by the IN test.
            strReservedFieldOrderByClause = "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "] = [" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) & "] And " & _
            "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) & "] = [" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) & "] And " & _
            "[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult) & "] = [" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.TextResult) & "]"
            ' End - Preparation

            'The rest of the fields (only the duplicated records)
            strAllFieldNameList = " "
            ' A failure while appending extra fields only shows a warning, and the query is still
            ' built and shown with whatever was appended.
            Try
                If Me.lstSelectedFields.Items.Count <> 4 Then
                    ' Positions 0 to 3 are taken to be the reserved fields, so only items from
                    ' index 4 on are added to the SELECT, ORDER BY, GROUP BY and duplicate-field
                    ' lists.
                    For i = 4 To (Me.lstSelectedFields.Items.Count - 1)
                        strReservedFieldNameList &= ", " & Me.InputDataTableName & "." & Me.lstSelectedFields.Items(i)
                        strReservedFieldNameListWithPreFix &= ", [" & Me.InputDataTableName & "].[" & Me.lstSelectedFields.Items(i) & "]"
                        strReservedFieldSQL &= ", [" & Me.lstSelectedFields.Items(i) & "]"
                        aDupCheckingFieldsName.Add(Me.lstSelectedFields.Items(i))
                        ' Without this option, an extra field still splits groups in GROUP BY, but
                        ' the outer row need not match its value. With it, the equality fails when
                        ' the field is null, so rows with a null in that field are not returned.
                        If Me.chkDupsWithNoNulls.Checked Then
                            strReservedFieldOrderByClause &= " AND [" & Me.lstSelectedFields.Items(i) & "] = [" & Me.InputDataTableName & "].[" & Me.lstSelectedFields.Items(i) & "]"
                        End If
                    Next
                End If
            Catch ex As Exception
                Me.Cursor = Cursors.Default
                MessageBox.Show("Unable to show the dusplicated records: " & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try

            ' strAllFieldNameList starts as a space, so each ", table.field" follows the reserved
            ' list directly. With no extra display fields, only the Modifier column is added.
            If Me.lstAllFieldsForDupsChecking.Items.Count > 0 Then
                For i = 0 To (Me.lstAllFieldsForDupsChecking.Items.Count - 1)
                    strAllFieldNameList &= ", " & Me.InputDataTableName & "." & Me.lstAllFieldsForDupsChecking.Items(i)
                Next
            Else
                strAllFieldNameList &= ", " & Me.InputDataTableName & ".Modifier"
            End If

            ' For a table T the query has the shape SELECT reserved columns, extras FROM [T] WHERE
            ' [T].[date] In (SELECT [date] FROM [T] As Tmp GROUP BY ... HAVING Count(*)>1 And
            ' location/parameter/result equal the outer row) ORDER BY the reserved columns. Rows
            ' of one duplicate set therefore come out adjacent.
            strSelectSQL = "SELECT " & strReservedFieldNameList & strAllFieldNameList & _
            " FROM [" & Me.InputDataTableName & "]  WHERE ((([" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) & "]) In (SELECT [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) & "] FROM [" & Me.InputDataTableName & "] As Tmp GROUP BY " & strReservedFieldSQL & " HAVING Count(*)>1 " & " And " & strReservedFieldOrderByClause & ")))  ORDER BY " & strReservedFieldNameList

            ' The final sort key is ID, ascending for keep-newer and descending otherwise.
            ' UserSelectKeepLower below is set to the inverse of the same checkbox, so the sort
            ' and the keep rule always agree.
            If Me.chkKeepNewer.Checked = True Then
                'keep newer
                strSelectSQL &= ", " & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID)
            Else
                'keep older
                strSelectSQL &= ", " & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID) & " DESC"
            End If

            Me.Cursor = Cursors.WaitCursor

            ' ShowDialog blocks until the dialog closes, so UpdatedChanges and
            ' DeletedRowsDescription are read only after the user has finished.
            DBGrid = New frmShowTableDup()
            DBGrid.SelectedDataset = SelectedDataset
            DBGrid.CurrentDatabasePath = Me.CurrentWorkingOnDatabasePath
            DBGrid.InputDataTableName = Me.InputDataTableName
            DBGrid.SQL_Statement = strSelectSQL
            DBGrid.DupCheckingFields = aDupCheckingFieldsName
            DBGrid.UserSelectKeepLower = Not Me.chkKeepNewer.Checked
            DBGrid.ShowDialog()

            strListSelected = ""
            ' The selected field names are joined with ", " for the log, for example "date,
            ' location, parameter, result". The graph is then refreshed, the log and message list
            ' are written, and the global QA/QC refresh flag is set.
            If DBGrid.UpdatedChanges Then
                For i = 0 To (Me.lstSelectedFields.Items.Count - 1)
                    If i = 0 Then
                        strListSelected = Me.lstSelectedFields.Items(i)
                    Else
                        strListSelected &= ", " & Me.lstSelectedFields.Items(i)
                    End If
                Next
                RefreshResultGraph()
                Me.rtfLog.Text &= vbCrLf & " - Duplications deleted: " & vbCrLf & "     " & DBGrid.DeletedRowsDescription & vbCrLf & "     duplicates on fields (" & strListSelected & ")"
                Me.InsertMessage(" - Duplications deleted: " & DBGrid.DeletedRowsDescription & " duplicates on fields (" & strListSelected & ")", False)
                g_blnUserQAQC_RequiresRefresh = True
            End If
            ' The dialog is disposed only after its results have been read. The Return still
            ' passes through Finally, which resets the cursor and forces a collection.
            DBGrid.Dispose()
            Return
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' This overwrites systemFlag in every row of the input table as a side effect, and returns its
    ''' findings through strReport, which the caller starts as "". Example: location is null in 3
    ''' rows and parameter in 2, with one row null in both. The per-field counts are 3 and 2,
    ''' because each is taken right after its own UPDATE. The shared row ends up tagged 'NULL2', so
    ''' the final count is 4 distinct rows.
    ''' </summary>
    Private Function FindNullRecords(ByVal strGivenFieldsName() As String, ByRef strReport As String) As Boolean
        Dim _TableConnection As New OleDbConnection(Me.SelectedDataset.ConnectionString)
        Dim _TableCommand As New OleDbCommand()
        Dim _blnFinish As Boolean
        Dim i As Integer, intTotalCount As Integer
        Dim strCheckingField As String

        'initialization
        _blnFinish = True

        ' Open the database
        Try
            _TableConnection.Open()
            _TableCommand.Connection = _TableConnection
            Me.Cursor = Cursors.WaitCursor
            ' Clearing every flag first keeps tags left over from an earlier run from being
            ' counted again.
            _TableCommand.CommandText = "UPDATE " & Me.InputDataTableName & " SET " & Me.InputDataTableName & ".systemFlag = NULL"
            _TableCommand.ExecuteNonQuery()

            For i = 0 To (strGivenFieldsName.Length - 1)
                strCheckingField = strGivenFieldsName(i)
                ' Each pass tags null rows with the field's index. A later field overwrites an
                ' earlier tag on the same row, so the count is taken immediately after each
                ' UPDATE.
                _TableCommand.CommandText = "UPDATE " & Me.InputDataTableName & " SET " & Me.InputDataTableName & ".systemFlag = 'NULL" & i & "'  WHERE (((" & Me.InputDataTableName & "." & strCheckingField & ") Is Null))"
                _TableCommand.ExecuteNonQuery()
                _TableCommand.CommandText = "SELECT COUNT(" & Me.InputDataTableName & ".systemFlag)  FROM " & Me.InputDataTableName & " WHERE (((" & Me.InputDataTableName & ".systemFlag) = 'NULL" & i & "'))"
                intTotalCount = CInt(_TableCommand.ExecuteScalar())
                If intTotalCount <> 0 Then
                    _blnFinish = False
                    strReport &= "Field " & strCheckingField & " contains " & intTotalCount & " record(s) whose value is null" & vbCrLf
                End If
            Next

            ' On success "PASS" replaces the report. Otherwise the per-field lines are kept, and a
            ' total follows.
            If _blnFinish Then
                strReport = "PASS"
            Else
                ' Counting every tagged row counts each row once, however many of its fields are
                ' null. Zero cannot occur here because at least one field reported rows.
                _TableCommand.CommandText = "SELECT COUNT(" & Me.InputDataTableName & ".systemFlag)  FROM " & Me.InputDataTableName & " WHERE (((" & Me.InputDataTableName & ".systemFlag) Like 'NULL%'))"
                intTotalCount = CInt(_TableCommand.ExecuteScalar())
                If intTotalCount > 1 Then
                    strReport &= vbCrLf & "Totally, " & intTotalCount & " records are not checked."
                End If
                If intTotalCount = 1 Then
                    strReport &= vbCrLf & "Totally, " & intTotalCount & " record is not checked."
                End If
            End If
            Return True
        Catch ex As Exception
            ' On a database error the report becomes the error text and False is returned. Finally
            ' still closes the connection and resets the cursor.
            strReport = Err.Description
            Return False
        Finally
            _TableConnection.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Function
#Region "Data Checker - Embedded QA/QC tool"
    ''' <summary>
    ''' Both combo boxes get every database field entry except the ID field, compared in upper case.
    ''' If the field list is empty, the method returns early and the boxes keep their old items.
    ''' </summary>
    Private Sub PopulateDataCheckerTab()
        Dim h As Int32
        If aFiledNamesListFromDB.Count = 0 Then
            Exit Sub
        End If

        Try
            cboSelectedFieldFromDB.Items.Clear()
            cboSelectedFieldFromDB2.Items.Clear() 'New for RawDataEdit page
            For h = 0 To (aFiledNamesListFromDB.Count - 1)
                If aFiledNamesListFromDB(h).FieldValidValue.ToUpper <> astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID).ToUpper Then
                    cboSelectedFieldFromDB.Items.Add(aFiledNamesListFromDB(h))
                    cboSelectedFieldFromDB2.Items.Add(aFiledNamesListFromDB(h)) 'New for RawDataEdit page
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Requires a selected field in cboSelectedFieldFromDB. The database list is reloaded on every
    ''' call, but the library list is loaded only when it is currently empty, so earlier library
    ''' values stay in use until something clears them.
    ''' </summary>
    Private Sub RefreshDataCheckerTab()
        Try
            If aFiledNamesListFromDB.Count = 0 Then
                Exit Sub
            End If

            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                Exit Sub
            End If
            Dim strFieldName As String, strCurrentWorkingFieldName As String
            Dim strTableName As String

            strTableName = Me.InputDataTableName
            strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue

            If PopulateVVLArrayListFromDB(Me.SelectedDataset.ConnectionString, Me.SelectedDataset.ConnectionTypeIndex, strTableName, strFieldName, aFieldValueVVLFromDB) = False Then
                aFieldValueVVLFromDB.Clear()
            End If

            ' An empty label, or the label still showing its prompt text, means no template is
            ' chosen, so the library list is emptied.
            If Len(Me.lblVVLTemplatePath.Text) = 0 Or Me.lblVVLTemplatePath.Text = "Select Valid Value List meta template or Valid Value List template" Then
                aFieldValueVVLFromLib.Clear()
            Else
                If aFieldValueVVLFromLib.Count = 0 Then
                    If Me.cboFieldNameFromLib.SelectedIndex <> -1 Then
                        strCurrentWorkingFieldName = Me.cboFieldNameFromLib.SelectedItem.FieldName.ToString
                        Dim strCurrentWorkingTableName As String = Me.cboFieldNameFromLib.SelectedItem.TableName.ToString
                        Dim strCurrentWorkingDBPath As String
                        ' In meta-template mode the path comes from the selected item's
                        ' FieldValue, which may carry a "[table].[field]: " prefix. Otherwise the
                        ' path is the label's file path.
                        If Me.blnOpenVVLTemplateAsMetaTemplate Then
                            strCurrentWorkingDBPath = Me.cboFieldNameFromLib.SelectedItem.FieldValue.ToString
                        Else
                            strCurrentWorkingDBPath = Me.lblVVLTemplatePath.Text
                        End If

                        If PopulateVVLArrayListFromLib(strCurrentWorkingDBPath, strCurrentWorkingTableName, strCurrentWorkingFieldName) = False Then
                            'There is no VVL with the GIVEN field name in the selected template or metatemplate file
                            aFieldValueVVLFromLib.Clear()
                        End If
                    End If
                End If
            End If

            ' Display follows marking because ShowVVLsFromDB splits and counts entries by
            ' FieldFlag.
            MarkMatchedFieldValue()

            ShowVVLsFromLib()
            ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Search all VVLs for a given field/table name from the selected VVL template file
    Private Function PopulateVVLArrayListFromLib(ByVal strTemplatePath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String) As Boolean
        Dim blnOpenMetaTemplateFirstRowOnly As Boolean = False
        Dim strFirstTableName As String = ""
        Dim strFirstFieldName As String = ""
        Dim dsVVL As DataSet = Nothing
        Dim drVVL As DataRow = Nothing
        Dim dtVVL As DataTable = Nothing
        Dim i As Int32
        Dim aVVLObject As clsValidValueList
        Dim blnCompareResults As Boolean
        Dim strTableName, strFieldName As String
        Dim strValue As String
        'initialization
        strFirstTableName = ""
        strFirstFieldName = ""

        'Compare with FieldsValidValueList table
        'not compare with Fields table

        If Len(strTemplatePath) = 0 Or Not System.IO.File.Exists(strTemplatePath) Then
            'If in metaTemplate mode, then the first row contains the FieldTableName/FieldName information from current database
            If Len(strTemplatePath) > 0 Then
                ' A path that is not an existing file may be in the form "[table].[field]: path".
                ' For "[Samples].[Unit]: lib.xml", "].[" is found at 9 and "]: " at 16. The table
                ' is Mid(s,2,7)="Samples", the field is Mid(s,12,4)="Unit" and the path is
                ' Mid(s,19)="lib.xml".
                If InStr(strTemplatePath, "]: ", CompareMethod.Text) > 0 Then
                    strFirstTableName = Mid(strTemplatePath, 2, InStr(strTemplatePath, "].[", CompareMethod.Text) - 2)
                    strFirstFieldName = Mid(strTemplatePath, InStr(strTemplatePath, "].[", CompareMethod.Text) + 3, InStr(strTemplatePath, "]: ", CompareMethod.Text) - InStr(strTemplatePath, "].[", CompareMethod.Text) - 3)
                    strTemplatePath = Mid(strTemplatePath, InStr(strTemplatePath, "]: ", CompareMethod.Text) + 3)
                    blnOpenMetaTemplateFirstRowOnly = True
                End If
            End If

            If blnOpenMetaTemplateFirstRowOnly = False Then
                InsertMessage("VVL file template path for [" & strGivenFieldName & "] is empty or invalid", True)
                Return False
            End If
        End If

        ' Both names must be empty to be rejected. A table name alone or a field name alone
        ' passes.
        If Len(strGivenTableName) = 0 And Len(strGivenFieldName) = 0 Then
            InsertMessage("Please select valid Table/Field in the VVL file template " & strTemplatePath, True)
            Return False
        End If

        Dim XmlFile As XmlTextReader = New XmlTextReader(strTemplatePath)
        ' With no resolver, no external entities or DTDs are fetched while the XML is read.
        XmlFile.XmlResolver = Nothing
        dsVVL = New DataSet()
        dtVVL = New DataTable()

        Try
            dsVVL.Clear()
            ' The library list is cleared before reading, so an error partway through leaves it
            ' empty or partly filled.
            aFieldValueVVLFromLib.Clear()
            dsVVL.ReadXml(XmlFile)
            ' The file must contain a table named FieldsValidValueList. Any other layout yields
            ' Nothing and is reported as an invalid format.
            dtVVL = dsVVL.Tables("FieldsValidValueList")
            XmlFile.Close()

            If dtVVL Is Nothing Then 'wrong table name
                MessageBox.Show("Invalid file format" & vbCrLf & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If dtVVL.Rows.Count < 1 Then
                MessageBox.Show("File is empty" & vbCrLf & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If


            For i = 0 To (dtVVL.Rows.Count - 1)
                drVVL = dtVVL.Rows(i)
                If drVVL.Item("FieldTableName") IsNot DBNull.Value Then
                    If drVVL.Item("FieldName") IsNot DBNull.Value Then
                        strTableName = drVVL.Item("FieldTableName").ToString
                        strFieldName = drVVL.Item("FieldName").ToString
                        ' In meta-template mode every row is accepted unless a "[table].[field]"
                        ' prefix was parsed, in which case rows must match it in any case. The
                        ' given table and field names are not used in that mode. Otherwise rows
                        ' must match the given table and field.
                        If Me.blnOpenVVLTemplateAsMetaTemplate Then
                            blnCompareResults = True
                            If blnOpenMetaTemplateFirstRowOnly = True Then
                                If strTableName.ToUpper <> strFirstTableName.ToUpper Or strFieldName.ToUpper <> strFirstFieldName.ToUpper Then
                                    blnCompareResults = False
                                End If
                            End If
                        Else
                            If strTableName.ToUpper = strGivenTableName.ToUpper And strFieldName.ToUpper = strGivenFieldName.ToUpper Then
                                blnCompareResults = True
                            Else
                                blnCompareResults = False
                            End If
                        End If

                        ' Rows with a null table, field or valid value are skipped.
                        ' FieldDataFormat and FieldDescription must exist as columns, because a
                        ' missing column throws and the method returns False.
                        If drVVL.Item("FieldValidValue") IsNot DBNull.Value Then
                            strValue = drVVL.Item("FieldValidValue").ToString
                            aVVLObject = New clsValidValueList(strTableName, strFieldName, strValue)
                            aVVLObject.FieldDataFormat = drVVL.Item("FieldDataFormat").ToString
                            aVVLObject.FieldDescription = drVVL.Item("FieldDescription").ToString
                            If blnCompareResults = True Then
                                aFieldValueVVLFromLib.Add(aVVLObject)
                            End If
                        End If
                    End If
                End If
            Next
            dsVVL.Dispose()
            ' True is returned even when no row matched, leaving the list empty, so the next
            ' refresh will try to load it again.
            Return True
        Catch ex As Exception
            ' The reader is closed here as well, because an exception may come before the Close
            ' inside the Try.
            XmlFile.Close()
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Does nothing until loading has finished. The matched count n is computed in every mode, so
    ''' all three captions stay correct. Example: with 10 entries and 3 flagged, the captions read
    ''' All (10), Matched (3) and Unmatched (7).
    ''' </summary>
    Private Sub ShowVVLsFromDB()
        If Me.blnLoadFinished = False Then
            Exit Sub
        End If

        Dim m As Int32, n As Int32, iVVLFromDBCount As Int32

        Try
            iVVLFromDBCount = aFieldValueVVLFromDB.Count
            Me.lstAllValuesFromDB.Items.Clear()

            If iVVLFromDBCount = 0 Then
                Me.optShowAll_DB.Text = " All (0)"
                Me.optShowM_DB.Text = " Matched (0)"
                Me.optShowUM_DB.Text = " Unmatched (0)"
                Exit Sub
            End If

            n = 0

            ' If no option button is checked, the list stays empty, n stays 0, and the captions
            ' show Matched (0) with Unmatched equal to the total.
            If Me.optShowAll_DB.Checked Then
                Me.lstAllValuesFromDB.ForeColor = Black
                For m = 0 To (iVVLFromDBCount - 1)
                    If aFieldValueVVLFromDB(m).FieldFlag = True Then
                        n = n + 1
                    End If
                    Me.lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(m))
                Next
            ElseIf Me.optShowM_DB.Checked Then
                Me.lstAllValuesFromDB.ForeColor = Blue
                For m = 0 To (iVVLFromDBCount - 1)
                    If aFieldValueVVLFromDB(m).FieldFlag = True Then
                        n = n + 1
                        Me.lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(m))
                    End If
                Next
            ElseIf Me.optShowUM_DB.Checked Then
                Me.lstAllValuesFromDB.ForeColor = Red
                For m = 0 To (iVVLFromDBCount - 1)
                    If aFieldValueVVLFromDB(m).FieldFlag = True Then
                        n = n + 1
                    Else
                        Me.lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(m))
                    End If
                Next
            End If

            Me.optShowAll_DB.Text = " All (" & iVVLFromDBCount & ")"
            Me.optShowM_DB.Text = " Matched (" & n & ")"
            Me.optShowUM_DB.Text = " Unmatched (" & iVVLFromDBCount - n & ")"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

End Class
