' Windows form that gathers sensor readings into temporary tables inside a target Access database
' and then hands them to the setup and table-view dialogs. The user sets the target database in
' txtDB and lists source files under a fixed header at index 0 of lstFiles. btnOK_Click sends an
' empty list to WorkOnTargetAccessDatabase, a listed database to ImportOneAccessDbToRealFlow, and
' workbooks or CSV files to ImportExcelFilesToRealFlow. Each importer opens the shared connection
' cnnTargetAccess, reloads tWell into dtbWellInfoFromDB, rebuilds the eleven-column
' dtbFileWellTableInfo with one row per created table, and records every created table name in
' dtbTempWellShouldRemove. CleanTempTables drops those recorded tables when a dialog does not
' succeed and again when the form closes, unless g_blnSaveCopyOfEachFile is set. Settings such as
' the target path, column indexes and header patterns live in globals that are read from an INI
' file at load and written back when txtDB has changed.
Option Compare Text
Imports EltaTix.clsSetProject
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Office.Interop
Imports EltaTix.clsDbConnString

Public Class frmMain_TDFL
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' First choice for strDefaultPath in AddFileToList, used only while strDefaultPath is still
    ''' empty and this folder exists.
    ''' </summary>
    Const C_strWorkingPath As String = "C:\GEMSHome"

    ''' <summary>
    ''' Empty until the first AddFileToList call; every later call takes the process current
    ''' directory instead of the fallback chain.
    ''' </summary>
    Dim strDefaultPath As String
    Dim strApplDir As String
    Dim strDefaultINIPath As String
    ''' <summary>
    ''' Current directory captured at startup, before any file dialog can change it;
    ''' btnFindGEMSDB_Click opens its dialog in this folder.
    ''' </summary>
    Dim strCurrentDir As String
    Dim strOriginal(2) As String
    ''' <summary>
    ''' Set whenever txtDB's text changes or the database is opened from it. Each importer writes
    ''' the INI back and clears the flag before it touches the target database, so an edited path is
    ''' saved once per import.
    ''' </summary>
    Dim blnTextChanged As Boolean
    ''' <summary>
    ''' Supplies the starting folder of the add-files dialog through SelectFolder.
    ''' </summary>
    Public AiFolder As New EltaTix.clsAiFolder

    ''' <summary>
    ''' Runs InitializeRealFlow first and then prepares the status bar; an exception that escapes
    ''' either step ends in one message box, and the form still opens.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            InitializeRealFlow()

            StatusBarPanel0.Text = ""
            StatusBarPanel1.Text = ""
            ' ProgressBar1 is hosted inside StatusBar1 so that StatusBar1_DrawItem can lay it over
            ' StatusBarPanel1 once an import makes that panel owner-drawn.
            StatusBar1.Controls.Add(ProgressBar1)
            ' Cleared after InitializeRealFlow because filling txtDB from the INI fires
            ' txtDB_TextChanged, which would otherwise mark the loaded path as an unsaved edit.
            blnTextChanged = False
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Try

            ' Closing raises frmMain_Closing, so cancelling also drops any recorded temporary
            ' tables.
            Me.Close()

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Resolves paths beside the executable, creates the System folder if it is missing, and forces
    ''' the setup dialog when the INI file is missing. It then reads the INI into the global
    ''' settings and shows the target path in txtDB.
    ''' </summary>
    Private Sub InitializeRealFlow()


        Try

            strCurrentDir = System.Environment.CurrentDirectory
            strApplDir = Path.GetDirectoryName(Application.ExecutablePath)
            ' The INI file is looked for next to the executable, not in the current directory, so
            ' it is found even when the program is started from another folder.
            strDefaultINIPath = strApplDir + "\SensorDataFastLane.ini"
            g_strDefaultSystemFolder = strApplDir & "\System"
            If (Not Directory.Exists(g_strDefaultSystemFolder)) Then
                Directory.CreateDirectory(g_strDefaultSystemFolder)
            End If
            ' With no INI file, the setup dialog runs first, and the INI is read only if that
            ' dialog reports saved updates.
            If (Not File.Exists(strDefaultINIPath)) Then
                Try
                    Dim frmMySetup As frmSystemSetup_TDFL = New frmSystemSetup_TDFL

                    frmMySetup.ShowDialog()
                    If (Not frmMySetup.UserSavedUpdates) Then
                        ' Leaving here skips reading the INI, so txtDB stays empty and btnOK_Click
                        ' refuses to import until a target database is chosen.
                        Exit Sub
                    End If
                Catch ex As System.Exception
                    MessageBox.Show(Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End If
            Dim strTempString As String
            strTempString = ""
            ' Reads the INI at strDefaultINIPath; txtDB is then filled from
            ' g_strDefaultDatabasePath as it stands after this call.
            ReadAndFillSystemINI(strDefaultINIPath, False, strTempString)
            txtDB.Text = g_strDefaultDatabasePath
        Catch ex As System.Exception
            MessageBox.Show("Error: Could not start Sensor Data Fast Lane." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Every close of the form passes through CleanTempTables, which is where temporary tables left
    ''' over from a finished import are dropped.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Call CleanTempTables()

    End Sub

    ''' <summary>
    ''' Drops every table named in dtbTempWellShouldRemove that currently exists in the target
    ''' database. Nothing is dropped when g_blnSaveCopyOfEachFile is set or the list is empty. Each
    ''' name is first looked up in the target's user-table list, so a name recorded for a table that
    ''' was never created, or was already dropped, raises no error.
    ''' </summary>
    Private Sub CleanTempTables()
        Dim cmd As OleDbCommand
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim dtTab As DataTable, strTempTableName As String
        Dim strAllTableNames() As String
        Dim strSQL As String

        Try
            If (g_blnSaveCopyOfEachFile) Then
                Return
            End If
            If (dtbTempWellShouldRemove.Rows.Count = 0) Then
                Return
            End If

            ' Importers close cnnTargetAccess in their Finally blocks, so at close time it is
            ' normally reopened here against g_strDefaultDatabasePath.
            If (cnnTargetAccess.State <> ConnectionState.Open) Then
                g_objDbConnString.ConnectionFilePath = g_strDefaultDatabasePath
                cnnTargetAccess = New OleDbConnection(g_objDbConnString.ConnectionString)
                cnnTargetAccess.Open()
            End If
        Catch ex As System.Exception
            MessageBox.Show("Error: Could not remove temporary table. " & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End Try

        strTempTableName = ""

        cmd = New OleDbCommand

        ' The TABLE restriction on the table type returns only user tables, so system tables and
        ' queries never match a recorded name.
        dtTab = cnnTargetAccess.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
        ' With no user tables k is -1, the array is empty and the inner search loop below never
        ' runs, so nothing is dropped.
        k = dtTab.Rows.Count - 1
        ReDim strAllTableNames(0 To k)
        For i = 0 To k
            strAllTableNames(i) = dtTab.Rows(i)("TABLE_NAME").ToString
        Next

        Try
            For i = 0 To dtbTempWellShouldRemove.Rows.Count - 1

                With dtbTempWellShouldRemove.Rows(i)
                    If (.Item(0) Is DBNull.Value) Then
                        Continue For
                    End If
                    ' Blank names are skipped; rows blanked by an earlier call land here, so a
                    ' second call drops nothing that the first one already handled.
                    If Len(.Item(0)) = 0 Then Continue For
                    strTempTableName = .Item(0)

                    For j = 0 To k

                        ' Option Compare Text makes this = comparison case-insensitive, so a
                        ' recorded TDFL_T01 still matches a table stored as TDFL_t01.
                        If (strAllTableNames(j) = strTempTableName) Then
                            strSQL = "DROP TABLE [" & strTempTableName & "]"
                            cmd.Connection = cnnTargetAccess
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                            Exit For
                        End If
                    Next
                    ' Blanking the name marks the table as handled; the row itself stays in
                    ' dtbTempWellShouldRemove.
                    .Item(0) = ""

                End With
            Next


        Catch ex As System.Exception
            ' A failed drop ends the whole loop; the rows after it keep their names and are tried
            ' again on the next call.
            MessageBox.Show("Error: Could not remove temporary table " & strTempTableName & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' The connection is closed whether or not every drop succeeded, so the next user of
            ' cnnTargetAccess has to reopen it.
            cnnTargetAccess.Close()
            GC.Collect()
        End Try

    End Sub

    ''' <summary>
    ''' Opens the setup dialog modally; its result is not checked here.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click

        Try

            Dim frmMySetup As frmSystemSetup_TDFL = New frmSystemSetup_TDFL

            frmMySetup.ShowDialog()

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPreview.Click

        PreviewData()

    End Sub

    Private Sub cmnuRemoveFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList.Click

        Try

            ' Index 0 holds the 'Selected files:' header that Label1_DoubleClick restores, so it
            ' can never be removed; -1 means nothing is selected.
            If lstFiles.SelectedIndex = -1 Or lstFiles.SelectedIndex = 0 Then Exit Sub
            lstFiles.Items.RemoveAt(lstFiles.SelectedIndex)

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the selected file in the application the shell associates with its extension; any
    ''' failure, such as a moved file, is silently ignored.
    ''' </summary>
    Private Sub PreviewData()
        Try

            If lstFiles.SelectedIndex = -1 Or lstFiles.SelectedIndex = 0 Then Exit Sub
            System.Diagnostics.Process.Start(lstFiles.Items(lstFiles.SelectedIndex))

        Catch ex As System.Exception
        End Try
    End Sub
    Private Sub btnAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFiles.Click

        AddFileToList()

    End Sub

#Region "Excel file"

    ''' <summary>
    ''' Adds the dialog selection below the header item. All files must share item 1's extension,
    ''' and duplicates (compared ignoring case) are refused with a message. An .mdb, .mde or .accdb selected
    ''' while the list already holds a file ends the loop, and the remaining selected files are not
    ''' added. Returns False only when the dialog is cancelled or an error occurs.
    ''' </summary>
    Private Function AddFileToList() As Boolean

        Try

            Dim blnAllGo As Boolean = True
            ' Fallback chain on the first call: the working folder, then the documents folder,
            ' then C:. For example, when the working folder does not exist, strDefaultPath becomes
            ' the user's documents path.
            If Len(strDefaultPath) = 0 Then
                If Directory.Exists(C_strWorkingPath) Then
                    strDefaultPath = C_strWorkingPath
                ElseIf Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)) Then
                    strDefaultPath = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
                ElseIf Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Personal)) Then
                    strDefaultPath = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                Else
                    strDefaultPath = "C:"
                End If
            Else
                ' Later calls reuse the process current directory, which the previous dialog may
                ' have moved.
                strDefaultPath = System.Environment.CurrentDirectory
            End If

            ' When txtDB holds a path whose folder exists, that folder overrides the choice above.
            If Len(txtDB.Text) <> 0 And Directory.Exists(Path.GetDirectoryName(txtDB.Text)) Then
                strDefaultPath = Path.GetDirectoryName(txtDB.Text)
            End If

            With OpenFileDialog1
                ' The dialog's starting folder comes from AiFolder.SelectFolder.
                .InitialDirectory = AiFolder.SelectFolder
                .Title = "Open an excel or access file"
                .Filter = "Excel File (*.xls;*.xlsx)|*.xls;*.xlsx|CSV File (*.csv)|*.csv|GEMS Database (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb|All Files (*.*)|*.*"
                ' FilterIndex 1 selects the Excel filter, so workbooks are listed first.
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
                Return False
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName)

            Dim i As Integer, j As Integer, strTempPath As String, strTempExtension As String
            Dim strTemp As String, strFilePath As String
            ' Each returned path is checked on its own, and a refused file does not stop the later
            ' ones; the database case below is the exception, because it returns.
            For j = 0 To OpenFileDialog1.FileNames.Length - 1
                strFilePath = OpenFileDialog1.FileNames(j)
                strTempExtension = System.IO.Path.GetExtension(strFilePath).ToLower
                blnAllGo = True
                Select Case strTempExtension
                    Case ".xls", ".xlsx", ".csv", ".mdb", ".accdb", ".mde"
                        ' Example: with the header and one .xls listed (Count 2), choosing a.mdb
                        ' shows the message and returns, so any later selections are left out.
                        ' With only the header listed (Count 1), a database is accepted like any
                        ' other file, and a second database in the same selection then hits this
                        ' branch.
                        If (strTempExtension = ".mdb" Or strTempExtension = ".mde" Or strTempExtension = ".accdb") And lstFiles.Items.Count >= 2 Then
                            MessageBox.Show("You can add only one GEMS database each time." & vbCrLf & "The rest of files you selected will not be added to the list.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return True
                        ElseIf lstFiles.Items.Count > 1 Then
                            If strTempExtension.ToLower <> Path.GetExtension(lstFiles.Items(1)).ToLower Then
                                MessageBox.Show("The file you just selected does not have the same file type (" + strTempExtension + ") as the others, please make sure all files have the same type.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                blnAllGo = False
                            Else
                                ' Listed paths are compared with the new one in lower case, so
                                ' C:\A.XLS and c:\a.xls count as the same file.
                                For i = 1 To lstFiles.Items.Count - 1
                                    strTempPath = lstFiles.Items(i).ToString
                                    If strTempPath.ToLower = strFilePath.ToLower Then
                                        blnAllGo = False
                                        MessageBox.Show("The file: " & vbCrLf & strFilePath & vbCrLf & "is already in the list.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    End If
                                Next
                            End If
                        End If
                    Case Else
                        MessageBox.Show("Unknown file format." & vbCrLf & "Please try to open it with Excel and save it as an Excel xls file which will improve its compatibility greatly.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Any other extension is refused for that file only; the loop moves on to
                        ' the next selection.
                        blnAllGo = False
                End Select

                ' Only files that passed every check above are appended, in the order the dialog
                ' returned them.
                If (blnAllGo) Then
                    lstFiles.Items.Add(strFilePath)
                End If

            Next

            Return True
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False

        End Try


    End Function
    ''' <summary>
    ''' Checks that the target database exists, publishes its path to g_strDefaultDatabasePath and
    ''' picks one of three importers from the list. Only the header means work on the target alone,
    ''' a database in item 1 means import from that database, and anything else goes to the
    ''' spreadsheet importer.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            If Len(txtDB.Text) = 0 Then
                MessageBox.Show("The default GMES/Ephphiny Dataset path is not setup yre.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            If (Not File.Exists(txtDB.Text)) Then
                MessageBox.Show("The default GMES/Ephphiny Dataset path is not valid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' Set before dispatch because all three importers and CleanTempTables read the target
            ' path from this global rather than from txtDB.
            g_strDefaultDatabasePath = txtDB.Text

            ' Count 1 means only the header is listed, so no source file was chosen.
            If lstFiles.Items.Count = 1 Then
                ' open a file using Access
                ' it will be the same process as the excel handling process
                WorkOnTargetAccessDatabase()

            ElseIf Path.GetExtension(lstFiles.Items(1)).ToLower = ".mdb" Or Path.GetExtension(lstFiles.Items(1)).ToLower = ".mde" Or Path.GetExtension(lstFiles.Items(1)).ToLower = ".accdb" Then
                ' Only item 1 is consulted; both add routines refuse any second file once a
                ' database is listed.
                ImportOneAccessDbToRealFlow()
            Else
                ImportExcelFilesToRealFlow()

            End If
            ' Clears the 'Progress' label left by the importer.
            StatusBarPanel0.Text = ""
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Database to Database"

    ''' <summary>
    ''' Imports FAS readings from the source database in lstFiles item 1 into the target database.
    ''' After loading tWell and rebuilding the shared info tables, it lists the source's distinct
    ''' sample locations for g_strFieldNameFAS and copies each location into its own table in the
    ''' target, named from the FAS_t01 seed. It then shows frmSetup and frmShowTable; if either
    ''' reports failure, the created tables are dropped.
    ''' </summary>
    Private Sub ImportOneAccessDbToRealFlow()
        If (Not File.Exists(g_strDefaultDatabasePath)) Then
            MessageBox.Show("The target DB path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' A changed target path is written to the INI before any other work, so the setting
        ' survives even if the import fails.
        If (blnTextChanged) Then
            WriteBackSystemINI(strDefaultINIPath)
            blnTextChanged = False
        End If

        ' The backup is taken before any table is created in the target, so it holds the database
        ' as it was before this import.
        If (g_blnSaveCopyOfOriginal) Then
            Call MakeCopyOfTheOriginalDB()
        End If
        Dim strTempString As String
        strTempString = lstFiles.Items(1).ToString()
        Dim strAllTableNames() As String
        strAllTableNames = Nothing
        ' strAllTableNames receives the target's table names, which CreateUniqueTableName checks
        ' new names against.
        If (Not FindAllTableNames(strAllTableNames, g_strDefaultDatabasePath, False)) Then
            MessageBox.Show("System failed to open target DB and read all the table names.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        If Not (File.Exists(strTempString)) Then
            MessageBox.Show("The Source DB path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return

        Else
            ' g_objDbConnString is shared: its path is set just before ConnectionString is read,
            ' so each connection captures the file current at that moment. Reversing these pairs
            ' would point both connections at the same file.
            g_objDbConnString.ConnectionFilePath = strTempString
            Dim cnnSAccess As System.Data.OleDb.OleDbConnection = New System.Data.OleDb.OleDbConnection(g_objDbConnString.ConnectionString)

            g_objDbConnString.ConnectionFilePath = g_strDefaultDatabasePath
            cnnTargetAccess = New System.Data.OleDb.OleDbConnection(g_objDbConnString.ConnectionString)

            Try
                Dim strSQL As String
                Dim daTargetWellTable As New OleDbDataAdapter
                Dim cbTargetWellTable As New OleDbCommandBuilder

                Dim daTargetDataTable As New OleDbDataAdapter
                Dim cbTargetDataTable As New OleDbCommandBuilder

                ' Adds a constant False column named Selected to every tWell row; DISTINCT applies
                ' across all four columns.
                strSQL = "Select distinct [SiteID], " & _
                        "[ReferenceElevation], " & _
                        "[SensorDepth], " & _
                        "False AS [Selected] " & _
                        "FROM tWell Order by [SiteID]"


                ' The command builder is attached to daTargetWellTable so that the Update call
                ' after frmSetup can generate its write commands from this SELECT.
                cbTargetWellTable = New OleDbCommandBuilder(daTargetWellTable)
                daTargetWellTable.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
                cnnTargetAccess.Open()

                ' dtbWellInfoFromDB is shared state; clearing it before the fill keeps rows from a
                ' previous import from piling up.
                dtbWellInfoFromDB.Clear()
                daTargetWellTable.Fill(dtbWellInfoFromDB)

                ' An empty tWell is only a warning; the import goes on.
                If (dtbWellInfoFromDB.Rows.Count = 0) Then
                    MessageBox.Show("Warning: The target DB has no well info.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                ' Both shared tables lose their columns as well as their rows and are rebuilt
                ' below, so their layout is the same however the previous import left them.
                dtbFileWellTableInfo.Rows.Clear()
                dtbFileWellTableInfo.Columns.Clear()
                dtbTempWellShouldRemove.Rows.Clear()
                dtbTempWellShouldRemove.Columns.Clear()

                Dim i As Integer

                ' 0 To 10 makes eleven columns. The note stops at 9, and column 10 is named
                ' TargetDBCutoffDate below. Rows are filled by index further down, so the column
                ' order must stay as named.
                For i = 0 To 10
                    dtbFileWellTableInfo.Columns.Add(i.ToString)
                    ' 0 file name
                    ' 1 sample location
                    ' 2 starting date/time
                    ' 3 ending date/time
                    ' 4 FilePath
                    ' 5 sheet name
                    ' 6 well reference elevation
                    ' 7 well sensor depth
                    ' 8 well static water level
                    ' 9 internal table name
                Next
                dtbFileWellTableInfo.Columns(0).ColumnName = "FileName"
                dtbFileWellTableInfo.Columns(1).ColumnName = "SampleLocation"
                dtbFileWellTableInfo.Columns(2).ColumnName = "Starting Date/Time"
                dtbFileWellTableInfo.Columns(3).ColumnName = "Ending Date/Time"
                dtbFileWellTableInfo.Columns(4).ColumnName = "FilePath"
                dtbFileWellTableInfo.Columns(5).ColumnName = "SheetName"
                dtbFileWellTableInfo.Columns(6).ColumnName = "Well_ReferenceElevation"
                dtbFileWellTableInfo.Columns(7).ColumnName = "Well_SensorDepth"
                dtbFileWellTableInfo.Columns(8).ColumnName = "Well_StaticWaterLevel_Or_NameFromHeader"
                dtbFileWellTableInfo.Columns(9).ColumnName = "InternalTableName"
                dtbFileWellTableInfo.Columns(10).ColumnName = "TargetDBCutoffDate"
                ' A single column; CleanTempTables reads each name as Item(0).
                dtbTempWellShouldRemove.Columns.Add("TempTableName")


                Me.Cursor = Cursors.WaitCursor


                cbTargetDataTable = New OleDbCommandBuilder(daTargetDataTable)
                cnnSAccess.Open()

                Dim dtDistinctSampleLocations As New System.Data.DataTable("tDataSampleLocation")


                ' Each distinct location becomes one row in dtbFileWellTableInfo and one temporary
                ' table, and the locations are visited in descending name order.
                strSQL = "Select distinct [SampleLocation] " & _
                " FROM tData " & _
                " WHERE [Parameter] = ?" & _
                " ORDER BY tData.SampleLocation DESC"

                daTargetDataTable.SelectCommand = New OleDbCommand(strSQL, cnnSAccess)
                ' OleDb binds ? placeholders by position, not by the @Parameter name. If(..., an
                ' empty string) turns a Nothing setting into an empty string so the command still
                ' gets a value.
                daTargetDataTable.SelectCommand.Parameters.AddWithValue("@Parameter", If(g_strFieldNameFAS, ""))
                dtDistinctSampleLocations.Clear()
                daTargetDataTable.Fill(dtDistinctSampleLocations)

                ' No FAS rows in the source ends the import; the Finally block below still runs
                ' and closes both connections.
                If (dtDistinctSampleLocations.Rows.Count = 0) Then
                    MessageBox.Show("The dataset table [tData] has no FAS data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Me.Cursor = Cursors.Default
                    cnnSAccess.Close()
                    Return

                End If

                StatusBarPanel0.Style = StatusBarPanelStyle.Text
                StatusBarPanel0.Text = "Progress"
                StatusBarPanel1.Text = ""

                ' Owner-drawing panel 1 makes StatusBar1_DrawItem run, and that handler places
                ' ProgressBar1 over the panel.
                StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw
                StatusBar1.Refresh()
                ProgressBar1.Minimum = 0
                ' Maximum is the count plus one. Example: 3 locations give Maximum 4; in pass i
                ' the bar is set to i and stepped to i+1, so it ends at 3.
                ProgressBar1.Maximum = dtDistinctSampleLocations.Rows.Count + 1
                ProgressBar1.Step = 1
                ProgressBar1.Visible = True

                Dim strTempTableName As String
                ' Seed passed to CreateUniqueTableName on each pass; the value strTempTableName
                ' holds after that call names the new table and its removal row.
                strTempTableName = "FAS_t01"
                Dim strTempSiteName As String
                Dim dtrFileWellInfo As DataRow
                Dim dtrTempTableInfo As DataRow

                For i = 0 To dtDistinctSampleLocations.Rows.Count - 1

                    ProgressBar1.Value = i
                    ProgressBar1.PerformStep()

                    dtrFileWellInfo = dtbFileWellTableInfo.NewRow
                    dtrTempTableInfo = dtbTempWellShouldRemove.NewRow

                    ' Here columns 0 and 4 hold the target database's name and path, not the
                    ' source's.
                    dtrFileWellInfo.Item(0) = Path.GetFileNameWithoutExtension(g_strDefaultDatabasePath)
                    strTempSiteName = dtDistinctSampleLocations.Rows(i).Item(0).ToString


                    dtrFileWellInfo.Item(1) = strTempSiteName

                    dtrFileWellInfo.Item(4) = g_strDefaultDatabasePath


                    ' If no free name is found, the import stops. Tables already created stay
                    ' recorded in dtbTempWellShouldRemove and are dropped when the form closes,
                    ' and the Finally block still closes both connections.
                    If (Not CreateUniqueTableName(strTempTableName, strAllTableNames)) Then
                        ProgressBar1.Visible = False
                        Me.Cursor = Cursors.Default
                        Exit Sub
                    End If


                    ' Passes the source path and True, so the extraction reads FAS rows from the
                    ' source's tData. A location that fails gets no row in either table, so it is
                    ' neither shown nor scheduled for removal.
                    If (ExtractSingleLocationData(dtrFileWellInfo.Item(1), strTempTableName, strTempString, True)) Then

                        dtrFileWellInfo.Item(9) = strTempTableName
                        dtbFileWellTableInfo.Rows.Add(dtrFileWellInfo)

                        dtrTempTableInfo.Item(0) = strTempTableName
                        dtbTempWellShouldRemove.Rows.Add(dtrTempTableInfo)

                    End If

                Next

                ProgressBar1.Visible = False
                Me.Cursor = Cursors.Default

                Dim frmtemp As frmSetup = New frmSetup
                frmtemp.OpenAccessDBOnly = False
                frmtemp.ImportAccessDB = True

                frmtemp.ShowDialog()
                ' If the dialog does not succeed, the import ends: the tables created above are
                ' dropped at once, and the Finally block closes the connections again.
                If Not frmtemp.OpenSuccessful Then
                    frmtemp.Dispose()
                    Call CleanTempTables()
                    ProgressBar1.Visible = False
                    Me.Cursor = Cursors.Default
                    cnnTargetAccess.Close()
                    GC.Collect()
                    Exit Sub
                End If

                ' Writes any changes made to dtbWellInfoFromDB since the fill back to tWell,
                ' through the commands the builder generates; this happens only after frmSetup has
                ' succeeded.
                daTargetWellTable.Update(dtbWellInfoFromDB)
                Dim frmShowTable As frmShowTable = New frmShowTable
                frmShowTable.OpenAccessDBOnly = False
                frmShowTable.ImportAccessDB = True
                frmShowTable.ShowDialog()
                If Not frmShowTable.OpenSuccessful Then
                    frmShowTable.Dispose()
                    Call CleanTempTables()
                    ProgressBar1.Visible = False
                    Me.Cursor = Cursors.Default
                    cnnTargetAccess.Close()
                    GC.Collect()
                    Exit Sub
                End If

            Catch ex As System.Exception
                ' An exception leaves the created tables recorded; they are dropped when the form
                ' closes, unless g_blnSaveCopyOfEachFile is set.
                ProgressBar1.Visible = False
                Me.Cursor = Cursors.Default
                MessageBox.Show("System can't start. Please contact tech-support for help." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)


            Finally
                ' The Finally block closes both connections however the Try ends. On success, the
                ' temporary tables stay in the target database until CleanTempTables runs at
                ' close.
                cnnTargetAccess.Close()
                cnnSAccess.Close()
                GC.Collect()
            End Try
        End If
    End Sub

#End Region

#Region "Open AccessDB directly & Extract Data Using DB2DB"

    ''' <summary>
    ''' Works on the target database alone. It reads the distinct sample locations recorded under
    ''' g_strFieldNameGWE in the target's own tData and copies each into a table named from the
    ''' GWE_t01 seed in the same database. Unlike the two import paths, it skips frmSetup, updates
    ''' tWell straight away and opens frmShowTable with OpenAccessDBOnly set.
    ''' </summary>
    Private Sub WorkOnTargetAccessDatabase()
        ' rebuild a new version for dtbFileWellTableInfo
        ' Call the show table form
        If (Not File.Exists(g_strDefaultDatabasePath)) Then
            MessageBox.Show("The target DB path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        If (blnTextChanged) Then
            WriteBackSystemINI(strDefaultINIPath)
            blnTextChanged = False
        End If

        If (g_blnSaveCopyOfOriginal) Then
            Call MakeCopyOfTheOriginalDB()
        End If

        Dim strAllTableNames() As String
        strAllTableNames = Nothing
        If (Not FindAllTableNames(strAllTableNames, g_strDefaultDatabasePath, False)) Then
            MessageBox.Show("System failed to open target DB and read all the table names.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Try
            Dim strSQL As String
            Dim daTargetWellTable As OleDbDataAdapter
            Dim cbTargetWellTable As OleDbCommandBuilder

            g_objDbConnString.ConnectionFilePath = g_strDefaultDatabasePath

            cnnTargetAccess = New System.Data.OleDb.OleDbConnection(g_objDbConnString.ConnectionString)

            daTargetWellTable = New OleDbDataAdapter
            cbTargetWellTable = New OleDbCommandBuilder


            strSQL = "Select distinct [SiteID], " & _
            "[ReferenceElevation], " & _
            "[SensorDepth], " & _
            "False AS [Selected] " & _
            "FROM tWell Order by [SiteID]"

            cbTargetWellTable = New OleDbCommandBuilder(daTargetWellTable)
            daTargetWellTable.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            cnnTargetAccess.Open()

            dtbWellInfoFromDB.Clear()
            daTargetWellTable.Fill(dtbWellInfoFromDB)
            If (dtbWellInfoFromDB.Rows.Count = 0) Then
                MessageBox.Show("Warning: The target DB has no well info.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            dtbFileWellTableInfo.Rows.Clear()
            dtbFileWellTableInfo.Columns.Clear()
            dtbTempWellShouldRemove.Rows.Clear()
            dtbTempWellShouldRemove.Columns.Clear()

            Dim i As Integer

            For i = 0 To 10
                dtbFileWellTableInfo.Columns.Add(i.ToString)
                ' 0 file name
                ' 1 sample location
                ' 2 starting date/time
                ' 3 ending date/time
                ' 4 FilePath
                ' 5 sheet name
                ' 6 well reference elevation
                ' 7 well sensor depth
                ' 8 well static water level
                ' 9 internal table name
            Next
            dtbFileWellTableInfo.Columns(0).ColumnName = "FileName"
            dtbFileWellTableInfo.Columns(1).ColumnName = "SampleLocation"
            dtbFileWellTableInfo.Columns(2).ColumnName = "Starting Date/Time"
            dtbFileWellTableInfo.Columns(3).ColumnName = "Ending Date/Time"
            dtbFileWellTableInfo.Columns(4).ColumnName = "FilePath"
            dtbFileWellTableInfo.Columns(5).ColumnName = "SheetName"
            dtbFileWellTableInfo.Columns(6).ColumnName = "Well_ReferenceElevation"
            dtbFileWellTableInfo.Columns(7).ColumnName = "Well_SensorDepth"
            dtbFileWellTableInfo.Columns(8).ColumnName = "Well_StaticWaterLevel_Or_NameFromHeader"
            dtbFileWellTableInfo.Columns(9).ColumnName = "InternalTableName"
            dtbFileWellTableInfo.Columns(10).ColumnName = "TargetDBCutoffDate"
            dtbTempWellShouldRemove.Columns.Add("TempTableName")

            Me.Cursor = Cursors.WaitCursor

            Dim daTargetDataTable As New OleDbDataAdapter
            Dim dtDistinctSampleLocations As New System.Data.DataTable("tDataSampleLocation")

            strSQL = "Select distinct [SampleLocation] " & _
            " FROM tData " & _
            " WHERE [Parameter] = ?" & _
            " ORDER BY tData.SampleLocation DESC"

            ' Here the location query runs on cnnTargetAccess, because the data comes from the
            ' target itself.
            daTargetDataTable.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            daTargetDataTable.SelectCommand.Parameters.AddWithValue("@Parameter", If(g_strFieldNameGWE, ""))
            dtDistinctSampleLocations.Clear()
            daTargetDataTable.Fill(dtDistinctSampleLocations)

            ' With no GWE rows the method returns; the Finally block still closes the connection.
            If (dtDistinctSampleLocations.Rows.Count = 0) Then
                Me.Cursor = Cursors.Default
                MessageBox.Show("The dataset table [tData] has no GWE or FAS data.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            StatusBarPanel0.Style = StatusBarPanelStyle.Text
            StatusBarPanel0.Text = "Progress"
            StatusBarPanel1.Text = ""

            StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw
            StatusBar1.Refresh()
            ProgressBar1.Minimum = 0
            ProgressBar1.Maximum = dtDistinctSampleLocations.Rows.Count + 1
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True

            Dim strTempTableName As String
            strTempTableName = "GWE_t01"
            Dim strTempSiteName As String
            Dim dtrFileWellInfo As DataRow
            Dim dtrTempTableInfo As DataRow

            For i = 0 To dtDistinctSampleLocations.Rows.Count - 1

                ProgressBar1.Value = i
                ProgressBar1.PerformStep()

                dtrFileWellInfo = dtbFileWellTableInfo.NewRow
                dtrTempTableInfo = dtbTempWellShouldRemove.NewRow

                dtrFileWellInfo.Item(0) = Path.GetFileNameWithoutExtension(g_strDefaultDatabasePath)
                strTempSiteName = dtDistinctSampleLocations.Rows(i).Item(0).ToString

                dtrFileWellInfo.Item(1) = strTempSiteName

                dtrFileWellInfo.Item(4) = g_strDefaultDatabasePath

                If (Not CreateUniqueTableName(strTempTableName, strAllTableNames)) Then
                    ProgressBar1.Visible = False
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' An empty source path together with False selects the GWE branch, which reads
                ' tData in the target itself.
                If (ExtractSingleLocationData(dtrFileWellInfo.Item(1), strTempTableName, "", False)) Then

                    dtrFileWellInfo.Item(9) = strTempTableName
                    dtbFileWellTableInfo.Rows.Add(dtrFileWellInfo)

                    dtrTempTableInfo.Item(0) = strTempTableName
                    dtbTempWellShouldRemove.Rows.Add(dtrTempTableInfo)

                End If

            Next

            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default

            ' tWell is updated before frmShowTable opens, with no setup dialog in between.
            daTargetWellTable.Update(dtbWellInfoFromDB)
            Dim frmShowTable As frmShowTable = New frmShowTable
            ' This path passes True and False, whereas both import paths pass False and True.
            frmShowTable.OpenAccessDBOnly = True
            frmShowTable.ImportAccessDB = False
            frmShowTable.ShowDialog()
            If Not frmShowTable.OpenSuccessful Then
                frmShowTable.Dispose()
                Call CleanTempTables()
                ProgressBar1.Visible = False
                Me.Cursor = Cursors.Default
                cnnTargetAccess.Close()
                GC.Collect()
                Exit Sub
            End If

        Catch ex As System.Exception
            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
            MessageBox.Show("System can't start. Please contact tech-support for help." & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cnnTargetAccess.Close()
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Copies one location's rows from tData into a new table in the target with SELECT ... INTO
    ''' over cnnTargetAccess, which must already be open. Both branches produce the same four
    ''' columns: SampleDate, Groundwater_Elevation, Feet_Above_Sensor and TEMP. NumericResult goes
    ''' to Feet_Above_Sensor for FAS and to Groundwater_Elevation otherwise, and the remaining
    ''' columns hold 0.0. Any failure, such as a table that already exists, shows a warning and
    ''' returns False.
    ''' </summary>
    Private Function ExtractSingleLocationData(ByVal strGivenLocationName As String, ByVal strGivenAccessTableName As String, ByVal strGivenSourceDGPath As String, ByVal blnGivenUsingFAS As Boolean) As Boolean

        Try
            Dim cmd As OleDbCommand
            cmd = New OleDbCommand
            Dim strSQL As String

            cmd.Connection = cnnTargetAccess

            If (blnGivenUsingFAS) Then
                Dim strGivenFullPathAccessTableName As String
                strGivenFullPathAccessTableName = g_strDefaultDatabasePath & strGivenAccessTableName

                ' FROM [path].[tData] is Access SQL for reading a table in another database file,
                ' so the source rows are copied straight into the target without a second
                ' connection. The table name is spliced into the text, while the parameter and the
                ' location are bound to the two ? marks.
                strSQL = "SELECT [tData.SampleDate] AS SampleDate, Cdbl(0.0) AS Groundwater_Elevation, Cdbl([NumericResult]) AS Feet_Above_Sensor, Cdbl(0.0) AS TEMP  INTO [" & strGivenAccessTableName & "]" & _
                " FROM [" + strGivenSourceDGPath + "].[tData] " & _
                " WHERE [Parameter] = ?" & _
                " AND [SampleLocation] = ? " & _
                " ORDER BY [tData.SampleDate]"
                cmd.CommandText = strSQL
                ' Added in the same order as the ? marks, because OleDb binds by position.
                cmd.Parameters.AddWithValue("@Parameter", If(g_strFieldNameFAS, ""))
                cmd.Parameters.AddWithValue("@SampleLocation", If(strGivenLocationName, ""))
                cmd.ExecuteNonQuery()


            Else
                strSQL = "SELECT [tData.SampleDate] AS SampleDate, Cdbl([NumericResult]) AS Groundwater_Elevation, Cdbl(0.0) AS Feet_Above_Sensor, Cdbl(0.0) AS TEMP  INTO [" & strGivenAccessTableName & "]" & _
                " FROM [tData] " & _
                " WHERE [Parameter] = ?" & _
                " AND [SampleLocation] = ? " & _
                " ORDER BY [tData.SampleDate]"
                cmd.CommandText = strSQL
                cmd.Parameters.AddWithValue("@Parameter", If(g_strFieldNameGWE, ""))
                cmd.Parameters.AddWithValue("@SampleLocation", If(strGivenLocationName, ""))
                cmd.ExecuteNonQuery()

            End If
            ' Waits 1.2 seconds after each extraction; 10 locations therefore add at least 12
            ' seconds to the import.
            System.Threading.Thread.Sleep(1200)

            Return True
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Warning: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

#End Region

#Region "Open/Create Excel File"

    ''' <summary>
    ''' Copies each sheet of every listed workbook, or each CSV file, into the target database
    ''' through OpenExcelSheet and records one dtbFileWellTableInfo row per sheet that succeeds.
    ''' Table names come from CreateUniqueTableName, checked against the target's table list, which
    ''' is read once at the start. After the loop, frmSetup runs and then frmShowTable; if either
    ''' reports failure, the recorded tables are dropped at once.
    ''' </summary>
    Private Sub ImportExcelFilesToRealFlow()
        ' Verify the target DB path
        ' Save the profile changes to the default ini file
        ' Save a copy of the target DB
        ' Create the Temp tables
        '  Cosntruct/Fill the file well info table
        '  call frm_Setup to construct the tdfl_t01 tmp dataset table
        ' Call the show table form
        If (Not File.Exists(g_strDefaultDatabasePath)) Then
            MessageBox.Show("The target DB path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        If (blnTextChanged) Then
            WriteBackSystemINI(strDefaultINIPath)
            blnTextChanged = False
        End If

        If (g_blnSaveCopyOfOriginal) Then
            Call MakeCopyOfTheOriginalDB()
        End If

        Dim strAllTableNames() As String
        strAllTableNames = Nothing
        If (Not FindAllTableNames(strAllTableNames, g_strDefaultDatabasePath, False)) Then
            MessageBox.Show("System failed to open target DB and read all the table names.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim i As Integer, j As Integer, m As Integer, n As Integer
        Dim strFirstExcelTableName, strFirstPrintTable, strFinalAccessTableName As String
        Dim strFilePath, strLogDirectory As String, intTotalSheetsNumber As Integer
        Dim daTargetWellTable As OleDbDataAdapter
        Dim cbTargetWellTable As OleDbCommandBuilder

        Try
            Dim strSQL, strTempSiteName, strFirstDataRowDateTime, strLastDataRowDateTime, strErrorMessage As String
            Dim intAnswer As DialogResult
            Dim dtrFileWellInfo, dtrTempTableInfo, _dtrTempTableInfo As System.Data.DataRow

            g_objDbConnString.ConnectionFilePath = g_strDefaultDatabasePath

            cnnTargetAccess = New System.Data.OleDb.OleDbConnection(g_objDbConnString.ConnectionString)

            daTargetWellTable = New OleDbDataAdapter
            cbTargetWellTable = New OleDbCommandBuilder


            strSQL = "Select distinct [SiteID], " & _
                    "[ReferenceElevation], " & _
                    "[SensorDepth], " & _
                    "False AS [Selected] " & _
                    "FROM tWell Order by [SiteID]"

            cbTargetWellTable = New OleDbCommandBuilder(daTargetWellTable)
            daTargetWellTable.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            cnnTargetAccess.Open()

            dtbWellInfoFromDB.Clear()
            daTargetWellTable.Fill(dtbWellInfoFromDB)
            If (dtbWellInfoFromDB.Rows.Count = 0) Then
                MessageBox.Show("Warning: The target DB has no well info.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            ' Only item 1's extension decides whether to convert; the add routines keep all listed
            ' files of the same type.
            strFilePath = lstFiles.Items(1)
            If (Path.GetExtension(strFilePath).ToUpper = ".CSV") Then
                ' first convert the csv file to excel file
                intAnswer = MessageBox.Show("Sensor Data Fast Lane can save your csv file as an excel file which may give your more options in the following procedures. " & vbCrLf & _
                        "Do you want to proceed?", "Sensor Data Fast Lane", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If (intAnswer = Windows.Forms.DialogResult.Yes) Then
                    ' ConvertToExcel replaces each list entry with the new .xls path, so the loop
                    ' below reads the converted workbooks. Answering No keeps the CSV files, and
                    ' GetTotalWorkSheetNumber counts each of them as one sheet.
                    If (Not ConvertToExcel()) Then
                        MessageBox.Show("Can not convert csv files to excel files automatically.", "System Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        cnnTargetAccess.Close()
                        GC.Collect()
                        Exit Sub
                    End If
                End If
            End If


            dtbFileWellTableInfo.Rows.Clear()
            dtbFileWellTableInfo.Columns.Clear()
            dtbTempWellShouldRemove.Rows.Clear()
            dtbTempWellShouldRemove.Columns.Clear()

            ' Same eleven-column layout as the database paths; here columns 2, 3, 5 and 8 are also
            ' filled from each sheet.
            For i = 0 To 10
                dtbFileWellTableInfo.Columns.Add(i.ToString)
                ' 0 file name
                ' 1 sample location
                ' 2 starting date/time
                ' 3 ending date/time
                ' 4 FilePath
                ' 5 sheet name
                ' 6 well reference elevation
                ' 7 well sensor depth
                ' 8 well static water level
                ' 9 internal table name
                ' 10 TargetDBCutoffDate
            Next
            dtbFileWellTableInfo.Columns(0).ColumnName = "FileName"
            dtbFileWellTableInfo.Columns(1).ColumnName = "SampleLocation"
            dtbFileWellTableInfo.Columns(2).ColumnName = "Starting Date/Time"
            dtbFileWellTableInfo.Columns(3).ColumnName = "Ending Date/Time"
            dtbFileWellTableInfo.Columns(4).ColumnName = "FilePath"
            dtbFileWellTableInfo.Columns(5).ColumnName = "SheetName"
            dtbFileWellTableInfo.Columns(6).ColumnName = "Well_ReferenceElevation"
            dtbFileWellTableInfo.Columns(7).ColumnName = "Well_SensorDepth"
            dtbFileWellTableInfo.Columns(8).ColumnName = "Well_StaticWaterLevel_Or_NameFromHeader"
            dtbFileWellTableInfo.Columns(9).ColumnName = "InternalTableName"
            dtbFileWellTableInfo.Columns(10).ColumnName = "TargetDBCutoffDate"
            dtbTempWellShouldRemove.Columns.Add("TempTableName")

            ' Second loop: Build the list of sheets of the selected files
            Me.Cursor = Cursors.WaitCursor

            StatusBarPanel0.Style = StatusBarPanelStyle.Text
            StatusBarPanel0.Text = "Progress"
            StatusBarPanel1.Text = ""

            StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw
            StatusBar1.Refresh()
            ProgressBar1.Minimum = 0
            ' Example: three files make Count 4, header included, and Maximum 5; the loop starts
            ' at 1, and the bar ends at 4.
            ProgressBar1.Maximum = lstFiles.Items.Count + 1
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True


            strFirstExcelTableName = ""
            strFinalAccessTableName = ""
            strFirstPrintTable = ""
            strFirstDataRowDateTime = ""
            strLastDataRowDateTime = ""
            strTempSiteName = ""
            strFinalAccessTableName = "Excel_t01"
            strFirstPrintTable = "TDFL_t01"

            For i = 1 To lstFiles.Items.Count - 1
                ProgressBar1.Value = i
                ProgressBar1.PerformStep()
                ' Each file contributes one pass per entry GetTotalWorkSheetNumber counted. Each
                ' pass needs two fresh names: TDFL_ for the raw sheet and Excel_ for the final
                ' table. Both names are recorded for removal when OpenExcelSheet succeeds; when it
                ' fails, only the TDFL_ name, as the raw table may have been left behind.
                If (GetTotalWorkSheetNumber(lstFiles.Items(i), intTotalSheetsNumber)) Then

                    ' One pass per sheet index from 0 to count-1. OpenExcelSheet picks the sheet
                    ' at the same index of the same provider list that GetTotalWorkSheetNumber
                    ' counted.
                    For j = 0 To intTotalSheetsNumber - 1

                        dtrFileWellInfo = dtbFileWellTableInfo.NewRow
                        dtrTempTableInfo = dtbTempWellShouldRemove.NewRow
                        _dtrTempTableInfo = dtbTempWellShouldRemove.NewRow

                        dtrFileWellInfo.Item(0) = Path.GetFileName(lstFiles.Items(i))
                        ' The location stays blank for spreadsheets; a site name read from the
                        ' sheet header goes to column 8 instead.
                        dtrFileWellInfo.Item(1) = ""

                        dtrFileWellInfo.Item(4) = lstFiles.Items(i)

                        ' The seeds are reused for every sheet, and each pass asks for two fresh
                        ' names checked against strAllTableNames.
                        If (Not CreateUniqueTableName(strFinalAccessTableName, strAllTableNames)) Then
                            ProgressBar1.Visible = False
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If
                        If (Not CreateUniqueTableName(strFirstPrintTable, strAllTableNames)) Then
                            ProgressBar1.Visible = False
                            Me.Cursor = Cursors.Default
                            Exit Sub
                        End If


                        ' OpenExcelSheet fills the sheet name, the first and last date/time and
                        ' the header site name through its ByRef arguments; these are copied into
                        ' this row only on success.
                        If (OpenExcelSheet(dtrFileWellInfo.Item(4), j, strFirstExcelTableName, strFinalAccessTableName, strFirstPrintTable, strFirstDataRowDateTime, strLastDataRowDateTime, strTempSiteName)) Then
                            dtrFileWellInfo.Item(2) = strFirstDataRowDateTime
                            dtrFileWellInfo.Item(3) = strLastDataRowDateTime
                            dtrFileWellInfo.Item(5) = strFirstExcelTableName
                            dtrFileWellInfo.Item(8) = strTempSiteName


                            dtrFileWellInfo.Item(9) = strFinalAccessTableName
                            dtbFileWellTableInfo.Rows.Add(dtrFileWellInfo)

                            dtrTempTableInfo.Item(0) = strFinalAccessTableName
                            dtbTempWellShouldRemove.Rows.Add(dtrTempTableInfo)

                            _dtrTempTableInfo.Item(0) = strFirstPrintTable
                            dtbTempWellShouldRemove.Rows.Add(_dtrTempTableInfo)

                        Else
                            _dtrTempTableInfo.Item(0) = strFirstPrintTable
                            dtbTempWellShouldRemove.Rows.Add(_dtrTempTableInfo)
                        End If

                    Next
                End If
            Next

            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default

            ' For spreadsheets, frmSetup opens with both flags False, then frmShowTable opens with
            ' ImportAccessDB True, as on the database import path.
            Dim frmtemp As frmSetup = New frmSetup
            frmtemp.OpenAccessDBOnly = False
            frmtemp.ImportAccessDB = False


            frmtemp.ShowDialog()
            If Not frmtemp.OpenSuccessful Then
                frmtemp.Dispose()
                Call CleanTempTables()
                ProgressBar1.Visible = False
                Me.Cursor = Cursors.Default
                cnnTargetAccess.Close()
                GC.Collect()
                Exit Sub
            End If

            Dim frmShowTable As frmShowTable = New frmShowTable
            frmShowTable.OpenAccessDBOnly = False
            frmShowTable.ImportAccessDB = True
            frmShowTable.ShowDialog()
            If Not frmShowTable.OpenSuccessful Then
                frmShowTable.Dispose()
                Call CleanTempTables()
                ProgressBar1.Visible = False
                Me.Cursor = Cursors.Default
                cnnTargetAccess.Close()
                GC.Collect()
                Exit Sub
            End If

        Catch ex As System.Exception
            ' An exception here leaves the tables recorded so far for CleanTempTables to drop at
            ' close.
            ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
            MessageBox.Show("System can't start. Please contact tech-support for help. Error@[SUB_ImportExcelFilesToRealFlow]" & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)


        Finally
            cnnTargetAccess.Close()
            GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Turns one worksheet into a table of the target database in stages. It copies the raw sheet
    ''' into the temporary table, numbers its rows with VtAutoID, and finds the site name and the
    ''' first data row from header patterns. It then deletes the rows above the data, optionally
    ''' keeps only every Nth row, selects date/time and value into the final table, and drops the
    ''' temporary one. Column positions come from 1-based globals, and any failure returns False
    ''' after a message.
    ''' </summary>
    Private Function OpenExcelSheet(ByVal strGivenPath As String, ByVal intGivenSheetIndex As Integer, ByRef strReturnExcelSheetName As String, _
                                           ByVal strGivenFinalAccessTableName As String, ByVal strGivenTempAccessTableName As String, _
                                           ByRef strReturnStartingDateTime As String, ByRef strReturnEndingDateTime As String, _
                                           ByRef strReturnSiteNameReadFromHeader As String) As Boolean

        Dim strNewPath As String
        g_objDbConnString.ConnectionFilePath = strGivenPath
        Dim strDbString As String
        ' Connection to the workbook itself, used only to list its sheets; the data copy below
        ' runs on cnnTargetAccess.
        strDbString = g_objDbConnString.ConnectionString + g_objDbConnString.SetupExcelExtendedProperties(False, True, False)
        ' Connection string to Excel Workbook


        Dim intCurrentTaskFlag As Integer
        ' Chooses the error message: 0 until the raw copy has been reloaded, 1 afterwards, when
        ' the cell-format hint is dropped.
        intCurrentTaskFlag = 0    ' 0 inside try, select step
        '   1 inside try, Define Import Tables Initializing
        Try

            Dim da As OleDbDataAdapter
            Dim cb As OleDbCommandBuilder
            Dim cToCreateorModify As OleDbCommand
            Dim cnnSAccess As System.Data.OleDb.OleDbConnection

            Dim ds As DataSet
            Dim dtExcelData As DataTable
            Dim dtExcludeExpected As DataTable
            Dim i, j, k, m, n As Integer

            Dim dtr As DataRow
            Dim dtAllTables As DataTable
            Dim strAllTableNames() As String

            Dim strSheetname As String, strSQL As String
            Dim strExcludeAllExpected As String
            Dim strExcludeSQL As String
            Dim strColumnName() As String, strCommaValues As String
            Dim strInLineFieldValues() As String
            Dim intFoundColumnIndex, intFirstDataRowPosition, intSiteNamePosition As Integer
            Dim intLastRowToDelete, l, intAllExcelFields As Integer

            cnnSAccess = New OleDbConnection(strDbString)
            cnnSAccess.Open()
            dtAllTables = cnnSAccess.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

            ' The sheet is chosen by position in the provider's table list, the same list
            ' GetTotalWorkSheetNumber counted, so indexes from that count stay in range.
            strSheetname = dtAllTables.Rows(intGivenSheetIndex).Item("TABLE_NAME").ToString
            ' Worksheet names end in $, or in $ followed by a closing quote when the name is
            ' quoted; names containing $Print_ are left untouched. Example: 'My Data$' loses the $
            ' to become 'My Data', then both quotes go, leaving My Data; Data$ simply becomes
            ' Data.
            If (strSheetname.EndsWith("$") OrElse (Len(strSheetname) >= 2 AndAlso Microsoft.VisualBasic.Mid(strSheetname, Len(strSheetname) - 1, 1) = "$")) _
                            AndAlso InStr(strSheetname, "$Print_", vbTextCompare) = 0 Then

                If strSheetname.EndsWith("$") Then
                    strSheetname = strSheetname.Remove(strSheetname.Length - 1)
                Else
                    strSheetname = strSheetname.Remove(strSheetname.Length - 2, 1)
                End If
                If InStr(strSheetname, "'", vbTextCompare) = 1 Then
                    strSheetname = Microsoft.VisualBasic.Mid(strSheetname, 2)
                End If
                If (Microsoft.VisualBasic.Mid(strSheetname, Len(strSheetname), 1) = "'") Then
                    strSheetname = Microsoft.VisualBasic.Mid(strSheetname, 1, Len(strSheetname) - 1)
                End If
                ' Verify the length of the sheet name. We'll assume for now that the maximum table length is 30.

                If Len(strSheetname) >= 31 Then
                    ' A name of 31 characters or more is refused, and this sheet is skipped.
                    MessageBox.Show("In file " + strGivenPath + vbCrLf + _
                        "The first worksheet name " + strSheetname + " is too long, the maximum length is 30." _
                        + vbCrLf + "Please rename it and try again.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    cnnSAccess.Close()
                    Return False
                End If
                If InStr(strSheetname, "'", vbTextCompare) Then
                    MessageBox.Show("In file " + strGivenPath + vbCrLf _
                                    + "The first worksheet name contains symbol of  ' Please remove it, otherwise it may cause error.", _
                                    "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Doubled quotes collapse to one; the sheet is still imported after the
                    ' warning.
                    strSheetname = strSheetname.Replace("''", "'")
                End If
            End If
            ' The cleaned name is returned for column 5, and it is also the name the copy below
            ' appends $ to.
            strReturnExcelSheetName = strSheetname

            da = New OleDbDataAdapter
            cb = New OleDbCommandBuilder


            cToCreateorModify = New OleDbCommand
            ds = New DataSet
            dtExcelData = New System.Data.DataTable

            'This connection is to the Excel spreadsheet to read the data


            strSQL = "Select * INTO [" & strGivenTempAccessTableName & "]" & _
                " FROM [Excel 8.0; DATABASE=" & strGivenPath & "; HDR=NO;MixedData=YES;IMEX=1].[" + strSheetname + "$]"

            ' Fill on this SELECT ... INTO makes the target's database engine read the sheet
            ' through the [Excel 8.0; DATABASE=...] source and write it into the temporary table.
            ' HDR=NO turns every row, headers included, into data with columns F1, F2 and so on,
            ' and IMEX=1 reads mixed columns as text.
            da.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            cb = New OleDbCommandBuilder(da)

            ds.Clear()
            dtExcelData.Clear()
            da.Fill(dtExcelData)

            cToCreateorModify.Connection = cnnTargetAccess
            ' The COUNTER column numbers the copied rows, so header rows can be deleted, and rows
            ' sampled, by ID.
            cToCreateorModify.CommandText = "ALTER TABLE [" & strGivenTempAccessTableName & "] ADD COLUMN VtAutoID COUNTER PRIMARY KEY"
            cToCreateorModify.ExecuteNonQuery()

            ds.Clear()
            dtExcelData.Clear()

            strSQL = "Select * FROM [" & strGivenTempAccessTableName & "]"

            da.SelectCommand = New OleDbCommand(strSQL, cnnTargetAccess)
            ' The reloaded table carries VtAutoID as one more column, and intTotalColumns includes
            ' it.
            da.Fill(dtExcelData)
            intCurrentTaskFlag = 1
            If (dtExcelData Is Nothing) Then
                MessageBox.Show("Invalid file: " & strGivenPath & "." & strSheetname, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' A single row, such as one header line, counts as an empty sheet.
            If (dtExcelData.Rows.Count = 1) Then
                MessageBox.Show("Empty file: " & strGivenPath & "." & strSheetname, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim dtrExcelDataRow As DataRow
            ' add starting datetime and ending datetime
            Dim intTotalColumns As Integer, intCurrentColumn As Integer
            Dim dtExcludedExpectedData As New System.Data.DataTable
            dtExcludedExpectedData.Clear()

            intTotalColumns = dtExcelData.Columns.Count

            ' Column indexes are 1-based and must point at sheet columns. Example: a sheet with
            ' three columns plus VtAutoID gives intTotalColumns 4, so only 1 to 3 pass, because 4
            ' would be VtAutoID. Date and time may share one column, but neither may be the value
            ' column.
            If intTotalColumns <= 2 OrElse _
               g_intColumnIndexDate <= 0 OrElse _
               g_intColumnIndexTime <= 0 OrElse _
               g_intColumnIndexValue <= 0 OrElse _
               g_intColumnIndexDate >= intTotalColumns OrElse _
               g_intColumnIndexTime >= intTotalColumns OrElse _
               g_intColumnIndexValue >= intTotalColumns OrElse _
               g_intColumnIndexDate = g_intColumnIndexValue OrElse _
               g_intColumnIndexTime = g_intColumnIndexValue Then
                MessageBox.Show("invalid data format", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Dim strSingleRow() As String
            ' Stays empty when no header cell matches g_strSiteNamePattern.
            strReturnSiteNameReadFromHeader = ""
            ' Extract Site Name value    tempAccessTableName-->dtExcelData
            intSiteNamePosition = 0
            ' Scans rows, counting those with a cell equal to g_strSiteNamePattern (ignoring
            ' case), and stops at the row after the g_intSiteNamePosition-th match, so that
            ' occurrence supplies the name. Example: position 1 stops right after the first match,
            ' position 2 lets the second match overwrite the first, and position 0 stops at once
            ' and leaves the name empty.
            For m = 0 To Math.Max(g_intMaxHeaderRows, dtExcelData.Rows.Count - 1)
                dtr = dtExcelData.Rows(m)
                If (intSiteNamePosition >= g_intSiteNamePosition) Then
                    Exit For
                End If
                ' Each cell becomes a string, with DBNull and empty cells as empty strings, so
                ' FindColumnIndexInTable never sees Nothing.
                ReDim strSingleRow(0 To intTotalColumns - 1)
                For n = 0 To intTotalColumns - 1
                    strSingleRow(n) = ""
                    If (Not dtr.Item(n) Is DBNull.Value) Then
                        If Len(dtr.Item(n)) = 0 Then Continue For
                        strSingleRow(n) = dtr.Item(n).ToString
                    End If
                Next
                If Me.FindColumnIndexInTable(intFoundColumnIndex, strSingleRow, g_strSiteNamePattern) Then
                    If (dtr.Item(intFoundColumnIndex).ToString.ToUpper = g_strSiteNamePattern.ToUpper) Then
                        ' Direction 0 takes the cell to the right of the label; any other value
                        ' takes the cell below it.
                        If (g_intSiteNameDirection = 0) Then
                            strReturnSiteNameReadFromHeader = dtr.Item(intFoundColumnIndex + 1).ToString
                        Else
                            strReturnSiteNameReadFromHeader = dtExcelData.Rows(m + 1).Item(intFoundColumnIndex).ToString
                        End If
                        ' Tab characters are removed from the name.
                        strReturnSiteNameReadFromHeader = strReturnSiteNameReadFromHeader.Replace(Chr(9), "")
                        intSiteNamePosition = intSiteNamePosition + 1
                    End If
                End If
            Next

            ' search the row with starting date/time pattern
            intFirstDataRowPosition = 0
            intSiteNamePosition = 0
            ' Counts matches of g_strFirstDataRowPattern in the same way. FindColumnIndexInTable
            ' overwrites intFirstDataRowPosition, with -1 on rows without the pattern, but the
            ' exit test runs at the top of the next row, right after a matching row has set it.
            ' Example: pattern in column 0 of row 5 with position 1 makes row 6 the first data row
            ' and its column 0 the start time. Position 0 takes row 0, column 0.
            For m = 0 To Math.Max(g_intMaxHeaderRows, dtExcelData.Rows.Count - 1)
                dtr = dtExcelData.Rows(m)
                If (intSiteNamePosition >= g_intFirstDataRowPosition) Then
                    If (IsDate(dtr.Item(intFirstDataRowPosition).ToString)) Then
                        strReturnStartingDateTime = dtr.Item(intFirstDataRowPosition).ToString
                    Else
                        Try
                            ' When the cell is not a date, its value is tried as an OLE Automation
                            ' date number. Either way a message asks for the column format to be
                            ' set, and a value that also fails leaves the start time as it was.
                            strReturnStartingDateTime = DateTime.FromOADate(dtr.Item(intFirstDataRowPosition).ToString).ToString
                            MessageBox.Show("You may need to re-define the date/time column format properly in the excel file." & vbCrLf & "The current value in the data/time column is in the OLE Automation date format and may not be suitable for the following procedures.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As System.Exception
                            MessageBox.Show("You may need to re-define the date/time column format properly in the excel file.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        End Try
                    End If
                    Exit For
                End If
                ReDim strSingleRow(0 To intTotalColumns - 1)
                For n = 0 To intTotalColumns - 1
                    strSingleRow(n) = ""
                    If (Not dtr.Item(n) Is DBNull.Value) Then
                        If Len(dtr.Item(n)) = 0 Then Continue For
                        strSingleRow(n) = dtr.Item(n).ToString
                    End If
                Next
                If Me.FindColumnIndexInTable(intFirstDataRowPosition, strSingleRow, g_strFirstDataRowPattern) Then
                    If (dtr.Item(intFirstDataRowPosition).ToString.ToUpper = g_strFirstDataRowPattern.ToUpper) Then
                        intSiteNamePosition = intSiteNamePosition + 1
                    End If
                End If
            Next
            ' The end time is read from the last row, in the same column as the start.
            dtr = dtExcelData.Rows(dtExcelData.Rows.Count - 1)
            If (IsDate(dtr.Item(intFirstDataRowPosition).ToString)) Then
                strReturnEndingDateTime = dtr.Item(intFirstDataRowPosition).ToString
            Else
                Try
                    strReturnEndingDateTime = DateTime.FromOADate(dtr.Item(intFirstDataRowPosition).ToString).ToString
                Catch ex As System.Exception
                End Try
            End If

            ' m is now the index of the first data row.
            intLastRowToDelete = m

            ' With VtAutoID counting rows from 1, deleting IDs up to m removes row indexes 0 to
            ' m-1, which is everything above the first data row. Example: a first data row at
            ' index 6 deletes IDs 1 to 6.
            cToCreateorModify.CommandText = "DELETE * FROM [" & strGivenTempAccessTableName & "] WHERE VtAutoID <= " & intLastRowToDelete
            cToCreateorModify.ExecuteNonQuery()
            ReDim strColumnName(0 To intTotalColumns - 1)
            strExcludeSQL = ""
            ' Names come from the reloaded table (F1, F2 and so on), so a 1-based index n maps to
            ' strColumnName(n-1).
            For m = 0 To intTotalColumns - 1
                strColumnName(m) = dtExcelData.Columns(m).ColumnName
            Next
            ' Pre-resampling keeps one row in every g_intPreResampling: rows are flagged EPI here
            ' and filtered in the final SELECT. Values of 0 or 1 keep every row.
            If (g_intPreResampling > 1) Then
                cToCreateorModify.Connection = cnnTargetAccess
                cToCreateorModify.CommandText = "ALTER TABLE [" & strGivenTempAccessTableName & "] ADD COLUMN PreResamplingFlag TEXT 5"
                cToCreateorModify.ExecuteNonQuery()
                ' Pauses 1.2 seconds after the schema change before the UPDATE runs.
                System.Threading.Thread.Sleep(1200)
                cToCreateorModify.Connection = cnnTargetAccess
                ' Example: with m = 6 and g_intPreResampling = 4, ID 7 gives (7-6) mod 4 = 1 and
                ' is kept, as are 11, 15 and so on, so the first data row and every fourth row
                ' after it survive.
                cToCreateorModify.CommandText = "UPDATE [" & strGivenTempAccessTableName & "]" & _
                        " SET PreResamplingFlag = 'EPI' " & _
                        " WHERE (([VtAutoID] - " & intLastRowToDelete & ") mod " & g_intPreResampling & ") = 1 "
                cToCreateorModify.ExecuteNonQuery()
                System.Threading.Thread.Sleep(1200)

            End If

            ' Equal date and time indexes mean one column already holds both, so that column
            ' becomes SampleDate as it is.
            If (g_intColumnIndexDate = g_intColumnIndexTime) Then
                strExcludeSQL = "SELECT [" & strColumnName(g_intColumnIndexDate - 1) & "] AS SampleDate, " & _
                        " Format(0, 'Fixed') AS Groundwater_Elevation, " & _
                        " Format([" & strColumnName(g_intColumnIndexValue - 1) & "], 'Fixed') AS Feet_Above_Sensor, " & _
                        " Format(0, 'Fixed') AS TEMP " & _
                        " INTO [" + strGivenFinalAccessTableName + "] FROM [" & strGivenTempAccessTableName & "]"
            Else
                ' Otherwise the date and time text are joined with a space and converted with
                ' CDate. Example: Date 1, Time 2 and Value 3 read F1 and F2 into SampleDate and F3
                ' into Feet_Above_Sensor. Format 'Fixed' stores the value as text with two
                ' decimals, and the two zero columns hold 0.00.
                strExcludeSQL = "SELECT cDate([" & strColumnName(g_intColumnIndexDate - 1) & "] & ' ' & [" & _
                        strColumnName(g_intColumnIndexTime - 1) & "] ) AS SampleDate, " & _
                        " Format(0, 'Fixed') AS Groundwater_Elevation, " & _
                        " Format([" & strColumnName(g_intColumnIndexValue - 1) & "], 'Fixed') AS Feet_Above_Sensor, " & _
                        " Format(0, 'Fixed') AS TEMP " & _
                        " INTO [" + strGivenFinalAccessTableName + "] FROM [" & strGivenTempAccessTableName & "]"
            End If
            If (g_intPreResampling > 1) Then
                ' Restricts the copy to the flagged rows.
                strExcludeSQL = strExcludeSQL & " WHERE [" & strGivenTempAccessTableName & "].[PreResamplingFlag] = 'EPI'"
            End If

            cToCreateorModify.CommandText = strExcludeSQL
            cToCreateorModify.ExecuteNonQuery()

            ' The raw copy is dropped once the final table exists. Its name stays on the removal
            ' list, and CleanTempTables passes over it because the table no longer exists.
            cToCreateorModify.CommandText = "DROP TABLE [" & strGivenTempAccessTableName & "]"
            cToCreateorModify.ExecuteNonQuery()

            cnnSAccess.Close()
            Return True

        Catch ex As System.Exception
            ' Failures before the reload add a hint about setting cell formats; later ones show
            ' only the error.
            If (intCurrentTaskFlag = 0) Then
                MessageBox.Show("Unable to open the excel file. Error@[Function_OpenExcelSheet]" & vbCrLf & strGivenPath & _
                vbCrLf & Err.Description & vbCrLf & "Please define the cells format of the excel file column by column properly, this may help solve this problem.", "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Unable to open the excel file. Error@[Function_OpenExcelSheet]" & vbCrLf & strGivenPath _
                    & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Return False
        Finally
            GC.Collect()

        End Try
    End Function

    ''' <summary>
    ''' On a match, returns True and puts the index of the first field equal to strGivenColumnName
    ''' (ignoring case) in intReturnColumnIndex; otherwise returns False with -1. A Nothing or empty
    ''' name, or a Nothing array, returns False at once. Example: fields {'', 'Date', 'DATE'}
    ''' searched for 'date' give 1.
    ''' </summary>
    Private Function FindColumnIndexInTable(ByRef intReturnColumnIndex As Integer, ByVal strAllFields() As String, ByVal strGivenColumnName As String) As Boolean
        Try
            Dim i As Integer
            intReturnColumnIndex = -1
            If strGivenColumnName Is Nothing OrElse strAllFields Is Nothing OrElse Len(strGivenColumnName) = 0 Then
                Return False
            End If
            For i = 0 To strAllFields.Length - 1
                If (strGivenColumnName.ToUpper = strAllFields(i).ToUpper) Then
                    intReturnColumnIndex = i
                    Return True
                End If
            Next
            Return False
        Catch ex As System.Exception
            MessageBox.Show("Unable to find column " + strGivenColumnName + vbCrLf + Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' CSV files count as one sheet without being opened. For workbooks, every entry the provider
    ''' lists as a table is counted, including entries whose names OpenExcelSheet leaves uncleaned.
    ''' </summary>
    Private Function GetTotalWorkSheetNumber(ByVal strGivenPath As String, ByRef intReturnTotalNumber As Integer) As Boolean
        Dim strAllSheets() As String
        If (Path.GetExtension(strGivenPath).ToLower = ".csv") Then
            intReturnTotalNumber = 1
            Return True
        End If

        Dim strNewPath As String
        g_objDbConnString.ConnectionFilePath = strGivenPath
        Dim strDbString As String
        strDbString = g_objDbConnString.ConnectionString + g_objDbConnString.SetupExcelExtendedProperties(False, True, False)
        Dim cnnSAccess As System.Data.OleDb.OleDbConnection    ' Excel type datatbase Connection string             

        cnnSAccess = New OleDbConnection(strDbString)

        Try
            Dim dtAllTables As DataTable
            cnnSAccess.Open()
            dtAllTables = cnnSAccess.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            If (dtAllTables Is Nothing) Then
                Return False
            End If
            intReturnTotalNumber = dtAllTables.Rows.Count
            Return True
        Catch ex As System.Exception
            MessageBox.Show("Could not get right total workSheet number from " & strGivenPath & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' The workbook connection is closed on every exit from the Try, including the early
            ' return.
            cnnSAccess.Close()
        End Try
    End Function

#End Region

#Region "Convert To Excel"

    ''' <summary>
    ''' Saves every listed CSV file as an .xls workbook through Excel automation and puts the new
    ''' path into its list entry. Excel older than version 9 is refused. A failure stops the loop
    ''' with a message, and entries converted before it keep their new paths. Once Excel has
    ''' started, it is quit and its references released whichever way the method ends.
    ''' </summary>
    Private Function ConvertToExcel() As Boolean
        Dim xl As Excel.Application
        Dim objWorkbook As Excel.Workbook
        Dim objWorkbooks As Excel.Workbooks
        Dim strOldFileName As String, strNewFullPath As String
        Dim m, fileCount As Integer
        xl = New Excel.Application
        objWorkbooks = xl.Workbooks
        If (xl.Version < 9.0) Then
            MessageBox.Show("Excel.Version = " & xl.Version, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            NAR(objWorkbooks)
            xl.Quit()
            NAR(xl)
            Return False
        End If

        Try

            ' Starts at 1 to skip the header.
            For fileCount = 1 To lstFiles.Items.Count - 1
                strOldFileName = lstFiles.Items(fileCount)
                ' The last four characters, .csv, are replaced. Example: C:\d\a.csv becomes
                ' C:\d\a.xls; if that exists, the loop tries a_2.xls, a_3.xls and so on, because m
                ' reaches 2 before the first retry.
                strNewFullPath = Microsoft.VisualBasic.Mid(strOldFileName, 1, Len(strOldFileName) - 4) + ".xls"
                Me.Cursor = Cursors.WaitCursor
                ' OpenText loads the CSV as a new workbook whose sheet is the active one renamed
                ' and saved below.
                objWorkbooks.OpenText(strOldFileName)
                If (File.Exists(strNewFullPath)) Then
                    m = 1
                    While (File.Exists(strNewFullPath))
                        m = m + 1
                        strNewFullPath = Microsoft.VisualBasic.Mid(strOldFileName, 1, Len(strOldFileName) - 4) + "_" & m & ".xls"
                    End While
                End If
                ' The converted sheet is renamed FromCSV, and OpenExcelSheet later finds it under
                ' that name in the new workbook.
                objWorkbooks.Application.ActiveSheet.name = "FromCSV"
                ' Versions before 12 save with the named 97-2003 format constant; later ones pass
                ' the numeric code 56 directly.
                If (xl.Version < 12.0) Then
                    objWorkbooks.Application.ActiveSheet.SaveAs(strNewFullPath, Excel.XlFileFormat.xlExcel9795)
                Else
                    objWorkbooks.Application.ActiveSheet.SaveAs(strNewFullPath, 56)
                End If
                ' Replacing the entry in place keeps the list order, so the import loop reads the
                ' workbook where the CSV used to be.
                lstFiles.Items(fileCount) = strNewFullPath
                ' Waits one second after each save.
                System.Threading.Thread.Sleep(1000)
            Next
            Return True
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Cleanup runs on success and failure alike: the COM references are released, Excel is
            ' told to quit, and then the garbage collector runs and waits for pending finalizers.
            NAR(objWorkbooks)
            xl.Quit()
            NAR(xl)
            GC.Collect()
            GC.WaitForPendingFinalizers()
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Releases one reference held by the runtime wrapper of a COM object; errors, such as passing
    ''' a non-COM object, are ignored.
    ''' </summary>
    Private Sub NAR(ByVal o As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Copies the target database to its name plus _Backup_ and the year, two-digit month and
    ''' two-digit day, with .mdb appended. The path is relative, so the copy lands in the process
    ''' current directory. Example: Site.mdb on the 5th of March gives
    ''' Site_Backup_&lt;year&gt;0305.mdb; if that is taken, _1, _2 and so on are added before the
    ''' extension. A failed copy shows a message, and the import goes on.
    ''' </summary>
    Sub MakeCopyOfTheOriginalDB()
        Dim strTempPath As String, strTempFileName As String
        strTempFileName = Path.GetFileNameWithoutExtension(g_strDefaultDatabasePath)
        Dim i As Integer
        Try
            If (Month(Now) < 10) Then
                If DateAndTime.Day(Now) < 10 Then
                    strTempPath = strTempFileName & "_Backup_" & Year(Now) & "0" & Month(Now) & "0" & DateAndTime.Day(Now)
                Else
                    strTempPath = strTempFileName & "_Backup_" & Year(Now) & "0" & Month(Now) & DateAndTime.Day(Now)
                End If

            Else
                If (DateAndTime.Day(Now) < 10) Then
                    strTempPath = strTempFileName & "_Backup_" & Year(Now) & Month(Now) & "0" & DateAndTime.Day(Now)
                Else
                    strTempPath = strTempFileName & "_Backup_" & Year(Now) & Month(Now) & DateAndTime.Day(Now)
                End If

            End If
            strTempFileName = strTempPath
            ' i starts at 0, so the first clash gives _1.
            While (File.Exists(strTempPath & ".mdb"))
                i = i + 1
                strTempPath = strTempFileName & "_" & i.ToString()
            End While

            strTempPath = strTempPath & ".mdb"
            File.Copy(g_strDefaultDatabasePath, strTempPath, True)

        Catch ex As System.Exception
            MessageBox.Show("Error: Could not make copy of the target DB" & vbCrLf & g_strDefaultDatabasePath & vbCrLf & Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick the target database, stores its full path in the global and in txtDB, and
    ''' saves the INI at once.
    ''' </summary>
    Private Sub btnFindGEMSDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindGEMSDB.Click

        Try
            With OpenFileDialog1
                .InitialDirectory = strCurrentDir
                .Title = "Append the result to"
                .Filter = "GEMS/Epiphiny database (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                If (Not File.Exists(OpenFileDialog1.FileName)) Then
                    Return
                End If
                g_strDefaultDatabasePath = Path.GetFullPath(OpenFileDialog1.FileName)
                txtDB.Text = g_strDefaultDatabasePath
                WriteBackSystemINI(strDefaultINIPath)
                ' Setting txtDB.Text above fired txtDB_TextChanged; the INI has just been written,
                ' so the flag is cleared to avoid a second write at import.
                blnTextChanged = False
            End If

        Catch ex As System.Exception
        End Try

    End Sub

    Private Sub lstFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFiles.DoubleClick

        PreviewData()

    End Sub

    ''' <summary>
    ''' Delete removes the selected file and selects a neighbour. Example: with the header plus
    ''' three files and index 3 selected, Count drops to 3, which equals the old index, so index 2
    ''' is selected. Deleting index 1 of three files selects the new index 1, the next file. With
    ''' one file left, index 1 is selected; with none left, nothing is.
    ''' </summary>
    Private Sub lstFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFiles.KeyDown

        Try
            If lstFiles.SelectedIndex = -1 Or lstFiles.SelectedIndex = 0 Then Exit Sub
            If e.KeyCode = Keys.Delete Then
                Dim intSelectedIndex As Integer
                intSelectedIndex = lstFiles.SelectedIndex
                lstFiles.Items.RemoveAt(lstFiles.SelectedIndex)
                If (lstFiles.Items.Count > 1) Then
                    If (lstFiles.Items.Count = 2) Then
                        lstFiles.SelectedIndex = 1
                    Else
                        If (intSelectedIndex = lstFiles.Items.Count) Then
                            lstFiles.SelectedIndex = intSelectedIndex - 1
                        Else
                            lstFiles.SelectedIndex = intSelectedIndex
                        End If
                    End If
                End If
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Accepts dragged files and plain text; on drop, text is treated as a path.
    ''' </summary>
    Private Sub lstFiles_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFiles.DragOver

        Try
            'prefer files to text
            If e.Data.GetDataPresent("FileDrop") Then
                e.Effect = DragDropEffects.Copy
            ElseIf e.Data.GetDataPresent(DataFormats.Text) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Each dropped file, or dropped text taken as a path, goes through AddNewFile and is appended
    ''' only if it passes. Data that carries both formats is checked under both, and errors are
    ''' silently ignored.
    ''' </summary>
    Private Sub lstFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFiles.DragDrop

        Try
            'Handle drops of Filenames
            If e.Data.GetDataPresent("FileDrop") Then
                Dim filenames() As String = e.Data.GetData("FileDrop", True)
                Dim currentfile As String
                For Each currentfile In filenames
                    If AddNewFile(currentfile) Then
                        lstFiles.Items.Add(currentfile)
                    End If
                Next

            End If

            'Handle drops of text
            If e.Data.GetDataPresent(DataFormats.Text) Then
                Dim _Text As String = e.Data.GetData(DataFormats.Text, True)
                'Check for an empty string
                If Len(_Text) > 0 Then
                    If AddNewFile(_Text) Then
                        lstFiles.Items.Add(_Text)
                    End If
                End If
            End If
        Catch ex As System.Exception
        End Try

    End Sub


    ''' <summary>
    ''' Validates one path for the list. It must exist, have a .xls, .csv, .mdb or .mde extension,
    ''' match item 1's extension, be a database only when no file is listed yet, and not already be
    ''' listed, compared in lower case. Example: with the header plus a.mdb listed, b.mdb matches
    ''' the type, but Count is 2, so it is refused as a second database. Unlike the dialog, this
    ''' check does not accept .xlsx and .accdb.
    ''' </summary>
    Private Function AddNewFile(ByVal strGivenPath As String) As Boolean
        Try
            Dim i As Integer, strTempPath, strTemp As String
            If Not File.Exists(strGivenPath) Then
                MessageBox.Show("Unable to find file." & vbCrLf & strGivenPath, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            strTempPath = System.IO.Path.GetExtension(strGivenPath).ToLower
            Select Case strTempPath
                Case ".xls", ".csv", ".mdb", ".mde"
                Case Else
                    MessageBox.Show("Unknown file format." & vbCrLf & strGivenPath, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
            End Select
            If lstFiles.Items.Count > 1 Then
                If strTempPath.ToLower <> Path.GetExtension(lstFiles.Items(1)).ToLower Then
                    MessageBox.Show("The file you just selected does not have the same file type (" + strTempPath + ") as the others, please make sure all files have the same type.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            If (strTempPath = ".mdb" Or strTempPath = ".mde") And lstFiles.Items.Count >= 2 Then
                MessageBox.Show("You can add only one GEMS database each time.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            For i = 1 To lstFiles.Items.Count - 1
                strTemp = lstFiles.Items(i).ToString
                If strTemp.ToLower = strGivenPath.ToLower Then
                    MessageBox.Show("The file: " & vbCrLf & strGivenPath & vbCrLf & "is already in the list.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

            Next

            Return True
        Catch ex As System.Exception
            MessageBox.Show("Unable to open file." & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Resets the list to just the header item, which every loop that starts at index 1 expects at
    ''' index 0.
    ''' </summary>
    Private Sub Label1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick

        Try

            lstFiles.Items.Clear()
            lstFiles.Items.Add("Selected files:")

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the target database in its associated application. An invalid path is still copied
    ''' into g_strDefaultDatabasePath before the message appears. Opening sets blnTextChanged, so
    ''' the next import rewrites the INI.
    ''' </summary>
    Private Sub txtDB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB.DoubleClick

        If (Len(txtDB.Text) = 0) Then
            Return
        End If
        Try

            If (Not File.Exists(txtDB.Text)) Then
                g_strDefaultDatabasePath = txtDB.Text
                MessageBox.Show("The target DB path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            System.Diagnostics.Process.Start(g_strDefaultDatabasePath)
            blnTextChanged = True

        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fires on user edits and also when code sets txtDB.Text, such as InitializeRealFlow and the
    ''' drop handler.
    ''' </summary>
    Private Sub txtDB_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDB.TextChanged
        blnTextChanged = True

    End Sub

    ''' <summary>
    ''' The first dropped .mdb or .mde becomes the target path; other files, .accdb included, are
    ''' ignored.
    ''' </summary>
    Private Sub txtDB_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtDB.DragDrop
        Try

            ' Handle drops of filenames
            Dim filenames() As String = e.Data.GetData("FileDrop", True)
            Dim currentfile As String
            For Each currentfile In filenames

                If Path.GetExtension(currentfile).ToLower = ".mdb" Or Path.GetExtension(currentfile).ToLower = ".mde" Then
                    txtDB.Text = currentfile
                    Exit For
                End If

            Next

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    Private Sub txtDB_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtDB.DragOver
        Try
            'prefer files to text
            If e.Data.GetDataPresent("FileDrop") Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub

    ''' <summary>
    ''' A single left click starts dragging the path text, which lstFiles accepts as a text drop and
    ''' checks with AddNewFile.
    ''' </summary>
    Private Sub txtDB_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDB.MouseDown

        Try

            If e.Button = MouseButtons.Left And e.Clicks = 1 Then
                txtDB.DoDragDrop(txtDB.Text, DragDropEffects.Copy)
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub

    ''' <summary>
    ''' Same as double-clicking txtDB: opens the target database and marks the setting for
    ''' rewriting.
    ''' </summary>
    Private Sub cmnuOpenMDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenMDB.Click

        Try
            If Not Len(txtDB.Text) = 0 Then

                If (Not File.Exists(txtDB.Text)) Then
                    g_strDefaultDatabasePath = txtDB.Text
                    MessageBox.Show("The target DB path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                System.Diagnostics.Process.Start(g_strDefaultDatabasePath)

                blnTextChanged = True
            End If
        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Adds the target database itself to the source list, subject to AddNewFile's checks;
    ''' blnTextChanged is set even when the file is refused.
    ''' </summary>
    Private Sub cmnuAddFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddFile.Click
        Try

            If Not Len(txtDB.Text) = 0 Then
                If (Not File.Exists(txtDB.Text)) Then
                    g_strDefaultDatabasePath = txtDB.Text
                    MessageBox.Show("The target DB path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return
                End If
                If AddNewFile(txtDB.Text) Then
                    lstFiles.Items.Add(txtDB.Text)
                End If
                blnTextChanged = True

            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    ''' <summary>
    ''' Fires for owner-drawn panels; for StatusBarPanel1, the progress bar is moved onto the
    ''' panel's bounds each time the panel is drawn.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem

        Dim sbrRect As Rectangle

        Try

            'Draw rect around each panel
            If sbdevent.Panel Is Me.StatusBarPanel1 Then

                sbrRect = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)

                'Must position progress bar explicitly.
                Me.ProgressBar1.Bounds = sbrRect
            End If

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

    End Sub


    ''' <summary>
    ''' Opens the target database's folder in the shell.
    ''' </summary>
    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Try
            If Len(txtDB.Text) = 0 Then
                Return
            End If
            Dim strTempPath, tempFilePath As String
            Dim currentfile As String = txtDB.Text
            tempFilePath = Path.GetDirectoryName(currentfile)
            System.Diagnostics.Process.Start(tempFilePath)

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenExcelFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenExcelFolder.Click
        Try
            ' Index 0 is the header and -1 means no selection, so only a real file's folder is
            ' opened.
            If (lstFiles.SelectedIndex <= 0) Then
                Return
            End If

            Dim strTempPath, tempFilePath As String
            Dim currentfile As String = lstFiles.Items(lstFiles.SelectedIndex).ToString
            tempFilePath = Path.GetDirectoryName(currentfile)
            System.Diagnostics.Process.Start(tempFilePath)


        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
