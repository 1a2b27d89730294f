Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports EltaTix

''' <summary>
''' The core of the report for LOC/Layer/Limits/VVL/Other tables: the properties its caller sets,
''' the start-up, the grids of the new records and of the existing database and the overlaps
''' between the two (records whose primary key is in both).
''' </summary>
Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

#Region " Public properties "
    ''' <summary>0 LOC/Layer, 1 Limits, 2 VVL, 3 Other, -1 unknown.</summary>
    Public Property ReportTypeIndex() As Integer
        Get
            Return m_intReportTypeIndex
        End Get
        Set(ByVal Value As Integer)
            m_intReportTypeIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Backed by m_blnGoBack, which the Load handler resets to False, so a value set before the
    ''' form is shown does not survive loading.
    ''' </summary>
    Public Property CloseAndBack() As Boolean
        Get
            Return m_blnGoBack
        End Get
        Set(ByVal Value As Boolean)
            m_blnGoBack = Value
        End Set
    End Property

    ''' <summary>
    ''' When non-empty, the memo is added to the log header at load as its own line, prefixed with "
    ''' - ".
    ''' </summary>
    Public Property MemoToSave() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    ''' <summary>
    ''' Only read at load, where a non-empty path adds a "Data source" line to the log header.
    ''' </summary>
    Public Property OriginalDataSourcePath() As String
        Get
            Return m_strInputFilePath
        End Get
        Set(ByVal Value As String)
            m_strInputFilePath = Value
        End Set
    End Property

    ''' <summary>
    ''' This key drives the ORDER BY of both grid queries and the overlap match. When it is empty,
    ''' the queries are unordered and SelectOverlappedRecords only reports the missing key.
    ''' </summary>
    Public Property FieldAsPrimaryKey() As String
        Get
            Return m_strFieldAsPK
        End Get
        Set(ByVal Value As String)
            m_strFieldAsPK = Value
        End Set
    End Property

    Public Property SystemSavedFieldMatchingTemplatePath() As String
        Get
            Return m_strFieldMatchingTemplate
        End Get
        Set(ByVal Value As String)
            m_strFieldMatchingTemplate = Value
        End Set
    End Property

    Public Property UpdatedChanges() As Boolean
        Get
            Return m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUpdatedChanges = Value
        End Set
    End Property
#End Region

#Region " Form events "
    Private Sub frmReport_General_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' blnLoadFinished stays False unless every step below completes, so an early exit or a
            ' caught exception leaves it False.
            blnLoadFinished = False
            m_blnGoBack = False

            ' With no dataset given, the Access file of CurrentWorkingOnDatabasePath is used.
            If SelectedDataset Is Nothing Then SelectedDataset = m_objCurrentEpiDB
            ' A dataset that already has a connection type keeps its own source. Only type -1 is
            ' switched to type 0 and pointed at the working path.
            If SelectedDataset.ConnectionTypeIndex = -1 Then
                SelectedDataset.ConnectionTypeIndex = 0
                SelectedDataset.EpiAccessDatabase.ConnectionFilePath = CurrentWorkingOnDatabasePath
            End If

            Me.StatusBar1.Controls.Add(Me.ProgressBar1)
            Me.stpMessage.Style = StatusBarPanelStyle.Text
            Me.ProgressBar1.Visible = False

            lblDBPath.Text = CurrentWorkingOnDatabasePath
            ' The header holds the table, the path and the load time. The source and memo lines
            ' follow only when non-empty, joined with vbCrLf.
            rtfLog.Text = "Report of table [" & InputDataTableName & "] in " & CurrentWorkingOnDatabasePath & " (" & Now.ToString & ")"
            If Len(OriginalDataSourcePath) > 0 Then rtfLog.Text = rtfLog.Text & vbCrLf & " - Data source: " & OriginalDataSourcePath
            If Len(MemoToSave) > 0 Then rtfLog.Text = rtfLog.Text & vbCrLf & " - " & MemoToSave

            ' A missing key is only reported and loading carries on. The grid queries then fall
            ' back to plain unordered SELECTs.
            If Len(FieldAsPrimaryKey) = 0 Then InsertMessage("Primary Key Field is not assigned", True)

            ' If the new-records grid or the field list cannot be built, loading stops here. That
            ' skips the library window, the existing-database grid and the tab time stamps.
            If Not RefreshDataGridNewAndFieldList() Then Exit Sub
            PopulateVVLWidnow()

            ' The default database of the settings is the target to compare with.
            If Len(g_strINIOriginals(5)) > 0 AndAlso File.Exists(g_strINIOriginals(5)) Then
                ' The overlap selection runs only when the existing table loaded. A failed load
                ' skips it.
                lblDefaultDB.Text = g_strINIOriginals(5)
                If RefreshDataGridOfExistingDB() Then SelectOverlappedRecords()
            End If

            ' Both tab Tags start as the load time in text form. The cell-editing actions later
            ' overwrite tabNew's Tag with "Need Refresh".
            datTimeStampWhenDataFromDBChanged = Now
            tabNew.Tag = CStr(datTimeStampWhenDataFromDBChanged)
            tabOld.Tag = CStr(datTimeStampWhenDataFromDBChanged)
            blnLoadFinished = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Closing here leaves m_blnGoBack at the False set during load.
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' Re-runs the match on what the two grids hold now. It does not reload either table.
        SelectOverlappedRecords()
    End Sub
#End Region

#Region " Grids "
    ''' <summary>
    ''' Loads the new records (the input table of the working database) into the grid of tabNew and
    ''' reads its field list.
    ''' </summary>
    Private Function RefreshDataGridNewAndFieldList() As Boolean
        Dim strSQL As String
        Try
            ' A new connection is made on each refresh. Fill opens and closes a closed connection
            ' itself, and the Finally block closes it if it was left open.
            cnnDbNew = New OleDbConnection(SelectedDataset.ConnectionString)
            ' The sort is added only when a key is assigned. For example, key "ID" on table T
            ' gives SELECT * FROM [T] ORDER BY [ID].
            If Len(FieldAsPrimaryKey) = 0 Then
                strSQL = "SELECT * FROM [" & InputDataTableName & "]"
            Else
                strSQL = "SELECT * FROM [" & InputDataTableName & "] ORDER BY [" & FieldAsPrimaryKey & "]"
            End If
            ' As in the cell-editing actions, the statement goes through TableAndFieldNameHandler
            ' with the connection type before it becomes the select command.
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

            adpCurrentTableNew.SelectCommand = New OleDbCommand(strSQL, cnnDbNew)
            ' The command builder derives INSERT, UPDATE and DELETE commands from this SELECT for
            ' when the adapter writes changes back.
            cmdbCurrentDbNew = New OleDbCommandBuilder(adpCurrentTableNew)
            ' Clear removes the rows from the earlier fill. Without it, a repeat refresh would add
            ' the reloaded rows to the old ones.
            dstShowResultNew.Clear()
            adpCurrentTableNew.Fill(dstShowResultNew, "NewTable")

            ' Setting DataSource to Nothing first makes the grid rebind, even though the same
            ' dataset object is assigned again.
            DataGridView1.DataSource = Nothing
            DataGridView1.DataSource = dstShowResultNew
            DataGridView1.DataMember = "NewTable"

            ' The field names go into aFiledNamesListFromDB. A failure returns False, which ends
            ' the Load handler early, and the Finally block still closes the connection.
            If Not GetFieldsNameFromDatabaseAndMakeVVLArray(SelectedDataset, InputDataTableName, aFiledNamesListFromDB, False) Then Return False

            InsertMessage(" Showing new records: " & dstShowResultNew.Tables("NewTable").Rows.Count, False)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        Finally
            If cnnDbNew IsNot Nothing AndAlso cnnDbNew.State <> ConnectionState.Closed Then cnnDbNew.Close()
        End Try
    End Function

    ''' <summary>
    ''' Loads the table of the existing (target) database, lblDefaultDB, into the grid of tabOld.
    ''' </summary>
    Private Function RefreshDataGridOfExistingDB() As Boolean
        Dim strSQL As String
        Dim strTable As String
        Try
            ' Returns False without any message when no target path is shown or the file no longer
            ' exists.
            If Len(lblDefaultDB.Text) = 0 OrElse Not File.Exists(lblDefaultDB.Text) Then Return False
            ' The output table name is used first. With none set, the input table's name is read
            ' from the target database.
            strTable = OutputDataTableName
            If Len(strTable) = 0 Then strTable = InputDataTableName

            ' The target is opened through a clsConnectionOleDB built from the file path alone,
            ' whatever SelectedDataset's connection type is. This SQL also skips
            ' TableAndFieldNameHandler, and no command builder is attached.
            Dim objConnString As New clsConnectionOleDB
            objConnString.ConnectionFilePath = lblDefaultDB.Text
            cnnDbOld = New OleDbConnection(objConnString.ConnectionString)
            If Len(FieldAsPrimaryKey) = 0 Then
                strSQL = "SELECT * FROM [" & strTable & "]"
            Else
                strSQL = "SELECT * FROM [" & strTable & "] ORDER BY [" & FieldAsPrimaryKey & "]"
            End If

            adpCurrentTableOld.SelectCommand = New OleDbCommand(strSQL, cnnDbOld)
            dstShowResultOld.Clear()
            adpCurrentTableOld.Fill(dstShowResultOld, "OldTable")

            DataGridView2.DataSource = Nothing
            DataGridView2.DataSource = dstShowResultOld
            DataGridView2.DataMember = "OldTable"

            InsertMessage(" Showing existing records: " & dstShowResultOld.Tables("OldTable").Rows.Count, False)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        Finally
            If cnnDbOld IsNot Nothing AndAlso cnnDbOld.State <> ConnectionState.Closed Then cnnDbOld.Close()
        End Try
    End Function

    ''' <summary>
    ''' Selects in both grids the records whose primary key is in the new records and in the
    ''' existing database.
    ''' </summary>
    Private Sub SelectOverlappedRecords()
        Try
            If Len(FieldAsPrimaryKey) = 0 Then
                InsertMessage("Primary Key Field is not assigned", True)
                Exit Sub
            End If
            ' Both tables must have been filled at least once. Otherwise the method leaves
            ' quietly, with no selection change and no message.
            If Not dstShowResultNew.Tables.Contains("NewTable") OrElse Not dstShowResultOld.Tables.Contains("OldTable") Then Exit Sub

            ' Keys are compared as text, ignoring case, so a number 7 matches the text "7" and
            ' "ab" matches "AB". Null keys are left out.
            Dim colKeysOld As New Collections.Generic.HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            For Each objRow As DataRow In dstShowResultOld.Tables("OldTable").Rows
                If Not IsDBNull(objRow(FieldAsPrimaryKey)) Then colKeysOld.Add(objRow(FieldAsPrimaryKey).ToString)
            Next
            ' Only keys seen in the new grid go in here, so the reported count is of distinct
            ' shared keys, not rows. Two new rows with key A count once.
            Dim colKeysBoth As New Collections.Generic.HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

            DataGridView1.ClearSelection()
            ' Each cell is looked up by the key column's name, and a grid without that column
            ' throws, which the Catch below reports. The Nothing check covers rows whose cell
            ' holds no value.
            For Each objGridRow As DataGridViewRow In DataGridView1.Rows
                Dim objValue As Object = objGridRow.Cells(FieldAsPrimaryKey).Value
                If objValue IsNot Nothing AndAlso Not IsDBNull(objValue) AndAlso colKeysOld.Contains(objValue.ToString) Then
                    objGridRow.Selected = True
                    colKeysBoth.Add(objValue.ToString)
                End If
            Next
            DataGridView2.ClearSelection()
            ' The old grid is matched against the shared set, not the full old set, so only old
            ' rows whose key is also in the new grid get selected.
            For Each objGridRow As DataGridViewRow In DataGridView2.Rows
                Dim objValue As Object = objGridRow.Cells(FieldAsPrimaryKey).Value
                If objValue IsNot Nothing AndAlso Not IsDBNull(objValue) AndAlso colKeysBoth.Contains(objValue.ToString) Then objGridRow.Selected = True
            Next

            InsertMessage(" Overlapped records (by [" & FieldAsPrimaryKey & "]): " & colKeysBoth.Count, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ' ---------------------------------------------------------------
    ' Locations of the input table as a location group
    ' ---------------------------------------------------------------
    Private Function RefreshDataGridLocationGroup(ByVal strGivenSiteID As String, ByVal strGivenEast As String, _
                                                  ByVal strGivenNorth As String, ByVal strGivenCoordinatesName As String, _
                                                  ByVal strGivenDescription As String) As Boolean
        Dim adapter As New OleDbDataAdapter()
        Dim ds As New DataSet()
        Dim objConnection As New OleDbConnection(SelectedDataset.ConnectionString)
        Dim SQL As String
        Dim fSQL As String
        Dim objLocation As clsLocation
        Try
            ' Field names may not contain a closing bracket
            strGivenSiteID = Replace(strGivenSiteID, "]", "")
            strGivenEast = Replace(strGivenEast, "]", "")
            strGivenNorth = Replace(strGivenNorth, "]", "")
            strGivenCoordinatesName = Replace(strGivenCoordinatesName, "]", "")
            strGivenDescription = Replace(strGivenDescription, "]", "")

            ' The grid keeps the order name, east, north, coordinates name, description that
            ' btnSaveLocationGroup reads; a field not given is an empty column.
            SQL = "SELECT [" & strGivenSiteID & "]"
            ' Grouping by every selected field makes each distinct combination one row. For
            ' example, one site with two different east values gives two rows.
            fSQL = "GROUP BY [" & strGivenSiteID & "]"
            ' An empty field name adds a constant '' column and nothing to GROUP BY, so there are
            ' always five columns. Site S and east E with the rest empty give SELECT [S], [E], '',
            ' '', '' FROM [T] GROUP BY [S], [E] ORDER BY [S].
            For Each strField As String In New String() {strGivenEast, strGivenNorth, strGivenCoordinatesName, strGivenDescription}
                If Len(strField) > 0 Then
                    SQL &= ", [" & strField & "]"
                    fSQL &= ", [" & strField & "]"
                Else
                    SQL &= ", ''"
                End If
            Next
            ' This statement is not passed through TableAndFieldNameHandler, unlike the
            ' new-records query.
            SQL &= " FROM [" & Replace(InputDataTableName, "]", "") & "] " & fSQL & " ORDER BY [" & strGivenSiteID & "]"

            objConnection.Open()
            adapter.SelectCommand = New OleDbCommand(SQL, objConnection)
            adapter.Fill(ds, "LocationTable")

            DataGridView_Location.DataSource = Nothing
            DataGridView_Location.DataSource = ds.Tables("LocationTable").DefaultView
            DataGridView_Location.Refresh()

            ' An empty result is bound to the grid before this check returns False.
            ' aLocationGroupReadyToBeSaved then keeps its previous contents, because it is cleared
            ' only below.
            If ds.Tables("LocationTable").Rows.Count = 0 Then
                InsertMessage("No valid entries.", True)
                Return False
            End If

            aLocationGroupReadyToBeSaved.Clear()
            For Each objRow As DataRow In ds.Tables("LocationTable").Rows
                objLocation = New clsLocation
                If Not IsDBNull(objRow(0)) Then objLocation.LocationName = objRow(0).ToString
                ' East and north are read by column position and converted only when numeric. Any
                ' other value leaves the property as clsLocation sets it.
                If Not IsDBNull(objRow(1)) AndAlso IsNumeric(objRow(1)) Then objLocation.LocationEast = CDbl(objRow(1))
                If Not IsDBNull(objRow(2)) AndAlso IsNumeric(objRow(2)) Then objLocation.LocationNorth = CDbl(objRow(2))
                If Not IsDBNull(objRow(3)) Then objLocation.LocationCoordinatesName = objRow(3).ToString
                If Not IsDBNull(objRow(4)) Then objLocation.LocationDescription = objRow(4).ToString
                aLocationGroupReadyToBeSaved.Add(objLocation)
            Next

            InsertMessage(" Showing Records: " & ds.Tables("LocationTable").Rows.Count, False)
            Return True
        Catch expErr As Exception
            MessageBox.Show("Could not use as Location group: " + vbNewLine + Err.Description, _
            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The Finally block closes the connection on every path, including when Open itself
            ' failed.
            objConnection.Close()
        End Try
    End Function
#End Region

End Class
