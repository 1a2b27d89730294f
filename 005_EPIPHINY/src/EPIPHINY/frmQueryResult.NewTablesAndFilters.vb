' Copies rows of a query result into new temporary database tables, and narrows the displayed
' result by parameter, location and sample date. The two MakeNewEmptyDataHolder functions create
' an empty table whose columns follow the data table. Its name comes from the shared counter
' g_intSQLID. The selection copiers and ApplyAllFiltersWithActionOptions then fill that table
' through an OleDb adapter and command builder, copying row values position by position. The
' filter path builds a DataView row filter from the checked list items and applies it to
' dtbResult. With action 1 it also copies the filtered rows into a new table and opens another
' result form over it.
Imports System.Threading
Imports EPIPHINY.modSystem
Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection
Imports System.ComponentModel
Imports EPIPHINY.clsWindowsStatus

Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

    'Class for storing result raw data information and statistics
    'data table for persisting result form current
    'how many final records are returned from query

    ''' <summary>
    ''' Make a new table based on user selection (Access version)
    ''' </summary>
    Private Function MakeNewTableByUserSelectionInAccess(ByRef strReturnTableName As String, ByRef intReturnTotalRec As Integer) As Boolean

        ' Declared outside the Try so the Finally block can close it whichever step fails.
        Dim connection As OleDb.OleDbConnection = Nothing
        Try

            Dim intSelectedIndex As Integer = -1
            Dim intCount As Integer

            ' DataSource is late bound here, and Count is the number of rows in the bound view.
            ' This first scan only checks whether at least one grid row is selected.
            For intCount = 0 To DataGridView1.DataSource.Count - 1
                If DataGridView1.Rows(intCount).Selected Then
                    intSelectedIndex = intCount
                    Exit For
                End If
            Next

            ' With nothing selected, the user is told and no temporary table is created.
            If intSelectedIndex = -1 Then
                MessageBox.Show("No records are selected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim strNewTableName As String = ""
            ' The empty target table is created first and its name comes back through
            ' strNewTableName. A failure has already been reported inside the helper.
            If Me.MakeNewEmptyDataHolderInAccess(strNewTableName) = False Then
                Return False
            End If

            ' Selecting from the empty table gives the adapter the target schema. The command
            ' builder attached to the adapter derives the INSERT that Update uses from this
            ' SELECT.
            Dim strSQL As String = "SELECT * FROM " & strNewTableName

            ' The rows are written through strConnection_localPublic, so the table created through
            ' the dataset's connection string must be reachable on this connection.
            connection = New OleDb.OleDbConnection(strConnection_localPublic)
            connection.Open()

            Dim daInputData As New OleDb.OleDbDataAdapter
            Dim dsInputData As New DataSet
            Dim dtInputData As New DataTable
            Dim builderLevelAttributeTable As New OleDb.OleDbCommandBuilder(daInputData)
            daInputData.SelectCommand = New OleDb.OleDbCommand(strSQL, connection)
            daInputData.Fill(dsInputData, "NewSelected")
            dtInputData = dsInputData.Tables("NewSelected")
            Dim DataRowNew As DataRow
            Dim DataRowSource As DataRow
            Dim intRecCount As Integer = 0
            ' ToTable copies the bound view's rows in the view's current order, so row intCount of
            ' the copy lines up with grid row intCount.
            Dim m_dvSelect As DataView = DataGridView1.DataSource
            Dim dtbCopyResult As DataTable = m_dvSelect.ToTable()

            For intCount = 0 To DataGridView1.DataSource.Count - 1
                If DataGridView1.Rows(intCount).Selected Then
                    DataRowSource = dtbCopyResult.Rows(intCount)

                    DataRowNew = dtInputData.NewRow
                    ' ItemArray copies values by position, not by name, so the temporary table
                    ' must match the source's column count and order. Extra values raise an
                    ' exception, which the Catch reports. Example: selecting grid rows 2 and 5 of
                    ' 10 adds two rows, and intRecCount ends at 2.
                    DataRowNew.ItemArray = DataRowSource.ItemArray
                    intRecCount += 1
                    dtInputData.Rows.Add(DataRowNew)

                End If
            Next

            ' Update sends the rows added above as inserts; nothing reaches the database before
            ' this call.
            daInputData.Update(dsInputData, "NewSelected")

            ' Blocks the calling thread for one second before the connection is closed and the
            ' results are returned.
            System.Threading.Thread.Sleep(1000)

            connection.Close()

            ' The ByRef outputs are set only on success; every failure path leaves the caller's
            ' values unchanged.
            strReturnTableName = strNewTableName
            intReturnTotalRec = intRecCount
            Return True

        Catch ex As Exception
            ' The VB Err object carries the caught exception's message and number. The error is
            ' shown in a dialog and also logged in the form's message area.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        Finally
            If connection IsNot Nothing Then connection.Close()
            ' Restores the normal cursor on every exit path, including the early returns.
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Function
    ''' <summary>
    ''' Make a new table based on user selection (SQL version)
    ''' </summary>
    Private Function MakeNewTableByUserSelectionInSQL(ByRef strReturnTableName As String, ByRef intReturnTotalRec As Integer) As Boolean

        ' Follows the same steps as the Access version, except that the empty table comes from
        ' MakeNewEmptyDataHolderInSQL and source rows are taken directly from each grid row.
        Dim connection As OleDb.OleDbConnection = Nothing
        Try

            Dim intSelectedIndex As Integer = -1
            Dim intCount As Integer

            For intCount = 0 To DataGridView1.DataSource.Count - 1
                If DataGridView1.Rows(intCount).Selected Then
                    intSelectedIndex = intCount
                    Exit For
                End If
            Next

            If intSelectedIndex = -1 Then
                MessageBox.Show("No records are selected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim strNewTableName As String = ""
            If Me.MakeNewEmptyDataHolderInSQL(strNewTableName) = False Then
                Return False
            End If

            Dim strSQL As String = "SELECT * FROM " & strNewTableName

            connection = New OleDb.OleDbConnection(strConnection_localPublic)
            connection.Open()

            Dim daInputData As New OleDb.OleDbDataAdapter
            Dim dsInputData As New DataSet
            Dim dtInputData As New DataTable
            Dim builderLevelAttributeTable As New OleDb.OleDbCommandBuilder(daInputData)
            daInputData.SelectCommand = New OleDb.OleDbCommand(strSQL, connection)
            daInputData.Fill(dsInputData, "NewSelected")
            dtInputData = dsInputData.Tables("NewSelected")
            Dim DataRowNew As DataRow
            Dim DataRowSource As DataRow
            Dim intRecCount As Integer = 0

            For intCount = 0 To DataGridView1.DataSource.Count - 1
                If DataGridView1.Rows(intCount).Selected Then

                    ' DataBoundItem is the DataRowView behind the grid row, so its Row is the
                    ' underlying data row whatever order the grid shows, and no table copy is
                    ' needed.
                    DataRowSource = CType(DataGridView1.Rows(intCount).DataBoundItem, DataRowView).Row

                    DataRowNew = dtInputData.NewRow
                    ' Values are copied by position into the holder, whose key column sits first
                    ' because IDNew was selected ahead of the data columns.
                    DataRowNew.ItemArray = DataRowSource.ItemArray
                    intRecCount += 1
                    dtInputData.Rows.Add(DataRowNew)

                End If
            Next

            daInputData.Update(dsInputData, "NewSelected")

            System.Threading.Thread.Sleep(1000)

            connection.Close()

            strReturnTableName = strNewTableName
            ' As in the Access version, the outputs are set only after Update has succeeded.
            intReturnTotalRec = intRecCount

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        Finally
            If connection IsNot Nothing Then connection.Close()
            Me.Cursor = System.Windows.Forms.Cursors.Default

        End Try

    End Function
    ''' <summary>
    ''' Make a new empty data holder (Access)
    ''' </summary>
    Private Function MakeNewEmptyDataHolderInAccess(ByRef strReturnTableName As String) As Boolean

        Try

            Dim strSQL As String
            Dim strSQLReal As String
            'generate a unique table name
            Dim strTableNameNew As String = TEMPTABLENAME & g_intSQLID
            g_intSQLID += 1

            ' The form's Tag names its own source table. When that table does not exist in the
            ' local database, the base data table gTDATA is used instead.
            Dim strDataTableName As String = Me.Tag.ToString

            If TableExistsGeneral(strConnection_localPublic, strDataTableName, 0) = False Then
                strDataTableName = gTDATA
            End If

            ' SELECT INTO creates the new table with the source's columns but copies only rows
            ' whose first reserved field equals -1. When no row carries that value, the result is
            ' an empty copy of the structure.
            strSQL = "SELECT * INTO " & strTableNameNew & " FROM " & strDataTableName _
                & " WHERE " & astrReservedFieldTranslated_tData(0) & " = -1 "

            ' RunQueryGeneral reports success as a Boolean. A failure is logged both in the query
            ' criteria form and in this form before returning False.
            If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString) = False Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                Return False
            End If


            ' Redefines the first reserved field as a long integer primary key in the new table,
            ' since SELECT INTO does not carry keys over.
            strSQLReal = "ALTER TABLE [" & strTableNameNew & "] " _
            & "ALTER COLUMN [" & astrReservedFieldTranslated_tData(0) & "] LONG PRIMARY KEY"

            If RunQueryGeneral(strSQLReal, Me.SelectedDataset.ConnectionString) = False Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                Return False
            End If


            ' The name is handed back only when both statements have succeeded.
            strReturnTableName = strTableNameNew
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Make a new empty data holder (SQL)
    ''' </summary>
    Private Function MakeNewEmptyDataHolderInSQL(ByRef strReturnTableName As String) As Boolean

        Try

            Dim strSQLPrimaryKey As String

            Dim strSQL As String
            'generate a unique table name
            Dim strTableNameNew As String = TEMPTABLENAME & g_intSQLID
            ' Same naming scheme as the Access holder: the current counter value is used, then the
            ' shared counter is advanced.
            g_intSQLID += 1


            ' Adds a constant column IDNew as the first column, ahead of all gTDATA columns.
            ' Unlike the Access path, the source is always gTDATA rather than the form's Tag.
            strSQL = "SELECT 0 AS IDNew, " & gTDATA & ".* INTO " & strTableNameNew & " FROM " & gTDATA _
                    & " WHERE " & astrReservedFieldTranslated_tData(0) & " = -1 "

            If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString) = False Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                Return False
            End If

            ' Drops the original first reserved column so that IDNew can take over its name.
            strSQL = "ALTER TABLE [" & strTableNameNew & "] " _
                     & "DROP COLUMN [" & astrReservedFieldTranslated_tData(0) & "]"

            If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString) = False Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                Return False
            End If


            ' sp_rename gives IDNew the reserved field's name, so that field now ends up as the
            ' first column of the table.
            strSQL = "EXEC sp_rename '" & strTableNameNew & ".IDNew',  '" & astrReservedFieldTranslated_tData(0) & "', 'COLUMN'"

            If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString) = False Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                Return False
            End If

            ' Adds a clustered primary key on the renamed column. The constraint is named PK_ plus
            ' the table name, so it is as distinct as the table name.
            strSQLPrimaryKey = "ALTER TABLE [" & strTableNameNew & "] ADD CONSTRAINT [PK_" _
            & strTableNameNew & "] PRIMARY KEY CLUSTERED ([" & astrReservedFieldTranslated_tData(0) & "] ASC)"

            If RunQueryGeneral(strSQLPrimaryKey, Me.SelectedDataset.ConnectionString) = False Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                InsertMessage("Operation failed: Create new table " & strTableNameNew, True)
                Return False
            End If

            ' Each of the four statements must succeed before the name is returned.
            strReturnTableName = strTableNameNew
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Unchecking the parameter filter box checks every parameter item, so that group no longer
    ''' restricts rows, and disables the box. Checking it again does nothing in this handler.
    ''' </summary>
    Private Sub chkFilterP_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFilterP.CheckedChanged
        If chkFilterP.Checked = False Then
            For inti = 0 To chklstParameter.Items.Count - 1
                chklstParameter.SetItemChecked(inti, True)
            Next
            chkFilterP.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour for the location list: unchecking selects every location and disables the
    ''' box.
    ''' </summary>
    Private Sub chkFilterL_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFilterL.CheckedChanged
        If chkFilterL.Checked = False Then
            For inti = 0 To chklstLocation.Items.Count - 1
                chklstLocation.SetItemChecked(inti, True)
            Next
            chkFilterL.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Same behaviour for the sample date list: unchecking selects every date and disables the box.
    ''' </summary>
    Private Sub chkFilterD_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkFilterD.CheckedChanged
        If chkFilterD.Checked = False Then
            For inti = 0 To chklstSampleDate.Items.Count - 1
                chklstSampleDate.SetItemChecked(inti, True)
            Next
            chkFilterD.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Action 1 applies the filters and then copies the filtered rows into a new table shown in a
    ''' new result window.
    ''' </summary>
    Private Sub lnkOpenFilteredResultAsNewWindow_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpenFilteredResultAsNewWindow.LinkClicked
        ApplyAllFiltersWithActionOptions(1)
    End Sub

    ''' <summary>
    ''' Action 0 only applies the filters to this form's grid.
    ''' </summary>
    Private Sub lnkApplyAllFilters_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkApplyAllFilters.LinkClicked
        ApplyAllFiltersWithActionOptions(0)
    End Sub

    Private Sub ApplyAllFiltersWithActionOptions(intGivenActionIndex As Integer)

        Dim connection As OleDb.OleDbConnection = Nothing
        Try
            Dim strFilter1AddTo2 As String
            Dim strFilter1AddTo3 As String
            Dim strFilter2AddTo3 As String
            Dim strFilterFinal As String
            Dim strFilterSourceFieldMarkApplied As String
            Dim strMarkNotApplied As String
            Dim strTableFieldNameAttached As String
            Dim blnCleanFilters As Boolean = False

            ' With all three filter boxes unchecked, every filter is cleared. Action 0 stops here,
            ' while action 1 continues with an empty row filter so that all rows are copied to the
            ' new window.
            If chkFilterP.Checked = False And chkFilterL.Checked = False And chkFilterD.Checked = False Then
                Me.ClearAllFilters()
                blnCleanFilters = True
                If intGivenActionIndex = 0 Then
                    Exit Sub
                End If
            End If

            ' These calls run before the list counts are checked, because both the checks and the
            ' filter text read these three lists.
            Me.FillOutSampleDateTab()
            Me.FillOutParameterTab()
            Me.FillOutLocationTab()


            ' An empty list stops the whole operation, even when that group's box is unchecked.
            If chklstParameter.Items.Count = 0 Then
                InsertMessage("Invalid Parameter filter", True)
                Exit Sub
            End If

            If chklstLocation.Items.Count = 0 Then
                InsertMessage("Invalid Location filter", True)
                Exit Sub
            End If

            If chklstSampleDate.Items.Count = 0 Then
                InsertMessage("Invalid SampleDate filter", True)
                Exit Sub
            End If

            strFilter1AddTo2 = ""
            strFilter1AddTo3 = ""
            strFilter2AddTo3 = ""
            strFilterFinal = ""


            ' Set after the validation exits; the Finally block restores the default cursor on
            ' every exit.
            Me.Cursor = Cursors.WaitCursor

            'PARAMETER
            '[Parameter] = 'Total solids' OR [Parameter] = 'Nitrogen (NH3+NH4)' 
            Dim inti As Integer
            ' Finds how the parameter column is named in the grid. It tries the bare field name
            ' first, then the name prefixed with the table name of the first chklstFields item
            ' (inti is still zero here), then the name prefixed with the query's single source. If
            ' none of these is a grid column, the bare name stays.
            strFilterSourceFieldMarkApplied = astrReservedFieldTranslated_tData(3)
            strMarkNotApplied = chklstFields.Items.Item(inti).TableName.ToString & "." & astrReservedFieldTranslated_tData(3)
            strTableFieldNameAttached = QueryCurrent.SQL_SingleFromSource & "." & astrReservedFieldTranslated_tData(3)

            If DataGridView1.Columns.Contains(strFilterSourceFieldMarkApplied) = True Then
                'Do nothing
            ElseIf DataGridView1.Columns.Contains(strMarkNotApplied) = True Then
                strFilterSourceFieldMarkApplied = strMarkNotApplied
            ElseIf DataGridView1.Columns.Contains(strTableFieldNameAttached) = True Then
                strFilterSourceFieldMarkApplied = strTableFieldNameAttached
            End If


            ' Checked items are joined with OR, and single quotes inside a value are doubled for
            ' the row filter syntax. For example, items Total solids and A'B give [name] = 'Total
            ' solids' OR [name] = 'A''B'. A group with no checked items leaves its string empty
            ' and so does not restrict rows.
            For inti = 0 To chklstParameter.Items.Count - 1
                If chklstParameter.GetItemChecked(inti) Then
                    If Len(strFilter1AddTo2) = 0 Then
                        strFilter1AddTo2 = "[" & strFilterSourceFieldMarkApplied & "] = '" & Replace(chklstParameter.Items(inti).ToString, "'", "''") & "'"
                    Else
                        strFilter1AddTo2 = strFilter1AddTo2 & " OR [" & strFilterSourceFieldMarkApplied & "] = '" & Replace(chklstParameter.Items(inti).ToString, "'", "''") & "'"
                    End If
                End If
            Next


            'LOCATION
            strFilterSourceFieldMarkApplied = astrReservedFieldTranslated_tData(2)
            ' Same three-step column name lookup as above, this time for the location field,
            ' reserved index 2.
            strMarkNotApplied = chklstFields.Items.Item(0).TableName.ToString & "." & astrReservedFieldTranslated_tData(2)
            strTableFieldNameAttached = QueryCurrent.SQL_SingleFromSource & "." & astrReservedFieldTranslated_tData(2)

            If DataGridView1.Columns.Contains(strFilterSourceFieldMarkApplied) = True Then
                'Do nothing
            ElseIf DataGridView1.Columns.Contains(strMarkNotApplied) = True Then
                strFilterSourceFieldMarkApplied = strMarkNotApplied
            ElseIf DataGridView1.Columns.Contains(strTableFieldNameAttached) = True Then
                strFilterSourceFieldMarkApplied = strTableFieldNameAttached
            End If

            For inti = 0 To chklstLocation.Items.Count - 1
                If chklstLocation.GetItemChecked(inti) Then
                    If Len(strFilter1AddTo3) = 0 Then
                        strFilter1AddTo3 = "[" & strFilterSourceFieldMarkApplied & "] = '" & Replace(chklstLocation.Items(inti).ToString, "'", "''") & "'"
                    Else
                        strFilter1AddTo3 = strFilter1AddTo3 & " OR [" & strFilterSourceFieldMarkApplied & "] = '" & Replace(chklstLocation.Items(inti).ToString, "'", "''") & "'"
                    End If
                End If
            Next

            'SAMPLE DATE
            strFilterSourceFieldMarkApplied = astrReservedFieldTranslated_tData(1)
            ' Same lookup for the sample date field, reserved index 1.
            strMarkNotApplied = chklstFields.Items.Item(0).TableName.ToString & "." & astrReservedFieldTranslated_tData(1)
            strTableFieldNameAttached = QueryCurrent.SQL_SingleFromSource & "." & astrReservedFieldTranslated_tData(1)

            If DataGridView1.Columns.Contains(strFilterSourceFieldMarkApplied) = True Then
                'Do nothing
            ElseIf DataGridView1.Columns.Contains(strMarkNotApplied) = True Then
                strFilterSourceFieldMarkApplied = strMarkNotApplied
            ElseIf DataGridView1.Columns.Contains(strTableFieldNameAttached) = True Then
                strFilterSourceFieldMarkApplied = strTableFieldNameAttached
            End If

            ' Dates are wrapped in # as DataView expression date literals, with text taken from
            ' each item's ToString and not escaped.
            For inti = 0 To chklstSampleDate.Items.Count - 1
                If chklstSampleDate.GetItemChecked(inti) Then
                    If Len(strFilter2AddTo3) = 0 Then
                        strFilter2AddTo3 = "[" & strFilterSourceFieldMarkApplied & "] = #" & chklstSampleDate.Items(inti).ToString & "#"
                    Else
                        strFilter2AddTo3 = strFilter2AddTo3 & " OR [" & strFilterSourceFieldMarkApplied & "] = #" & chklstSampleDate.Items(inti).ToString & "#"
                    End If
                End If
            Next


            ' Each non-empty group is parenthesized and the groups are joined with AND, while a
            ' single non-empty group is used bare. For example, parameter and date filters alone
            ' give (P) AND (D), and three empty groups give an empty filter that shows every row.
            If Len(strFilter1AddTo2) = 0 Then
                If Len(strFilter1AddTo3) = 0 Then
                    If Len(strFilter2AddTo3) = 0 Then
                        strFilterFinal = ""
                    Else
                        strFilterFinal = strFilter2AddTo3
                    End If
                Else
                    If Len(strFilter2AddTo3) = 0 Then
                        strFilterFinal = strFilter1AddTo3
                    Else
                        strFilterFinal = "(" & strFilter1AddTo3 & ")" & " AND " & "(" & strFilter2AddTo3 & ")"
                    End If

                End If
            Else
                If Len(strFilter1AddTo3) = 0 Then
                    If Len(strFilter2AddTo3) = 0 Then
                        strFilterFinal = strFilter1AddTo2
                    Else
                        strFilterFinal = "(" & strFilter1AddTo2 & ")" & " AND " & "(" & strFilter2AddTo3 & ")"
                    End If
                Else
                    If Len(strFilter2AddTo3) = 0 Then
                        strFilterFinal = "(" & strFilter1AddTo2 & ")" & " AND " & "(" & strFilter1AddTo3 & ")"
                    Else
                        strFilterFinal = "(" & strFilter1AddTo2 & ")" & " AND " & "(" & strFilter1AddTo3 & ") AND " & "(" & strFilter2AddTo3 & ")"
                    End If
                End If
            End If


            ' Layout is suspended while the filter and data source change; the Finally block
            ' resumes it on every exit.
            Me.DataGridView1.SuspendLayout()

            ' The filter is set on dtbResult's DefaultView, and the same text is kept in
            ' OverAllRowFilters.
            Dim m_dvSelect As DataView = dtbResult.DefaultView
            If blnCleanFilters = True Then
                m_dvSelect.RowFilter = ""
                OverAllRowFilters = ""
            Else
                m_dvSelect.RowFilter = strFilterFinal
                OverAllRowFilters = strFilterFinal
            End If


            ' Rebinding the grid to the filtered view makes it show only the matching rows.
            DataGridView1.DataSource = m_dvSelect
            DataGridView1.ResumeLayout()
            DataGridView1.Refresh()

            ' Reports the visible row count, then intTotalFinalRecordsReturned, then
            ' MyLocalDataTable.TotalRecordsNumber, separated by slashes.
            Me.InsertMessage("Records total: " & CStr(m_dvSelect.Count) & " / " & intTotalFinalRecordsReturned & " / " & MyLocalDataTable.TotalRecordsNumber, False)

            If intGivenActionIndex = 0 Then
                Exit Sub
            End If

            'open filtered result as new window
            Dim strNewTableName As String = ""

            'Make new TEMP table (ACCESS/SQL)
            If Me.SelectedDataset.ConnectionTypeIndex = enumDatasetSourceType.ACCESS Then
                ' Chooses the holder routine by the dataset's connection type. A failed creation
                ' stops here, after the helper has reported it.
                If MakeNewEmptyDataHolderInAccess(strNewTableName) = False Then
                    Exit Sub
                End If
            ElseIf Me.SelectedDataset.ConnectionTypeIndex = enumDatasetSourceType.SQLSERVER Then
                If MakeNewEmptyDataHolderInSQL(strNewTableName) = False Then
                    Exit Sub
                End If
            End If

            ' ToTable copies exactly the rows that pass the current filter, in view order.
            Dim dtbCopyResult As DataTable = m_dvSelect.ToTable()

            Dim strSQL As String = "SELECT * FROM " & strNewTableName

            connection = New OleDb.OleDbConnection(strConnection_localPublic)
            connection.Open()

            Dim daInputData As New OleDb.OleDbDataAdapter
            Dim dsInputData As New DataSet
            Dim dtInputData As New DataTable
            Dim builderLevelAttributeTable As New OleDb.OleDbCommandBuilder(daInputData)
            daInputData.SelectCommand = New OleDb.OleDbCommand(strSQL, connection)
            daInputData.Fill(dsInputData, "NewSelected")
            dtInputData = dsInputData.Tables("NewSelected")
            Dim DataRowNew As DataRow
            Dim DataRowSource As DataRow

            ' Copies every filtered row by position into the empty holder, so the holder's columns
            ' must line up with dtbResult's.
            For inti = 0 To dtbCopyResult.Rows.Count - 1

                DataRowNew = dtInputData.NewRow
                DataRowSource = dtbCopyResult.Rows(inti)
                DataRowNew.ItemArray = DataRowSource.ItemArray
                dtInputData.Rows.Add(DataRowNew)

            Next

            ' Writes the copied rows as inserts through the command derived by the command
            ' builder.
            daInputData.Update(dsInputData, "NewSelected")

            System.Threading.Thread.Sleep(1000)

            ' The new form gets the same group selections, date range, dataset and local data
            ' table, and its query reads the whole new table.
            Dim frmSelected As New frmQueryResult
            frmSelected.SelectedParameterGroupPathCurrent = Me.SelectedParameterGroupPathCurrent
            frmSelected.SelectedLocationGroupPathCurrent = Me.SelectedLocationGroupPathCurrent
            frmSelected.SelectedSampleDateStart = Me.SelectedSampleDateStart
            frmSelected.SelectedSampleDateEnd = Me.SelectedSampleDateEnd
            frmSelected.QueryCurrent.SQL_Statement = strSQL
            frmSelected.QueryCurrent.SQL_From = " FROM [" & strNewTableName & "] "
            frmSelected.QueryCurrent.SQL_Description = "Result is based on previous returned query result (Filters applied)."
            ' Tag and caption use the same counter value before it is advanced. For example, with
            ' g_intSQLID at 12 the tag ends in 12, the caption reads Query_12 and the counter
            ' becomes 13.
            frmSelected.Tag = TEMPQUERYNAME & CStr(g_intSQLID)
            frmSelected.Text = "Query_" & g_intSQLID & " (Query result view as a table)"
            g_intSQLID += 1

            frmSelected.SelectedDataset = Me.SelectedDataset
            frmSelected.MyLocalDataTable = Me.MyLocalDataTable
            frmSelected.Show()
            ' The form is registered in g_aFrmResult. Once more than one result form exists and
            ' the all-results form has not been loaded, that form is shown.
            g_aFrmResult.Add(frmSelected)

            If g_aFrmResult.Count > 1 And frmAllResultForms.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                frmAllResultForms.Show()
            End If


            ' The count comes from the in-memory table of rows that were just inserted.
            Me.InsertMessage("Create new table [" & strNewTableName & "], total records: " & CInt(dtInputData.Rows.Count), False)


        Catch ex As Exception
            ' Any failure in the filter or copy steps is shown and logged; the Sub itself returns
            ' nothing.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            If connection IsNot Nothing Then connection.Close()
            Me.DataGridView1.ResumeLayout()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    'Export local memory table to a physical mdb table
    Public Overloads Function ExportMemoryTableToPhicialTable(ByVal strGivenDbPath As String) As Boolean
        Try
            ' Checks the target database file first; a missing file is reported and no export is
            ' attempted.
            If Not File.Exists(strGivenDbPath) Then
                MessageBox.Show("File is missing: " & vbCrLf & strGivenDbPath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Dispatches to the Access or SQL Server export by connection type; any other type
            ' returns False without a message.
            If Me.SelectedDataset.ConnectionTypeIndex = enumDatasetSourceType.ACCESS Then
                Return ExportMemoryTableFromAccessToPhicialTable(strGivenDbPath)
            ElseIf Me.SelectedDataset.ConnectionTypeIndex = enumDatasetSourceType.SQLSERVER Then
                Return ExportMemoryTableFromSQLToPhicialTable(strGivenDbPath)
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try

    End Function

End Class
End Namespace
