' Holds the shared globals and helper routines of the report import tool: database paths, per-step
' autopilot settings, and one OLE DB connection-string object that each database helper points at
' a file just before using it. The database helpers run a statement, test for a table or drop a
' table in a given database file. The template helpers check that required template files exist,
' offer a download dialog when one is missing, then copy it to a working location. The autopilot
' flow is TurnAutopilotOn picking a .rat file and ApplyAutopilot reading its rows into the step
' and source-database globals. Fonts and colours are turned into Base64 text and back, and
' CompareTwoSavedTemplates checks that two saved field lists agree on field roles before a step
' reuses one.
Option Compare Text

Imports EltaTix


Module modSystem_RapidReport

    ''' <summary>
    ''' Marks whether an autopilot schedule is active and which .rat file it came from;
    ''' ApplyAutopilot sets both only after reading every row, and TurnAutopilotOn clears Enabled on
    ''' cancel or failure.
    ''' </summary>
    Public g_RunAutoPilot As AutoPilot
    ''' <summary>
    ''' One autopilot entry: a display name, the path of the file to load for that step, and whether
    ''' the schedule supplied it.
    ''' </summary>
    Public Structure AutoPilot
        Public AutoPilotName As String
        Public AutoPilotPath As String
        Public Enabled As Boolean
    End Structure

    ''' <summary>
    ''' Filled by ApplyAutopilot from rows whose FieldDataFormat is Step0 to Step4; they are never
    ''' reset there, so a step absent from a new schedule keeps the values of an earlier one.
    ''' </summary>
    Public g_Step0AutoPilot As AutoPilot
    Public g_Step1AutoPilot As AutoPilot
    Public g_Step2AutoPilot As AutoPilot
    Public g_Step3AutoPilot As AutoPilot
    Public g_Step4AutoPilot As AutoPilot


    ''' <summary>
    ''' Shared by every database helper; each one sets ConnectionFilePath before reading
    ''' ConnectionString, so the object always reflects the last file any helper touched.
    ''' </summary>
    Public g_objDbConnString As New clsConnectionOleDB
    Public g_objAiFolder As New clsAiFolder


    Public Const EPI_COMPANYNAME As String = "OBVIRO"
    ''' <summary>
    ''' Used as the caption of the confirmation dialog in CompareTwoSavedTemplates.
    ''' </summary>
    Public EPI_ProductName As String = "OBVIRO Import Tool"

    Public g_strSystemUserName As String
    Public g_strApplPath As String

    ''' <summary>
    ''' Source database chosen by the user or by an autopilot row; FinalClean copies the backup over
    ''' this path when the user rejects the changes.
    ''' </summary>
    Public g_strOriginalDbPath As String
    ''' <summary>
    ''' Set by MakeCopyFromLatestTemplate_DummyMDB to the temp copy of the empty template database,
    ''' even if the copy later fails.
    ''' </summary>
    Public g_strCurrentWorkingDBPath As String

    Public g_strMyDocumentFolder As String

    ''' <summary>
    ''' Backup that FinalClean restores from; if the file is gone FinalClean only reports it.
    ''' </summary>
    Public g_strDbPathBackup As String
    Public g_strDbDirectory As String
    Public g_strDbFileName As String
    ''' <summary>
    ''' Table name taken from the FieldDescription of a SelectedDataTable autopilot row.
    ''' </summary>
    Public g_strDbTableNameOriginal As String
    Public g_strDbTableNameNewTemp As String


    ''' <summary>
    ''' Paths of the two template files that CheckLatestTemplate_DummyDbTemplate and
    ''' MakeCopyFromLatestTemplate_ValiValueList look for before offering a download.
    ''' </summary>
    Public g_strDummyTableTemplatePath As String
    Public g_strValidValueTemplatePath As String

    'Stores Processing form to display % progress 
    Public frmMyprogress As New frmProcessing

    'Stores simple registry settings
    Public g_MySimpleReg As New clsObviroSimpleReg

    ''' <summary>
    ''' Nine slots (0 to 8) of field names already in use; CreateASafeTempFieldName skips empty or
    ''' Nothing slots and retries on any case-insensitive match.
    ''' </summary>
    Public g_strInstantFieldName(8) As String


    'Database paths each step
    Public g_strStep0Path As String
    Public g_strStep1Path As String
    Public g_strStep2Path As String
    Public g_strStep3Path As String
    Public g_strStep4Path As String


    Public g_blnOpenAsDLL As Boolean
    ''' <summary>
    ''' Must be set True elsewhere when the source database is modified; FinalClean acts only while
    ''' it is True and clears it afterwards.
    ''' </summary>
    Public g_blnOrioginalFileChange As Boolean


    'Declare a string array to hold the absolute positions
    Public aExcelAbsolutePosition(255) As String

    ''' <summary>
    ''' Fills the 256 slots of aExcelAbsolutePosition with spreadsheet column letters, index 0 being
    ''' the first column. Each block of 26 indexes shares one leading letter, so i = 27 gives "A"
    ''' &amp; Chr(Asc("A") + 1) = "AB", and the last block stops at 255 = "I" &amp; Chr(Asc("A") +
    ''' 21) = "IV".
    ''' </summary>
    Public Sub InitilizeExcelPosition()
        Try

            Dim i As Integer

            ' Single letters for indexes 0 to 25, from Chr(65) "A" up to Chr(90) "Z".
            For i = 0 To 25
                aExcelAbsolutePosition(i) = Chr(Asc("A") + i)
            Next i

            ' Two-letter names begin at index 26; subtracting the block start restarts the second
            ' letter at "A".
            For i = 26 To 51
                aExcelAbsolutePosition(i) = "A" & Chr(Asc("A") + i - 26)
            Next i

            For i = 52 To 77
                aExcelAbsolutePosition(i) = "B" & Chr(Asc("A") + i - 52)
            Next i

            For i = 78 To 103
                aExcelAbsolutePosition(i) = "C" & Chr(Asc("A") + i - 78)
            Next i

            For i = 104 To 129
                aExcelAbsolutePosition(i) = "D" & Chr(Asc("A") + i - 104)
            Next i

            For i = 130 To 155
                aExcelAbsolutePosition(i) = "E" & Chr(Asc("A") + i - 130)
            Next i

            For i = 156 To 181
                aExcelAbsolutePosition(i) = "F" & Chr(Asc("A") + i - 156)
            Next i

            For i = 182 To 207
                aExcelAbsolutePosition(i) = "G" & Chr(Asc("A") + i - 182)
            Next i

            For i = 208 To 233
                aExcelAbsolutePosition(i) = "H" & Chr(Asc("A") + i - 208)
            Next i

            ' This block covers only 22 indexes (234 to 255), so the second letter runs from "A"
            ' only to "V".
            For i = 234 To 255
                aExcelAbsolutePosition(i) = "I" & Chr(Asc("A") + i - 234)
            Next i

        Catch ex As Exception
        End Try
    End Sub


    Public Function RunQueryWithoutWarning(ByVal strGivenSQL As String, ByVal strGivenDBPath As String) As Boolean
        ' An empty statement counts as success without opening any connection.
        If Len(strGivenSQL) = 0 Then Return True
        ' Re-points the shared connection object, so later callers that read its ConnectionString
        ' get this file unless they set their own path first.
        g_objDbConnString.ConnectionFilePath = strGivenDBPath

        Dim strConnString As String = g_objDbConnString.ConnectionString

        Dim conDataBase As New System.Data.OleDb.OleDbConnection(strConnString)
        Dim cmdToExecute As New System.Data.OleDb.OleDbCommand

        Try
            'database connection must be open to execute query
            conDataBase.Open()

            With cmdToExecute
                .Connection = conDataBase

                'specify as a sql query
                .CommandText = strGivenSQL
                ' ExecuteNonQuery suits DDL and action queries; any rows a SELECT would return are
                ' discarded.
                .ExecuteNonQuery()

            End With

        Catch ex As Exception
            ' Every failure, from opening the file to a bad statement, collapses to False with no
            ' message, so callers cannot tell the causes apart.
            Return False
        Finally
            ' Finally runs even after the Return False in Catch, so the connection is closed on
            ' both paths.
            conDataBase.Close()
        End Try
        Return True

    End Function


    ''' <summary>
    ''' Reports whether a user table of the given name exists in the database file, by asking OLE DB
    ''' for its table schema instead of querying the table.
    ''' </summary>
    Public Function TableExists(ByVal strGivenDBPath As String, ByVal strGivenTableName As String) As Boolean
        Dim blnFlag As Boolean = False
        Try
            Dim conExcess As OleDb.OleDbConnection
            conExcess = New Data.OleDb.OleDbConnection()
            g_objDbConnString.ConnectionFilePath = strGivenDBPath
            conExcess.ConnectionString = g_objDbConnString.ConnectionString
            conExcess.Open()
            ' The restriction array is catalog, schema, table name, table type; the "TABLE" filter
            ' leaves views and system tables out of the result.
            Dim dtSchemaTable As Data.DataTable = conExcess.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, strGivenTableName, "TABLE"})

            ' One or more matching schema rows means the table exists.
            If dtSchemaTable.Rows.Count >= 1 Then
                blnFlag = True
            End If

            dtSchemaTable.Dispose()
            conExcess.Close()
            Return blnFlag


        Catch ex As Exception
            ' A missing file or an open failure also returns False, which reads the same as "no
            ' such table".
            Return False
        End Try

    End Function


    'Convert the wildcards, in access "*" was added if not found
    Public Sub SQL_SynteCheck(ByRef strGivenText As String)
        Try
            ' Nothing or empty text is left unchanged.
            If strGivenText Is Nothing OrElse Len(strGivenText) = 0 Then Return

            Dim strLike As String = " Like ".ToLower

            ' InStr with vbTextCompare finds " like " in any letter case, but only with a space on
            ' each side, so text such as "Name LIKE'A*'" is left unchanged.
            If InStr(strGivenText.ToLower, strLike, vbTextCompare) = 0 Then Return

            ' Replace works on the whole string, so every asterisk becomes a percent sign: "Name
            ' Like 'A*'" becomes "Name Like 'A%'", and any other asterisk in the text changes too.
            strGivenText = strGivenText.Replace("*", "%")
            Return
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    'Convert font to string
    Public Function SaveFontAsString(ByVal objGivenObject As System.Drawing.Font) As String
        'create a new binary formatter
        Dim BinFormatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        'create a new memory stream
        Dim MemStream As System.IO.MemoryStream = New System.IO.MemoryStream

        ' Serialises the font with BinaryFormatter into memory and returns the bytes as Base64
        ' text, the form ReadFontFromString reads back.
        Try
            'serialize the object into the stream
            BinFormatter.Serialize(MemStream, objGivenObject)

            'return the stream as a string
            Return Convert.ToBase64String(MemStream.ToArray)
        Catch
            ' Any serialisation failure gives String.Empty instead of an exception; the stream is
            ' still closed by Finally.
            Return String.Empty
        Finally
            'clean up the memory stream
            MemStream.Close()
        End Try

    End Function

    'Convert string to font
    Public Function ReadFontFromString(ByVal strGivenString As String) As System.Drawing.Font
        'create a new binary formatter
        Dim BinFormatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        ' The binder limits which types the formatter may create while reading the string back.
        BinFormatter.Binder = New FontColorBinder

        'create a new memory stream
        Dim MemStream As System.IO.MemoryStream = New System.IO.MemoryStream(System.Convert.FromBase64String(strGivenString))

        ' The Base64 decoding runs before this Try, so malformed text throws to the caller, and
        ' deserialisation errors also pass through because there is no Catch.
        Try
            'de-serialize your string into an object            
            Return CType(BinFormatter.Deserialize(MemStream), System.Drawing.Font)
        Finally
            'clean up the stream
            If Not MemStream Is Nothing Then
                MemStream.Close()
            End If
        End Try
    End Function

    'Convert color to string
    Public Function SaveColorAsString(ByVal objGivenObject As System.Drawing.Color) As String

        'create a new binary formatter
        Dim BinFormatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter

        'create a new memory stream
        Dim MemStream As System.IO.MemoryStream = New System.IO.MemoryStream

        ' Same scheme as SaveFontAsString: the Color is serialised with BinaryFormatter and
        ' returned as Base64 text.
        Try
            'serialize the object into the stream
            BinFormatter.Serialize(MemStream, objGivenObject)

            'return the stream as a string
            Return Convert.ToBase64String(MemStream.ToArray)
        Catch
            ' Failure returns String.Empty, so an empty result means the colour could not be
            ' saved.
            Return String.Empty
        Finally
            'clean up the memory stream
            MemStream.Close()
        End Try

    End Function
    'Convert string to color
    Public Function ReadColorFromString(ByVal strGivenString As String) As System.Drawing.Color
        'create a new binary formatter
        Dim BinFormatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        ' Uses the same restricting binder as ReadFontFromString.
        BinFormatter.Binder = New FontColorBinder

        'create a new memory stream
        Dim MemStream As System.IO.MemoryStream = New System.IO.MemoryStream(System.Convert.FromBase64String(strGivenString))

        ' Invalid Base64, a rejected type or a payload that is not a Color all throw to the
        ' caller.
        Try
            'de-serialize your string into an object            
            Return CType(BinFormatter.Deserialize(MemStream), System.Drawing.Color)
        Finally
            'clean up the stream
            If Not MemStream Is Nothing Then
                MemStream.Close()
            End If
        End Try
    End Function

    'Accept only font and color types when reading them back
    Private Class FontColorBinder
        Inherits System.Runtime.Serialization.SerializationBinder

        ''' <summary>
        ''' Called by the formatter for each type name in the stream; it resolves the name against
        ''' the assembly that defines Font.
        ''' </summary>
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Select Case typeName
                ' Only these four names are accepted, each compared by full type name whatever
                ' assembly name accompanies it.
                Case "System.Drawing.Font", "System.Drawing.FontStyle", "System.Drawing.GraphicsUnit", "System.Drawing.Color"
                    Return GetType(System.Drawing.Font).Assembly.GetType(typeName)
            End Select
            ' Any other type name stops deserialisation with a SerializationException.
            Throw New System.Runtime.Serialization.SerializationException("Unexpected type: " & typeName)
        End Function
    End Class

    'Compare two Font
    'Starting from i=0, Name, Size, Bold, Italic, Underline, Strikeout
    Public Sub CompareFont(ByVal objGivenObject1 As System.Drawing.Font, ByVal objGivenObject2 As System.Drawing.Font, ByRef strReturnCondition() As Boolean)

        Dim strCurrentFontStyle() As String = New String(6) {}
        ' The caller's array needs at least seven entries: index 0 means "some difference", and 1
        ' to 6 flag Name, Size, Bold, Italic, Underline and Strikeout. Entries are only ever set
        ' to True, never cleared, so flags build up across calls unless the caller resets the
        ' array. For example, Arial 10 bold against Arial 12 regular sets indexes 0, 2 and 3.
        If objGivenObject1.Name = objGivenObject2.Name Then
            'do nothing
        Else
            ' Every differing property sets index 0 as well as its own flag.
            strReturnCondition(0) = True
            strReturnCondition(1) = True
        End If


        If objGivenObject1.Size = objGivenObject2.Size Then
            'do nothing
        Else
            strReturnCondition(0) = True
            strReturnCondition(2) = True
        End If


        If objGivenObject1.Bold = objGivenObject2.Bold Then
            'do nothing
        Else
            strReturnCondition(0) = True
            strReturnCondition(3) = True
        End If


        If objGivenObject1.Italic = objGivenObject2.Italic Then
            'do nothing
        Else
            strReturnCondition(0) = True
            strReturnCondition(4) = True
        End If


        If objGivenObject1.Underline = objGivenObject2.Underline Then
            'do nothing
        Else
            strReturnCondition(0) = True
            strReturnCondition(5) = True
        End If


        If objGivenObject1.Strikeout = objGivenObject2.Strikeout Then
            'do nothing
        Else
            strReturnCondition(0) = True
            strReturnCondition(6) = True
        End If
    End Sub

    'ask user if they want to save the change to the database
    Public Sub FinalClean()
        ' Asks the user, once per change, whether to keep edits made to the source database,
        ' restoring the backup copy if they decline. Errors in the outer block are swallowed.
        Try
            If g_blnOrioginalFileChange Then
                ' Without a backup file the user gets no choice; an error is shown and the changes
                ' stay.
                If System.IO.File.Exists(g_strDbPathBackup) Then
                    Dim DlgResult As DialogResult
                    Dim strMes As String = "Your database was changed during the process, do you want to save the change?"
                    DlgResult = MessageBox.Show(strMes, "RepidReport", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    ' Answering Yes keeps the changed file; only No restores the backup.
                    If DlgResult = DialogResult.No Then
                        Try
                            ' Overwrites the original with the backup; if the copy fails the
                            ' message gives the backup path so the user can restore it by hand.
                            System.IO.File.Copy(g_strDbPathBackup, g_strOriginalDbPath, True)
                        Catch ex As Exception
                            Dim strMsg As String
                            strMsg = "Your original file was modified and could not be restored, please look at the backup file at: " & vbCrLf & g_strDbPathBackup & vbCrLf & Err.Description
                            MessageBox.Show(strMsg, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End Try

                    End If

                Else
                    MessageBox.Show("System backup is missing.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If

                ' The flag is cleared whatever the outcome, so a second call does nothing until
                ' the flag is set again.
                g_blnOrioginalFileChange = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a DROP TABLE statement with the name in square brackets and runs it against the given
    ''' database file.
    ''' </summary>
    Public Function DropTheTable(ByRef strGivenTableName As String, ByVal strGivenDB As String) As Boolean
        Try
            ' An empty name is treated as already dropped.
            If Len(strGivenTableName) = 0 Then Return True
            Dim strSQL As String = "DROP TABLE [" & strGivenTableName & "]; "
            ' The result of RunQueryWithoutWarning is not checked, so True here means only that
            ' the statement was sent.
            RunQueryWithoutWarning(strSQL, strGivenDB)
            ' The caller's variable is cleared through ByRef, so a repeated call takes the
            ' empty-name branch and sends no SQL.
            strGivenTableName = ""
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds a field name from the clock and loops until it matches none of the names in
    ''' g_strInstantFieldName.
    ''' </summary>
    Public Function CreateASafeTempFieldName() As String
        Dim strName As String = ""
        Try
            Dim blnCheck As Boolean = True
            Dim blnFlag As Boolean
            Dim intTemp As Integer

            While blnCheck
                ' ToFileTime is converted to a string and Mid drops its first seven digits,
                ' keeping the fast-changing tail: a file time of 133456789012345678 gives
                ' "F89012345678".
                strName = "F" & Mid(Now.ToFileTime, 8)
                blnFlag = False
                ' Only the in-memory name list is compared; database columns are not checked here.
                For intTemp = 0 To g_strInstantFieldName.Length - 1
                    ' Empty or Nothing slots are skipped, so an unfilled list accepts the first
                    ' name built.
                    If g_strInstantFieldName(intTemp) Is Nothing OrElse Len(g_strInstantFieldName(intTemp)) = 0 Then Continue For
                    If strName.ToUpper = g_strInstantFieldName(intTemp).ToUpper Then
                        blnFlag = True
                        Exit For
                    End If
                Next
                If blnFlag Then
                    blnCheck = True
                    ' Waiting one second makes the next clock reading differ before the name is
                    ' rebuilt.
                    Threading.Thread.Sleep(1000)

                Else
                    blnCheck = False

                End If

            End While
        Catch ex As Exception

        End Try
        ' If an exception occurs before the first name is built, the empty string is returned.
        Return strName
    End Function


    ''' <summary>
    ''' Makes sure the valid-value list template exists, offering a download when it does not, then
    ''' copies it to the destination, replacing any file already there.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_ValiValueList(ByVal strGivenDestinationPath As String) As Boolean
        Try
            ' The download path is taken only when the template file is absent.
            If Not System.IO.File.Exists(g_strValidValueTemplatePath) Then
                Dim msg As String = "XML template for Valid Value List is missing, " & vbCrLf & g_strValidValueTemplatePath & vbCrLf & "will download it."
                MessageBox.Show(msg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownloadDialog As New frmDownload
                Dim objItem As New clsDownloadItem
                objItem.SetValuesByLocalPath(g_strValidValueTemplatePath, "")
                frmDownloadDialog.UserSelectedDownloadItem = objItem
                frmDownloadDialog.StatusMessage = "XML template for Valid Value List (xml file) is missing, please download it from our web site."
                frmDownloadDialog.UserURL = gRapidReportConst.WebUrl_ObviroWebSite
                frmDownloadDialog.ShowDialog()
                ' Only a failed or cancelled download stops the method; after a successful one it
                ' goes on to the copy.
                If Not frmDownloadDialog.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' Overwrite is True, so an earlier copy at the destination is replaced without a
            ' prompt.
            System.IO.File.Copy(g_strValidValueTemplatePath, strGivenDestinationPath, True)

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Picks the .accdb or .mdb empty-database template to match the format of the source database,
    ''' makes sure it exists, and copies it to a temp folder under the user's documents folder as
    ''' the current working database.
    ''' </summary>
    Public Function MakeCopyFromLatestTemplate_DummyMDB() As Boolean

        Try
            ' Points the shared connection object at the source database so IsOffice2007 below
            ' reflects that file's format.
            g_objDbConnString.ConnectionFilePath = g_strOriginalDbPath

            Dim intDbFormat As Integer
            Dim strGivenMDBAPath As String
            Dim strTempFolderPath As String

            ' The temp folder is created when missing so the copy below has somewhere to go.
            strTempFolderPath = g_strMyDocumentFolder & "\OBVIRO\Temp"


            If Not System.IO.Directory.Exists(strTempFolderPath) Then
                System.IO.Directory.CreateDirectory(strTempFolderPath)
            End If


            ' Picks the template and working copy that share the source file's format, so the
            ' working copy opens with the same connection settings.
            If g_objDbConnString.IsOffice2007 Then
                ' access 2007+
                strGivenMDBAPath = g_strApplPath & "\Templates\DummyTable.accdb"
                ' The working path is stored globally before the copy, so it already holds this
                ' value if a later step fails.
                g_strCurrentWorkingDBPath = strTempFolderPath & "\DummyTable.accdb"
                intDbFormat = 35
            Else
                strGivenMDBAPath = g_strApplPath & "\Templates\DummyTable.mdb"
                g_strCurrentWorkingDBPath = strTempFolderPath & "\DummyTable.mdb"
                intDbFormat = 22
            End If


            ' A missing template leads to the same download dialog used by the other template
            ' checks.
            If Not System.IO.File.Exists(strGivenMDBAPath) Then
                Dim msg As String = "Internal Empty DB is missing, " & vbCrLf & strGivenMDBAPath & vbCrLf & "will download it."
                MessageBox.Show(msg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownloadDialog As New frmDownload
                Dim objItem As New clsDownloadItem
                objItem.SetValuesByLocalPath(strGivenMDBAPath, "")
                frmDownloadDialog.UserSelectedDownloadItem = objItem
                frmDownloadDialog.StatusMessage = "Internal Empty DB is missing, please download it from our web site."
                frmDownloadDialog.UserURL = gRapidReportConst.WebUrl_ObviroWebSite
                frmDownloadDialog.ShowDialog()
                If Not frmDownloadDialog.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            ' Each call overwrites the previous working copy with a fresh empty template.
            System.IO.File.Copy(strGivenMDBAPath, g_strCurrentWorkingDBPath, True)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Only checks for the empty-table template file and offers a download when it is missing;
    ''' unlike the two MakeCopy methods, it copies nothing.
    ''' </summary>
    Public Function CheckLatestTemplate_DummyDbTemplate() As Boolean
        Try
            If Not System.IO.File.Exists(g_strDummyTableTemplatePath) Then
                Dim msg As String = "The general empty table template (xml file) is missing, " & vbCrLf & g_strDummyTableTemplatePath & vbCrLf & "will download it."
                MessageBox.Show(msg, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmDownloadDialog As New frmDownload
                Dim objItem As New clsDownloadItem
                objItem.SetValuesByLocalPath(g_strDummyTableTemplatePath, "")
                frmDownloadDialog.UserSelectedDownloadItem = objItem
                frmDownloadDialog.StatusMessage = "The general empty table template (xml file) is missing, please download it from our web site."
                frmDownloadDialog.UserURL = gRapidReportConst.WebUrl_ObviroWebSite
                frmDownloadDialog.ShowDialog()
                If Not frmDownloadDialog.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "System Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If
            ' True means the file was present or was downloaded through the dialog.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Lets the user pick a .rat schedule file and hands its full path to ApplyAutopilot; cancel, a
    ''' missing file or any exception leaves autopilot disabled.
    ''' </summary>
    Public Function TurnAutopilotOn() As Boolean
        Try
            Dim opFile As New OpenFileDialog
            With opFile
                .FileName = ""
                ' The dialog starts in the folder chosen by g_objAiFolder.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a RapidReport Autopilot Schedule"
                .Filter = "RapidReport Autopilot Template File (*.rat)|*.rat"
                .FilterIndex = 1
            End With
            If opFile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Moves the process current directory to the chosen file's folder before the path
                ' is resolved.
                ResetCurrentDirectory_AfterFileReturned(opFile.FileName)

                ' GetFullPath resolves a relative name against the current directory just set.
                Dim strFilePath As String = System.IO.Path.GetFullPath(opFile.FileName)
                If Not System.IO.File.Exists(strFilePath) Then

                    g_RunAutoPilot.Enabled = False
                    Return False
                End If
                Return ApplyAutopilot(strFilePath)
            Else
                ' Cancelling the dialog switches autopilot off, not just leaving it as it was.
                g_RunAutoPilot.Enabled = False
                Return False
            End If

        Catch ex As Exception
            g_RunAutoPilot.Enabled = False
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Reads the schedule file as XML into a DataSet and copies the settings in its
    ''' AutopilotSystemSetup rows into the globals. Rows with FieldFlag False and format
    ''' SelectedDataTable set the source database and table; rows with FieldFlag True and format
    ''' Step0 to Step4 fill the matching step global.
    ''' </summary>
    Public Function ApplyAutopilot(ByVal strGivenAutopilotPath As String) As Boolean
        Try
            Dim adsInput As New DataSet
            Dim adtInput As New DataTable
            Dim blnAccessible As Boolean
            Dim adrInput As DataRow
            Dim TempX As Integer
            Dim strRootDirectory As String
            Dim xmlinput As New Xml.XmlTextReader(strGivenAutopilotPath)
            ' With no resolver, references to external resources in the XML are not resolved while
            ' the file is read.
            xmlinput.XmlResolver = Nothing

            adsInput.Clear()
            Try
                adsInput.ReadXml(xmlinput)
            Finally
                xmlinput.Close()
            End Try
            ' If the file has no FieldsValidValueList table this is Nothing, the Rows call below
            ' throws, and the method returns False from the Catch without changing g_RunAutoPilot.
            adtInput = adsInput.Tables("FieldsValidValueList")
            xmlinput.Close()

            ' A schedule with no rows disables autopilot and reports it; other failures return
            ' False without a message.
            If adtInput.Rows.Count = 0 Then
                MessageBox.Show("Your Autopilot Schedule is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                g_RunAutoPilot.Enabled = False
                Return False
            End If

            For TempX = 0 To adtInput.Rows.Count - 1
                adrInput = adtInput.Rows(TempX)
                ' Rows are skipped unless FieldTableName is present, non-empty and, in any letter
                ' case, AutopilotSystemSetup.
                If Not adrInput("FieldTableName") Is DBNull.Value AndAlso Len(adrInput("FieldTableName")) <> 0 Then
                    If CStr(adrInput("FieldTableName")).ToUpper = "AutopilotSystemSetup".ToUpper Then
                        ' Fallback folder for step files: a folder next to the schedule that bears
                        ' its base name, so C:\Sched\Monthly.rat gives C:\Sched\Monthly.
                        strRootDirectory = System.IO.Path.GetDirectoryName(strGivenAutopilotPath) & "\" & System.IO.Path.GetFileNameWithoutExtension(strGivenAutopilotPath)
                        ' Worked out again for each setup row; it only matters when a step file is
                        ' not found at its stored path.
                        If System.IO.Directory.Exists(strRootDirectory) Then
                            blnAccessible = True
                        Else
                            blnAccessible = False
                        End If

                        ' And evaluates both sides, so a FieldFlag that CBool cannot convert makes
                        ' the whole call fail with False.
                        If Not (Len(adrInput("FieldDataFormat")) = 0) And CBool(adrInput("FieldFlag")) = False Then
                            If CStr(adrInput("FieldDataFormat")).ToUpper = "SelectedDataTable".ToUpper Then
                                ' The source database is taken only when the given file exists;
                                ' otherwise the current g_strOriginalDbPath and table name stay.
                                If Not adrInput("FieldValidValue") Is DBNull.Value AndAlso Len(adrInput("FieldValidValue")) <> 0 AndAlso System.IO.File.Exists(adrInput("FieldValidValue").ToString) Then
                                    g_strOriginalDbPath = adrInput("FieldValidValue").ToString
                                    g_strDbTableNameOriginal = adrInput("FieldDescription").ToString
                                End If

                            End If
                        End If

                        ' Each Step row is matched against all five step names; several rows for
                        ' one step leave the last one's values.
                        If Not (Len(adrInput("FieldDataFormat")) = 0) And CBool(adrInput("FieldFlag")) = True Then
                            If CStr(adrInput("FieldDataFormat")).ToUpper = "Step0".ToUpper Then
                                g_Step0AutoPilot.AutoPilotName = adrInput("FieldDescription").ToString
                                g_Step0AutoPilot.AutoPilotPath = adrInput("FieldValidValue").ToString
                                ' When the stored file is missing and the fallback folder exists,
                                ' the same file name is tried there: D:\Old\step2.xml becomes
                                ' C:\Sched\Monthly\step2.xml.
                                If Not System.IO.File.Exists(g_Step0AutoPilot.AutoPilotPath) And blnAccessible Then
                                    g_Step0AutoPilot.AutoPilotPath = strRootDirectory & "\" & System.IO.Path.GetFileName(g_Step0AutoPilot.AutoPilotPath)
                                End If
                                ' Enabled is set even when neither the stored nor the relocated
                                ' path exists.
                                g_Step0AutoPilot.Enabled = True
                            End If

                            If CStr(adrInput("FieldDataFormat")).ToUpper = "Step1".ToUpper Then
                                g_Step1AutoPilot.AutoPilotName = adrInput("FieldDescription").ToString
                                g_Step1AutoPilot.AutoPilotPath = adrInput("FieldValidValue").ToString
                                If Not System.IO.File.Exists(g_Step1AutoPilot.AutoPilotPath) And blnAccessible Then
                                    g_Step1AutoPilot.AutoPilotPath = strRootDirectory & "\" & System.IO.Path.GetFileName(g_Step1AutoPilot.AutoPilotPath)
                                End If
                                g_Step1AutoPilot.Enabled = True
                            End If

                            If CStr(adrInput("FieldDataFormat")).ToUpper = "Step2".ToUpper Then
                                g_Step2AutoPilot.AutoPilotName = adrInput("FieldDescription").ToString
                                g_Step2AutoPilot.AutoPilotPath = adrInput("FieldValidValue").ToString
                                If Not System.IO.File.Exists(g_Step2AutoPilot.AutoPilotPath) And blnAccessible Then
                                    g_Step2AutoPilot.AutoPilotPath = strRootDirectory & "\" & System.IO.Path.GetFileName(g_Step2AutoPilot.AutoPilotPath)
                                End If
                                g_Step2AutoPilot.Enabled = True
                            End If

                            If CStr(adrInput("FieldDataFormat")).ToUpper = "Step3".ToUpper Then
                                g_Step3AutoPilot.AutoPilotName = adrInput("FieldDescription").ToString
                                g_Step3AutoPilot.AutoPilotPath = adrInput("FieldValidValue").ToString
                                If Not System.IO.File.Exists(g_Step3AutoPilot.AutoPilotPath) And blnAccessible Then
                                    g_Step3AutoPilot.AutoPilotPath = strRootDirectory & "\" & System.IO.Path.GetFileName(g_Step3AutoPilot.AutoPilotPath)
                                End If
                                g_Step3AutoPilot.Enabled = True
                            End If

                            If CStr(adrInput("FieldDataFormat")).ToUpper = "Step4".ToUpper Then
                                g_Step4AutoPilot.AutoPilotName = adrInput("FieldDescription").ToString
                                g_Step4AutoPilot.AutoPilotPath = adrInput("FieldValidValue").ToString
                                If Not System.IO.File.Exists(g_Step4AutoPilot.AutoPilotPath) And blnAccessible Then
                                    g_Step4AutoPilot.AutoPilotPath = strRootDirectory & "\" & System.IO.Path.GetFileName(g_Step4AutoPilot.AutoPilotPath)
                                End If
                                g_Step4AutoPilot.Enabled = True
                            End If
                        End If

                    End If
                End If

            Next

            ' Reached only after every row is read; autopilot turns on even if no step row was
            ' found.
            g_RunAutoPilot.Enabled = True
            g_RunAutoPilot.AutoPilotPath = strGivenAutopilotPath
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks that a saved template (strNewFile) agrees with the current field list
    ''' (strDefaultFile, called the database in messages). Name differences are shown only when the
    ''' field counts differ, and the user may accept them. Role checks then grow with the step
    ''' number and fail on the first mismatch.
    ''' </summary>
    Public Function CompareTwoSavedTemplates(ByVal strDefaultFile As String, ByVal strNewFile As String, ByVal intGivenStep As Integer) As Boolean
        Try
            'check if the file is valid
            Dim objGeneral As New clsGeneralTemplateFileOperation
            Dim FileArray1 As New ArrayList
            Dim FileArray2 As New ArrayList
            ' Both files are loaded through clsGeneralTemplateFileOperation; its items are read
            ' late-bound through FieldName, FieldTableName and FieldDescription.
            If Not objGeneral.OpenGeneralValidValueListCollection(strDefaultFile, FileArray1, False) Then Return False
            If Not objGeneral.OpenGeneralValidValueListCollection(strNewFile, FileArray2, False) Then Return False

            ' An empty list from either file counts as an invalid format.
            If FileArray1.Count = 0 Then
                MessageBox.Show("File format is invalid: " & strDefaultFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If FileArray2.Count = 0 Then
                MessageBox.Show("File format is invalid: " & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim intFileArray1 As Integer
            Dim intFileArray2 As Integer
            Dim blnFieldFound As Boolean = False
            Dim strField1 As String = ""
            Dim strField2 As String = ""

            Dim strBeforeChangesApplied As String = ""
            Dim blnChangeApplied As Boolean = False

            ' Name-by-name comparison runs only when the counts differ; two lists of equal size
            ' with different names pass straight on to the role checks.
            If FileArray2.Count <> FileArray1.Count Then
                For intFileArray1 = 0 To FileArray1.Count - 1
                    strField1 = FileArray1(intFileArray1).FieldName.ToString
                    ' Only FieldsSetup entries other than PivotOptions are checked, but the inner
                    ' search matches by name across every entry of the other list.
                    If FileArray1(intFileArray1).FieldTableName.ToString.ToLower = "FieldsSetup".ToLower AndAlso strField1.ToLower <> "PivotOptions".ToLower Then
                        blnFieldFound = False
                        For intFileArray2 = 0 To FileArray2.Count - 1
                            ' Names are compared after ToLower, so case differences do not count
                            ' as missing fields.
                            If FileArray1(intFileArray1).FieldName.ToString.ToLower = FileArray2(intFileArray2).FieldName.ToString.ToLower Then
                                blnFieldFound = True
                                Exit For
                            End If
                        Next
                        If Not blnFieldFound Then
                            strBeforeChangesApplied &= vbCrLf & "Field " & "[" & strField1 & "]" & " is not found in template file."
                            blnChangeApplied = True
                        End If
                    End If
                Next

                ' The reverse pass finds fields in the saved template that the current list lacks.
                For intFileArray2 = 0 To FileArray2.Count - 1
                    strField2 = FileArray2(intFileArray2).FieldName.ToString
                    If FileArray2(intFileArray2).FieldTableName.ToString.ToLower = "FieldsSetup".ToLower AndAlso strField2.ToLower <> "PivotOptions".ToLower Then
                        blnFieldFound = False
                        For intFileArray1 = 0 To FileArray1.Count - 1
                            If FileArray1(intFileArray1).FieldName.ToString.ToLower = FileArray2(intFileArray2).FieldName.ToString.ToLower Then
                                blnFieldFound = True
                                Exit For
                            End If
                        Next
                        If Not blnFieldFound Then
                            strBeforeChangesApplied &= vbCrLf & "Field " & "[" & strField2 & "]" & " is not found in the database."
                            blnChangeApplied = True
                        End If
                    End If
                Next

                ' The user sees both counts and every missing field; answering No rejects the
                ' template, while Yes carries on to the role checks.
                If blnChangeApplied Then
                    Dim strMessage As String = "The saved template is different to your current configurations." & vbCrLf & "Total fields in template file: " & FileArray2.Count & vbCrLf & "(" & strNewFile & ")" & vbCrLf & "Total fields in database: " & FileArray1.Count & strBeforeChangesApplied
                    Dim DlgResult As DialogResult = MessageBox.Show(strMessage, EPI_ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If DlgResult = Windows.Forms.DialogResult.No Then
                        Return False
                    End If
                End If

            End If

            'if users change database for step 2 - step 4
            For intFileArray1 = 0 To FileArray1.Count - 1
                ' Role checks are cumulative: step 2 checks ColumnData, step 3 adds RowData, and
                ' step 4 adds PivotData and OtherPivotData. With intGivenStep = 3, a field
                ' described as RowData in the current list must also appear as RowData, under the
                ' same name, in the saved template.
                If intGivenStep >= 2 AndAlso FileArray1(intFileArray1).FieldDescription.ToString.ToLower = "ColumnData".ToLower Then
                    strField1 = FileArray1(intFileArray1).FieldName.ToString
                    blnFieldFound = False
                    For intFileArray2 = 0 To FileArray2.Count - 1
                        If FileArray2(intFileArray2).FieldDescription.ToString.ToLower = "ColumnData".ToLower AndAlso strField1.ToLower = FileArray2(intFileArray2).FieldName.ToString.ToLower Then
                            blnFieldFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFieldFound Then
                        MessageBox.Show("Field " & "[" & strField1 & "]" & " in the database was assigned as ColumnData but is missing in the saved template file." & vbCrLf & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If



                ' A match needs both the same name, ignoring case, and the same role in
                ' FieldDescription.
                If intGivenStep >= 3 AndAlso FileArray1(intFileArray1).FieldDescription.ToString.ToLower = "RowData".ToLower Then
                    strField1 = FileArray1(intFileArray1).FieldName.ToString
                    blnFieldFound = False
                    For intFileArray2 = 0 To FileArray2.Count - 1
                        If FileArray2(intFileArray2).FieldDescription.ToString.ToLower = "RowData".ToLower AndAlso strField1.ToLower = FileArray2(intFileArray2).FieldName.ToString.ToLower Then
                            blnFieldFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFieldFound Then
                        MessageBox.Show("Field " & "[" & strField1 & "]" & " in the database was assigned as RowData but is missing in the saved template file." & vbCrLf & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If


                ' PivotData and OtherPivotData are checked only from step 4 on.
                If intGivenStep >= 4 AndAlso FileArray1(intFileArray1).FieldDescription.ToString.ToLower = "PivotData".ToLower Then
                    strField1 = FileArray1(intFileArray1).FieldName.ToString
                    blnFieldFound = False
                    For intFileArray2 = 0 To FileArray2.Count - 1
                        If FileArray2(intFileArray2).FieldDescription.ToString.ToLower = "PivotData".ToLower AndAlso strField1.ToLower = FileArray2(intFileArray2).FieldName.ToString.ToLower Then
                            blnFieldFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFieldFound Then
                        MessageBox.Show("Field " & "[" & strField1 & "]" & " in the database was assigned as PivotData but is missing in the saved template file." & vbCrLf & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If

                If intGivenStep >= 4 AndAlso FileArray1(intFileArray1).FieldDescription.ToString.ToLower = "OtherPivotData".ToLower Then
                    strField1 = FileArray1(intFileArray1).FieldName.ToString
                    blnFieldFound = False
                    For intFileArray2 = 0 To FileArray2.Count - 1
                        If FileArray2(intFileArray2).FieldDescription.ToString.ToLower = "OtherPivotData".ToLower AndAlso strField1.ToLower = FileArray2(intFileArray2).FieldName.ToString.ToLower Then
                            blnFieldFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFieldFound Then
                        MessageBox.Show("Field " & "[" & strField1 & "]" & " in the database was assigned as OtherPivotData but is missing in the saved template file." & vbCrLf & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If

            Next


            '####################################
            '####################################
            'if users change templates for step 2 - step 4
            For intFileArray2 = 0 To FileArray2.Count - 1
                ' Mirror of the loop above: every role assignment in the saved template must also
                ' exist, with the same name and role, in the current list.
                If intGivenStep >= 2 AndAlso FileArray2(intFileArray2).FieldDescription.ToString.ToLower = "ColumnData".ToLower Then
                    strField2 = FileArray2(intFileArray2).FieldName.ToString
                    blnFieldFound = False
                    For intFileArray1 = 0 To FileArray1.Count - 1
                        If FileArray1(intFileArray1).FieldDescription.ToString.ToLower = "ColumnData".ToLower AndAlso strField2.ToLower = FileArray1(intFileArray1).FieldName.ToString.ToLower Then
                            blnFieldFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFieldFound Then
                        MessageBox.Show("Field " & "[" & strField2 & "]" & " in the saved template file was assigned as ColumnData but is not found in the database." & vbCrLf & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If

                If intGivenStep >= 3 AndAlso FileArray2(intFileArray2).FieldDescription.ToString.ToLower = "RowData".ToLower Then
                    strField2 = FileArray2(intFileArray2).FieldName.ToString
                    blnFieldFound = False
                    For intFileArray1 = 0 To FileArray1.Count - 1
                        If FileArray1(intFileArray1).FieldDescription.ToString.ToLower = "RowData".ToLower AndAlso strField2.ToLower = FileArray1(intFileArray1).FieldName.ToString.ToLower Then
                            blnFieldFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFieldFound Then
                        MessageBox.Show("Field " & "[" & strField2 & "]" & " in the saved template file was assigned as RowData but is not found in the database." & vbCrLf & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If


                If intGivenStep >= 4 AndAlso FileArray2(intFileArray2).FieldDescription.ToString.ToLower = "PivotData".ToLower Then
                    strField2 = FileArray2(intFileArray2).FieldName.ToString
                    blnFieldFound = False
                    For intFileArray1 = 0 To FileArray1.Count - 1
                        If FileArray1(intFileArray1).FieldDescription.ToString.ToLower = "PivotData".ToLower AndAlso strField2.ToLower = FileArray1(intFileArray1).FieldName.ToString.ToLower Then
                            blnFieldFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFieldFound Then
                        MessageBox.Show("Field " & "[" & strField2 & "]" & " in the saved template file was assigned as PivotData but is not found in the database." & vbCrLf & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If

                If intGivenStep >= 4 AndAlso FileArray2(intFileArray2).FieldDescription.ToString.ToLower = "OtherPivotData".ToLower Then
                    strField2 = FileArray2(intFileArray2).FieldName.ToString
                    blnFieldFound = False
                    For intFileArray1 = 0 To FileArray1.Count - 1
                        If FileArray1(intFileArray1).FieldDescription.ToString.ToLower = "OtherPivotData".ToLower AndAlso strField2.ToLower = FileArray1(intFileArray1).FieldName.ToString.ToLower Then
                            blnFieldFound = True
                            Exit For
                        End If
                    Next
                    If Not blnFieldFound Then
                        MessageBox.Show("Field " & "[" & strField2 & "]" & " in the saved template file was assigned as OtherPivotData but is not found in the database." & vbCrLf & strNewFile, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                End If

            Next


            ' True means no role mismatch was found and the user accepted, or was not shown, any
            ' name differences.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets the process current directory to a folder, or to the folder holding a file, only when
    ''' that folder or file exists; otherwise the directory is left as it was and nothing is
    ''' reported.
    ''' </summary>
    Public Sub ResetCurrentDirectory_AfterFileReturned(ByVal strGivenFilePath As String, Optional ByVal blnGivenAsFolder As Boolean = False)

        Try
            ' In folder mode the path must name an existing directory; Directory.Exists returns
            ' False for Nothing, so no error arises.
            If blnGivenAsFolder Then
                If System.IO.Directory.Exists(strGivenFilePath) Then
                    Environment.CurrentDirectory = strGivenFilePath
                    Return
                End If
            ElseIf Not strGivenFilePath Is Nothing AndAlso Len(strGivenFilePath) <> 0 Then
                ' For a file path, only an existing file moves the directory, to the folder part
                ' of the path.
                If System.IO.File.Exists(strGivenFilePath) Then
                    Environment.CurrentDirectory = System.IO.Path.GetDirectoryName(strGivenFilePath)
                    Return
                End If
            End If

        Catch ex As Exception
            ' Errors such as a path that cannot be used as the current directory are reported in a
            ' message box, not passed to the caller.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Module
