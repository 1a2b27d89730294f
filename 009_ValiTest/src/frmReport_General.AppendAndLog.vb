' Commits edited result rows, merges them into an output table of the target database, and saves
' the QA/QC log and result database to disk. The append handler saves adpCurrentTableNew first. It
' then copies the input table into a scratch table with a unique name in the target database and
' trims or applies that copy according to the chosen option. Last, it inserts the remaining rows
' and drops the scratch table. GetImportedFields reads the saved field matching template and
' supplies the column lists for those statements, so the template must exist before an append.
' Option Compare Text makes plain string = comparisons in this file case-insensitive.
Option Compare Text

Imports System.IO
Imports Microsoft.Office.Interop
Imports VB = Microsoft.VisualBasic
Imports EltaTix
Imports System.Xml
Imports System.Data.OleDb


Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

    Private Sub btnAppend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppend.Click
        ' An empty target database label stops the append before any database work.
        If Len(lblDefaultDB.Text) = 0 Then
            MessageBox.Show("Please set target database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            Dim strConnString As String
            Dim strSQL As String
            Dim strTempTableName As String
            Dim strNoPrimaryKeyWarning As String = ""
            Dim dlgrReturn As DialogResult
            ' Without a primary key, only ReportTypeIndex 3 and above with append-only is allowed.
            ' In that case every record is added and strNoPrimaryKeyWarning extends the confirmation text.
            If Len(FieldAsPrimaryKey) = 0 Then
                If ReportTypeIndex < 3 Then
                    MessageBox.Show("Invalid primary key.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    If optAppendNewRecordsOnly.Checked = False Then
                        MessageBox.Show("Invalid primary key.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    Else
                        strNoPrimaryKeyWarning = "As there is no defined Primary Keys, all records are about to be added to the selected database."
                    End If
                End If
            End If
            ' When a primary key exists the warning text is empty, so only a trailing newline is
            ' added. Cancel leaves both databases untouched.
            dlgrReturn = MessageBox.Show("The append action is NOT undoable, please click OK to continue, click Cancel to withdraw now." & vbCrLf & strNoPrimaryKeyWarning, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
            If dlgrReturn = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                Try
                    ' Pending edits in the "NewTable" table of dstShowResultNew are saved through
                    ' the adapter before the copy below, so the copy reads the saved rows. A
                    ' failure here stops before any table is created.
                    adpCurrentTableNew.Update(dstShowResultNew, "NewTable")
                Catch exp As Exception
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                Dim arlAllTableNames() As String = Nothing
                Dim strSourceTableWhere As String
                Try
                    'Here we create a new permenant table holding a copy of the input table
                    strTempTableName = "tblShouldRemove_t01"
                    ' An empty output name makes the merge target a table with the same name as
                    ' the input.
                    If Len(OutputDataTableName) = 0 Then OutputDataTableName = InputDataTableName
                    ' The target database (g_strINIOriginals(5)) supplies the existing table
                    ' names, so CreateUniqueTableName can alter strTempTableName until no table
                    ' has that name. A False result from either call ends the handler.
                    If FindAllTableNames(arlAllTableNames, g_strINIOriginals(5), False) = False Then
                        MessageBox.Show("System failed to open target DB and read all the table names.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        If CreateUniqueTableName(strTempTableName, arlAllTableNames) = False Then
                            Exit Sub
                        End If
                    End If

                    ' The [file path].[table] form lets a Jet/ACE SELECT INTO, run on the target
                    ' connection, read the input table from the working database file. This
                    ' creates the scratch table as a full copy of the input rows.
                    strSourceTableWhere = "[" & CurrentWorkingOnDatabasePath & "].[" & InputDataTableName & "]"
                    strSQL = "Select * Into [" & strTempTableName & "] FROM " & strSourceTableWhere
                    g_objDbConnString.ConnectionFilePath = g_strINIOriginals(5)
                    If RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, "") = False Then Exit Sub

                Catch exp As Exception
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try


                ' Every later statement, including the DROP in the Catch, runs against the target
                ' database with this connection string.
                g_objDbConnString.ConnectionFilePath = g_strINIOriginals(5)
                strConnString = g_objDbConnString.ConnectionString
                Try
                    '=== Start delete action on currently working on database ===
                    'Make sure append would not duplicate existing column names
                    Dim aReturnListCombined As New ArrayList
                    ' The template's "Converted Field" entries give the column lists for the SET
                    ' and INSERT statements, so the merge cannot go on without it.
                    If Len(SystemSavedFieldMatchingTemplatePath) = 0 OrElse File.Exists(SystemSavedFieldMatchingTemplatePath) = False Then
                        MessageBox.Show("System saved field matching template is missing.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        If GetImportedFields(aReturnListCombined, SystemSavedFieldMatchingTemplatePath, optUpdateByColumns.Checked) = False Then
                            ' The scratch table is dropped when no field list can be built.
                            RunQueryGeneral("DROP TABLE " & strTempTableName, strConnString, "")
                            Exit Sub
                        Else
                            ' Adds to the output table each field of aFiledNamesListFromDB that is
                            ' not in astrTargetFieldsName. Both loops start at index 1, so index 0
                            ' of either list is never compared or added.
                            If chkKeepExtraFields.Checked = True Then
                                Dim strTargetFieldName As String = ""
                                Dim strSQLAlterStatement As String = ""
                                Dim intMisMatchFieldCount As Integer = 0
                                For n01 As Integer = 1 To aFiledNamesListFromDB.Count - 1
                                    strTargetFieldName = aFiledNamesListFromDB.Item(n01).FieldName.ToString
                                    ' blnMisMatch becomes True when the name is found among the
                                    ' target fields, and False marks a missing one. Names are
                                    ' compared in upper case, so a difference only in case still
                                    ' counts as found.
                                    Dim blnMisMatch As Boolean = False
                                    For n02 As Integer = 1 To astrTargetFieldsName.GetUpperBound(0)
                                        If strTargetFieldName.ToUpper = astrTargetFieldsName(n02).ToUpper Then
                                            blnMisMatch = True
                                            Exit For
                                        End If
                                    Next
                                    If blnMisMatch = False Then
                                        intMisMatchFieldCount += 1
                                        If intMisMatchFieldCount = 1 Then
                                            ' Two missing fields A and B give "ALTER TABLE [Out]
                                            ' ADD COLUMN [A] TEXT(255), [B] TEXT(255)". Every added
                                            ' column is TEXT(255).
                                            strSQLAlterStatement &= "[" & strTargetFieldName & "] TEXT(255)"
                                        Else
                                            strSQLAlterStatement &= ", [" & strTargetFieldName & "] TEXT(255)"
                                        End If
                                    End If
                                Next n01
                                If intMisMatchFieldCount >= 1 Then
                                    strSQL = "ALTER TABLE [" & OutputDataTableName & "] ADD COLUMN " & strSQLAlterStatement
                                    ' After a successful ALTER the code pauses for one second
                                    ' before the next statement runs.
                                    If RunQueryGeneral(strSQL, strConnString, "") = False Then Exit Sub Else Threading.Thread.Sleep(1000)

                                End If

                            End If
                            '=========================================================
                            '1. Handle option - append new records only
                            If optAppendNewRecordsOnly.Checked = True Then
                                ' Without a key there is nothing to join on. The scratch copy
                                ' keeps every row and all of them are inserted. The warning text
                                ' goes to the log through InsertMessage.
                                If Len(FieldAsPrimaryKey) = 0 AndAlso ReportTypeIndex >= 3 Then
                                    'By pass the process, no need to delete any old rows as we have none, simply append the new records is all we need to do
                                    InsertMessage(strNoPrimaryKeyWarning, False)
                                Else
                                    ' Removes from the scratch copy each row whose key already
                                    ' exists in the output, so the insert adds only new keys. For
                                    ' example, with output keys 1 and 2 and scratch keys 2 and 3,
                                    ' scratch keeps only 3 and one row is inserted.
                                    strSQL = "DELETE [" & strTempTableName & "].*  FROM [" & strTempTableName & "] INNER JOIN [" & OutputDataTableName & "] ON [" & OutputDataTableName & "].[" & FieldAsPrimaryKey & "] = [" & strTempTableName & "].[" & FieldAsPrimaryKey & "]  WHERE [" & strTempTableName & "].[" & FieldAsPrimaryKey & "]=[" & OutputDataTableName & "].[" & FieldAsPrimaryKey & "]"
                                    If RunQueryGeneral(strSQL, strConnString, "") = False Then Exit Sub
                                End If
                                '2. Handle option - replace existing field values by rows
                            End If
                            If optReplaceByRows.Checked = True Then
                                ' Deletes in the opposite direction: output rows whose key appears
                                ' in the scratch copy are removed, and the insert below brings
                                ' back the scratch version. For example, with output keys 1 and 2
                                ' and scratch keys 2 and 3, output keeps 1 and then gains 2 and 3.
                                strSQL = "DELETE [" & OutputDataTableName & "].*  FROM [" & OutputDataTableName & "] INNER JOIN [" & strTempTableName & "] ON [" & OutputDataTableName & "].[" & FieldAsPrimaryKey & "] = [" & strTempTableName & "].[" & FieldAsPrimaryKey & "]  WHERE [" & strTempTableName & "].[" & FieldAsPrimaryKey & "]=[" & OutputDataTableName & "].[" & FieldAsPrimaryKey & "]"
                                If RunQueryGeneral(strSQL, strConnString, "") = False Then Exit Sub
                            End If
                            '3. Handle option - update existing table by columns options
                            If optUpdateByColumns.Checked = True Then
                                Dim strSQLMySetStatement As String = ""
                                ' Builds one assignment for each converted field. For example,
                                ' fields A and B give "[Out].[A] = [tmp].[A] , [Out].[B] =
                                ' [tmp].[B]".
                                For n03 As Integer = 0 To aReturnListCombined.Count - 1
                                    If n03 = 0 Then
                                        strSQLMySetStatement = " [" & OutputDataTableName & "].[" & aReturnListCombined.Item(n03).FieldName & "] = [" & strTempTableName & "].[" & aReturnListCombined.Item(n03).FieldName & "] "
                                    Else
                                        strSQLMySetStatement &= ", [" & OutputDataTableName & "].[" & aReturnListCombined.Item(n03).FieldName & "] = [" & strTempTableName & "].[" & aReturnListCombined.Item(n03).FieldName & "] "
                                    End If
                                Next
                                ' Matched rows are updated in place on the converted columns only.
                                ' The DELETE below then removes those rows from the scratch copy,
                                ' so the insert adds only keys that were not in the output yet.
                                strSQL = "UPDATE [" & OutputDataTableName & "]  INNER JOIN " & strTempTableName & " ON [" & OutputDataTableName & "].[" & FieldAsPrimaryKey & "] = [" & strTempTableName & "].[" & FieldAsPrimaryKey & "]  SET " & strSQLMySetStatement
                                If RunQueryGeneral(strSQL, strConnString, "") = False Then Exit Sub
                                strSQL = "DELETE [" & strTempTableName & "].*  FROM [" & strTempTableName & "] INNER JOIN [" & OutputDataTableName & "] ON [" & OutputDataTableName & "].[" & FieldAsPrimaryKey & "] = [" & strTempTableName & "].[" & FieldAsPrimaryKey & "]  WHERE [" & strTempTableName & "].[" & FieldAsPrimaryKey & "]=[" & OutputDataTableName & "].[" & FieldAsPrimaryKey & "]"
                                If RunQueryGeneral(strSQL, strConnString, "") = False Then Exit Sub
                            End If
                            'Merge In records by appending
                            Dim strFieldList As String
                            ' Item 0 always enters the column list. The systemFlag and QAFlag
                            ' exclusion, which ignores case, applies only from index 1 on.
                            strFieldList = "[" & aReturnListCombined.Item(0).FieldName & "]"
                            For n99 As Integer = 1 To aReturnListCombined.Count - 1
                                If aReturnListCombined.Item(n99).FieldName.ToString.ToUpper = "systemFlag".ToUpper Or aReturnListCombined.Item(n99).FieldName.ToString.ToUpper = "QAFlag".ToUpper Then
                                    'By pass systemFlag
                                Else
                                    strFieldList &= ", [" & aReturnListCombined.Item(n99).FieldName & "]"
                                End If
                            Next
                            'Table A merges into Table B means - insert table A into table B - such insert statement looks like that:
                            'INSERT INTO <Table_B> ( field_1, field_2, field_3, ...) SELECT  field_1, field_2, field_3, ...  FROM  <Table_A>
                            strSQL = "INSERT INTO [" & OutputDataTableName & "] ( " & strFieldList & ") SELECT " & strFieldList & " FROM [" & strTempTableName & "]"
                            ' The same column list is used on both sides, so the output table must
                            ' have every listed column. Columns left out of the list get no value
                            ' from the scratch rows.
                            If RunQueryGeneral(strSQL, strConnString, "") = False Then Exit Sub

                            '4. Delete temp table and quit
                            strSQL = "DROP TABLE " & strTempTableName
                            If RunQueryGeneral(strSQL, strConnString, "") = False Then Exit Sub
                            MessageBox.Show("Records appended successfully.")
                            ' The button is disabled only after every step has succeeded. An exit
                            ' at an earlier step leaves it enabled.
                            btnAppend.Enabled = False
                        End If
                    End If
                    '==========================================================
                Catch exp As Exception
                    ' An exception anywhere in the merge is reported, and then the scratch table
                    ' is dropped on the target connection.
                    MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    '4. Delete temp table
                    strSQL = "DROP TABLE " & strTempTableName
                    If RunQueryGeneral(strSQL, strConnString, "") = False Then Exit Sub
                    Exit Sub
                Finally
                End Try
            End If
        End If



    End Sub
    ''' <summary>
    ''' Reads the template XML into a DataSet and fills the ByRef aReturnList, cleared first, with
    ''' one clsValidValueList for each FieldsValidValueList row described as "Converted Field". It
    ''' returns False, after a message, when the table is absent or empty, when no row qualifies,
    ''' when the user declines, or when an exception occurs.
    ''' </summary>
    Private Function GetImportedFields(ByRef aReturnList As ArrayList, ByVal strGivenPath As String, ByVal blnGivenUserAskUpdatesByColumns As Boolean) As Boolean
        '-----------------------------------------------------------------------------------------
        'Purpose: Read saved xml
        '-----------------------------------------------------------------------------------------
        Dim dstTempDS As New DataSet
        Dim dttblTemp As New DataTable
        Dim epiVVL As clsValidValueList
        Dim epiDRow As DataRow
        Dim n01 As Integer
        Dim objReader As XmlTextReader = Nothing
        Try
            objReader = New XmlTextReader(strGivenPath)
            ' With a Nothing XmlResolver the reader does not resolve external resources the
            ' document refers to.
            objReader.XmlResolver = Nothing
            dstTempDS.Clear()
            dstTempDS.ReadXml(objReader)
            ' The Tables lookup gives Nothing when the XML has no FieldsValidValueList table, and
            ' the check below handles that case.
            dttblTemp = dstTempDS.Tables("FieldsValidValueList")
            objReader.Close()
            If dttblTemp Is Nothing OrElse dttblTemp.Rows.Count = 0 Then
                MessageBox.Show("System saved field matching template is invalid." & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            aReturnList.Clear()

            For n01 = 0 To dttblTemp.Rows.Count - 1
                epiDRow = dttblTemp.Rows.Item(n01)
                epiVVL = New clsValidValueList
                ' Each row must have all six named columns. A missing column makes the DataRow
                ' indexer throw, and the Catch returns False.
                epiVVL.FieldTableName = epiDRow("FieldTableName")
                epiVVL.FieldName = epiDRow("FieldName")
                epiVVL.FieldDataFormat = epiDRow("FieldDataFormat")
                epiVVL.FieldValidValue = epiDRow("FieldValidValue")
                epiVVL.FieldDescription = epiDRow("FieldDescription")
                epiVVL.FieldFlag = epiDRow("FieldFlag")
                'Make sure to accept only data repopulation related records
                If epiVVL.FieldDescription = "Converted Field" Then
                    aReturnList.Add(epiVVL)

                End If
            Next
            'Added check up for possible wrong updates - beyond 10 fields updates
            If blnGivenUserAskUpdatesByColumns = True AndAlso aReturnList.Count > 10 Then
                Dim dlgrReturn As DialogResult
                dlgrReturn = MessageBox.Show("You have more than 10 columns re-populated, usually you don't need to update the existing table by columns in such scenario, just simply replace them by rows would be fine." & vbCrLf & "Click Yes to manually pick up the fields you want to update, " & vbCrLf & _
                                "or click No to quit and reset your choice.", "Updates options", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlgrReturn = Windows.Forms.DialogResult.No Then Return False
                Dim frmUpdates As New frmFieldUpdates
                frmUpdates.AllFieldArrayList = aReturnList
                frmUpdates.ShowDialog()
                If frmUpdates.UserRequestCancel = True Then
                    Return False
                End If
            End If
            ' This check runs after the picker dialog, so a list that is empty at this point fails
            ' as an invalid template.
            If aReturnList.Count = 0 Then
                MessageBox.Show("System saved field matching template is invalid." & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            Return True
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The reader is closed here as well as after ReadXml, which also covers the exception
            ' path.
            If objReader IsNot Nothing Then objReader.Close()
        End Try

    End Function

    Private Sub btnSaveLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveLog.Click
        'Save log to hard drive
        With SaveFileDialog1
            .Title = "Save the QA/QC Log As"
            .Filter = "text file (*.log;*.txt)|*.log;*.txt|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        ' With no earlier log path the dialog starts in g_objAiFolder.SelectFolder. Otherwise it
        ' starts in the earlier log's folder and proposes that file name only if the file does not
        ' exist yet.
        If Len(lblLogPath.Text) = 0 Then
            SaveFileDialog1.InitialDirectory = g_objAiFolder.SelectFolder
        Else
            SaveFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(lblLogPath.Text)
            If File.Exists(lblLogPath.Text) = False Then
                SaveFileDialog1.FileName = System.IO.Path.GetFileName(lblLogPath.Text)

            End If
        End If
        Try
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                Dim strExportFile As String
                strExportFile = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                Dim strSourceText As String = rtfLog.Text & vbCrLf & " - Log saved as: " & strExportFile
                ' False overwrites any existing file. Encoding.Unicode writes UTF-16 text. Writing
                ' rtfLog.Lines one by one ends each line with CRLF.
                Dim swOutFile As New StreamWriter(strExportFile, False, System.Text.Encoding.Unicode)
                Dim n01 As Integer
                For n01 = 0 To rtfLog.Lines.Length - 1
                    swOutFile.WriteLine(rtfLog.Lines(n01))
                Next
                swOutFile.Close()
                MessageBox.Show("QA/QC Log file was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                lblLogPath.Text = strExportFile
                ' The "Log saved as" line is added to rtfLog after the file is written, so this
                ' file lacks it and the next save includes it.
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Log saved as: " & strExportFile
                InsertMessage(" - Log saved as: " & strExportFile, False)
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnResult_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResult.Click
        '============================================================================
        'Export result
        'Exported action is unique - no undo/redo change history, so this export 
        'action should be flaged separatedly, and only log once per result, for 
        'example, if repeated this action only last result could overwrite it, but
        'all result file names will be logged by the system automatically.
        '============================================================================
        If SelectedDataset.ConnectionTypeIndex >= 1 Then
            MessageBox.Show("Please use SQL database build in feature to export data.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Try
                With SaveFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Save the result As"
                    .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                    ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                    Dim strExportFile As String
                    Dim strSourceFile As String
                    strExportFile = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                    strSourceFile = lblDBPath.Text
                    ' True replaces an existing file at the destination. The copy is the file
                    ' exactly as it is on disk at this moment.
                    System.IO.File.Copy(strSourceFile, strExportFile, True)
                    MessageBox.Show("Result database was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rtfLog.Text = rtfLog.Text & vbCrLf & " - Result database was saved as: " & strExportFile
                    InsertMessage(" - Result database was saved as: " & strExportFile, False)
                End If
            Catch exp As Exception
                MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try


        End If
    End Sub

    Private Sub lblDBPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDBPath.DoubleClick
        'Open this file
        Try
            If Len(lblDBPath.Text) <> 0 Then
                Dim myFile As String = lblDBPath.Text
                ' Starting a process with a file path opens it in the program the shell associates
                ' with it. Errors are swallowed.
                System.Diagnostics.Process.Start(myFile)
            End If
        Catch exp As Exception
            'Nothing, not a biggie anyway
        End Try
    End Sub

    Private Sub lblLogPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLogPath.DoubleClick
        Try
            If Len(lblLogPath.Text) <> 0 Then
                ' The log file at lblLogPath is overwritten from rtfLog before it is shown, so the
                ' viewer displays the current log text.
                Dim strOutputPath As String = System.IO.Path.GetFullPath(lblLogPath.Text)
                Dim swOutFile As New StreamWriter(strOutputPath, False, System.Text.Encoding.Unicode)

                Dim n01 As Integer
                For n01 = 0 To rtfLog.Lines.Length - 1
                    swOutFile.WriteLine(rtfLog.Lines(n01))
                Next
                swOutFile.Close()
                InsertMessage(" - Log saved as: " & strOutputPath, False)
                ' After a half-second pause, Notepad is started with lblLogPath.Text as its
                ' argument.
                Threading.Thread.Sleep(500)
                System.Diagnostics.Process.Start("Notepad.exe", lblLogPath.Text)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
