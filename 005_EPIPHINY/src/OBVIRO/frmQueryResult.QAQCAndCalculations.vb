' Partial form code that acts on the rows behind a query result grid. It sends them through an
' external QA/QC dialog and writes the edited rows back, quick-deletes them from the data table,
' exports them to an external interpolator program, or shows basic statistics for one grid column.
' The QA/QC and quick-delete paths follow the same pattern: clear QAFlag on the whole data table,
' tag the query's rows with a marker value, then delete by that marker. The column statistics need
' a set order of calls: a right-click on a header stores the column index in the context menu's
' Tag, the menu's Opening handler turns that into a field name, and the Calculate item reads it.
Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs QA/QC on the current query result. The rows are copied into a temporary Access file and
    ''' edited there in the modal ValiTest report. If the user commits, the marked originals in the
    ''' data table are swapped for the edited copy. Any Exit Sub before the commit leaves the data
    ''' table untouched apart from QAFlag, and the form stays open; only the full path reaches
    ''' Me.Close.
    ''' </summary>
    Private Sub cmnuRunQAQC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRunQAQC.Click
        Try
            Dim frmReportQAQC As ValiTest.frmReport
            Dim pstrLogFilePath As String
            Dim psubUsrInputForValitest As ValiTest.clsPublicVariables
            Dim objLogItem As clsLogItem
            Dim time As String
            Dim pstrQuerySql As String
            Dim strResultQAQuery As String

            ' Both feature checks come before any database work, so a failed check leaves nothing
            ' changed.
            If FeatureAvailAbleToSqlChecking() = False Then Exit Sub
            If FeaturePassReadonlyChecking() = False Then Exit Sub

            ' A mismatch between the result's source database and the project's current database
            ' only triggers a warning; the session still goes ahead against
            ' SelectedDataset.EpiDatasetPath.
            If MyProject.ProjectCurrentSelectedDB.ToLower() = SelectedDataset.EpiDatasetPath.ToLower() Then
            Else
                MessageBox.Show("The query result comes from " & SelectedDataset.EpiDatasetPath.ToLower() & vbCrLf & _
                            "which is different to the current working on database: " & MyProject.ProjectCurrentSelectedDB & vbCrLf & vbCrLf & _
                            "Please avoid any possible concurrency conflicts during the QA/QC session. ", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Every Exit Sub below still runs the Finally block, so the wait cursor is always
            ' restored.
            Me.Cursor = Cursors.WaitCursor

            '''A1. Make "ResultQA.mdb" from dummy and save database at: g_objEpiphinyConfig.DefaultTempFolder
            strResultQAQuery = g_objEpiphinyConfig.DefaultTempFolder & "\" & "ResultQA.mdb"

            ' If the template copy cannot be made, there is no target file for the SELECT INTO
            ' below, so the session stops here.
            If MakeCopyFromLatestTemplate_DummyMDB(strResultQAQuery) = False Then
                Exit Sub
            End If

            '''A2. Save the query result to "[CurrentQueryResult]" in "ResultQA.mdb".
            '''A2.2. remove the latest query result (just overwritten it for now).
            pstrQuerySql = "SELECT * INTO [" & strResultQAQuery & "].[CurrentQueryResult] FROM (" & QueryCurrent.SQL_Statement & ")"
            ' Runs against the source database but writes into the temporary file through the
            ' bracketed path syntax. The temporary table therefore receives exactly the rows and
            ' columns of the current SQL statement.
            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then Exit Sub

            ''' A2.2. Adding unique key field - EPI_KEY, since 160109a unique field was not carried to the result QA
            pstrQuerySql = "ALTER TABLE CurrentQueryResult ADD PRIMARY KEY (" & astrReservedFieldTranslated_tData(0) & ")"
            ' The key is the first translated reserved field; the join and the write-back depend
            ' on it being unique in the copied table.
            If RunQueryInAccess(pstrQuerySql, strResultQAQuery) = False Then Exit Sub

            ''' A3. Empty all the value of Data.QAFlag, prepare for the update in the next step.
            pstrQuerySql = "UPDATE [" & gTDATA & "] SET [QAFlag] = NULL "
            ' Without this reset, flags left over from an earlier session would count as pending
            ' and be deleted in the delete step further down.
            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then Exit Sub


            ''' A7. Mark this batch are marked with Data.QAFlag as "EPI_QaPending".
            ''' Result from the select query and mark those records with EPI_QaPending
            Dim strTargetTable As String, strFromSource As String
            ' Mid starting at position 6 drops the first five characters. For a clause such as
            ' "FROM [tData]" this leaves "[tData]", which the next lines strip down to "tData" for
            ' the comparison.
            strFromSource = Mid(QueryCurrent.SQL_From, 6)
            strTargetTable = strFromSource
            strTargetTable = strTargetTable.Replace("[", "")
            strTargetTable = strTargetTable.Replace("]", "")
            strTargetTable = strTargetTable.Replace(" ", "")
            ' When the query reads the data table directly, its WHERE applies to that table as
            ' written. Otherwise the data table is joined to the source on the key field, so the
            ' same WHERE marks the matching data rows.
            If strTargetTable.ToLower() = gTDATA.ToLower() OrElse QueryCurrent.SQL_SingleFromSource.ToLower() = gTDATA.ToLower() Then
                pstrQuerySql = "UPDATE " & strFromSource & " SET [QAFlag] = 'EPI_QaPending' " & QueryCurrent.SQL_Where
            Else
                pstrQuerySql = "UPDATE " & gTDATA & " INNER JOIN " & strTargetTable & _
                    " ON " & gTDATA & "." & astrReservedFieldTranslated_tData(0) & " = " & strTargetTable & "." & astrReservedFieldTranslated_tData(0) & _
                    " SET " & gTDATA & ".QAFlag = 'EPI_QaPending' " & QueryCurrent.SQL_Where
            End If

            ' From here on, the rows of this query result are the only ones that carry
            ' EPI_QaPending.
            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then Exit Sub

            '''A6. Prepare and load the data to ValiTest. Determine the current working on and show the opened database.
            time = FormatNowAsYYYYMMDD_HHMM()
            ' The log name combines the project name and a minute-resolution timestamp, for
            ' example Project_yyyymmdd_hhmm_QAQC.log under the metadata log folder.
            pstrLogFilePath = MyProject.DirectoryOfMetaLog & "\" & MyProject.ProjectName & "_" & time & "_QAQC.log"

            ' The report receives this form as its owner and also reads the settings block filled
            ' in below.
            frmReportQAQC = New ValiTest.frmReport(Me)

            psubUsrInputForValitest = New ValiTest.clsPublicVariables
            With psubUsrInputForValitest
                .SystemUserName = g_objEpiphinyConfig.DefaultUserName
                .UserSetProjectName = MyProject.ProjectName
                .ApplicationPath = g_strApplPath
                .MyDocumentFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder
                .SystemTempFolder = g_objEpiphinyConfig.DefaultTempFolder
                .ProjectFixedWorkingPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
                .AiFolder = g_objAiFolder
                ' These flags tell ValiTest it runs embedded as a QA session on a query result,
                ' not as a standalone tool.
                .OpenAsDll = True
                .OpenAsQA = True
                .ValiTestSimpleReg = EpiphinyReg.SimpleReg
                .OutsideCallerConfigurationTemplate = ""

                .OpenAsQueryResultQA = True
                .SkipScanDB = False

                ''' Apr 10, 2013: forget to add this part which will be applied in the valitest to avoid
                ''' copy the template and allow update the templates.
                .LibraryParameterTemplatePath = GetParameterLibrary()
                ' Passing the library paths lets ValiTest use the project's parameter and location
                ' libraries rather than copying its own templates.
                .LibraryLocationTemplatePath = GetLocationLibrary()
                .WorkLogFolder = MyProject.DirectoryOfMetaLog
                .OutsidePredefinedLogFilePath = pstrLogFilePath
            End With

            ' ValiTest edits CurrentQueryResult inside the temporary file. The data table only
            ' changes later, and only if the user commits.
            frmReportQAQC.CurrentWorkingOnDatabasePath = strResultQAQuery
            frmReportQAQC.InputDataTableName = "CurrentQueryResult"
            frmReportQAQC.KeeptDataExtraFields = False
            frmReportQAQC.OutSideCallToInitializeAll("")
            ' ShowDialog blocks, so UserFinalQaCommit is read only after the user has closed the
            ' report.
            frmReportQAQC.ShowDialog()

            '''A8. Show all tables at the left panel tree and access whether the user pressed the "Send selected result back to Data".
            '''If no log then nothing happened and simply exit.
            If frmReportQAQC.UserFinalQaCommit = False Then Exit Sub

            '''B0. Remove selected result from the current db, Data table.
            '''B1 removes the pending delete records previously.
            ''Remove those record marked with EPI_QaPending and need to be
            ''deleted permanently. Only #Info_HQ will keep those deleted results
            ''in the current database.
            pstrQuerySql = "SELECT * INTO [" & strResultQAQuery & "].[PendingBackup] FROM [" & gTDATA & "] WHERE [QAFlag] = 'EPI_QaPending'"
            ' A copy of the pending rows goes into the temporary file first, so the insert failure
            ' branch has something to restore.
            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then
                InsertMessage("Query result QA/QC failed.", True)
                Exit Sub
            End If

            ' The DELETE runs only after the backup has succeeded, because each failure exits
            ' before reaching the next step.
            pstrQuerySql = "DELETE * FROM " & gTDATA _
                                & " WHERE [QAFlag] = 'EPI_QaPending'"

            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then
                InsertMessage("Query result QA/QC failed.", True)
                Exit Sub
            End If

            ''B2. Insert those records with Data.QAFlag as "EPI_QaPending" back to the current database, Data table.
            pstrQuerySql = "INSERT INTO [" & gTDATA & "] " & _
                                 "SELECT [CurrentQueryResult].* " & _
                                 "FROM [" & strResultQAQuery & "].[CurrentQueryResult]"
            ' If the edited rows cannot be inserted, the backed-up originals are inserted again so
            ' the deleted rows are not lost.
            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then
                RunQueryInAccess("INSERT INTO [" & gTDATA & "] SELECT [PendingBackup].* FROM [" & strResultQAQuery & "].[PendingBackup]", SelectedDataset.EpiDatasetPath)
                InsertMessage("Query result QA/QC failed.", True)
                Exit Sub
            End If

            ' Reloads the current data table so the application shows the rows that were written
            ' back.
            ExamDatasetAndLoadupData(True, False, True, True, GlobalCurrentDataTable, Me)

            '''D0. Send the signal to update all opened forms.
            SendSignal_WhenCurrentDBChanged()
            ' Reports success only after the write-back and the reload are done.
            InsertMessage("Query result went through QA/QC on " & Now.ToString, False)

            ''13. Insert Log
            objLogItem = New clsLogItem
            ' The log item records the QA/QC session and the path of the ValiTest log file.
            objLogItem.LogType = "Query Result QA/QC"
            objLogItem.LogEvent = "Query Result QA/QC was performed and log was saved at: " & pstrLogFilePath

            'Generate the replication step for the reply
            Dim strQueryResult As String
            ' Builds a replay note for the log: the SQL statement, followed by one tab-indented "
            ' -- " line for each advanced filter that is set. A location group adds two lines, its
            ' name and its path.
            strQueryResult = " -- " & QueryCurrent.SQL_Statement

            If Len(QueryCurrent.Advanced_LocationGroupName) > 0 Then
                strQueryResult = strQueryResult _
                                        & vbCrLf & vbTab & " -- " & "Location Group: " & QueryCurrent.Advanced_LocationGroupName _
                                        & vbCrLf & vbTab & " -- " & QueryCurrent.Advanced_LocationGroupPath
            End If

            If Len(QueryCurrent.Advanced_SingleLocationName) > 0 Then
                strQueryResult = strQueryResult _
                                        & vbCrLf & vbTab & " -- " & "Location: " & QueryCurrent.Advanced_SingleLocationName

            End If

            If Len(QueryCurrent.Advanced_ParameterGroupName) > 0 Then
                strQueryResult = strQueryResult _
                                        & vbCrLf & vbTab & " -- " & "Parameter Group: " & QueryCurrent.Advanced_ParameterGroupName _
                                        & vbCrLf & vbTab & " -- " & QueryCurrent.Advanced_ParameterGroupPath

            End If

            If Len(QueryCurrent.Advanced_SingleParameterName) > 0 Then
                strQueryResult = strQueryResult _
                                        & vbCrLf & vbTab & " -- " & "Parameter: " & QueryCurrent.Advanced_SingleParameterName

            End If

            objLogItem.LogLink = strQueryResult

            InsertLogItem(objLogItem)

            ' The form closes only on a successful commit; a cancelled QA/QC leaves it open.
            Me.Close()

        Catch ex As Exception
            ' The Err object carries the caught exception's message and number for the dialog.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every data-table row that the current query result selects, after a Yes/No
    ''' confirmation that shows the result's record count. Rows are found by tagging them
    ''' EPI_QaQuickDel and then deleting by that tag.
    ''' </summary>
    Private Sub cmnuQuickDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuQuickDelete.Click
        Try
            Dim strAlert As DialogResult
            Dim objLogItem As clsLogItem
            Dim pstrQuerySql As String
            Dim strFromSource As String

            If FeatureAvailAbleToSqlChecking() = False Then Exit Sub
            If FeaturePassReadonlyChecking() = False Then Exit Sub

            ''A PopUp Windows
            strAlert = MessageBox.Show("Do you want to delete the query result?" & vbCrLf & _
             "Total: " & intTotalFinalRecordsReturned & " records.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Any answer other than No proceeds; the dialog only offers Yes or No.
            If strAlert = DialogResult.No Then Exit Sub


            Me.Cursor = Cursors.WaitCursor

            strFromSource = Mid(QueryCurrent.SQL_From, 6)

            ' Clears all flags first, so the DELETE below only removes rows tagged by this query.
            pstrQuerySql = "UPDATE [" & gTDATA & "] SET [QAFlag] = NULL "
            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then Exit Sub

            ' Tags rows through the query's own FROM source and WHERE, with no join to the data
            ' table.
            pstrQuerySql = "UPDATE " & strFromSource & " SET [QAFlag] = 'EPI_QaQuickDel' " & QueryCurrent.SQL_Where
            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then Exit Sub

            ' Remove those record marked with QAFlag as EPI_QaQuickDel.
            pstrQuerySql = "DELETE * FROM " & gTDATA _
                                & " WHERE [QAFlag] = 'EPI_QaQuickDel'"

            If RunQueryInAccess(pstrQuerySql, SelectedDataset.EpiDatasetPath) = False Then Exit Sub
            ' The reported count is intTotalFinalRecordsReturned, the same figure shown in the
            ' confirmation.
            frmMyQueryCriteria.InsertMessage(intTotalFinalRecordsReturned & " records were deleted. (" & SelectedDataset.EpiDatasetPath & ")", False)

            ''13. Insert Log
            objLogItem = New clsLogItem
            objLogItem.LogType = "Query Result QA/QC"
            ' Unlike the QA/QC log item, this one also records the database path the delete ran
            ' against.
            objLogItem.ProjectDatabasePath = SelectedDataset.EpiDatasetPath
            objLogItem.LogEvent = "Query Result are deleted (" & intTotalFinalRecordsReturned & ")"

            'Generate the replication step for the reply
            Dim strQueryResult As String
            strQueryResult = " -- " & QueryCurrent.SQL_Statement

            If Len(QueryCurrent.Advanced_LocationGroupName) > 0 Then
                strQueryResult = strQueryResult _
                                        & vbCrLf & vbTab & " -- " & "Location Group: " & QueryCurrent.Advanced_LocationGroupName _
                                        & vbCrLf & vbTab & " -- " & QueryCurrent.Advanced_LocationGroupPath
            End If

            If Len(QueryCurrent.Advanced_SingleLocationName) > 0 Then
                strQueryResult = strQueryResult _
                                        & vbCrLf & vbTab & " -- " & "Location: " & QueryCurrent.Advanced_SingleLocationName

            End If

            If Len(QueryCurrent.Advanced_ParameterGroupName) > 0 Then
                strQueryResult = strQueryResult _
                                        & vbCrLf & vbTab & " -- " & "Parameter Group: " & QueryCurrent.Advanced_ParameterGroupName _
                                        & vbCrLf & vbTab & " -- " & QueryCurrent.Advanced_ParameterGroupPath

            End If

            If Len(QueryCurrent.Advanced_SingleParameterName) > 0 Then
                strQueryResult = strQueryResult _
                                        & vbCrLf & vbTab & " -- " & "Parameter: " & QueryCurrent.Advanced_SingleParameterName

            End If

            objLogItem.LogLink = strQueryResult

            InsertLogItem(objLogItem)


            ' Only the project's current database is reloaded here; for any other database the
            ' user is told to refresh it later.
            If SelectedDataset.EpiDatasetPath.ToLower() = MyProject.ProjectCurrentSelectedDB.ToLower() Then
                ExamDatasetAndLoadupData(True, False, True, True, GlobalCurrentDataTable, Me)
            Else
                MessageBox.Show(SelectedDataset.EpiDatasetPath & vbCrLf & "Database is updated, next time when you load it up, please refresh it.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Me.Close()


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Checks that the Java library folder under the common application data folder holds at least
    ''' one .jar file and that the first match can be opened and read to the end. Returns False and
    ''' shows a message on any failure.
    ''' </summary>
    Private Function TempLibraryCheckingSimple() As Boolean
        Dim iCounting As Integer
        Try
            Dim pstrJavaFolderSearchingKeyWord = "*.jar"
            Dim Filtered() As String = Nothing
            Dim strFolderPath As String
            Dim strFilePath As String
            Dim strLastLine As String
            Dim myFile As System.IO.StreamReader

            ' If this folder does not exist, GetFiles throws and the outer Catch returns False.
            strFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\OBVIRO\OBVIRO\Libraries"
            Filtered = IO.Directory.GetFiles(strFolderPath, _
                                                    pstrJavaFolderSearchingKeyWord, _
                                                    IO.SearchOption.AllDirectories)


            strFilePath = ""
            strLastLine = ""

            If Filtered.Length > 0 Then
                ' iCounting is never assigned, so it is zero and only the first file found is
                ' tested.
                strFilePath = Filtered(iCounting).ToString
                Try
                    myFile = IO.File.OpenText(strFilePath)

                    ' Reading every line to the end of the file proves the file can be read, not
                    ' only opened.
                    While myFile.Peek() <> -1
                        strLastLine = myFile.ReadLine()

                    End While
                    myFile.Close()

                Catch ex As Exception
                    If myFile IsNot Nothing Then myFile.Close()
                    MessageBox.Show("File: " & strFilePath & " is not accessable." & vbCrLf & _
                       Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Puts the unreadable path on the clipboard so the user can paste it
                    ' elsewhere.
                    Clipboard.SetDataObject(strFilePath)
                    Return False
                End Try
            Else
                MessageBox.Show("Could not find specified files (" & pstrJavaFolderSearchingKeyWord & ") on your local machine under (" & strFolderPath & ").", _
                                "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Return False

            End If

            ' A success line with the folder path and a timestamp goes to the form's message log.
            InsertMessage(" - Java Libraries files (" & FormatNowAsYYYYMMDD_HHMM() & "): " & strFolderPath, False)

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fallback check that opens ValiTest's interactive library-checking dialog on the same folder
    ''' and file pattern. Its answer becomes the result.
    ''' </summary>
    Private Function TempDebugLibraryChecking() As Boolean
        Dim frmTempLibraryChecking As ValiTest.frmTempLibraryFilesChecking
        Try

            frmTempLibraryChecking = New ValiTest.frmTempLibraryFilesChecking

            frmTempLibraryChecking.UserDefinedRootFolder = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\OBVIRO\OBVIRO\Libraries"
            frmTempLibraryChecking.UserDefinedFileType = "*.jar"
            frmTempLibraryChecking.ShowDialog()

            '''Receiving the reply from the above form which is only about the java path and the obviro folder, not data or mis folder
            Return frmTempLibraryChecking.UserPassChecking

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Exports the current result to a timestamped CSV in the temp folder and starts the external
    ''' interpolator program with that file as its argument. The quick library check runs first;
    ''' only if it fails is the interactive check offered.
    ''' </summary>
    Private Sub cmnuRunSampleInterpolator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRunSampleInterpolator.Click
        Dim pstrTarget As String
        Dim strExePath As String
        Dim strExportFilePath As String

        If FeatureAvailAbleToSqlChecking() = False Then Exit Sub

        If TempLibraryCheckingSimple() = False Then
            '''Check Java path and also obviro folder (for dev)
            If TempDebugLibraryChecking() = False Then Exit Sub
        End If

        Try
            'A0. Define the target application path
            Dim objProcess As System.Diagnostics.Process
            pstrTarget = g_strApplPath & "\SampleInterpolator.exe"
            strExePath = ""
            ' strExePath starts empty and is the program that gets launched, so a True return from
            ' this lookup has to come back with the path filled in.
            If FindDefaultExePath("Sample Interpolator", strExePath, pstrTarget, "SampleInterpolator™", "SampleInterpolator™ is a special OBVIRO module, please contact OBVIRO for purchase information.") = False Then Exit Sub

            Dim strTempQueryExport As String
            ' The name has minute resolution, for example SI_yyyymmdd_hhmm.csv, so two exports in
            ' the same minute share a name. The delete below clears the earlier file first.
            strTempQueryExport = g_objEpiphinyConfig.DefaultTempFolder & "\" & "SI_" & FormatNowAsYYYYMMDD_HHMM() & ".csv"

            If System.IO.File.Exists(strTempQueryExport) Then
                System.IO.File.Delete(strTempQueryExport)
            End If
            'Creating the output file based on user selected result.
            If ExportToSO(strTempQueryExport, False) = False Then
                Exit Sub
            End If

            InsertMessage("SampleInterpolator™ data source is saved as: " & strTempQueryExport, False)

            objProcess = New System.Diagnostics.Process()
            objProcess.StartInfo.FileName = strExePath
            ' Quotes around the path keep a temp folder with spaces as a single command-line
            ' argument.
            strExportFilePath = " """ & strTempQueryExport & """"
            objProcess.StartInfo.Arguments = strExportFilePath
            objProcess.StartInfo.WindowStyle = ProcessWindowStyle.Maximized
            ' Start does not wait; the handler returns while the program keeps running on its own.
            objProcess.Start()

            InsertMessage(objProcess.StartInfo.FileName & objProcess.StartInfo.Arguments, False)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the calculation menu opens. It turns the column index stored in ctxCalculation.Tag
    ''' into the column's field name and stores that in cmnuFieldName.Tag for CalculateNumericValue.
    ''' If the Tag was never set, the ToString call throws and the error is shown.
    ''' </summary>
    Private Sub ctxCalculation_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxCalculation.Opening
        Dim intColumn As Integer
        Dim strFieldName As String
        Dim strFieldType As String

        Try

            intColumn = CInt(ctxCalculation.Tag.ToString)
            strFieldName = DataGridView1.Columns(intColumn).DataPropertyName.ToString()
            strFieldType = DataGridView1.Columns(intColumn).ValueType.ToString()

            'Determine whether is the numeric field type and prepare for the basic stat calculation
            If IsNumericField(strFieldType) = True Then
                cmnuFieldName.Text = strFieldName & " : All Numeric Values "
            Else
                cmnuFieldName.Text = strFieldName & " : Non-Numeric Data Type "
            End If

            cmnuFieldName.Tag = strFieldName


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' On a right-click on a column header, the column index is stored before the menu is shown, so
    ''' the Opening handler can read it. All errors here are swallowed.
    ''' </summary>
    Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
        Try
            If e.Button = System.Windows.Forms.MouseButtons.Right Then

                ctxCalculation.Tag = e.ColumnIndex
                ' Clears any old field name so a stale column is never used before Opening sets
                ' the new one.
                cmnuFieldName.Tag = ""
                ctxCalculation.Show(System.Windows.Forms.Control.MousePosition.X, System.Windows.Forms.Control.MousePosition.Y)
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Sends date-time columns to the date-time calculation and every other column, text included,
    ''' to the numeric one. In the numeric one, cells that cannot be parsed are skipped.
    ''' </summary>
    Private Sub cmnuCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCalculate.Click
        Dim intColumn As Integer
        Dim strFieldType As String

        Try

            intColumn = CInt(ctxCalculation.Tag.ToString)
            strFieldType = DataGridView1.Columns(intColumn).ValueType.ToString()


            If IsDateTimeField(strFieldType) Then
                CalculateDateTimeValue()
            Else

                CalculateNumericValue()

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Gathers every numeric cell of the chosen column into an array and gets the sum, max, next
    ''' max, min, next min, mean and standard deviation from CalculateStandardDeviation, which fills
    ''' all but the last through its arguments. If more than two cells of the column are selected,
    ''' it repeats the statistics for those cells only. The text is shown in a non-modal message
    ''' window.
    ''' </summary>
    Private Sub CalculateNumericValue()
        Try
            Dim iInt As Integer
            Dim intTotalRowCount As Integer
            Dim dblTotalConcat() As Double
            Dim intPositiveCount As Integer
            Dim intFinalNewCount As Integer
            Dim dblFinalInt As Double
            Dim dblStatMean As Double
            Dim dblstatMax As Double
            Dim dblstatMin As Double
            Dim dblStatNextMax As Double
            Dim dblstatNextMin As Double
            Dim dblFinalDStd As Double


            Dim strFieldName As String
            Dim strValue As String

            'Determine the total number of records displayed in this datagrid
            intTotalRowCount = Me.DataGridView1.RowCount
            ' The array is sized for every row; it is trimmed after the loop once the number of
            ' valid values is known.
            ReDim dblTotalConcat(intTotalRowCount - 1)

            iInt = 0
            intPositiveCount = 0

            strFieldName = Me.cmnuFieldName.Tag.ToString

            Dim dblStnMax As Double
            Dim dblStnNextMax As Double
            Dim dblStnMin As Double
            Dim dblStnNextMin As Double
            Dim dblStnMean As Double
            Dim dblStnSum As Double
            Dim dblStatSum As Double

            strValue = ""


            For iInt = 0 To intTotalRowCount - 1
                ' A DBNull cell becomes an empty string, which IsNumeric rejects, so such cells
                ' are left out of the statistics.
                strValue = Me.DataGridView1.Rows(iInt).Cells(strFieldName).Value.ToString

                If IsNumeric(strValue) Then
                    ' intPositiveCount is both the count and the next write index, so valid values
                    ' are packed at the front of the array.
                    dblTotalConcat(intPositiveCount) = CDbl(strValue)
                    intPositiveCount = intPositiveCount + 1
                Else
                    'Removing those measured values with BDL (.5-.6), NR (.5), NA (-888), TNI (-999), sensor error (-777), or (-102)
                End If

            Next

            ' After the loop, iInt equals the row count. For example, 10 rows with 7 numeric cells
            ' trims the array from 10 slots to 7, so the unused zero slots are not counted.
            If intPositiveCount < iInt Then
                ReDim Preserve dblTotalConcat(intPositiveCount - 1)

            End If

            ' The standard deviation is rounded to two decimals; the other statistics are shown
            ' unrounded.
            dblFinalDStd = Math.Round(CalculateStandardDeviation(dblTotalConcat, dblStnMean, dblStnMax, dblStnMin, dblStnNextMax, dblStnNextMin, dblStnSum), 2)

            Dim strMsg As String
            strMsg = Me.cmnuFieldName.Text & vbCrLf & vbCrLf

            strMsg = strMsg & "Total Count: " & intTotalRowCount & vbCrLf
            strMsg = strMsg & "Valid Count: " & intPositiveCount & vbCrLf & vbCrLf

            strMsg = strMsg & "SUM: " & dblStnSum & vbCrLf
            strMsg = strMsg & "MAX: " & dblStnMax & vbTab & "(NEXT: " & dblStnNextMax & ")" & vbCrLf
            strMsg = strMsg & "MIN: " & dblStnMin & vbTab & "(NEXT: " & dblStnNextMin & ")" & vbCrLf
            strMsg = strMsg & "MEAN: " & dblStnMean & vbCrLf
            strMsg = strMsg & "Std.Dev: " & dblFinalDStd & vbCrLf

            '''Calculate the selected rows in terms of "Stn Mean" and "Stdev"
            intFinalNewCount = 0

            For iInt = 0 To intTotalRowCount - 1
                ' Counts every selected cell in this column, including non-numeric ones, so
                ' "Selection Count" can be higher than "Valid Selection Count".
                If Me.DataGridView1.Rows(iInt).Cells(strFieldName).Selected Then
                    intFinalNewCount = intFinalNewCount + 1
                End If
            Next

            ' Selection statistics appear only when at least three cells of this column are
            ' selected.
            If intFinalNewCount > 2 Then
                Dim dblSelected() As Double

                ReDim dblSelected(intFinalNewCount - 1)
                intPositiveCount = 0

                For iInt = 0 To intTotalRowCount - 1
                    If Me.DataGridView1.Rows(iInt).Cells(strFieldName).Selected Then

                        strValue = Me.DataGridView1.Rows(iInt).Cells(strFieldName).Value.ToString

                        If IsNumeric(strValue) Then
                            dblSelected(intPositiveCount) = CDbl(strValue)
                            intPositiveCount = intPositiveCount + 1
                        Else
                            'Removing those measured values with BDL (.5-.6), NR (.5), NA (-888), TNI (-999), sensor error (-777), or (-102)
                        End If
                    End If
                Next
                ' The selection array is trimmed in the same way, so only parsed values reach the
                ' statistics.
                If intPositiveCount < intFinalNewCount Then ReDim Preserve dblSelected(intPositiveCount - 1)
                dblFinalInt = Math.Round(CalculateStandardDeviation(dblSelected, dblStatMean, dblstatMax, dblstatMin, dblStatNextMax, dblstatNextMin, dblStatSum), 2)

                strMsg = strMsg & vbCrLf & vbCrLf
                strMsg = strMsg & "Selection Count: " & intFinalNewCount & vbCrLf
                strMsg = strMsg & "Valid Selection Count: " & intPositiveCount & vbCrLf & vbCrLf

                strMsg = strMsg & "SUM of Selection: " & dblStatSum & vbCrLf
                strMsg = strMsg & "MAX of Selection: " & dblstatMax & vbTab & "(NEXT: " & dblStatNextMax & ")" & vbCrLf
                strMsg = strMsg & "MIN of Selection: " & dblstatMin & vbTab & "(NEXT: " & dblstatNextMin & ")" & vbCrLf
                strMsg = strMsg & "MEAN of Selection: " & dblStatMean & vbCrLf

                strMsg = strMsg & "Std.Dev of Selection: " & dblFinalInt & vbCrLf

            End If

            Dim objfrm As frmMessage
            objfrm = New frmMessage
            objfrm.UserMessage = strMsg
            ' Show rather than ShowDialog lets the user keep working and open several statistics
            ' windows at once.
            objfrm.Show()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
End Class
End Namespace
