' Shows groundwater sensor readings for one well location at a time, in three grids and a
' multi-axis chart, and appends the imported tables to tData when the form closes. The location
' combo indexes rows of dtbFileWellTableInfo, where column 1 is the location, column 9 the import
' table and column 10 the last import time. From those rows the PreLoad routines fill the shared
' dstCurrentDataSet and the X/Y arrays of OLE automation dates and values. The Draw routines push
' those arrays to the chart, and the chart-menu handlers search them by time. PreLoadGWEDataset1
' must run before the other PreLoads because it clears the shared data set, and blnStartReaction
' mutes the event handlers while controls are set in code. Option Compare Text makes every string
' comparison here ignore case.
Option Compare Text

Imports System.Data.OleDb.OleDbConnection
Imports System.Data.OleDb.OleDbCommand
Imports System.IO
Imports System.Data.OleDb
Imports EltaTix.BasicEpiWork

''' <summary>
''' Dialog-style form: callers read OpenSuccessful after it closes. It is True after a successful
''' Close (or any Close in view-only mode) and False after a confirmed cancel or a failed insert.
''' </summary>
Public Class frmShowTable
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Backing field for OpenSuccessful; btnClose_Click sets it True when every insert ran, and the
    ''' cancel and insert-failure paths set it False.
    ''' </summary>
    Private m_blnSuccess As Boolean
    ''' <summary>
    ''' When True the form only displays data: Load relabels the grids and locks the new-data-only
    ''' box, and Close returns without writing to the database.
    ''' </summary>
    Private m_blnAccessDB As Boolean
    ''' <summary>
    ''' When True, Load gives the three grids captions for previewing newly imported data next to
    ''' what the target already holds.
    ''' </summary>
    Private m_blnImportAccess As Boolean


#Region " Properties "
    Public Property OpenSuccessful() As Boolean
        Get
            Return m_blnSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccess = Value
        End Set
    End Property

    Public Property OpenAccessDBOnly() As Boolean
        Get
            Return m_blnAccessDB
        End Get
        Set(ByVal Value As Boolean)
            m_blnAccessDB = Value
        End Set
    End Property

    Public Property ImportAccessDB() As Boolean
        Get
            Return m_blnImportAccess
        End Get
        Set(ByVal Value As Boolean)
            m_blnImportAccess = Value
        End Set
    End Property
#End Region


#Region " Variables "
    ''' <summary>
    ''' Largest and smallest numeric value in the new GWE series, found by PreLoadGWEDataset1 and
    ''' copied into the green, red and yellow threshold boxes by the draw routines.
    ''' </summary>
    Private dblMax As Double
    Private dblMin As Double

    ''' <summary>
    ''' Row counts of the four loaded series; the draw routines use the largest as the chart's point
    ''' count and as the size of each subset's slot in the flat data buffer.
    ''' </summary>
    Private intRowsTotal As Integer
    Private intRowsTotal_FR As Integer
    Private intRowsTotal_BP As Integer
    Private intRowsTotal_Extra As Integer

    ''' <summary>
    ''' Parallel arrays for the new GWE series: X holds sample times as OLE automation day numbers,
    ''' Y the values with -1 for null or non-numeric ones; both are Nothing when the table returned
    ''' no rows.
    ''' </summary>
    Private adblX() As Double
    Private adblY() As Double

    ''' <summary>
    ''' Flow-rate series in the same form, ordered by date; the menu handlers search it for the rate
    ''' in effect at a clicked level.
    ''' </summary>
    Private adblX_FR() As Double
    Private adblY_FR() As Double

    ''' <summary>
    ''' Barometric-pressure series in the same form, loaded only through cmnuBP_Click for the
    ''' location chosen in its dialog.
    ''' </summary>
    Private adblX_BP() As Double
    Private adblY_BP() As Double


    ''' <summary>
    ''' Existing GWE records for the location already in tData; the BP correction reads them as the
    ''' uncorrected base values.
    ''' </summary>
    Private adblX_Extra() As Double
    Private adblY_Extra() As Double

    ''' <summary>
    ''' True only after cmnuBP_Click has loaded and drawn BP data; MenuForAllData ignores clicks on
    ''' the BP subset until then.
    ''' </summary>
    Private blnBPdataLoaded As Boolean
    ''' <summary>
    ''' Correction factor from the BP dialogs, kept so the next correction dialog opens with the
    ''' last value used.
    ''' </summary>
    Private dblBPFactor As Double
    Private strBpSelectedLocationName As String
    ''' <summary>
    ''' Start time of the last BP correction. It stays at DateTime's default until a correction is
    ''' confirmed, and cmnuExportGWE tests for that default to decide whether to filter by date.
    ''' </summary>
    Private datBpSelectedStartDateTime As DateTime

    ''' <summary>
    ''' Index in adblY of the first BP-corrected point, set by the correction loop and advanced once
    ''' per row written by cmnuExportGWEBPC_Click.
    ''' </summary>
    Private lngBPX As Integer

    Private blnChanged As Boolean
    ''' <summary>
    ''' Guard for the combo, checkbox and tab handlers: while False they return at once, so values
    ''' changed in code do not start loads and redraws.
    ''' </summary>
    Private blnStartReaction As Boolean
    ''' <summary>
    ''' Location shown when the tab handler last ran; compared on the next tab switch to skip
    ''' reloading data that is already on screen.
    ''' </summary>
    Private strLastSelectedSampleLocation As String
    Private strCurrentSelectedSampleLocation As String
    ''' <summary>
    ''' True when grids 2 and 3 already hold the existing and flow-rate records for the current
    ''' location, so the tab and checkbox handlers need not query again.
    ''' </summary>
    Private blnAllDataLoadedToGrid As Boolean
    ''' <summary>
    ''' Checkbox state when the tab handler last ran; a graph is redrawn for an unchanged location
    ''' only if this differs from the box now.
    ''' </summary>
    Private blnLastNewDataCheckStatus As Boolean
    ''' <summary>
    ''' Shared by all PreLoad routines, each filling its own named table (GWEResult, ExtraResult,
    ''' FlowRateResult, BPResult).
    ''' </summary>
    Private dstCurrentDataSet As New DataSet
#End Region

#Region " Methods for expanding (shrinking) the DataGridView1 "
    ''' <summary>
    ''' Gives grid 1 all three columns for the new-data-only view and hides the other two grids and
    ''' their labels; any layout error is ignored.
    ''' </summary>
    Private Sub ExpandDataGridView1()
        Try
            'Expand DataGridView1 to the entire tableLayoutPanel1 (-2 columns 0 rows)
            TableLayoutPanel1.SetColumn(DataGridView1, 0)
            TableLayoutPanel1.SetRow(DataGridView1, 1)
            ' Grids 2 and 3 are parked in row 2, below the row that grid 1 now spans, before they
            ' are hidden.
            TableLayoutPanel1.SetColumn(DataGridView2, 1)
            TableLayoutPanel1.SetRow(DataGridView2, 2)
            TableLayoutPanel1.SetColumn(DataGridView3, 2)
            TableLayoutPanel1.SetRow(DataGridView3, 2)
            TableLayoutPanel1.SetColumnSpan(DataGridView1, 3)

            lblGrid2.Visible = False
            lblGrid3.Visible = False
            DataGridView2.Visible = False
            DataGridView3.Visible = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Undoes ExpandDataGridView1: grid 1 back to a single column, grids 2 and 3 back beside it in
    ''' row 1, and grids and labels shown again.
    ''' </summary>
    Private Sub ShrinkDataGridView1()
        Try
            'Shrink DataGridView1 back to column 0 and row 1 
            TableLayoutPanel1.SetColumnSpan(DataGridView1, 1)
            TableLayoutPanel1.SetColumn(DataGridView1, 0)
            TableLayoutPanel1.SetRow(DataGridView1, 1)
            TableLayoutPanel1.SetColumn(DataGridView2, 1)
            TableLayoutPanel1.SetRow(DataGridView2, 1)
            TableLayoutPanel1.SetColumn(DataGridView3, 2)
            TableLayoutPanel1.SetRow(DataGridView3, 1)

            lblGrid2.Visible = True
            lblGrid3.Visible = True
            DataGridView2.Visible = True
            DataGridView3.Visible = True
        Catch ex As Exception
        End Try
    End Sub
#End Region


    ' control form load/close
    Private Sub frmShowTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intCount As Integer
        Dim drwInfo As DataRow

        Try
            ' Reactions stay off while the combo is filled, so setting SelectedIndex to 0 does not
            ' run the loading in cboLocation_SelectedIndexChanged.
            blnStartReaction = False
            blnBPdataLoaded = False
            'Fill in all the locations
            cboLocation.Items.Clear()
            ' Combo position equals info-row position; every handler relies on this when it reads
            ' dtbFileWellTableInfo.Rows(cboLocation.SelectedIndex).
            For intCount = 0 To dtbFileWellTableInfo.Rows.Count - 1
                drwInfo = dtbFileWellTableInfo.Rows(intCount)
                cboLocation.Items.Add(drwInfo(1))
            Next
            If cboLocation.Items.Count >= 1 Then
                cboLocation.SelectedIndex = 0
            End If

            ' Turned on before the grid load and the checkbox changes below, so from here on
            ' control changes run their handlers.
            blnStartReaction = True

            ' Opens in the new-data-only layout with grid 1 showing the first location's import
            ' table. With an empty combo the row lookup inside the fill throws, and the catch
            ' below shows the error.
            ExpandDataGridView1()
            FillOutDataGridWithNewDataOnly()

            ' In view-only mode the checkbox is forced off and locked. Because reactions are
            ' already on, unchecking a checked box here runs chkNewDataOnly_CheckedChanged and
            ' loads grids 2 and 3.
            If OpenAccessDBOnly = True Then
                lblGrid1.Text = "Working on GWE"
                lblGrid2.Text = "Original GWE"
                lblGrid3.Text = "FlowRate"

                chkNewDataOnly.Checked = False
                chkNewDataOnly.Enabled = False

            End If

            If ImportAccessDB = True Then
                lblGrid1.Text = "New imported data"
                lblGrid2.Text = "GWE data in GEMS dataset"
                lblGrid3.Text = "FR data in GEMS dataset"
            End If

            ' Empty, so the first tab switch always treats the location as new.
            strLastSelectedSampleLocation = ""

            ' The progress bar lives inside the status bar; StatusBar1_DrawItem sizes it to panel
            ' 1 whenever that panel is owner-drawn.
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False

            ' This flag is only ever set to False in the code shown.
            blnChanged = False

            ' Each tick scrolls panel 1's text one character to the left; at 80 ms that is about
            ' 12 characters a second.
            Timer1.Interval = 80 ' animate status bar's text ( right to left)
            Timer1.Enabled = True
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ' on click save and close me
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' View-only mode closes with success and writes nothing.
        If OpenAccessDBOnly = True Then
            OpenSuccessful = True
            Me.Close()
            Exit Sub
        End If

        Dim strCmd As String
        Dim intCount As Integer
        Dim strSQL As String = ""
        Dim drwInfo As DataRow
        Dim cmdTargetAccess As OleDbCommand
        Dim strCurrentSheetName As String = ""
        Dim strCurrentLocationName As String = ""

        Try
            'Update the ACCESS table for new data only
            cmdTargetAccess = New OleDbCommand
            cmdTargetAccess.Connection = cnnTargetAccess

            'prepare the progress bar
            Me.Cursor = Cursors.WaitCursor

            ' Panel 1 turns owner-drawn so the timer stops scrolling it (Timer1_Tick acts only on
            ' text style) and DrawItem lays the progress bar over it.
            StatusBarPanel0.Style = StatusBarPanelStyle.Text
            StatusBarPanel0.Text = "Progress"
            StatusBarPanel1.Text = ""
            StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw
            StatusBar1.Refresh()

            ProgressBar1.Minimum = 0
            ' Maximum is rows + 1 because row i sets Value to i and PerformStep adds one. With 4
            ' rows the bar shows 1, 2, 3, 4 of 5.
            ProgressBar1.Maximum = dtbFileWellTableInfo.Rows.Count + 1
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True

            For intCount = 0 To dtbFileWellTableInfo.Rows.Count - 1
                ProgressBar1.Value = intCount
                ProgressBar1.PerformStep()
                drwInfo = dtbFileWellTableInfo.Rows(intCount)
                ' Column 0 becomes the Source value, column 1 the SampleLocation, and column 9,
                ' bracketed, names the table read from.
                strCurrentSheetName = drwInfo(0)
                strCurrentLocationName = drwInfo(1)
                strSQL = "[" & drwInfo(9) & "]"

                ' OLE DB matches ? placeholders by position, not by name, so the three values
                ' below must be added in the order Parameter, SampleLocation, Source.
                strCmd = "INSERT INTO tData ( SampleDate, Parameter, SampleLocation, TextResult, NumericResult, GraphicResult, Units, Medium, Source )  SELECT " & strSQL & ".[SampleDate], ? AS Expr1, ? AS Expr2, " & strSQL & ".Groundwater_Elevation, " & strSQL & ".Groundwater_Elevation, " & strSQL & ".Groundwater_Elevation, 'ft' AS Expr3, 'Water' AS expr4, ? AS Expr5  FROM " & strSQL
                ' Driven by the global g_blnNewDataOnly: when a last-import time exists in column
                ' 10, only rows with a strictly later SampleDate are copied, so a reading stamped
                ' exactly at that time is skipped.
                If g_blnNewDataOnly = True Then 'When checked, import only new data <- new data since the last imported date time.
                    If Len(drwInfo(10)) <> 0 Then
                        strCmd &= " WHERE CDATE(" & strSQL & ".[SampleDate]) > #" & drwInfo(10) & "#"
                    End If
                End If

                cmdTargetAccess.CommandText = strCmd
                ' The same command object serves every row, so the previous row's parameters are
                ' removed before adding new ones.
                cmdTargetAccess.Parameters.Clear()
                cmdTargetAccess.Parameters.AddWithValue("@Parameter", g_strFieldNameGWE)
                cmdTargetAccess.Parameters.AddWithValue("@SampleLocation", strCurrentLocationName)
                cmdTargetAccess.Parameters.AddWithValue("@Source", strCurrentSheetName)
                cmdTargetAccess.ExecuteNonQuery()
            Next

            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default

            ' Reached only when every INSERT ran; the first exception jumps to the catch, which
            ' keeps the form open and names the sheet being processed.
            OpenSuccessful = True
            Me.Close()

        Catch ex As Exception
            ProgressBar1.Visible = False

            Me.Cursor = Cursors.Default
            OpenSuccessful = False
            MessageBox.Show("Unable to append data to the target database. (" & strCurrentSheetName & ")" & vbCrLf & Err.Description, _
                "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ' on click cancel
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim drogResult As DialogResult
        Try
            ' Only a Yes answer closes, with the result flag set False first so the caller sees a
            ' cancel.
            drogResult = MessageBox.Show("Exit now?", "Sensor Data Fast Lane", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If drogResult = Windows.Forms.DialogResult.Yes Then
                OpenSuccessful = False
                Me.Close()
            End If
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ' ctrl the progress bar in the status bar
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Dim Rect As Rectangle
        Try
            ' Fires for owner-drawn panels; laying the bar over panel 1's bounds keeps it in place
            ' when the status bar is resized.
            If sbdevent.Panel Is StatusBarPanel1 Then
                Rect = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                ProgressBar1.Bounds = Rect
            End If
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ' animate status bar's text
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Only a text-style panel scrolls; btnClose_Click switches it to owner-draw while the
            ' progress bar is shown.
            If StatusBarPanel1.Style = StatusBarPanelStyle.Text Then
                With StatusBarPanel1
                    ' Tag caches the text to replay. The first time, the text is prefixed with
                    ' half its length in spaces, so a 20-character message gets 10 spaces and
                    ' starts partway in from the right.
                    If CStr(StatusBar1.Tag) = "" Then
                        StatusBar1.Tag = Space(StatusBarPanel1.Text.Length / 2) & StatusBarPanel1.Text
                        StatusBarPanel1.Text = StatusBar1.Tag
                    End If
                    ' Len acts as a Boolean here: a non-empty text loses its first character, and
                    ' an empty one is refilled from the cached copy to restart the cycle.
                    If Len(StatusBarPanel1.Text) Then
                        StatusBarPanel1.Text = Mid(StatusBarPanel1.Text, 2)
                    Else
                        StatusBarPanel1.Text = StatusBar1.Tag
                    End If
                End With
            End If
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ' Draw All 3 line
    Private Sub btnDrawAll3Lines_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawAll3Lines.Click
        ' Each Draw routine checks its own text box and sets only its annotation, so one Refresh
        ' afterwards shows all three; an invalid box skips only its own line.
        Try
            DrawRedLine()
            DrawYelloeLine()
            DrawGreenLine()

            PegoAll.Refresh()
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnDrawGreenLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawGreenLine.Click
        Try
            DrawGreenLine()
            PegoAll.Refresh()
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnDrawYellowLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawYellowLine.Click
        Try
            DrawYelloeLine()
            PegoAll.Refresh()
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnDrawRedLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDrawRedLine.Click
        Try
            DrawRedLine()
            PegoAll.Refresh()
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub


    ''' <summary>
    ''' Forces a fixed Y range of 0 to 1000 on the chart instead of automatic scaling.
    ''' </summary>
    Private Sub ResetMaxY()
        Try
            PegoAll.PeGrid.Configure.ManualScaleControlY = Gigasoft.ProEssentials.Enums.ManualScaleControl.MinMax
            PegoAll.PeGrid.Configure.ManualMinY = 0
            PegoAll.PeGrid.Configure.ManualMaxY = 1000

        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Draws a horizontal line at the red box's value, which the graph routines seed with the GWE
    ''' minimum.
    ''' </summary>
    Private Sub DrawRedLine()
        Try
            ' Empty and non-numeric input are rejected separately so the message says which;
            ' IsNumeric and CDbl both follow the current culture's number format.
            If Len(txtRed.Text) = 0 Then
                MessageBox.Show("Invalid value of Red Line. (empty)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Not (IsNumeric(txtRed.Text)) Then
                MessageBox.Show("Invalid value of Red Line. (Numeric only)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Annotation slot 0 is red, 1 green and 2 yellow; writing a slot again moves that line
            ' instead of adding another. Axis 0 places it on the upper GWE axis.
            PegoAll.PeAnnotation.Line.YAxis(0) = CDbl(txtRed.Text)
            PegoAll.PeAnnotation.Line.YAxisType(0) = Gigasoft.ProEssentials.Enums.LineAnnotationType.Thin
            PegoAll.PeAnnotation.Line.YAxisColor(0) = Color.FromArgb(255, 0, 0)
            PegoAll.PeAnnotation.Line.YAxisText(0) = ""
            PegoAll.PeAnnotation.Line.YAxisAxis(0) = 0
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub DrawYelloeLine()
        Try
            If Len(txtYellow.Text) = 0 Then
                MessageBox.Show("Invalid value of Yellow Line. (empty)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Not (IsNumeric(txtYellow.Text)) Then
                MessageBox.Show("Invalid value of Yellow Line. (Numeric only)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Yellow uses slot 2 and is seeded by the graph routines with the midpoint between
            ' minimum and maximum.
            PegoAll.PeAnnotation.Line.YAxis(2) = CDbl(txtYellow.Text)
            PegoAll.PeAnnotation.Line.YAxisType(2) = Gigasoft.ProEssentials.Enums.LineAnnotationType.Thin
            PegoAll.PeAnnotation.Line.YAxisColor(2) = Color.FromArgb(255, 255, 0)
            PegoAll.PeAnnotation.Line.YAxisText(2) = ""
            PegoAll.PeAnnotation.Line.YAxisAxis(2) = 0
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub DrawGreenLine()
        Try
            If Len(txtGreen.Text) = 0 Then
                MessageBox.Show("Invalid value of Green Line. (empty)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Not (IsNumeric(txtGreen.Text)) Then
                MessageBox.Show("Invalid value of Green Line. (Numeric only)", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Green uses slot 1 and is seeded with the GWE maximum.
            PegoAll.PeAnnotation.Line.YAxis(1) = CDbl(txtGreen.Text)
            PegoAll.PeAnnotation.Line.YAxisType(1) = Gigasoft.ProEssentials.Enums.LineAnnotationType.Thin
            PegoAll.PeAnnotation.Line.YAxisColor(1) = Color.FromArgb(0, 255, 0)
            PegoAll.PeAnnotation.Line.YAxisText(1) = ""
            PegoAll.PeAnnotation.Line.YAxisAxis(1) = 0
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnMoreOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMoreOptions.MouseDown
        Dim intX As Integer
        Dim intY As Integer
        Try
            ' Opens the options menu at the click point, given relative to the button.
            btnMoreOptions.Focus()
            If e.Button = MouseButtons.Left Then
                intX = e.X
                intY = e.Y
                ctxMoreOptions.Show(btnMoreOptions, New Point(intX, intY))
            End If
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes specific capacity from the three text boxes and, if that succeeds, writes a short
    ''' report for the selected data set to a text file the user chooses.
    ''' </summary>
    Private Sub cmnuSaveSC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveSC.Click
        Dim drwInfo As DataRow
        Dim intSelectedIndex As Integer
        Dim strDSraw As String
        Dim strSamplingDateTime As String
        Dim strOutput As String
        Dim strOutputFileName As String
        Dim objBfile As StreamWriter

        Try
            ' Stops without a message when any input box is empty, 'N/A' or otherwise not a
            ' number, since CalculateSC then returns False.
            If CalculateSC() = False Then
                Exit Sub
            End If

            intSelectedIndex = cboLocation.SelectedIndex
            drwInfo = dtbFileWellTableInfo.Rows(intSelectedIndex)
            ' Column 4 is the raw data-set name; columns 2 and 3 are the first and last sample
            ' dates printed in the report.
            strDSraw = drwInfo(4)
            strSamplingDateTime = drwInfo(2).ToString & " ~ " & drwInfo(3).ToString


            strOutput = "Selected sensor data : " & strDSraw


            strOutput = "Selected sensor data : " & strDSraw & vbCrLf & _
                        "Sample Location: " & strCurrentSelectedSampleLocation & vbCrLf & _
                        "Sampling Date/Time: " & strSamplingDateTime & vbCrLf & _
                        "Pumping Level: " & txtPumpingLevel.Text & vbCrLf & _
                        "Static Water Level: " & txtStaticWaterLevel.Text & vbCrLf & _
                        "Flow Rate: " & txtFlowRate.Text & vbCrLf & _
                        "Specific Capacity = Flow Rate / (Static Water Level - Pulping Level) " & vbCrLf & _
                        "                  = " & txtSpecificCapacity.Text
            SaveFileDialog1.Title = "Save the Specific Capacity As"
            SaveFileDialog1.Filter = "text file (*.txt)|*.txt|All Files (*.*)|*.*"
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.InitialDirectory = g_strDefaultLogFolder

            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                strOutputFileName = Path.GetFullPath(SaveFileDialog1.FileName)
                ' False overwrites an existing file; Unicode encoding writes UTF-16 with a byte
                ' order mark.
                objBfile = New StreamWriter(strOutputFileName, False, System.Text.Encoding.Unicode)
                objBfile.Write(strOutput)
                objBfile.Close()

                MessageBox.Show("Specific Capacity was saved successfully." & vbCrLf & vbCrLf & strOutput, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                StatusBarPanel1.Text = " - Specific Capacity saved as: " & strOutputFileName
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Creates a new table of drawdown values: the typed static water level minus each imported
    ''' Groundwater_Elevation. For example, a level of 120 and a reading of 112.4 give 7.6.
    ''' </summary>
    Private Sub cmnuExportDD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportDD.Click
        Dim cmdTargetAccess As OleDbCommand
        Dim dblStaticWaterLevel As Double
        Dim drwInfo As DataRow
        Dim intSelectedIndex As Integer
        Dim strSourceTableName As String
        Dim strDestinationTableName As String
        Dim strNoSpaceLocation As String
        Dim strOrigAllTableNames() As String

        Try
            If Len(txtStaticWaterLevel.Text) = 0 Then
                MessageBox.Show("Static Water Level value is invalid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If Not (IsNumeric(txtStaticWaterLevel.Text)) Then
                MessageBox.Show("Static Water Level value is invalid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' The level is put into the SQL with the round-trip format and invariant culture, so
            ' 102.5 appears as 102.5 even where a comma is the local decimal separator.
            dblStaticWaterLevel = CDbl(txtStaticWaterLevel.Text)
            intSelectedIndex = cboLocation.SelectedIndex
            strNoSpaceLocation = cboLocation.SelectedItem.ToString
            ' Spaces become underscores and + - * / ? & are dropped so the name works unbracketed
            ' in SELECT ... INTO. For example, 'MW-1 A' becomes 'MW1_A' and the proposed table
            ' 'MW1_A_DD_t01'.
            strNoSpaceLocation = strNoSpaceLocation.Replace(" ", "_")
            strNoSpaceLocation = strNoSpaceLocation.Replace("+", "")
            strNoSpaceLocation = strNoSpaceLocation.Replace("-", "")
            strNoSpaceLocation = strNoSpaceLocation.Replace("*", "")
            strNoSpaceLocation = strNoSpaceLocation.Replace("/", "")
            strNoSpaceLocation = strNoSpaceLocation.Replace("?", "")
            strNoSpaceLocation = strNoSpaceLocation.Replace("&", "")
            drwInfo = dtbFileWellTableInfo.Rows(intSelectedIndex)
            strSourceTableName = drwInfo(9)

            cmdTargetAccess = New OleDbCommand
            cmdTargetAccess.Connection = cnnTargetAccess

            ' Reads the database's table names into the array; False stops before anything is
            ' written.
            If FindAllTableNames(strOrigAllTableNames, g_strDefaultDatabasePath, False) = False Then
                MessageBox.Show("System failed to open target DB and read all the table names.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            strDestinationTableName = strNoSpaceLocation & "_DD_t01"
            ' Given the proposed name and the existing names; a False result ends the export
            ' without creating a table.
            If CreateUniqueTableName(strDestinationTableName, strOrigAllTableNames) = False Then
                Exit Sub
            End If
            ' SELECT ... INTO creates the destination table. The one ? placeholder takes the
            ' cleaned location, so rows store the cleaned name, not the one in the combo.
            cmdTargetAccess.CommandText = "SELECT SampleDate, ? AS SampleLocation, 'Drawdown' AS Parameter, cdbl(" & dblStaticWaterLevel.ToString("R", System.Globalization.CultureInfo.InvariantCulture) & _
                                          "- [Groundwater_Elevation]) AS TextResult INTO " & strDestinationTableName & " FROM " & strSourceTableName
            cmdTargetAccess.Parameters.Clear()
            cmdTargetAccess.Parameters.AddWithValue("@SampleLocation", strNoSpaceLocation)
            cmdTargetAccess.ExecuteNonQuery()

            MessageBox.Show("DrawDown is saved as " & strDestinationTableName, "Sensor Data Fast Lane", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Loads only what the newly shown tab needs, and skips work when the location and checkbox
    ''' match what that tab last showed.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If blnStartReaction = False Then
                Exit Sub
            End If

            If TabControl1.SelectedIndex = 0 Then

                ' The layout is set first so the grids have the right shape before data arrive.
                If chkNewDataOnly.Checked = True Then
                    ExpandDataGridView1()
                Else
                    ShrinkDataGridView1()
                End If

                ' Compared without case under Option Compare Text. A new location reloads grid 1,
                ' and grids 2 and 3 as well when all data are shown.
                If strLastSelectedSampleLocation <> cboLocation.SelectedItem.ToString Then
                    If chkNewDataOnly.Checked = True Then
                        FillOutDataGridWithNewDataOnly()
                        blnAllDataLoadedToGrid = False
                    Else
                        FillOutDataGridWithNewDataOnly()
                        FillOutDataGridWithExtraData()
                        blnAllDataLoadedToGrid = True
                    End If
                Else
                    ' Same location: grids 2 and 3 are filled only if an earlier load skipped them
                    ' while the box was checked.
                    If blnAllDataLoadedToGrid = True Then
                    Else
                        FillOutDataGridWithExtraData()
                        blnAllDataLoadedToGrid = True
                    End If
                End If

            End If

            ' Graph tab: redraw for a new location, or for the same location only when the
            ' checkbox changed since the last switch.
            If TabControl1.SelectedIndex = 1 Then
                If strLastSelectedSampleLocation <> cboLocation.SelectedItem.ToString Then
                    If chkNewDataOnly.Checked = True Then
                        DrawResultGraphWithNewDataOnly()
                    Else
                        DrawResultGraphWithAllData()
                    End If
                Else
                    If chkNewDataOnly.Checked <> blnLastNewDataCheckStatus Then
                        If chkNewDataOnly.Checked = True Then
                            DrawResultGraphWithNewDataOnly()
                        Else
                            DrawResultGraphWithAllData()
                        End If
                    End If
                End If
            End If

            ' Recorded after both tab branches so the next switch compares against what is now on
            ' screen.
            strLastSelectedSampleLocation = cboLocation.SelectedItem.ToString
            blnLastNewDataCheckStatus = chkNewDataOnly.Checked
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the visible tab for the newly chosen location and puts that location's sample-date
    ''' range in the combo's tooltip.
    ''' </summary>
    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        Dim drwInfo As DataRow
        Dim intSelectedIndex As Integer
        Dim strDateTimeHints As String

        Try
            If blnStartReaction = False Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = ""

            intSelectedIndex = cboLocation.SelectedIndex
            drwInfo = dtbFileWellTableInfo.Rows(intSelectedIndex)
            strDateTimeHints = "Sample Date: " & drwInfo(2) & " To " & drwInfo(3)
            ToolTip1.SetToolTip(cboLocation, strDateTimeHints)

            ' Always reloads, because the location is new. It does not update
            ' strLastSelectedSampleLocation, so the next tab switch reloads once more.
            If TabControl1.SelectedIndex = 0 Then
                If chkNewDataOnly.Checked = True Then
                    ExpandDataGridView1()
                    FillOutDataGridWithNewDataOnly()
                    blnAllDataLoadedToGrid = False
                Else
                    ShrinkDataGridView1()
                    FillOutDataGridWithNewDataOnly()
                    FillOutDataGridWithExtraData()
                    blnAllDataLoadedToGrid = True
                End If
            End If

            ' The graph tab is redrawn in the layout that matches the checkbox.
            If TabControl1.SelectedIndex = 1 Then
                If chkNewDataOnly.Checked = True Then
                    DrawResultGraphWithNewDataOnly()
                Else
                    DrawResultGraphWithAllData()
                End If
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Switches the visible tab between new data only and all data. Grid 1 is not reloaded because
    ''' its content does not depend on the box.
    ''' </summary>
    Private Sub chkNewDataOnly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNewDataOnly.CheckedChanged
        Try
            If blnStartReaction = False Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = ""

            If TabControl1.SelectedIndex = 0 Then

                If chkNewDataOnly.Checked = True Then
                    ExpandDataGridView1()
                Else
                    ShrinkDataGridView1()
                    ' Grids 2 and 3 are queried the first time all data are shown for a location
                    ' and reused after that.
                    If blnAllDataLoadedToGrid = True Then
                    Else
                        FillOutDataGridWithExtraData()
                        blnAllDataLoadedToGrid = True
                    End If
                End If

            End If

            If TabControl1.SelectedIndex = 1 Then
                If chkNewDataOnly.Checked = True Then
                    DrawResultGraphWithNewDataOnly()
                Else
                    DrawResultGraphWithAllData()
                End If
            End If

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Fills grid 2 with the location's existing GWE records and grid 3 with its flow-rate records
    ''' from tData, each ordered by date, and appends both counts to the status text.
    ''' </summary>
    Private Sub FillOutDataGridWithExtraData()
        Dim dstTemp As New DataSet
        Dim daoExtra As New OleDbDataAdapter
        Dim dcbExtra As New OleDbCommandBuilder
        Dim dtbExtra As New DataTable
        Dim dtbFR As New DataTable

        Dim strLocationSelected As String = cboLocation.SelectedItem.ToString
        Dim strSQL As String
        Dim intRowsCount As Integer
        Dim dtvExtra As DataView
        Dim exErrP1 As Exception

        Dim intRowsCountFR As Integer
        Dim dtvFR As DataView
        Dim exErrP2 As Exception

        Try
            ' Format turns the date into display text, so ordering uses the raw SampleDate column
            ' rather than the formatted one.
            strSQL = "Select Format([SampleDate],'mm/dd/yyyy hh:nn:ss ampm') AS SampleDateTime, tData.GraphicResult FROM tData " & _
                         " Where tData.Parameter = ? AND tData.SampleLocation = ?  ORDER BY tData.SampleDate"

            daoExtra.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            ' Parameter first and location second, matching the order of the two ? placeholders.
            daoExtra.SelectCommand.Parameters.AddWithValue("@Parameter", g_strFieldNameGWE)
            daoExtra.SelectCommand.Parameters.AddWithValue("@SampleLocation", strLocationSelected)
            dcbExtra = New OleDbCommandBuilder(daoExtra)
            dstTemp.Clear()
            dtbExtra.Clear()

            daoExtra.Fill(dtbExtra)

            dtvExtra = dtbExtra.DefaultView
            Me.DataGridView2.DataSource = dtvExtra
            Me.DataGridView2.Refresh()
            intRowsCount = dtbExtra.Rows.Count

            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing existing [Groundwater Elevation] records: " & CStr(intRowsCount)
        Catch exErrP1
            MessageBox.Show("Error Number: " & CStr(Err.Number) & vbCrLf & Err.Description & vbCrLf & vbCrLf & _
                              "Could not open the existing GEMS dataset for [Groundwater Elevation] data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' A separate Try means a failure in the GWE part is reported and the flow-rate part still
        ' runs.
        Try
            ' Same query text; only the first parameter changes below, while the location
            ' parameter is kept.
            strSQL = "Select Format([SampleDate],'mm/dd/yyyy hh:nn:ss ampm') AS SampleDateTime, tData.GraphicResult FROM tData " & _
                         " Where tData.Parameter = ? AND tData.SampleLocation = ?  ORDER BY tData.SampleDate"

            daoExtra.SelectCommand.CommandText = strSQL
            ' Index 0 is the Parameter placeholder, now set to the flow-rate name.
            daoExtra.SelectCommand.Parameters(0).Value = g_strFieldNameFR
            daoExtra.Fill(dtbFR)

            dtvFR = dtbFR.DefaultView
            Me.DataGridView3.DataSource = dtvFR
            Me.DataGridView3.Refresh()
            intRowsCountFR = dtbFR.Rows.Count

            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing existing [Flow Rate] records: " & CStr(intRowsCountFR)
        Catch exErrP2
            MessageBox.Show("Error Number: " & CStr(Err.Number) & vbCrLf & Err.Description & vbCrLf & vbCrLf & _
                              "Could not open the existing GEMS dataset for [Flow Rate] data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shows every row of the selected location's import table (info column 9) in grid 1 and
    ''' replaces the status text with the record count.
    ''' </summary>
    Private Sub FillOutDataGridWithNewDataOnly()
        Dim intSelectedIndex As Integer
        Dim drwInfo As DataRow
        Dim dstTemp As DataSet
        Dim dtbTemp As DataTable

        Dim strDataSetRaw As String
        Dim strDataSetStripped As String
        Dim intRowsCount As Integer
        Dim dtvGEMS As DataView

        intSelectedIndex = cboLocation.SelectedIndex
        drwInfo = dtbFileWellTableInfo.Rows(intSelectedIndex)
        strDataSetRaw = drwInfo(4)
        strDataSetStripped = drwInfo(9)
        StatusBarPanel1.Style = StatusBarPanelStyle.Text
        ' This date-range text stays only if the load below fails; on success the record count
        ' replaces it.
        StatusBarPanel1.Text = "Sample Date: " & drwInfo(2) & " To " & drwInfo(3)

        Dim daoNew As New OleDbDataAdapter
        Dim dstNew As DataSet
        Dim dtbNew As DataTable
        Dim dcbNew As New OleDbCommandBuilder

        Dim strSQL As String
        Dim dtvTemp As DataView

        dstNew = New DataSet
        dtbNew = New DataTable

        ' Square brackets let a table name containing spaces or symbols be used as it is.
        strSQL = "Select * FROM [" & strDataSetStripped & "]"

        Try
            daoNew.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            dcbNew = New OleDbCommandBuilder(daoNew)

            dstNew.Clear()
            dtbNew.Clear()

            daoNew.Fill(dtbNew)
            dtvTemp = dtbNew.DefaultView
            DataGridView1.DataSource = dtvTemp

            ' The fourth column of the import table is hidden from view.
            DataGridView1.Columns(3).Visible = False
            DataGridView1.Refresh()
            intRowsCount = dtbNew.Rows.Count
            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = " Showing Records: " & CStr(intRowsCount)
        Catch ex As Exception
            MessageBox.Show("Error Number: " & CStr(Err.Number) & vbCrLf & Err.Description & vbCrLf & vbCrLf & _
                                      "Can't open the table.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Draws three subsets: new GWE (0) and existing GWE (1) on the upper axis, and flow rate (2)
    ''' as bars on the lower axis.
    ''' </summary>
    Private Sub DrawResultGraphWithAllData()
        Dim intMaxRowsCount As Integer
        Dim exError As Exception
        Dim exErrP1 As Exception
        Dim exErrP2 As Exception
        Dim exErrFinal As Exception


        Try
            ' The PreLoad routines read the location from this field, so it is set first. GWE
            ' loads first because it clears the shared data set.
            strCurrentSelectedSampleLocation = cboLocation.SelectedItem.ToString
            PreLoadGWEDataset1()
            PreLoadExtraGWEDataset2()
            PreLoadFRDataset3()
            GeneralGraphSetup()

            PegoAll.PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.TwoDecimals
            PegoAll.PeData.DateTimeMode = True
            PegoAll.PeData.UsingXDataii = True
            PegoAll.PeData.UsingYDataii = True

            PegoAll.PeData.Subsets = 3
            PegoAll.PeColor.SubsetColors(0) = Color.DarkBlue
            PegoAll.PeColor.SubsetColors(1) = Color.DarkRed
            PegoAll.PeColor.SubsetColors(2) = Color.Black

            ' Two axes split the height 65/35; the upper one holds subsets 0 and 1, the lower one
            ' subset 2.
            PegoAll.PeGrid.MultiAxesSubsets(0) = 2
            PegoAll.PeGrid.MultiAxesSubsets(1) = 1
            PegoAll.PeGrid.MultiAxesProportions(0) = 0.65
            PegoAll.PeGrid.MultiAxesProportions(1) = 0.35
            PegoAll.PeGrid.Option.MultiAxesSeparators = Gigasoft.ProEssentials.Enums.MultiAxesSeparators.None
            PegoAll.PeGrid.Option.MultiAxisStyle = Gigasoft.ProEssentials.Enums.MultiAxisStyle.GroupAllAxes

            ' Points is the largest of the three counts because every subset gets a slot of that
            ' size. For example, 120 new, 300 existing and 40 flow-rate rows give 300.
            intMaxRowsCount = 0
            If intMaxRowsCount <= intRowsTotal Then
                intMaxRowsCount = intRowsTotal
            End If
            If intMaxRowsCount <= intRowsTotal_Extra Then
                intMaxRowsCount = intRowsTotal_Extra
            End If
            If intMaxRowsCount <= intRowsTotal_FR Then
                intMaxRowsCount = intRowsTotal_FR
            End If


            Try
                ' With no new GWE rows this group is skipped, but the existing and flow-rate
                ' groups are still drawn.
                If intRowsTotal < 1 Then
                    StatusBarPanel1.Text = "No records returned for [Groundwater Elevation]."
                    GoTo end_of_group1
                Else
                    StatusBarPanel1.Text = "Showing " & CStr(intRowsTotal) & " [Groundwater Elevation] records. "
                End If
                PegoAll.PeGrid.WorkingAxis = 0

                PegoAll.PePlot.ComparisonSubsets = 1
                PegoAll.PePlot.Method = Gigasoft.ProEssentials.Enums.SGraphPlottingMethod.PointsPlusLine
                PegoAll.PePlot.MethodII = 1

                ' set the amount of data
                PegoAll.PeData.Points = intMaxRowsCount

                ' 1 set main data X, Y
                PegoAll.PeString.XAxisLabel = ""
                PegoAll.PeString.YAxisLabel = g_strFieldNameGWE
                PegoAll.PeData.Xii.Clear()
                PegoAll.PeData.Yii.Clear()

                ' 1.1 give main X and Y data values
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, 0, intRowsTotal, adblX, 0)
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, 0, intRowsTotal, adblY, 0)

                ' Threshold boxes are seeded from this data: green at the maximum, red at the
                ' minimum and yellow halfway between, so 95.2 and 101.8 give 98.5.
                txtGreen.Text = CStr(dblMax)
                txtRed.Text = CStr(dblMin)
                txtYellow.Text = CStr((dblMax + dblMin) / 2)

            Catch exError
                MessageBox.Show("Unable to draw [Groundwater Elevation] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

end_of_group1:
            PegoAll.PeGrid.WorkingAxis = 0

            Try
                If intRowsTotal_Extra < 1 Then
                    StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for existing [Groundwater Elevation]."
                    ' Arrays are set to Nothing so the menu handlers treat this series as absent.
                    adblX_Extra = Nothing
                    adblY_Extra = Nothing
                    GoTo end_of_group2
                Else
                    StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing extra existing " & CStr(intRowsTotal_Extra) & " [Groundwater Elevation] records. "
                End If
                PegoAll.PeGrid.WorkingAxis = 1
                ' Existing GWE fills subset 1's slot, starting at Points; with 300 as Points it
                ' starts at index 300.
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, intMaxRowsCount, intRowsTotal_Extra, adblX_Extra, 0)
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, intMaxRowsCount, intRowsTotal_Extra, adblY_Extra, 0)
            Catch exErrP1
                MessageBox.Show("Unable to draw existing GMES dataset [Groundwater Elevation] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

end_of_group2:
            PegoAll.PeGrid.WorkingAxis = 0

            Try
                ' Axis 1 is selected so the label and bar plotting apply to the lower axis.
                PegoAll.PeGrid.WorkingAxis = 1
                PegoAll.PeString.YAxisLabel = g_strFieldNameFR
                PegoAll.PePlot.Method = Gigasoft.ProEssentials.Enums.SGraphPlottingMethod.Bar
                If intRowsTotal_FR < 1 Then
                    StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for [Flow Rate]."
                    adblX_FR = Nothing
                    adblY_FR = Nothing
                    GoTo end_of_group3
                Else
                    StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing " & CStr(intRowsTotal_FR) & " [Flow Rate] records. "
                End If

                ' Flow rate is subset 2 and starts at twice Points, so 600 in the example above.
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, intMaxRowsCount * 2, intRowsTotal_FR, adblX_FR, 0)
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, intMaxRowsCount * 2, intRowsTotal_FR, adblY_FR, 0)
            Catch exErrP2
                MessageBox.Show("Unable to draw [Flow Rate] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

end_of_group3:
            PegoAll.PeGrid.WorkingAxis = 0
            ' Rebuilds the chart image from the new settings before repainting.
            PegoAll.PeFunction.ReinitializeResetImage()
            PegoAll.Refresh()
        Catch exErrFinal
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Two-subset version: new GWE on the upper axis and flow rate as bars on the lower axis, one
    ''' subset per axis.
    ''' </summary>
    Private Sub DrawResultGraphWithNewDataOnly()
        Dim intMaxRowsCount As Integer
        Dim exError As Exception
        Dim exErrP2 As Exception
        Dim exErrFinal As Exception


        Try
            strCurrentSelectedSampleLocation = cboLocation.SelectedItem.ToString
            PreLoadGWEDataset1()
            PreLoadFRDataset3()
            GeneralGraphSetup()

            PegoAll.PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.TwoDecimals
            PegoAll.PeData.DateTimeMode = True
            PegoAll.PeData.UsingXDataii = True
            PegoAll.PeData.UsingYDataii = True

            PegoAll.PeData.Subsets = 2
            PegoAll.PeColor.SubsetColors(0) = Color.DarkBlue
            PegoAll.PeColor.SubsetColors(1) = Color.Black

            PegoAll.PeGrid.MultiAxesSubsets(0) = 1
            PegoAll.PeGrid.MultiAxesSubsets(1) = 1
            PegoAll.PeGrid.MultiAxesProportions(0) = 0.65
            PegoAll.PeGrid.MultiAxesProportions(1) = 0.35
            PegoAll.PeGrid.Option.MultiAxesSeparators = Gigasoft.ProEssentials.Enums.MultiAxesSeparators.None
            PegoAll.PeGrid.Option.MultiAxisStyle = Gigasoft.ProEssentials.Enums.MultiAxisStyle.GroupAllAxes

            ' Existing GWE is not loaded here, so only two counts decide the slot size.
            intMaxRowsCount = 0
            If intMaxRowsCount <= intRowsTotal Then
                intMaxRowsCount = intRowsTotal
            End If
            If intMaxRowsCount <= intRowsTotal_FR Then
                intMaxRowsCount = intRowsTotal_FR
            End If

            Try
                If intRowsTotal < 1 Then
                    StatusBarPanel1.Text = "No records returned for [Groundwater Elevation]."
                    GoTo end_of_group1
                Else
                    StatusBarPanel1.Text = "Showing " & CStr(intRowsTotal) & " [Groundwater Elevation] records. "
                End If
                PegoAll.PeGrid.WorkingAxis = 0

                ' set the amount of data
                PegoAll.PeData.Points = intMaxRowsCount

                ' 1 set main data X, Y
                PegoAll.PeString.XAxisLabel = ""
                PegoAll.PeString.YAxisLabel = g_strFieldNameGWE
                PegoAll.PeData.Xii.Clear()
                PegoAll.PeData.Yii.Clear()

                ' 1.1 give main X and Y data values
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, 0, intRowsTotal, adblX, 0)
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, 0, intRowsTotal, adblY, 0)

                txtGreen.Text = CStr(dblMax)
                txtRed.Text = CStr(dblMin)
                txtYellow.Text = CStr((dblMax + dblMin) / 2)

            Catch exError
                MessageBox.Show("Unable to draw [Groundwater Elevation] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

' The flow-rate group runs even when the GWE group was skipped.
end_of_group1:
            PegoAll.PeGrid.WorkingAxis = 0

            Try
                PegoAll.PeGrid.WorkingAxis = 1
                PegoAll.PeString.YAxisLabel = g_strFieldNameFR
                PegoAll.PePlot.Method = Gigasoft.ProEssentials.Enums.SGraphPlottingMethod.Bar
                If intRowsTotal_FR < 1 Then
                    StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for [Flow Rate]."
                    adblX_FR = Nothing
                    adblY_FR = Nothing
                    GoTo end_of_group3
                Else
                    StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing " & CStr(intRowsTotal_FR) & " [Flow Rate] records. "
                End If

                ' Flow rate is subset 1 in this layout, so it starts at Points rather than twice
                ' Points.
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, intMaxRowsCount, intRowsTotal_FR, adblX_FR, 0)
                Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, intMaxRowsCount, intRowsTotal_FR, adblY_FR, 0)
            Catch exErrP2
                MessageBox.Show("Unable to draw [Flow Rate] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try

end_of_group3:
            PegoAll.PeGrid.WorkingAxis = 0
            PegoAll.PeFunction.ReinitializeResetImage()
            PegoAll.Refresh()
        Catch exErrFinal
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Chart custom-menu clicks: the item index is passed on, and the checkbox picks the handler
    ''' that matches the subset layout on screen.
    ''' </summary>
    Private Sub PegoAll_PeCustomMenu(ByVal sender As Object, ByVal e As Gigasoft.ProEssentials.EventArg.CustomMenuEventArgs) Handles PegoAll.PeCustomMenu
        Try
            If chkNewDataOnly.Checked = True Then
                MenuForNewDataOnly(e.MenuIndex)
            Else
                MenuForAllData(e.MenuIndex)
            End If
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on the point under the chart cursor in the two-subset graph. Item 1 copies a level to
    ''' the static water level; item 3 sets the pumping level and flow rate and computes specific
    ''' capacity.
    ''' </summary>
    Private Sub MenuForNewDataOnly(ByVal intGivemMenuIndex As Integer)
        Dim dblYvalue_Selected As Double
        Dim dblYvalue As Double
        ' Subset and point index come from the data cursor set up in GeneralGraphSetup, and the
        ' point index is used directly as an array index.
        Dim intCurrentSubset As Integer = PegoAll.PeUserInterface.Cursor.Subset
        Dim intCurrentRecord As Long = PegoAll.PeUserInterface.Cursor.Point
        Dim blnFRfound As Boolean
        Dim intXcount As Integer
        Dim blnSWLfound As Boolean
        Dim intXcount2 As Integer
        Dim exErrRoot As Exception

        Try
            Select Case intCurrentSubset
                ' Subset 0 is the new GWE series, so the clicked value itself is the level.
                Case 0
                    dblYvalue_Selected = adblY(intCurrentRecord)

                    If intGivemMenuIndex = 1 Then
                        ' assign SWL
                        txtStaticWaterLevel.Text = CStr(dblYvalue_Selected)
                        Exit Sub
                    End If
                    If intGivemMenuIndex = 2 Then
                        ' nothing here
                        MsgBox("Not ready yet")
                        Exit Sub
                    End If
                    If intGivemMenuIndex = 3 Then
                        ' calculate specific capacity
                        txtPumpingLevel.Text = CStr(dblYvalue_Selected)

                        If adblY_FR Is Nothing Then
                            txtFlowRate.Text = "N/A"
                            Exit Sub
                        End If

                        ' Finds the flow rate in effect at the clicked time: the first flow-rate
                        ' sample later than it, then the one before. Times 1.0, 2.0 and 3.0 with a
                        ' click at 2.5 stop at index 2 and use index 1's rate.
                        dblYvalue = adblY_FR(adblY_FR.Length - 1)
                        blnFRfound = False

                        For intXcount = 0 To adblX_FR.Length - 1
                            If adblX_FR(intXcount) > adblX(intCurrentRecord) Then
                                ' If even the first flow-rate sample is later than the click, no
                                ' rate was in effect yet and the search fails.
                                If intXcount = 0 Then
                                    blnFRfound = False
                                    Exit For
                                End If
                                dblYvalue = adblY_FR(intXcount - 1)
                                blnFRfound = True
                                Exit For
                            ElseIf (intXcount = adblX_FR.Length - 1) AndAlso (adblX_FR(intXcount) = adblX(intCurrentRecord)) Then
                                dblYvalue = adblY_FR(intXcount - 1)
                                blnFRfound = True
                                Exit For
                            End If
                        Next

                        ' A failed search, for example when every flow-rate sample is earlier than
                        ' the click, shows N/A and clears the capacity.
                        If blnFRfound = False Then
                            txtFlowRate.Text = "N/A"
                            txtSpecificCapacity.Text = ""
                        Else
                            txtFlowRate.Text = CStr(dblYvalue)
                            ' Computed only when both the level and the rate are known.
                            CalculateSC()
                        End If
                    End If

                ' Subset 1 is flow rate: its value is taken directly, and the level is the GWE
                ' sample in effect at that time, found by the same search in reverse.
                Case 1
                    dblYvalue = adblY_FR(intCurrentRecord)
                    txtFlowRate.Text = CStr(dblYvalue)

                    If adblY Is Nothing Then
                        txtPumpingLevel.Text = "N/A"
                        Exit Sub
                    End If

                    blnSWLfound = False

                    For intXcount2 = 0 To adblX.Length - 1
                        If adblX(intXcount2) > adblX_FR(intCurrentRecord) Then
                            If intXcount2 = 0 Then
                                blnSWLfound = False
                                Exit For
                            End If
                            dblYvalue_Selected = adblY(intXcount2 - 1)
                            blnSWLfound = True
                            Exit For
                        ElseIf (intXcount2 = adblX.Length - 1) AndAlso (adblX(intXcount2) = adblX_FR(intCurrentRecord)) Then
                            dblYvalue_Selected = adblY(intXcount2 - 1)
                            blnSWLfound = True
                            Exit For
                        End If
                    Next
                    ' Item 1 clears the static level when no GWE sample precedes the flow-rate
                    ' time.
                    If intGivemMenuIndex = 1 Then
                        ' assign SWL
                        If blnSWLfound = False Then
                            txtStaticWaterLevel.Text = ""
                        Else
                            txtStaticWaterLevel.Text = CStr(dblYvalue_Selected)
                        End If
                        Exit Sub
                    End If
                    If intGivemMenuIndex = 2 Then
                        ' nothing here
                        MsgBox("Not ready yet")
                        Exit Sub
                    End If

                    If intGivemMenuIndex = 3 Then
                        ' calculate specific capacity
                        If blnSWLfound = False Then
                            txtPumpingLevel.Text = "N/A"
                            txtSpecificCapacity.Text = ""
                        Else
                            txtPumpingLevel.Text = CStr(dblYvalue_Selected)
                            CalculateSC()
                        End If

                    End If

                Case Else
                    Exit Sub

            End Select
            PegoAll.PeFunction.ReinitializeResetImage()

        Catch exErrRoot
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same actions for the three- and four-subset graphs: subset 0 new GWE, 1 existing GWE, 2 flow
    ''' rate, 3 barometric pressure. Item 5 on a BP point applies the BP correction.
    ''' </summary>
    Private Sub MenuForAllData(ByVal intGivemMenuIndex As Integer)
        Dim dblYvalue_Selected As Double
        Dim dblYvalue As Double
        Dim dblBpSelectedValue As Double
        Dim intCurrentSubset As Integer = PegoAll.PeUserInterface.Cursor.Subset
        Dim intCurrentRecord As Long = PegoAll.PeUserInterface.Cursor.Point
        Dim blnFRfound As Boolean
        Dim intXcount As Integer
        Dim blnFRfoundExtra As Boolean
        Dim intXcountExtra As Integer
        Dim blnSWLfound As Boolean
        Dim intSWLxcount As Integer
        Dim blnFoundBP As Boolean
        Dim dblBPtenative As Double

        Dim frmTemp As frmUserInputBPCorrection
        Dim intBpCurrentRecord, intBpCorrectedCurrentRecord As Long
        Dim exErrRoot As Exception


        Try
            Select Case intCurrentSubset
                ' Subset 0 is the new GWE series; the flow-rate search below matches
                ' MenuForNewDataOnly.
                Case 0
                    dblYvalue_Selected = adblY(intCurrentRecord)

                    If intGivemMenuIndex = 1 Then
                        ' assign SWL
                        txtStaticWaterLevel.Text = CStr(dblYvalue_Selected)
                        Exit Sub
                    End If
                    If intGivemMenuIndex = 2 Then
                        ' nothing here
                        MsgBox("Not ready yet")
                        Exit Sub
                    End If
                    If intGivemMenuIndex = 3 Then
                        ' calculate specific capacity
                        txtPumpingLevel.Text = CStr(dblYvalue_Selected)

                        If adblY_FR Is Nothing Then
                            txtFlowRate.Text = "N/A"
                            Exit Sub
                        End If

                        dblYvalue = adblY_FR(adblY_FR.Length - 1)
                        blnFRfound = False

                        For intXcount = 0 To adblX_FR.Length - 1
                            If adblX_FR(intXcount) > adblX(intCurrentRecord) Then
                                If intXcount = 0 Then
                                    blnFRfound = False
                                    Exit For
                                End If
                                dblYvalue = adblY_FR(intXcount - 1)
                                blnFRfound = True
                                Exit For
                            ElseIf (intXcount = adblX_FR.Length - 1) AndAlso (adblX_FR(intXcount) = adblX(intCurrentRecord)) Then
                                dblYvalue = adblY_FR(intXcount - 1)
                                blnFRfound = True
                                Exit For
                            End If
                        Next

                        If blnFRfound = False Then
                            txtFlowRate.Text = "N/A"
                            txtSpecificCapacity.Text = ""
                        Else
                            txtFlowRate.Text = CStr(dblYvalue)
                            CalculateSC()
                        End If
                    End If

                ' Existing GWE: the same actions as subset 0, but the search uses the existing
                ' series' times.
                Case 1
                    dblYvalue_Selected = adblY_Extra(intCurrentRecord)

                    If intGivemMenuIndex = 1 Then
                        ' assign SWL
                        txtStaticWaterLevel.Text = CStr(dblYvalue_Selected)
                        Exit Sub
                    End If
                    If intGivemMenuIndex = 2 Then
                        ' nothing here
                        MsgBox("Not ready yet")
                        Exit Sub
                    End If
                    If intGivemMenuIndex = 3 Then
                        ' calculate specific capacity
                        txtPumpingLevel.Text = CStr(dblYvalue_Selected)

                        If adblY_FR Is Nothing Then
                            txtFlowRate.Text = "N/A"
                            Exit Sub
                        End If

                        dblYvalue = adblY_FR(adblY_FR.Length - 1)
                        blnFRfoundExtra = False

                        For intXcountExtra = 0 To adblX_FR.Length - 1
                            If adblX_FR(intXcountExtra) > adblX_Extra(intCurrentRecord) Then
                                If intXcountExtra = 0 Then
                                    blnFRfoundExtra = False
                                    Exit For
                                End If
                                dblYvalue = adblY_FR(intXcountExtra - 1)
                                blnFRfoundExtra = True
                                Exit For
                            ElseIf (intXcountExtra = adblX_FR.Length - 1) AndAlso (adblX_FR(intXcountExtra) = adblX_Extra(intCurrentRecord)) Then
                                dblYvalue = adblY_FR(intXcountExtra - 1)
                                blnFRfoundExtra = True
                                Exit For
                            End If
                        Next

                        If blnFRfoundExtra = False Then
                            txtFlowRate.Text = "N/A"
                            txtSpecificCapacity.Text = ""
                        Else
                            txtFlowRate.Text = CStr(dblYvalue)
                            CalculateSC()
                        End If
                    End If

                ' For a flow-rate point the level is looked up in existing GWE first and, only if
                ' none is found there, in new GWE.
                Case 2
                    dblYvalue = adblY_FR(intCurrentRecord)
                    txtFlowRate.Text = CStr(dblYvalue)

                    ' And evaluates both sides; the handler stops only when both series are
                    ' missing.
                    If (adblY_Extra Is Nothing) And (adblY Is Nothing) Then
                        txtPumpingLevel.Text = "N/A"
                        Exit Sub
                    End If

                    blnSWLfound = False

                    ' look in the existing GWE data first
                    If adblY_Extra Is Nothing Then
                    Else
                        For intSWLxcount = 0 To adblX_Extra.Length - 1
                            If adblX_Extra(intSWLxcount) > adblX_FR(intCurrentRecord) Then
                                If intSWLxcount = 0 Then
                                    blnSWLfound = False
                                    Exit For
                                End If
                                dblYvalue_Selected = adblY_Extra(intSWLxcount - 1)
                                blnSWLfound = True
                                Exit For
                            ElseIf (intSWLxcount = adblX_Extra.Length - 1) AndAlso (adblX_Extra(intSWLxcount) = adblX_FR(intCurrentRecord)) Then
                                dblYvalue_Selected = adblY_Extra(intSWLxcount - 1)
                                blnSWLfound = True
                                Exit For
                            End If
                        Next
                    End If

                    ' then in the new GWE data
                    If blnSWLfound = True Then
                    Else
                        ' The GoTo skips the second search when there are no new GWE data, and
                        ' Step3 then uses whatever the first search found.
                        If adblY Is Nothing Then
                            GoTo Step3
                        End If

                        For intSWLxcount = 0 To adblX.Length - 1
                            If adblX(intSWLxcount) > adblX_FR(intCurrentRecord) Then
                                If intSWLxcount = 0 Then
                                    blnSWLfound = False
                                    Exit For
                                End If
                                dblYvalue_Selected = adblY(intSWLxcount - 1)
                                blnSWLfound = True
                                Exit For
                            ElseIf (intSWLxcount = adblX.Length - 1) AndAlso (adblX(intSWLxcount) = adblX_FR(intCurrentRecord)) Then
                                dblYvalue_Selected = adblY(intSWLxcount - 1)
                                blnSWLfound = True
                                Exit For
                            End If
                        Next
                    End If

Step3:

                    If intGivemMenuIndex = 1 Then
                        ' assign SWL
                        If blnSWLfound = False Then
                            txtStaticWaterLevel.Text = ""
                        Else
                            txtStaticWaterLevel.Text = CStr(dblYvalue_Selected)
                        End If
                        Exit Sub
                    End If
                    If intGivemMenuIndex = 2 Then
                        ' nothing here
                        MsgBox("Not ready yet")
                        Exit Sub
                    End If

                    If intGivemMenuIndex = 3 Then
                        ' calculate specific capacity
                        If blnSWLfound = False Then
                            txtPumpingLevel.Text = "N/A"
                            txtSpecificCapacity.Text = ""
                        Else
                            txtPumpingLevel.Text = CStr(dblYvalue_Selected)
                            CalculateSC()
                        End If

                    End If

                ' The BP subset exists only in the four-subset graph drawn by cmnuBP_Click.
                Case 3
                    ' BP data subset
                    ' need to know if data is loaded
                    If blnBPdataLoaded = False Then
                        Exit Sub
                    End If

                    If intGivemMenuIndex = 5 Then
                        ' apply the BP correction to the GWE data
                        If (adblY_Extra Is Nothing) Or (adblY Is Nothing) Then
                            Exit Sub
                        End If

                        ' The dialog shows the clicked BP time and value with the last factor.
                        ' Only a confirmed dialog continues, and its factor is kept for next time.
                        frmTemp = New frmUserInputBPCorrection

                        dblBpSelectedValue = adblY_BP(intCurrentRecord)
                        datBpSelectedStartDateTime = DateTime.FromOADate(adblX_BP(intCurrentRecord))
                        frmTemp.SelectedFactor = dblBPFactor
                        frmTemp.SelectedLocationName = strCurrentSelectedSampleLocation
                        frmTemp.SelectedDateTime = datBpSelectedStartDateTime
                        frmTemp.SelectedBpValue = dblBpSelectedValue.ToString
                        frmTemp.ShowDialog()

                        If frmTemp.OpenSuccessfully = False Then
                            Exit Sub
                        End If

                        dblBPFactor = frmTemp.SelectedFactor

                        ' The correction needs existing GWE readings after the chosen BP time; if
                        ' the last one is not later, nothing is changed.
                        If adblX_Extra(adblX_Extra.Length - 1) <= adblX_BP(intCurrentRecord) Then
                            MessageBox.Show("Your GWE data it earlier than the entire BP data", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Exit Sub
                        End If

                        blnFoundBP = False
                        intBpCurrentRecord = intCurrentRecord
                        dblBPtenative = adblY_BP(intCurrentRecord)

                        ' Rebuilds adblY from adblY_Extra. Readings before the BP start are copied
                        ' unchanged. From the first reading at or after it, each adds factor times
                        ' the BP change since the start, and the BP index advances when a reading
                        ' reaches it. Factor 0.5, start BP 30.0 and BP now 30.4 add 0.2.
                        For intBpCorrectedCurrentRecord = 0 To adblX_Extra.Length - 1
                            If adblX_Extra(intBpCorrectedCurrentRecord) >= adblX_BP(intBpCurrentRecord) Then
                                If blnFoundBP = False Then
                                    ' Records the first corrected index for
                                    ' cmnuExportGWEBPC_Click.
                                    lngBPX = intBpCorrectedCurrentRecord
                                End If
                                adblY(intBpCorrectedCurrentRecord) = adblY_Extra(intBpCorrectedCurrentRecord) + dblBPFactor * (adblY_BP(intBpCurrentRecord) - dblBpSelectedValue)
                                intBpCurrentRecord = intBpCurrentRecord + 1
                                blnFoundBP = True
                            Else ' the BP has to be continue after the first valid data point
                                If blnFoundBP = True Then
                                    adblY(intBpCorrectedCurrentRecord) = adblY_Extra(intBpCorrectedCurrentRecord) + dblBPFactor * (adblY_BP(intBpCurrentRecord) - dblBpSelectedValue)
                                Else
                                    adblY(intBpCorrectedCurrentRecord) = adblY_Extra(intBpCorrectedCurrentRecord)
                                End If
                            End If
                        Next

                        ' re-draw the entire 4 subset
                        GeneralGraphSetup()
                        DrawResultGraphWithAll4SubSetsData()
                        Exit Sub
                    End If
                    Exit Sub

                Case Else
                    Exit Sub

            End Select
            PegoAll.PeFunction.ReinitializeResetImage()

        Catch exErrRoot
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Specific capacity = flow rate / (static level - pumping level), so 50 / (120 - 110) = 5. It
    ''' returns False and clears the result when any box fails CDbl, for example 'N/A'.
    ''' </summary>
    Private Function CalculateSC() As Boolean
        Dim dblQ As Double, dblsc As Double
        Dim dblSWL As Double, dblPL As Double
        Dim exErrRoot As Exception

        Try
            dblQ = CDbl(txtFlowRate.Text)
            dblSWL = CDbl(txtStaticWaterLevel.Text)
            dblPL = CDbl(txtPumpingLevel.Text)


            ' Double division does not throw: equal levels give infinity, or NaN for zero flow,
            ' and that is shown as its text form.
            dblsc = dblQ / (dblSWL - dblPL)
            txtSpecificCapacity.Text = CStr(dblsc)
            Return (True)
        Catch ex As Exception
            txtSpecificCapacity.Text = ""
            Return (False)
        End Try
    End Function

    Private Sub btnCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalculate.Click
        CalculateSC()
    End Sub

    ''' <summary>
    ''' Loads all rows of the location's import table into GWEResult and builds adblX, adblY and the
    ''' min and max. Any exception is swallowed, so callers carry on with whatever state was left.
    ''' </summary>
    Private Sub PreLoadGWEDataset1()
        Dim daoGWE As New OleDbDataAdapter()
        Dim intRowsCount As Integer
        Dim dblOriginValue As Double
        Dim i As Integer
        Dim excErr As Exception
        Dim blnMissingDateField As Boolean
        Dim blnMissingNumField As Boolean
        Dim intMissingDateCount As Integer
        Dim intMissingNumCount As Integer
        Dim strTargetTable As String
        Dim drwInfo As DataRow
        Dim intSelectedIndex As Integer
        Dim strSQL As String
        Dim strMissingRecordsInfo As String
        Dim strMissingRecordsWarn As String

        intSelectedIndex = cboLocation.SelectedIndex
        drwInfo = dtbFileWellTableInfo.Rows(intSelectedIndex)
        strTargetTable = drwInfo(9)

        blnMissingDateField = False
        blnMissingNumField = False

        Try
            strSQL = "SELECT *  FROM " & strTargetTable
            daoGWE.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            ' Clear empties every table of the shared data set, so this and the later PreLoad
            ' fills replace rows instead of appending to the previous location's.
            dstCurrentDataSet.Clear()

            ' Column 0 is read as the date and column 1 as the value, by position.
            daoGWE.Fill(dstCurrentDataSet, "GWEResult")
            intRowsTotal = dstCurrentDataSet.Tables("GWEResult").Rows.Count

            ' No rows: the arrays become Nothing and the count 0, which the draw routines and menu
            ' handlers check.
            If intRowsTotal < 1 Then
                StatusBarPanel1.Text = "No records returned for [Groundwater Elevation]."
                adblX = Nothing
                adblY = Nothing
                Exit Sub
            Else
                StatusBarPanel1.Text = "Showing " & CStr(intRowsTotal) & " [Groundwater Elevation] records. "
            End If

            ' Sentinels of minus and plus one billion let the first valid value replace both; if
            ' no value is numeric, they stay and reach the threshold boxes.
            dblMax = -1000000000
            dblMin = 1000000000
            ReDim adblX(intRowsTotal - 1)
            ReDim adblY(intRowsTotal - 1)

            intMissingDateCount = 0
            intMissingNumCount = 0
            blnMissingDateField = False
            blnMissingNumField = False

            For i = 0 To intRowsTotal - 1
                ' A row without a date keeps 0 in both arrays from the ReDim and is only counted.
                If Len(dstCurrentDataSet.Tables("GWEResult").Rows(i)(0).ToString) = 0 Then
                    intMissingDateCount += 1
                    blnMissingDateField = True
                Else
                    ' Dates are parsed from text in the current culture and stored as OLE
                    ' automation day numbers, so noon on a day is that day's number plus 0.5.
                    adblX(i) = CDate(dstCurrentDataSet.Tables("GWEResult").Rows(i)(0).ToString).ToOADate
                    ' Null and non-numeric values are plotted as -1 and left out of the min and
                    ' max.
                    If dstCurrentDataSet.Tables("GWEResult").Rows(i)(1) Is DBNull.Value Then
                        intMissingNumCount += 1
                        blnMissingNumField = True
                        adblY(i) = -1
                    ElseIf IsNumeric(dstCurrentDataSet.Tables("GWEResult").Rows(i)(1)) Then
                        dblOriginValue = CDbl(dstCurrentDataSet.Tables("GWEResult").Rows(i)(1))
                        If dblOriginValue >= dblMax Then
                            dblMax = dblOriginValue
                        End If
                        If dblOriginValue <= dblMin Then
                            dblMin = dblOriginValue
                        End If
                        adblY(i) = dblOriginValue
                    Else
                        adblY(i) = -1
                        intMissingNumCount += 1
                        blnMissingNumField = True
                    End If
                End If
            Next

            strMissingRecordsWarn = ""

            strMissingRecordsInfo = "Total Recods for [Groundwater Elevation]: " & CStr(intRowsTotal) & vbCrLf

            ' Problem rows are reported in one message after the loop, not row by row.
            If (blnMissingDateField = True) Or (blnMissingNumField = True) Then
                If blnMissingDateField = True Then
                    strMissingRecordsWarn = strMissingRecordsInfo & CStr(intMissingDateCount) & " records returned without sample date not showing in the graph."
                End If
                If blnMissingNumField = True Then
                    If Len(strMissingRecordsWarn) Then
                        strMissingRecordsWarn = strMissingRecordsInfo & CStr(intMissingNumCount) & " records returned invalid numeric values showing as -1 in the graph."
                    Else
                        strMissingRecordsWarn = strMissingRecordsInfo & strMissingRecordsWarn & vbCrLf & _
                                                CStr(intMissingNumCount) & " records returned invalid numeric values showing as -1 in the graph"
                    End If
                End If

                MessageBox.Show(strMissingRecordsWarn, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If


        Catch excErr

        End Try
    End Sub

    ''' <summary>
    ''' Loads tData rows for the GWE parameter at the current location into ExtraResult and builds
    ''' adblX_Extra and adblY_Extra. It relies on PreLoadGWEDataset1 having cleared the data set.
    ''' </summary>
    Private Sub PreLoadExtraGWEDataset2()
        Dim daoExtraGWE As New OleDbDataAdapter()
        Dim blnMissingDateField As Boolean = False
        Dim blnMissingNumField As Boolean = False
        Dim dblOriginValue As Double
        Dim intMissingDateCount As Integer
        Dim intMissingNumCount As Integer
        Dim i As Integer
        Dim strFullSQL As String
        Dim strMissingRecordsWarn As String
        Dim strSQL As String
        Dim strSQL_Body As String
        Dim strMissingRecordsInfo As String
        Dim exe2surErr As Exception

        Try
            strSQL_Body = " Where tData.Parameter = ? AND tData.SampleLocation = ? ORDER BY tData.SampleDate"
            strFullSQL = "SELECT tData.SampleDate, tData.GraphicResult FROM tData " & strSQL_Body

            daoExtraGWE.SelectCommand = New OleDbCommand(strFullSQL, cnnTargetAccess)
            daoExtraGWE.SelectCommand.Parameters.AddWithValue("@Parameter", g_strFieldNameGWE)
            ' Reads the field rather than the combo, so callers set
            ' strCurrentSelectedSampleLocation first.
            daoExtraGWE.SelectCommand.Parameters.AddWithValue("@SampleLocation", strCurrentSelectedSampleLocation)
            ' Rows come back ordered by SampleDate; the menu handlers' searches stop at the first
            ' later sample and depend on that order.
            daoExtraGWE.Fill(dstCurrentDataSet, "ExtraResult")
            intRowsTotal_Extra = dstCurrentDataSet.Tables("ExtraResult").Rows.Count

            If intRowsTotal_Extra < 1 Then
                StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for existing [Groundwater Elevation]."
                adblX_Extra = Nothing
                adblY_Extra = Nothing
                Exit Sub
            Else
                StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing extra existing " & CStr(intRowsTotal_Extra) & " [Groundwater Elevation] records. "
            End If

            intMissingDateCount = 0
            intMissingNumCount = 0
            blnMissingDateField = False
            blnMissingNumField = False
            ReDim adblX_Extra(intRowsTotal_Extra - 1)
            ReDim adblY_Extra(intRowsTotal_Extra - 1)
            For i = 0 To intRowsTotal_Extra - 1
                If Len(dstCurrentDataSet.Tables("ExtraResult").Rows(i)(0).ToString) = 0 Then
                    intMissingDateCount += 1
                    blnMissingDateField = True
                Else
                    adblX_Extra(i) = CDate(dstCurrentDataSet.Tables("ExtraResult").Rows(i)(0).ToString).ToOADate
                    If dstCurrentDataSet.Tables("ExtraResult").Rows(i)(1) Is DBNull.Value Then
                        intMissingNumCount += 1
                        blnMissingNumField = True
                        adblY_Extra(i) = -1
                    ElseIf IsNumeric(dstCurrentDataSet.Tables("ExtraResult").Rows(i)(1)) Then
                        dblOriginValue = CDbl(dstCurrentDataSet.Tables("ExtraResult").Rows(i)(1))
                        adblY_Extra(i) = dblOriginValue
                    Else
                        adblY_Extra(i) = -1
                        intMissingNumCount += 1
                        blnMissingNumField = True
                    End If
                End If
            Next

            strMissingRecordsWarn = ""
            strMissingRecordsInfo = "Total Recods for existing [Groundwater Elevation]: " & CStr(intRowsTotal_Extra) & vbCrLf

            If (blnMissingDateField = True) Or (blnMissingNumField = True) Then
                If blnMissingDateField = True Then
                    strMissingRecordsWarn = strMissingRecordsInfo & CStr(intMissingDateCount) & " records returned without sample date not showing in the graph."
                End If
                If blnMissingNumField = True Then
                    If Len(strMissingRecordsWarn) Then
                        strMissingRecordsWarn = strMissingRecordsInfo & CStr(intMissingNumCount) & " records returned invalid numeric values showing as -1 in the graph."
                    Else
                        strMissingRecordsWarn = strMissingRecordsInfo & strMissingRecordsWarn & vbCrLf & _
                                                CStr(intMissingNumCount) & " records returned invalid numeric values showing as -1 in the graph"
                    End If
                End If

                MessageBox.Show(strMissingRecordsWarn, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch exe2surErr
        End Try
    End Sub

    ''' <summary>
    ''' Loads the location's flow-rate rows from tData into FlowRateResult and builds adblX_FR and
    ''' adblY_FR the same way.
    ''' </summary>
    Private Sub PreLoadFRDataset3()
        Dim daoFR As New OleDbDataAdapter()
        Dim blnMissingDateField As Boolean = False
        Dim blnMissingNumField As Boolean = False
        Dim dblOriginValue As Double
        Dim intMissingDateCount As Integer
        Dim intMissingNumCount As Integer
        Dim i As Integer
        Dim strLocationSQL As String
        Dim strFullSQL As String
        Dim strMissingRecordsWarn As String
        Dim strSQL As String
        Dim strSQL_Body As String
        Dim strMissingRecordsInfo As String
        Dim exe3surErr As Exception

        Try
            strSQL_Body = " Where tData.Parameter = ? AND tData.SampleLocation = ? ORDER BY tData.SampleDate"
            strFullSQL = "SELECT tData.SampleDate, tData.GraphicResult FROM tData " & strSQL_Body

            daoFR.SelectCommand = New OleDbCommand(strFullSQL, cnnTargetAccess)
            ' Only the parameter name differs from the existing-GWE query.
            daoFR.SelectCommand.Parameters.AddWithValue("@Parameter", g_strFieldNameFR)
            daoFR.SelectCommand.Parameters.AddWithValue("@SampleLocation", strCurrentSelectedSampleLocation)

            daoFR.Fill(dstCurrentDataSet, "FlowRateResult")
            intRowsTotal_FR = dstCurrentDataSet.Tables("FlowRateResult").Rows.Count

            ' With no rows the arrays become Nothing, which the menu handlers turn into 'N/A'.
            If intRowsTotal_FR < 1 Then
                StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for [Flow Rate]."
                adblX_FR = Nothing
                adblY_FR = Nothing
                Exit Sub
            Else
                StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing " & CStr(intRowsTotal_FR) & " [Flow Rate] records. "
            End If

            intMissingDateCount = 0
            intMissingNumCount = 0
            blnMissingDateField = False
            blnMissingNumField = False
            ReDim adblX_FR(intRowsTotal_FR - 1)
            ReDim adblY_FR(intRowsTotal_FR - 1)
            For i = 0 To intRowsTotal_FR - 1
                If Len(dstCurrentDataSet.Tables("FlowRateResult").Rows(i)(0).ToString) = 0 Then
                    intMissingDateCount += 1
                    blnMissingDateField = True
                Else
                    adblX_FR(i) = CDate(dstCurrentDataSet.Tables("FlowRateResult").Rows(i)(0).ToString).ToOADate
                    If dstCurrentDataSet.Tables("FlowRateResult").Rows(i)(1) Is DBNull.Value Then
                        intMissingNumCount += 1
                        blnMissingNumField = True
                        adblY_FR(i) = -1
                    ElseIf IsNumeric(dstCurrentDataSet.Tables("FlowRateResult").Rows(i)(1)) Then
                        dblOriginValue = CDbl(dstCurrentDataSet.Tables("FlowRateResult").Rows(i)(1))
                        adblY_FR(i) = dblOriginValue
                    Else
                        adblY_FR(i) = -1
                        intMissingNumCount += 1
                        blnMissingNumField = True
                    End If
                End If
            Next

            strMissingRecordsWarn = ""
            strMissingRecordsInfo = "Total Recods for [Flow Rate]: " & CStr(intRowsTotal_FR) & vbCrLf

            If (blnMissingDateField = True) Or (blnMissingNumField = True) Then
                If blnMissingDateField = True Then
                    strMissingRecordsWarn = strMissingRecordsInfo & CStr(intMissingDateCount) & " records returned without sample date not showing in the graph."
                End If
                If blnMissingNumField = True Then
                    If Len(strMissingRecordsWarn) Then
                        strMissingRecordsWarn = strMissingRecordsInfo & CStr(intMissingNumCount) & " records returned invalid numeric values showing as -1 in the graph."
                    Else
                        strMissingRecordsWarn = strMissingRecordsInfo & strMissingRecordsWarn & vbCrLf & _
                                                CStr(intMissingNumCount) & " records returned invalid numeric values showing as -1 in the graph"
                    End If
                End If

                MessageBox.Show(strMissingRecordsWarn, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch exe3surErr
        End Try
    End Sub

    ''' <summary>
    ''' Sets the look and interaction shared by all graph layouts: the title from the location, the
    ''' data-point cursor, zooming and the custom menu the menu handlers switch on.
    ''' </summary>
    Private Sub GeneralGraphSetup()
        Try
            PegoAll.PeConfigure.PrepareImages = True
            PegoAll.PeConfigure.TextShadows = Gigasoft.ProEssentials.Enums.TextShadows.Shadows
            PegoAll.PeFont.FontSize = Gigasoft.ProEssentials.Enums.FontSize.Medium
            PegoAll.PeFont.Fixed = True
            PegoAll.PeAnnotation.Show = True
            PegoAll.PeLegend.Show = False

            PegoAll.PeColor.BitmapGradientMode = True
            PegoAll.PeColor.QuickStyle = Gigasoft.ProEssentials.Enums.QuickStyle.LightNoBorder

            PegoAll.PeString.MainTitle = cboLocation.SelectedItem.ToString
            PegoAll.PeString.SubTitle = ""

            PegoAll.PeGrid.LineControl = Gigasoft.ProEssentials.Enums.GridLineControl.None

            PegoAll.PePlot.MarkDataPoints = True
            PegoAll.PePlot.DataShadows = Gigasoft.ProEssentials.Enums.DataShadows.None
            PegoAll.PePlot.Option.GradientBars = 8
            PegoAll.PePlot.Option.LineShadows = True

            PegoAll.PeUserInterface.Menu.Help = Gigasoft.ProEssentials.Enums.MenuControl.Show
            ' The menu index is the position here: 1 assigns SWL, 2 drawdown, 3 specific capacity,
            ' 5 BP correction. Entries 0 and 4 hold '|', and no handler acts on them.
            PegoAll.PeUserInterface.Menu.CustomMenuText(0) = "|"
            PegoAll.PeUserInterface.Menu.CustomMenuText(1) = "Assign Cuurent GWE as SWL"
            PegoAll.PeUserInterface.Menu.CustomMenuText(2) = "Show Drawdown"
            PegoAll.PeUserInterface.Menu.CustomMenuText(3) = "Calculate Specific Capacity"
            PegoAll.PeUserInterface.Menu.CustomMenuText(4) = "|"
            PegoAll.PeUserInterface.Menu.CustomMenuText(5) = "Choose the starting time and apply BP-GWE correction"

            PegoAll.PeUserInterface.Menu.CustomMenuLocation(0) = Gigasoft.ProEssentials.Enums.CustomMenuLocation.Bottom
            PegoAll.PeUserInterface.Menu.CustomMenuLocation(1) = Gigasoft.ProEssentials.Enums.CustomMenuLocation.Bottom
            PegoAll.PeUserInterface.Menu.CustomMenuLocation(2) = Gigasoft.ProEssentials.Enums.CustomMenuLocation.Bottom
            PegoAll.PeUserInterface.Menu.CustomMenuLocation(3) = Gigasoft.ProEssentials.Enums.CustomMenuLocation.Bottom
            PegoAll.PeUserInterface.Menu.CustomMenuLocation(4) = Gigasoft.ProEssentials.Enums.CustomMenuLocation.Bottom
            PegoAll.PeUserInterface.Menu.CustomMenuLocation(5) = Gigasoft.ProEssentials.Enums.CustomMenuLocation.Bottom

            ' The data-cross cursor fills Cursor.Subset and Cursor.Point, which the menu handlers
            ' use as series choice and array index.
            PegoAll.PeUserInterface.Cursor.Mode = Gigasoft.ProEssentials.Enums.CursorMode.DataCross
            PegoAll.PeUserInterface.Cursor.PromptTracking = True
            PegoAll.PeUserInterface.Cursor.PromptStyle = Gigasoft.ProEssentials.Enums.CursorPromptStyle.XYValues
            PegoAll.PeUserInterface.HotSpot.Data = True
            PegoAll.PeUserInterface.Cursor.MouseCursorControl = True

            PegoAll.PeUserInterface.Allow.FocalRect = False
            PegoAll.PeUserInterface.Allow.Zooming = Gigasoft.ProEssentials.Enums.AllowZooming.HorzAndVert
            PegoAll.PeUserInterface.Allow.ZoomStyle = Gigasoft.ProEssentials.Enums.ZoomStyle.Transparent
            PegoAll.PeUserInterface.Scrollbar.ScrollingHorzZoom = True
            PegoAll.PeUserInterface.Scrollbar.ScrollingScaleControl = True
        Catch ex As Exception
            ' show the error
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a BP location and factor, reloads all four series and draws the four-subset graph.
    ''' blnBPdataLoaded becomes True only after the drawing.
    ''' </summary>
    Private Sub cmnuBP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuBP.Click
        Dim frmBP As frmUserInputBP
        Try
            frmBP = New frmUserInputBP

            frmBP.ShowDialog()
            If frmBP.OpenSuccessfully = False Then
                blnBPdataLoaded = False
                Exit Sub
            End If

            dblBPFactor = frmBP.SelectedFactor
            strBpSelectedLocationName = frmBP.SelectedLocationName

            ' Unchecking with reactions off avoids a redraw by chkNewDataOnly_CheckedChanged. The
            ' unchecked box also sends chart menu clicks to MenuForAllData, the only handler with
            ' a BP case.
            blnStartReaction = False
            chkNewDataOnly.Checked = False
            blnStartReaction = True

            ' Set before the PreLoads, which read it. The order GWE, existing, flow rate, BP
            ' matters because the GWE load clears the shared data set.
            strCurrentSelectedSampleLocation = cboLocation.SelectedItem.ToString
            PreLoadGWEDataset1()
            PreLoadExtraGWEDataset2()
            PreLoadFRDataset3()
            PreLoadBPDataset4(strBpSelectedLocationName)
            GeneralGraphSetup()
            DrawResultGraphWithAll4SubSetsData()

            blnBPdataLoaded = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnBPdataLoaded = False
        End Try
    End Sub

    ''' <summary>
    ''' Loads BP rows for the location chosen in the BP dialog, which need not be the well's
    ''' location, into BPResult and adblX_BP and adblY_BP.
    ''' </summary>
    Private Sub PreLoadBPDataset4(ByVal strGivenLocationName As String)
        Dim daoBP As New OleDbDataAdapter()
        Dim blnMissingDateField As Boolean = False
        Dim blnMissingNumField As Boolean = False
        Dim dblOriginValue As Double
        Dim intMissingDateCount As Integer
        Dim intMissingNumCount As Integer
        Dim i As Integer
        Dim strLocationSQL As String
        Dim strFullSQL As String
        Dim strMissingRecordsWarn As String
        Dim strSQL As String
        Dim strSQL_Body As String
        Dim strMissingRecordsInfo As String
        Dim exe3surErr As Exception

        Try
            strSQL_Body = " Where tData.Parameter = ? AND tData.SampleLocation = ? ORDER BY tData.SampleDate"
            strFullSQL = "SELECT tData.SampleDate, tData.GraphicResult FROM tData " & strSQL_Body

            daoBP.SelectCommand = New OleDbCommand(strFullSQL, cnnTargetAccess)
            daoBP.SelectCommand.Parameters.AddWithValue("@Parameter", g_strFieldNameBP)
            daoBP.SelectCommand.Parameters.AddWithValue("@SampleLocation", strGivenLocationName)

            ' Relies on the Clear in PreLoadGWEDataset1, run just before by cmnuBP_Click, so this
            ' table is not appended to.
            daoBP.Fill(dstCurrentDataSet, "BPResult")
            intRowsTotal_BP = dstCurrentDataSet.Tables("BPResult").Rows.Count

            If intRowsTotal_BP < 1 Then
                StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for [Barometric Pressure]."
                adblX_BP = Nothing
                adblY_BP = Nothing
                Exit Sub
            Else
                StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing " & CStr(intRowsTotal_BP) & " [Barometric Pressure] records. "
            End If

            intMissingDateCount = 0
            intMissingNumCount = 0
            blnMissingDateField = False
            blnMissingNumField = False
            ReDim adblX_BP(intRowsTotal_BP - 1)
            ReDim adblY_BP(intRowsTotal_BP - 1)
            For i = 0 To intRowsTotal_BP - 1
                If Len(dstCurrentDataSet.Tables("BPResult").Rows(i)(0).ToString) = 0 Then
                    intMissingDateCount += 1
                    blnMissingDateField = True
                Else
                    adblX_BP(i) = CDate(dstCurrentDataSet.Tables("BPResult").Rows(i)(0).ToString).ToOADate
                    If dstCurrentDataSet.Tables("BPResult").Rows(i)(1) Is DBNull.Value Then
                        intMissingNumCount += 1
                        blnMissingNumField = True
                        adblY_BP(i) = -1
                    ElseIf IsNumeric(dstCurrentDataSet.Tables("BPResult").Rows(i)(1)) Then
                        dblOriginValue = CDbl(dstCurrentDataSet.Tables("BPResult").Rows(i)(1))
                        adblY_BP(i) = dblOriginValue
                    Else
                        adblY_BP(i) = -1
                        intMissingNumCount += 1
                        blnMissingNumField = True
                    End If
                End If
            Next

            strMissingRecordsWarn = ""
            strMissingRecordsInfo = "Total Recods for [Barometric Pressure]: " & CStr(intRowsTotal_BP) & vbCrLf

            If (blnMissingDateField = True) Or (blnMissingNumField = True) Then
                If blnMissingDateField = True Then
                    strMissingRecordsWarn = strMissingRecordsInfo & CStr(intMissingDateCount) & " records returned without sample date not showing in the graph."
                End If
                If blnMissingNumField = True Then
                    If Len(strMissingRecordsWarn) Then
                        strMissingRecordsWarn = strMissingRecordsInfo & CStr(intMissingNumCount) & " records returned invalid numeric values showing as -1 in the graph."
                    Else
                        strMissingRecordsWarn = strMissingRecordsInfo & strMissingRecordsWarn & vbCrLf & _
                                                CStr(intMissingNumCount) & " records returned invalid numeric values showing as -1 in the graph"
                    End If
                End If

                MessageBox.Show(strMissingRecordsWarn, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch exe3surErr
        End Try
    End Sub

    ''' <summary>
    ''' Four subsets on two axes: new and existing GWE above, flow-rate bars and the BP line below,
    ''' each subset's slot starting at a multiple of Points.
    ''' </summary>
    Private Sub DrawResultGraphWithAll4SubSetsData()
        Dim intMaxRowsCount As Integer
        Dim exError As Exception
        Dim exErrP1 As Exception
        Dim exErrP2 As Exception
        Dim exErrP3 As Exception


        PegoAll.PeData.Precision = Gigasoft.ProEssentials.Enums.DataPrecision.TwoDecimals
        PegoAll.PeData.DateTimeMode = True
        PegoAll.PeData.UsingXDataii = True
        PegoAll.PeData.UsingYDataii = True

        PegoAll.PeData.Subsets = 4
        PegoAll.PeColor.SubsetColors(0) = Color.DarkBlue
        PegoAll.PeColor.SubsetColors(1) = Color.DarkRed
        PegoAll.PeColor.SubsetColors(2) = Color.DarkGreen
        PegoAll.PeColor.SubsetColors(3) = Color.Black

        ' Two subsets per axis, splitting the height 65/35.
        PegoAll.PeGrid.MultiAxesSubsets(0) = 2
        PegoAll.PeGrid.MultiAxesSubsets(1) = 2
        PegoAll.PeGrid.MultiAxesProportions(0) = 0.65
        PegoAll.PeGrid.MultiAxesProportions(1) = 0.35
        PegoAll.PeGrid.Option.MultiAxesSeparators = Gigasoft.ProEssentials.Enums.MultiAxesSeparators.None
        PegoAll.PeGrid.Option.MultiAxisStyle = Gigasoft.ProEssentials.Enums.MultiAxisStyle.GroupAllAxes

        ' Largest of the four counts: 120, 300, 40 and 1500 give 1500, so existing GWE starts at
        ' 1500, flow rate at 3000 and BP at 4500.
        intMaxRowsCount = 0
        If intMaxRowsCount <= intRowsTotal Then
            intMaxRowsCount = intRowsTotal
        End If
        If intMaxRowsCount <= intRowsTotal_Extra Then
            intMaxRowsCount = intRowsTotal_Extra
        End If
        If intMaxRowsCount <= intRowsTotal_FR Then
            intMaxRowsCount = intRowsTotal_FR
        End If
        If intMaxRowsCount <= intRowsTotal_BP Then
            intMaxRowsCount = intRowsTotal_BP
        End If


        Try
            If intRowsTotal < 1 Then
                StatusBarPanel1.Text = "No records returned for [Groundwater Elevation]."
                GoTo end_of_group1
            Else
                StatusBarPanel1.Text = "Showing " & CStr(intRowsTotal) & " [Groundwater Elevation] records. "
            End If
            PegoAll.PeGrid.WorkingAxis = 0

            ' set the amount of data
            PegoAll.PeData.Points = intMaxRowsCount

            ' 1 set main data X, Y
            PegoAll.PeString.XAxisLabel = ""
            PegoAll.PeString.YAxisLabel = g_strFieldNameGWE
            PegoAll.PeData.Xii.Clear()
            PegoAll.PeData.Yii.Clear()

            ' 1.1 give main X and Y data values
            Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, 0, intRowsTotal, adblX, 0)
            Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, 0, intRowsTotal, adblY, 0)

            txtGreen.Text = CStr(dblMax)
            txtRed.Text = CStr(dblMin)
            txtYellow.Text = CStr((dblMax + dblMin) / 2)

        Catch exError
            MessageBox.Show("Unable to draw [Groundwater Elevation] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

end_of_group1:
        PegoAll.PeGrid.WorkingAxis = 0

        Try
            If intRowsTotal_Extra < 1 Then
                StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for existing [Groundwater Elevation]."
                adblX_Extra = Nothing
                adblY_Extra = Nothing
                GoTo end_of_group2
            Else
                StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing extra existing " & CStr(intRowsTotal_Extra) & " [Groundwater Elevation] records. "
            End If
            PegoAll.PeGrid.WorkingAxis = 1
            ' Existing GWE is subset 1 and starts at Points.
            Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, intMaxRowsCount, intRowsTotal_Extra, adblX_Extra, 0)
            Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, intMaxRowsCount, intRowsTotal_Extra, adblY_Extra, 0)
        Catch exErrP1
            MessageBox.Show("Unable to draw existing GMES dataset [Groundwater Elevation] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

end_of_group2:
        PegoAll.PeGrid.WorkingAxis = 0

        Try
            PegoAll.PeGrid.WorkingAxis = 1
            PegoAll.PeString.YAxisLabel = g_strFieldNameFR
            PegoAll.PePlot.Method = Gigasoft.ProEssentials.Enums.SGraphPlottingMethod.Bar
            If intRowsTotal_FR < 1 Then
                StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for [Flow Rate]."
                adblX_FR = Nothing
                adblY_FR = Nothing
                GoTo end_of_group3
            Else
                StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing " & CStr(intRowsTotal_FR) & " [Flow Rate] records. "
            End If

            ' Flow rate is subset 2 and starts at twice Points.
            Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, intMaxRowsCount * 2, intRowsTotal_FR, adblX_FR, 0)
            Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, intMaxRowsCount * 2, intRowsTotal_FR, adblY_FR, 0)
        Catch exErrP2
            MessageBox.Show("Unable to draw [Flow Rate] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

end_of_group3:
        PegoAll.PeGrid.WorkingAxis = 0
        Try
            PegoAll.PeGrid.WorkingAxis = 1
            PegoAll.PeString.YAxisLabel = g_strFieldNameBP
            PegoAll.PePlot.Method = Gigasoft.ProEssentials.Enums.SGraphPlottingMethod.PointsPlusLine
            If intRowsTotal_BP < 1 Then
                StatusBarPanel1.Text = StatusBarPanel1.Text & " No records returned for [Barometric Pressure]."
                adblX_BP = Nothing
                adblY_BP = Nothing
                GoTo end_of_group4
            Else
                StatusBarPanel1.Text = StatusBarPanel1.Text & " Showing " & CStr(intRowsTotal_BP) & " [Barometric Pressure] records. "
            End If

            ' BP is subset 3 and starts at three times Points.
            Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3013, intMaxRowsCount * 3, intRowsTotal_BP, adblX_BP, 0)
            Gigasoft.ProEssentials.Api.PEvsetEx(PegoAll.PeSpecial.HObject, 3014, intMaxRowsCount * 3, intRowsTotal_BP, adblY_BP, 0)
        Catch exErrP3
            MessageBox.Show("Unable to draw [Barometric Pressure] data." & vbCrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

end_of_group4:
        PegoAll.PeGrid.WorkingAxis = 0
        PegoAll.PeFunction.ReinitializeResetImage()
        PegoAll.Refresh()
    End Sub

    ''' <summary>
    ''' Copies the location's import table into a new table. Once a BP start time exists, only rows
    ''' after it are copied.
    ''' </summary>
    Private Sub cmnuExportGWE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportGWE.Click
        Dim cmdTargetAccess As OleDbCommand
        Dim drwInfo As DataRow
        Dim intSelectedIndex As Integer
        Dim strTargetTable As String
        Dim strDestinationTableName As String
        Dim strNoSpaceLocationName As String
        Dim strOrigAllTableNames() As String

        intSelectedIndex = cboLocation.SelectedIndex
        strNoSpaceLocationName = cboLocation.SelectedItem.ToString
        strNoSpaceLocationName = strNoSpaceLocationName.Replace(" ", "_")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("+", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("-", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("*", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("/", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("?", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("&", "")

        drwInfo = dtbFileWellTableInfo.Rows(intSelectedIndex)
        strTargetTable = drwInfo(9)

        cmdTargetAccess = New OleDbCommand
        cmdTargetAccess.Connection = cnnTargetAccess

        ' The cleaned location name plus a suffix gives the proposed table name, which
        ' CreateUniqueTableName checks against the existing names.
        strDestinationTableName = strNoSpaceLocationName & "_GWEexp_01"

        If FindAllTableNames(strOrigAllTableNames, g_strDefaultDatabasePath, False) = False Then
            MessageBox.Show("System failed to open target DB and read all the table names.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If CreateUniqueTableName(strDestinationTableName, strOrigAllTableNames) = False Then
            Exit Sub
        End If

        Try
            ' Comparing with Nothing tests for DateTime's default value, meaning no BP correction
            ' has been confirmed since the form opened.
            If datBpSelectedStartDateTime = Nothing Then
                ' not used BP
                cmdTargetAccess.CommandText = "SELECT SampleDate, ? AS SampleLocation, ? AS Parameter, [Groundwater_Elevation] AS TextResult INTO " & strDestinationTableName & " FROM " & strTargetTable
            Else
                ' used BP
                cmdTargetAccess.CommandText = "SELECT SampleDate, ? AS SampleLocation, ? AS Parameter, [Groundwater_Elevation] AS TextResult INTO " & strDestinationTableName & _
                                " FROM " & strTargetTable & " WHERE SampleDate > #" & datBpSelectedStartDateTime.ToString & "#"
            End If

            cmdTargetAccess.Parameters.Clear()
            ' Placeholders are filled in order: location first, then the parameter name with '
            ' BP_Corrected' appended.
            cmdTargetAccess.Parameters.AddWithValue("@SampleLocation", strNoSpaceLocationName)
            cmdTargetAccess.Parameters.AddWithValue("@Parameter", g_strFieldNameGWE & " BP_Corrected")
            cmdTargetAccess.ExecuteNonQuery()

            MessageBox.Show("GWE is saved as " & strDestinationTableName, "Sensor Data Fast Lane", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a table of the rows after the BP start time, then replaces their values with the
    ''' BP-corrected adblY values.
    ''' </summary>
    Private Sub cmnuExportGWEBPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportGWEBPC.Click
        Dim cmdTargetAccess As OleDbCommand
        Dim drwInfo As DataRow
        Dim intSelectedIndex As Integer
        Dim strTargetTable As String
        Dim strDestinationTableName As String
        Dim strNoSpaceLocationName As String
        Dim strOrigAllTableNames() As String

        intSelectedIndex = cboLocation.SelectedIndex
        strNoSpaceLocationName = cboLocation.SelectedItem.ToString
        strNoSpaceLocationName = strNoSpaceLocationName.Replace(" ", "_")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("+", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("-", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("*", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("/", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("?", "")
        strNoSpaceLocationName = strNoSpaceLocationName.Replace("&", "")

        drwInfo = dtbFileWellTableInfo.Rows(intSelectedIndex)
        strTargetTable = drwInfo(9)

        cmdTargetAccess = New OleDbCommand
        cmdTargetAccess.Connection = cnnTargetAccess

        strDestinationTableName = strNoSpaceLocationName & "_GWEbpc_t01"

        If FindAllTableNames(strOrigAllTableNames, g_strDefaultDatabasePath, False) = False Then
            MessageBox.Show("System failed to open target DB and read all the table names.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If CreateUniqueTableName(strDestinationTableName, strOrigAllTableNames) = False Then
            Exit Sub
        End If


        Dim intCount As Integer
        Dim drwRows As DataRow
        Dim strSQL As String
        Dim daoTemp As OleDbDataAdapter
        Dim dtbTemp As DataTable
        Dim dcbTemp As OleDbCommandBuilder
        Dim parmTemp As OleDbParameter

        Try
            ' The date literal comes from DateTime.ToString, so the current culture's date format
            ' goes into the SQL.
            cmdTargetAccess.CommandText = "SELECT SampleDate, ? AS SampleLocation, ? AS Parameter, [Groundwater_Elevation] AS TextResult INTO " & strDestinationTableName & _
                                        " FROM " & strTargetTable & " WHERE SampleDate > #" & datBpSelectedStartDateTime.ToString & "#"
            cmdTargetAccess.Parameters.Clear()
            cmdTargetAccess.Parameters.AddWithValue("@SampleLocation", strNoSpaceLocationName)
            cmdTargetAccess.Parameters.AddWithValue("@Parameter", g_strFieldNameGWE & " BP_Corrected")
            cmdTargetAccess.ExecuteNonQuery()
            cmdTargetAccess.Parameters.Clear()

            ' write the BP corrected GWE values into the new table
            cmdTargetAccess.CommandText = "ALTER TABLE [" & strDestinationTableName & "] ADD COLUMN VtAutoID COUNTER PRIMARY KEY"
            cmdTargetAccess.ExecuteNonQuery()

            daoTemp = New OleDbDataAdapter()
            dcbTemp = New OleDbCommandBuilder()
            dtbTemp = New DataTable
            Me.Cursor = Cursors.WaitCursor

            strSQL = "Select * FROM [" & strDestinationTableName & "]"
            daoTemp.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            daoTemp.Fill(dtbTemp)

            ' Row i takes adblY(lngBPX + i), pairing the first row after the BP start with the
            ' first corrected point; lngBPX 12 puts adblY(12) into row 0. Column 3 is TextResult.
            For intCount = 0 To dtbTemp.Rows.Count - 1
                drwRows = dtbTemp.Rows(intCount)
                drwRows(3) = adblY(lngBPX)
                lngBPX += 1
            Next

            ' OLE DB matches parameters by position: the new TextResult first, then the row's id.
            daoTemp.UpdateCommand = New OleDbCommand("Update [" & strDestinationTableName & "] SET [TextResult] = @N1 WHERE VtAutoID = @VtAutoID", cnnTargetAccess)
            daoTemp.UpdateCommand.Parameters.Add("@N1", System.Data.OleDb.OleDbType.VarChar, 50, "TextResult")
            parmTemp = daoTemp.UpdateCommand.Parameters.Add("@VtAutoID", System.Data.OleDb.OleDbType.UnsignedInt, _
                 0, "VtAutoID")
            ' The id is taken from the row as loaded, so the WHERE clause finds the stored row.
            parmTemp.SourceVersion = DataRowVersion.Original

            ' Sends one UPDATE for each row changed in the loop above.
            daoTemp.Update(dtbTemp)

            Me.Cursor = Cursors.Default
            MessageBox.Show("GWE-BPC is saved as " & strDestinationTableName, "Sensor Data Fast Lane", MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(Err.Description, "Error number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

End Class
