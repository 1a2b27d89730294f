' Form where the user matches each imported file to a sample location and well values, then
' converts the sensor readings in each file's table into groundwater elevations. Three modes run
' it: open existing Access data only, import Access data, or full processing. They are chosen by
' the OpenAccessDBOnly and ImportAccessDB flags, checked in that order both on Load and on Next,
' so the flags must be set before the form loads. Both grids are bound straight to the shared
' tables dtbFileWellTableInfo and dtbWellInfoFromDB, so grid edits, auto-fill and well look-ups
' all change those same rows. The SQL in the Next routines runs against cnnTargetAccess.
' OpenSuccessful is set True only once a Next routine has finished every file row, just before the
' form closes.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO

Public Class frmSetup

    ''' <summary>
    ''' Backs OpenSuccessful. It is reset to False whenever a grid layout is loaded or Back is
    ''' pressed, and set True only by a Next routine that completes.
    ''' </summary>
    Private m_blnSuccess As Boolean
    ''' <summary>
    ''' Backs OpenAccessDBOnly. When both mode flags are True, this one wins in Load and in
    ''' btnNext_Click.
    ''' </summary>
    Private m_blnAccessDB As Boolean
    ''' <summary>
    ''' Backs ImportAccessDB. It is only consulted when OpenAccessDBOnly is False.
    ''' </summary>
    Private m_blnImportAccess As Boolean
    ''' <summary>
    ''' The column styles are form fields, not locals. Whichever layout routine runs reassigns their
    ''' mapping, width and header before adding them to a new table style, so each routine fully
    ''' defines the layout it builds.
    ''' </summary>
    Private aCol1 As New DataGridTextBoxColumn
    Private aCol2 As New DataGridTextBoxColumn
    Private aCol3 As New DataGridTextBoxColumn
    Private aCol4 As New DataGridTextBoxColumn
    Private aCol5 As New DataGridTextBoxColumn
    Private aCol6 As New DataGridTextBoxColumn
    Private aCol7 As New DataGridTextBoxColumn
    Private aCol8 As New DataGridTextBoxColumn
    Private aCol9 As New DataGridTextBoxColumn
    Private aCol10 As New DataGridTextBoxColumn
    Private aCol11 As New DataGridTextBoxColumn

    Private intTotalFiles As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Result flag for the code that shows this form. It is False after Back, after any validation
    ''' exit, or after an error in a Next routine.
    ''' </summary>
    Public Property OpenSuccessful() As Boolean
        Get
            OpenSuccessful = m_blnSuccess
        End Get
        Set(ByVal blnRSuccess As Boolean)
            m_blnSuccess = blnRSuccess
        End Set
    End Property
    ''' <summary>
    ''' Selects the mode that only reviews existing Access data. In that mode the auto-fill buttons
    ''' are disabled, and Next writes nothing to the database.
    ''' </summary>
    Public Property OpenAccessDBOnly() As Boolean
        Get
            OpenAccessDBOnly = m_blnAccessDB
        End Get
        Set(ByVal blnRSuccess As Boolean)
            m_blnAccessDB = blnRSuccess
        End Set
    End Property

    ''' <summary>
    ''' Selects the import mode. Next updates the elevation column only where a sensor reading
    ''' exists, and it deletes no rows.
    ''' </summary>
    Public Property ImportAccessDB() As Boolean
        Get
            ImportAccessDB = m_blnImportAccess
        End Get
        Set(ByVal blnRSuccess As Boolean)
            m_blnImportAccess = blnRSuccess
        End Set
    End Property
    ''' <summary>
    ''' Hosts the progress bar inside the status bar, then builds the grid layout that matches the
    ''' selected mode.
    ''' </summary>
    Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            StatusBarPanel0.Text = "" : StatusBarPanel1.Text = ""
            ' After this call the progress bar is a child of the status bar. StatusBar1_DrawItem
            ' then sizes it to fit over the owner-drawn panel.
            StatusBar1.Controls.Add(ProgressBar1)

            ' Mode order here must match btnNext_Click, so that the layout shown is the one the
            ' Next routine expects.
            If Me.OpenAccessDBOnly = True Then
                btnAutoFill.Enabled = False
                btnAutoFillFromFixedPosition.Enabled = False
                ' Only this mode checks the load result. If binding fails, the form closes at once
                ' and OpenSuccessful stays False.
                If LoadUpDataFromAccessOnly() = False Then
                    Me.Close()
                    Exit Sub
                End If

            ElseIf Me.ImportAccessDB = True Then
                LoadUpDataFromAccessToImport()
            Else
                LoadUpAllData()
            End If

        Catch ex As Exception
            ' Err.Description and Err.Number carry the exception caught here, because Visual Basic
            ' fills the Err object whenever a Catch block runs.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    

    ''' <summary>
    ''' Builds the review layout and binds both grids. It returns False if any step throws, which
    ''' makes Load close the form.
    ''' </summary>
    Private Function LoadUpDataFromAccessOnly() As Boolean
        Try
            Me.OpenSuccessful = False
            '----------------------------------------------------------------
            'Form out the layout from record of Data table in Access DB.
            '----------------------------------------------------------------
            Dim ts1 As DataGridTableStyle = New DataGridTableStyle
            ' A DataGrid applies a table style only when its MappingName equals the name of the
            ' bound table. So this layout takes effect only if dtbFileWellTableInfo is named
            ' AllData; otherwise the grid falls back to its default columns.
            ts1.MappingName = "AllData"
            ' Build out the datagrid layout based on the data from Access.
            ' Layout follows the following order.
            With aCol1
                .MappingName = "FileName"
                ' A width of 0 keeps a column bound but hides it. In this mode the file name,
                ' path, sheet, header name and internal table name stay hidden, and the location,
                ' dates and the two well values stay visible.
                .Width = 0
                .HeaderText = "FileName"
            End With
            With aCol2
                .MappingName = "SampleLocation"
                .Width = 120
                .HeaderText = "SampleLocation"
            End With
            With aCol3
                .MappingName = "Starting Date/Time"
                .Width = 120
                .HeaderText = "Starting Date/Time"
            End With
            With aCol4
                .MappingName = "Ending Date/Time"
                .Width = 120
                .HeaderText = "Ending Date/Time"
            End With
            With aCol5
                .MappingName = "FilePath"
                .Width = 0
                .HeaderText = "FilePath"
            End With
            With aCol6
                .MappingName = "SheetName"
                .Width = 0
                .HeaderText = "SheetName"
            End With
            With aCol7
                .MappingName = "Well_ReferenceElevation"
                .Width = 100
                .HeaderText = "Well_ReferenceElevation"
            End With
            With aCol8
                .MappingName = "Well_SensorDepth"
                .Width = 100
                .HeaderText = "Well_SensorDepth"
            End With
            With aCol9
                .MappingName = "Well_StaticWaterLevel_Or_NameFromHeader"
                .Width = 0
                .HeaderText = "Well_StaticWaterLevel_Or_NameFromHeader"
            End With
            With aCol10
                .MappingName = "InternalTableName"
                .Width = 0
                .HeaderText = "InternalTableName"
            End With
            ' Columns appear in the order they are added here. The Next routines do not rely on
            ' this order: they read the DataTable by its own column positions (1 location, 6
            ' elevation, 7 depth, 8 header name, 9 table name, 10 cut-off date).
            With ts1.GridColumnStyles
                .Add(aCol1)
                .Add(aCol2)
                .Add(aCol3)
                .Add(aCol4)
                .Add(aCol5)
                .Add(aCol6)
                .Add(aCol7)
                .Add(aCol8)
                .Add(aCol9)
                .Add(aCol10)
            End With
            'Decide the format for the Grid.
            With ts1
                .HeaderFont = New Font("Verdana", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                .RowHeaderWidth = 10
                .PreferredRowHeight = 18
            End With

            'Apply to DataGrid.
            DataGrid1.TableStyles.Clear()
            ' Clearing first stops a second style with the same mapping name from piling up in the
            ' grid's collection.
            DataGrid1.TableStyles.Add(ts1)

            'Apply data to DataGrid's data source.
            Dim sourceFileWellTableTable As DataView = modSystem_TDFL.dtbFileWellTableInfo.DefaultView
            ' Binding the DefaultView means edits in the grid go straight into the shared
            ' DataTable. The Next routines then read those same rows.
            DataGrid1.DataSource = sourceFileWellTableTable

            ' The well table bound to the second grid supplies the default elevation and depth
            ' values. PopulateWellInfoBasedOnTableTWell looks up its column 0 (name), 1
            ' (elevation), 2 (depth) and 3 (matched flag).
            Dim sourceWellInfoTable As DataView = modSystem_TDFL.dtbWellInfoFromDB.DefaultView
            DataGrid2.DataSource = sourceWellInfoTable


            ' The result only reports whether the layout and binding succeeded. OpenSuccessful
            ' stays False until Next completes.
            Return True
        Catch p_Error As Exception
            MessageBox.Show("System can't continue. Please contact tech-support for help." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' A False result makes frmSetup_Load close the form.
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Same layout and binding as the review mode, column for column. Load ignores its Boolean
    ''' result, so a failure only shows the message and leaves the form open.
    ''' </summary>
    Private Function LoadUpDataFromAccessToImport() As Boolean
        Try
            Me.OpenSuccessful = False
            '----------------------------------------------------------------
            'Form out the layout from record of Data table in Access DB.
            '----------------------------------------------------------------
            Dim ts1 As DataGridTableStyle = New DataGridTableStyle
            ts1.MappingName = "AllData"
            ' Build out the datagrid layout based on the data from Access.
            ' Layout follows the following order.
            With aCol1
                .MappingName = "FileName"
                .Width = 0
                .HeaderText = "FileName"
            End With
            With aCol2
                .MappingName = "SampleLocation"
                .Width = 120
                .HeaderText = "SampleLocation"
            End With
            With aCol3
                .MappingName = "Starting Date/Time"
                .Width = 120
                .HeaderText = "Starting Date/Time"
            End With
            With aCol4
                .MappingName = "Ending Date/Time"
                .Width = 120
                .HeaderText = "Ending Date/Time"
            End With
            With aCol5
                .MappingName = "FilePath"
                .Width = 0
                .HeaderText = "FilePath"
            End With
            With aCol6
                .MappingName = "SheetName"
                .Width = 0
                .HeaderText = "SheetName"
            End With
            With aCol7
                .MappingName = "Well_ReferenceElevation"
                .Width = 100
                .HeaderText = "Well_ReferenceElevation"
            End With
            With aCol8
                .MappingName = "Well_SensorDepth"
                .Width = 100
                .HeaderText = "Well_SensorDepth"
            End With
            With aCol9
                .MappingName = "Well_StaticWaterLevel_Or_NameFromHeader"
                .Width = 0
                .HeaderText = "Well_StaticWaterLevel_Or_NameFromHeader"
            End With
            With aCol10
                .MappingName = "InternalTableName"
                .Width = 0
                .HeaderText = "InternalTableName"
            End With
            With ts1.GridColumnStyles
                .Add(aCol1)
                .Add(aCol2)
                .Add(aCol3)
                .Add(aCol4)
                .Add(aCol5)
                .Add(aCol6)
                .Add(aCol7)
                .Add(aCol8)
                .Add(aCol9)
                .Add(aCol10)
            End With
            'Decide the format for the Grid.
            With ts1
                .HeaderFont = New Font("Verdana", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                .RowHeaderWidth = 10
                .PreferredRowHeight = 18
            End With

            'Apply to DataGrid.
            DataGrid1.TableStyles.Clear()
            DataGrid1.TableStyles.Add(ts1)

            'Apply data to DataGrid's data source.
            Dim sourceFileWellTableTable As DataView = modSystem_TDFL.dtbFileWellTableInfo.DefaultView
            DataGrid1.DataSource = sourceFileWellTableTable

            Dim sourceWellInfoTable As DataView = modSystem_TDFL.dtbWellInfoFromDB.DefaultView
            DataGrid2.DataSource = sourceWellInfoTable


            Return True
        Catch p_Error As Exception
            MessageBox.Show("System can't continue. Please contact tech-support for help." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Layout for full processing. Unlike the Access modes, it shows FileName, FilePath and
    ''' SheetName and narrows the date columns to 100. Errors are reported, but the form stays open.
    ''' </summary>
    Private Sub LoadUpAllData()

        Try
            Me.OpenSuccessful = False
            '----------------------------------------------------------------
            'Form out the layout from record of Data table in Access DB.
            '----------------------------------------------------------------
            Dim ts1 As DataGridTableStyle = New DataGridTableStyle
            ts1.MappingName = "AllData"
            ' Build out the datagrid layout based on the data from Access.
            ' Layout follows the following order.
            With aCol1
                .MappingName = "FileName"
                ' Visible here because in this mode the user maps raw files to locations and may
                ' need the name, path and sheet to tell files apart.
                .Width = 120
                .HeaderText = "FileName"
            End With
            With aCol2
                .MappingName = "SampleLocation"
                .Width = 120
                .HeaderText = "SampleLocation"
            End With
            With aCol3
                .MappingName = "Starting Date/Time"
                .Width = 100
                .HeaderText = "Starting Date/Time"
            End With
            With aCol4
                .MappingName = "Ending Date/Time"
                .Width = 100
                .HeaderText = "Ending Date/Time"
            End With
            With aCol5
                .MappingName = "FilePath"
                .Width = 100
                .HeaderText = "FilePath"
            End With
            With aCol6
                .MappingName = "SheetName"
                .Width = 100
                .HeaderText = "SheetName"
            End With
            With aCol7
                .MappingName = "Well_ReferenceElevation"
                .Width = 100
                .HeaderText = "Well_ReferenceElevation"
            End With
            With aCol8
                .MappingName = "Well_SensorDepth"
                .Width = 100
                .HeaderText = "Well_SensorDepth"
            End With
            With aCol9
                .MappingName = "Well_StaticWaterLevel_Or_NameFromHeader"
                .Width = 0
                .HeaderText = "Well_StaticWaterLevel_Or_NameFromHeader"
            End With
            With aCol10
                .MappingName = "InternalTableName"
                .Width = 0
                .HeaderText = "InternalTableName"
            End With
            With ts1.GridColumnStyles
                .Add(aCol1)
                .Add(aCol2)
                .Add(aCol3)
                .Add(aCol4)
                .Add(aCol5)
                .Add(aCol6)
                .Add(aCol7)
                .Add(aCol8)
                .Add(aCol9)
                .Add(aCol10)
            End With
            'Decide the format for the Grid.
            With ts1
                .HeaderFont = New Font("Verdana", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
                .RowHeaderWidth = 10
                .PreferredRowHeight = 18
            End With

            'Apply to DataGrid.
            DataGrid1.TableStyles.Clear()
            DataGrid1.TableStyles.Add(ts1)

            'Apply data to DataGrid's data source.
            Dim sourceFileWellTableTable As DataView = modSystem_TDFL.dtbFileWellTableInfo.DefaultView
            DataGrid1.DataSource = sourceFileWellTableTable

            Dim sourceWellInfoTable As DataView = modSystem_TDFL.dtbWellInfoFromDB.DefaultView
            DataGrid2.DataSource = sourceWellInfoTable


        Catch p_Error As Exception
            MessageBox.Show("System can't continue. Please contact tech-support for help." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Closing with the flag False tells the caller the setup was abandoned.
    ''' </summary>
    Private Sub btnBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnBack.Click
        Try
            Me.OpenSuccessful = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the step that matches the current mode. The mode order is the same as in Load.
    ''' </summary>
    Private Sub btnNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNext.Click
        Try

            ' Each branch validates every row before it makes any change to the database.
            If Me.OpenAccessDBOnly = True Then
                GoToNextStep_OpenAccessData()
            ElseIf Me.ImportAccessDB = True Then
                GoToNextStep_ImportAccessData()
            Else
                GoToNextStep()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the location names, fills in missing well values, then checks each row's elevation
    ''' and depth and records the latest existing sample date. It runs no SQL. Any exit before the
    ''' end of the loop leaves OpenSuccessful False and the form open.
    ''' </summary>
    Private Sub GoToNextStep_OpenAccessData()
        Try
            Dim strThisTableName$ : Dim strThisLocationname$ : Dim strThisTargetTable$
            Dim aFileRow As DataRow : Dim aWellRow As DataRow
            Dim strThisReferenceElevation$ : Dim strThisSensorDepth$
            Dim cmdCopyL As OleDb.OleDbCommand
            Dim intFileIdx% = 0 : Dim intWellIdx% = 0

            'Do some check
            For intFileIdx = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                ' First pass: every row needs a non-null, non-empty location before any work
                ' starts. The message names the file from column 0 so the user can find the row.
                aFileRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intFileIdx)
                If aFileRow.Item(1) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & aFileRow.Item(0) & ") has invalid sampleLocation name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(1)) = 0 Then
                        MessageBox.Show("File (" & aFileRow.Item(0) & ") has invalid sampleLocation name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            Next

            'Check well-information.
            PopulateWellInfoBasedOnTableTWell(False)

            ' By this point PopulateWellInfoBasedOnTableTWell has filled empty or non-numeric
            ' elevation and depth cells from the matching well rows. Cells the user already filled
            ' with numbers were kept.
            Me.Cursor = Cursors.WaitCursor
            StatusBarPanel0.Style = StatusBarPanelStyle.Text
            StatusBarPanel0.Text = "Progress" : StatusBarPanel1.Text = ""
            StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw : StatusBar1.Refresh()

            ProgressBar1.Minimum = 0
            ' The maximum is the row count plus 1, and each row sets the value to its index and
            ' steps once. For example, with 3 rows the maximum is 4 and the bar shows 1, 2, 3, so
            ' it never quite fills.
            ProgressBar1.Maximum = modSystem_TDFL.dtbFileWellTableInfo.Rows.Count + 1
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True

            cmdCopyL = New OleDb.OleDbCommand
            cmdCopyL.Connection = modSystem_TDFL.cnnTargetAccess

            For intFileIdx = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                aFileRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intFileIdx)

                'Mark the memory with new location name.
                strThisLocationname = CStr(aFileRow.Item(1))

                'All we need here is to return the table name based on the given sheetname.
                strThisTableName = CStr(aFileRow.Item(9))

                ' The elevation must be non-null, non-empty and numeric. The first failing row
                ' stops the whole run. The Finally block still hides the bar and restores the
                ' cursor, because Exit Sub inside Try runs Finally.
                If aFileRow.Item(6) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as DBNull.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(6)) = 0 Then
                        MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        If IsNumeric(aFileRow.Item(6)) = False Then
                            MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as non-numeric value.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
                ' Kept as text. This mode only validates it, while the other Next routines turn
                ' the same text into a number for SQL.
                strThisReferenceElevation = CStr(aFileRow.Item(6))

                If aFileRow.Item(7) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as DBNull.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(7)) = 0 Then
                        MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        If IsNumeric(aFileRow.Item(7)) = False Then
                            MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as non-numeric value.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
                strThisSensorDepth = CStr(aFileRow.Item(7))

                'Now, update the data table for the ratio of files we have done.
                ProgressBar1.Value = intFileIdx
                ' PerformStep adds Step (1) to the value just set, so the bar shows the number of
                ' rows started so far.
                ProgressBar1.PerformStep()

                Dim strCutOffDateString$ = ""
                ' A False result (new-data-only mode off, or a query error) leaves column 10
                ' untouched. A True result with no existing data writes an empty string.
                If FindCutOffDate(g_strFieldNameGWE, strThisLocationname, strCutOffDateString) = True Then
                    aFileRow.Item(10) = strCutOffDateString
                End If

            Next

            ' Reached only when every row has passed validation.
            OpenSuccessful = True
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("System Error: " & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on success, on a validation exit and on an error alike, so the bar never stays
            ' visible and the wait cursor never sticks.
            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Same checks as the review mode, plus an UPDATE on each file's table. Rows processed before a
    ''' failing row keep their UPDATE, because the statements are not wrapped in a transaction.
    ''' </summary>
    Private Sub GoToNextStep_ImportAccessData()
        Try
            Dim strThisTableName$ : Dim strThisLocationname$ : Dim strThisTargetTable$
            Dim aFileRow As DataRow : Dim aWellRow As DataRow
            Dim strThisReferenceElevation$ : Dim strThisSensorDepth$
            Dim cmdCopytoTcommit As OleDb.OleDbCommand
            Dim intFileIdx% = 0 : Dim intWellIdx% = 0

            'Do some check
            For intFileIdx = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                aFileRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intFileIdx)
                If aFileRow.Item(1) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & aFileRow.Item(0) & ") has invalid sampleLocation name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(1)) = 0 Then
                        MessageBox.Show("File (" & aFileRow.Item(0) & ") has invalid sampleLocation name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            Next

            'Check well-information.
            PopulateWellInfoBasedOnTableTWell(False)

            Me.Cursor = Cursors.WaitCursor
            StatusBarPanel0.Style = StatusBarPanelStyle.Text
            StatusBarPanel0.Text = "Progress" : StatusBarPanel1.Text = ""
            StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw : StatusBar1.Refresh()

            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = modSystem_TDFL.dtbFileWellTableInfo.Rows.Count + 1
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True

            cmdCopytoTcommit = New OleDb.OleDbCommand
            cmdCopytoTcommit.Connection = modSystem_TDFL.cnnTargetAccess

            For intFileIdx = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                aFileRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intFileIdx)

                'Mark the memory with new location name.
                strThisLocationname = CStr(aFileRow.Item(1))

                'All we need here is to return the table name based on the given sheetname.
                strThisTableName = CStr(aFileRow.Item(9))

                If aFileRow.Item(6) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as DBNull.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(6)) = 0 Then
                        MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        If IsNumeric(aFileRow.Item(6)) = False Then
                            MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as non-numeric value.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
                strThisReferenceElevation = CStr(aFileRow.Item(6))

                If aFileRow.Item(7) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as DBNull.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(7)) = 0 Then
                        MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        If IsNumeric(aFileRow.Item(7)) = False Then
                            MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as non-numeric value.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
                strThisSensorDepth = CStr(aFileRow.Item(7))

                'Now, update the data table for the ratio of files we have done.
                ProgressBar1.Value = intFileIdx
                ProgressBar1.PerformStep()

                'Convert the ground water elevation to groudwater level.
                cmdCopytoTcommit.CommandText = "UPDATE [" & strThisTableName & _
                    "] SET [Groundwater_Elevation] = cDbl(" & CDbl(strThisReferenceElevation).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " - " & CDbl(strThisSensorDepth).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & _
                    " + [Feet_Above_Sensor]) " & _
                    " WHERE NOT([Feet_Above_Sensor] is null); "
                ' Builds elevation as reference minus sensor depth plus feet above the sensor,
                ' only where a reading exists. Both numbers go through CDbl and then "R"
                ' formatting with the invariant culture, so Access always gets a '.' decimal
                ' point. For example, 100.5 and 20 give "100.5 - 20 + [Feet_Above_Sensor]", and a
                ' reading of 3.25 yields 83.75. The table name comes from column 9 and is
                ' bracketed so names with spaces still work.
                cmdCopytoTcommit.ExecuteNonQuery()

                Dim strCutOffDateString$ = ""
                ' The cut-off is looked up after the update, using the same location text that was
                ' validated above.
                If FindCutOffDate(g_strFieldNameGWE, strThisLocationname, strCutOffDateString) = True Then
                    aFileRow.Item(10) = strCutOffDateString
                End If

            Next

            OpenSuccessful = True
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("System Error: " & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Full processing: checks and fills as in the other modes, then for each file's table deletes
    ''' unusable readings and recomputes every remaining elevation, rounded to two places.
    ''' </summary>
    Private Sub GoToNextStep()
        ' Declared outside the Try so the error message can name the location whose table was
        ' being processed.
        Dim intLoopIndexTemp1% : Dim strThisLocationname$ = ""
        Try
            Dim strThisTableName$ : Dim strThisTargetTable$
            Dim aFileRow As DataRow : Dim aWellRow As DataRow
            Dim cmdTCopyL As OleDb.OleDbCommand
            Dim intFileIdx% = 0 : Dim intWellIdx% = 0
            Dim strThisReferenceElevation$ : Dim strThisSensorDepth$
            Dim strWellLocationForDelete As String = ""

            'Do some check
            For intFileIdx = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                aFileRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intFileIdx)
                If aFileRow.Item(1) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & aFileRow.Item(0) & ") has invalid sampleLocation name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(1)) = 0 Then
                        MessageBox.Show("File (" & aFileRow.Item(0) & ") has invalid sampleLocation name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If
            Next

            'Check well-information.
            PopulateWellInfoBasedOnTableTWell(False)

            ' The wait cursor is set only after validation and well fill-in, so an early exit on a
            ' missing location never leaves the cursor changed.
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            StatusBarPanel0.Style = StatusBarPanelStyle.Text
            StatusBarPanel0.Text = "Progress" : StatusBarPanel1.Text = ""
            StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw : StatusBar1.Refresh()

            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = modSystem_TDFL.dtbFileWellTableInfo.Rows.Count + 1
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True


            cmdTCopyL = New OleDb.OleDbCommand
            cmdTCopyL.Connection = modSystem_TDFL.cnnTargetAccess

            For intFileIdx = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                aFileRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intFileIdx)

                'Mark the memory with new location name.
                strThisLocationname = CStr(aFileRow.Item(1))

                'All we need here is to return the table name based on the given sheetname.
                strThisTableName = CStr(aFileRow.Item(9))

                If aFileRow.Item(6) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as DBNull.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(6)) = 0 Then
                        MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        ' The text that passes this check is converted to a number and written
                        ' into the UPDATE statement in a form Access reads as a number.
                        If IsNumeric(aFileRow.Item(6)) = False Then
                            MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.ReferenceElevation] as non-numeric value.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
                strThisReferenceElevation = CStr(aFileRow.Item(6))

                If aFileRow.Item(7) Is System.DBNull.Value Then
                    MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as DBNull.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                Else
                    If Len(aFileRow.Item(7)) = 0 Then
                        MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        If IsNumeric(aFileRow.Item(7)) = False Then
                            MessageBox.Show("File (" & strThisLocationname & ") has invalid [Well.SensorDepth] as non-numeric value.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                End If
                strThisSensorDepth = CStr(aFileRow.Item(7))

                'Now, update the data table for the ratio of files we have done.
                ProgressBar1.Value = intFileIdx
                ProgressBar1.PerformStep()

                'Remove the rows without a valid sensor reading.
                cmdTCopyL.CommandText = "DELETE [" & strThisTableName & _
                    "].* FROM [" & strThisTableName & _
                    "]  WHERE ([Feet_Above_Sensor] Is Null ) OR ([Feet_Above_Sensor] ='' ) OR ([Feet_Above_Sensor] Like '???') "
                ' Removes rows whose Feet_Above_Sensor is null, an empty string, or matches the
                ' pattern '???'. This has to run first, because the following UPDATE has no WHERE
                ' clause and applies CDbl to every remaining reading.
                cmdTCopyL.ExecuteNonQuery()

                'Convert the ground water elevation to groudwater level.
                cmdTCopyL.CommandText = "UPDATE [" & strThisTableName & _
                    "] SET [Groundwater_Elevation] = ROUND(" & CDbl(strThisReferenceElevation).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & " - " & CDbl(strThisSensorDepth).ToString("R", System.Globalization.CultureInfo.InvariantCulture) & _
                    " + CDbl([Feet_Above_Sensor])" & _
                    ", 2)"
                ' Recomputes the elevation for all rows left in the table. For example, with
                ' reference 100.456, depth 20.1 and a reading of 3.333: 100.456 - 20.1 + 3.333 =
                ' 83.689, which ROUND(..., 2) stores as 83.69. If this statement fails, the Catch
                ' reports the location, but the delete for that table has already run.
                cmdTCopyL.ExecuteNonQuery()

                Dim strCutOffDateString$ = ""
                If FindCutOffDate(g_strFieldNameGWE, strThisLocationname, strCutOffDateString) = True Then
                    aFileRow.Item(10) = strCutOffDateString
                End If

            Next

            ' Only reached after both statements and the cut-off look-up have run for every row.
            Me.OpenSuccessful = True
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("System Error @[GoToNextStep]: " & strThisLocationname & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the most recent SampleDate already stored in tData for one parameter and location,
    ''' and returns it through strReturnDateString. The return value is True when the lookup ran,
    ''' whether or not any date was found.
    ''' </summary>
    Private Function FindCutOffDate(ByVal strGivenParameter As String, ByVal strGivenLocation As String, ByRef strReturnDateString As String) As Boolean

        '<Goal>
        ' Check existed data attached newly imported data.

        If g_blnNewDataOnly = False Then
            ' When g_blnNewDataOnly is off, no cut-off applies. The caller sees False and leaves
            ' column 10 as it was.
            Return False
        End If
        Try
            Dim adpOpenData As New OleDb.OleDbDataAdapter
            Dim theRow As DataRow
            Dim tbLoadDataLocation As DataTable = New DataTable("tDataSampleDate")
            Dim strSelectSampleDateQ As String

            ' DISTINCT with descending order puts the latest date in the first row, so only row 0
            ' is read below.
            strSelectSampleDateQ = "Select distinct [SampleDate] " & _
                " FROM tData " & _
                " WHERE [Parameter] = ? AND [SampleLocation]=? ORDER BY tData.SampleDate DESC"
            adpOpenData.SelectCommand = New OleDb.OleDbCommand(strSelectSampleDateQ, cnnTargetAccess)
            ' OleDb binds '?' placeholders by position, not by name. The Parameter value must be
            ' added before SampleLocation to match the order in the query. Nothing is replaced by
            ' an empty string so no parameter is added as a null reference.
            adpOpenData.SelectCommand.Parameters.AddWithValue("@Parameter", If(strGivenParameter, ""))
            adpOpenData.SelectCommand.Parameters.AddWithValue("@SampleLocation", If(strGivenLocation, ""))
            tbLoadDataLocation.Clear()
            adpOpenData.Fill(tbLoadDataLocation)

            ' When no earlier data exists, an empty string marks "no cut-off", and True still
            ' tells the caller to store it.
            If tbLoadDataLocation.Rows.Count = 0 Then
                strReturnDateString = ""
                Return True
            End If

            ' Converted with CStr, so the stored cut-off is the date in the current culture's text
            ' form rather than a date value.
            theRow = tbLoadDataLocation.Rows.Item(0)
            strReturnDateString = CStr(theRow.Item(0))

            Return True
        Catch ex As Exception
            ' On failure the caller keeps the previous column 10 value, because the result is
            ' False.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sets each row's location to its file name without the extension (for example "MW-01.csv"
    ''' becomes "MW-01"). It then fills well values for the new names without overwriting numbers
    ''' the user already entered.
    ''' </summary>
    Private Sub btnAutoFill_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAutoFill.Click
        Dim intLoopIndex% : Dim aRow As DataRow
        Try
            For intLoopIndex = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                aRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intLoopIndex)
                ' A null file name makes CStr throw. Rows before it keep their new location, and
                ' the rows after it are skipped.
                aRow.Item(1) = System.IO.Path.GetFileNameWithoutExtension(CStr(aRow.Item(0)))
            Next
            ' Passing False fills only empty or non-numeric elevation and depth cells.
            PopulateWellInfoBasedOnTableTWell(False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies column 8, the header-derived name, into the location column for every row, then fills
    ''' in the missing well values.
    ''' </summary>
    Private Sub btnAutoFillFromFixedPosition_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAutoFillFromFixedPosition.Click
        Dim intLoopIndex% : Dim aRow As DataRow
        Try
            For intLoopIndex = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                aRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intLoopIndex)
                ' The value is copied as is, so a null header name gives a null location. Next
                ' then rejects that location.
                aRow.Item(1) = aRow.Item(8)
            Next
            PopulateWellInfoBasedOnTableTWell(False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opening the second tab fills only missing well values. Switching to any other tab overwrites
    ''' the elevation and depth of every matched row with the well table's numeric values.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            ' SelectedIndex 1 is the second tab page, counting from 0.
            If TabControl1.SelectedIndex = 1 Then
                'Someone is switching to well information page.
                PopulateWellInfoBasedOnTableTWell(False)
            Else
                PopulateWellInfoBasedOnTableTWell(True)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' For each file row with a location, finds the well rows with the same name, ignoring case,
    ''' and marks them as used. It copies their numeric elevation (well column 1 to file column 6)
    ''' and depth (well column 2 to file column 7). With the flag True the copy always happens; with
    ''' False it happens only when the file cell is null, empty or non-numeric.
    ''' </summary>
    Private Sub PopulateWellInfoBasedOnTableTWell(ByVal blnGivenFlagAlwaysFillBasedOnTWell As Boolean)
        Dim intFileIdx%, intWellIdx%
        Dim strThisLocationName$ = ""
        Dim aFileRow As DataRow
        Try
            ' Rows without a location are skipped, so their well cells stay as they are.
            For intFileIdx = 0 To modSystem_TDFL.dtbFileWellTableInfo.Rows.Count - 1
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                'Get the well-information for each location provided.
                'Find out if we need to fill up the default values.
                '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
                aFileRow = modSystem_TDFL.dtbFileWellTableInfo.Rows.Item(intFileIdx)
                'Check if we have the filled up value in the first column of the table.
                If aFileRow.Item(1) Is System.DBNull.Value Then
                Else
                    ' Both null and empty are treated as "no location". The DBNull test comes
                    ' first because Len is never called on a DBNull here.
                    If Len(aFileRow.Item(1)) = 0 Then
                    Else
                        '++++++++++++++++++++++++++++++++++++++++++++++++++ Fill up the Well information
                        strThisLocationName = CStr(aFileRow.Item(1))

                        ' Every well row is scanned, and there is no exit on the first match. If
                        ' several well rows share a name, with the flag True the last numeric
                        ' value wins. With False the first one wins, because after it the file
                        ' cell is already numeric.
                        For intWellIdx = 0 To modSystem_TDFL.dtbWellInfoFromDB.Rows.Count - 1
                            'Pick out the well-information for the given location.
                            Dim aWellRow As DataRow
                            aWellRow = modSystem_TDFL.dtbWellInfoFromDB.Rows.Item(intWellIdx)

                            ' Both names are upper-cased, so "mw-01" matches "MW-01". The well
                            ' name goes through ToString, so a null name compares as an empty
                            ' string and never matches a non-empty location.
                            If strThisLocationName.ToUpper = aWellRow.Item(0).ToString.ToUpper Then
                                'It is hoopfuly to got the most information from data given by user.
                                aWellRow.Item(3) = True
                                ' Column 3 of the well row is set to True as soon as the names
                                ' match, even when none of its values can be copied.
                                If aWellRow.Item(1) Is System.DBNull.Value Then
                                Else
                                    If Len(aWellRow.Item(1)) = 0 Then
                                    Else
                                        If IsNumeric(aWellRow.Item(1)) = True Then
                                            ' A well value is copied only if it is non-null,
                                            ' non-empty and numeric, so a blank well row never
                                            ' clears a value the user typed.
                                            If blnGivenFlagAlwaysFillBasedOnTWell = True Then
                                                aFileRow.Item(6) = aWellRow.Item(1)
                                            Else
                                                If aFileRow.Item(6) Is System.DBNull.Value Then
                                                    aFileRow.Item(6) = aWellRow.Item(1)
                                                Else
                                                    If Len(aFileRow.Item(6)) = 0 Then
                                                        aFileRow.Item(6) = aWellRow.Item(1)
                                                    Else
                                                        If IsNumeric(aFileRow.Item(6)) = False Then
                                                            aFileRow.Item(6) = aWellRow.Item(1)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                ' Sensor depth follows the same rules as the elevation above,
                                ' using well column 2 and file column 7.
                                If aWellRow.Item(2) Is System.DBNull.Value Then
                                Else
                                    If Len(aWellRow.Item(2)) = 0 Then
                                    Else
                                        If IsNumeric(aWellRow.Item(2)) = True Then
                                            If blnGivenFlagAlwaysFillBasedOnTWell = True Then
                                                aFileRow.Item(7) = aWellRow.Item(2)
                                            Else
                                                If aFileRow.Item(7) Is System.DBNull.Value Then
                                                    aFileRow.Item(7) = aWellRow.Item(2)
                                                Else
                                                    If Len(aFileRow.Item(7)) = 0 Then
                                                        aFileRow.Item(7) = aWellRow.Item(2)
                                                    Else
                                                        If IsNumeric(aFileRow.Item(7)) = False Then
                                                            aFileRow.Item(7) = aWellRow.Item(2)
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The status bar raises DrawItem for owner-drawn panels. The Next routines switch
    ''' StatusBarPanel1 to OwnerDraw, so this handler moves the hosted progress bar over that panel
    ''' each time the panel is drawn.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Dim rectProgress As Rectangle
        Try
            ' Only the progress panel is handled. StatusBarPanel0 keeps its plain "Progress" text.
            If sbdevent.Panel Is StatusBarPanel1 Then
                rectProgress = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, _
                                sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                ' Setting Bounds to the panel's drawing area keeps the bar aligned with the panel
                ' after resizes or refreshes.
                ProgressBar1.Bounds = rectProgress
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try
    End Sub

End Class
