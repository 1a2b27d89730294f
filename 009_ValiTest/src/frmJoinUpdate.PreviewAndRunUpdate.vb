' Builds and runs an update of the local input table from a table in a linked database, joined on
' one key field, and loads or saves the form's setup as XML. PreViewDataWithConditionAndUpdates
' first collapses the linked table into a local temp table with one row per join key and the MAX
' of each calculated field. It then either shows a joined preview, or builds a second temp table
' with the update sets applied and stores the final SQL in form fields. RunUpdateJoinSQL later
' runs those stored statements against the input table, so a successful non-preview run must come
' before it. UpdatePhaseChecking rewrites each update expression to use the MaxOf column names,
' and Option Compare Text makes the = and InStr string comparisons here ignore case.
Option Compare Text

Partial Public Class frmJoinUpdate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False on a failed configuration check, a database error or a failed grid fill, and
    ''' True once the grid shows the result. With blnGivenAsConditionPreviewOnly True it only joins
    ''' and displays. With False it also builds the joined temp table, applies the update sets to it
    ''' and stores the statements RunUpdateJoinSQL needs. Either way the grouped temp table from the
    ''' linked database is rebuilt first.
    ''' </summary>
    Private Function PreViewDataWithConditionAndUpdates(ByVal blnGivenAsConditionPreviewOnly As Boolean) As Boolean

        If JoinConfigurationCheck() = False Then
            Return False
        End If

        Dim objMyDataAdapter As OleDb.OleDbDataAdapter
        Dim objMyConnection As OleDb.OleDbConnection
        Dim objMyDataTable As DataTable
        Dim objMyDataSet As DataSet
        Dim iIndex As Integer
        Dim iNumber As Integer
        Dim strCurrentTableName As String
        Dim strConnection As String
        Dim strShowCalDescript As String = ""
        Dim strTempField As String = ""
        Dim strNewFieldNameAtLocal As String = ""
        Dim strNewFieldSqlAtLocal As String = ""
        Dim strSameFieldAsLocalInExternal As String = ""
        Dim strSQLGroupByTempTable As String = ""
        Dim strConditionLocal As String = ""
        Dim strConditionExternal As String = ""
        Dim strJoinFieldAtLocal As String
        Dim strJoinFieldAtExternal As String
        Dim strSQLToUpdate As String
        Dim strTempUpdatingFieldAtLocal As String
        Dim strSQLWhena As String

        ' Each list item becomes one parenthesised term, and the terms are joined by AND. For
        ' items "A>1" and "B='x'" the result is " WHERE (A>1)  AND (B='x') ". An empty list leaves
        ' the clause empty, so no filter is added.
        If Me.lstConditionLocal.Items.Count <> 0 Then
            For iIndex = 0 To Me.lstConditionLocal.Items.Count - 1
                If iIndex = 0 Then
                    strConditionLocal = " WHERE (" & Me.lstConditionLocal.Items.Item(iIndex).ToString & ") "
                Else
                    strConditionLocal = strConditionLocal & " AND " & "(" & Me.lstConditionLocal.Items.Item(iIndex).ToString & ") "
                End If
            Next
        End If

        ' Same construction for the linked table. This clause is applied before grouping, so it
        ' filters the rows the MAX values are taken from.
        If Me.lstConditionExternal.Items.Count <> 0 Then
            For iIndex = 0 To Me.lstConditionExternal.Items.Count - 1
                If iIndex = 0 Then
                    strConditionExternal = " WHERE (" & Me.lstConditionExternal.Items.Item(iIndex).ToString & ") "
                Else
                    strConditionExternal = strConditionExternal & " AND " & "(" & Me.lstConditionExternal.Items.Item(iIndex).ToString & ") "
                End If
            Next
        End If

        Me.Cursor = Cursors.WaitCursor
        ' The name is a fixed prefix plus the join table name, so each join table gets its own
        ' grouped temp table, which is dropped and remade on every run.
        strCurrentTableName = "EPItblTemp_" & Me.lblJoinTableName.Text

        g_objDbConnString.ConnectionFilePath = Me.CurrentDatabasePath
        strConnection = g_objDbConnString.ConnectionString

        ' The make-table query below fails if the table already exists, hence the drop. A failed
        ' drop aborts with the cursor restored.
        If TableExist(strCurrentTableName, CurrentDatabasePath) Then
            If RunQueryGeneral("DROP TABLE [" & strCurrentTableName & "]", strConnection, "") = False Then
                Me.Cursor = Cursors.Default
                Return False
            End If
        End If

        strJoinFieldAtExternal = ""
        strJoinFieldAtLocal = ""

        ' If several items belong to the same table, the last one wins, so only one join field per
        ' side is used.
        For iIndex = 0 To Me.lstJoinedFields.Items.Count - 1
            'Check all active fields in main data table first, especially for cal fields which are out of this table, then populate joined field in local(third) table
            If Me.lstJoinedFields.Items.Item(iIndex).FieldTableName.ToString.ToLower = Me.lblTableName.Text.ToLower Then
                strJoinFieldAtLocal = "[" & Me.lstJoinedFields.Items.Item(iIndex).ToString & "]"
            End If
            'Check all active fields in the selected table to build up the cal fields first in case they are in the cal formula
            If Me.lstJoinedFields.Items.Item(iIndex).FieldTableName.ToString.ToLower = Me.lblJoinTableName.Text.ToLower Then
                strJoinFieldAtExternal = "[" & Me.lstJoinedFields.Items.Item(iIndex).ToString & "]"
            End If
        Next

        ' Only calculated fields belonging to the join table are collected. For fields Amt and Qty
        ' this yields "MAX([Amt]) AS MaxOfAmt, MAX([Qty]) AS MaxOfQty" for the grouped select and
        ' "[MaxOfAmt], [MaxOfQty]" as the column list used in later joins. The = test ignores case
        ' under Option Compare Text.
        For iIndex = 0 To Me.lstCalFields.Items.Count - 1
            'Check all active fields in the selected table to build up the cal fields first in case they are in the cal formula
            strTempField = Me.lstCalFields.Items.Item(iIndex).FieldTableName.ToString

            If strTempField = Me.lblJoinTableName.Text Then
                'Check and build the cal fields first for uses
                strShowCalDescript = Me.lstCalFields.Items.Item(iIndex).ToString
                If Len(strNewFieldSqlAtLocal) = 0 Then
                    strNewFieldSqlAtLocal = "[" & strShowCalDescript & "]"
                    strSameFieldAsLocalInExternal = "MAX([" & strShowCalDescript & "]) AS MaxOf" & strShowCalDescript
                    strNewFieldNameAtLocal = "[MaxOf" & strShowCalDescript & "]"
                Else
                    strNewFieldSqlAtLocal = strNewFieldSqlAtLocal & ", " & "[" & strShowCalDescript & "]"
                    strSameFieldAsLocalInExternal = strSameFieldAsLocalInExternal & ", MAX([" & strShowCalDescript & "]) AS " & "MaxOf" & strShowCalDescript
                    strNewFieldNameAtLocal = strNewFieldNameAtLocal & ", [" & "MaxOf" & strShowCalDescript & "]"
                End If
            End If
        Next

        ' Groups the linked table on its join field so each key yields one row, taking the MAX of
        ' each calculated field. The bracketed linked database path qualifies the source table,
        ' and INTO writes the result as a table in the current database.
        strSQLGroupByTempTable = "Select " & strJoinFieldAtExternal & ", " & strSameFieldAsLocalInExternal & " Into " & "[" & strCurrentTableName & "] " & " FROM [" & Me.txtLinkDBPath.Text & "]." & _
            "[" & Me.lblJoinTableName.Text & "] " & strConditionExternal & " GROUP BY " & strJoinFieldAtExternal

        objMyConnection = New OleDb.OleDbConnection(strConnection)
        objMyDataAdapter = New OleDb.OleDbDataAdapter
        objMyDataSet = New DataSet()

        Try
            objMyDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQLGroupByTempTable, objMyConnection)
            objMyConnection.Open()
            objMyDataTable = New DataTable()
            ' The statement is a make-table query, so filling executes it to create the temp table
            ' rather than to return rows.
            objMyDataAdapter.Fill(objMyDataTable)           '.FILL doesn't need connection to be opened
            objMyDataAdapter.Update(objMyDataTable)
            objMyConnection.Close()

        Catch ex As Exception
            MessageBox.Show("Unable to open the database file." & ControlChars.CrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        Finally
            Me.Cursor = Cursors.Default
            objMyConnection.Dispose()

        End Try

        Try
            ' Both are cleared before anything else, so a preview-only run, or one that fails part
            ' way, leaves them empty and RunUpdateJoinSQL then refuses to run.
            strSQLWhenFormIsClosing_FinalUpdate = "" : strSQLWhenFormIsClosing_FinalAppend = ""

            If blnGivenAsConditionPreviewOnly = False Then
                ' At this stage, join function starts
                Dim strSQLToSelectInto As String
                Dim strAliasHiddenJoinField As String
                Dim strCalData As String
                Dim strUpdateSet As String

                ' This second temp table holds the joined rows that receive the update before the
                ' input table is touched.
                strTempUpdatingFieldAtLocal = "EPItblTemp_Joined_" & Me.lblJoinTableName.Text
                g_objDbConnString.ConnectionFilePath = CurrentDatabasePath
                strConnection = g_objDbConnString.ConnectionString

                If TableExist(strTempUpdatingFieldAtLocal, CurrentDatabasePath) Then
                    If RunQueryGeneral("DROP TABLE [" & strTempUpdatingFieldAtLocal & "]", strConnection, "") = False Then
                        Return False
                    End If
                End If

                ' Strips the outer brackets of the external join field: "[CustID]" has length 8,
                ' and Mid from position 2 for 6 characters gives "CustID", so the alias is
                ' "EpiExt_CustID". The alias keeps the external key column apart from the input
                ' table's own column of that name.
                strAliasHiddenJoinField = "EpiExt_" & Mid(strJoinFieldAtExternal, 2, Len(strJoinFieldAtExternal) - 2)
                ' Copies every matching input row, with the external key and the MaxOf columns in
                ' front. The local condition filters which input rows are joined.
                strSQLToSelectInto = "SELECT [" & strCurrentTableName & "]." & strJoinFieldAtExternal & " AS " & strAliasHiddenJoinField & ", " & strNewFieldNameAtLocal & ", " & Me.InputDataTableName & ".*  INTO " & strTempUpdatingFieldAtLocal & " FROM " & _
                    Me.InputDataTableName & " INNER JOIN " & strCurrentTableName & " ON [" & InputDataTableName & "]." & strJoinFieldAtLocal & " = " & "[" & strCurrentTableName & "]." & strJoinFieldAtExternal & strConditionLocal

                If RunQueryGeneral(strSQLToSelectInto, strConnection, "") = False Then
                    Return False
                End If

                strCalData = " SET "
                strSQLToUpdate = "" : strUpdateSet = ""

                ' UpdatePhaseChecking rewrites each set phrase in place, and phrases it rejects,
                ' such as empty ones, are left out. Two accepted phrases give " SET a=1, b=2".
                For iIndex = 0 To Me.lstUpdateSets.Items.Count - 1
                    strUpdateSet = Me.lstUpdateSets.Items.Item(iIndex).ToString
                    If UpdatePhaseChecking(strUpdateSet) Then       'This function will check field tablename and value as string or number whether using single quotes or not
                        If strCalData = " SET " Then
                            strCalData = strCalData & strUpdateSet
                        Else
                            strCalData = strCalData & ", " & strUpdateSet
                        End If
                    End If
                Next iIndex

                ' The update is applied to the joined copy, so the preview grid shows updated
                ' values while the input table is unchanged.
                strSQLToUpdate = "UPDATE [" & strTempUpdatingFieldAtLocal & "] " & strCalData

                If RunQueryGeneral(strSQLToUpdate, strConnection, "") = False Then
                    Return False
                End If

                '******************************************************************************************************************************
                'At this stage, we run updating and showing result query at the same time for the convenience of users to validate the condition.
                strSQLWhena = "SELECT * FROM " & strTempUpdatingFieldAtLocal  'To Preview the updating .... 

                ' Append mode and update mode store different final statements. Neither is run
                ' here; only RunUpdateJoinSQL runs them.
                If Me.chkAppend.Checked = True Then
                    'here is a delete all record on source file and use the amended temp file's column set to repopulate into original input file.
                    strSQLWhenFormIsClosing_FinalAppend = "ALTER TABLE [" & strTempUpdatingFieldAtLocal & "]  DROP COLUMN " & strAliasHiddenJoinField & ", " & strNewFieldNameAtLocal & ", " & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID)
                    strSQLWhenFormIsClosing_FinalUpdate = "INSERT INTO [" & InputDataTableName & "]  SELECT [" & strTempUpdatingFieldAtLocal & "].*  FROM [" & strTempUpdatingFieldAtLocal & "] "
                Else
                    ' Update mode joins the input table to the grouped table directly and reuses
                    ' the same SET clause, whose MaxOf names exist in that table. The local
                    ' condition limits which rows are changed.
                    strSQLWhenFormIsClosing_FinalUpdate = "UPDATE [" & InputDataTableName & "]  INNER JOIN " & strCurrentTableName & " ON [" & InputDataTableName & "]." & strJoinFieldAtLocal & " = " & "[" & strCurrentTableName & "]." & strJoinFieldAtExternal & strCalData & strConditionLocal
                End If
            Else
                'At this stage, we run updating and showing result query for condition previewing purpose.
                strSQLWhena = "SELECT [" & strCurrentTableName & "]." & strJoinFieldAtExternal & ", " & strNewFieldNameAtLocal & ", " & Me.InputDataTableName & ".*  " & _
                    "FROM " & InputDataTableName & " INNER JOIN " & strCurrentTableName & " ON [" & InputDataTableName & "]." & strJoinFieldAtLocal & " = " & "[" & strCurrentTableName & "]." & strJoinFieldAtExternal & strConditionLocal

            End If

            ' FillOutDatagrid reads its query from SQL_Statement, so this must be set first.
            SQL_Statement = strSQLWhena

            Me.DataGridView1.DataSource = Nothing

            If FillOutDatagrid() = False Then
                Return False
            End If

            Me.DataGridView1.Refresh()
            iNumber = dstShowResult.Tables("CurrentTable").Rows.Count
            UpdatesDescription = " - Totally " & CStr(iNumber) & " records were returned from join [" & Me.lblTableName.Text & "] and " & Me.lblJoinTableName.Text
            InsertMessage(UpdatesDescription, False)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Function

    ''' <summary>
    ''' Returns False only for an empty phrase or an exception, and True otherwise.
    ''' strGivenUpdatePhase is rewritten through ByRef, so the caller uses the changed text.
    ''' </summary>
    Private Function UpdatePhaseChecking(ByRef strGivenUpdatePhase As String) As Boolean
        Try
            Dim iIndex As Integer
            Dim strTempFieldToBreakDown As String
            Dim strTempField As String
            Dim iEqualPos As Integer

            If Len(strGivenUpdatePhase) = 0 Then
                Return False
            End If

            ' Removes one space inside each bracket, so "[ Amt ]" becomes "[Amt]" and can match
            ' the bracketed names below.
            strGivenUpdatePhase = strGivenUpdatePhase.Replace("[ ", "[")
            strGivenUpdatePhase = strGivenUpdatePhase.Replace(" ]", "]")

            strTempFieldToBreakDown = ""
            strTempField = ""

            'For all fields running as update phase from existing external (SQL view is third table), it should change the cal fields' name to 
            'alias set by SELECT distinctive fields INTO another table in join case. 
            For iIndex = 0 To Me.lstCalFields2.Items.Count - 1
                ' Only calculated fields of the join table have MaxOf columns in the grouped
                ' table, so only those names are rewritten.
                If Me.lstCalFields2.Items.Item(iIndex).FieldTableName.ToString.ToLower = Me.lblJoinTableName.Text.ToLower Then
                    strTempFieldToBreakDown = Me.lstCalFields2.Items.Item(iIndex).ToString
                    strTempField = "[" & strTempFieldToBreakDown & "]"

                    ' The match test and the rename both ignore case. Every matching bracketed cal
                    ' field after the first equals sign is renamed in each phase.
                    If InStr(strGivenUpdatePhase, strTempField, CompareMethod.Text) > 0 Then
                        ' The left side holds the column being set and keeps its name. For
                        ' "[Price] = [Amt] * 2", the "=" is at position 9, so the first 9
                        ' characters "[Price] =" stay and the rest becomes " [MaxOfAmt] * 2". With
                        ' no "=", InStr gives 0, so the whole phrase is rewritten.
                        iEqualPos = InStr(strGivenUpdatePhase, "=")
                        strGivenUpdatePhase = strGivenUpdatePhase.Substring(0, iEqualPos) & Microsoft.VisualBasic.Strings.Replace(Mid(strGivenUpdatePhase, iEqualPos + 1), strTempField, "[MaxOf" & strTempFieldToBreakDown & "]", 1, -1, CompareMethod.Text)
                    End If
                End If
            Next iIndex

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Runs the statements stored by a non-preview call of PreViewDataWithConditionAndUpdates.
    ''' Without that prior run, the joined temp table or the stored SQL is missing and the function
    ''' returns False. It uses g_objDbConnString as that run left it, pointed at the current
    ''' database.
    ''' </summary>
    Private Function RunUpdateJoinSQL() As Boolean
        Dim strTempUpdatingFieldAtLocal As String

        Try
            stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            Me.ProgressBar1.Visible = True : Me.StatusBar1.Refresh()
            Me.Cursor = Cursors.WaitCursor

            ' With a maximum of 20, each stage sets a fraction and then steps once: 0.2 gives 4
            ' then 5, 0.4 gives 8 then 9, and so on. The final step stays at 20 because a progress
            ' bar does not go past its maximum.
            Me.ProgressBar1.Maximum = 20
            Me.ProgressBar1.Step = 1
            Me.ProgressBar1.Value = ProgressBar1.Maximum * 0.2
            Me.ProgressBar1.PerformStep()
            Me.Cursor = Cursors.Default

            strTempUpdatingFieldAtLocal = "EPItblTemp_Joined_" & Me.lblJoinTableName.Text
            ' This check and the ones after it return False without any message.
            If TableExist(strTempUpdatingFieldAtLocal, CurrentDatabasePath) = False Then
                Return False
            End If

            Me.ProgressBar1.Value = ProgressBar1.Maximum * 0.4
            Me.ProgressBar1.PerformStep()

            If Len(Me.strSQLWhenFormIsClosing_FinalUpdate) = 0 Then
                Return False
            End If

            ' In append mode the column drop must run before the INSERT, since the INSERT copies
            ' every column left in the temp table.
            If Me.chkAppend.Checked = True Then
                If Len(strSQLWhenFormIsClosing_FinalAppend) = 0 Then
                    Return False
                End If

                'First to delete distinctive fields in C table, then add back new set of fields from temp table created at earlier stage from querying group by.
                If RunQueryGeneral(Me.strSQLWhenFormIsClosing_FinalAppend, g_objDbConnString.ConnectionString, "") = False Then
                    Return False
                End If

                Me.ProgressBar1.Value = ProgressBar1.Maximum * 0.6
                Me.ProgressBar1.PerformStep()
                Me.UpdatesDescription = Me.UpdatesDescription & ControlChars.CrLf & "     Records are appended to " & Me.InputDataTableName
            Else
                Me.UpdatesDescription = Me.UpdatesDescription & ControlChars.CrLf & "     Records are updated on " & Me.InputDataTableName & " directly."
            End If

            Me.ProgressBar1.Value = ProgressBar1.Maximum * 0.8
            Me.ProgressBar1.PerformStep()

            ' Runs the INSERT in append mode, or the joined UPDATE otherwise.
            If RunQueryGeneral(Me.strSQLWhenFormIsClosing_FinalUpdate, g_objDbConnString.ConnectionString, "") = False Then
                Return False
            End If

            Me.ProgressBar1.Value = Me.ProgressBar1.Maximum
            Me.ProgressBar1.PerformStep()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        Finally
            Me.Cursor = Cursors.Default
            ' The progress bar is hidden on every exit path, including the early returns.
            Me.ProgressBar1.Visible = False

        End Try
    End Function

    ''' <summary>
    ''' Loads a saved XML setup. ApplySetup runs only if the template loads and is filtered
    ''' successfully, and a chosen path that no longer exists ends the handler silently.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim strGivenPath As String

            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open saved setup template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                strGivenPath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                If System.IO.File.Exists(strGivenPath) = False Then Exit Sub
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                If OpenCalculationSetup(strGivenPath) Then
                    ApplySetup()
                End If
            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the template into aSavedTemplateAsVVLCollection, then keeps only entries whose
    ''' FieldTableName is "NewParameterSetup", in any case. Entries described as AllFieldNames,
    ''' JoinedField or CalculationField have their values shifted one slot: FieldName moves into
    ''' FieldTableName and FieldValidValue into FieldName. Other kept entries stay as loaded.
    ''' </summary>
    Private Function OpenCalculationSetup(ByVal strGivenPath As String) As Boolean
        Dim iIndex As Integer

        Try
            If OpenValidValueListTemplate(strGivenPath, aSavedTemplateAsVVLCollection, False) = False Then
                Return False
            End If

            ' Walks backwards so RemoveAt does not shift entries not yet visited.
            For iIndex = aSavedTemplateAsVVLCollection.Count - 1 To 0 Step -1
                If aSavedTemplateAsVVLCollection(iIndex).FieldTableName.ToString.ToLower <> "NewParameterSetup".ToLower Then
                    aSavedTemplateAsVVLCollection.RemoveAt(iIndex)
                    Continue For
                End If
                'To keep distinctive field setup only
                If aSavedTemplateAsVVLCollection(iIndex).FieldDescription.ToString.ToLower <> "AllFieldNames".ToLower Then
                    ' GoTo skips the CalculationField test, so JoinedField entries are shifted
                    ' too.
                    If aSavedTemplateAsVVLCollection(iIndex).FieldDescription.ToString.ToLower = "JoinedField".ToLower Then GoTo label_nodeleteff
                    If aSavedTemplateAsVVLCollection(iIndex).FieldDescription.ToString.ToLower <> "CalculationField".ToLower Then
                        Continue For
                    End If
                End If
label_nodeleteff:
                aSavedTemplateAsVVLCollection(iIndex).FieldTableName = aSavedTemplateAsVVLCollection(iIndex).FieldName
                aSavedTemplateAsVVLCollection(iIndex).FieldName = aSavedTemplateAsVVLCollection(iIndex).FieldValidValue
            Next iIndex

            ' Records the opened file in the global calculation autopilot settings.
            g_CalculationAutoPilot.Enabled = True
            g_CalculationAutoPilot.AutoPilotName = "Calculation"
            g_CalculationAutoPilot.AutoPilotPath = strGivenPath

            Return True

        Catch ex As Exception

            MessageBox.Show("Open file failed." & ControlChars.CrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Refuses to save without at least one joined field and a linked database path. ScanSetup must
    ''' return True before aSavedTemplateAsVVLCollection is written, and only a successful save
    ''' updates the status text and the autopilot path.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Me.lstJoinedFields.Items.Count = 0 Or Len(Me.txtLinkDBPath.Text) = 0 Then
            MessageBox.Show("The current Setup is not complete.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim strGivenPath As String

        With Me.SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the current Setup As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        Try
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                strGivenPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(strGivenPath, False)

                If ScanSetup() Then
                    If SaveValidValueListCollection(aSavedTemplateAsVVLCollection, True, strGivenPath) = True Then
                        MessageBox.Show("Current Calculation setup was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Me.stpMessage.Style = StatusBarPanelStyle.Text
                        Me.stpMessage.Text = "Calculation setup was saved as " & strGivenPath

                        g_CalculationAutoPilot.Enabled = True
                        g_CalculationAutoPilot.AutoPilotName = "Calculation"
                        g_CalculationAutoPilot.AutoPilotPath = strGivenPath
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
