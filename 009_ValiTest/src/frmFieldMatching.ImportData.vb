' Copies an Excel sheet, an Access table or a text file into a new table of the internal Access
' database with a Jet SELECT INTO. It then completes a caller-supplied SQL statement with that
' table's name and runs it to append the data. Each import builds its table name from the source
' file name and the step number, and reaches the database through the shared g_objDbConnString,
' whose ConnectionFilePath the functions here overwrite. When the Excel import fails with a type
' mismatch or an oversized field, it can add a VtAutoID key and call FixNumericfieldsx. That
' function uses FindNumericFieldsx to pick the numeric fields from the mapping panel, blanks their
' non-numeric cells and logs each change to ErrorLogPath. Option Compare Text makes every string
' comparison below case-insensitive, including those against Err.Description.
Option Compare Text
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

#Region "Input"

#End Region

#Region "Import Data"

    ''' <summary>
    ''' Returns True only when the caller's statement ran against the imported table, either
    ''' directly or after the user accepted the auto-fix; every other path shows a message and
    ''' returns False.
    ''' </summary>
    Private Function ImportExcelFileAndAppendData(ByVal strGivenFilePath As String, ByVal strGivenWorkSheetName As String, _
        ByVal strGivenSQL As String, ByVal intGivenStep As Integer) As Boolean
        Dim strFileName As String, strNewTableName As String, i As Integer
        Dim strSQL As String

        strFileName = Path.GetFileNameWithoutExtension(strGivenFilePath)
        ' Spaces are replaced so the file name can sit inside a table name; other characters are
        ' kept as they are.
        strFileName = strFileName.Replace(" ", "_")

        'reflect the date step in new data table name
        strNewTableName = SelectedExampleDataName & "_" & strFileName & "_" & intGivenStep
        ' Jet table names are limited to 64 characters. Data name "Rain", file "Site A 2009" and
        ' step 3 give "Rain_Site_A_2009_3" (18 characters), which is kept; a longer result is
        ' rebuilt from the first 2 and 12 characters of the two names plus the current FILETIME
        ' value.
        If Len(strNewTableName) > 64 Then
            'replace it with more compact table name 
            strNewTableName = "F" & Mid(SelectedExampleDataName, 1, 2) & "_D" & Mid(strFileName, 1, 12) & "_S" & intGivenStep & "_" & Now.ToFileTime
            If Len(strNewTableName) > 64 Then
                ' Last resort: the bare FILETIME number, turned into a string by the late-bound
                ' assignment.
                strNewTableName = Now.ToFileTime
            End If
        End If

        Dim strPathOfInternalDatabase As String = InternalDatabasePath
        ' Points the shared connection helper at the internal database; the helper then builds the
        ' connection string with the source file path as extra input.
        g_objDbConnString.ConnectionFilePath = InternalDatabasePath
        'the internal database is a .mdb file
        Dim strConnectionString As String = g_objDbConnString.ConnectionStringBasedOnOtherInfo(strGivenFilePath)
        Dim objConn As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConnectionString)

        Dim objDataAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
        Dim objcb As New OleDb.OleDbCommandBuilder()
        Dim objDataSet As DataSet = New DataSet()

        Dim objTable As DataTable = New DataTable()
        Dim objCommand As New OleDb.OleDbCommand()

        'note: program won't know whether the excel file is 97/2000 or 2007. In latter case ".xls" DataBase works. furthermore, check from the real excel file
        If SelectedRange = "" Then
            ' The target table is created in the connection's database, while the source is
            ' reached through Jet's inline Excel 8.0 external database syntax; IMEX=1 makes Jet
            ' read mixed-type columns as text, and the "$" suffix marks a worksheet name.
            strSQL = "Select * INTO [" & strNewTableName & "] FROM [Excel 8.0; DATABASE=" & strGivenFilePath & "; IMEX=1].[" & strGivenWorkSheetName & "$]"
        Else
            ' With a range such as A1:F200 the source becomes [Sheet1$A1:F200], so only those
            ' cells are copied.
            strSQL = "Select * INTO [" & strNewTableName & "] FROM [Excel 8.0; DATABASE=" & strGivenFilePath & "; IMEX=1].[" & strGivenWorkSheetName & "$" & SelectedRange & "]"
        End If

        Try
            objDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objConn)
            objcb = New OleDb.OleDbCommandBuilder(objDataAdapter)
            objConn.Open()
            ' This Fill executes the SELECT INTO, which creates and populates the new table in the
            ' internal database.
            objDataAdapter.Fill(objDataSet, "CurrentTable")
            ' The same select command is reused to read the copied rows back so their count can be
            ' checked.
            objDataAdapter.SelectCommand.CommandText = "SELECT * FROM [" & strNewTableName & "]"
            objDataAdapter.Fill(objTable)

            objCommand.Connection = objConn
            ' An empty copy only warns; the import still goes on to run the caller's statement.
            If objTable Is Nothing Then
                MessageBox.Show("Could not open source file: " & Chr(13) & Chr(10) & strGivenFilePath & Chr(13) & Chr(10) & _
                    strGivenWorkSheetName, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            ElseIf objTable.Rows.Count = 0 Then
                MessageBox.Show("The source data is empty.", "Warning: ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If

            ' With no field actions listed, the date/time pass below is turned off, which also
            ' makes the catch block add VtAutoID itself if an auto-fix is accepted.
            If aFiledAndAction.Count = 0 Then
                '12/29/2009. Previously we check if the file has a time datatypes or not.
                '                       If time datatype is found, we need to convert the file to .xls file
                'In the case only DateOnly datatypes are found, we can keep the file as it is
                RequestDateTimeChecking = False
            End If

            If RequestDateTimeChecking Then
                ' VtAutoID gives each row a counter key; FixNumericfieldsx later finds rows by
                ' this column in its UPDATE.
                objCommand.CommandText = "ALTER TABLE [" & strNewTableName & "] ADD COLUMN VtAutoID COUNTER PRIMARY KEY"
                objCommand.ExecuteNonQuery()

                For i = 0 To aFiledAndAction.Count - 1
                    ' Each listed field, named by FieldValidValue, is widened to 255-character
                    ' text before FixDateTimeFormatError reworks its values in the new table.
                    objCommand.CommandText = "ALTER TABLE [" & strNewTableName & "] ALTER COLUMN [" & aFiledAndAction(i).FieldValidValue & "] TEXT(255)"
                    objCommand.ExecuteNonQuery()

                    FixDateTimeFormatError(aFiledAndAction(i), strNewTableName)

                    ' Waits five seconds after each field, so this pass takes at least 5 s per
                    ' listed field.
                    System.Threading.Thread.Sleep(5000)
                Next
            End If

            objDataAdapter.Update(objTable)

            ' The caller's statement is completed by appending the bracketed table name, so it has
            ' to end where a table name fits, e.g. after FROM.
            objCommand.CommandText = strGivenSQL & " [" & strNewTableName & "]"
            objCommand.ExecuteNonQuery()

            objConn.Close()

            Return True
        Catch ex As Exception
            ' The error text is matched literally, so a provider that words the message
            ' differently falls through to the generic message below.
            If Err.Description = "External table is not in the expected format." Then
                Dim objExcelProg As Microsoft.Office.Interop.Excel.Application
                ' Starts Excel through COM only to read its version number.
                objExcelProg = New Microsoft.Office.Interop.Excel.Application
                Dim strExtension As String
                strExtension = Path.GetExtension(strGivenFilePath)

                ' Version is a string such as "11.0"; with Option Strict Off it is converted for
                ' the numeric comparison. This case still reaches the generic message at the end,
                ' because the next test is a separate If.
                If objExcelProg.Version < 12 AndAlso strExtension = ".xlsx" Then
                    MessageBox.Show("Your current excel version is " & objExcelProg.Version & _
                    vbCrLf & "and the working on excel file is in Excel 2007 formats (Excel 12.0), please open the file " & _
                    "and save it as compatible .xls formats " & _
                    "or .csv file.", EPI_ProductName_VT, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If

            ' These two errors are treated as data that does not fit the columns; the offered
            ' repair works on the table already created by SELECT INTO.
            If Err.Description = "Data type mismatch in criteria expression." Or _
            Err.Description = "The field is too small to accept the amount of data you attempted to add.  Try inserting or pasting less data." Then
                'have to create the database table
                Dim strMessage As String = "Your original data can not be imported: " & vbCrLf & vbCrLf & _
                        Err.Description & vbCrLf & vbCrLf & "Do you want to fix the DataType mismatch automatically?" & vbCrLf & _
                        "The auto-fix will do the following two things: " & vbCrLf & vbCrLf & _
                        " 1. the length of a text string is limitted to 255" & vbCrLf & _
                        " 2. invalid numeric value is changed to DBNull"
                Dim strTitle As String = "QA/QC"
                Dim go As System.Windows.Forms.DialogResult
                go = MessageBox.Show(strMessage, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If go = System.Windows.Forms.DialogResult.Yes Then
                    Try
                        ' VtAutoID already exists when the date/time pass ran, so it is only added
                        ' here in the other case.
                        If RequestDateTimeChecking = False Then
                            objCommand.CommandText = "ALTER TABLE [" & strNewTableName & "] ADD COLUMN VtAutoID COUNTER PRIMARY KEY"
                            objCommand.ExecuteNonQuery()
                        End If

                        'Now try to fix the datatype mismatch problems.

                        Dim strError As String = ""
                        ' FixNumericfieldsx opens its own connection to the same internal database
                        ' and rewrites the offending cells; the caller's statement is then retried
                        ' after a five-second pause.
                        If FixNumericfieldsx(strPathOfInternalDatabase, strNewTableName, strError) Then
                            objCommand.CommandText = strGivenSQL & " [" & strNewTableName & "]"
                            System.Threading.Thread.Sleep(5000)

                            objCommand.ExecuteNonQuery()
                            objConn.Close()
                            ' The log-path note is added to any memo text already present,
                            ' separated by a line break.
                            If Len(MemoToSaveAndPass) = 0 Then
                                MemoToSaveAndPass = "The auto-fix log file is saved at :" & ErrorLogPath
                            Else
                                MemoToSaveAndPass = MemoToSaveAndPass & vbCrLf & "The auto-fix log file is saved at :" & ErrorLogPath
                            End If
                            Return True
                        ElseIf Len(strError) > 0 Then
                            MessageBox.Show("Error: " & vbCrLf & strError, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        End If
                    Catch ex2 As Exception
                        ' Errors from the retry land here, including those rethrown by
                        ' FixNumericfieldsx when its Fill fails.
                        If Err.Description = "Data type mismatch in criteria expression." Or _
                            Err.Description = "The field is too small to accept the amount of data you attempted to add.  Try inserting or pasting less data." Then

                            MessageBox.Show("The same error still exists, please double check the data, especially those Date/Time columns.", "Data Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Import failed: " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End Try

                End If
            Else
                ' Any other error, including the Excel-format case above, ends here with the
                ' provider's description and number.
                MessageBox.Show("Unable to open the database file." & Chr(13) & Chr(10) & _
                                Err.Description, _
                                "Warning: " & CStr(Err.Number), MessageBoxButtons.OK, _
                                MessageBoxIcon.Warning)
            End If
        End Try

        ' Reached after every handled failure that did not already return.
        Return False
    End Function

    'please note:
    ' output is a database because we only save data into database
    ' input one is Access database.
    ' only import one table each time

    Private Function ImportAccessFileAndAppendData(ByVal strGivenDatabasePath As String, _
        ByVal strGivenTableName As String, ByVal strGivenSQL As String, ByVal intGivenStep As Integer) As Boolean
        Dim strNewTableName As String, strSQL As String
        Dim strFileName As String

        ' Unlike the Excel import, the name starts with the source table name: table "tData" from
        ' "My Data.mdb" at step 2 gives "tData_My_Data_2".
        strFileName = Path.GetFileNameWithoutExtension(strGivenDatabasePath)
        strFileName = strFileName.Replace(" ", "_")
        strNewTableName = strGivenTableName & "_" & strFileName & "_" & intGivenStep

        g_objDbConnString.ConnectionFilePath = InternalDatabasePath
        Dim strConnectionString As String = g_objDbConnString.ConnectionStringBasedOnOtherInfo(strGivenDatabasePath)
        Dim objConn As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConnectionString)

        Dim objDataAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
        Dim objDataSet As DataSet = New DataSet()

        Dim objCommand As New OleDb.OleDbCommand()
        ' Over 64 characters, the first 19 characters are dropped: a 70-character name keeps
        ' characters 20 to 70, 51 in all, while a name longer than 83 characters stays above the
        ' limit.
        If Len(strNewTableName) > 64 Then
            strNewTableName = Mid(strNewTableName, 20)
        End If
        ' Jet's [path].[table] syntax reads the table straight from the external Access file into
        ' a new table of the internal database.
        strSQL = "Select * Into [" & strNewTableName & "] FROM [" & strGivenDatabasePath & "].[" & strGivenTableName & "]"

        Try
            objDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objConn)
            objConn.Open()

            objCommand.Connection = objConn
            ' SELECT INTO runs as a non-query, creating and filling the table in one step.
            objCommand.CommandText = strSQL
            objCommand.ExecuteNonQuery()

            objCommand.CommandText = strGivenSQL & " [" & strNewTableName & "]"
            objCommand.ExecuteNonQuery()

            objConn.Close()

            Return True
        Catch ex As Exception
            ' Only the field-size error gets a repair offer; any other error shows the generic
            ' message.
            If Err.Description = "The field is too small to accept the amount of data you attempted to add.  Try inserting or pasting less data." Then
                'have to create the database table
                Dim strMessage As String = Err.Description & vbCrLf & vbCrLf & _
                    "EPIPHINY dataset is saved in Access format, each text field has it own max length/size limit." & vbCrLf & _
                "Your data contains some text contents that exceeds the max length that a standard EPIPHINY database field can hold. " & vbCrLf & _
                "Do you want expand the maximum size of a text field to 255? " & vbCrLf & _
"Please notice, it still may not be able to hold all the text contents in your data."
                Dim strTitle As String = "QA/QC"
                Dim go As System.Windows.Forms.DialogResult
                go = MessageBox.Show(strMessage, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If go = DialogResult.Yes Then

                    Try
                        ' Re-runs whatever statement objCommand last held, which is either the
                        ' SELECT INTO or the caller's statement depending on where the first
                        ' attempt failed.
                        objCommand.ExecuteNonQuery()

                        ' Copies tDataBIG into a new tData and then keys it on ID; both table
                        ' names are fixed here rather than taken from the parameters.
                        objCommand.CommandText = "SELECT * Into tData FROM tDataBIG"
                        objCommand.ExecuteNonQuery()

                        objCommand.CommandText = "ALTER TABLE tData ADD PRIMARY KEY (ID)"
                        objCommand.ExecuteNonQuery()

                        Dim strAddTextFields As String, strFieldName As String

                        strAddTextFields = ""
                        ' Builds one ALTER TABLE statement with a 255-character text column per
                        ' listed input field: fields "Precip Type" and "Site" give "ALTER TABLE
                        ' tData ADD COLUMN Precip_Type_Ex TEXT(255), Site_Ex TEXT(255)".
                        For i As Integer = 0 To lstFieldsFromInput.Items.Count() - 1
                            ' FieldName is reached late-bound under Option Strict Off, so each
                            ' list item must expose that member at run time.
                            strFieldName = lstFieldsFromInput.Items.Item(i).FieldName.ToString & "_Ex"
                            ' InStr returns a 1-based position, and any non-zero position counts
                            ' as True here.
                            If InStr(strFieldName, " ") Then
                                strFieldName = strFieldName.Replace(" ", "_")
                            End If
                            If i = 0 Then
                                strAddTextFields = strAddTextFields & strFieldName & " TEXT(255)"
                            Else
                                strAddTextFields = strAddTextFields & ", " & strFieldName & " TEXT(255)"
                            End If
                        Next
                        strAddTextFields = "ALTER TABLE tData ADD COLUMN " & strAddTextFields
                        objCommand.CommandText = strAddTextFields
                        objCommand.ExecuteNonQuery()

                        ' Here the table name is appended without brackets, unlike the first
                        ' attempt.
                        objCommand.CommandText = strGivenSQL & " " & strNewTableName
                        objCommand.ExecuteNonQuery()

                        objConn.Close()
                        Return True

                    Catch ex2 As Exception
                        MessageBox.Show("After re-tried, still unable to append data." & Chr(13) & Chr(10) & _
                          Err.Description, _
                          "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try

                Else
                    'Not sure, default at "N"
                    Return False
                End If
            Else
                MessageBox.Show("Unable to open the database file." & Chr(13) & Chr(10) & _
                Err.Description, _
                "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Warning)
            End If
        End Try

        Return False
    End Function


    Private Function ImportTextFileAndAppendData(ByVal strGivenFilePath As String, ByVal strGivenSQL As String, _
        ByVal intGivenStep As Integer) As Boolean
        'Write text file into text file
        Dim strConnectionString As String
        Dim strPathOfInternalDatabase, strNewTableName As String
        Dim strFileName, strDirName As String, strSQL As String

        Try

            ' The length limit taken from the full path is longer than the directory name, so Mid
            ' returns the whole directory: "C:\data\a.txt" gives "C:\data" (7 characters, limit
            ' 12).
            strDirName = Mid(Path.GetDirectoryName(strGivenFilePath), 1, Len(strGivenFilePath) - 1)
            strFileName = Path.GetFileName(strGivenFilePath)
            ' No 64-character check is made here, unlike the other two imports.
            strNewTableName = Path.GetFileNameWithoutExtension(strGivenFilePath)
            strNewTableName = strNewTableName.Replace(" ", "_")
            strNewTableName = strNewTableName & "_" & intGivenStep

            strPathOfInternalDatabase = InternalDatabasePath
            ' The plain connection string of the internal database is used; the source path is not
            ' passed to the helper as in the other imports.
            g_objDbConnString.ConnectionFilePath = InternalDatabasePath
            'note: here the database is a .mdb file
            strConnectionString = g_objDbConnString.ConnectionString

            Dim objConn As OleDb.OleDbConnection = New OleDb.OleDbConnection(strConnectionString)

            Dim objDataAdapter As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
            Dim objcb As New OleDb.OleDbCommandBuilder()
            Dim objDataSet As DataSet = New DataSet()

            'get current table name
            strSQL = "Select * INTO [" & strNewTableName & "] FROM [Text; DATABASE=" & strDirName & "].[" & strFileName & "]"
            ' Jet's Text ISAM treats the folder as the database and the file name, extension
            ' included, as the table.
            objDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, objConn)
            objcb = New OleDb.OleDbCommandBuilder(objDataAdapter)

            objConn.Open()

            Dim objTable As DataTable = New DataTable()
            ' Filling runs the SELECT INTO, creating the new table from the text file.
            objDataAdapter.Fill(objTable)

            objDataAdapter.Update(objTable)
            Dim objCommand As New OleDb.OleDbCommand()
            objCommand.Connection = objConn

            ' The table name is appended without brackets, so the caller's statement ends with the
            ' plain name.
            objCommand.CommandText = strGivenSQL & " " & strNewTableName
            objCommand.ExecuteNonQuery()
            objConn.Close()
            Return True
        Catch ex As Exception

            ' Every failure, from path handling to the final statement, is reported the same way
            ' and returns False.
            MessageBox.Show(Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the input-file spellings of input fields mapped to numeric output fields; True with
    ''' a count of 0 means none matched, and the array is then left as the caller passed it.
    ''' </summary>
    Private Function FindNumericFieldsx(ByRef intReturnTotalNumber As Integer, _
       ByRef astrReturnNumericFields() As String) As Boolean
        'goal here is to find out those numeric fields,
        'they can be text data in input file, but numeric data is required in output file
        'user has been asked to correct the error of incorrect desired format in input file

        Dim i, j, k As Integer
        Dim strInputItem As String, strOutputItem As String
        Dim aNewListOfFields() As String

        Try
            ' With no input fields there is nothing to match; FixNumericfieldsx treats this False
            ' as nothing to fix.
            If aFieldsNameReadFromInputFile.Count = 0 Then Return False
            ' The slot array is indexed like aFieldsNameReadFromInputFile, so matches keep
            ' input-file order; ReDim gives it Count + 1 slots.
            ReDim aNewListOfFields(aFieldsNameReadFromInputFile.Count)

            'in the source, the letters are all case-sensitive
            k = 0

            ' Each control on pnlText is read against aFieldsNameInOutputFormat at the same index:
            ' its Tag must equal that output field name and its Text names the chosen input field;
            ' empty or "Null" texts are skipped.
            For i = 0 To pnlText.Controls.Count - 1
                If pnlText.Controls.Item(i).Text.ToUpper <> "Null".ToUpper AndAlso Len(pnlText.Controls.Item(i).Text) > 0 Then
                    strInputItem = pnlText.Controls.Item(i).Tag.ToString
                    strOutputItem = pnlText.Controls.Item(i).Text
                    ' Only pairs whose output field passes IsNumericField are collected.
                    If strInputItem = aFieldsNameInOutputFormat.Item(i).ToString AndAlso _
                        IsNumericField(aFieldsNameInOutputFormat.Item(i)) Then
                        'indeed there is an inconsistency between input file and output file
                        'but, internally the output file can be Null to use _Ex replacement
                        'AND the output file is not Null
                        strOutputItem = strOutputItem.Replace("  [", "")
                        strOutputItem = strOutputItem.Replace("]  ", "")
                        strOutputItem = strOutputItem.Replace(" [", "")
                        strOutputItem = strOutputItem.Replace("] ", "")
                        strOutputItem = strOutputItem.Replace("[", "")
                        strOutputItem = strOutputItem.Replace("]", "")
                        ' After the bracket removal above, "  [Precip Type]  " has become "Precip
                        ' Type"; the padded patterns go first so their spaces vanish with the
                        ' brackets. The name is then matched against every input-file field and
                        ' stored in that field's slot, with k counting matches.
                        For j = 0 To aFieldsNameReadFromInputFile.Count - 1
                            If strOutputItem.ToUpper = aFieldsNameReadFromInputFile.Item(j).ToString.ToUpper Then
                                aNewListOfFields(j) = aFieldsNameReadFromInputFile.Item(j).ToString
                                k = k + 1
                            End If
                        Next

                    End If
                End If
            Next
            ' Compacts the filled slots into the returned array in input-file order; Len of an
            ' unfilled slot (Nothing) is 0, so it is skipped.
            If k > 0 Then
                'the total number of numeric fields found
                ReDim astrReturnNumericFields(k - 1)
                j = 0
                For i = 0 To aFieldsNameReadFromInputFile.Count - 1
                    If Len(aNewListOfFields(i)) <> 0 Then
                        astrReturnNumericFields(j) = aNewListOfFields(i)
                        j = j + 1
                    End If
                Next
            End If
            intReturnTotalNumber = k
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function


    'this function is modified in beta 3.

    'a table of existing error has to be supplied.
    'This database table is an association table. It contains info about what
    'the number fields are, the error field.
    Private Function FixNumericfieldsx(ByVal strGivenDBPath As String, ByVal strGivenTableName As String, _
        ByRef strReturnError As String) As Boolean
        Dim objConnection As OleDb.OleDbConnection
        ' Overwrites the shared ConnectionFilePath, so later users of g_objDbConnString see
        ' strGivenDBPath.
        g_objDbConnString.ConnectionFilePath = strGivenDBPath
        Dim strConnectionString As String = g_objDbConnString.ConnectionString
        objConnection = New OleDb.OleDbConnection(strConnectionString)

        Dim objData As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter()
        Dim objcb As New OleDb.OleDbCommandBuilder()
        Dim objDataSet As DataSet = New DataSet()

        Dim objCmd As New OleDb.OleDbCommand()

        ' Loads every row of the table so edited values can be written back by the adapter.
        Dim strSQLView As String = "SELECT * FROM [" & strGivenTableName & "]"
        objData.SelectCommand = New OleDb.OleDbCommand(strSQLView, objConnection)

        objConnection.Open()

        'STEP 1: Fill DataSet with both tables.
        Try
            ' A fill failure closes the connection and is rethrown to the caller instead of
            ' becoming a False result.
            objData.Fill(objDataSet, "ExcelBadData")
        Catch
            objConnection.Close()
            Throw
        End Try

        'STEP 3: Create CommandBuilder to update data source of ExcelBadData
        'CommandBuilder sets up various InsertCommand, UpdateCommand, and DeleteCommand
        'of the DataAdaptor to update database table
        objcb = New OleDb.OleDbCommandBuilder(objData)

        'The update procedure will explain what happen here in details

        '*************************************************************
        'STEP 4. Find out those fields to be converted to numeric type
        '*************************************************************
        Dim astrNumericFields() As String = Nothing
        Dim intTotal As Integer
        ' When no fields can be looked up, strReturnError stays empty so the caller shows no
        ' message.
        If FindNumericFieldsx(intTotal, astrNumericFields) = False Then
            strReturnError = ""
            Return False
        End If

        '*************************************************************
        'NOw we got the list of fields to become numric, get them done
        '*************************************************************
        'reference
        'MS KB 813273 updating database with Access2002 using OleDB

        Dim i, j As Integer, strCurrentRowNumber, strCurrentColum As String
        Dim filAutoFix As StreamWriter
        Dim strUpdateValue As String, paramF As System.Data.OleDb.OleDbParameter
        Dim aDataRow As DataRow, objdataadapter As OleDb.OleDbDataAdapter

        strUpdateValue = ""
        strCurrentRowNumber = "Auto fix Log: "

        Try
            'replace datatype mismatch with DBNulls.

            For i = 0 To objDataSet.Tables("ExcelBadData").Rows.Count - 1
                ' Cells that are neither DBNull nor accepted by IsNumeric are set to an empty
                ' string and logged by zero-based row index, e.g. "Row (4) Column (PrecipAmnt)
                ' Value is Nulled"; only rows changed this way become Modified and are sent by
                ' Update.
                aDataRow = objDataSet.Tables("ExcelBadData").Rows(i)
                For j = 0 To intTotal - 1
                    strCurrentColum = astrNumericFields(j)
                    If aDataRow.Item(strCurrentColum) IsNot DBNull.Value Then
                        If Not IsNumeric(aDataRow.Item(strCurrentColum)) Then
                            'need to modify the value of PrecipAmnt
                            objDataSet.Tables("ExcelBadData").Rows(i).Item(strCurrentColum) = ""
                            strCurrentRowNumber = strCurrentRowNumber & vbCrLf & "Row (" & CStr(i) & ") Column (" & strCurrentColum & ") Value is Nulled "
                        End If
                    End If
                Next
            Next

            ' Builds the SET list with one @N placeholder per field in the order of
            ' astrNumericFields.
            For j = 0 To intTotal - 1
                strCurrentColum = astrNumericFields(j)
                If j = 0 Then
                    strUpdateValue = "[" & strCurrentColum & "]" & " = " & "@N" & CStr(j)
                Else
                    strUpdateValue = strUpdateValue & ", " & "[" & strCurrentColum & "]" & " = " & "@N" & CStr(j)
                End If
            Next
            'the strUpdate looks like the following
            '[Precip Type] = @N0, [PrecipAmount] = @N1

            objdataadapter = objData
            ' objdataadapter is the same adapter as objData, so both names share this
            ' UpdateCommand. The WHERE clause finds rows by vtAutoID, so the table must already
            ' have that column, which the Excel import adds before calling.
            objdataadapter.UpdateCommand = New OleDb.OleDbCommand("Update [" & strGivenTableName & "] SET " & strUpdateValue & " WHERE vtAutoID = @vtAutoID", objConnection)

            For j = 0 To intTotal - 1
                strCurrentColum = astrNumericFields(j)
                ' OleDb parameters bind by position, so they are added in the same order as the
                ' SET placeholders; each sends its column's current value as text of up to 75
                ' characters.
                objData.UpdateCommand.Parameters.Add("@N" & CStr(j), OleDb.OleDbType.VarChar, 75, strCurrentColum)
            Next j

            ' note: Within the OleDbParameter Class:
            ' The first parameter (@Original_nwindID) is used as the column key in the SET clause of the UPDATE statement
            ' The second parameter (@nwindID) is used as the column key in WHERE clause of the UPDATE statement.
            'Note, compared with the way the Microsoft guideline write the update procedure,
            ' objData.UpdateCommand is replaced with objdataadapter
            paramF = objData.UpdateCommand.Parameters.Add("@vtAutoID", OleDb.OleDbType.UnsignedInt, 0, "vtAutoID")
            ' The key parameter is added last to match WHERE and uses the row's original value, so
            ' the stored row is found even if the key changed in the data set.
            paramF.SourceVersion = DataRowVersion.Original

            '4. Update your source table here by invoking your data adaptor
            objdataadapter.Update(objDataSet.Tables("ExcelBadData"))

            objConnection.Close()

            ' The log is appended to ErrorLogPath in UTF-16 only after the update succeeds; a
            ' failed update writes no log.
            filAutoFix = New StreamWriter(ErrorLogPath, True, System.Text.Encoding.Unicode)
            filAutoFix.Write(strCurrentRowNumber)
            filAutoFix.Close()

            Return True

        Catch ex As Exception
            ' Any error while editing, updating or logging comes back as text for the caller to
            ' show.
            strReturnError = Err.Description
            objConnection.Close()
            Return False
        End Try
    End Function

#End Region


End Class
