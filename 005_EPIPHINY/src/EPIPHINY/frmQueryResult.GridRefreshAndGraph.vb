' Partial form code that ties the query result window's field checklist to the grid and starts the
' follow-on windows built from the current query. Checking or unchecking entries in chklstFields
' does not change the grid by itself; RefreshDatagridBasedOnUserFieldsSelection then matches each
' entry to a grid column and shows or hides it. The graph, report and join actions all read the
' current query in QueryCurrent and the selected dataset. The graph and join actions register
' their new window under the global graph or SQL counters. The report and join actions first copy
' the current result into an Access table with SELECT INTO and then open a window on that copy.
Option Strict Off
Option Explicit On
Imports EltaTix
Imports System.io
Imports Microsoft
Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

#Region "Create Form  Components"
   
#End Region

    ''' <summary>
    ''' Matches each checklist entry to a grid column and returns False after showing an error if
    ''' anything throws. Three column names are tried in order, and the first that exists wins: the
    ''' bare field name, then TableName.FieldName, then SQL_SingleFromSource.FieldName. For example,
    ''' field Value of table tData with source qry1 tries "Value", then "tData.Value", then
    ''' "qry1.Value". An entry that matches none of the three leaves the grid unchanged. Items are
    ''' read late-bound, so each entry must expose FieldName and TableName.
    ''' </summary>
    Private Function RefreshTheTableStylesBasedOnColumnsSelection() As Boolean
        Dim intFieldIndex As Integer
        Dim strColumnName, strColumnNameFull As String
        Dim strFieldName As String
        Try

            For intFieldIndex = 0 To chklstFields.Items.Count - 1
                strFieldName = chklstFields.Items(intFieldIndex).FieldName.ToString
                strColumnName = chklstFields.Items(intFieldIndex).TableName.ToString & "." & chklstFields.Items(intFieldIndex).FieldName.ToString
                strColumnNameFull = Me.QueryCurrent.SQL_SingleFromSource & "." & chklstFields.Items(intFieldIndex).FieldName.ToString
                If DataGridView1.Columns.Contains(strFieldName) Then
                    If chklstFields.GetItemChecked(intFieldIndex) Then
                        ' Visible is assigned only when it actually differs, so columns already in
                        ' the wanted state are not touched.
                        If DataGridView1.Columns(strFieldName).Visible = False Then DataGridView1.Columns(strFieldName).Visible = True
                    Else
                        If DataGridView1.Columns(strFieldName).Visible = True Then DataGridView1.Columns(strFieldName).Visible = False
                    End If
                ElseIf DataGridView1.Columns.Contains(strColumnName) Then
                    If chklstFields.GetItemChecked(intFieldIndex) Then
                        If DataGridView1.Columns(strColumnName).Visible = False Then DataGridView1.Columns(strColumnName).Visible = True
                    Else
                        If DataGridView1.Columns(strColumnName).Visible = True Then DataGridView1.Columns(strColumnName).Visible = False
                    End If
                ElseIf DataGridView1.Columns.Contains(strColumnNameFull) Then
                    If chklstFields.GetItemChecked(intFieldIndex) Then
                        If DataGridView1.Columns(strColumnNameFull).Visible = False Then DataGridView1.Columns(strColumnNameFull).Visible = True
                    Else
                        If DataGridView1.Columns(strColumnNameFull).Visible = True Then DataGridView1.Columns(strColumnNameFull).Visible = False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            ' Inside a Catch block, VB's Err object carries the caught exception's message and
            ' number, which is why Err is used here instead of ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            DataGridView1.ResumeLayout()
        End Try
    End Function

#Region "Overall DataGrid Related Methods"
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshDatagridBasedOnUserFieldsSelection()
    End Sub
    ''' <summary>
    ''' Entry point shared by the Refresh button and the AI toggle. An empty checklist is reported
    ''' as invalid configuration and nothing else happens.
    ''' </summary>
    Private Sub RefreshDatagridBasedOnUserFieldsSelection()
        Try
            If Me.chklstFields.Items.Count = 0 Then
                InsertMessage("Column configuration is invalid.", False)
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            ' On False the helper has already shown its own error box, so the routine leaves
            ' without the success message. The Finally block still restores the cursor.
            If RefreshTheTableStylesBasedOnColumnsSelection() = False Then Exit Sub
            InsertMessage("Query result is refreshed. ", False)
        Catch ex As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Only changes the check marks; the grid is updated when Refresh is clicked.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim intFieldIndex As Integer
        For intFieldIndex = 0 To chklstFields.Items.Count - 1
            chklstFields.SetItemChecked(intFieldIndex, True)
        Next
    End Sub
    Private Sub btnNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Dim intFieldIndex As Integer
        For intFieldIndex = 0 To chklstFields.Items.Count - 1
            chklstFields.SetItemChecked(intFieldIndex, False)
        Next
    End Sub
    ''' <summary>
    ''' Flips every entry individually, so a mix of checked and unchecked entries swaps.
    ''' </summary>
    Private Sub btnInverse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Dim intFieldIndex As Integer
        For intFieldIndex = 0 To chklstFields.Items.Count - 1
            If chklstFields.GetItemChecked(intFieldIndex) Then
                chklstFields.SetItemChecked(intFieldIndex, False)
            Else
                chklstFields.SetItemChecked(intFieldIndex, True)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Toggles between the user's own selection and a selection made only of reserved fields, keyed
    ''' on btnAI.Tag. With Option Strict Off, a Tag of Nothing compares equal to an empty string,
    ''' not to "AI". The first click therefore always takes the Else branch and saves the user's
    ''' checks.
    ''' </summary>
    Private Sub btnAI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAI.Click
        Dim intFieldIndex, intIndex As Integer
        Try
            If btnAI.Tag = "AI" Then
                For intFieldIndex = 0 To Me.chklstFields.Items.Count - 1
                    ' Restores the check states that the previous click stored in each item's
                    ' FieldSelected.
                    chklstFields.SetItemChecked(intFieldIndex, chklstFields.Items(intFieldIndex).FieldSelected)
                Next
                btnAI.Tag = "Normal"
            Else
                For intFieldIndex = 0 To Me.chklstFields.Items.Count - 1
                    ' Each item's current check state is saved before clearing it so the next
                    ' click can restore it.
                    chklstFields.Items(intFieldIndex).FieldSelected = chklstFields.GetItemChecked(intFieldIndex)
                    Me.chklstFields.SetItemChecked(intFieldIndex, False)
                Next
                For intFieldIndex = 0 To astrReservedField_tData.Length - 1
                    For intIndex = 0 To chklstFields.Items.Count - 1
                        ' Comparison is case-insensitive on the item's ToString. Exit For stops at
                        ' the first matching entry, so each reserved name checks at most one item.
                        If astrReservedField_tData(intFieldIndex).ToLower = chklstFields.Items(intIndex).ToString.ToLower Then
                            chklstFields.SetItemChecked(intIndex, True)
                            Exit For
                        End If
                    Next
                Next
                btnAI.Tag = "AI"
            End If
            ' Both branches end by applying the new check states to the grid, unlike the All, None
            ' and Inverse buttons.
            RefreshDatagridBasedOnUserFieldsSelection()
        Catch ex As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Passes only when ConnectionTypeIndex is 0; every other index shows the Access-only warning
    ''' and returns False.
    ''' </summary>
    Private Function FeatureAvailAbleToSqlChecking() As Boolean
        Try
            If SelectedDataset.ConnectionTypeIndex <> 0 Then
                MessageBox.Show("This feature is only available on an Access database currently.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Blocks the feature when SQL_JoinedQuery is set. JoinOtherTable sets that flag on every
    ''' window it creates, so windows opened from a join fail this check.
    ''' </summary>
    Private Function FeaturePassReadonlyChecking() As Boolean
        Try
            If QueryCurrent.SQL_JoinedQuery Then
                MessageBox.Show("This query result window is opened as readonly.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a graph window from the context-menu choices. The checks for X, Y and location run in
    ''' code order, so a later checked item overrides an earlier one. If both cmnuSampleDate and
    ''' cmnuOtherFieldX are checked, X ends up as cmnuOtherFieldX's Tag.
    ''' </summary>
    Private Sub MakeGraphFromQueryResultWindow()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim frmGraph As frmGraphView_Normal
            frmGraph = New frmGraphView_Normal
            ' The graph form gets its own copy of the current query through Advanced_Copy instead
            ' of sharing this window's query object.
            frmGraph.QueryCurrent.Advanced_Copy(Me.QueryCurrent)

            If cmnuSampleDate.Checked Then
                frmGraph.GraphingFieldNameX = astrReservedFieldTranslated_tData(1)
                frmGraph.GraphingTimeSeries = True
            End If

            If cmnuOtherFieldX.Checked Then
                frmGraph.GraphingFieldNameX = cmnuOtherFieldX.Tag.ToString
                ' With a custom X field, the time-series flag depends on whether cmnuSampleDate's
                ' Tag text is empty.
                If Len(cmnuSampleDate.Tag.ToString) = 0 Then
                    frmGraph.GraphingTimeSeries = False
                Else
                    frmGraph.GraphingTimeSeries = True
                End If
            End If

            If cmnuGraphicResult.Checked Then
                frmGraph.GraphingFieldNameY = astrReservedFieldTranslated_tData(9)
            End If

            If cmnuNumericResult.Checked Then
                frmGraph.GraphingFieldNameY = astrReservedFieldTranslated_tData(10)
            End If

            If cmnuOtherFieldY.Checked Then
                frmGraph.GraphingFieldNameY = cmnuOtherFieldY.Tag.ToString
            End If

            If cmnuSampleLocation.Checked Then
                frmGraph.GraphingLocationName = astrReservedFieldTranslated_tData(2)
            End If

            If cmnuOtherFieldL.Checked Then
                frmGraph.GraphingLocationName = cmnuOtherFieldL.Tag.ToString
            End If

            ' The same field on both axes is rejected, and the unshown form is disposed before it
            ' is registered or given an id.
            If frmGraph.GraphingFieldNameX = frmGraph.GraphingFieldNameY Then
                MessageBox.Show("Field " & frmGraph.GraphingFieldNameY & " was selected as X and Y axis for graphing.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                frmGraph.Dispose()
                Exit Sub
            End If

            ' The graph form is registered and the id consumed only after the axis checks pass.
            frmGraph.Tag = g_intGraphId
            g_aFrmGraph.Add(frmGraph)
            g_intGraphId = g_intGraphId + 1

            ' DataPointOptionIndex is only set when cmnuDPMin is checked; otherwise the graph form
            ' keeps its own default.
            If cmnuDPMin.Checked Then
                frmGraph.DataPointOptionIndex = 1
            End If

            frmGraph.SelectedSampleDateStart = Me.SelectedSampleDateStart
            frmGraph.SelectedSampleDateEnd = Me.SelectedSampleDateEnd
            ' The connection type decides which source setting is passed on: index 0 sends the
            ' dataset file path, 1 or higher sends the SQL database setting, and a negative index
            ' sends neither.
            frmGraph.QR_DB_TypeIndex = SelectedDataset.ConnectionTypeIndex
            If SelectedDataset.ConnectionTypeIndex = 0 Then
                frmGraph.QR_DB_AccessPath = SelectedDataset.EpiDatasetPath
            End If
            If SelectedDataset.ConnectionTypeIndex >= 1 Then
                frmGraph.QR_DB_SQL = SelectedDataset.EpiSqlDatabase
            End If

            ' Show is non-modal, so several graph windows can stay open alongside this one.
            frmGraph.Show()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnGraph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGraph.Click
        MakeGraphFromQueryResultWindow()
    End Sub
    Private Sub cmnuGraph_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuGraph.Click
        MakeGraphFromQueryResultWindow()
    End Sub

    ''' <summary>
    ''' Copies the current result into a temporary Access file and opens the report window on it.
    ''' Each step that returns False ends the routine early, and the Finally block resets the cursor
    ''' on every path.
    ''' </summary>
    Private Sub cmnuReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReport.Click
        Try
            If FeatureAvailAbleToSqlChecking() = False Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            Dim strTempDBPath As String
            strTempDBPath = g_objEpiphinyConfig.DefaultTempFolder & "\Result.mdb"
            ' A fresh copy of the template database is made at the temp path first, because the
            ' SELECT INTO below writes its table into that file.
            If MakeCopyFromLatestTemplate_DummyMDB(strTempDBPath) = False Then Exit Sub

            Dim strSQL As String
            ' The [path].[table] target in Access SQL writes into the external temp file, while
            ' the query itself runs against the dataset database. The current statement is wrapped
            ' as a subquery so any SELECT can be copied whole.
            strSQL = "SELECT * INTO [" & strTempDBPath & "].[CurrentQueryResult] FROM (" & Me.QueryCurrent.SQL_Statement & ")"
            If RunQueryInAccess(strSQL, SelectedDataset.EpiDatasetPath) = False Then Exit Sub

            Dim frmTemp As RapidReport.frmMain_RR
            frmTemp = New RapidReport.frmMain_RR
            frmTemp.GivenDBPath = strTempDBPath
            frmTemp.GivenTableName = "CurrentQueryResult"
            frmTemp.OpenedAsDLL = True
            frmTemp.SkipTheWelcomeWindow = True
            ' The report window is modal and is disposed as soon as it closes.
            frmTemp.ShowDialog()
            frmTemp.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the side panel from the ShowSidePanel state.
    ''' </summary>
    Private Sub cmnuSidePanel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSidePanel.Click
        Try
            If Me.ShowSidePanel = True Then
                ShowPanel(False)
            Else
                ShowPanel(True)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuShowStatistics_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowStatistics.Click
    End Sub

    Private Sub cmnuShowParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowParameters.Click
        Try
            ' The panel is shown before the tab is filled and selected, so the parameter tab is
            ' visible whatever the panel state was.
            Me.ShowPanel(True)
            Me.FillOutParameterTab()
            Me.TabControl1.SelectedTab = Me.tabParameter
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuShowLocations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowLocations.Click
        Try
            Me.ShowPanel(True)
            Me.FillOutLocationTab()
            Me.TabControl1.SelectedTab = Me.tabLocation
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuShowTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowTime.Click
        Try
            Me.ShowPanel(True)
            Me.FillOutSampleDateTab()
            Me.TabControl1.SelectedTab = Me.tabDate
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks which kind of join to make. Cancelling, or a join type of -1, ends the routine without
    ''' changes. Type 0 runs the general join, type 1 joins a location table and type 2 joins a
    ''' parameter table, each using the table picked in the dialog.
    ''' </summary>
    Private Sub cmnuExportJoinedFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportJoinedFields.Click
        Dim frmOptions As frmQuickJoinOptions = Nothing
        Try
            frmOptions = New frmQuickJoinOptions
            frmOptions.ShowDialog()
            If frmOptions.UserCancel Then Exit Sub
            If frmOptions.UserJoinTypeIndex = -1 Then Exit Sub

            Dim strSelectedTableName As String
            strSelectedTableName = frmOptions.UserSelectedTableName

            Dim strCriteriaField As String
            strCriteriaField = ""
            If frmOptions.UserJoinTypeIndex = 0 Then
                If JoinOtherTable() Then Exit Sub
            ElseIf frmOptions.UserJoinTypeIndex = 1 Then
                'Join Other Location table
                strCriteriaField = FindLocationFieldByTableName(strSelectedTableName)
                JoinLocationTable(strSelectedTableName, strCriteriaField)
            ElseIf frmOptions.UserJoinTypeIndex = 2 Then
                'Join Other Parameter Table
                strCriteriaField = FindParameterFieldByTableName(strSelectedTableName)
                JoinParameterTable(strSelectedTableName, strCriteriaField)
            End If

        Catch ex As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The options dialog is disposed on every path, including the early exits above.
            If frmOptions IsNot Nothing Then frmOptions.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when the user cancels or selects no fields, False when saving the current
    ''' result fails or an error occurs, and True after the new window closes. It saves the current
    ''' result as a numbered Access table, rewrites the user's join clause to use that table, and
    ''' opens a modal, read-only query window on the joined result.
    ''' </summary>
    Private Function JoinOtherTable() As Boolean
        Dim arrTableField, arrConditions As ArrayList
        Dim frmTemp As frmJoinFieldSetup
        Dim intIndex As Integer
        Dim intFieldsCount As Integer
        Try
            arrTableField = New ArrayList
            arrConditions = New ArrayList
            Dim strSQLPhase As String = ""

            frmTemp = New frmJoinFieldSetup
            frmTemp.JoinFieldA = Me.QueryCurrent.SQL_SingleFromSource
            frmTemp.ShowDialog()
            If frmTemp.UserCanceled = True Then Return True
            ' The selected fields, the join conditions and the FROM clause text all come from the
            ' setup dialog; the current source name is passed in as JoinFieldA.
            arrTableField = frmTemp.SelectedTableFields
            arrConditions = frmTemp.JoinConditionsCollection
            strSQLPhase = frmTemp.JoinPhase

            If arrTableField.Count = 0 Then
                Return True
            End If
            Dim strSQLResultSetWithPrefix As String
            Dim strSQLFieldListWithPrefix As String
            Dim strTableFieldsWithPrefix As String
            Dim strJoinConditions As String
            Dim strFromSource, strSavedTableName As String

            strSQLFieldListWithPrefix = ""
            strSQLResultSetWithPrefix = ""

            strTableFieldsWithPrefix = ""
            strJoinConditions = ""
            ' Joins the chosen fields with commas; for example, fields a, b and c become "a, b,
            ' c".
            For intIndex = 0 To arrTableField.Count - 1
                'Make additional fields
                If intIndex = 0 Then
                    strSQLFieldListWithPrefix = arrTableField(intIndex).ToString
                Else
                    strSQLFieldListWithPrefix = strSQLFieldListWithPrefix & ", " & arrTableField(intIndex).ToString
                End If
            Next

            ' Each condition is wrapped in parentheses and joined with AND; for example, x=1 and
            ' y=2 become " WHERE (x=1) AND (y=2)". No conditions leaves the WHERE text empty.
            If arrConditions.Count <> 0 Then
                For intIndex = 0 To arrConditions.Count - 1
                    If intIndex = 0 Then
                        strJoinConditions = " WHERE (" & arrConditions(intIndex).ToString & ")"
                    Else
                        strJoinConditions = strJoinConditions & " AND (" & arrConditions(intIndex).ToString & ")"
                    End If
                Next
            End If

            intFieldsCount = 0
            For intIndex = 0 To chklstFields.Items.Count - 1
                If chklstFields.GetItemChecked(intIndex) = True Then
                    If intFieldsCount = 0 Then
                        strTableFieldsWithPrefix = chklstFields.Items(intIndex).ToString
                        intFieldsCount = intFieldsCount + 1
                    Else
                        strTableFieldsWithPrefix = strTableFieldsWithPrefix & ", " & chklstFields.Items(intIndex).ToString
                        intFieldsCount = intFieldsCount + 1
                    End If
                End If
            Next

            Dim frmNewWindow As frmQueryResult
            frmNewWindow = New frmQueryResult

            frmNewWindow.SelectedParameterGroupPathCurrent = Me.SelectedParameterGroupPathCurrent
            frmNewWindow.SelectedLocationGroupPathCurrent = Me.SelectedLocationGroupPathCurrent
            frmNewWindow.SelectedSampleDateStart = Me.SelectedSampleDateStart
            frmNewWindow.SelectedSampleDateEnd = Me.SelectedSampleDateEnd

            ' The same g_intSQLID value names the saved table, the window Tag and the title. With
            ' an id of 7, the table is EPItblTemp_CurrentQueryResult_7 and the title is Query_7;
            ' the id only goes up to 8 after all three are set.
            strSavedTableName = "EPItblTemp_CurrentQueryResult_" & g_intSQLID
            strFromSource = Me.QueryCurrent.SQL_SingleFromSource 'Get the table name

            Dim strSQL As String
            ' Saves the current result as a real table in the dataset database, so the joined
            ' query reads a fixed copy instead of the original statement.
            strSQL = "SELECT * INTO [" & strSavedTableName & "] FROM (" & Me.QueryCurrent.SQL_Statement & ")"

            If RunQueryInAccess(strSQL, SelectedDataset.EpiDatasetPath) Then
                Me.InsertMessage("Query result is saved as table [" & strSavedTableName & "].", False)
            Else
                ' If the save fails, the new window is disposed unshown and the function returns
                ' False.
                frmNewWindow.Dispose()
                Return False
            End If

            strTableFieldsWithPrefix = strTableFieldsWithPrefix.Replace(strFromSource & ".", strSavedTableName & ".")
            ' References to the original source are switched to the saved table when followed by a
            ' dot or a space. For source tData, "tData INNER JOIN tLoc ON tData.ID = tLoc.ID"
            ' becomes "EPItblTemp_CurrentQueryResult_7 INNER JOIN tLoc ON
            ' EPItblTemp_CurrentQueryResult_7.ID = tLoc.ID". A name at the very end with nothing
            ' after it is left unchanged.
            strSQLPhase = strSQLPhase.Replace(strFromSource & ".", strSavedTableName & ".")
            strSQLPhase = strSQLPhase.Replace(strFromSource & " ", strSavedTableName & " ")

            ' The joined fields come first, followed by every column of the saved table.
            frmNewWindow.QueryCurrent.SQL_Select = "SELECT " & strSQLFieldListWithPrefix & ", [" & strSavedTableName & "].* "
            frmNewWindow.QueryCurrent.SQL_From = " FROM " & strSQLPhase
            frmNewWindow.QueryCurrent.SQL_SingleFromSource = strSavedTableName
            frmNewWindow.QueryCurrent.SQL_Where = strJoinConditions
            frmNewWindow.QueryCurrent.SQL_JoinedQuery = True
            ' The SELECT, FROM and WHERE parts must all be set before the full SQL is generated
            ' from them.
            frmNewWindow.QueryCurrent.SQL_GenerateSQLFromPahse()
            frmNewWindow.QueryCurrent.SQL_Description = "Result is based on User defined query and joined with other table."

            ' The copied field definitions are re-pointed at the saved table, since the new window
            ' queries that table instead of the original source.
            frmNewWindow.MyLocalDataTable.CopyAllFrom(Me.MyLocalDataTable)
            For intIndex = 0 To frmNewWindow.MyLocalDataTable.FieldsArrayList.Count - 1
                frmNewWindow.MyLocalDataTable.FieldsArrayList(intIndex).FieldTableName = strSavedTableName
            Next

            Dim objValidValueList As clsValidValueList
            ' Each joined field gets its own entry, with FieldValidValue set to the field name, so
            ' the new window's field list covers both the saved table and the added columns.
            For intIndex = 0 To arrTableField.Count - 1
                objValidValueList = New clsValidValueList
                objValidValueList.FieldTableName = arrTableField(intIndex).TableName
                objValidValueList.FieldName = arrTableField(intIndex).FieldName
                objValidValueList.FieldValidValue = arrTableField(intIndex).FieldName
                frmNewWindow.MyLocalDataTable.FieldsArrayList.Add(objValidValueList)
            Next

            frmNewWindow.Tag = TEMPQUERYNAME & g_intSQLID 'temporary query
            frmNewWindow.Text = "Query_" & g_intSQLID & " (Query result view as a table)"
            g_intSQLID = g_intSQLID + 1
            datEnd = Now()
            Me.InsertMessage("Prepare query for " & frmNewWindow.Tag & " : (" & System.Math.Round(datEnd.Subtract(datStart).TotalSeconds, 2) & " sec.)", False)
            ' The new window is modal, so True is returned only after the user closes it.
            frmNewWindow.ShowDialog()
            Return True
        Catch ex As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            If frmTemp IsNot Nothing Then frmTemp.Dispose()
        End Try
    End Function

End Class
End Namespace
