' Loads the tData rows for one parameter and sample location into a grid and thins them by one of
' four rules: keep every Nth row, keep rows at least a set number of minutes apart, or keep rows
' whose NumericResult moved by a minimum absolute or relative amount from the last kept row. On
' load and on Refresh, GenerateSQL rebuilds SQL_Statement and FillOutDatagrid runs it into the
' "CurrentTable" table of dstShowResult, which the grid and every resample method share. A
' resample pass only marks rows deleted in that table, and nothing reaches the database until
' adpCurrentTable.Update runs after the user agrees to save on Refresh or on closing. The caller
' sets CurrentDatabasePath, SelectedParameter and SelectedLocation before the form loads and can
' read UpdatedChanges and UpdatesDescription afterwards.
Option Compare Text

Imports System.Data.OleDb

Public Class frmShowTableResample

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private m_strSQL, m_strCurrentDBPath, m_strDescription As String
    ''' <summary>
    ''' Backs UpdatedChanges: set True by a resample pass or a successful save, and False when the
    ''' user declines to save or the save fails.
    ''' </summary>
    Private m_blnUpdatedChanges As Boolean
    Private m_strSelectedP, m_strSelectedL As String
    Private cnnDb As OleDbConnection

    ''' <summary>
    ''' Holds the single "CurrentTable" table that the grid shows through its default view and that
    ''' the resample methods mark rows deleted in.
    ''' </summary>
    Private dstShowResult As New DataSet
    ''' <summary>
    ''' Keeps the select command with its two positional parameters; the OleDbCommandBuilder
    ''' attached in FillOutDatagrid derives the commands Update uses from it.
    ''' </summary>
    Private adpCurrentTable As New OleDbDataAdapter
    ''' <summary>
    ''' True after a resample pass until the Refresh prompt clears it; closing offers to save only
    ''' while it is True.
    ''' </summary>
    Private blnChanged As Boolean
    Private blnShowAll As Boolean
    Private strErrorLevel As String

    ''' <summary>
    ''' Overwritten by GenerateSQL on load and on every Refresh, so the statement FillOutDatagrid
    ''' runs is always the one built there.
    ''' </summary>
    Public Property SQL_Statement() As String
        Get
            SQL_Statement = m_strSQL
        End Get
        Set(ByVal Value As String)
            m_strSQL = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because FillOutDatagrid builds the connection string from
    ''' it.
    ''' </summary>
    Public Property CurrentDatabasePath() As String
        Get
            CurrentDatabasePath = m_strCurrentDBPath
        End Get
        Set(ByVal Value As String)
            m_strCurrentDBPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Summary sentence of the last resample pass, also shown in StatusBarPanel2.
    ''' </summary>
    Public Property UpdatesDescription() As String
        Get
            UpdatesDescription = m_strDescription
        End Get
        Set(ByVal Value As String)
            m_strDescription = Value
        End Set
    End Property

    Public Property UpdatedChanges() As Boolean
        Get
            UpdatedChanges = m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUpdatedChanges = Value
        End Set
    End Property

    ''' <summary>
    ''' Bound to the first ? placeholder of the WHERE clause; Nothing is sent as an empty string.
    ''' </summary>
    Public Property SelectedParameter() As String
        Get
            SelectedParameter = m_strSelectedP
        End Get
        Set(ByVal Value As String)
            m_strSelectedP = Value
        End Set
    End Property

    ''' <summary>
    ''' Bound to the second ? placeholder of the WHERE clause; Nothing is sent as an empty string.
    ''' </summary>
    Public Property SelectedLocation() As String
        Get
            SelectedLocation = m_strSelectedL
        End Get
        Set(ByVal Value As String)
            m_strSelectedL = Value
        End Set
    End Property

    Private Sub frmShowTableQC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GenerateSQL must run first, because FillOutDatagrid executes whatever SQL_Statement
        ' holds.
        GenerateSQL()

        FillOutDatagrid()

        ' Makes the progress bar a child of the status bar, so the panel bounds assigned in
        ' StatusBar1_DrawItem place it over StatusBarPanel2.
        StatusBar1.Controls.Add(ProgressBar1)
        ProgressBar1.Visible = False

        ' Flags are reset after the fill, so a freshly loaded table never counts as changed.
        UpdatedChanges = False
        blnChanged = False
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The outer empty Catch lets the form close even if closing the connection throws. A failed
    ''' save keeps the form open.
    ''' </summary>
    Private Sub frmShowTableQC_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' A False result ends the handler without setting e.Cancel, so the form closes with no
            ' save prompt.
            If FinalScanDatagrid(DataGridView1, dstShowResult.Tables("CurrentTable"), blnChanged) = False Then Exit Sub
            If blnChanged = False Then
                cnnDb.Close()
                Exit Sub
            End If

            ' Yes saves, No lets the form close and the marked deletions are dropped with the
            ' dataset, Cancel keeps the form open.
            Dim ret1 As DialogResult = MessageBox.Show("Do you want to save the change?" & vbCrLf & _
               "If you make any changes to the data, please click the refresh button to refresh the user interface.", "Sensor Data Fast Lane", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If ret1 = DialogResult.Yes Then
                Try
                    StatusBarPanel1.Text = "Please be patient while system is updating your data ......"
                    ' Sends the rows marked deleted to the database through the commands the
                    ' OleDbCommandBuilder generated; the adapter opens the closed connection for
                    ' the call.
                    adpCurrentTable.Update(dstShowResult.Tables("CurrentTable"))
                    UpdatedChanges = True
                Catch ex As Exception
                    MessageBox.Show(Err.Description & vbCrLf & vbCrLf & "The change you made is not saved", _
                                    "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    UpdatedChanges = False
                    ' Keeps the form open after a failed save so the user can try again or choose
                    ' No.
                    e.Cancel = True
                    Exit Sub
                End Try

            ElseIf ret1 = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub

            ElseIf ret1 = DialogResult.No Then
                UpdatedChanges = False
            End If

            cnnDb.Close()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Opens a connection for CurrentDatabasePath, fills "CurrentTable" from SQL_Statement, binds
    ''' the grid to the table's default view, shows the row count and enables Run only when rows
    ''' came back. On any failure the error and the SQL text are shown, and the table may then be
    ''' missing, which btnRefresh_Click checks for.
    ''' </summary>
    Private Sub FillOutDatagrid()
        Dim objCmmd As New OleDb.OleDbCommandBuilder
        Dim ConnStr As String

        ' The global connection-string object turns the database path into the OleDb connection
        ' string.
        g_objDbConnString.ConnectionFilePath = CurrentDatabasePath
        ConnStr = g_objDbConnString.ConnectionString

        cnnDb = New OleDbConnection(ConnStr)

        Try
            cnnDb.Open()
            adpCurrentTable.SelectCommand = New OleDbCommand(SQL_Statement, cnnDb)
            ' OleDb binds ? placeholders by position, not by name, so these two must stay in the
            ' same order as the WHERE clause built in GenerateSQL.
            adpCurrentTable.SelectCommand.Parameters.AddWithValue("@Parameter", If(SelectedParameter, ""))
            adpCurrentTable.SelectCommand.Parameters.AddWithValue("@SampleLocation", If(SelectedLocation, ""))
            ' Registering the builder with the adapter is what gives adpCurrentTable the delete
            ' and update commands used later by Update.
            objCmmd = New OleDbCommandBuilder(adpCurrentTable)
            ' Clearing the rows and the table collection makes Fill build the table anew, so a
            ' Refresh after toggling chkShowAllFields gets the new column set rather than the old
            ' one.
            dstShowResult.Clear()
            dstShowResult.Tables.Clear()
            adpCurrentTable.Fill(dstShowResult, "CurrentTable")

            Dim dvTableData As DataView = dstShowResult.Tables("CurrentTable").DefaultView
            DataGridView1.DataSource = dvTableData

            Dim intTotalRecCount As Integer = dstShowResult.Tables("CurrentTable").Rows.Count
            StatusBarPanel1.Text = " Total Records: " & intTotalRecCount

            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ' Rows arrive ordered by SampleDate then ID, the order every resample rule walks them
            ' in.
            StatusBarPanel2.Text = " Presorted by Sampledate"
            ' With no rows there is nothing to resample, so Run stays disabled.
            If intTotalRecCount = 0 Then
                btnRUN.Enabled = False
            Else
                btnRUN.Enabled = True
            End If
            ' The connection stays closed between calls; Fill and Update open it themselves when
            ' needed.
            cnnDb.Close()

        Catch ex As Exception
            MessageBox.Show(Err.Description & vbCrLf & SQL_Statement, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cnnDb.Close()
        End Try

    End Sub

    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, _
        ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) _
        Handles StatusBar1.DrawItem


        ' StatusBarPanel2 is owner-drawn only while a resample pass runs; each redraw moves the
        ' progress bar onto that panel's rectangle.
        If sbdevent.Panel Is StatusBarPanel2 Then
            Dim r As Rectangle = New Rectangle(sbdevent.Bounds.X, _
                                                sbdevent.Bounds.Y, _
                                                sbdevent.Bounds.Width, _
                                                sbdevent.Bounds.Height)

            ProgressBar1.Bounds = r

        End If

    End Sub

    ''' <summary>
    ''' Runs the resample method of each checked option in the order count, time, value, percentage;
    ''' the TextChanged handlers keep the matching option checked for the box last typed in. Each
    ''' method reports its own errors, so the outer Catch is left empty.
    ''' </summary>
    Private Sub btnRUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRUN.Click
        Try

            If optCount.Checked = True Then
                ResampleByCount()
            End If
            If optTime.Checked = True Then
                ResampleByTime()
            End If
            If optValue.Checked = True Then
                ResampleByValueChange()
            End If
            If optPercentage.Checked = True Then
                ResampleByPercentageChange()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removes the error icons from all four input boxes once the current entry has passed
    ''' validation.
    ''' </summary>
    Private Sub CleanError()
        ErrorProvider1.SetError(txtCount, "")
        ErrorProvider1.SetError(txtMinutes, "")
        ErrorProvider1.SetError(txtValue1, "")
        ErrorProvider1.SetError(txtValue2, "")
    End Sub

    ''' <summary>
    ''' Keeps the rows whose index is a multiple of the entered count and marks every other row
    ''' deleted. With 10 rows and a count of 3, indices 0, 3, 6 and 9 are kept and 6 rows are
    ''' removed.
    ''' </summary>
    Private Sub ResampleByCount()
        Try
            Dim intCount As Integer
            Dim i As Integer
            Dim intCountPass As Integer
            Dim intCountFail As Integer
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
                CleanError()
                ' Math.Round rounds halves to even, so 2.5 becomes a count of 2. A count of 0
                ' makes the first Mod throw, which the outer Catch reports before any row is
                ' deleted; a negative count keeps the same rows as its absolute value.
                intCount = Math.Round(CDbl(txtCount.Text))

                intTotalCount = dstShowResult.Tables("CurrentTable").Rows.Count
                If intTotalCount = 0 Then Exit Sub

                intCountFail = 0
                intCountPass = 0
                StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
                ProgressBar1.Visible = True

                StatusBarPanel1.Text = "Status: "
                StatusBar1.Refresh()

                ' The maximum leaves 20% headroom: the loop drives the value to at most the row
                ' count, and the end of the pass sets it to 90% of the maximum. For 50 rows the
                ' maximum is 60, the loop reaches at most 50, and the bar finishes at 55.
                ProgressBar1.Maximum = Math.Round((intTotalCount * 1.2))
                ProgressBar1.Step = 1

                ' Delete only marks a row loaded by Fill as deleted and leaves it in Rows, so
                ' Rows.Count and the index i stay stable throughout the loop.
                For i = 0 To intTotalCount - 1
                    If i Mod intCount = 0 Then
                        intCountPass = intCountPass + 1
                    Else
                        Try
                            dstShowResult.Tables("CurrentTable").Rows(i).Delete()
                            intCountFail = intCountFail + 1
                            Continue For
                        Catch ex As Exception
                            Continue For
                        Finally
                            ' Only deleted rows advance the bar in this method, because kept rows
                            ' never enter this Try.
                            ProgressBar1.Value = i
                            ProgressBar1.PerformStep()
                        End Try

                    End If
                Next i
                DataGridView1.Refresh()

                ProgressBar1.Value = Math.Round(ProgressBar1.Maximum * 0.9)
                ProgressBar1.PerformStep()

                Cursor = Cursors.Default

                UpdatesDescription = " - Totally " & intCountPass & " records were kept and " & intCountFail & " were removed based on " & txtCount.Text & " count interval."

                StatusBarPanel2.Style = StatusBarPanelStyle.Text
                StatusBarPanel2.Text = UpdatesDescription
                StatusBar1.Refresh()

                ' Run is disabled so a second pass cannot run on an already thinned table; a
                ' Refresh reloads the data and enables it again.
                UpdatedChanges = True
                blnChanged = True
                btnRUN.Enabled = False

            Catch ex As Exception
                MessageBox.Show("Could not perform resampling" & vbCrLf & Err.Description, _
                                "System Error: " & Err.Number, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End Try

        Finally
            ProgressBar1.Visible = False
        End Try


    End Sub

    ''' <summary>
    ''' Keeps a row only when its SampleDate is at least the entered number of minutes after the
    ''' last kept row, and marks closer rows deleted. With 15 minutes and times 10:00, 10:05, 10:16,
    ''' 10:20 and 10:31, the rows at 10:05 and 10:20 are deleted; 10:31 is kept because 10:16 plus
    ''' 15 minutes is not later than it.
    ''' </summary>
    Private Sub ResampleByTime()
        Try
            Dim dtePrevDate, dteThisDate As Date
            Dim intMinutes As Double
            Dim i As Integer
            Dim intCountPass As Integer
            Dim intCountFail As Integer
            Dim intTotalCount As Integer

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
                CleanError()

                ' Implicit conversion of the text to Double; the value may be fractional or
                ' negative, and AddMinutes accepts both.
                intMinutes = txtMinutes.Text

                intTotalCount = dstShowResult.Tables("CurrentTable").Rows.Count
                If intTotalCount = 0 Then Exit Sub

                intCountPass = 0
                intCountFail = 0
                StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
                ProgressBar1.Visible = True

                StatusBarPanel1.Text = "Status: "
                StatusBar1.Refresh()

                ProgressBar1.Maximum = Math.Round((intTotalCount * 1.2))
                ProgressBar1.Step = 1

                For i = 0 To intTotalCount - 1
                    Try

                        ' Rows with a null or empty date are skipped, left in place and counted
                        ' neither way.
                        If dstShowResult.Tables("CurrentTable").Rows(i).Item("SampleDate") Is System.DBNull.Value Then Continue For

                        If Len(dstShowResult.Tables("CurrentTable").Rows(i).Item("SampleDate")) = 0 Then Continue For
                        ' SampleDate arrives as text produced by Format in GenerateSQL, so this
                        ' converts it back with the current culture's date rules; a row whose text
                        ' does not convert throws and is skipped by the empty Catch.
                        dteThisDate = dstShowResult.Tables("CurrentTable").Rows(i).Item("SampleDate")

                        ' The row at index 0 becomes the reference without being counted as kept.
                        ' If it has no date, dtePrevDate keeps the default Date value, so the
                        ' first dated row is compared with that earliest date and kept.
                        If i > 0 Then
                            If IsDate(dtePrevDate) Then
                                ' A row exactly the interval away from the reference is kept; only
                                ' strictly closer rows are deleted.
                                If dtePrevDate.AddMinutes(intMinutes) > dteThisDate Then
                                    dstShowResult.Tables("CurrentTable").Rows(i).Delete()

                                    intCountFail = intCountFail + 1
                                Else
                                    intCountPass = intCountPass + 1
                                    ' The reference moves only to kept rows, so gaps are measured
                                    ' from the last kept sample, not from the row just before.
                                    dtePrevDate = dteThisDate
                                End If
                            End If
                        Else
                            dtePrevDate = dteThisDate
                        End If
                    Catch ex As Exception
                    Finally
                        ProgressBar1.Value = i
                        ProgressBar1.PerformStep()
                    End Try

                Next i
                DataGridView1.Refresh()

                ProgressBar1.Value = Math.Round(ProgressBar1.Maximum * 0.9)
                ProgressBar1.PerformStep()

                Cursor = Cursors.Default

                UpdatesDescription = " - Totally " & intCountPass & " records were kept and " & intCountFail & " were removed based on " & txtMinutes.Text & " minutes interval."

                StatusBarPanel2.Style = StatusBarPanelStyle.Text
                StatusBarPanel2.Text = UpdatesDescription
                StatusBar1.Refresh()

                UpdatedChanges = True
                blnChanged = True
                btnRUN.Enabled = False

            Catch ex As Exception
                MessageBox.Show("Could not perform resampling" & vbCrLf & Err.Description, _
                                "System Error: " & Err.Number, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End Try

        Finally
            ProgressBar1.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Keeps a row only when its NumericResult differs from the last kept value by at least the
    ''' threshold. With a threshold of 0.5 and values 1.0, 1.2, 1.6, 1.4 and 2.1, the rows holding
    ''' 1.2 and 1.4 are deleted, and 2.1 is kept because its difference of exactly 0.5 is not below
    ''' the threshold.
    ''' </summary>
    Private Sub ResampleByValueChange()
        Try
            Dim dtePrevValue, dteThisValue As Double
            Dim dblThreshold As Double
            Dim i As Integer
            Dim intCountPass As Integer
            Dim intCountFail As Integer
            Dim intTotalCount As Integer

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
                CleanError()

                dblThreshold = txtValue1.Text

                intTotalCount = dstShowResult.Tables("CurrentTable").Rows.Count
                If intTotalCount = 0 Then Exit Sub

                intCountPass = 0
                intCountFail = 0
                StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
                ProgressBar1.Visible = True

                StatusBarPanel1.Text = "Status: "
                StatusBar1.Refresh()

                ProgressBar1.Maximum = Math.Round((intTotalCount * 1.2))
                ProgressBar1.Step = 1

                For i = 0 To intTotalCount - 1
                    Try

                        ' Null, empty and non-numeric results are skipped and left in place, so
                        ' they survive the pass uncounted.
                        If dstShowResult.Tables("CurrentTable").Rows(i).Item("NumericResult") Is System.DBNull.Value Then Continue For

                        If Len(dstShowResult.Tables("CurrentTable").Rows(i).Item("NumericResult")) = 0 Then Continue For
                        If Not IsNumeric(dstShowResult.Tables("CurrentTable").Rows(i).Item("NumericResult")) Then Continue For

                        dteThisValue = dstShowResult.Tables("CurrentTable").Rows(i).Item("NumericResult")

                        ' Row 0 only sets the reference. If it was skipped, dtePrevValue is still
                        ' 0, so the first usable value is compared with 0.
                        If i > 0 Then
                            If IsNumeric(dtePrevValue) Then
                                If Math.Abs(dteThisValue - dtePrevValue) < dblThreshold Then
                                    dstShowResult.Tables("CurrentTable").Rows(i).Delete()

                                    intCountFail = intCountFail + 1
                                Else
                                    intCountPass = intCountPass + 1
                                    dtePrevValue = dteThisValue
                                End If
                            End If
                        Else
                            dtePrevValue = dteThisValue
                        End If
                    Catch ex As Exception
                    Finally
                        ProgressBar1.Value = i
                        ProgressBar1.PerformStep()
                    End Try

                Next i
                DataGridView1.Refresh()

                ProgressBar1.Value = Math.Round(ProgressBar1.Maximum * 0.9)
                ProgressBar1.PerformStep()

                Cursor = Cursors.Default

                UpdatesDescription = " - Totally " & intCountPass & " records were kept and " & intCountFail & " were removed based on " & txtValue1.Text & " value changing interval."

                StatusBarPanel2.Style = StatusBarPanelStyle.Text
                StatusBarPanel2.Text = UpdatesDescription
                StatusBar1.Refresh()

                UpdatedChanges = True
                blnChanged = True
                btnRUN.Enabled = False

            Catch ex As Exception
                MessageBox.Show("Could not perform resampling" & vbCrLf & Err.Description, _
                                "System Error: " & Err.Number, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End Try

        Finally
            ProgressBar1.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Keeps a row only when its NumericResult changed relative to the last kept value by at least
    ''' the threshold fraction. With a threshold of 10 (0.1) and values 100, 105, 112, 120 and 130,
    ''' the rows holding 105 (5%) and 120 (about 7.1% from 112) are deleted, and 112 and 130 are
    ''' kept.
    ''' </summary>
    Private Sub ResampleByPercentageChange()
        Try
            Dim dtePrevValue, dteThisValue As Double
            Dim dblThreshold As Double
            Dim i As Integer
            Dim intCountPass As Integer
            Dim intCountFail As Integer
            Dim intTotalCount As Integer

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
                CleanError()

                dblThreshold = txtValue2.Text
                ' Entries of 1 or more are read as percentages and entries below 1 as fractions,
                ' so both "5" and "0.05" mean 0.05, while "1" means 0.01.
                If dblThreshold >= 1 Then
                    dblThreshold = dblThreshold / 100
                End If
                intTotalCount = dstShowResult.Tables("CurrentTable").Rows.Count
                If intTotalCount = 0 Then Exit Sub

                intCountPass = 0
                intCountFail = 0
                StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
                ProgressBar1.Visible = True

                StatusBarPanel1.Text = "Status: "
                StatusBar1.Refresh()

                ProgressBar1.Maximum = Math.Round((intTotalCount * 1.2))
                ProgressBar1.Step = 1

                For i = 0 To intTotalCount - 1
                    Try

                        ' A null or non-numeric result throws on this conversion; the empty Catch
                        ' skips the row and leaves it in place.
                        dteThisValue = dstShowResult.Tables("CurrentTable").Rows(i).Item("NumericResult")

                        ' dtePrevValue starts at 0 and a Double always passes IsNumeric, so the
                        ' first row runs through this comparison. Dividing by a zero reference
                        ' gives Infinity or NaN, and neither is below the threshold, so the row
                        ' after a zero reference is always kept and counted.
                        If IsNumeric(dtePrevValue) Then
                            If (Math.Abs(dteThisValue - dtePrevValue) / Math.Abs(dtePrevValue)) < dblThreshold Then
                                dstShowResult.Tables("CurrentTable").Rows(i).Delete()

                                intCountFail = intCountFail + 1
                                Continue For
                            Else
                                intCountPass = intCountPass + 1
                                dtePrevValue = dteThisValue
                            End If
                        Else
                            dtePrevValue = dteThisValue
                        End If
                    Catch ex As Exception
                    Finally
                        ProgressBar1.Value = i
                        ProgressBar1.PerformStep()
                    End Try

                Next i
                DataGridView1.Refresh()

                ProgressBar1.Value = Math.Round(ProgressBar1.Maximum * 0.9)
                ProgressBar1.PerformStep()

                Cursor = Cursors.Default

                UpdatesDescription = " - Totally " & intCountPass & " records were kept and " & intCountFail & " were removed based on " & txtValue2.Text & " percentage value changing interval."

                StatusBarPanel2.Style = StatusBarPanelStyle.Text
                StatusBarPanel2.Text = UpdatesDescription
                StatusBar1.Refresh()

                UpdatedChanges = True
                blnChanged = True
                btnRUN.Enabled = False

            Catch ex As Exception
                MessageBox.Show("Could not perform resampling" & vbCrLf & Err.Description, _
                                "System Error: " & Err.Number, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Error)
            End Try

        Finally
            ProgressBar1.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Offers to save pending deletions with Yes or No only. Either answer clears blnChanged, and
    ''' the reload below drops any unsaved deletions. It then rebuilds the SQL, so a changed
    ''' chkShowAllFields takes effect, and reloads the grid.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Save change if the data was changed
        If blnChanged = True Then
            Dim ret As DialogResult = MessageBox.Show("Do you want to save the change?", "Sensor Data Fast Lane", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If ret = DialogResult.Yes Then
                Try
                    StatusBarPanel1.Text = "Please be patient while system is updating your data ......"
                    adpCurrentTable.Update(dstShowResult.Tables("CurrentTable"))
                    UpdatedChanges = True
                Catch ex As Exception
                    MessageBox.Show(Err.Description & vbCrLf & vbCrLf & "The change you made is not saved", _
                                    "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    UpdatedChanges = False
                End Try
            Else
                UpdatedChanges = False
            End If

            blnChanged = False

        End If

        ' Detaches the grid before FillOutDatagrid clears and replaces the table it was bound to.
        DataGridView1.DataSource = Nothing
        DataGridView1.Refresh()
        DataGridView1.Update()

        GenerateSQL()

        FillOutDatagrid()
        DataGridView1.Refresh()

        blnShowAll = chkShowAllFields.Checked

        ' The table is missing when FillOutDatagrid failed after clearing the tables, so Run is
        ' disabled in that case as well.
        If dstShowResult.Tables("CurrentTable") Is Nothing OrElse dstShowResult.Tables("CurrentTable").Rows.Count = 0 Then btnRUN.Enabled = False


    End Sub

    ''' <summary>
    ''' Builds the select for tData: ID plus every name in astrFixedFieldName when chkShowAllFields
    ''' is checked, otherwise a fixed column list. It adds the two-placeholder WHERE clause and the
    ''' sort, then stores the result in SQL_Statement for FillOutDatagrid.
    ''' </summary>
    Private Sub GenerateSQL()
        Dim i As Integer
        Dim strFields, strCon, strWholeSQL As String
        Dim intCount As Integer

        strWholeSQL = SQL_Statement

        If chkShowAllFields.Checked Then
            strFields = "SELECT tData.ID"
            ' The loop starts at 1, so element 0 of astrFixedFieldName is never added to the field
            ' list.
            For intCount = 1 To UBound(astrFixedFieldName)
                If astrFixedFieldName(intCount).ToUpper() = "SAMPLEDATE" Then
                    ' Format turns the date into text with 'nn' as minutes, and the alias keeps
                    ' the column name "SampleDate" that ResampleByTime reads.
                    strFields = strFields & ", Format([tData].[SampleDate], 'mm/dd/yyyy hh:nn:ss ampm') AS SampleDate"
                Else
                    strFields = strFields & ", " & astrFixedFieldName(intCount)
                End If
            Next
            strFields = strFields & " FROM tData "
        Else
            strFields = "SELECT tData.ID, tData.Parameter, Format([tData].[SampleDate], 'mm/dd/yyyy hh:nn:ss ampm') AS SampleDate, " & _
                        "tData.SampleLocation, tData.NumericResult, tData.GraphicResult, tData.textResult, tData.Qualifier, tData.DetectionLimit, tData.RDL, tData.PQL, " & _
                        "tData.Modifier " & _
                        "FROM tData "

        End If

        StatusBarPanel2.Style = StatusBarPanelStyle.Text

        ' The two ? markers are filled positionally by FillOutDatagrid, parameter first and
        ' location second.
        strCon = " WHERE ((tData.Parameter = ?) AND " & _
            "(tData.SampleLocation=?)) "

        ' The sort uses the stored column rather than the formatted text, so rows come back in
        ' true date order, with ID breaking ties.
        strWholeSQL = strFields & strCon & " ORDER BY tData.SampleDate, tData.ID"
        SQL_Statement = strWholeSQL
    End Sub

    ''' <summary>
    ''' Typing in a threshold box checks its option and blanks the other three boxes. Blanking a box
    ''' that held text raises that box's handler, which acts only if its own option is unchecked, so
    ''' later keystrokes in an already selected box change nothing else.
    ''' </summary>
    Private Sub txtCount_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCount.TextChanged
        If optCount.Checked = False Then
            txtMinutes.Text = ""
            txtValue1.Text = ""
            txtValue2.Text = ""
            optCount.Checked = True
        End If
    End Sub

    Private Sub txtMinutes_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMinutes.TextChanged
        If optTime.Checked = False Then
            txtCount.Text = ""
            txtValue1.Text = ""
            txtValue2.Text = ""
            optTime.Checked = True
        End If
    End Sub

    Private Sub txtValue1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue1.TextChanged
        If optValue.Checked = False Then
            txtCount.Text = ""
            txtMinutes.Text = ""
            txtValue2.Text = ""
            optValue.Checked = True
        End If
    End Sub

    Private Sub txtValue2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtValue2.TextChanged
        If optPercentage.Checked = False Then
            txtCount.Text = ""
            txtMinutes.Text = ""
            txtValue1.Text = ""
            optPercentage.Checked = True
        End If
    End Sub

End Class
