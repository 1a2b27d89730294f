' Copies or appends rows from the input-data table of the database shown in lblDBPath into a
' user-chosen Access database over OLE DB, and handles list-box and label events on the same form.
' The three Access routines share one flow: pick a destination (dialog, the remembered path in
' g_strINIOriginals(5), or a predefined path), confirm it, point the shared g_objDbConnString at
' it, open a connection, and run Jet SQL that reads the source file through the "[path].[table]"
' syntax. Each routine shows the destination in lblDBToPath and reports success in rtfLog and
' through InsertMessage. Option Compare Text makes plain string "=" comparisons in this file
' case-insensitive.
Option Compare Text

Imports System.IO

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Form Code"

#Region " Windows Form Designer generated code "


#End Region


    ''' <summary>
    ''' Copies a chosen Access file to a chosen save path, then rebuilds the input-data table inside
    ''' that copy from the source database in lblDBPath. The copy must succeed before any SQL runs,
    ''' because iDB is then reassigned to the copy and every later statement works on that file,
    ''' never on the file picked first.
    ''' </summary>
    Private Sub MakeNewCopy_Access()
        'Validation
        Dim response As System.Windows.Forms.DialogResult

        With Me.OpenFileDialog1
            ' Both dialogs in this method start in the folder that g_objAiFolder.SelectFolder
            ' returns; clearing FileName stops a previous pick from showing as the default.
            .InitialDirectory = g_objAiFolder.SelectFolder

            .Title = "Copy other tables from"
            .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
            .FilterIndex = 1
            .FileName = ""
        End With

        ' Cancelling either dialog ends the method before any file is touched.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim iDB As String = Path.GetFullPath(OpenFileDialog1.FileName)
        '' We want that the media that opened last time to be the default then until the user change it.
        ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

        ' Existence is checked after the path is normalised, so a typed name that does not resolve
        ' to a file stops here with a warning.
        If File.Exists(iDB) = False Then
            MessageBox.Show("The file path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        With Me.SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder

            .Title = "Save the result As"
            .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
            .FilterIndex = 1
            .FileName = ""
        End With

        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

        Dim OPDB As String = Path.GetFullPath(SaveFileDialog1.FileName)
        '' We want that the media that opened last time to be the default then until the user change it.
        ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

        ' The YesNo box can only return Yes or No, so any answer other than No goes on to
        ' overwrite the destination.
        response = MessageBox.Show("Do you want to append all records " & _
                    "and other tables from database " & vbNewLine & iDB & vbNewLine & " to " & vbNewLine & OPDB, _
                    "Finialize", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If response = DialogResult.No Then
            Exit Sub
        End If

        Try
            Me.Cursor = Cursors.WaitCursor
            ' The overwrite flag is True, so an existing file at OPDB is replaced without a
            ' further prompt; after this line iDB names the new copy.
            System.IO.File.Copy(iDB, OPDB, True)
            iDB = OPDB
        Catch ex As Exception
            ' Err.Description carries the message of the exception just caught, so the user sees
            ' why the copy failed; nothing else has changed at this point.
            MessageBox.Show("Unable to perform the save action: " & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

        ' Declared outside the Try so the Finally block can close it; it stays Nothing if the
        ' failure happens before construction, which the Nothing check covers.
        Dim cnaIxD As OleDb.OleDbConnection = Nothing

        Try

            ''' 8/12/2012
            lblDBToPath.Text = iDB

            Dim strTable As String
            Dim strIDB As String = Me.lblDBPath.Text
            Dim iSQL As String = ""
            Dim iConnect As String
            Dim sConnectionString As String

            ''' 2. Import all tables from the input DB to "Input_Data" table in the working file.
            Dim tnListInputFields As String
            Dim i As Integer

            ''9/7/2012
            modSystem_ValiTest.g_objDbConnString.ConnectionFilePath = iDB

            ' ConnectionFilePath is set on the shared object just before its ConnectionString is
            ' read, so the connection opens the copy; the shared object keeps pointing at that
            ' file after this method returns.
            iConnect = modSystem_ValiTest.g_objDbConnString.ConnectionString

            cnaIxD = New OleDb.OleDbConnection(iConnect)
            Dim cmdaIxD As OleDb.OleDbCommand = New OleDb.OleDbCommand

            cnaIxD.Open()
            cmdaIxD.Connection = cnaIxD

            'CLEAN THE Input_Data table
            iSQL = "DELETE " & Me.InputDataTableName & ".* FROM [" & Me.InputDataTableName & "]"
            ' Deleting every row first means the table ends up holding only the rows copied from
            ' the source, not the old rows plus the new ones.
            cmdaIxD.CommandText = iSQL
            Me.Cursor = Cursors.WaitCursor
            cmdaIxD.ExecuteNonQuery()

            ' Builds a bracketed column list from astrFixedFieldName starting at index 1, so
            ' element 0 is never used; for elements (1)="A" and (2)="B" the result is "[A], [B]".
            ' The array needs an upper bound of at least 1.
            tnListInputFields = "[" & astrFixedFieldName(1) & "]"

            For i = 2 To astrFixedFieldName.GetUpperBound(0)
                tnListInputFields = tnListInputFields & ", [" & astrFixedFieldName(i) & "]"
            Next i

            ' The same list is used on both sides, so columns pair up by position; Jet resolves
            ' "[full path].[table]" as a table in another file, which lets one connection read the
            ' source while writing to the copy.
            iSQL = "INSERT INTO [" & Me.InputDataTableName & "] ( " & tnListInputFields & ") " & _
                   "SELECT " & tnListInputFields & " FROM [" & strIDB & "].[" & Me.InputDataTableName & "]"

            cmdaIxD.CommandText = iSQL
            Me.Cursor = Cursors.WaitCursor
            cmdaIxD.ExecuteNonQuery()

            ' Reached only when both statements ran without an exception.
            MessageBox.Show("Result database was added to " & vbNewLine & iDB & vbNewLine & "successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
            rtfLog.Text = rtfLog.Text & vbNewLine & " - " & "Result database was appended to: " & iDB

            InsertMessage(" - " & "Result database was appended to: " & iDB, False)


            cnaIxD.Close()

        Catch ex As Exception
            ' Any failure after the copy lands here; the copied file stays on disk with whatever
            ' the statements had already done to it.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            Me.Cursor = Cursors.Default
            If cnaIxD IsNot Nothing Then cnaIxD.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Appends the input data into table strGivenTableName of a destination database, first adding
    ''' any columns the target lacks as TEXT(255). The source rows are staged in a holder table
    ''' inside the destination, the two column sets are compared, the missing columns are added with
    ''' one ALTER TABLE, the rows are inserted, and the holder table is dropped.
    ''' </summary>
    Private Sub SimpleReserveAppend_Access(ByVal strGivenTableName As String)
        'Validation
        Dim response As System.Windows.Forms.DialogResult

        Dim iDB As String
        ' The dialog is shown only when no path is remembered or the remembered file no longer
        ' exists; otherwise the remembered path is reused without asking.
        If Len(g_strINIOriginals(5)) = 0 Or File.Exists(g_strINIOriginals(5)) = False Then

            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder

                .Title = "Append the result to"
                .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

            iDB = Path.GetFullPath(OpenFileDialog1.FileName)
            '' We want that the media that opened last time to be the default then until the user change it.
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        Else
            iDB = g_strINIOriginals(5)
        End If

        response = MessageBox.Show("Do you want to append all records " & _
                    "to database " & vbNewLine & iDB, _
                    "Finialize", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If response = DialogResult.No Then
            Exit Sub
        End If

        ' Stored only after the user confirms, so the next call reuses this destination without a
        ' dialog.
        g_strINIOriginals(5) = iDB

        ' Warns when the destination is the database currently being worked on; under Option
        ' Compare Text this check is case-insensitive.
        If g_strINIOriginals(5).ToLower = Me.CurrentWorkingOnDatabasePath.ToLower() Then
            response = MessageBox.Show("Please be aware, the source file is the same as the destination file, are you sure you want to continue? " _
                                         & vbNewLine & g_strINIOriginals(5), "Finalize", _
                                         MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If response = DialogResult.No Then
                Exit Sub
            End If
        End If

        Try
            ' If the user declines at this point, the path in g_strINIOriginals(5) has already
            ' been changed.
            lblDBToPath.Text = iDB

            Dim strTable As String
            Dim strIDB As String = Me.lblDBPath.Text
            Dim iSQL As String = ""
            Dim iConnect As String
            Dim sConnectionString As String

            ''9/7/2012
            modSystem_ValiTest.g_objDbConnString.ConnectionFilePath = iDB

            iConnect = modSystem_ValiTest.g_objDbConnString.ConnectionString

            Dim cnaIxD As OleDb.OleDbConnection = New OleDb.OleDbConnection(iConnect)
            Dim cmdaIxD As OleDb.OleDbCommand = New OleDb.OleDbCommand

            Try
                ' The inner Try/Finally closes the connection on every exit from here, including
                ' the early Exit Sub statements below.
                cnaIxD.Open()
                cmdaIxD.Connection = cnaIxD

                'First check if the last analysis report can be appended to the table...
                Dim astrALLTableNamesToPickProperTableName() As String = Nothing
                ' Base name for the holder table; the name actually used afterwards is whatever
                ' ValidationTable holds after CreateUniqueTableName, which is given the
                ' destination's existing table names.
                Dim ValidationTable As String = "tblShouldRemove_t01"

                ' Fills the array with every table name in the destination file, so the
                ' holder-table name can be checked against them.
                If modAction.FindAllTableNames(astrALLTableNamesToPickProperTableName, iDB, False) = False Then
                    MessageBox.Show("System failed to open target DB and read all the table names.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                If modAction.CreateUniqueTableName(ValidationTable, astrALLTableNamesToPickProperTableName) = False Then Exit Sub

                Dim sourceTable As String = "[" & strIDB & "].[" & Me.InputDataTableName & "]"
                '---------------------------------------------------------------------------
                ''To avoid the table locked at later operation, we have to use a new holder table first.
                iSQL = "Select * Into [" & ValidationTable & "] FROM " & sourceTable
                ' SELECT INTO creates the holder table in the destination with all columns and
                ' rows of the source table, so the later steps read a local table rather than the
                ' source file.
                Me.Cursor = Cursors.WaitCursor
                cmdaIxD.CommandText = iSQL
                cmdaIxD.ExecuteNonQuery()

                ' Thread.Sleep takes milliseconds, so the UI thread waits cint_BigNumberForDate ms
                ' before reading the new table's schema.
                Threading.Thread.Sleep(cint_BigNumberForDate)

                '-------------------------------------------------------------------------------
                'Collect all field names in both [Validation_Summary] and target table!!
                Dim af1stPartFieldNames() As String
                Dim af1stPartFieldTypes() As String
                Dim af2ndPartFieldNames() As String
                Dim af2ndPartFieldTypes() As String
                Dim abolBothInSet As Boolean
                Dim tnListInputFields As String

                Dim f As EltaTix.frmAskForClick
                f = New EltaTix.frmAskForClick()
                f.UserMessage = EPI_ProductName_VT & " is processing data now, click OK to continue."
                ' ShowDialog is modal: processing stops until the user dismisses this form, which
                ' adds a user-controlled pause before the schema reads.
                f.ShowDialog()

                af1stPartFieldNames = Nothing
                af1stPartFieldTypes = Nothing
                af2ndPartFieldNames = Nothing
                af2ndPartFieldTypes = Nothing

                ' Schema reads go through a separate helper that opens iDB by path; the arrays it
                ' fills are read from index 1 up in the loops below.
                If modAction.GetAllFieldsNameAndType(ValidationTable, iDB, af1stPartFieldNames, af1stPartFieldTypes) = False Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                If modAction.GetAllFieldsNameAndType(strGivenTableName, iDB, af2ndPartFieldNames, af2ndPartFieldTypes) = False Then
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                ' The insert column list comes from the holder table, so every source column is
                ' copied; the step below makes sure the target has each of them.
                tnListInputFields = "[" & af1stPartFieldNames(1) & "]"
                Dim i, n, m As Integer
                For i = 2 To af1stPartFieldNames.GetUpperBound(0)
                    tnListInputFields = tnListInputFields & ", [" & af1stPartFieldNames(i) & "]"
                Next i

                Dim tnListExtraFields As String = ""
                Dim ComingFieldName As String = ""
                n = 0
                ' Nested search, case-insensitive through ToUpper. Example: holder fields ID,
                ' Score, Note and target fields ID, SCORE leave only Note unmatched, so n becomes
                ' 1 and tnListExtraFields is "[Note] TEXT(255)"; a second miss would be added
                ' after ", ".
                For i = 1 To af1stPartFieldNames.GetUpperBound(0)
                    ComingFieldName = af1stPartFieldNames(i)
                    abolBothInSet = False
                    For m = 1 To af2ndPartFieldNames.GetUpperBound(0)
                        If ComingFieldName.ToUpper = af2ndPartFieldNames(m).ToUpper Then
                            abolBothInSet = True
                            Exit For
                        End If
                    Next m

                    If abolBothInSet = False Then
                        n = n + 1
                        If n = 1 Then
                            tnListExtraFields = tnListExtraFields & "[" & ComingFieldName & "]" & " TEXT(255)"
                        Else
                            tnListExtraFields = tnListExtraFields & ", [" & ComingFieldName & "]" & " TEXT(255)"
                        End If
                    End If
                Next i

                ' All missing columns are added in one ALTER TABLE statement; when n is 0 the
                ' target already has every column and the schema is left unchanged.
                If n >= 1 Then
                    iSQL = "ALTER TABLE [" & strGivenTableName & "] ADD COLUMN " & tnListExtraFields & ""
                    cmdaIxD.CommandText = iSQL
                    cmdaIxD.ExecuteNonQuery()

                    ' Another pause of cint_BigNumberForDate ms after the schema change, before
                    ' the insert uses the new columns.
                    Threading.Thread.Sleep(cint_BigNumberForDate)
                End If

                'note that aggressive data coercing may happen in this Append QUERY
                iSQL = "INSERT INTO [" & strGivenTableName & "] ( " & tnListInputFields & ") " & _
                       "SELECT " & tnListInputFields & " FROM [" & ValidationTable & "]"
                ' Both column lists are the same, so each source column goes into the target
                ' column with the same name; columns added above are TEXT(255), so values placed
                ' there are stored as text.
                cmdaIxD.CommandText = iSQL
                cmdaIxD.ExecuteNonQuery()

                ''To sync with a coming save-command so we can keep referencing the self-healing code we borrow out from the SD repairing...
                Threading.Thread.Sleep(1000)

                ' Reached only when every earlier statement succeeded; an exception jumps to the
                ' Catch and leaves the holder table in the destination.
                iSQL = "DROP TABLE [" & ValidationTable & "]"
                cmdaIxD.CommandText = iSQL
                cmdaIxD.ExecuteNonQuery()
                '--------------------------------------------------------------------------------

                MessageBox.Show("Result database was appended to " & vbNewLine & iDB & vbNewLine & "successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                rtfLog.Text = rtfLog.Text & vbNewLine & " - " & "Result database was appended to: " & iDB

                InsertMessage(" - " & "Result database was appended to: " & iDB, False)

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ' iSQL still holds the last statement assigned, which is the one that failed, so
                ' it is shown to the user.
                MessageBox.Show("Unable to perform Append query: " & vbNewLine & Err.Description _
                                & vbNewLine & vbNewLine & iSQL, "Warning", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' Exit Sub inside the Catch still runs the Finally block, so the cursor is reset
                ' and the connection closed.
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
                cnaIxD.Close()
            End Try

        Catch ex As Exception
            ' Catches failures outside the inner Try, such as a bad connection string when the
            ' connection object is created.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Appends the fixed input fields from the source database into strGivenTableName of a
    ''' destination without changing its schema. The destination is the remembered path if the user
    ''' accepts it. Otherwise, with g_blnOpenAsDll True and g_blnOpenAsQA False,
    ''' g_strPredefinedFinalDBPath is used without a dialog; in any other case a dialog asks for the
    ''' file. A path found this way is confirmed once more.
    ''' </summary>
    Private Sub SimpleAppend_Access(ByVal strGivenTableName As String)
        'Validation
        Dim response As System.Windows.Forms.DialogResult

        Dim strFinalTxtFile As String = ""
        Dim iDB As String = ""
        Dim ForceToAsk As Boolean = False
        ' Or evaluates both sides; either a blank entry or a missing file forces a new choice of
        ' destination.
        If Len(g_strINIOriginals(5)) = 0 Or File.Exists(g_strINIOriginals(5)) = False Then
            ForceToAsk = True
        Else
            response = MessageBox.Show("Append records to table [" & strGivenTableName & "] of dataset " & vbNewLine & g_strINIOriginals(5), _
                    "Finalize", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            ' Declining the remembered path does not cancel; it only leads to choosing another
            ' destination.
            If response = DialogResult.No Then
                ForceToAsk = True
            Else
                iDB = g_strINIOriginals(5)
            End If
        End If

        If ForceToAsk = True Then
            If g_blnOpenAsDll = True AndAlso g_blnOpenAsQA = False Then
                ' Taken when g_blnOpenAsDll is True and g_blnOpenAsQA is False; the predefined
                ' path replaces the dialog, but the confirmation below still appears.
                iDB = g_strPredefinedFinalDBPath
            Else
                With Me.OpenFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder

                    .Title = "Append the result to"
                    .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
                    .FilterIndex = 1
                    .FileName = ""
                End With

                If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub

                iDB = Path.GetFullPath(OpenFileDialog1.FileName)
                '' We want that the media that opened last time to be the default then until the user change it.
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            End If

            response = MessageBox.Show("Do you want to append all records to table [" & strGivenTableName & "] of database " & vbNewLine & iDB, _
                    "Finalize", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If response = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Reached on both routes, so the confirmed path becomes the remembered destination for the
        ' next call.
        g_strINIOriginals(5) = iDB


        If g_strINIOriginals(5).ToLower = Me.CurrentWorkingOnDatabasePath.ToLower() Then
            response = MessageBox.Show("Please be aware, the source file is the same as the destination file, are you sure you want to continue? " _
                                         & vbNewLine & g_strINIOriginals(5), "Finalize", _
                                         MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If response = DialogResult.No Then
                Exit Sub
            End If
        End If


        Try

            ''' 8/12/2012
            lblDBToPath.Text = iDB

            Dim strTable As String
            Dim strIDB As String = Me.lblDBPath.Text
            Dim iSQL As String = ""
            Dim iConnect As String
            Dim sConnectionString As String

            ''' 2. Import all tables from the input DB to "Input_Data" table in the working file.
            Dim tnListInputFields As String
            Dim i As Integer

            ''9/7/2012
            modSystem_ValiTest.g_objDbConnString.ConnectionFilePath = iDB

            iConnect = modSystem_ValiTest.g_objDbConnString.ConnectionString

            Dim cnaIxD As OleDb.OleDbConnection = New OleDb.OleDbConnection(iConnect)
            Dim cmdaIxD As OleDb.OleDbCommand = New OleDb.OleDbCommand

            Try
                cnaIxD.Open()
                cmdaIxD.Connection = cnaIxD


                ' The names are joined without brackets, so each element of astrFixedFieldName
                ' must already be a valid Jet column reference; element 0 is skipped here as well.
                tnListInputFields = astrFixedFieldName(1)
                For i = 2 To astrFixedFieldName.GetUpperBound(0)
                    tnListInputFields = tnListInputFields & ", " & astrFixedFieldName(i)
                Next i

                ' Columns pair up by position through the shared list, and no columns are added,
                ' so the target must already contain every listed field.
                iSQL = "INSERT INTO [" & strGivenTableName & "] ( " & tnListInputFields & ") " & _
                       "SELECT " & tnListInputFields & " FROM [" & strIDB & "].[" & Me.InputDataTableName & "]"
                cmdaIxD.CommandText = iSQL
                Me.Cursor = Cursors.WaitCursor
                cmdaIxD.ExecuteNonQuery()

                MessageBox.Show("Result database was appended to " & vbNewLine & iDB & vbNewLine & "successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                rtfLog.Text = rtfLog.Text & vbNewLine & " - " & "Result database was appended to: " & iDB

                InsertMessage(" - " & "Result database was appended to: " & iDB, False)

            Catch ex As Exception
                Me.Cursor = Cursors.Default
                ' When Jet rejects an empty string in a column that does not allow zero-length
                ' values, the user is pointed to Data Checker instead of being shown the SQL.
                If InStr(Err.Description, "cannot be a zero-length string", CompareMethod.Text) > 0 Then
                    MessageBox.Show("Unable to perform Append query: " & vbNewLine & Err.Description _
                                    & vbNewLine & vbNewLine & "Please use Data Checker to normalize the blank values at that field.", "Error: " & Err.Number.ToString, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Else
                    MessageBox.Show("Unable to perform Append query: " & vbNewLine & Err.Description _
                                    & vbNewLine & vbNewLine & iSQL, "Error: " & Err.Number.ToString, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Stop)
                End If

                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
                cnaIxD.Close()
            End Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Hands the path to the shell, so the database opens in the program registered for its
    ''' extension; any failure is swallowed without a message.
    ''' </summary>
    Private Sub lblDBPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDBPath.DoubleClick
        Try
            If Len(lblDBPath.Text) = 0 Then Return

            System.Diagnostics.Process.Start(Me.lblDBPath.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as the source-path label, but for the destination path set by the append routines.
    ''' </summary>
    Private Sub lblDBToPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDBToPath.DoubleClick
        Try
            If Len(lblDBToPath.Text) = 0 Then Return
            System.Diagnostics.Process.Start(Me.lblDBToPath.Text)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the log text to the file named in lblLogPath and then opens that file in Notepad.
    ''' </summary>
    Private Sub lblLogPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblLogPath.DoubleClick
        Try
            'Do nothing if lblLogPath.Text is empty
            If Len(lblLogPath.Text) = 0 Then Return

            Dim iDir As String = Path.GetFullPath(lblLogPath.Text)
            ''9/20/2012
            Dim sw As New StreamWriter(iDir, False, System.Text.Encoding.Unicode)

            For i As Integer = 0 To rtfLog.Lines.Length - 1
                sw.WriteLine(rtfLog.Lines(i))
            Next

            ' The writer is closed before Notepad starts, so the file is complete when it is
            ' opened.
            sw.Close()

            InsertMessage(" - " & "Log saved as: " & iDir, False)

            Threading.Thread.Sleep(1000)
            System.Diagnostics.Process.Start("Notepad.exe", lblLogPath.Text)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected field from lstSelectedFields back to lstAllFieldsForDupsChecking;
    ''' btnFieldsRemove_Click has the same body.
    ''' </summary>
    Private Sub lstSelectedFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectedFields.DoubleClick
        Try
            If lstSelectedFields.SelectedIndex = -1 Then Exit Sub

            'Do not allow people removing fields RowIndex and Rowcolor from the selectedfield list.
            If lstSelectedFields.SelectedIndex <= 3 Then Exit Sub

            If (lstSelectedFields.SelectedItem.ToString.ToUpper() = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID).ToUpper) Then
                ' The reserved ID field always goes back to the top of the other list.
                lstAllFieldsForDupsChecking.Items.Insert(0, lstSelectedFields.SelectedItem)
                lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)
                Exit Sub
            End If

            ' Other fields go to index 1, just below the first entry; Math.Min uses 0 when the
            ' list is empty, because index 1 would be out of range there.
            lstAllFieldsForDupsChecking.Items.Insert(Math.Min(1, lstAllFieldsForDupsChecking.Items.Count), lstSelectedFields.SelectedItem)
            ' Inserting into the other list does not change lstSelectedFields, so SelectedIndex
            ' still points at the moved item.
            lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected field to the end of lstSelectedFields; the reserved ID field is moved
    ''' only if the user confirms, because its values are expected to be unique.
    ''' </summary>
    Private Sub lstAllFieldsForDupsChecking_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFieldsForDupsChecking.DoubleClick
        Try
            If lstAllFieldsForDupsChecking.SelectedIndex = -1 Then Exit Sub

            Dim strFieldName As String

            strFieldName = lstAllFieldsForDupsChecking.SelectedItem.ToString()

            If (strFieldName.ToUpper() = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID).ToUpper) Then
                Dim response As Windows.Forms.DialogResult
                response = MessageBox.Show("Field [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID) & "] is supposed to be unique." _
                                   & vbNewLine & "Do you want to add it?", EPI_ProductName_VT, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If response = DialogResult.No Then Exit Sub
            End If

            ' Add appends at the end, so the first four locked entries of lstSelectedFields stay
            ' in place.
            lstSelectedFields.Items.Add(lstAllFieldsForDupsChecking.SelectedItem)
            lstAllFieldsForDupsChecking.Items.RemoveAt(lstAllFieldsForDupsChecking.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Same rules as the double-click on lstSelectedFields: nothing is selected or the item is one
    ''' of the first four means no change; ID goes to the top, others to index 1.
    ''' </summary>
    Private Sub btnFieldsRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFieldsRemove.Click
        Try
            If lstSelectedFields.SelectedIndex = -1 Then Exit Sub

            'Do not allow people removing fields RowIndex and Rowcolor from the selectedfield list.
            If lstSelectedFields.SelectedIndex <= 3 Then Exit Sub

            If (lstSelectedFields.SelectedItem.ToString.ToUpper() = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID).ToUpper) Then
                lstAllFieldsForDupsChecking.Items.Insert(0, lstSelectedFields.SelectedItem)
                lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)
                Exit Sub
            End If

            lstAllFieldsForDupsChecking.Items.Insert(Math.Min(1, lstAllFieldsForDupsChecking.Items.Count), lstSelectedFields.SelectedItem)
            lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the double-click on lstAllFieldsForDupsChecking; with an empty list SelectedIndex is
    ''' -1, so the first check already ends the method.
    ''' </summary>
    Private Sub btnFieldsAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFieldsAdd.Click
        Try
            If lstAllFieldsForDupsChecking.SelectedIndex = -1 Then Exit Sub
            If lstAllFieldsForDupsChecking.Items.Count = 0 Then Exit Sub

            Dim strFieldName As String
            strFieldName = lstAllFieldsForDupsChecking.SelectedItem.ToString()

            If (strFieldName.ToUpper() = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID).ToUpper) Then
                Dim response As Windows.Forms.DialogResult
                response = MessageBox.Show("Field [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID) & "] is supposed to be unique." _
                                   & vbNewLine & "Do you want to add it?", EPI_ProductName_VT, _
                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If response = DialogResult.No Then Exit Sub
            End If

            lstSelectedFields.Items.Add(lstAllFieldsForDupsChecking.SelectedItem)
            lstAllFieldsForDupsChecking.Items.RemoveAt(lstAllFieldsForDupsChecking.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

#End Region

End Class
