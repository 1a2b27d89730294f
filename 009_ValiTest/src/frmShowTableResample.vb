''' <summary>
''' Shows the rows of one parameter and one location from a database table in a grid, and thins them
''' by one of four rules: keep every Nth row, keep a row only after a minimum time gap, or keep a
''' row only after a minimum absolute or relative change in value. On load the form builds a SELECT
''' from the incoming table name, field list, parameter and location. It fills a DataSet through an
''' OleDbDataAdapter that has a command builder, and binds the grid to the table's default view.
''' Resampling only marks rows as deleted in that in-memory table. Nothing reaches the database
''' until the adapter's Update runs, either from the refresh button or from the closing handler
''' after the user agrees to save. UpdatedChanges and UpdatesDescription carry the outcome back out
''' through their properties.
''' </summary>
Public Class frmShowTableResample

#Region "Property area - Incoming and Outgoing data"
    'These are "IN and OUT" properities
    Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset
    Private m_strCurrentDBPath As String
    ''' <summary>
    ''' The table that is queried, exposed as InputDataTableName. It is spliced into the FROM
    ''' clause, with brackets added only when a field list is built.
    ''' </summary>
    Private m_strResultTableName As String = ""
    ''' <summary>
    ''' Column names of that table, handed to the helper that builds the SELECT list.
    ''' </summary>
    Private m_aFiledNamesListFromDB As ArrayList
    ''' <summary>
    ''' The parameter and location values are placed right after "=" in the WHERE clause exactly as
    ''' they stand after the load step passes them to SingleQuoteHandlder; GenerateSQL adds no
    ''' quotes of its own.
    ''' </summary>
    Private m_strSelectedP As String
    Private m_strSelectedL As String


    ''' <summary>
    ''' The last query built by GenerateSQL and run by FillOutDatagrid; it is also shown in the
    ''' error message when loading fails.
    ''' </summary>
    Private m_strSQL As String
    ''' <summary>
    ''' Set by the last resample that finished, giving the counts of rows kept and removed and the
    ''' interval the user entered.
    ''' </summary>
    Private m_strDescription As String
    ''' <summary>
    ''' Set False on load. Set True after a resample or a successful save. Set False after a failed
    ''' save or a No answer at closing.
    ''' </summary>
    Private m_blnUpdatedChanges As Boolean

    Public Property SelectedDataset() As EltaTix.clsEpiphinyDataset
        Get
            SelectedDataset = Me.m_objCurrentEpiDB
        End Get
        Set(ByVal Value As EltaTix.clsEpiphinyDataset)
            Me.m_objCurrentEpiDB = Value
        End Set
    End Property

    Public Property CurrentDatabasePath() As String
        Get
            CurrentDatabasePath = Me.m_strCurrentDBPath
        End Get
        Set(ByVal Value As String)
            Me.m_strCurrentDBPath = Value
        End Set
    End Property

    Public Property InputDataTableName() As String
        Get
            InputDataTableName = Me.m_strResultTableName
        End Get
        Set(ByVal Value As String)
            Me.m_strResultTableName = Value
        End Set
    End Property

    Public Property aFiledNamesListFromDB() As ArrayList
        Get
            aFiledNamesListFromDB = Me.m_aFiledNamesListFromDB
        End Get
        Set(ByVal Value As ArrayList)
            Me.m_aFiledNamesListFromDB = Value
        End Set
    End Property

    Public Property SelectedParameter() As String
        Get
            SelectedParameter = Me.m_strSelectedP
        End Get
        Set(ByVal Value As String)
            Me.m_strSelectedP = Value
        End Set
    End Property


    Public Property SelectedLocation() As String
        Get
            SelectedLocation = Me.m_strSelectedL
        End Get
        Set(ByVal Value As String)
            Me.m_strSelectedL = Value
        End Set
    End Property

    Public Property SQL_Statement() As String
        Get
            SQL_Statement = Me.m_strSQL
        End Get
        Set(ByVal Value As String)
            Me.m_strSQL = Value
        End Set
    End Property

    Public Property UpdatesDescription() As String
        Get
            UpdatesDescription = Me.m_strDescription
        End Get
        Set(ByVal Value As String)
            Me.m_strDescription = Value
        End Set
    End Property

    Public Property UpdatedChanges() As Boolean
        Get
            UpdatedChanges = Me.m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            Me.m_blnUpdatedChanges = Value
        End Set
    End Property


#End Region

#Region " Declariing Variable "
    ''' <summary>
    ''' A new connection is created and closed inside each FillOutDatagrid call. The closing handler
    ''' closes it again, which has no effect on an already closed OleDbConnection.
    ''' </summary>
    Dim cnnDb As OleDb.OleDbConnection
    ''' <summary>
    ''' Holds the single table named CurrentTable. Every method reads rows from it, deletes rows
    ''' from it and saves it under that name.
    ''' </summary>
    Dim dstShowResult As New DataSet
    ''' <summary>
    ''' Kept between load and save so that its SelectCommand and the commands built from it are
    ''' still attached when Update writes the deletions back.
    ''' </summary>
    Dim adpCurrentTable As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' True while rows have been deleted and not yet saved. It decides whether refreshing asks to
    ''' save and is passed to FinalScanDatagrid on closing.
    ''' </summary>
    Dim blnChanged As Boolean
    ''' <summary>
    ''' Filled on load with twelve column positions. GenerateSQL passes it together with
    ''' astrReservedFieldTranslated_tData to the helper that builds the select list.
    ''' </summary>
    Dim intReservedFieldsForResampling As Integer()
    '0 - SampleTime,
    '1 - JDay,
    '2 - LocID,
    '3 - ParamID,
    '4 - OrgID,
    '5 - Value,
    '6 - DQL,
    '7 - FlagType,
    '8 - FlagNote,
    '9 - Macropurge,
    '10 - Remark1,
    '11 - Remark2,
    '12 - Remark3,
    '13 - Remark4,
    '14 - ReadTime,
    '15 - Duplicate,
    '16 - CreateDate,
    '17 - CreatedBy,
    '18 - ModDate,
    '19 - ModBy
#End Region


    ''' <summary>
    ''' The order of steps matters. The position array must exist before GenerateSQL runs, and
    ''' SQL_Statement must be built before FillOutDatagrid executes it.
    ''' </summary>
    Private Sub frmShowTableQC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' An upper bound of 11 gives twelve slots, holding positions 0 to 4 and 8 to 14.
            ReDim intReservedFieldsForResampling(11)
            intReservedFieldsForResampling(0) = 0 'SampleTime
            intReservedFieldsForResampling(1) = 1 'JDay
            intReservedFieldsForResampling(2) = 2 ' LocID
            intReservedFieldsForResampling(3) = 3 ' Param
            intReservedFieldsForResampling(4) = 4 ' OrgID
            intReservedFieldsForResampling(5) = 8 ' Value
            intReservedFieldsForResampling(6) = 9 ' DQL
            intReservedFieldsForResampling(7) = 10 'FlagType
            intReservedFieldsForResampling(8) = 11 'FlagNote
            intReservedFieldsForResampling(9) = 12 ' Macropurge
            intReservedFieldsForResampling(10) = 13 ' Remark1
            intReservedFieldsForResampling(11) = 14 'Remark2

            ' Both values go through the quote handler before GenerateSQL concatenates them into
            ' the WHERE clause.
            Call g_objDbConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, SelectedParameter)
            Call g_objDbConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, SelectedLocation)

            Call GenerateSQL()

            ' A failed fill has already shown its own error together with the SQL text, so the
            ' form just closes without showing data.
            If FillOutDatagrid() = False Then
                Me.Close()
                Exit Sub
            End If

            ' The progress bar is placed inside the status bar so that DrawItem can lay it over
            ' the second panel while that panel is owner-drawn.
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False

            ' Both flags start False, so closing without running a resample skips the save prompt.
            UpdatedChanges = False
            blnChanged = False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' FinalScanDatagrid runs first; a False result skips both the save prompt and closing the
    ''' connection. If nothing changed, the connection is closed. Yes saves through the adapter.
    ''' Cancel, or a failed save, sets e.Cancel and keeps the form open. No lets the form close with
    ''' the deletions dropped.
    ''' </summary>
    Private Sub frmShowTableQC_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            If FinalScanDatagrid(Me.DataGridView1, Me.dstShowResult.Tables("CurrentTable"), Me.blnChanged) = False Then
                Exit Sub
            End If

            If Me.blnChanged = False Then
                cnnDb.Close()
                Exit Sub
            End If

            Dim resDialogResult As DialogResult = MessageBox.Show("Do you want to save the change?" & vbCrLf & "If you make any changes to the data, please click the refresh button to refresh the user interface.", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If resDialogResult = DialogResult.Yes Then
                Try
                    Me.StatusBarPanel1.Text = "Please be patient while system is updating your data ......"
                    ' Update sends a DELETE for each row marked deleted, using the commands from
                    ' the builder made in FillOutDatagrid. The adapter opens the closed connection
                    ' itself for the call.
                    Me.adpCurrentTable.Update(Me.dstShowResult.Tables("CurrentTable"))
                    Me.UpdatedChanges = True
                Catch ex As Exception
                    MessageBox.Show(Err.Description & vbCrLf & vbCrLf & "The change you made is not saved", "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.UpdatedChanges = False
                    ' Keeping the form open also keeps the deleted rows in memory, so the user can
                    ' close again and answer differently.
                    e.Cancel = True
                    Exit Sub
                End Try
            ElseIf resDialogResult = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf resDialogResult = DialogResult.No Then
                'ignore everything ,let the system close this form
                Me.UpdatedChanges = False
            End If

            cnnDb.Close()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Creates a new connection, runs SQL_Statement and loads the result into CurrentTable,
    ''' replacing any earlier contents. It then sets the status text and the RUN button. On any
    ''' error it shows the message with the SQL and returns False; the load handler closes the form
    ''' on False.
    ''' </summary>
    Private Function FillOutDatagrid() As Boolean
        Dim cmdbld As New OleDb.OleDbCommandBuilder

        cnnDb = New OleDb.OleDbConnection(Me.SelectedDataset.ConnectionString)
        Try
            cnnDb.Open()

            Me.adpCurrentTable.SelectCommand = New System.Data.OleDb.OleDbCommand(SQL_Statement, cnnDb)

            ' The builder derives INSERT, UPDATE and DELETE commands from the SELECT so that later
            ' Update calls can write deletions back. This needs the selected columns to include a
            ' key column of the table.
            cmdbld = New OleDb.OleDbCommandBuilder(Me.adpCurrentTable)

            ' Removing both the rows and the table makes a refresh reload the data instead of
            ' merging it into the old rows.
            Me.dstShowResult.Clear()
            Me.dstShowResult.Tables.Clear()

            Me.adpCurrentTable.Fill(Me.dstShowResult, "CurrentTable")

            Dim dvwCurrentTable As DataView = Me.dstShowResult.Tables("CurrentTable").DefaultView
            ' Binding to DefaultView hides rows marked deleted from the grid, while they stay in
            ' the table for Update.
            DataGridView1.DataSource = dvwCurrentTable

            Dim intTotalCount As Integer = Me.dstShowResult.Tables("CurrentTable").Rows.Count

            StatusBarPanel1.Text = " Total Records: " & intTotalCount
            StatusBarPanel2.Style = StatusBarPanelStyle.Text

            ' The ORDER BY that GenerateSQL builds sorts by the sample date column first, then by
            ' QAFlag, then by ID.
            StatusBarPanel2.Text = " Presorted by Sampledate"

            ' With no rows there is nothing to resample, so RUN is disabled. This also overrides
            ' the RUN setting that GenerateSQL made, including in show-all-fields mode.
            If intTotalCount = 0 Then
                btnRUN.Enabled = False
            Else
                btnRUN.Enabled = True
            End If

            ' Fill has loaded every row, so the connection is closed here. Saving later relies on
            ' the adapter reopening it.
            cnnDb.Close()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description & vbCrLf & SQL_Statement, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cnnDb.Close()
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Fires only for owner-drawn panels. The resample methods switch StatusBarPanel2 to OwnerDraw
    ''' while they run, so the bar is sized over that panel only during a run.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Dim r As Rectangle
        If sbdevent.Panel Is Me.StatusBarPanel2 Then
            r = sbdevent.Bounds
            r = New Rectangle(r.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r
        End If

    End Sub

    ''' <summary>
    ''' Each checked option runs its method in the order written. Each method checks its own text
    ''' box and disables RUN after a successful run, so only one resample is possible per load or
    ''' refresh.
    ''' </summary>
    Private Sub btnRUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRUN.Click
        Try
            If optCount.Checked = True Then
                Call ResampleByCount()
            End If

            If optTime.Checked = True Then
                Call ResampleByTime()
            End If

            If optValue.Checked = True Then
                Call ResampleByValueChange()
            End If

            If optPercentage.Checked = True Then
                Call ResampleByPercentageChange()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the error icons on all four input boxes once one value has been accepted.
    ''' </summary>
    Private Sub CleanError()
        ErrorProvider1.SetError(txtCount, "")
        ErrorProvider1.SetError(txtMinutes, "")
        ErrorProvider1.SetError(txtValue1, "")
        ErrorProvider1.SetError(txtValue2, "")
    End Sub

    ''' <summary>
    ''' Keeps every intCount-th row, starting with the first, and marks the rest deleted. For
    ''' example, a count of 3 over 10 rows keeps rows 0, 3, 6 and 9 (4 kept) and deletes the other
    ''' 6.
    ''' </summary>
    Private Sub ResampleByCount()
        Dim intCount As Integer
        Dim intRow As Integer
        Dim intPositionCount As Integer
        Dim intNullCount As Integer
        Dim intTotalCount As Integer

        Try
            If Len(txtCount.Text) = 0 Then
                MessageBox.Show("Please enter a valid count number", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(txtCount, "Must be a numeric value")
                Exit Sub
            End If

            If IsNumeric(txtCount.Text) = False Then
                MessageBox.Show("Please enter a valid count number", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(txtCount, "Must be a numeric value")
                Exit Sub
            End If

            Call CleanError()

            ' Fractions are rounded by Math.Round, which rounds halves to even: 2.5 becomes 2 and
            ' 3.5 becomes 4. A count that comes out as 0 makes the Mod below raise an error, which
            ' lands in the outer Catch and shows the resample error message.
            intCount = CInt(Math.Round(CDbl(txtCount.Text)))
            intTotalCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count

            If intTotalCount = 0 Then
                Exit Sub
            End If

            intPositionCount = 0
            intNullCount = 0

            Me.StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
            Me.ProgressBar1.Visible = True
            Me.StatusBarPanel1.Text = "Status: "
            Me.StatusBar1.Refresh()
            ' Maximum is set 20% above the row count so that setting Value to intRow and adding
            ' one step stays under it. For example, 100 rows give a Maximum of 120, and the loop
            ' ends at a Value of at most 100.
            Me.ProgressBar1.Maximum = CInt(intTotalCount * 1.2)
            Me.ProgressBar1.Step = 1

            ' Rows marked deleted stay in the Rows collection until changes are accepted, so the
            ' indices keep pointing at the same rows for the whole loop.
            For intRow = 0 To intTotalCount - 1
                If intRow Mod intCount = 0 Then
                    intPositionCount = intPositionCount + 1
                Else
                    Try
                        Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Delete()
                        intNullCount = intNullCount + 1
                    Catch ex As Exception

                    Finally
                        ' Here the bar moves only on deleted rows; kept rows do not move it.
                        Me.ProgressBar1.Value = intRow
                        Me.ProgressBar1.PerformStep()
                    End Try
                End If
            Next


            Me.DataGridView1.Refresh()
            ' Jumps to 90% of Maximum plus one step before Finally hides the bar.
            Me.ProgressBar1.Value = CInt(Me.ProgressBar1.Maximum * 0.9)
            Me.ProgressBar1.PerformStep()
            Me.Cursor = Cursors.Default

            Me.UpdatesDescription = " - Totally " & intPositionCount & " records were kept and " & intNullCount & " were removed based on " & txtCount.Text & " count interval."
            Me.StatusBarPanel2.Style = StatusBarPanelStyle.Text
            Me.StatusBarPanel2.Text = Me.UpdatesDescription
            Me.StatusBar1.Refresh()

            ' Records the unsaved deletions so that refreshing offers to save and closing passes
            ' the flag to FinalScanDatagrid.
            Me.UpdatedChanges = True
            Me.blnChanged = True

            Me.btnRUN.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Could not perform resampling" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ProgressBar1.Visible = False

        End Try

    End Sub

    ''' <summary>
    ''' Walks the rows in sample-date order and keeps a row only when its time is at least
    ''' dblMinutes after the last kept time; rows closer than that are deleted. For example, with 15
    ''' minutes: 10:00 is the seed, 10:05 is deleted, 10:15 is kept because 10:00 plus 15 is not
    ''' later than 10:15, and it becomes the new reference, so 10:20 is deleted.
    ''' </summary>
    Private Sub ResampleByTime()
        Dim intRow As Integer
        Dim intPositionCount As Integer
        Dim intNullCount As Integer
        Dim intTotalCount As Integer
        Dim datSample As Date
        Dim dblMinutes As Double
        Dim datHolder As Date

        Try
            If Len(txtMinutes.Text) = 0 Then
                MessageBox.Show("Please enter a valid minute value", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(txtMinutes, "Must be a numeric value")
                Exit Sub
            End If

            If IsNumeric(txtMinutes.Text) = False Then
                MessageBox.Show("Please enter a valid minute value", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(txtMinutes, "Must be a numeric value")
                Exit Sub
            End If

            Call CleanError()

            dblMinutes = CDbl(txtMinutes.Text)
            intTotalCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count

            If intTotalCount = 0 Then
                Exit Sub
            End If

            intPositionCount = 0
            intNullCount = 0

            Me.StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
            Me.ProgressBar1.Visible = True
            Me.StatusBarPanel1.Text = "Status: "
            Me.StatusBar1.Refresh()
            Me.ProgressBar1.Maximum = CInt(intTotalCount * 1.2)
            Me.ProgressBar1.Step = 1

            For intRow = 0 To intTotalCount - 1
                ' Any error on a single row, such as a value that CDate cannot convert, is
                ' swallowed, and that row is left as it is and not counted.
                Try

                    ' Rows with a null or empty sample date are skipped; Exit Try leaves them
                    ' untouched and uncounted.
                    If Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate)) Is System.DBNull.Value Then Exit Try
                    If Len(Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate))) = 0 Then Exit Try

                    datSample = CDate(Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate)))

                    ' Row 0 only seeds datHolder and is not added to the kept count. If row 0 was
                    ' skipped, datHolder keeps its default Date value, so the next dated row is
                    ' kept and becomes the reference.
                    If intRow > 0 Then
                        ' IsDate on a Date variable is always true, so this test never skips a
                        ' row.
                        If IsDate(datHolder) Then
                            If datHolder.AddMinutes(dblMinutes) > datSample Then
                                Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Delete()
                                intNullCount = intNullCount + 1
                            Else
                                intPositionCount = intPositionCount + 1
                                datHolder = datSample
                            End If
                        End If
                    Else
                        datHolder = datSample
                    End If

                Catch ex As Exception

                End Try
                ' Unlike the count rule, the bar moves on every row, whether it is kept, deleted
                ' or skipped.
                Me.ProgressBar1.Value = intRow
                Me.ProgressBar1.PerformStep()
            Next


            Me.DataGridView1.Refresh()
            Me.ProgressBar1.Value = CInt(Me.ProgressBar1.Maximum * 0.9)
            Me.ProgressBar1.PerformStep()
            Me.Cursor = Cursors.Default

            Me.UpdatesDescription = " - Totally " & intPositionCount & " records were kept and " & intNullCount & " were removed based on " & txtMinutes.Text & " minutes interval."
            Me.StatusBarPanel2.Style = StatusBarPanelStyle.Text
            Me.StatusBarPanel2.Text = Me.UpdatesDescription
            Me.StatusBar1.Refresh()

            Me.UpdatedChanges = True
            Me.blnChanged = True

            Me.btnRUN.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Could not perform resampling" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ProgressBar1.Visible = False

        End Try

    End Sub

    ''' <summary>
    ''' Keeps a row only when its numeric result differs from the last kept value by at least
    ''' dblSpec. For example, with 0.5: 10 is the seed, 10.3 is deleted (a change of 0.3), 10.6 is
    ''' kept (a change of 0.6) and becomes the reference, and 10.9 is deleted.
    ''' </summary>
    Private Sub ResampleByValueChange()
        Dim intRow As Integer
        Dim intPositionCount As Integer
        Dim intNullCount As Integer
        Dim intTotalCount As Integer
        Dim dblValue As Double
        Dim dblValueHolder As Double
        Dim dblSpec As Double

        Try
            If Len(txtValue1.Text) = 0 Then
                MessageBox.Show("Please enter a valid value", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(txtValue1, "Must be a numeric value")
                Exit Sub
            End If

            If IsNumeric(txtValue1.Text) = False Then
                MessageBox.Show("Please enter a valid value", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(txtValue1, "Must be a numeric value")
                Exit Sub
            End If

            Call CleanError()

            dblSpec = CDbl(txtValue1.Text)

            intTotalCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count

            If intTotalCount = 0 Then
                Exit Sub
            End If

            intPositionCount = 0
            intNullCount = 0

            Me.StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
            Me.ProgressBar1.Visible = True
            Me.StatusBarPanel1.Text = "Status: "
            Me.StatusBar1.Refresh()
            Me.ProgressBar1.Maximum = CInt(intTotalCount * 1.2)
            Me.ProgressBar1.Step = 1

            For intRow = 0 To intTotalCount - 1
                Try

                    ' Null, empty and non-numeric results are skipped, and such rows are neither
                    ' deleted nor counted.
                    If Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) Is System.DBNull.Value Then Exit Try
                    If Len(Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult))) = 0 Then Exit Try
                    If Not (IsNumeric(Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)))) Then Exit Try

                    dblValue = CDbl(Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)))

                    ' Row 0 seeds the reference without being counted. If row 0 was skipped, the
                    ' reference stays at 0. IsNumeric on a Double is always true, so the inner
                    ' test never skips a row.
                    If intRow > 0 Then
                        If IsNumeric(dblValueHolder) Then
                            If System.Math.Abs(dblValue - dblValueHolder) < dblSpec Then
                                Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Delete()
                                intNullCount = intNullCount + 1
                            Else
                                intPositionCount = intPositionCount + 1
                                dblValueHolder = dblValue
                            End If
                        End If
                    Else
                        dblValueHolder = dblValue
                    End If

                Catch ex As Exception

                End Try
                Me.ProgressBar1.Value = intRow
                Me.ProgressBar1.PerformStep()
            Next


            Me.DataGridView1.Refresh()
            Me.ProgressBar1.Value = CInt(Me.ProgressBar1.Maximum * 0.9)
            Me.ProgressBar1.PerformStep()
            Me.Cursor = Cursors.Default

            Me.UpdatesDescription = " - Totally " & intPositionCount & " records were kept and " & intNullCount & " were removed based on " & txtValue1.Text & " value changing interval."
            Me.StatusBarPanel2.Style = StatusBarPanelStyle.Text
            Me.StatusBarPanel2.Text = Me.UpdatesDescription
            Me.StatusBar1.Refresh()

            Me.UpdatedChanges = True
            Me.blnChanged = True

            Me.btnRUN.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Could not perform resampling" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ProgressBar1.Visible = False

        End Try

    End Sub

    ''' <summary>
    ''' Follows the same walk as the value rule, but measures the change relative to the last kept
    ''' value. A row is deleted when the absolute change divided by the absolute reference is below
    ''' the fraction.
    ''' </summary>
    Private Sub ResampleByPercentageChange()
        Dim intRow As Integer
        Dim intPositionCount As Integer
        Dim intNullCount As Integer
        Dim intTotalCount As Integer
        Dim dblValue As Double
        Dim dblValueHolder As Double
        Dim dblSpec As Double

        Try
            If Len(txtValue2.Text) = 0 Then
                MessageBox.Show("Please enter a valid value", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(txtValue2, "Must be a numeric value")
                Exit Sub
            End If

            If IsNumeric(txtValue2.Text) = False Then
                MessageBox.Show("Please enter a valid value", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(txtValue2, "Must be a numeric value")
                Exit Sub
            End If

            Call CleanError()

            dblSpec = CDbl(txtValue2.Text)
            ' Inputs of 1 or more are read as percents and divided by 100, while smaller inputs
            ' are used as fractions. So 5 becomes 0.05, 0.05 stays 0.05, and 1 becomes 0.01.
            If dblSpec >= 1 Then
                dblSpec = dblSpec / 100
            End If

            intTotalCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count

            If intTotalCount = 0 Then
                Exit Sub
            End If

            intPositionCount = 0
            intNullCount = 0

            Me.StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
            Me.ProgressBar1.Visible = True
            Me.StatusBarPanel1.Text = "Status: "
            Me.StatusBar1.Refresh()
            Me.ProgressBar1.Maximum = CInt(intTotalCount * 1.2)
            Me.ProgressBar1.Step = 1

            For intRow = 0 To intTotalCount - 1
                Try

                    If Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) Is System.DBNull.Value Then Exit Try
                    If Len(Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult))) = 0 Then Exit Try
                    If Not (IsNumeric(Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)))) Then Exit Try

                    dblValue = CDbl(Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)))

                    If intRow > 0 Then
                        If IsNumeric(dblValueHolder) Then
                            ' Example with 5%: for a reference of 10, a value of 10.4 gives 0.04
                            ' and is deleted, and 10.6 gives 0.06 and is kept. A reference of 0
                            ' divides a Double by zero without raising: a nonzero change gives
                            ' infinity and no change gives NaN, and both fail the test, so the row
                            ' is kept.
                            If System.Math.Abs(dblValue - dblValueHolder) / System.Math.Abs(dblValueHolder) < dblSpec Then
                                Me.dstShowResult.Tables("CurrentTable").Rows(intRow).Delete()
                                intNullCount = intNullCount + 1
                            Else
                                intPositionCount = intPositionCount + 1
                                dblValueHolder = dblValue
                            End If
                        End If
                    Else
                        dblValueHolder = dblValue
                    End If

                Catch ex As Exception

                End Try
                Me.ProgressBar1.Value = intRow
                Me.ProgressBar1.PerformStep()
            Next


            Me.DataGridView1.Refresh()
            Me.ProgressBar1.Value = CInt(Me.ProgressBar1.Maximum * 0.9)
            Me.ProgressBar1.PerformStep()
            Me.Cursor = Cursors.Default

            Me.UpdatesDescription = " - Totally " & intPositionCount & " records were kept and " & intNullCount & " were removed based on " & txtValue2.Text & " percentage value changing interval."
            Me.StatusBarPanel2.Style = StatusBarPanelStyle.Text
            Me.StatusBarPanel2.Text = Me.UpdatesDescription
            Me.StatusBar1.Refresh()

            Me.UpdatedChanges = True
            Me.blnChanged = True

            Me.btnRUN.Enabled = False

        Catch ex As Exception
            MessageBox.Show("Could not perform resampling" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ProgressBar1.Visible = False

        End Try

    End Sub
    ''' <summary>
    ''' Offers to save pending deletions, then rebuilds the SQL and reloads the table, which drops
    ''' any deletions that were not saved. blnChanged is cleared only after a successful save.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            If Me.blnChanged = True Then
                Dim resDialogResult As DialogResult = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If resDialogResult = DialogResult.Yes Then
                    Try
                        Me.StatusBarPanel1.Text = "Please be patient while system is updating your data ......"
                        Me.adpCurrentTable.Update(Me.dstShowResult.Tables("CurrentTable"))
                        Me.UpdatedChanges = True
                        Me.blnChanged = False
                    Catch ex As Exception
                        MessageBox.Show(Err.Description & vbCrLf & vbCrLf & "The change you made is not saved", "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try

                End If

            End If

            ' The grid is unbound before the reload so that it is not showing the table while
            ' FillOutDatagrid clears it.
            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()
            DataGridView1.Update()
            ' GenerateSQL runs again so that a change to the show-all-fields box takes effect in
            ' the new query.
            Me.GenerateSQL()
            Me.FillOutDatagrid()
            DataGridView1.Refresh()

            If Me.dstShowResult.Tables("CurrentTable").Rows.Count = 0 Then
                btnRUN.Enabled = False
            Else
                btnRUN.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a SELECT filtered by parameter and location and ordered by sample date, QAFlag and
    ''' ID, then stores it in SQL_Statement. Show-all-fields mode selects every column and disables
    ''' RUN. Otherwise the helper builds the reserved column list, QAFlag is appended, and RUN is
    ''' enabled.
    ''' </summary>
    Private Sub GenerateSQL()

        Dim strSQL As String
        Dim strSelectPart As String
        Dim strOrderPart As String
        Dim strWherePart As String

        Try
            strOrderPart = ""
            strSQL = ""
            strSelectPart = ""
            strWherePart = ""

            If chkShowAllFields.Checked Then
                strSQL = "SELECT * FROM " & Me.InputDataTableName
                Me.btnRUN.Enabled = False
            Else
                strSQL = "SELECT "
                ' If the helper returns False, the method exits and SQL_Statement keeps its
                ' previous value.
                If Not (FindGivenTextInArrayAndMakeupSelectPhaseAsWhole(Me.InputDataTableName, astrReservedFieldTranslated_tData, intReservedFieldsForResampling, Me.aFiledNamesListFromDB, strSelectPart)) Then
                    Exit Sub
                End If

                strSQL = strSQL & strSelectPart & ", [QAFlag] FROM [" & Me.InputDataTableName & "]"
                Me.btnRUN.Enabled = True
            End If


            Me.StatusBarPanel2.Style = StatusBarPanelStyle.Text


            strWherePart = " WHERE [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter) & "] = " & Me.SelectedParameter & " AND [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Location) & "] = " & Me.SelectedLocation
            ' Each resample rule compares a row with the last kept one, so the rules depend on
            ' this order, with sample date first.
            strOrderPart = " ORDER BY [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate) & "], [QAFlag], [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & "]"

            strSQL = strSQL & strWherePart & strOrderPart
            Me.SQL_Statement = strSQL
            ' The finished SQL is shown in the second status panel until FillOutDatagrid replaces
            ' the text.
            Me.StatusBarPanel2.Text = strSQL

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Typing in a box selects its option and empties the other three, so RUN acts on the value the
    ''' user typed last. Clearing a box that is already empty raises no TextChanged, and a cleared
    ''' box whose option is still checked does nothing in its own handler.
    ''' </summary>
    Private Sub txtCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCount.TextChanged
        If optCount.Checked = False Then
            txtMinutes.Text = ""
            txtValue1.Text = ""
            txtValue2.Text = ""
            optCount.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the minutes box and the time option.
    ''' </summary>
    Private Sub txtMinutes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinutes.TextChanged
        If optTime.Checked = False Then
            txtCount.Text = ""
            txtValue1.Text = ""
            txtValue2.Text = ""
            optTime.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the absolute-change box and the value option.
    ''' </summary>
    Private Sub txtValue1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue1.TextChanged
        If optValue.Checked = False Then
            txtCount.Text = ""
            txtMinutes.Text = ""
            txtValue2.Text = ""
            optValue.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for the percentage box and the percentage option.
    ''' </summary>
    Private Sub txtValue2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue2.TextChanged
        If optPercentage.Checked = False Then
            txtCount.Text = ""
            txtMinutes.Text = ""
            txtValue1.Text = ""
            optPercentage.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Matches GenerateSQL by keeping RUN off while all fields are shown. The query itself changes
    ''' only on the next refresh.
    ''' </summary>
    Private Sub chkShowAllFields_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAllFields.CheckedChanged
        If chkShowAllFields.Checked = True Then
            btnRUN.Enabled = False
        Else
            btnRUN.Enabled = True
        End If
    End Sub
End Class
