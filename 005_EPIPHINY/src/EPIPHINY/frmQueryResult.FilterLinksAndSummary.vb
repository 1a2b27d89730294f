' Backs the query result form's export, row-filter and summary actions, all of which work on the
' in-memory result table dtbResult. The two export functions copy dtbResult into a new table in a
' database file. They build an empty copy of the source table there, key its first reserved
' column, then push the rows through a data adapter. The filter links turn the checked items of
' the parameter, location or sample date lists into a DataView RowFilter on dtbResult's default
' view, and the grid is rebound to that view; the tab buttons only change check marks, so a filter
' takes effect only when a link is clicked. The summary menu items open modal summary forms seeded
' with the current query and selection state.
Option Compare Text

Imports System.IO
Imports EPIPHINY
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

#Region "Export table"


    ''' <summary>
    ''' Copies dtbResult into a table, named by the form's Tag, inside the database at
    ''' strGivenDbPath. Returns True on success, and also when that table already exists, in which
    ''' case nothing is written. Any exception is shown in a message box, logged, and turned into
    ''' False.
    ''' </summary>
    Private Function ExportMemoryTableFromAccessToPhicialTable(ByVal strGivenDbPath As String) As Boolean
        Dim sCnAccess As OleDbConnection = Nothing
        Try
            Dim sda As OleDbDataAdapter
            Dim scb As OleDbCommandBuilder
            Dim DsMdb As DataSet
            Dim dtMdb As DataTable
            Dim dtDatagrid As DataTable

            Dim intRow As Integer

            Dim strCreateNewTableString As String
            Dim strModifyPrimaryKeyString As String
            Dim strInsertString As String
            Dim strSelectSQLString As String
            Dim NewRow As DataRow
            Dim DGRow As DataRow

            Me.Cursor = Cursors.WaitCursor

            '=================== Check if table exists, ====================
            g_objConnString.ConnectionFilePath = strGivenDbPath

            ' The form's Tag holds the target table name; ToString throws if Tag is Nothing, and
            ' the Catch turns that into False.
            strSelectSQLString = Me.Tag.ToString


            ' An existing table is left untouched and counted as success, so running the export
            ' twice does not duplicate rows.
            If TableExistsGeneral(g_objConnString.ConnectionString, strSelectSQLString, 0) Then
                Return True
            End If

            '================== Create New Table ===================
            strCreateNewTableString = "SELECT * INTO [" & strGivenDbPath & "].[" & strSelectSQLString & "] FROM " & modGroup.gTDATA & " WHERE " & astrReservedFieldTranslated_tData(0) & " = -1 "

            ' Runs on the selected dataset's connection but writes into the external file through
            ' the [path].[table] prefix, so the new table takes its columns from gTDATA. The WHERE
            ' on the first reserved field being -1 limits which source rows come along.
            If Not RunQueryGeneral(strCreateNewTableString, SelectedDataset.ConnectionString) Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Create new table " & strSelectSQLString & " in " & strGivenDbPath, True)
                Me.InsertMessage("Operation failed: Create new table " & strSelectSQLString & " in " & strGivenDbPath, True)
                Return False
            End If

            '============= Modify its primary key =============
            strModifyPrimaryKeyString = "ALTER TABLE [" & strSelectSQLString & "] ALTER COLUMN [" & modTableStructure.astrReservedFieldTranslated_tData(0) & "] LONG PRIMARY KEY"
            ' Unlike the previous step, this runs against the target file's connection, because
            ' the new table lives there. The first reserved column becomes a LONG primary key, so
            ' duplicate values in that column of dtbResult make the later Update fail.
            If Not RunQueryGeneral(strModifyPrimaryKeyString, g_objConnString.ConnectionString) Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Modify new table " & strSelectSQLString & " in " & strGivenDbPath, True)
                Me.InsertMessage("Operation failed: Modify new table " & strSelectSQLString & " in " & strGivenDbPath, True)
                Return False
            End If

            '================== Filling in Access Table =================
            dtDatagrid = dtbResult
            ' Although named as an insert string, this is the select the adapter fills from; its
            ' single-table form lets the command builder derive the insert command.
            strInsertString = "SELECT * FROM [" & strSelectSQLString & "]"

            ' Connection
            sCnAccess = New OleDbConnection(g_objConnString.ConnectionString)
            sCnAccess.Open()

            ' Data Adaptor
            sda = New OleDbDataAdapter

            ' DataSets
            DsMdb = New DataSet
            ' Replaced right after Fill, which places the adapter's table into DsMdb under the
            ' name NewSelected.
            dtMdb = New DataTable

            ' Automatic Command Object
            scb = New OleDbCommandBuilder(sda)

            sda.SelectCommand = New OleDbCommand(strInsertString, sCnAccess)
            sda.Fill(DsMdb, "NewSelected")
            dtMdb = DsMdb.Tables("NewSelected")

            ' ItemArray is copied by position, so dtbResult must have the same columns in the same
            ' order as the new table, and a count mismatch throws. Each added row is in the Added
            ' state, which is what makes Update issue an insert for it. With zero result rows the
            ' table stays empty and the function still returns True.
            For intRow = 0 To dtDatagrid.Rows.Count - 1
                NewRow = dtMdb.NewRow
                DGRow = dtDatagrid.Rows(intRow)
                NewRow.ItemArray = DGRow.ItemArray
                dtMdb.Rows.Add(NewRow)
            Next

            'Automatically Update the Data Adaptor for the round trip
            sda.Update(DsMdb, "NewSelected")
            sCnAccess.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)

            Return False
        Finally
            ' Closing an already closed connection has no effect, so this covers the success path
            ' as well as any exception after Open.
            If sCnAccess IsNot Nothing Then sCnAccess.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Performs the same export as the Access variant, except that it first requires strGivenDbPath
    ''' to exist as a file. A missing file is reported in a message box instead of letting table
    ''' creation fail.
    ''' </summary>
    Private Function ExportMemoryTableFromSQLToPhicialTable(ByVal strGivenDbPath As String) As Boolean
        Dim sCnAccess As OleDbConnection = Nothing
        Try
            Dim sda As OleDbDataAdapter
            Dim scb As OleDbCommandBuilder
            Dim DsMdb As DataSet
            Dim dtMdb As DataTable
            Dim dtDatagrid As DataTable

            Dim intRow As Integer

            Dim strCreateNewTableString As String
            Dim strModifyPrimaryKeyString As String
            Dim strInsertString As String
            Dim strFinalTablenameString As String
            Dim strSelectSQLString As String
            Dim NewRow As DataRow
            Dim DGRow As DataRow

            Me.Cursor = Cursors.WaitCursor

            '============ Check if the database exists ===============
            If Not File.Exists(strGivenDbPath) Then
                MessageBox.Show("File is missing: " & vbCrLf & strGivenDbPath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            '=================== Check if table exists, ====================
            g_objConnString.ConnectionFilePath = strGivenDbPath

            strSelectSQLString = Me.Tag.ToString


            If TableExistsGeneral(g_objConnString.ConnectionString, strSelectSQLString, 0) Then
                Return True
            End If

            strFinalTablenameString = Me.Tag.ToString

            '================== Create New Table ===================
            strCreateNewTableString = "SELECT * INTO [" & strGivenDbPath & "].[" & strSelectSQLString & "] FROM " & modGroup.gTDATA & " WHERE " & astrReservedFieldTranslated_tData(0) & " = -1 "

            ' As in the Access variant, the table is created through the selected dataset's
            ' connection and its key is changed through the target's connection.
            If Not RunQueryGeneral(strCreateNewTableString, SelectedDataset.ConnectionString) Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Create new table " & strSelectSQLString & " in " & strGivenDbPath, True)
                Me.InsertMessage("Operation failed: Create new table " & strSelectSQLString & " in " & strGivenDbPath, True)
                Return False
            End If

            '============= Modify its primary key =============
            strModifyPrimaryKeyString = "ALTER TABLE [" & strSelectSQLString & "] ALTER COLUMN [" & modTableStructure.astrReservedFieldTranslated_tData(0) & "] LONG PRIMARY KEY"
            If Not RunQueryGeneral(strModifyPrimaryKeyString, g_objConnString.ConnectionString) Then
                frmMyQueryCriteria.InsertMessage("Operation failed: Modify new table " & strSelectSQLString & " in " & strGivenDbPath, True)
                Me.InsertMessage("Operation failed: Modify new table " & strSelectSQLString & " in " & strGivenDbPath, True)
                Return False
            End If

            '================== Filling in Access Table =================
            dtDatagrid = dtbResult
            strInsertString = "SELECT * FROM [" & strSelectSQLString & "]"

            ' Connection
            sCnAccess = New OleDbConnection(g_objConnString.ConnectionString)
            sCnAccess.Open()

            ' Data Adaptor
            sda = New OleDbDataAdapter

            ' DataSets
            DsMdb = New DataSet
            dtMdb = New DataTable

            ' Automatic Command Object
            scb = New OleDbCommandBuilder(sda)

            sda.SelectCommand = New OleDbCommand(strInsertString, sCnAccess)
            sda.Fill(DsMdb, "NewSelected")
            dtMdb = DsMdb.Tables("NewSelected")

            ' Copies rows by position as in the Access variant, so dtbResult's column order must
            ' match the new table.
            For intRow = 0 To dtDatagrid.Rows.Count - 1
                NewRow = dtMdb.NewRow
                DGRow = dtDatagrid.Rows(intRow)
                NewRow.ItemArray = DGRow.ItemArray
                dtMdb.Rows.Add(NewRow)
            Next

            'Automatically Update the Data Adaptor for the round trip
            sda.Update(DsMdb, "NewSelected")
            sCnAccess.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)

            Return False
        Finally
            If sCnAccess IsNot Nothing Then sCnAccess.Close()
            Me.Cursor = Cursors.Default
        End Try
    End Function

#End Region

#Region "Filter Result"

#Region "Event"



    ''' <summary>
    ''' Undoes whichever shortcut filter is active and re-checks every list item.
    ''' </summary>
    Private Sub lnkResetFilters_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkResetFilters.LinkClicked
        Call ClearAllFilters()
    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' Returns the grid to the unfiltered result. It disables and unchecks the three filter
    ''' indicator boxes, clears their visited state, checks every item in the three lists, and
    ''' empties both the view's RowFilter and OverAllRowFilters.
    ''' </summary>
    Private Sub ClearAllFilters()
        Dim intCounter As Integer
        Dim DV As DataView

        Try

            chkFilterP.Checked = False
            chkFilterL.Checked = False
            chkFilterD.Checked = False

            chkFilterP.Enabled = False
            chkFilterL.Enabled = False
            chkFilterD.Enabled = False

            lnFilterP.LinkVisited = False
            lnFilterL.LinkVisited = False
            lnFilterD.LinkVisited = False

            Me.Cursor = Cursors.WaitCursor

            '============================= Unselect and check all parameters, locations and sample dates ====================
            chklstParameter.ClearSelected()
            ' With every item checked, a following filter link click yields a filter that matches
            ' every listed value.
            For intCounter = 0 To chklstParameter.Items.Count - 1
                chklstParameter.SetItemChecked(intCounter, True)
            Next

            chklstLocation.ClearSelected()
            For intCounter = 0 To chklstLocation.Items.Count - 1
                chklstLocation.SetItemChecked(intCounter, True)
            Next

            chklstSampleDate.ClearSelected()
            For intCounter = 0 To chklstSampleDate.Items.Count - 1
                chklstSampleDate.SetItemChecked(intCounter, True)
            Next

            Me.DataGridView1.SuspendLayout()

            DV = dtbResult.DefaultView
            ' An empty RowFilter shows all rows of dtbResult.
            DV.RowFilter = ""
            OverAllRowFilters = ""
            DataGridView1.DataSource = DV
            DataGridView1.Refresh()

            ' Reports the visible rows after filtering, then intTotalFinalRecordsReturned, then
            ' the local table's total record count.
            Me.InsertMessage("Records total: " & DV.Count & " / " & intTotalFinalRecordsReturned & " / " & MyLocalDataTable.TotalRecordsNumber, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)
        Finally
            Me.DataGridView1.ResumeLayout()
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#End Region

#Region "Menu"

    ''' <summary>
    ''' Opens the filter panel and switches to its tab; the filters themselves are applied by the
    ''' link handlers.
    ''' </summary>
    Private Sub cmnuFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFilter.Click
        Try
            Call ShowPanel(True) 'show the filter panel

            Me.TabControl1.SelectedTab = tabFilter
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Shortcut Links"

#Region "Event"

    ''' <summary>
    ''' Filters the grid to rows whose parameter column equals any checked parameter. The new filter
    ''' replaces the current RowFilter instead of combining with a location or date filter, and
    ''' OverAllRowFilters is overwritten with it.
    ''' </summary>
    Private Sub lnFilterP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnFilterP.LinkClicked
        Dim intLocal As Integer

        Dim strName As String
        Dim strNameTablename As String
        Dim strNameFinaltable As String
        Dim strLocalFilter As String
        Dim I_Value As String
        Dim DV As DataView

        Try
            ' An empty list leaves the current filter in place.
            If chklstParameter.Items.Count = 0 Then
                Call InsertMessage("Invalid Parameter", True)
                Return
            End If

            strLocalFilter = ""
            Me.Cursor = Cursors.WaitCursor

            strName = astrReservedFieldTranslated_tData(3)
            ' intLocal is still zero here, so the table-qualified name comes from the first item
            ' of chklstFields.
            strNameTablename = chklstFields.Items(intLocal).TableName.ToString & "." & astrReservedFieldTranslated_tData(3)
            strNameFinaltable = QueryCurrent.SQL_SingleFromSource & "." & astrReservedFieldTranslated_tData(3)

            ' Uses the first of three candidate column names that the grid contains: the bare
            ' field name, then the table-qualified name, then the name qualified by the query's
            ' single source. If none is present, strName stays the bare name; RowFilter then
            ' throws for the unknown column, and the Catch reports it.
            If Me.DataGridView1.Columns.Contains(strName) Then

            ElseIf Me.DataGridView1.Columns.Contains(strNameTablename) Then
                strName = strNameTablename
            ElseIf Me.DataGridView1.Columns.Contains(strNameFinaltable) Then
                strName = strNameFinaltable
            End If

            For intLocal = 0 To chklstParameter.Items.Count - 1

                If chklstParameter.GetItemChecked(intLocal) = True Then
                    I_Value = chklstParameter.Items(intLocal).ToString

                    ' Single quotes are doubled because the value sits inside a quoted string
                    ' literal in the filter expression. For example, checked items pH and O'Brien
                    ' with column Param give [Param] = 'pH' OR [Param] = 'O''Brien'.
                    If InStr(I_Value, "'") > 0 Then
                        I_Value = I_Value.Replace("'", "''")
                    End If

                    ' With nothing checked the filter stays empty, which shows every row rather
                    ' than none.
                    If Len(strLocalFilter) = 0 Then
                        strLocalFilter = "[" & strName & "] = '" & I_Value & "'"
                    Else
                        strLocalFilter = strLocalFilter & " OR [" & strName & "] = '" & I_Value & "'"
                    End If
                End If
            Next

            Me.DataGridView1.SuspendLayout()

            DV = dtbResult.DefaultView
            DV.RowFilter = strLocalFilter
            OverAllRowFilters = strLocalFilter
            DataGridView1.DataSource = DV
            DataGridView1.Refresh()

            ' Enables and checks the P indicator to show that this filter is active;
            ' ClearAllFilters reverses this.
            chkFilterP.Enabled = True
            chkFilterP.Checked = True
            lnFilterP.LinkVisited = True
            Me.InsertMessage("Records total: " & DV.Count & " / " & intTotalFinalRecordsReturned & " / " & MyLocalDataTable.TotalRecordsNumber, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
            Me.DataGridView1.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Location counterpart of the parameter link, using reserved field 2 instead of 3. It uses the
    ''' same column resolution and OR-joined equality, and it also replaces the current filter.
    ''' </summary>
    Private Sub lnFilterL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnFilterL.LinkClicked
        Dim intLocal As Integer

        Dim strName As String
        Dim strNameTablename As String
        Dim strNameFinaltable As String
        Dim strLocalFilter As String
        Dim strLocationValue As String
        Dim DV As DataView

        Try
            If chklstLocation.Items.Count = 0 Then
                Call InsertMessage("Invalid Location", True)
                Return
            End If

            strLocalFilter = ""
            Me.Cursor = Cursors.WaitCursor

            strName = astrReservedFieldTranslated_tData(2)
            ' As in the parameter handler, intLocal is zero here, so item 0 of chklstFields
            ' supplies the table name.
            strNameTablename = chklstFields.Items(intLocal).TableName.ToString & "." & astrReservedFieldTranslated_tData(2)
            strNameFinaltable = QueryCurrent.SQL_SingleFromSource & "." & astrReservedFieldTranslated_tData(2)

            If Me.DataGridView1.Columns.Contains(strName) Then

            ElseIf Me.DataGridView1.Columns.Contains(strNameTablename) Then
                strName = strNameTablename
            ElseIf Me.DataGridView1.Columns.Contains(strNameFinaltable) Then
                strName = strNameFinaltable
            End If

            For intLocal = 0 To chklstLocation.Items.Count - 1

                If chklstLocation.GetItemChecked(intLocal) = True Then
                    ' Quotes are doubled without a prior check here; Replace returns the same text
                    ' when no quote is present.
                    strLocationValue = chklstLocation.Items(intLocal).ToString.Replace("'", "''")

                    If Len(strLocalFilter) = 0 Then
                        strLocalFilter = "[" & strName & "] = '" & strLocationValue & "'"
                    Else
                        strLocalFilter = strLocalFilter & " OR [" & strName & "] = '" & strLocationValue & "'"
                    End If
                End If
            Next

            Me.DataGridView1.SuspendLayout()


            DV = dtbResult.DefaultView
            DV.RowFilter = strLocalFilter
            OverAllRowFilters = strLocalFilter
            DataGridView1.DataSource = DV
            DataGridView1.Refresh()

            chkFilterL.Enabled = True
            chkFilterL.Checked = True
            lnFilterL.LinkVisited = True


            Me.InsertMessage("Records total: " & DV.Count & " / " & intTotalFinalRecordsReturned & " / " & MyLocalDataTable.TotalRecordsNumber, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
            Me.DataGridView1.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Sample date counterpart using reserved field 1, which compares against date literals instead
    ''' of strings.
    ''' </summary>
    Private Sub lnFilterD_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnFilterD.LinkClicked
        Dim intLocal As Integer

        Dim strName As String
        Dim strNameTablename As String
        Dim strNameFinaltable As String
        Dim strLocalFilter As String
        Dim DV As DataView

        Try
            If chklstSampleDate.Items.Count = 0 Then
                Call InsertMessage("Invalid SampleDate", True)
                Return
            End If

            strLocalFilter = ""

            Me.Cursor = Cursors.WaitCursor

            strName = astrReservedFieldTranslated_tData(1)
            strNameTablename = chklstFields.Items(intLocal).TableName.ToString & "." & astrReservedFieldTranslated_tData(1)
            strNameFinaltable = QueryCurrent.SQL_SingleFromSource & "." & astrReservedFieldTranslated_tData(1)

            If Me.DataGridView1.Columns.Contains(strName) Then

            ElseIf Me.DataGridView1.Columns.Contains(strNameTablename) Then
                strName = strNameTablename
            ElseIf Me.DataGridView1.Columns.Contains(strNameFinaltable) Then
                strName = strNameFinaltable
            End If

            For intLocal = 0 To chklstSampleDate.Items.Count - 1

                If chklstSampleDate.GetItemChecked(intLocal) = True Then

                    If Len(strLocalFilter) = 0 Then
                        ' Each item's text is wrapped in # to form a date literal for the DataView
                        ' expression, so the expression parser must be able to read it as a date.
                        ' Text that doesn't parse makes RowFilter throw, and the Catch below
                        ' handles it. No quote escaping is needed inside the # delimiters.
                        strLocalFilter = "[" & strName & "] = #" & chklstSampleDate.Items(intLocal).ToString & "#"
                    Else
                        strLocalFilter = strLocalFilter & " OR [" & strName & "] = #" & chklstSampleDate.Items(intLocal).ToString & "#"
                    End If

                End If
            Next


            Me.DataGridView1.SuspendLayout()
            DV = dtbResult.DefaultView
            DV.RowFilter = strLocalFilter
            OverAllRowFilters = strLocalFilter
            DataGridView1.DataSource = DV
            DataGridView1.Refresh()

            chkFilterD.Enabled = True
            chkFilterD.Checked = True
            lnFilterD.LinkVisited = True


            Me.InsertMessage("Records total: " & DV.Count & " / " & intTotalFinalRecordsReturned & " / " & MyLocalDataTable.TotalRecordsNumber, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
            Me.DataGridView1.ResumeLayout()
        End Try

    End Sub

#End Region

#Region "Function"

#End Region

#End Region

#Region "Tab Filter"

#Region "Event"

    ''' <summary>
    ''' The All, None and Reverse/Inverse buttons below only change check marks in their list; the
    ''' grid is not refiltered until the matching link is clicked.
    ''' </summary>
    Private Sub btnAllP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllP.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstParameter.Items.Count - 1
            chklstParameter.SetItemChecked(intLoop, True)
        Next
    End Sub

    Private Sub btnNoneP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoneP.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstParameter.Items.Count - 1
            chklstParameter.SetItemChecked(intLoop, False)
        Next

    End Sub

    ''' <summary>
    ''' Flips each item's check state separately, so checked items become unchecked and unchecked
    ''' items become checked.
    ''' </summary>
    Private Sub btnReverseP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReverseP.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstParameter.Items.Count - 1
            If chklstParameter.GetItemChecked(intLoop) = True Then
                chklstParameter.SetItemChecked(intLoop, False)
            Else
                chklstParameter.SetItemChecked(intLoop, True)
            End If
        Next

    End Sub

    Private Sub btnAllL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllL.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstLocation.Items.Count - 1
            chklstLocation.SetItemChecked(intLoop, True)
        Next
    End Sub

    Private Sub btnNoneL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoneL.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstLocation.Items.Count - 1
            chklstLocation.SetItemChecked(intLoop, False)
        Next
    End Sub

    Private Sub btnInverseL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverseL.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstLocation.Items.Count - 1
            If chklstLocation.GetItemChecked(intLoop) = True Then
                chklstLocation.SetItemChecked(intLoop, False)
            Else
                chklstLocation.SetItemChecked(intLoop, True)
            End If
        Next
    End Sub

    Private Sub btnAllD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllD.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstSampleDate.Items.Count - 1
            chklstSampleDate.SetItemChecked(intLoop, True)
        Next
    End Sub

    Private Sub btnNoneD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNoneD.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstSampleDate.Items.Count - 1
            chklstSampleDate.SetItemChecked(intLoop, False)
        Next
    End Sub

    Private Sub btnInverseD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverseD.Click
        Dim intLoop As Integer

        For intLoop = 0 To chklstSampleDate.Items.Count - 1
            If chklstSampleDate.GetItemChecked(intLoop) = True Then
                chklstSampleDate.SetItemChecked(intLoop, False)
            Else
                chklstSampleDate.SetItemChecked(intLoop, True)
            End If
        Next
    End Sub

#End Region

#End Region

#Region "Summary"

#Region "Event"


    ''' <summary>
    ''' Opens the parameter summary dialog modally. It hands the dialog the first result row's
    ''' medium and unit, plus the current query, dataset, group paths and sample date bounds.
    ''' </summary>
    Private Sub cmnuSummarize_P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSummarize_P.Click
        Dim frmSummary As frmSummaryParameter
        Dim R As DataRow

        Dim strMedium As String
        Dim strUnit As String

        Try
            Me.Cursor = Cursors.WaitCursor
            Call GetProgressBarReady(20, 1, 1)

            strMedium = ""
            strUnit = ""


            ' Medium and unit are taken from row 0 only; an empty dtbResult throws here, and the
            ' Catch shows the error without opening the dialog.
            R = dtbResult.Rows(0)
            strMedium = R(astrReservedFieldTranslated_tData(DATA_ENUM.DATA_MEDIUMNAME)).ToString
            strUnit = R(astrReservedFieldTranslated_tData(DATA_ENUM.DATA_UNIT)).ToString

            frmSummary = New frmSummaryParameter(Me)

            frmSummary.MediumName = strMedium
            frmSummary.UnitName = strUnit
            frmSummary.AllFieldsListArray = MyLocalDataTable.FieldsArrayList

            frmSummary.QueryCurrent = QueryCurrent

            frmSummary.SelectedDataset = SelectedDataset
            frmSummary.SelectedLocationGroupPathCurrent = SelectedLocationGroupPathCurrent
            frmSummary.SelectedParameterGroupPathCurrent = SelectedParameterGroupPathCurrent

            frmSummary.SelectedSampleDateStart = SelectedSampleDateStart
            frmSummary.SelectedSampleDateEnd = SelectedSampleDateEnd

            ' Passes the name of the control on this form that the summary form refers to, as
            ' plain text.
            frmSummary.ParentFormTodoControlName = "txtTodo1"
            frmSummary.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The progress bar prepared at the start is turned off whether or not the dialog
            ' opened.
            Call TurnOffProgressbar()
        End Try
    End Sub
    ''' <summary>
    ''' Sample date counterpart of the parameter summary. It also passes the actual first and last
    ''' dates found in the sample date list.
    ''' </summary>
    Private Sub cmnuSummarize_D_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSummarize_D.Click
        Dim frmSummary As frmSummarySampleDate
        Dim R As DataRow

        Dim strMedium As String
        Dim strUnit As String

        Try
            Me.Cursor = Cursors.WaitCursor
            Call GetProgressBarReady(20, 1, 1)
            strMedium = ""
            strUnit = ""


            R = dtbResult.Rows(0)
            strMedium = R(astrReservedFieldTranslated_tData(DATA_ENUM.DATA_MEDIUMNAME)).ToString
            strUnit = R(astrReservedFieldTranslated_tData(DATA_ENUM.DATA_UNIT)).ToString


            frmSummary = New frmSummarySampleDate(Me)

            frmSummary.MediumName = strMedium
            frmSummary.UnitName = strUnit
            frmSummary.AllFieldsListArray = MyLocalDataTable.FieldsArrayList

            frmSummary.QueryCurrent = QueryCurrent

            frmSummary.SelectedDataset = SelectedDataset
            frmSummary.SelectedLocationGroupPathCurrent = SelectedLocationGroupPathCurrent
            frmSummary.SelectedParameterGroupPathCurrent = SelectedParameterGroupPathCurrent

            frmSummary.SelectedSampleDateStart = SelectedSampleDateStart
            frmSummary.SelectedSampleDateEnd = SelectedSampleDateEnd

            ' The date list is refilled first so that its first and last entries can be read as
            ' the real start and end. The range therefore depends on the list's order, and an
            ' empty list throws at the index below. CDate converts each item and fails for text
            ' that is not a date.
            Call FillOutSampleDateTab()
            frmSummary.RealSampleDateStart = CDate(chklstSampleDate.Items(0))
            frmSummary.RealSampleDateEnd = CDate(chklstSampleDate.Items(chklstSampleDate.Items.Count - 1))

            frmSummary.ParentFormTodoControlName = "txtTodo1"
            frmSummary.ShowDialog()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call TurnOffProgressbar()
        End Try
    End Sub

#End Region

#Region "Function"

#End Region

#End Region

End Class
End Namespace
