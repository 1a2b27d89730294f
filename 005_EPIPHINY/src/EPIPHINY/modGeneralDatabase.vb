Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Collections
Imports ADOX
Imports ADODB
Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' Holds no state of its own; routines coordinate only through the globals g_objConnString,
''' g_objPublic, g_aFrmResult and g_strApplPath, plus the lists and ByRef arguments that callers
''' pass in.
''' </summary>
Module modGeneralDatabase
#Region " Initialization"

    '''************************************************************************************************
    ''' <summary>Initializet a given dataset according to current project settings. </summary>
    '''************************************************************************************************
    Public Sub InitializeEpiDatasetByEpiProject(ByRef objReturnEpiDB As EltaTix.clsEpiphinyDataset, _
                                                ByVal objGivenEpiProject As clsEpiphinyProject)
        ' The dataset name has to survive InitializeAll. So it is read first, InitializeAll runs,
        ' and the name is written back once the project-derived settings are copied in.
        Dim strDatasetName As String

        strDatasetName = objReturnEpiDB.EpiDatasetName
        objReturnEpiDB.InitializeAll()
        ' Connection type, SQL Server settings, Access file path and metadata folder all come from
        ' the project's current selection. The dataset therefore follows whichever database the
        ' project points at when this runs.
        objReturnEpiDB.ConnectionTypeIndex = objGivenEpiProject.ProjectCurrentSelectedDBTypeIndex
        objReturnEpiDB.EpiSqlDatabase = objGivenEpiProject.ProjectCurrentSelectedSqlDB
        objReturnEpiDB.EpiAccessDatabase.ConnectionFilePath = objGivenEpiProject.ProjectCurrentSelectedDB
        objReturnEpiDB.EpiDatasetName = strDatasetName
        objReturnEpiDB.EpiDatasetFolder = objGivenEpiProject.DirectoryOfMetaDataset
    End Sub
    '''************************************************************************************************
    ''' <summary>Retrieves connection string of current project.</summary>
    ''' <returns>Connection string</returns>
    '''************************************************************************************************
    Public Function GetConnectionString(ByVal objGivenProject As clsEpiphinyProject) As String
        ' Picks the connection string by the project's database type index. Access builds one from
        ' the selected file through the shared g_objConnString. Every index at or above
        ' SqlServerDB uses the project's SQL database object instead.
        Try
            Dim strConn As String = ""

            If objGivenProject.ProjectCurrentSelectedDBTypeIndex = meDatabaseType.AccessDB Then
                ' Setting ConnectionFilePath on the shared object before reading ConnectionString
                ' is what makes the string point at this project's file. It also leaves the global
                ' pointing there for later callers.
                g_objConnString.ConnectionFilePath = objGivenProject.ProjectCurrentSelectedDB
                strConn = g_objConnString.ConnectionString
            End If

            ' Both checks run independently. An index that is neither AccessDB nor at least
            ' SqlServerDB matches neither branch, and the empty string set above is returned.
            If objGivenProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                strConn = objGivenProject.ProjectCurrentSelectedSqlDB.ConnectionString
            End If

            Return strConn
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' After a failure the caller receives an empty string rather than an exception, so
            ' callers have to treat "" as "no connection".
            Return ""
        End Try
    End Function

    '''************************************************************************************************
    ''' <summary>Check if a table is in a given database path (Access). </summary>
    ''' <param name="strGivenDBPath">The full path of the given database in Access. </param>
    ''' <param name="strGivenTableName">Name of the table. </param>
    ''' <returns>True = table exists in the given database, False = table doesn't exist </returns>
    '''************************************************************************************************
    Public Function TableExistsInAccess(ByVal strGivenDBPath As String, _
                                        ByVal strGivenTableName As String) As Boolean


        ' Reports whether a plain table of the given name exists in an Access file. It opens a
        ' fresh OLE DB connection and queries the Tables schema rowset.
        Dim blnReturn As Boolean = False

        ' A missing file is reported to the user and counts as "table not found". No connection is
        ' attempted.
        If Not System.IO.File.Exists(strGivenDBPath) Then
            MessageBox.Show("Invalid file path: " & vbCrLf & strGivenDBPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        Try
            Dim target_connection As OleDbConnection = New OleDbConnection()
            ' The connection string comes from the shared g_objConnString after its file path is
            ' set. Later Access helpers that read ConnectionString without setting a path see this
            ' file.
            g_objConnString.ConnectionFilePath = strGivenDBPath
            target_connection.ConnectionString = g_objConnString.ConnectionString

            target_connection.Open()
            ' The restriction array follows the OLE DB Tables rowset order: catalog, schema, table
            ' name, table type. The "TABLE" type keeps views and system tables out of the match.
            Dim dataTable As DataTable = target_connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, strGivenTableName, "TABLE"})

            If dataTable.Rows.Count >= 1 Then
                blnReturn = True
            End If
            dataTable.Dispose()

            target_connection.Close()

            Return blnReturn
        Catch ex As Exception
            ' Errors here are silent and simply mean "not found", unlike TableExistsGeneral, which
            ' shows a message box.
            Return False
        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>Check if a table exists in a database based on its connection string. </summary>
    ''' <param name="strGivenConnectionString">The given connection string of the database </param>
    ''' <returns>True = table exists False = table not exists. </returns>
    '''************************************************************************************************
    Public Function TableExistsGeneral(ByVal strGivenConnectionString As String, _
                                       ByVal strGivenTableName As String, _
                                       Optional ByVal intGivenDbTypeIndex As Integer = meDatabaseType.AccessDB) As Boolean

        ' Same schema-rowset check as TableExistsInAccess, but for any OLE DB connection string,
        ' with the database type only affecting the name's case.
        ' InitializeFieldsArrayListGeneralByReadingSchemaTable calls this before reading columns.
        Dim blnReturn As Boolean = False

        Try

            ' Oracle stores unquoted identifiers in upper case, so the name is upper-cased to
            ' match the schema rowset. Other types search with the name exactly as given.
            If intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                strGivenTableName = strGivenTableName.ToUpper()
            Else
            End If

            Dim target_connection As OleDbConnection = New OleDbConnection()

            target_connection.ConnectionString = strGivenConnectionString
            target_connection.Open()

            ' Restricting by name plus type "TABLE" means a view with this name yields False.
            Dim dataTable As DataTable = target_connection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                                New Object() {Nothing, Nothing, strGivenTableName, "TABLE"})
            If dataTable.Rows.Count >= 1 Then
                blnReturn = True
            End If

            dataTable.Dispose()
            target_connection.Close()

            Return blnReturn

        Catch ex As Exception
            ' A failure to open the connection or read the schema is shown to the user. Callers
            ' that chain on this, such as the schema reader, then stop with False.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reports whether any name in aObjGivenFields is a column of the table, compared
    ''' case-insensitively. The outer loop walks the given list, so intReturnArrayIndex is the
    ''' position of the first given name that matches, not a column position. For example, given
    ''' {"ID", "Name"} against a table with columns "name" and "age", "ID" misses and "Name"
    ''' matches, giving True with index 1. When the result is False, intReturnArrayIndex is left as
    ''' the caller passed it.
    ''' </summary>
    Public Function FieldExistsInArrayListGeneral(ByVal intGivenDbTypeIndex As Integer, _
                                              ByVal strGivenDbConnection As String, _
                                     ByVal strGivenTableName As String, _
                                     ByVal aObjGivenFields As ArrayList, _
                                     ByRef intReturnArrayIndex As Integer) As Boolean

        Dim n, j As Integer

        Try
            ' An empty list returns False before any connection is opened.
            If aObjGivenFields.Count = 0 Then
                Return False
            End If

            Dim aTdf As New ArrayList
            ' The column list comes from the schema reader. A missing table or an unreadable
            ' schema is indistinguishable from "no match" here.
            If Not InitializeFieldsArrayListGeneralByReadingSchemaTable(intGivenDbTypeIndex, strGivenDbConnection, strGivenTableName, aTdf) Then
                Return False
            End If

            For n = 0 To aObjGivenFields.Count - 1
                For j = 0 To aTdf.Count - 1
                    If aObjGivenFields.Item(n).ToString.ToLower = aTdf.Item(j).FieldName.ToLower Then
                        intReturnArrayIndex = n
                        Return True
                    End If
                Next
            Next n
            Return False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>Check if a field is in a given table of a database. </summary>
    ''' <param name="intGivenDbTypeIndex">Index of connection type </param>
    ''' <param name="strGivenDbConnection">Connection string </param>
    ''' <param name="strGivenTableName">Name of the table </param>
    ''' <param name="strGivenFieldName">Name of the field</param>
    ''' <returns>True= field exist or false= field not exist </returns>
    '''************************************************************************************************
    Public Function FieldExistsGeneral(ByVal intGivenDbTypeIndex As Integer, _
                                       ByVal strGivenDbConnection As String, _
                                       ByVal strGivenTableName As String, _
                                       ByVal strGivenFieldName As String) As Boolean
        ' True only for a non-empty field name that matches, ignoring case, a column read from the
        ' table's schema. A missing table gives False.
        Try
            If strGivenFieldName Is Nothing Then
                Return False
            End If
            If Len(strGivenFieldName) = 0 Then
                Return False
            End If

            Dim aTdf As New ArrayList
            If Not InitializeFieldsArrayListGeneralByReadingSchemaTable(intGivenDbTypeIndex, strGivenDbConnection, strGivenTableName, aTdf) Then
                Return False
            End If

            Dim j As Integer = 0
            ' FieldName is read through late binding on each ArrayList item, so the list must hold
            ' objects exposing FieldName, as the schema reader's clsTableField items do.
            For j = 0 To aTdf.Count - 1
                If strGivenFieldName.ToLower = aTdf.Item(j).FieldName.ToLower Then
                    Return True
                End If
            Next

            Return False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function


    '''************************************************************************************************
    ''' <summary>This sub checks if a field exists in a given access table, if not add it to the given table. </summary>
    ''' <param name="strGivenDBPath">The full path of the given database in Access. </param>
    ''' <param name="strGivenTableName">Name of the given table. </param>
    ''' <param name="strGivenFieldName">Name of the given field. </param>
    ''' <param name="strGivenSpecification">Data type specification. </param>
    '''************************************************************************************************
    Public Sub FieldExistsInAccessTableWithAction(ByVal strGivenDBPath As String, _
                                                   ByVal strGivenTableName As String, _
                                                   ByVal strGivenFieldName As String, _
                                                   Optional ByVal strGivenSpecification As String = "")

        ' Adds strGivenFieldName to an Access table when no column of that name exists, ignoring
        ' case. It quietly does nothing for empty names or a table whose schema cannot be read.
        Try
            If strGivenTableName Is Nothing Then
                Exit Sub
            End If
            If Len(strGivenTableName) = 0 Then
                Exit Sub
            End If
            If strGivenFieldName Is Nothing Then
                Exit Sub
            End If
            If Len(strGivenFieldName) = 0 Then
                Exit Sub
            End If

            Dim aTdf As New ArrayList
            ' The path goes into the shared connection object once. Both the schema read and the
            ' ALTER TABLE below use the resulting ConnectionString, so they hit the same file.
            g_objConnString.ConnectionFilePath = strGivenDBPath
            If Not InitializeFieldsArrayListGeneralByReadingSchemaTable(meDatabaseType.AccessDB, g_objConnString.ConnectionString, strGivenTableName, aTdf) Then
                Exit Sub
            End If

            Dim blnNoFieldMatched As Boolean = True
            Dim j As Integer = 0
            For j = 0 To aTdf.Count - 1
                If strGivenFieldName.ToLower = aTdf.Item(j).FieldName.ToLower Then
                    blnNoFieldMatched = False
                    Exit For
                End If
            Next

            Dim strSQL As String

            If blnNoFieldMatched Then
                ' With no specification the column is created as Access TEXT(50). Anything passed
                ' in is appended to the statement verbatim.
                If strGivenSpecification = "" Then
                    strGivenSpecification = "TEXT(50)"
                End If
                ' Table and column names are wrapped in square brackets so names with spaces work
                ' in Access. The statement runs through RunQueryGeneral, which shows a message on
                ' failure.
                strSQL = "ALTER TABLE [" & strGivenTableName & "]" & " ADD COLUMN " & "[" & strGivenFieldName & "] " & strGivenSpecification
                RunQueryGeneral(strSQL, g_objConnString.ConnectionString)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '''************************************************************************************************
    ''' <summary>This sub checks if a field exists in a given table, if not add it to the given table and return a valid field name, if yes return the result or the error message. </summary>
    ''' <param name="intGivenDbTypeIndex">Connection type index </param>
    ''' <param name="strGivenDbConnection">Connection string </param>
    ''' <param name="strGivenTableName">Name of the given table. </param>
    ''' <param name="strGivenFieldName">Name of the given field. </param>
    ''' <param name="strGivenSpecification">Data type specification. </param>
    ''' <param name="aReturnFieldListAsCollectionOfTableFieldClass">It includes all fields in the table in TableFieldClass. </param>
    '''************************************************************************************************
    Public Sub FieldExistsInTableWithActionGeneral(ByVal intGivenDbTypeIndex As Integer, _
                                                   ByVal strGivenDbConnection As String, _
                                                   ByVal strGivenTableName As String, _
                                                   ByVal strGivenFieldName As String, _
                                                   Optional ByVal strGivenSpecification As String = "", Optional ByRef aReturnFieldListAsCollectionOfTableFieldClass As ArrayList = Nothing)

        ' General version of the add-if-missing routine. On return the ByRef list holds the
        ' table's fields, and it is re-read after a column is added so the new column appears in
        ' it.
        Try
            If strGivenTableName Is Nothing Then
                Exit Sub
            End If
            If Len(strGivenTableName) = 0 Then
                Exit Sub
            End If
            If strGivenFieldName Is Nothing Then
                Exit Sub
            End If
            If Len(strGivenFieldName) = 0 Then
                Exit Sub
            End If

            ' Both names are upper-cased for Oracle. This makes the schema lookup find the table
            ' and gives the new column the name Oracle would report.
            If intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                strGivenTableName = strGivenTableName.ToUpper
                strGivenFieldName = strGivenFieldName.ToUpper
            Else
            End If

            Dim aTdf As New ArrayList
            ' A table that is missing or unreadable ends the routine before the ByRef list is
            ' touched, so the caller's list stays as it was.
            If Not InitializeFieldsArrayListGeneralByReadingSchemaTable(intGivenDbTypeIndex, strGivenDbConnection, strGivenTableName, aTdf) Then
                Exit Sub
            End If

            Dim blnNoFieldMatched As Boolean = True
            Dim j As Integer = 0
            For j = 0 To aTdf.Count - 1
                If strGivenFieldName.ToLower = aTdf.Item(j).FieldName.ToLower Then
                    blnNoFieldMatched = False
                    Exit For
                End If
            Next

            ' The new list is replaced on the next line, and read again once a field is added below.
            If aReturnFieldListAsCollectionOfTableFieldClass Is Nothing Then
                aReturnFieldListAsCollectionOfTableFieldClass = New ArrayList
            End If

            aReturnFieldListAsCollectionOfTableFieldClass = aTdf

            Dim strSQL As String

            If blnNoFieldMatched Then
                ' The default type differs by engine: VARCHAR(50) generally and VARCHAR2(50) for
                ' Oracle. A caller-supplied specification is used as-is for every engine.
                If strGivenSpecification = "" Then
                    strGivenSpecification = "VARCHAR(50)"
                    If intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                        strGivenSpecification = "VARCHAR2(50)"
                    End If
                End If

                strSQL = "ALTER TABLE [" & strGivenTableName & "]" & " ADD COLUMN " & "[" & strGivenFieldName & "] " & strGivenSpecification
                If intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                    ' Oracle gets its own unbracketed ALTER TABLE ... ADD (column type) form.
                    ' Every other type keeps the bracketed ADD COLUMN statement built just above.
                    strSQL = "ALTER TABLE " & strGivenTableName & " ADD (" & strGivenFieldName & " " & strGivenSpecification & ")"
                Else
                End If
                ' Unlike RunQueryGeneral, this routine passes the statement through
                ' TableAndFieldNameHandler for the chosen database type before running it.
                g_objConnString.TableAndFieldNameHandler(intGivenDbTypeIndex, strSQL)
                RunQueryGeneral(strSQL, strGivenDbConnection)
                ' The re-read runs whether or not the ALTER succeeded. If it failed, the refreshed
                ' list simply lacks the field.
                InitializeFieldsArrayListGeneralByReadingSchemaTable(intGivenDbTypeIndex, strGivenDbConnection, strGivenTableName, aReturnFieldListAsCollectionOfTableFieldClass)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Same add-if-missing logic as FieldExistsInTableWithActionGeneral, but it checks against a
    ''' field list the caller already holds instead of reading the schema. That list is not
    ''' refreshed after a column is added, so the caller must re-read it to see the new field.
    ''' </summary>
    Public Sub FieldExistsInTableWithActionGeneralSimple(ByVal intGivenDbTypeIndex As Integer, _
                                               ByVal strGivenDbConnection As String, _
                                               ByVal strGivenTableName As String, _
                                               ByVal strGivenFieldName As String, _
                                               ByVal aGivenFieldListAsTfd As ArrayList, Optional ByVal strGivenSpecification As String = "")

        Try
            If strGivenTableName Is Nothing Then
                Exit Sub
            End If
            If Len(strGivenTableName) = 0 Then
                Exit Sub
            End If
            If strGivenFieldName Is Nothing Then
                Exit Sub
            End If
            If Len(strGivenFieldName) = 0 Then
                Exit Sub
            End If
            ' A Nothing or empty field list ends the routine without adding anything, even if the
            ' column is truly absent from the table.
            If aGivenFieldListAsTfd Is Nothing Then
                Exit Sub
            End If
            If aGivenFieldListAsTfd.Count = 0 Then
                Exit Sub
            End If

            If intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                strGivenTableName = strGivenTableName.ToUpper
                strGivenFieldName = strGivenFieldName.ToUpper
            Else
            End If

            Dim blnNoFieldMatched As Boolean = True
            Dim j As Integer = 0
            ' Matching ignores case, and for Oracle the field name has already been upper-cased,
            ' so it matches the upper-case names that Oracle lists.
            For j = 0 To aGivenFieldListAsTfd.Count - 1
                If strGivenFieldName.ToLower = aGivenFieldListAsTfd.Item(j).FieldName.ToLower Then
                    blnNoFieldMatched = False
                    Exit For
                End If
            Next

            Dim strSQL As String

            If blnNoFieldMatched Then
                If strGivenSpecification = "" Then
                    strGivenSpecification = "VARCHAR(50)"
                    If intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                        strGivenSpecification = "VARCHAR2(50)"
                    End If
                End If

                strSQL = "ALTER TABLE [" & strGivenTableName & "]" & " ADD COLUMN " & "[" & strGivenFieldName & "] " & strGivenSpecification
                If intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                    strSQL = "ALTER TABLE " & strGivenTableName & " ADD (" & strGivenFieldName & " " & strGivenSpecification & ")"
                Else
                End If
                g_objConnString.TableAndFieldNameHandler(intGivenDbTypeIndex, strSQL)
                ' The statement runs against the connection string given, which must refer to the
                ' same table the field list was read from.
                RunQueryGeneral(strSQL, strGivenDbConnection)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '''************************************************************************************************
    ''' <summary>This sub renames a table column (field) in access. </summary>
    ''' <param name="strGivenDBPath">The full path of the given database in Access. </param>
    ''' <param name="strGivenTableName">Name of the table. </param>
    ''' <param name="strGivenOriginalFieldName">Original name of the field. </param>
    ''' <param name="strGivenNewFieldName">New name of the field. </param>
    ''' <param name="strGivenSpecification">Data type specification. </param>
    '''************************************************************************************************
    Public Function RenameTableColumnInAccess(ByVal strGivenDBPath As String, _
                                              ByVal strGivenTableName As String, _
                                              ByVal strGivenOriginalFieldName As String, _
                                              ByVal strGivenNewFieldName As String, _
                                              Optional ByVal strGivenSpecification As String = "") As Boolean

        ' Renames a column by adding the new column, copying values into it and dropping the old
        ' one. It handles partial prior runs: if only the new name exists it reports success, and
        ' if both exist it drops the original. Each statement runs on its own connection with no
        ' transaction, so a failure part-way leaves the earlier steps in effect.
        Try
            If strGivenTableName Is Nothing OrElse Len(strGivenTableName) = 0 Then
                Return False
            End If
            If strGivenOriginalFieldName Is Nothing OrElse Len(strGivenOriginalFieldName) = 0 Then
                Return False
            End If
            If strGivenNewFieldName Is Nothing OrElse Len(strGivenNewFieldName) = 0 Then
                Return False
            End If

            Dim aTdf As New ArrayList
            ' The Access path is put into the shared connection object here. Every later
            ' RunQueryGeneral call in this routine reuses g_objConnString.ConnectionString built
            ' from it.
            g_objConnString.ConnectionFilePath = strGivenDBPath
            If Not InitializeFieldsArrayListGeneralByReadingSchemaTable(meDatabaseType.AccessDB, g_objConnString.ConnectionString, strGivenTableName, aTdf) Then
                Return False
            End If

            Dim blnOriginalFieldExists As Boolean = False
            Dim blnNewFieldExists As Boolean = False
            Dim j As Integer

            ' Both names are looked up in the same schema list, ignoring case, so a rename that
            ' only changes letter case finds the same column twice.
            For j = 0 To aTdf.Count - 1
                If strGivenNewFieldName.ToLower = aTdf.Item(j).FieldName.ToLower Then
                    blnNewFieldExists = True
                    Exit For
                End If
            Next

            For j = 0 To aTdf.Count - 1
                If strGivenOriginalFieldName.ToLower = aTdf.Item(j).FieldName.ToLower Then
                    blnOriginalFieldExists = True
                    Exit For
                End If
            Next

            ' With the original column gone, an existing new column is taken as a rename already
            ' done, giving True. If neither column exists, the result is False.
            If Not blnOriginalFieldExists Then
                If blnNewFieldExists Then
                    Return True
                Else
                    Return False
                End If
            End If

            Dim strSql As String
            If blnOriginalFieldExists Then
                If blnNewFieldExists Then
                    ' Both columns exist, so only the old one is dropped. Its values are not
                    ' copied, because the new column is assumed to hold the data already.
                    strSql = "ALTER TABLE [" & strGivenTableName & "]" & " DROP COLUMN " & "[" & strGivenOriginalFieldName & "] "
                    Return RunQueryGeneral(strSql, g_objConnString.ConnectionString)
                Else
                    ' The new column gets TEXT(50) unless a specification is passed. Values copied
                    ' by the UPDATE are converted by the database to that type.
                    If strGivenSpecification = "" Then
                        strGivenSpecification = "TEXT(50)"
                    End If
                    'Create a new field.
                    strSql = "ALTER TABLE [" & strGivenTableName & "]" & " ADD COLUMN " & "[" & strGivenNewFieldName & "] " & strGivenSpecification
                    If RunQueryGeneral(strSql, g_objConnString.ConnectionString) = False Then
                        Return False
                    End If

                    'Copy values to the new field.
                    strSql = "UPDATE [" & strGivenTableName & "]" & "  SET " & "[" & strGivenNewFieldName & "] = [" & strGivenOriginalFieldName & "]"
                    ' A failed copy stops the routine before any index or column is dropped, so
                    ' the original data stays in place.
                    If RunQueryGeneral(strSql, g_objConnString.ConnectionString) = False Then
                        Return False
                    End If


                    'Delete index. A column without an index of its name has none to drop, so a
                    ' failure here is no reason to stop; a remaining index fails the drop below.
                    strSql = "DROP INDEX [" & strGivenOriginalFieldName & "]" & " ON [" & strGivenTableName & "]"
                    RunQuerySilentlyInAccess(strSql, strGivenDBPath)

                    'Delete the old field.
                    strSql = "ALTER TABLE [" & strGivenTableName & "]" & " DROP COLUMN " & "[" & strGivenOriginalFieldName & "]"
                    ' The routine's result is whether this final drop succeeded.
                    Return RunQueryGeneral(strSql, g_objConnString.ConnectionString)
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Warns the user when a field name equals, ignoring case, one of four reserved words: date,
    ''' time, max or min. It only shows a message; it neither changes the name nor returns a result.
    ''' </summary>
    Public Sub ShowWarningMessageOnFieldName(ByVal strGivenFieldName As String)
        Try
            ' Each match jumps to the shared message block; a name matching none of them reaches
            ' Exit Sub without showing anything.
            If strGivenFieldName.ToLower = "date" Then
                GoTo Show_Message
            End If

            If strGivenFieldName.ToLower = "time" Then
                GoTo Show_Message
            End If

            If strGivenFieldName.ToLower = "max" Then
                GoTo Show_Message
            End If

            If strGivenFieldName.ToLower = "min" Then
                GoTo Show_Message
            End If

            Exit Sub

' The dialog title is the product name held by g_objPublic. A Nothing name throws at the first
' ToLower and is swallowed by the empty Catch.
Show_Message:

            MessageBox.Show("The field name " & _
                            strGivenFieldName & " is not valid, please don't use reserved words (date, time, type, Max, Mod, etc.) as field name." & vbCrLf & _
                            "Please rename it to a proper name.", _
                            g_objPublic.EPI_PRODUCTNAME, _
                            MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " Database Basic Query"
    '''************************************************************************************************
    ''' <summary>Run a query in the given database. </summary>
    ''' <param name="strGivenSQL">SQL must be in Access format. </param>
    ''' <param name="strGivenDBPath">The full path of the database to run query against. </param>
    ''' <returns>True = success, False = fail </returns>
    '''************************************************************************************************
    Public Function RunQueryInAccess(ByVal strGivenSQL As String, _
                                     ByVal strGivenDBPath As String) As Boolean
        ' Runs one non-query statement against an Access file path. Returns True on success; on
        ' failure it shows the error with the SQL text and returns False.
        Dim strConn As String
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection

        strConn = strGivenDBPath
        ' The initial assignment of the path to strConn is overwritten at once. The connection
        ' string actually used comes from the shared g_objConnString after its path is set.
        g_objConnString.ConnectionFilePath = strGivenDBPath
        strConn = g_objConnString.ConnectionString

        conn = New OleDbConnection(strConn)
        cmd = New OleDbCommand
        Try
            conn.Open()
            cmd.Connection = conn
            cmd.CommandText = strGivenSQL
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' The failing SQL is included in the message so the user or maintainer can see the
            ' exact statement that was rejected.
            MessageBox.Show("Unable to perform query: " & vbCrLf & Err.Description & vbCrLf & vbCrLf & strGivenSQL, "Error: " & Err.Number.ToString, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally closes the connection on both the success and failure paths.
            conn.Close()
        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>Run query in certain types of database. This function is more general than RunQueryInAccess.</summary>
    ''' <param name="strGivenSQL">SQL in Access format only. </param>
    ''' <param name="strGivenConnection">Connection string of the database </param>
    ''' <returns>True = success or false = fail </returns>
    '''************************************************************************************************
    Public Function RunQueryGeneral(ByVal strGivenSQL As String, _
                                    ByVal strGivenConnection As String) As Boolean
        ' Runs a statement on any OLE DB connection string exactly as given. No handler adjusts
        ' the SQL, so callers that need engine-specific names call TableAndFieldNameHandler
        ' themselves first.
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection = New OleDbConnection(strGivenConnection)
        cmd = New OleDbCommand
        Try
            conn.Open()
            cmd.Connection = conn
            cmd.CommandText = strGivenSQL
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' Failures are reported to the user with the statement text and turned into False.
            ' Callers such as RenameTableColumnInAccess stop on that value.
            MessageBox.Show("Unable to perform query: " & vbCrLf & Err.Description & vbCrLf & vbCrLf & strGivenSQL, "Error: " & Err.Number.ToString, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            conn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Runs a query and hands back its first column of the first row as a string through strReturn.
    ''' The Boolean result reports only whether the command ran.
    ''' </summary>
    Public Function RunQueryGeneralWithScalarReturn(ByVal strGivenSQL As String, _
                                    ByVal strGivenConnection As String, ByRef strReturn As String) As Boolean
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection = New OleDbConnection(strGivenConnection)
        cmd = New OleDbCommand
        Try
            ' strReturn is cleared first, so a failure or a DBNull result leaves the caller with
            ' an empty string.
            strReturn = ""
            conn.Open()
            cmd.Connection = conn
            cmd.CommandText = strGivenSQL
            ' When the first ExecuteScalar is not DBNull, the command is executed a second time
            ' and that result is converted to String by the implicit assignment.
            If cmd.ExecuteScalar Is DBNull.Value Then
            Else
                strReturn = cmd.ExecuteScalar

            End If


            Return True
        Catch ex As Exception
            MessageBox.Show("Unable to perform query: " & vbCrLf & Err.Description & vbCrLf & vbCrLf & strGivenSQL, "Error: " & Err.Number.ToString, _
                                   MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            conn.Close()
        End Try

    End Function
    '''************************************************************************************************

    ''' <summary>Run query for a given Access database silently -- without showing the error message. </summary>
    ''' <param name="strGivenSQL">Definately in Access SQL format. </param>
    ''' <param name="strGivenDBPath">The full path of the database to run query against. </param>
    ''' <returns>True = success, False = fail </returns>
    '''************************************************************************************************
    Public Function RunQuerySilentlyInAccess(ByVal strGivenSQL As String, _
                                     ByVal strGivenDBPath As String) As Boolean
        ' Same as RunQueryInAccess but without any message. RenameTableColumnInAccess uses it for
        ' an index drop whose failure is expected.
        Dim strConn As String
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection

        strConn = strGivenDBPath
        g_objConnString.ConnectionFilePath = strGivenDBPath
        strConn = g_objConnString.ConnectionString

        conn = New OleDbConnection(strConn)
        cmd = New OleDbCommand
        Try
            conn.Open()
            cmd.Connection = conn
            cmd.CommandText = strGivenSQL
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' The exception is discarded, so the caller only learns success or failure.
            Return False
        Finally
            conn.Close()
        End Try

    End Function
    '''************************************************************************************************
    ''' <summary>Run query silently -- without displaying the error message. </summary>
    ''' <param name="strGivenSQL">SQL command must be ACCESS SQL. </param>
    ''' <param name="strGivenDbConnection">Connection string of the database </param>
    ''' <param name="intGivenDBTypeIndex"></param>
    ''' <returns>True = success or false = fail </returns>
    '''************************************************************************************************
    Public Function RunQuerySilentlyGeneral(ByVal strGivenSQL As String, _
                                            ByVal strGivenDbConnection As String, _
                                            ByVal intGivenDBTypeIndex As Integer) As Boolean
        ' Runs a statement silently after adapting it for the database type. DateTimeFormatHandler
        ' runs first and TableAndFieldNameHandler second, both on this routine's own copy of the
        ' SQL.
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection = New OleDbConnection(strGivenDbConnection)
        cmd = New OleDbCommand

        Try
            conn.Open()
            cmd.Connection = conn

            ' Because strGivenSQL is passed ByVal, whatever the handlers change stays inside this
            ' call, and the caller's string is untouched.
            g_objConnString.DateTimeFormatHandler(intGivenDBTypeIndex, strGivenSQL)
            g_objConnString.TableAndFieldNameHandler(intGivenDBTypeIndex, strGivenSQL)
            cmd.CommandText = strGivenSQL
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            Return False
        Finally
            conn.Close()
        End Try
    End Function

#End Region

#Region " Database Creation and Modification "
    '''************************************************************************************************
    ''' <summary>Save a give ACCESS sql as a query in SQL server. </summary>
    ''' <param name="strGivenSQL">ACCESS SQL only. </param>
    ''' <param name="strGivenQueryName">Name of the query to be saved. </param>
    ''' <param name="strGivenDbConnection">Connection string of a database. </param>
    ''' <returns>True = successful, False = failed </returns>
    '''************************************************************************************************
    Public Function SaveSQLAsQuerySilentlyInSQL(ByVal strGivenSQL As String, _
                                           ByVal strGivenQueryName As String, _
                                     ByVal strGivenDbConnection As String) As Boolean
        ' Replaces or creates a view of the given name by dropping any existing object with that
        ' name and running CREATE VIEW over the supplied SELECT. Any error returns False without a
        ' message.
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection = New OleDbConnection(strGivenDbConnection)
        cmd = New OleDbCommand

        Try

            Dim dtbTemp As DataTable
            conn.Open()

            ' No table-type restriction is given, so an existing view under this name is also
            ' found in the Tables rowset. That is what triggers the DROP VIEW.
            dtbTemp = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, strGivenQueryName})
            If dtbTemp.Rows.Count >= 1 Then
                Dim strDropView As String = "DROP VIEW [" & strGivenQueryName & "]"
                cmd.Connection = conn
                cmd.CommandText = strDropView
                cmd.ExecuteNonQuery()
            End If

            ' The view name is inserted without brackets, so it has to be a plain identifier for
            ' the CREATE to succeed.
            Dim strSQL As String = "CREATE VIEW " & strGivenQueryName & " AS " & strGivenSQL
            cmd.Connection = conn
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()
            Return True
        Catch ex As Exception
            ' A failure in either the drop or the create lands here. If the drop succeeded and the
            ' create failed, the old view is gone and no new one exists.
            Return False
        Finally
            conn.Close()
        End Try


    End Function


    ''' <summary>
    ''' Saves SQL as a stored query in an Access file. It first drops any existing query of the same
    ''' name, whether listed as a procedure or a view, then appends a new one through the ADOX
    ''' catalog. Errors come back as text in strReturnErrMsg, not as a dialog.
    ''' </summary>
    Public Function SaveSQLAsQuerySilentlyInAccess(ByVal strGivenSQL As String, _
                                                    ByVal strGivenQueryName As String, _
                                                    ByVal strGivenDBPath As String, _
                                                    ByRef strReturnErrMsg As String) As Boolean

        ' The same connection string, built from the shared connection object, serves both the OLE
        ' DB drop phase and the ADO connection opened further down.
        g_objConnString.ConnectionFilePath = strGivenDBPath
        Dim strConn As String = g_objConnString.ConnectionString
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection = New OleDbConnection(strConn)
        cmd = New OleDbCommand

        Try
            Dim dtbTemp1, dtbTemp2 As DataTable
            Dim strSQL As String

            conn.Open()
            ' Existing queries may appear in either the Procedures or the Views rowset, so both
            ' are checked and each match is dropped with DROP TABLE.
            dtbTemp1 = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Procedures, New Object() {Nothing, Nothing, strGivenQueryName})
            If dtbTemp1.Rows.Count >= 1 Then
                strSQL = "DROP TABLE [" & strGivenQueryName & "]"
                cmd.Connection = conn
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            dtbTemp2 = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Views, New Object() {Nothing, Nothing, strGivenQueryName})
            If dtbTemp2.Rows.Count >= 1 Then
                strSQL = "DROP TABLE [" & strGivenQueryName & "]"
                cmd.Connection = conn
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If
        Catch ex As Exception
            ' A failure in the drop phase returns at once, so no new query is appended over a name
            ' that could not be cleared.
            strReturnErrMsg = Err.Description
            Return False
        Finally
            conn.Close()
        End Try

Save_QueryInAcesss:

        Dim cat As Catalog
        Dim comm As Command
        Dim con As Connection
        ' An ADO Connection, not the OLE DB one above, is needed because ADOX catalogs take an ADO
        ' connection as their ActiveConnection.
        con = New ConnectionClass
        Try
            cat = New CatalogClass
            comm = New CommandClass
            con.Open(strConn)
            cat.ActiveConnection = con
            comm.ActiveConnection = cat.ActiveConnection
            comm.CommandText = strGivenSQL
            ' Procedures.Append stores the command text under the given name as a saved query in
            ' the Access file.
            cat.Procedures.Append(strGivenQueryName, comm)
            cat = Nothing
            comm = Nothing
            strReturnErrMsg = ""
            ' An empty error message together with True tells the caller the query was saved.
            Return True
        Catch ex As Exception
            strReturnErrMsg = Err.Description
            Return False
        Finally
            con.Close()
        End Try

    End Function


    ''' <summary>
    ''' Drops a table of the given name if one exists, then runs the supplied CREATE statement, both
    ''' adapted for the database type. The table name only locates the old table; the new table's
    ''' name comes from strGivenSQL, so the two must agree for the drop to clear the way.
    ''' </summary>
    Public Function CreateTableSilentlyGeneral(ByVal strGivenSQL As String, _
                                            ByVal strGivenTableName As String, _
                                            ByVal strGivenDbConnection As String, _
                                            ByVal intGivenDBTypeIndex As Integer) As Boolean
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection = New OleDbConnection(strGivenDbConnection)
        cmd = New OleDbCommand

        Try
            Dim dtbTemp As DataTable
            Dim strSQL As String

            ' Oracle names are upper-cased so the schema lookup below finds tables that Oracle
            ' lists in upper case.
            If intGivenDBTypeIndex = meDatabaseType.OracleDB Then
                strGivenTableName = strGivenTableName.ToUpper
            Else
            End If

            conn.Open()
            cmd.Connection = conn

            ' Only objects of type TABLE are dropped, so a view with the same name is left alone,
            ' and the CREATE may then fail on the name clash.
            dtbTemp = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, strGivenTableName, "TABLE"})
            If dtbTemp.Rows.Count >= 1 Then
                strSQL = "DROP TABLE [" & strGivenTableName & "]"
                g_objConnString.TableAndFieldNameHandler(intGivenDBTypeIndex, strSQL)
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' The create statement goes through the date handler and then the name handler, the
            ' same order RunQuerySilentlyGeneral uses.
            g_objConnString.DateTimeFormatHandler(intGivenDBTypeIndex, strGivenSQL)
            g_objConnString.TableAndFieldNameHandler(intGivenDBTypeIndex, strGivenSQL)
            cmd.CommandText = strGivenSQL
            cmd.ExecuteNonQuery()

            Return True
        Catch ex As Exception
            Return False
        Finally
            conn.Close()
        End Try
    End Function

    '''************************************************************************************************
    ''' <summary>Create a table if table not exists. It also drops the existing table</summary>
    ''' <param name="strGivenSQL">Definately in Access SQL format. </param>
    ''' <param name="strGivenDBPath">The path of the database. </param>
    ''' <param name="strReturnErrMsg">The error message in case the creation is unsucessful. </param>
    ''' <returns>True = success, False = fail </returns>
    '''************************************************************************************************
    Public Function CreateTableSilentlyInAccess(ByVal strGivenSQL As String, _
                                             ByVal strGivenTableName As String, _
                                             ByVal strGivenDBPath As String, _
                                             ByRef strReturnErrMsg As String) As Boolean
        ' Access-only counterpart of CreateTableSilentlyGeneral. It drops a table of the same
        ' name, then runs the given SQL unchanged, and reports any error text through
        ' strReturnErrMsg.
        g_objConnString.ConnectionFilePath = strGivenDBPath
        Dim strConn As String = g_objConnString.ConnectionString
        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection = New OleDbConnection(strConn)
        cmd = New OleDbCommand

        Try
            Dim dtbTemp As DataTable
            Dim strSQL As String

            conn.Open()
            cmd.Connection = conn

            ' The existence check and the drop share one connection with the create, so all three
            ' steps see the same file.
            dtbTemp = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, strGivenTableName, "TABLE"})
            If dtbTemp.Rows.Count >= 1 Then
                strSQL = "DROP TABLE [" & strGivenTableName & "]"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            End If

            ' strGivenSQL is executed exactly as passed, so it must already be Access SQL.
            cmd.CommandText = strGivenSQL
            cmd.ExecuteNonQuery()

            strReturnErrMsg = ""

            Return True
        Catch ex As Exception
            ' Err.Description carries the provider's message back to the caller, which decides
            ' whether to show it.
            strReturnErrMsg = Err.Description
            Return False
        Finally
            conn.Close()
        End Try
    End Function

    '''************************************************************************************************
    ''' <summary>Clean all EPIPHINY temp stuff in a given database. </summary>
    ''' <param name="strGivenDdConnectionString">Connection string of the database.</param>
    ''' <param name="intGivenDBTypeIndex">Index of the database type, access = 0, sql = 1, etc</param>
    '''************************************************************************************************
    Public Sub CheckAndCleanDeSelectedDatabase(ByVal strGivenDdConnectionString As String, _
                                               ByVal intGivenDBTypeIndex As Integer)
        ' Removes temporary objects from a database the user has just stopped using, unless an
        ' open result form still has a dataset on the same database. Cleaning is delegated to
        ' CleanAllEpiTempthings.
        Try
            Dim blnCleanTable As Boolean = True
            ' The forms are scanned only when g_aFrmResult holds more than one entry. With one or
            ' no entries, cleaning goes ahead without checking.
            If g_aFrmResult.Count > 1 Then
                Dim j As Integer = 0
                For j = 0 To g_aFrmResult.Count - 1
                    If g_aFrmResult(j).SelectedDataset.ConnectionTypeIndex = intGivenDBTypeIndex Then
                        ' A form counts as still using the database only if both the type index
                        ' and the exact connection string text match. Strings that differ only in
                        ' spelling or order do not match.
                        If g_aFrmResult(j).SelectedDataset.ConnectionString = strGivenDdConnectionString Then
                            blnCleanTable = False
                            Exit For
                        End If
                    End If
                Next
            End If

            ' The cleaning call itself catches all its errors, so only problems in the scan above
            ' reach this Catch.
            If blnCleanTable Then
                CleanAllEpiTempthings(strGivenDdConnectionString, intGivenDBTypeIndex)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    '''************************************************************************************************
    ''' <summary>Clean all EPIPHINY temp stuff in a given database. </summary>
    ''' <param name="strGivenDdConnectionString">Connection string of the database.</param>
    ''' <param name="intGivenDBTypeIndex">Index of the database type, access = 0, sql = 1, etc</param>
    '''************************************************************************************************
    Public Sub CleanAllEpiTempthings(ByVal strGivenDdConnectionString As String, _
                                     ByVal intGivenDBTypeIndex As Integer)


        ' VARIABLES
        Dim cmd As OleDbCommand
        ' Drops every table, view and procedure whose name begins with one of the temporary-name
        ' prefixes. It uses one connection for all drops, and the outer Catch silently ends the
        ' cleanup at the first unhandled failure.
        Dim conn As OleDbConnection = New OleDbConnection(strGivenDdConnectionString)
        cmd = New OleDbCommand

        Try
            Dim i As Integer
            Dim dtbTables As DataTable
            Dim dtbViews As DataTable
            Dim strSQL As String
            Dim strTableName As String

            conn.Open()
            cmd.Connection = conn


            '''' DO THE CLEAN UP STUFF
            ' COPIED FROM clsExcludeTables.vb
            ' DELETE ALL TABLES MARKED AS TEMP
            ' DOESNT NEED CONSIDER OF NETBASE
            ' DELETES ALL EPITEMPDATA* from the database
            ' " DROP TABLE [" & strTableName & "]"
            ' AS OLEDB


            ' ALL ACCESS SQL DB
            dtbTables = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                                                 New Object() {Nothing, Nothing, Nothing, "TABLE"})
            ' The table list is read once before any drops, so it reflects the database as it
            ' stood when cleanup started.
            If dtbTables.Rows.Count > 0 Then
                For i = 0 To dtbTables.Rows.Count - 1
                    ' Prefixes are compared case-insensitively by cutting the name to the prefix's
                    ' length with Mid. A name shorter than a prefix matches only if it equals that
                    ' prefix.
                    strTableName = dtbTables.Rows(i)("TABLE_NAME").ToString()

                    'DROP ALL TEMPTEMP* tables
                    If Mid(strTableName, 1, Len(TEMPTABLENAME)).ToUpper = TEMPTABLENAME.ToUpper Then
                        ' Any of the three prefixes leads to the shared drop block; names matching
                        ' none jump straight to NextTable.
                        GoTo DropStuff
                    End If

                    'DROP ALL TEMPEPIDATA? tables
                    If Mid(strTableName, 1, Len(TEMPTABLENAME1)).ToUpper = TEMPTABLENAME1.ToUpper Then
                        GoTo DropStuff
                    End If

                    'DROP ALL TEMPQUERY* tables
                    If Mid(strTableName, 1, Len(TEMPQUERYNAME)).ToUpper = TEMPQUERYNAME.ToUpper Then
                        GoTo DropStuff
                    Else
                        GoTo NextTable
                    End If
DropStuff:
                    ' Brackets quote the name by default. MySQL replaces them with backticks, and
                    ' Oracle with a bare upper-cased name, before the name handler sees the
                    ' statement.
                    strSQL = "DROP TABLE [" & strTableName & "]"
                    If intGivenDBTypeIndex = meDatabaseType.MySqlDB Then
                        strSQL = "DROP TABLE `" & strTableName & "`"
                    Else
                    End If

                    If intGivenDBTypeIndex = meDatabaseType.OracleDB Then
                        strTableName = strTableName.ToUpper
                        strSQL = "DROP TABLE " & strTableName
                    Else
                    End If
                    g_objConnString.TableAndFieldNameHandler(intGivenDBTypeIndex, strSQL)
                    ' Each table drop has its own Try, so one table that cannot be dropped does
                    ' not stop the rest of the table loop.
                    Try
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                    Catch ex As Exception

                    End Try


NextTable:
                Next

            End If

            ' VIEWS
            If intGivenDBTypeIndex <> meDatabaseType.SqlServerDB Then
                ' Views are skipped for SQL Server. For every other type, views with the query
                ' prefix are dropped using a DROP TABLE statement in the same three quoting
                ' styles.
                dtbViews = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Views, _
                                                         New Object() {Nothing, Nothing, Nothing})
                If dtbViews.Rows.Count > 0 Then
                    For i = 0 To dtbViews.Rows.Count - 1
                        strTableName = dtbViews.Rows(i)("TABLE_NAME").ToString()
                        ' Here exactly 11 leading characters are compared with TEMPQUERYNAME,
                        ' instead of the prefix's own length as in the table loop.
                        If Mid(strTableName, 1, 11).ToUpper = TEMPQUERYNAME.ToUpper Then
                            strSQL = "DROP TABLE [" & strTableName & "]"

                            If intGivenDBTypeIndex = meDatabaseType.MySqlDB Then
                                strSQL = "DROP TABLE `" & strTableName & "`"
                            Else
                            End If

                            If intGivenDBTypeIndex = meDatabaseType.OracleDB Then
                                strTableName = strTableName.ToUpper
                                strSQL = "DROP TABLE " & strTableName
                            Else
                            End If
                            g_objConnString.TableAndFieldNameHandler(intGivenDBTypeIndex, strSQL)

                            cmd.CommandText = strSQL
                            ' Unlike the table loop, this drop has no inner Try. A failure here
                            ' ends the whole cleanup, including the procedure pass below.
                            cmd.ExecuteNonQuery()
                        End If
                    Next
                End If
            End If

            ' NETBASE DOESNT SUPPORT PROCEDURES
            ' IF ANY PROCEDURE STARTS WITH TEMPQUERY
            If intGivenDBTypeIndex <> meDatabaseType.MySqlDB Then
                ' Procedures are skipped for MySQL, as the note above says. The rowset's
                ' PROCEDURE_NAME column supplies the names, filtered by the same 11-character
                ' prefix check.
                dtbViews = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Procedures, _
                                                         New Object() {Nothing, Nothing, Nothing})
                If dtbViews.Rows.Count > 0 Then
                    For i = 0 To dtbViews.Rows.Count - 1
                        strTableName = dtbViews.Rows(i)("PROCEDURE_NAME").ToString()
                        If Mid(strTableName, 1, 11).ToUpper = TEMPQUERYNAME.ToUpper Then


                            strSQL = "DROP TABLE [" & strTableName & "]"

                            If intGivenDBTypeIndex = meDatabaseType.OracleDB Then
                                strTableName = strTableName.ToUpper
                                strSQL = "DROP TABLE " & strTableName
                            Else
                            End If
                            g_objConnString.TableAndFieldNameHandler(intGivenDBTypeIndex, strSQL)

                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        End If
                    Next
                End If
            End If


            '''' EOF OF DO THE CLEAN UP STUFF

        Catch ex As Exception
            ' DO NOTHING
        Finally
            ' The connection is closed whether cleanup finished or stopped at an error.
            conn.Close()
        End Try


    End Sub

#End Region

#Region " Table and Field Name Specification "
    '''************************************************************************************************
    ''' <summary>Drops many tables silently in access </summary>
    ''' <param name="strTableNames"></param>
    ''' <param name="strGivenDdConnectionString"></param>
    '''************************************************************************************************
    Public Sub DropManyTablesInAcess(ByVal strTableNames() As String, _
                                     ByVal strGivenDdConnectionString As String)


        ' Too risky thus not implemented on SQL
        ' DONOT CALL ANYWHERE WITH DB TYPE OTHER THAN ACCESS.

        If strTableNames Is Nothing Then
            ' Drops each listed table that exists, matching names case-insensitively but issuing
            ' the drop with the name as the database stores it. A Nothing array exits before any
            ' connection is made.
            Exit Sub
        End If

        Dim cmd As OleDbCommand
        Dim conn As OleDbConnection = New OleDbConnection(strGivenDdConnectionString)
        cmd = New OleDbCommand

        Try
            Dim i As Integer
            Dim j As Integer
            Dim dtbTables As DataTable
            Dim strSQL As String
            Dim strTableName As String

            conn.Open()
            cmd.Connection = conn

            ' The table list is read once. Drops made inside the loops do not remove rows from it.
            dtbTables = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                                                New Object() {Nothing, Nothing, Nothing, "TABLE"})

            ' A database with no user tables exits early. The Finally block still closes the
            ' connection.
            If dtbTables.Rows.Count = 0 Then
                Exit Sub
            End If

            For i = 0 To strTableNames.Length - 1

                ' Rows are scanned from last to first, and Exit For stops after the first match,
                ' so at most one table is dropped per requested name.
                For j = dtbTables.Rows.Count - 1 To 0 Step -1

                    strTableName = dtbTables.Rows(j)("TABLE_NAME").ToString()
                    If strTableName.ToLower = strTableNames(i).ToLower Then

                        'Drop this table
                        strSQL = "DROP TABLE [" & strTableName & "]"
                        cmd.CommandText = strSQL
                        ' The bracketed Access form of DROP TABLE is used. Any failure jumps to
                        ' the empty Catch and ends the routine, leaving later names in the array
                        ' unprocessed.
                        cmd.ExecuteNonQuery()
                        Exit For

                    End If
                Next

            Next

        Catch ex As Exception

        Finally
            conn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the characters . ! [ and ] with underscores in the caller's string through ByRef.
    ''' It returns True only when nothing was replaced. For example, "a.b" becomes "a_b" and the
    ''' result is False, while "ab" stays as it is and gives True.
    ''' </summary>
    Public Function PassAccessFieldNameChecking(ByRef strGivenName As String) As Boolean

        Dim strOldName As String

        ' The untouched copy is what the final comparison uses to detect whether any replacement
        ' happened.
        strOldName = strGivenName

        'Replace invalid chars.
        strGivenName = strGivenName.Replace(".", "_")
        strGivenName = strGivenName.Replace("!", "_")

        ' Square brackets are replaced because the routines above quote Access names with them.
        strGivenName = strGivenName.Replace("[", "_")
        strGivenName = strGivenName.Replace("]", "_")

        'Compare.
        If strGivenName = strOldName Then
            'No change thus passed.
            Return True
        Else
            'Changed. Return false
            Return False
        End If
    End Function

    '''************************************************************************************************
    ''' <summary>This sub cleans a string from invalid characters. </summary>
    ''' <param name="strGivenName">Name of the object to validate. </param>
    ''' <returns>True = no invalid characters, False = invalid characters exist </returns>
    '''************************************************************************************************
    Public Function PassNameChecking(ByRef strGivenName As String, _
                                     Optional ByVal blnGivenAsDBF As Boolean = False) As Boolean

        ' Replaces characters not allowed in file names with underscores, writing the result back
        ' through ByRef. The return value reports whether the name was already clean.
        Dim strOldName As String

        strOldName = strGivenName

        'Each invalid letter, replace with underscore.
        strGivenName = strGivenName.Replace("/", "_")
        ' Each Replace works on the result of the previous one, so the order does not matter.
        ' Every listed character ends up as "_".
        strGivenName = strGivenName.Replace("\", "_")
        strGivenName = strGivenName.Replace(":", "_")
        strGivenName = strGivenName.Replace("?", "_")
        strGivenName = strGivenName.Replace("""", "_")
        strGivenName = strGivenName.Replace("<", "_")
        strGivenName = strGivenName.Replace(">", "_")
        strGivenName = strGivenName.Replace("|", "_")

        ' In DBF mode, plus, minus and space are also replaced. For example, "Sales 2-1" becomes
        ' "Sales_2_1" and returns False, while without DBF mode it is unchanged and returns True.
        If blnGivenAsDBF = True Then

            strGivenName = strGivenName.Replace("+", "_")
            strGivenName = strGivenName.Replace("-", "_")
            strGivenName = strGivenName.Replace(" ", "_")

        End If

        'Compare.
        If strGivenName = strOldName Then
            'No change thus passed.
            Return True
        Else
            'Changed. Return false
            Return False
        End If

    End Function

#End Region

#Region " Date Time "
    '''************************************************************************************************
    ''' <summary>This sub gathers now (date and time) as YYYYMMDD. </summary>
    ''' <returns>String now as YYYYMMDD</returns>
    '''************************************************************************************************
    Public Function FormatNowAsYYYYMMDD() As String
        ' Builds today's date as an eight-digit string of year, month and day from one read of
        ' Now. On any error it returns "NA".
        Try
            Dim strDay As String
            Dim strMth As String
            Dim strYear As String
            Dim dtNow As DateTime = Now

            ' Month and Day are assigned to Strings by implicit conversion, so Len counts their
            ' digits. Month 3 becomes "3", and the padding below turns it into "03".
            strMth = dtNow.Month
            strDay = dtNow.Day

            ' Only one-digit values need padding. The year is used as-is, and the parts are joined
            ' without separators.
            If Len(strMth) = 1 Then
                strMth = "0" & strMth
            End If
            If Len(strDay) = 1 Then
                strDay = "0" & strDay
            End If

            strYear = dtNow.Year
            Return strYear & strMth & strDay

        Catch ex As Exception
            ' "NA" is a text marker, not a date, so callers building names from this have to
            ' handle it.
            Return "NA"
        End Try
    End Function

    '''************************************************************************************************
    ''' <summary>This sub returns now (date and time) as yyyymmdd_hhmm, which is suitable to extend to a file name.
    ''' WARNING:Underscore representing space is used because access based dataset do not allow spaces in file names.
    ''' </summary>
    ''' <returns>Now as YYYYMMDD_HHMM.</returns>
    '''************************************************************************************************
    Public Function FormatNowAsYYYYMMDD_HHMM() As String
        ' Same as FormatNowAsYYYYMMDD with hour and minute appended after an underscore. All parts
        ' come from a single read of Now, so they are consistent with each other.
        Try
            Dim strDay As String
            Dim strMth As String
            Dim strHr As String
            Dim strMin As String
            Dim strYear As String

            Dim dtNow As DateTime = Now

            'Gather month and date.
            strMth = dtNow.Month
            strDay = dtNow.Day

            If Len(strMth) = 1 Then
                strMth = "0" & strMth
            End If
            If Len(strDay) = 1 Then
                strDay = "0" & strDay
            End If

            'Gather hour and minute.
            strHr = dtNow.Hour
            ' Hour is in 0-23, so the time part is in 24-hour form. For hour 9 and minute 5 the
            ' padding below gives "0905".
            strMin = dtNow.Minute

            If Len(strHr) = 1 Then
                strHr = "0" & strHr
            End If
            If Len(strMin) = 1 Then
                strMin = "0" & strMin
            End If

            strYear = dtNow.Year
            ' The result has the shape of the date string, then "_", then four digits of hour and
            ' minute.
            Return strYear & strMth & strDay & "_" & strHr & strMin

        Catch ex As Exception
            Return "NA"
        End Try
    End Function


#End Region

#Region " DATA FIELD QUERIES"

    '''************************************************************************************************
    ''' <summary>This functions generates part of a sql statement based on the given field name and value. For text and memo the outputs are identical.</summary>
    ''' <param name="strGivenName">Name of the field </param>
    ''' <param name="strGivenValue">Value of the field as string</param>
    ''' <param name="strGivenType">Field data type</param>
    ''' <param name="blnGivenEqual">Operation is = or &lt;&gt;</param>
    ''' <param name="strReturnSQLPhase">The phrase </param>
    ''' <returns>True = success or false = fail.</returns>
    '''************************************************************************************************
    Public Function GetSQLPhaseDoneByDateType(ByVal strGivenName As String, _
                                   ByVal strGivenValue As String, _
                                   ByVal strGivenType As String, _
                                   ByVal blnGivenEqual As Boolean, _
                                     ByRef strReturnSQLPhase As String) As Boolean
        ' Builds one parenthesised comparison for a WHERE clause. The field's .NET type name
        ' decides the quoting: # for dates, single quotes for strings, none otherwise. For
        ' example, "Age", "30", "System.Int32" gives "(Age= 30)", and "Name", "O'Neil",
        ' "System.String" gives "(Name= 'O''Neil')".
        Try
            ' Or evaluates every test, which is harmless here because each test is only an Is
            ' Nothing check. A Nothing or empty name, value or type returns False and leaves
            ' strReturnSQLPhase unchanged.
            If strGivenName Is Nothing Or strGivenValue Is Nothing Or strGivenType Is Nothing Then
                Return False
            End If
            If Len(strGivenName) = 0 Or Len(strGivenValue) = 0 Or Len(strGivenType) = 0 Then
                Return False
            End If

            ' Type names are compared in upper case, so "System.String" and "system.string" from
            ' ConvertDataType are treated alike. Single quotes are doubled so a quote inside the
            ' value cannot end the literal.
            If strGivenType.ToUpper = "system.string".ToUpper Then
                strGivenValue = strGivenValue.Replace("'", "''")
            End If

            ' strGivenValue... for date use yyyy-mm-dd hh:nn:ss
            ' acess date quotes are #dt#
            ' acess date time quotes are #d t #
            ' acess single quotes are ' '




            If blnGivenEqual Then
                'If the field type is datetime, use the quote sign #, for strings use a single ', else, dont use any quote.
                'note the string was converted to real date time fromat yyyy-mm-dd hh:nn:ss
                'no matter what the original format of the date time is.

                'ie where column = #2001-1-2#

                If strGivenType.ToUpper = "system.datetime".ToUpper Then
                    ' The date value is inserted as given between # signs, so it must already be
                    ' in a form the database accepts.
                    strReturnSQLPhase = "(" & strGivenName & "= #" & strGivenValue & "#)"
                ElseIf strGivenType.ToUpper = "system.string".ToUpper Then
                    strReturnSQLPhase = "(" & strGivenName & "= '" & strGivenValue & "')"
                Else
                    ' Numeric and other types are inserted unquoted, so the value must already be
                    ' a valid literal for the column.
                    strReturnSQLPhase = "(" & strGivenName & "= " & strGivenValue & ")"
                End If
            Else
                ' The not-equal branch uses the same quoting rules with <> in place of =.
                If strGivenType.ToUpper = "system.datetime".ToUpper Then
                    strReturnSQLPhase = "(" & strGivenName & "<> #" & strGivenValue & "#)"
                ElseIf strGivenType.ToUpper = "system.string".ToUpper Then
                    strReturnSQLPhase = "(" & strGivenName & "<> '" & strGivenValue & "')"
                Else
                    strReturnSQLPhase = "(" & strGivenName & "<> " & strGivenValue & ")"
                End If

            End If

            ' True means a phrase was produced. The field name is inserted without brackets, so
            ' names needing quoting must be prepared by the caller.
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>This functions generates part of a sql statement based on the given field name and value. For text and memo the outputs are identical.</summary>
    ''' <param name="strGivenName">Name of the field </param>
    ''' <param name="strGivenValue">Value of the field as string</param>
    ''' <param name="strGivenType">Field data type</param>
    ''' <param name="blnGivenEqual">Operation is = or &lt;&gt;</param>
    ''' <param name="strReturnSQLPhase">The phrase</param>
    ''' <param name="strReturnErrMsg">Error message</param>
    ''' <returns>True = success or false = fail.</returns>
    '''************************************************************************************************
    Public Function GetSQLPhaseDoneByDateType(ByVal strGivenName As String, _
                                       ByVal strGivenValue As String, _
                                       ByVal strGivenType As String, _
                                       ByVal blnGivenEqual As Boolean, _
                                         ByRef strReturnSQLPhase As String, _
                                         ByRef strReturnErrMsg As String) As Boolean
        ' Same phrase building as the overload above, with a reason returned through
        ' strReturnErrMsg. The text is "Invalid input" for missing arguments or the exception text
        ' otherwise.
        Try
            If strGivenName Is Nothing Or strGivenValue Is Nothing Or strGivenType Is Nothing Then
                ' Validation failures set the message before returning, so callers can show a
                ' reason without checking which argument was bad.
                strReturnErrMsg = "Invalid input"
                Return False
            End If
            If Len(strGivenName) = 0 Or Len(strGivenValue) = 0 Or Len(strGivenType) = 0 Then
                strReturnErrMsg = "Invalid input"
                Return False
            End If

            If strGivenType.ToUpper = "system.string".ToUpper Then
                strGivenValue = strGivenValue.Replace("'", "''")
            End If

            ' strGivenValue... for date use yyyy-mm-dd hh:nn:ss
            ' acess date quotes are #dt#
            ' acess date time quotes are #d t #
            ' acess single quotes are ' '


            If blnGivenEqual Then
                'If the field type is datetime, use the quote sign #, for strings use a single ', else, dont use any quote.
                'note the string was converted to real date time fromat yyyy-mm-dd hh:nn:ss
                'no matter what the original format of the date time is.

                'ie where column = #2001-1-2#

                If strGivenType.ToUpper = "system.datetime".ToUpper Then
                    strReturnSQLPhase = "(" & strGivenName & "= #" & strGivenValue & "#)"
                ElseIf strGivenType.ToUpper = "system.string".ToUpper Then
                    strReturnSQLPhase = "(" & strGivenName & "= '" & strGivenValue & "')"
                Else
                    strReturnSQLPhase = "(" & strGivenName & "= " & strGivenValue & ")"
                End If
            Else
                If strGivenType.ToUpper = "system.datetime".ToUpper Then
                    strReturnSQLPhase = "(" & strGivenName & "<> #" & strGivenValue & "#)"
                ElseIf strGivenType.ToUpper = "system.string".ToUpper Then
                    strReturnSQLPhase = "(" & strGivenName & "<> '" & strGivenValue & "')"
                Else
                    strReturnSQLPhase = "(" & strGivenName & "<> " & strGivenValue & ")"
                End If

            End If

            ' The message is cleared on success so a stale text from an earlier call is not
            ' mistaken for a new error.
            strReturnErrMsg = ""
            Return True

        Catch ex As Exception
            ' Err.Description holds the text of the exception just caught.
            strReturnErrMsg = Err.Description
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Quotes a value in place for use in SQL: #...# for datetime, '...' with doubled quotes for
    ''' string, and unchanged for other types. An empty value is allowed, so an empty string value
    ''' becomes ''.
    ''' </summary>
    Public Function GetSimpleSQLPhaseDoneByDateType(ByVal strGivenType As String, _
                                   ByRef strGivenValue As String) As Boolean
        Try
            ' Only the type must be non-empty. A Nothing value or type returns False with the
            ' value untouched.
            If strGivenValue Is Nothing Or strGivenType Is Nothing Then
                Return False
            End If
            If Len(strGivenType) = 0 Then
                Return False
            End If

            ' strGivenValue... for date use yyyy-mm-dd hh:nn:ss
            ' acess date quotes are #dt#
            ' acess date time quotes are #d t #
            ' acess single quotes are ' '


            If strGivenType.ToUpper = "system.datetime".ToUpper Then
                ' Dates are wrapped in # exactly as given, so the value has to be formatted
                ' beforehand.
                strGivenValue = "#" & strGivenValue & "#"
            ElseIf strGivenType.ToUpper = "system.string".ToUpper Then
                ' Quotes are doubled before wrapping. For example, O'Neil becomes 'O''Neil'.
                strGivenValue = "'" & strGivenValue.Replace("'", "''") & "'"
            Else
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
    '''************************************************************************************************
    ''' <summary>This functions examines a field type to see if it is a numeric field.</summary>
    ''' <param name="strGivenDataType">Name of the data type to be examined.</param>
    ''' <returns> TRUE = the given data type is numeric.</returns>
    '''************************************************************************************************
    Public Function IsNumericField(ByVal strGivenDataType As String) As Boolean
        ' Reports whether a type name, ignoring case, is one of the numeric names listed.
        ' SYSTEM.INTEGER matches the name ConvertDataType gives small and regular integers, while
        ' "system.byte" from ConvertDataType is not in the list and counts as non-numeric.
        Try
            ' A Nothing type name throws at ToUpper and is turned into False by the Catch.
            If strGivenDataType.ToUpper = "SYSTEM.DOUBLE" _
            Or strGivenDataType.ToUpper = "SYSTEM.SINGLE" _
            Or strGivenDataType.ToUpper = "SYSTEM.INTEGER" _
            Or strGivenDataType.ToUpper = "SYSTEM.FLOAT" _
            Or strGivenDataType.ToUpper = "SYSTEM.INT16" _
            Or strGivenDataType.ToUpper = "SYSTEM.INT32" _
            Or strGivenDataType.ToUpper = "SYSTEM.INT64" _
            Or strGivenDataType.ToUpper = "SYSTEM.Decimal".ToUpper Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    '''************************************************************************************************
    ''' <summary>This function examines a field type to see if it is a field with date time info.</summary>
    ''' <param name="strGivenDataType">Name of the data type.</param>
    ''' <returns>TRUE = the given data type is of type date time.</returns>
    '''************************************************************************************************
    Public Function IsDateTimeField(ByVal strGivenDataType As String) As Boolean
        ' Accepts three date or time names ignoring case. ConvertDataType maps every date and time
        ' OLE DB code to "system.datetime", which is covered here.
        Try
            If strGivenDataType.ToUpper = "SYSTEM.DATETIME" _
            Or strGivenDataType.ToUpper = "SYSTEM.DATE" _
            Or strGivenDataType.ToUpper = "SYSTEM.TIME" Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    '''************************************************************************************************
    ''' <summary>This functions examines a field type to see if it is a memo field.</summary>
    ''' <param name="strGivenDataType">Name of data type to be examined.</param>
    ''' <param name="strGivenDataFormat">Format or field size of the data type to be examined.</param>
    ''' <returns> TRUE = the given data type is a memo. FALSE = not a memo </returns>
    '''************************************************************************************************
    Public Function IsMemoField(ByVal strGivenDataType As String, ByVal strGivenDataFormat As String) As Boolean
        ' A field counts as memo when its type is string and its format text is "0". This is the
        ' same marker SetTextSizeAndMarkFieldAsMemo uses when it tags a field as MEMO.
        Try
            If strGivenDataType.ToUpper = "system.string".ToUpper Then
                ' The format is compared as text, so a size of "00" or " 0" does not count as
                ' memo. A Nothing format throws and becomes False.
                If strGivenDataFormat.ToUpper = "0" Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region " SCHEMA INITIALIZATION "
    '''************************************************************************************************
    ''' <summary>This function read in the schema of a given table from any given database. It reads the table as a data row. </summary>
    ''' <param name="intGivenDBTypeIndex">Index of connection type. </param>
    ''' <param name="strGivenDbConnection">Connection string. </param>
    ''' <param name="strGivenTableName">A given table of the database. </param>
    ''' <param name="aReturnArrayListAsAdvTfdCollection">The tfd is stuck in advanced tfd format. </param>
    ''' <returns>True = table exists False = table doesn't exist. </returns>
    '''************************************************************************************************
    Public Function InitializeFieldsArrayListGeneralByReadingDataRow(ByVal intGivenDBTypeIndex As Integer, _
                                     ByVal strGivenDbConnection As String, _
                                     ByVal strGivenTableName As String, _
                                     ByRef aReturnArrayListAsAdvTfdCollection As ArrayList) As Boolean


        ' Reads a table's columns by fetching at most one row and taking the column names and .NET
        ' types from the filled DataTable. The results are clsTableFieldWithSqlCondition items
        ' with zero-based FieldPosition, unlike the schema-table reader's one-based positions.
        If strGivenDbConnection Is Nothing OrElse strGivenTableName Is Nothing Then
            Return False
        End If

        If Len(strGivenDbConnection) = 0 OrElse Len(strGivenTableName) = 0 Then
            Return False
        End If

        ' A missing table returns False before any query is built, and TableExistsGeneral has
        ' already shown any connection error.
        If TableExistsGeneral(strGivenDbConnection, strGivenTableName, intGivenDBTypeIndex) = False Then
            Return False
        End If
        '''--- EOF OF INITIAL CHECKING

        Dim conn As OleDbConnection = New OleDbConnection(strGivenDbConnection)
        Dim da As OleDbDataAdapter = New OleDbDataAdapter
        Dim ds As DataSet = New DataSet
        Dim strSQL As String

        ' Type indexes 0 and 1 use TOP 1 with bracketed names.
        If intGivenDBTypeIndex = 0 Or intGivenDBTypeIndex = 1 Then
            strSQL = "SELECT TOP 1 * FROM [" & strGivenTableName & "]"
        Else
            If intGivenDBTypeIndex = meDatabaseType.OracleDB Then
                ' Oracle has no TOP, so rownum < 2 limits the result to one row.
                strSQL = "SELECT * FROM " & strGivenTableName & " WHERE rownum < 2 "
            Else
                'for mysql or other database
                strSQL = "SELECT * FROM [" & strGivenTableName & "]" & _
                                          " WHERE [" & astrReservedFieldTranslated_tData(0) & "] = 0 "
            End If
        End If

        ' The SELECT goes through TableAndFieldNameHandler for the type index, the same way
        ' statements built elsewhere in this module are adapted.
        g_objConnString.TableAndFieldNameHandler(intGivenDBTypeIndex, strSQL)

        Dim intColIndex As Integer

        Try
            da.SelectCommand = New OleDbCommand(strSQL, conn)

            ds.Clear()
            ' Fill is told to start at record 0 and take at most 1, and it builds the columns from
            ' the result schema, so the headers are known even when the table is empty. The
            ' adapter opens and closes the connection itself.
            da.Fill(ds, 0, 1, "TableHeadersOnly")

            If ds.Tables("TableHeadersOnly") Is Nothing Then
                Return False
            End If

            Dim objTdSq As clsTableFieldWithSqlCondition
            Dim strPrompt As String

            ' The caller's list is cleared and refilled, so it must not be Nothing.
            aReturnArrayListAsAdvTfdCollection.Clear()
            strPrompt = ""
            For intColIndex = 0 To ds.Tables("TableHeadersOnly").Columns.Count - 1
                objTdSq = New clsTableFieldWithSqlCondition
                objTdSq.TableName = strGivenTableName
                objTdSq.FieldName = ds.Tables("TableHeadersOnly").Columns.Item(intColIndex).ColumnName.ToString
                ' DataType.ToString gives full names such as "System.String". Those compare equal,
                ' ignoring case, to the lower-case names the type checks in this module use.
                objTdSq.FieldDataType = ds.Tables("TableHeadersOnly").Columns.Item(intColIndex).DataType.ToString
                objTdSq.FieldSelected = True
                ' Positions here count from 0 in column order. MakeFieldNameArrayListAsVvlFromTdf
                ' looks for positions starting at 1, so a list built here loses its first column
                ' there.
                objTdSq.FieldPosition = intColIndex
                objTdSq.OptionalSepertor = ""
                aReturnArrayListAsAdvTfdCollection.Add(objTdSq)
                strPrompt = strPrompt & vbCrLf & intColIndex.ToString & ": " & objTdSq.FieldName & " : " & objTdSq.FieldDataType
            Next intColIndex

            conn.Close()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>This function read in the schema of a given table from the given databse. It uses the schema recordset instead of a datarow. </summary>
    ''' <param name="intGivenDBTypeIndex">Index of the connection type. </param>
    ''' <param name="strGivenDbConnection">Connection string. </param>
    ''' <param name="strGivenTableName">A given table of the given database. </param>
    ''' <param name="aReturnArrayListAsTdf">The returned table is stuck in tdf. </param>
    ''' <returns>True = table exists, False = table doesn't exist. </returns>
    '''************************************************************************************************
    Public Function InitializeFieldsArrayListGeneralByReadingSchemaTable(ByVal intGivenDBTypeIndex As Integer, _
                               ByVal strGivenDbConnection As String, _
                               ByVal strGivenTableName As String, _
                               ByRef aReturnArrayListAsTdf As ArrayList, _
                               Optional ByVal blnGivenByPassTableExitsChecking As Boolean = False) As Boolean


        'This function read in the schema of a given table of a given database.
        'It uses the schema recordset instead of a datarow

        If intGivenDBTypeIndex = meDatabaseType.OracleDB Then
            ' Oracle names are upper-cased before anything else, so both the existence check and
            ' the column lookup use the stored form.
            strGivenTableName = strGivenTableName.ToUpper
        Else
        End If

        If strGivenDbConnection Is Nothing OrElse strGivenTableName Is Nothing Then
            Return False
        End If

        If Len(strGivenDbConnection) = 0 OrElse Len(strGivenTableName) = 0 Then
            Return False
        End If

        ' Callers that have just confirmed the table can skip the existence check and save one
        ' round trip to the database.
        If Not blnGivenByPassTableExitsChecking Then
            If TableExistsGeneral(strGivenDbConnection, strGivenTableName, intGivenDBTypeIndex) = False Then
                Return False
            End If
        End If
        '''--- EOF OF INITIAL CHECKING


        Dim conn As OleDbConnection = New OleDbConnection(strGivenDbConnection)

        Try
            conn.Open()

            Dim dt As DataTable
            ' Columns are fetched from the OLE DB Columns schema rowset, restricted by table name
            ' only. Catalog, schema and column are left open.
            dt = conn.GetOleDbSchemaTable(OleDbSchemaGuid.Columns, _
                                                New Object() {Nothing, Nothing, strGivenTableName, _
                                                    Nothing})

            ' A table with no column rows is treated the same as a missing table.
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                Return False
            End If

            Dim intColIndex, intRow As Integer

            Dim objTD As clsTableField

            Dim drTemp As DataRow
            Dim strPromptAddon As String

            ' The caller's list is cleared before filling, so earlier contents are replaced, not
            ' merged.
            aReturnArrayListAsTdf.Clear()

            Dim strDataRowString As String = ""
            strPromptAddon = ""

            For intRow = 0 To dt.Rows.Count - 1
                drTemp = dt.Rows(intRow)

                objTD = New clsTableField
                objTD.TableName = strGivenTableName
                objTD.FieldName = drTemp("COLUMN_NAME").ToString

                ' DATA_TYPE holds the OLE DB type code. Its text is converted implicitly to the
                ' Integer that ConvertDataType takes, and comes back as a name such as
                ' "system.string".
                objTD.FieldDataType = ConvertDataType(drTemp("DATA_TYPE").ToString)
                ' The maximum length is recorded only for adWChar columns, so IsMemoField and size
                ' checks see FieldDataFormat set only for that type.
                If CInt(drTemp("DATA_TYPE").ToString) = meOleDbDataType.adWChar Then
                    objTD.FieldDataFormat = drTemp("CHARACTER_MAXIMUM_LENGTH").ToString
                End If

                objTD.FieldSelected = True
                ' ORDINAL_POSITION numbers columns from 1 in the OLE DB schema.
                ' MakeFieldNameArrayListAsVvlFromTdf relies on that numbering to put fields in
                ' table order.
                objTD.FieldPosition = drTemp("ORDINAL_POSITION").ToString
                objTD.OptionalSepertor = ""
                aReturnArrayListAsTdf.Add(objTD)

                strDataRowString = ""

                For intColIndex = 0 To dt.Columns.Count - 1
                    strDataRowString = strDataRowString & vbCrLf & intColIndex.ToString & ": " & _
                                        dt.Columns.Item(intColIndex).ColumnName & " = " & _
                                        drTemp.Item(intColIndex).ToString

                Next intColIndex

                strPromptAddon = strPromptAddon & vbCrLf & intRow.ToString & ": " & _
                                         objTD.FieldName & " DATATYPE: " & drTemp("DATA_TYPE").ToString & " = " & ConvertDataType(drTemp("DATA_TYPE").ToString)
            Next intRow

            conn.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Closing again in Finally covers the error path; closing an already closed connection
            ' does not throw.
            conn.Close()
        End Try

    End Function


    ''' <summary>This function returns the standard naming for all accepted data types. </summary>
    ''' <param name="intGivenSchemaTableDataTypeIndex">Type index as read from the schema table of a database. </param>
    ''' <returns>The standard name. </returns>
    '''************************************************************************************************
    Public Function ConvertDataType(ByVal intGivenSchemaTableDataTypeIndex As Integer) As String

        ' Maps an OLE DB type code to the lower-case .NET-style names the rest of the module
        ' compares against. For example, adWChar gives "system.string" and adCurrency gives
        ' "system.decimal". Codes not listed in the cases give "N/A".
        Dim strReturnDataType As String = "N/A"

        Try

            ' Several codes share one name: every character and long-text code becomes
            ' "system.string", and every date, time and timestamp code becomes "system.datetime".
            Select Case intGivenSchemaTableDataTypeIndex
                Case meOleDbDataType.adWChar, _
                meOleDbDataType.adBSTR, _
                meOleDbDataType.adChar, _
                meOleDbDataType.adLongVarChar, _
                meOleDbDataType.adLongVarWChar, _
                meOleDbDataType.adVarChar, _
                meOleDbDataType.adVarWChar
                    strReturnDataType = "system.string"

                Case meOleDbDataType.adDate, _
                meOleDbDataType.adDBDate, _
                meOleDbDataType.adDBTime, _
                meOleDbDataType.adDBTimeStamp, _
                meOleDbDataType.adFileTime

                    strReturnDataType = "system.datetime"

                Case meOleDbDataType.adDouble
                    strReturnDataType = "system.double"
                Case meOleDbDataType.adSingle
                    strReturnDataType = "system.single"
                ' Small and regular integers share "system.integer", which IsNumericField accepts.
                Case meOleDbDataType.adSmallInt, _
                meOleDbDataType.adInteger
                    strReturnDataType = "system.integer"

                Case meOleDbDataType.adCurrency, _
                meOleDbDataType.adNumeric
                    strReturnDataType = "system.decimal"

                Case meOleDbDataType.adUnsignedTinyInt
                    strReturnDataType = "system.byte"

                Case meOleDbDataType.adBoolean
                    strReturnDataType = "system.boolean"

                Case meOleDbDataType.adGUID
                    strReturnDataType = "system.guid"

            End Select

            ' "N/A" comes back for unmapped codes, so none of the type checks in this module treat
            ' such a field as string, number or date.
            Return strReturnDataType

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return strReturnDataType
        End Try


    End Function

#End Region

#Region " Data Grid Operation"
    '''************************************************************************************************
    ''' <summary>This sub set a field's text size and mark it as memo if the size is zero in the array list. </summary>
    ''' <param name="strGivenFieldName">Name of the field to be setted. </param>
    ''' <param name="strGivenTextSize">Size of the field. </param>
    ''' <param name="aReturnFieldNameArrylistAsVVL">Field list </param>
    '''************************************************************************************************
    Public Sub SetTextSizeAndMarkFieldAsMemo(ByVal strGivenFieldName As String, _
                                             ByVal strGivenTextSize As String, _
                                                ByRef aReturnFieldNameArrylistAsVVL As ArrayList)
        ' Finds the first list item whose ToString equals the field name, ignoring case. It stores
        ' the size in that item's FieldCategory and marks the item "MEMO" when the size is "0".
        ' Items are matched by ToString and updated through late binding, so they must expose
        ' FieldCategory and FieldDescription.
        Try
            Dim j As Integer = 0

            For j = 0 To aReturnFieldNameArrylistAsVVL.Count - 1
                ' Matching uses the item's ToString, not a FieldName property, so the item's text
                ' form has to be its field name.
                If aReturnFieldNameArrylistAsVVL(j).ToString.ToUpper = strGivenFieldName.ToUpper Then
                    aReturnFieldNameArrylistAsVVL(j).FieldCategory = strGivenTextSize
                    ' Only a size of exactly "0" sets the MEMO description. A non-zero size leaves
                    ' any earlier MEMO mark in place.
                    If strGivenTextSize = "0" Then
                        aReturnFieldNameArrylistAsVVL(j).FieldDescription = "MEMO"
                    End If
                    Exit For
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Value List "

    '''************************************************************************************************
    ''' <summary>This function move field names from an arraylist as table fields into array list as valid value list. </summary>
    ''' <param name="aGivenArrayListAsTdf">An arraylist as table fields.</param>
    ''' <param name="aReturnArrayListAsVVL">An array list as valid value fields.</param>
    ''' <returns>True = success False = fail </returns>
    '''************************************************************************************************
    Public Function MakeFieldNameArrayListAsVvlFromTdf(ByVal aGivenArrayListAsTdf As ArrayList, _
                                                       ByRef aReturnArrayListAsVVL As ArrayList, _
                                                       ByVal strGivenVVLFieldName As String, Optional ByRef strErrMsg As String = "") As Boolean
        ' Appends one clsValidValueList per field to the return list, ordered by FieldPosition
        ' from 1 up to the field count, via each field's ConvertToValidValueList. The return list
        ' is not cleared first.
        Dim i, j As Integer
        Dim objTempVVL As clsValidValueList

        Try
            ' A Nothing or empty field list fails with an explanatory message and no dialog.
            If aGivenArrayListAsTdf Is Nothing OrElse aGivenArrayListAsTdf.Count = 0 Then
                strErrMsg = "Field list is empty"
                Return False
            End If

            ' For each position 1..Count the inner loop picks the first field with that position.
            ' With positions {2, 1, 3} the output order is the fields at 1, 2, then 3. Fields
            ' numbered 0 or above Count are left out.
            For i = 1 To aGivenArrayListAsTdf.Count
                For j = 0 To aGivenArrayListAsTdf.Count - 1
                    If CInt(aGivenArrayListAsTdf.Item(j).FieldPosition) = i Then
                        objTempVVL = New clsValidValueList
                        aGivenArrayListAsTdf.Item(j).ConvertToValidValueList(objTempVVL, strGivenVVLFieldName)
                        ' The converted entry is appended, and Exit For moves on to the next
                        ' position, so duplicates of one position add only the first field.
                        aReturnArrayListAsVVL.Add(objTempVVL)
                        Exit For
                    End If
                Next
            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                    MessageBoxButtons.OK, MessageBoxIcon.Error)
            strErrMsg = Err.Description
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads the distinct non-null, non-empty values of one column in sorted order into
    ''' aReturnValueList. blnReachedMax reports whether the g_objPublic.UI_BigNumber limit was
    ''' reached.
    ''' </summary>
    Public Function ReadValidValueListFromTableGeneral(ByVal intGivenDbTypeIndex As Integer, _
                                                       ByVal strGivenDbConnection As String, _
                                                       ByVal strGivenTableName As String, _
                                                       ByVal strGivenFieldName As String, _
                                                       ByRef aReturnValueList As ArrayList, _
                                                       ByRef blnReachedMax As Boolean) As Boolean


        If strGivenDbConnection Is Nothing OrElse strGivenTableName Is Nothing OrElse strGivenFieldName Is Nothing Then
            Return False
        End If

        If Len(strGivenDbConnection) = 0 OrElse Len(strGivenTableName) = 0 OrElse Len(strGivenFieldName) = 0 Then
            Return False
        End If

        Dim conn As OleDbConnection = Nothing
        Dim objReader As OleDbDataReader = Nothing
        Try

            Dim ad As OleDbDataAdapter = New OleDbDataAdapter
            Dim objComm As OleDbCommand
            Dim strSQL As String
            Dim intCount As Integer = 0

            conn = New OleDbConnection(strGivenDbConnection)

            ' DISTINCT, the null filter and ORDER BY run in the database, so the list comes back
            ' de-duplicated and sorted by the column's own sort order.
            strSQL = "SELECT distinct [" & strGivenFieldName & "] " & _
                        " FROM [" & strGivenTableName & "] " & _
                        " WHERE (Not ([" & strGivenFieldName & "] Is Null))" & _
                         " ORDER BY [" & strGivenFieldName & "]"

            ' Bracketed names are adapted for the database type before the command is built.
            g_objConnString.TableAndFieldNameHandler(intGivenDbTypeIndex, strSQL)

            objComm = New OleDbCommand(strSQL, conn)

            conn.Open()

            objReader = objComm.ExecuteReader()

            aReturnValueList.Clear()
            blnReachedMax = False
            ' The loop continues while the count is at most UI_BigNumber, so up to UI_BigNumber +
            ' 1 values are added. With a limit of 3, values are added at counts 0 through 3,
            ' giving 4.
            While objReader.Read And intCount <= g_objPublic.UI_BigNumber


                If objReader.Item(strGivenFieldName) Is Nothing Then
                Else
                    ' DBNull turns into an empty string through ToString, so this length test also
                    ' skips any null values the query returns.
                    If Len(objReader.Item(strGivenFieldName).ToString) = 0 Then

                    Else
                        aReturnValueList.Add(objReader.Item(strGivenFieldName).ToString)
                        intCount = intCount + 1
                    End If
                End If

            End While

            ' Reaching the limit sets the flag even when the table held exactly UI_BigNumber
            ' values, so the flag means "possibly truncated".
            If intCount >= g_objPublic.UI_BigNumber Then
                blnReachedMax = True
            End If


            objReader.Close()
            conn.Close()

            Return True


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                                       MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally closes the reader before the connection on every path. Both may already be
            ' closed by the success path.
            If objReader IsNot Nothing Then
                objReader.Close()
            End If
            If conn IsNot Nothing Then
                conn.Close()
            End If
        End Try

    End Function
#End Region

#Region " Click And Other CEvents"
    '''************************************************************************************************
    ''' <summary>This function performs a final scan of the data grid look for changes. </summary>
    ''' <param name="dtvGivenDataGridView">Datagrid </param>
    ''' <param name="dtbGivenDataTable">Data </param>
    ''' <param name="blnReturnChanged">True=has changed</param>
    ''' <returns>True = success or false = fail</returns>
    '''************************************************************************************************
    Public Function FinalScanDatagrid(ByRef dtvGivenDataGridView As DataGridView, _
                                ByRef dtbGivenDataTable As DataTable, _
                                ByRef blnReturnChanged As Boolean) As Boolean

        ' Commits pending edits from a grid into its table and reports whether any row differs
        ' from its loaded state. blnReturnChanged is only ever set to True, so the caller must
        ' start it as False.
        Try
            Dim intRow As Integer

            If dtbGivenDataTable Is Nothing Then
                Return False
            End If

            If dtvGivenDataGridView.RowCount > 0 Then
                ' Moving the current cell to the first cell ends any cell edit in progress, so a
                ' value still being typed reaches the bound row before the scan.
                dtvGivenDataGridView.CurrentCell = dtvGivenDataGridView.Rows(0).Cells(0)
            End If

            ' EndEdit on every row finishes row-level edits, so their RowState reflects the new
            ' values.
            For intRow = 0 To dtbGivenDataTable.Rows.Count - 1
                dtbGivenDataTable.Rows(intRow).EndEdit()
            Next

            ' Added, modified and deleted rows all count as changes, because only Unchanged is
            ' excluded.
            For intRow = 0 To dtbGivenDataTable.Rows.Count - 1
                If dtbGivenDataTable.Rows(intRow).RowState <> DataRowState.Unchanged Then
                    blnReturnChanged = True
                    Exit For
                End If
            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    '''************************************************************************************************
    ''' <summary>Find the path of the default exe (not addons). </summary>
    ''' <param name="strGivenSupposedName">Default name of the exe. </param>
    ''' <param name="strReturnExePath">Returned path </param>
    ''' <param name="strGivenSupposedPath">supposed path</param>
    ''' <param name="strGivenMsgTitle">title of the dialog</param>
    ''' <param name="strGivenMsgBody">body of the dialog</param>
    ''' <returns>True = path found, False = canceled or path not found.</returns>
    '''************************************************************************************************
    Public Function FindDefaultExePath(ByVal strGivenSupposedName As String, _
                                        ByRef strReturnExePath As String, _
                                        ByVal strGivenSupposedPath As String, _
                                        ByVal strGivenMsgTitle As String, _
                                        ByVal strGivenMsgBody As String) As Boolean

        ' Returns a usable executable path. The supposed path is used when it names an existing
        ' file; otherwise the user is warned in a frmAddon dialog and then asked to pick an .exe.
        ' False means the user cancelled either step.
        Try
            ' Or evaluates both tests, and an empty path simply fails File.Exists as well, so
            ' either way leads to the prompt.
            If Len(strGivenSupposedPath) = 0 Or System.IO.File.Exists(strGivenSupposedPath) = False Then
                Dim fmActionEffectedWarning As New frmAddon
                fmActionEffectedWarning.MessageTitle = strGivenMsgTitle
                fmActionEffectedWarning.MessageBody = strGivenMsgBody

                fmActionEffectedWarning.ShowDialog()
                ' Cancelling the warning dialog stops before any file picker is shown. The form is
                ' disposed on both paths.
                If fmActionEffectedWarning.UserCancel Then
                    fmActionEffectedWarning.Dispose()
                    Return False
                End If
                fmActionEffectedWarning.Dispose()

                Dim ofdFindExeInsteadOfAddon As New OpenFileDialog()

                With ofdFindExeInsteadOfAddon
                    ' The picker starts in the folder GetInitialFolderWithPreferred chooses from
                    ' the application path, and filters on *.exe first.
                    .InitialDirectory = GetInitialFolderWithPreferred(g_strApplPath)
                    .Title = "Find the executable file of " & strGivenSupposedName
                    .Filter = "Executable File (*.exe)|*.exe|All Files (*.*)|*.*"
                    .FilterIndex = 1
                End With

                If ofdFindExeInsteadOfAddon.ShowDialog() = DialogResult.OK Then
                    strReturnExePath = ofdFindExeInsteadOfAddon.FileName
                    ' After a file is picked, ResetCurrentDirectory_AfterFileReturned is called
                    ' with its name before the dialog is disposed.
                    ResetCurrentDirectory_AfterFileReturned(ofdFindExeInsteadOfAddon.FileName, False)
                    ofdFindExeInsteadOfAddon.Dispose()
                Else
                    ofdFindExeInsteadOfAddon.Dispose()
                    Return False
                End If
            Else
                ' An existing supposed path is returned without any dialog.
                strReturnExePath = strGivenSupposedPath
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
#End Region

#Region " Statistic Computations "

    ''' <summary>
    ''' Returns 0 when either value is 0, instead of dividing. For example, 0/0 gives 0 rather than
    ''' NaN and 5/0 gives 0 rather than infinity.
    ''' </summary>
    Private Function SafeDivide(ByVal dbl1 As Double, ByVal dbl2 As Double) As Double
        If dbl1 = 0 Or dbl2 = 0 Then
            Return 0
        Else
            Return dbl1 / dbl2
        End If
    End Function

    ''' ------------------------------------------------------------------------------
    ''' <summary>Calculates the average</summary>
    ''' 
    ''' <remarks>(NOT CALLED BY ANY OTHER) This is only called by StandardDeviation()</remarks>
    ''' ------------------------------------------------------------------------------
    Private Function Average(ByVal dblData As Double(), _
                             ByRef dblReturnSum As Double) As Double

        ' Sums the array, returns the sum through dblReturnSum and returns the mean rounded to two
        ' decimals. An empty array gives sum 0 and mean 0 through SafeDivide.
        Dim dblSum As Double = 0
        Dim i As Integer

        For i = 0 To dblData.Length - 1
            dblSum += dblData(i)
        Next i

        dblReturnSum = dblSum

        ' The two-decimal rounding also feeds the deviation calculation. For example, data {1, 2,
        ' 2} has mean 1.67, not 1.666..., when deviations are taken.
        Return Math.Round(SafeDivide(dblSum, dblData.Length), 2)

    End Function

    ''' ------------------------------------------------------------------------------
    ''' <summary>Calculates the standard deviation</summary>
    ''' 
    ''' <remarks>Calculates the average, max, min, next max, next min, sum, and standard deviation</remarks>
    ''' ------------------------------------------------------------------------------
    Public Function CalculateStandardDeviation(ByVal dblData As Double(), _
                                ByRef dblReturnMean As Double, _
                                ByRef dblReturnMax As Double, _
                                ByRef dblReturnMin As Double, _
                                ByRef dblReturnNextMax As Double, _
                                ByRef dblReturnNextMin As Double, _
                                ByRef dblReturnSum As Double) As Double

        ' Returns the population standard deviation and, through ByRef arguments, the mean, sum,
        ' largest, second largest, smallest and second smallest values. An empty array returns 0
        ' with mean 0 and leaves the other outputs untouched.
        dblReturnMean = 0
        Dim dblSum As Double = 0
        Dim i As Integer

        ' The empty check comes before Average, so no division happens for an empty array.
        If dblData.Length = 0 Then
            Return 0
        End If

        ' Get the mean value
        dblReturnMean = Average(dblData, dblReturnSum)

        ' One pass does both jobs: it accumulates squared deviations from the rounded mean and
        ' tracks the extremes. For {2, 4, 4, 4, 5, 5, 7, 9} the mean is 5, the squares total 32,
        ' the variance is 32/8 = 4 and the result is 2.
        For i = 0 To dblData.Length - 1

            ' Sum of squared differences
            dblSum += System.Math.Pow(dblData(i) - dblReturnMean, 2)

            'Max, Min, Next Max, Next Min
            If i = 0 Then
                ' The first value seeds all four extremes. A single-value array therefore reports
                ' that value as max, next max, min and next min.
                dblReturnMax = dblData(i)
                dblReturnMin = dblData(i)
                dblReturnNextMax = dblReturnMax
                dblReturnNextMin = dblReturnMin

            Else

                'Max
                If dblData(i) > dblReturnMax Then
                    ' A new maximum pushes the old maximum down to next max. For {3, 1, 2} this
                    ' does not fire after 3, and next max ends as 2 through the checks below.
                    dblReturnNextMax = dblReturnMax
                    dblReturnMax = dblData(i)
                End If

                'Next max
                If dblReturnNextMax = dblReturnMax Then
                    ' While next max still equals max, the current value replaces it. With {3, 1}
                    ' this sets next max to 1 after the seed of 3.
                    dblReturnNextMax = dblData(i)
                End If
                ' A value at or above next max but below max becomes the new next max, so
                ' equal-to-max values do not displace it. In {3, 1, 2}, value 2 raises next max
                ' from 1 to 2.
                If dblData(i) >= dblReturnNextMax Then
                    If dblData(i) < dblReturnMax Then
                        dblReturnNextMax = dblData(i)
                    End If
                End If

                'Min
                If dblData(i) < dblReturnMin Then
                    ' Mirror of the max logic: a new minimum pushes the old minimum into next min.
                    ' For {3, 1, 2}, value 1 makes min 1 and next min 3.
                    dblReturnNextMin = dblReturnMin
                    dblReturnMin = dblData(i)
                End If

                'next min
                If dblReturnNextMin = dblReturnMin Then
                    dblReturnNextMin = dblData(i)
                End If
                ' A value at or below next min but above min becomes next min. In {3, 1, 2}, value
                ' 2 lowers next min from 3 to 2, so the final results are min 1 and next min 2.
                If dblData(i) <= dblReturnNextMin Then
                    If dblData(i) > dblReturnMin Then
                        dblReturnNextMin = dblData(i)
                    End If
                End If
            End If

        Next i

        ' Dividing the sum of squared differences by the number of values
        ' gives us the variance. Return the square root of the variance - the 
        ' population standard deviation
        Return Math.Sqrt(SafeDivide(dblSum, dblData.Length))

    End Function

#End Region


End Module
End Namespace
