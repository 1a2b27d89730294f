' Option Compare Text makes every plain string comparison in this file case-insensitive. The code
' drives the valid value list window. It reads the distinct values of one field of the input
' table, loads the allowed values for a field from an XML template, and rewrites one value across
' the whole table with an UPDATE. Selecting a field, opening a template or picking a template
' field all run the same steps: fill aFieldValueVVLFromDB and/or aFieldValueVVLFromLib, then
' MarkMatchedFieldValue, ShowVVLsFromLib and ShowVVLsFromDB, in that order. blnLoadFinished turns
' off the combo handlers while the code sets selections itself. blnOpenVVLTemplateAsMetaTemplate
' and lblVVLTemplatePath.Text decide where template values are read from.
Option Compare Text
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Xml
Imports System.Text
Imports System.ComponentModel
Imports System.Security
Imports System.Windows.Forms
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports EltaTix
Imports MathParser
Imports System.Math
Imports System.Collections
Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region



    ''' <summary>
    ''' Renames one value of the selected field in every row of the input table. The original value
    ''' comes from lblSelectedValueFrom and the new value from txtSelectedValueTo. modAction builds
    ''' the WHERE part and the SET part. The user confirms, the SQL is adapted for the connection
    ''' type, and then it runs. Any step that fails or is declined leaves the table untouched.
    ''' </summary>
    Private Sub btnRenameFieldValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRenameFieldValue.Click
        If Me.cboSelectedFieldFromDB.SelectedIndex = -1 Then
            MessageBox.Show("Please pick up a valid field.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' The field combo holds the items loaded by PopulateVVLWidnow, whose FieldValidValue
        ' carries the field name. SelectedItem is late-bound, so the property is resolved at run
        ' time.
        Dim strThisFieldName As String = Me.cboSelectedFieldFromDB.SelectedItem.FieldValidValue.ToString()
        Dim strThisFieldOriginalValue As String = lblSelectedValueFrom.Text
        Dim strThisFieldNewValue As String = txtSelectedValueTo.Text

        ' Update [TableName] SET FieldName = ("mobhave" & "30")  WHERE mobhave = "INCORRECT"

        Try
            Dim strSQL As String
            Dim strNewFieldValue As String
            Dim strTableName As String
            Dim strFiledValueCondiction As String
            ' The UPDATE always targets the input data table, whatever table a template entry
            ' names.
            strTableName = InputDataTableName
            strFiledValueCondiction = ""
            strNewFieldValue = ""

            ' Each modAction helper fills its string argument and returns False to stop; on False
            ' the handler simply exits before any SQL is built.
            If modAction.GetSQL_InConditionPhase(Me.cboSelectedFieldFromDB.SelectedItem, strThisFieldOriginalValue _
                                                                           , strFiledValueCondiction, SelectedDataset.ConnectionTypeIndex) = False Then
                Exit Sub
            End If

            Dim blnSearchOtherValueInFieldToBeModified As Boolean
            blnSearchOtherValueInFieldToBeModified = False
            ' A "[" anywhere in the new text chooses the WithAdditionField builder, which gets no
            ' connection type. For example, "ABC" takes the Else branch, while any text containing
            ' "[" does not.
            If InStr(strThisFieldNewValue, "[", CompareMethod.Text) > 0 Then
                If modAction.GetSQL_InValuePhase_WithAdditionField _
                        (Me.cboSelectedFieldFromDB.SelectedItem, strThisFieldNewValue, strNewFieldValue) = False Then
                    Exit Sub
                End If
            Else
                ' Only the plain-value path asks for the new value to be reselected afterwards,
                ' because only then is the new text itself a value that can appear in the list.
                blnSearchOtherValueInFieldToBeModified = True
                If modAction.GetSQL_InValuePhase_WithoutAdditionField _
                        (Me.cboSelectedFieldFromDB.SelectedItem, strThisFieldNewValue, strNewFieldValue, SelectedDataset.ConnectionTypeIndex) = False Then
                    Exit Sub
                End If

            End If

            Dim strPromote As String
            Dim promoteResponse As DialogResult
            ' The prompt shows the user's raw text, not the generated SET fragment. Answering No
            ' exits before any SQL runs.
            strPromote = "Change all values in field [" & strThisFieldName & "] from  " & vbCrLf & strThisFieldOriginalValue _
                                & "  to  " & vbCrLf & strThisFieldNewValue & "  ?"
            promoteResponse = MessageBox.Show(strPromote, EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If promoteResponse = DialogResult.No Then
                Exit Sub
            End If

            ' The result has the form "Update [table] SET <value part> WHERE <condition part>";
            ' both parts come from the modAction calls above.
            strSQL = "Update [" & strTableName & "] SET " & strNewFieldValue & " WHERE " & strFiledValueCondiction

            ' add the delimiter or date specifier for the date fields
            ' possibly add table name for ODBC ColumnName
            g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strSQL)
            ' Both handlers must be given strSQL before RunQueryGeneral, because the statement was
            ' assembled in bracketed form without regard to the connection type.
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
            ' The wait cursor is restored in Finally, so it resets on success, failure and the
            ' early exits inside the Try.
            Me.Cursor = Cursors.WaitCursor
            Dim strNullError As String = ""
            ' A failed query logs nothing here and strNullError is not read. On success both tabs
            ' are tagged as stale, a refresh is forced, and the change is written to rtfLog and to
            ' the message list.
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, strNullError) = True Then
                Me.tabNew.Tag = "Need Refresh"
                Me.tabDataChecker.Tag = "Need Refresh"
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " Field [" & strThisFieldName & _
                    "] value changed:  " & strThisFieldOriginalValue & "  to  " & strThisFieldNewValue
                InsertMessage(" - Field [" & strThisFieldName & _
                    "] value changed:  " & strThisFieldOriginalValue & "  to  " & strThisFieldNewValue, False)

                If blnSearchOtherValueInFieldToBeModified = True Then
                    Dim k As Integer
                    ' Searches the list as it stands after the refresh call and selects the first
                    ' entry equal to the new value. Case is ignored under Option Compare Text.
                    ' Setting SelectedIndex fires lstAllValuesFromDB_SelectedIndexChanged, which
                    ' reloads the label and the text box.
                    For k = 0 To lstAllValuesFromDB.Items.Count - 1
                        If lstAllValuesFromDB.Items(k).FieldValidValue = strThisFieldNewValue Then
                            lstAllValuesFromDB.SelectedIndex = k
                            Exit For
                        End If
                    Next

                End If

            End If

        Catch ex As Exception
            ' Err mirrors the caught exception, so Err.Description is that exception's message.
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ' Open Meta Vaild Value List file 
    ' or Valid Value List file
    Private Sub btnOpenVVLTemplateFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenVVLTemplateFile.Click
        ' Lets the user pick a template file. Cancelling the dialog, a missing file, or the path
        ' already shown in lblVVLTemplatePath all exit without reloading.
        Try
            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a Meta Valid Value List template or a Valid Value List template"
                .Filter = "VVL Template (*.xml)|*.xml|" & _
                          "All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""  ' can't specify defaults
            End With

            If Me.OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            If File.Exists(Me.OpenFileDialog1.FileName) = False Then
                MessageBox.Show("Invalid file path: " & vbCrLf & Me.OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The comparison ignores case, so reopening the current template in different letter
            ' case is also skipped and does not refresh the lists.
            If Me.lblVVLTemplatePath.Text.ToUpper = Me.OpenFileDialog1.FileName.ToUpper Then
                Exit Sub
            End If

            ' reset current directory
            ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False) ' change current directory to the setting

            ' Loading and the UI refresh are done by OpenFileAndRefreshUI_VVL; this handler only
            ' validates the choice.
            OpenFileAndRefreshUI_VVL(OpenFileDialog1.FileName)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Loads a template into the window. The pre-scan is handed the meta flag, the library list and
    ''' cboFieldNameFromLib. The first template field is then selected and its values loaded.
    ''' Matches are marked and both lists are redrawn. The path label is updated only when all of
    ''' this completes without an exception.
    ''' </summary>
    Private Sub OpenFileAndRefreshUI_VVL(ByVal strGivenFilePath As String)
        Try

            ' 01 ===========================  pre-scan the VVL template file
            If PreScanTemplateFileAsVVLOrTFD(strGivenFilePath, blnOpenVVLTemplateAsMetaTemplate, aFieldValueVVLFromLib, cboFieldNameFromLib) = False Then
                Exit Sub
            End If
            ' An empty field combo clears the template list and exits before the label is set, so
            ' the previously shown path stays.
            If Me.cboFieldNameFromLib.Items.Count = 0 Then
                InsertMessage("Selected VVL template file " & OpenFileDialog1.FileName & " has no values", True)
                Me.lstFieldValueFromVVLLib.Items.Clear()
                Exit Sub
            End If


            ' 02 ===========================  pick first field from Lib list and populate VVL from Lib
            Dim strTableName As String
            Dim strFieldName As String
            Dim strTemplatePath As String

            ' With no database field selected, nothing is loaded from the template yet. The
            ' database array is cleared and the label is still set below.
            If Me.cboSelectedFieldFromDB.SelectedIndex = -1 Then
                aFieldValueVVLFromDB.Clear()
            Else
                ' blnLoadFinished is False while index 0 is set, so
                ' cboFieldNameFromLib_SelectedIndexChanged exits at once. The values are then
                ' loaded right here with the meta-aware path choice.
                blnLoadFinished = False
                Me.cboFieldNameFromLib.SelectedIndex = 0
                blnLoadFinished = True


                strTableName = Me.cboFieldNameFromLib.Items(0).TableName.ToString()
                strFieldName = Me.cboFieldNameFromLib.Items(0).FieldName.ToString
                ' For a meta template, each combo entry's FieldValue is the path of a per-field
                ' template. Otherwise the file just opened holds the values itself.
                If blnOpenVVLTemplateAsMetaTemplate = True Then
                    strTemplatePath = Me.cboFieldNameFromLib.Items(0).FieldValue.ToString
                Else
                    strTemplatePath = Me.OpenFileDialog1.FileName
                End If

                ' A failed load leaves the template array empty, so the lists are still redrawn,
                ' showing no template values.
                If PopulateVVLArrayListFromLib(strTemplatePath, strTableName, strFieldName) = False Then
                    aFieldValueVVLFromLib.Clear()
                End If
            End If


            ' Matching must run before both Show calls so the redrawn lists reflect the current
            ' pair of arrays.
            MarkMatchedFieldValue()
            Me.ShowVVLsFromLib()
            Me.ShowVVLsFromDB()
            ' RefreshVVLWindow reads this label to decide whether any template is loaded.
            Me.lblVVLTemplatePath.Text = strGivenFilePath


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    '******************************************************************************
    ' purpose: Selected index changes
    '******************************************************************************
    Private Sub lstAllValuesFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllValuesFromDB.SelectedIndexChanged
        ' Copies the chosen database value into both the "from" label and the "to" box, and flags
        ' hidden characters through ErrorProvider1. With no selection only the default tooltip is
        ' set.
        Try
            If Me.lstAllValuesFromDB.SelectedIndex = -1 Then
                Me.ToolTip1.SetToolTip(Me.lstAllValuesFromDB, "Valid Value List from testing data")
                Exit Sub
            End If

            ' The previous label text is kept in Tag so a double-click can swap back. For example,
            ' label "A" then selecting "B" gives Text "B" and Tag "A".
            Me.lblSelectedValueFrom.Tag = Me.lblSelectedValueFrom.Text ' store the original value into tag
            Me.lblSelectedValueFrom.Text = lstAllValuesFromDB.SelectedItem.FieldValidValue
            Me.txtSelectedValueTo.Text = lstAllValuesFromDB.SelectedItem.FieldValidValue

            ' The error is cleared first and then rebuilt. A trailing space and a line feed
            ' produce two messages joined by CrLf.
            Me.ErrorProvider1.SetError(Me.lblSelectedValueFrom, "")
            Dim strErrorMsg As String = ""
            ' VB.Right of an empty string returns an empty string, so an empty value raises no
            ' warning.
            If VB.Right(Me.lblSelectedValueFrom.Text, 1) = " " Then
                strErrorMsg = "There is a hidden empty space at the end of the string."
            End If

            ' Only a line feed is searched for; a lone carriage return is not flagged.
            If InStr(Me.lblSelectedValueFrom.Text, vbLf, CompareMethod.Text) > 0 Then
                If VB.Len(strErrorMsg) = 0 Then
                    strErrorMsg = "There is a hidden character (ascii value = 10, new line ) in the selected value: " & Me.lblSelectedValueFrom.Text
                Else
                    strErrorMsg = strErrorMsg & vbCrLf & _
                       "There is a hidden character (ascii value = 10, new line ) in the selected value: " & Me.lblSelectedValueFrom.Text
                End If

            End If
            Me.ErrorProvider1.SetError(Me.lblSelectedValueFrom, strErrorMsg)

            If VB.Len(lstAllValuesFromDB.SelectedItem.FieldDescription) <> 0 Then
                Me.ToolTip1.SetToolTip(Me.lstAllValuesFromDB, "Field Description: " & lstAllValuesFromDB.SelectedItem.FieldDescription)
            Else
                Me.ToolTip1.SetToolTip(Me.lstAllValuesFromDB, "Valid Value List from testing data")
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Swaps the label's Text and Tag, using txtSelectedValueTo.Tag as scratch space. For example,
    ''' Text "B" and Tag "A" become Text "A" and Tag "B"; a second double-click restores them. The
    ''' "to" box is not changed, and only the trailing-space check is redone here.
    ''' </summary>
    Private Sub lblSelectedValueFrom_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelectedValueFrom.DoubleClick
        Try
            Me.txtSelectedValueTo.Tag = Me.lblSelectedValueFrom.Text
            ' switch between the original value and the current value
            Me.lblSelectedValueFrom.Text = Me.lblSelectedValueFrom.Tag
            Me.lblSelectedValueFrom.Tag = Me.txtSelectedValueTo.Tag

            Me.ErrorProvider1.SetError(Me.lblSelectedValueFrom, "")
            If VB.Right(Me.lblSelectedValueFrom.Text, 1) = " " Then
                Me.ErrorProvider1.SetError(Me.lblSelectedValueFrom, "There is a hidden empty space at the end of the string.")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Choosing a template value sets it as the rename target in txtSelectedValueTo. The original
    ''' value in the label is left as it was.
    ''' </summary>
    Private Sub lstFieldValueFromVVLLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFieldValueFromVVLLib.SelectedIndexChanged
        Try
            If Me.lstFieldValueFromVVLLib.SelectedIndex <> -1 Then
                If VB.Len(Me.lstFieldValueFromVVLLib.SelectedItem.FieldDescription) <> 0 Then
                    Me.ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Field Description: " & lstFieldValueFromVVLLib.SelectedItem.FieldDescription)
                Else
                    Me.ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Valid Value List from template")
                End If
                Me.txtSelectedValueTo.Text = Me.lstFieldValueFromVVLLib.SelectedItem.FieldValidValue
            Else
                Me.ToolTip1.SetToolTip(Me.lstFieldValueFromVVLLib, "Valid Value List from template")
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ignored while blnLoadFinished is False. Otherwise the window is refreshed without forcing a
    ''' template reload, so template values are reread only if the template array is empty.
    ''' </summary>
    Private Sub cboSelectedFieldFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelectedFieldFromDB.SelectedIndexChanged
        If blnLoadFinished = False Then
            Exit Sub
        End If

        RefreshVVLWindow(False)

    End Sub

    ' see if the value has been mapped
    ' populate the VVL list from lib
    Private Sub cboFieldNameFromLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldNameFromLib.SelectedIndexChanged
        ' Reloads the template values for the chosen template field and redraws both lists. The
        ' tooltip shows the template path or notes that it is empty.
        Try
            If blnLoadFinished = False Then
                Exit Sub
            End If

            ' Clearing the selection empties both the template array and its list box without
            ' redrawing the database list.
            If Me.cboFieldNameFromLib.SelectedIndex = -1 Then
                aFieldValueVVLFromLib.Clear()
                Me.lstFieldValueFromVVLLib.Items.Clear()
                Exit Sub
            End If

            Dim strTableName As String
            Dim strFieldName As String
            Dim strTemplatePath As String

            strTableName = Me.cboFieldNameFromLib.SelectedItem.TableName.ToString()
            strFieldName = Me.cboFieldNameFromLib.SelectedItem.FieldName.ToString
            strTemplatePath = Me.cboFieldNameFromLib.SelectedItem.FieldValue.ToString

            If VB.Len(strTemplatePath) > 0 Then
                Me.ToolTip1.SetToolTip(Me.cboFieldNameFromLib, "Valid value list template for field [" & strFieldName & "]: " & strTemplatePath)
            Else
                Me.ToolTip1.SetToolTip(Me.cboFieldNameFromLib, "Valid value list template for field [" & strFieldName & "] is empty")
            End If

            ' On a failed load the array is cleared, and the matching and redraw steps below still
            ' run, so the lists show the empty state.
            If PopulateVVLArrayListFromLib(strTemplatePath, strTableName, strFieldName) = False Then
                aFieldValueVVLFromLib.Clear()
            End If

            MarkMatchedFieldValue()
            Me.ShowVVLsFromLib()
            Me.ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' loading existing data table names and field names
    Private Sub PopulateVVLWidnow()

        ' With no field names loaded the combos are left untouched, not cleared.
        If aFiledNamesListFromDB.Count = 0 Then
            Exit Sub
        End If

        Dim iCount As Integer
        Try

            cboSelectedFieldFromDB.Items.Clear()
            cboSelectedFieldFromDB2.Items.Clear()

            ' Add all field names into Report Option Settings dialog
            'with the exception of the first reserved field name
            For iCount = 0 To aFiledNamesListFromDB.Count - 1
                ' Both field combos receive the same items, minus the field whose name equals the
                ' translated ID reserved name. The comparison ignores case: if that name is "ID",
                ' a field "id" is skipped.
                If aFiledNamesListFromDB.Item(iCount).FieldValidValue.ToUpper _
                    <> astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID).ToUpper Then

                    cboSelectedFieldFromDB.Items.Add(aFiledNamesListFromDB.Item(iCount))
                    cboSelectedFieldFromDB2.Items.Add(aFiledNamesListFromDB.Item(iCount))

                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the name matches any entry of aReservedField, ignoring case. Any
    ''' exception, such as from a Nothing array or name, yields False.
    ''' </summary>
    Private Function InReservedFields(ByVal strGivenName As String) As Boolean
        Dim iCount As Integer
        Try
            For iCount = 0 To Me.aReservedField.Length - 1
                If Me.aReservedField(iCount).ToUpper = strGivenName.ToUpper Then
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Needs loaded field names and a selected database field, or it exits. It always rereads the
    ''' database values. Template values are cleared when no template path is shown. They are
    ''' reloaded only if the template array is empty, or blnGivenForceRefreshLib is True and a
    ''' template field is selected; otherwise they are kept. For example, with force False and 12
    ''' template entries loaded, those 12 stay.
    ''' </summary>
    Private Sub RefreshVVLWindow(ByVal blnGivenForceRefreshLib As Boolean)
        Try
            If aFiledNamesListFromDB.Count = 0 Then
                Exit Sub ' no data loaded yet
            End If

            If Me.cboSelectedFieldFromDB.SelectedIndex = -1 Then
                Exit Sub
            End If

            Dim strTableName As String = InputDataTableName
            Dim strFieldName As String
            strFieldName = Me.cboSelectedFieldFromDB.SelectedItem.FieldValidValue

            If PopulateVVLArrayListFromDB(strTableName, strFieldName) = False Then
                aFieldValueVVLFromDB.Clear()
            End If

            Dim strTemplatePath As String
            ' The placeholder string here must match the label's unloaded text for the "no
            ' template" case to be recognised.
            If VB.Len(Me.lblVVLTemplatePath.Text) = 0 Or _
                 Me.lblVVLTemplatePath.Text = "Select Valid Value List meta template or Valid Value List template" Then
                aFieldValueVVLFromLib.Clear()

                ' this field should not add into the library list
            ElseIf (aFieldValueVVLFromLib.Count = 0 Or blnGivenForceRefreshLib = True) AndAlso Me.cboFieldNameFromLib.SelectedIndex <> -1 Then

                Dim strSelectedFieldName As String
                strSelectedFieldName = Me.cboFieldNameFromLib.SelectedItem.FieldName.ToString
                Dim strSelectedTableName As String
                strSelectedTableName = Me.cboFieldNameFromLib.SelectedItem.TableName.ToString
                If blnOpenVVLTemplateAsMetaTemplate = True Then
                    strTemplatePath = Me.cboFieldNameFromLib.SelectedItem.FieldValue.ToString
                Else
                    strTemplatePath = Me.lblVVLTemplatePath.Text
                End If
                If PopulateVVLArrayListFromLib(strTemplatePath, strSelectedTableName, strSelectedFieldName) = False Then
                    aFieldValueVVLFromLib.Clear()
                End If
            End If

            MarkMatchedFieldValue()
            Me.ShowVVLsFromLib()
            Me.ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Fills aFieldValueVVLFromDB with one entry per distinct value of the field, sorted by the
    ''' GROUP BY/ORDER BY query. On zero rows or an error it returns False without clearing the
    ''' array; callers clear it.
    ''' </summary>
    Private Function PopulateVVLArrayListFromDB(ByVal strGivenTableName As String, ByVal strGivenFieldName As String) As Boolean
        If VB.Len(strGivenFieldName) = 0 Then
            MessageBox.Show("Field name can't be empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim objVVL_DataConnection As New System.Data.OleDb.OleDbConnection(SelectedDataset.ConnectionString)
        Dim objVVL_DataAdapter As New OleDb.OleDbDataAdapter()

        Dim objVVL_SQL As String = "SELECT [" & strGivenFieldName & "] " & _
                                        " FROM [" & strGivenTableName & "] " & _
                                        " GROUP BY [" & strGivenFieldName & "] " & _
                                        " ORDER BY [" & strGivenFieldName & "]"

        ' Table and field names are bracketed; the handler adapts the statement to the connection
        ' type before it is used.
        g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, objVVL_SQL)

        Dim objValidValueList_DS As New DataSet()
        Dim objValidValueList_DR As DataRow
        Dim objTempValidValueList As clsValidValueList
        Dim iCount As Integer

        Try  ' fill data table with the distinct field values
            objVVL_DataAdapter.SelectCommand = New OleDb.OleDbCommand(objVVL_SQL, objVVL_DataConnection)
            objValidValueList_DS.Clear()

            ' Fill opens the closed connection itself, so the connection is never opened
            ' explicitly here.
            objVVL_DataAdapter.Fill(objValidValueList_DS, "DistinctSampleValue")
            Dim iRecordCount_ValidValueList As Integer
            iRecordCount_ValidValueList = objValidValueList_DS.Tables("DistinctSampleValue").Rows.Count
            If iRecordCount_ValidValueList < 1 Then
                Return False
            End If

            aFieldValueVVLFromDB.Clear()
            For iCount = 0 To iRecordCount_ValidValueList - 1
                objValidValueList_DR = objValidValueList_DS.Tables("DistinctSampleValue").Rows(iCount)

                ' new finding
                objTempValidValueList = New clsValidValueList()
                objTempValidValueList.FieldName = strGivenFieldName
                ' A database null is not Nothing, so null values are still added as entries.
                If objValidValueList_DR(strGivenFieldName) Is Nothing Then
                Else
                    objTempValidValueList.FieldValidValue = objValidValueList_DR(strGivenFieldName).ToString
                End If

                ' Entries carry the field name and value only; no table name is set on them.
                aFieldValueVVLFromDB.Add(objTempValidValueList)

            Next
            objVVL_DataConnection.Close()
            Return True

        Catch ex As Exception
            MessageBox.Show("Unable to read Value information from the database file." & vbCrLf & _
                          Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refills aFieldValueVVLFromLib from the "FieldsValidValueList" table of an XML template. The
    ''' path must exist, and a table or field name must be given. A meta template keeps every row;
    ''' otherwise only rows whose table and field names both match, ignoring case, are kept. For
    ''' example, for table "T" and field "F", a row T/f is kept and T/G is skipped.
    ''' </summary>
    Private Function PopulateVVLArrayListFromLib(ByVal strTemplatePath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String) As Boolean

        ' validate VVL template path
        If VB.Len(strTemplatePath) = 0 Or File.Exists(strTemplatePath) = False Then
            InsertMessage("VVL file template path is empty or invalid", True)
            Return False
        End If

        ' The check uses And, so only both names empty fails; one empty name passes.
        If VB.Len(strGivenTableName) = 0 And VB.Len(strGivenFieldName) = 0 Then
            InsertMessage("Please select valid Table/Field in the VVL file template " & strTemplatePath, True)
            Return False
        End If


        ' load existing data table names and field names
        Dim ds As DataSet
        Dim dr As DataRow
        ' open the VVL template file
        Dim xmlReader As New XmlTextReader(strTemplatePath)
        ' With no resolver, external resources the XML refers to are not fetched while reading.
        xmlReader.XmlResolver = Nothing
        ds = New DataSet()
        Dim objDataTable As New DataTable()
        Dim iCount As Integer
        Try
            ds.Clear()
            ' The array is cleared before reading, so any failure after this point leaves it
            ' empty.
            aFieldValueVVLFromLib.Clear()

            ds.ReadXml(xmlReader)
            objDataTable = ds.Tables("FieldsValidValueList")
            xmlReader.Close()

            ' DataSet.Tables returns Nothing for a missing table name, which is reported as an
            ' invalid format.
            If objDataTable Is Nothing Then
                MessageBox.Show("Invalid file format" & vbCrLf & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If objDataTable.Rows.Count < 1 Then
                MessageBox.Show("File is empty" & vbCrLf & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim strTableName As String
            Dim strFieldName As String
            Dim strFieldValidValue As String
            Dim objValidValueList As clsValidValueList
            Dim blnFieldMatchCurrent As Boolean
            For iCount = 0 To objDataTable.Rows.Count - 1
                dr = objDataTable.Rows(iCount)

                If dr("FieldTableName") Is Nothing Then Continue For
                If dr("FieldName") IsNot Nothing Then

                    strTableName = dr("FieldTableName").ToString
                    strFieldName = dr("FieldName").ToString
                    ' A meta template accepts every row as a match, whatever table and field it
                    ' names.
                    If blnOpenVVLTemplateAsMetaTemplate = True Then
                        blnFieldMatchCurrent = True
                    ElseIf strTableName.ToUpper = strGivenTableName.ToUpper And _
                            strFieldName.ToUpper = strGivenFieldName.ToUpper Then
                        blnFieldMatchCurrent = True
                    Else
                        blnFieldMatchCurrent = False
                    End If

                    If dr("FieldValidValue") Is Nothing Then
                    Else
                        strFieldValidValue = dr("FieldValidValue").ToString
                        objValidValueList = New clsValidValueList(strTableName, strFieldName, strFieldValidValue)
                        ' The rows must also have FieldDataFormat and FieldDescription columns. A
                        ' missing column throws and is reported by the Catch below with a False
                        ' return. The description feeds the list tooltips.
                        objValidValueList.FieldDataFormat = dr("FieldDataFormat").ToString
                        objValidValueList.FieldDescription = dr("FieldDescription").ToString

                        If blnFieldMatchCurrent = True Then
                            aFieldValueVVLFromLib.Add(objValidValueList)
                        End If

                    End If
                End If

            Next

            ds.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally closes the reader on early Returns and exceptions as well.
            xmlReader.Close()
        End Try

    End Function

End Class
