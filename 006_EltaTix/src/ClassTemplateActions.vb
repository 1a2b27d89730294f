' Manages a connection template stored as XML and describes valid-value records for table fields.
' clsTemplateActions copies a bundled Connection.xml to a destination, offering a download dialog
' when the bundled file is missing. It reads that file's "Connection" table into clsConnectionSQL
' objects, decoding each password with a key built from the row's user name, and finds a system
' connection by type, server and database. It writes a list back into the same file, encoding
' passwords, and tests an OLE DB connection by listing its user tables. Saving needs the copy step
' first, because the file supplies the table and its columns. clsValidValueList holds one field's
' valid value or values, with copy, case-insensitive compare, numeric ordering and a bracketed
' text form.
Option Compare Text

Imports System.Xml
Imports System.Data.Sql
Imports System.Data.SqlClient
Imports System.IO 'for get file size
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
''' <summary>
''' this simple class is a shared tool for other class modules  --written on 04/21/2013
''' </summary>
''' <remarks></remarks>
Public Class clsTemplateActions

#Region "Template Declarations"
    ''' <summary>
    ''' Used only by TemplatePath, TemplateAvailable and ToString; the connection methods below take
    ''' their own paths as arguments and never read it.
    ''' </summary>
    Dim m_strTemplatePath As String
#End Region
    ''' <summary>
    ''' InitializeAll sets the path to an empty string, so TemplateAvailable stays False until a
    ''' path is assigned.
    ''' </summary>
    Public Sub New()
        InitializeAll()
    End Sub
    Property TemplatePath() As String
        Get
            Return m_strTemplatePath
        End Get
        Set(ByVal value As String)
            m_strTemplatePath = value
        End Set
    End Property
    ''' <summary>
    ''' An empty or Nothing path returns False without touching the disk; otherwise the answer is
    ''' File.Exists, which is also False for a directory path or a file that cannot be accessed.
    ''' </summary>
    ReadOnly Property TemplateAvailable() As Boolean
        Get
            If m_strTemplatePath Is Nothing OrElse Len(m_strTemplatePath) = 0 Then
                Return False
            Else
                Return File.Exists(m_strTemplatePath)
            End If
        End Get
    End Property
    Public Overrides Function ToString() As String
        Return m_strTemplatePath
    End Function
    ''' <summary>
    ''' Initialization 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializeAll()
        m_strTemplatePath = ""
    End Sub

#Region "Connection Template"
    ''' <summary>
    ''' The source is always &lt;executable folder&gt;\Templates\Connection.xml, whatever
    ''' TemplatePath holds. Returns True only after File.Copy succeeds, and any exception shows a
    ''' message and returns False.
    ''' </summary>
    Function MakeCopyFromTemplate_Connection(ByVal strGivenDestinationPath As String) As Boolean
        Try
            Dim strTemplatePath1 As String
            ' Example: an executable at C:\App\Prog.exe gives C:\App\Templates\Connection.xml.
            strTemplatePath1 = Path.GetDirectoryName(Application.ExecutablePath) & "\" & _
                "Templates" & "\" & "Connection.xml"
            If Not File.Exists(strTemplatePath1) Then
                MessageBox.Show("XML template for SQL Connection is missing, " & vbCrLf & strTemplatePath1 & vbCrLf & _
                    "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Dim frmPresentDownload As New frmDownload
                Dim DownloadItem1 As New clsDownloadItem
                DownloadItem1.SetValuesByLocalPath(strTemplatePath1, "")
                frmPresentDownload.UserSelectedDownloadItem = DownloadItem1
                frmPresentDownload.StatusMessage = "SQL Connection template (xml file) is missing, please download it from our web site."
                frmPresentDownload.UserURL = modSystem_EltaTix.g_strObviroSiteUrl
                ' ShowDialog blocks until the download form closes. The file is not checked again
                ' afterwards, so if it is still absent File.Copy throws and the Catch returns
                ' False.
                frmPresentDownload.ShowDialog()
                If frmPresentDownload.SuccessfullyDone = False Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", _
                        "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If

            End If
            ' Overwrite is True, so an existing destination file is replaced by the bundled
            ' template.
            File.Copy(strTemplatePath1, strGivenDestinationPath, True)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fills the caller's list with one clsConnectionSQL per usable row. The list must not be
    ''' Nothing, and it is cleared only after the Connection table is found, so earlier failures
    ''' leave it untouched. Rows without a numeric ConnectionTypeIndex are skipped silently, so True
    ''' can come back with an empty list.
    ''' </summary>
    Public Function ReadTemplateAndPopulateArrayList_Connection(ByVal strGivenTemplatePath As String, ByRef aReturnArrayList As ArrayList) As Boolean
        If strGivenTemplatePath Is Nothing OrElse Len(strGivenTemplatePath) = 0 Then
            MessageBox.Show("Invalid template file path", "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        If Not File.Exists(strGivenTemplatePath) Then
            MessageBox.Show("File does not exist: " & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False 'Exit Function
        End If
        Dim objDataSet_EmployeeSignature_CurrentTemplate As New DataSet
        Dim objDataRow As DataRow
        Dim dataTable_EmployeeSignature_CurrentTemplate As New DataTable
        Dim X As Integer
        Dim sr As XmlTextReader
        Try
            'read existing template
            sr = New XmlTextReader(strGivenTemplatePath)
            ' With no resolver, the reader does not fetch external DTDs or entities that the file
            ' refers to.
            sr.XmlResolver = Nothing
            objDataSet_EmployeeSignature_CurrentTemplate.Clear()
            objDataSet_EmployeeSignature_CurrentTemplate.ReadXml(sr)
                ' Tables("Connection") is Nothing when the XML produced no table of that name;
                ' this is caught just below as an invalid format.
                dataTable_EmployeeSignature_CurrentTemplate = objDataSet_EmployeeSignature_CurrentTemplate.Tables("Connection")
            ' The reader is closed before the checks, so the early Return below does not leave the
            ' file open.
            sr.Close()
            If dataTable_EmployeeSignature_CurrentTemplate Is Nothing Then
                MessageBox.Show("Invalid format: " & vbCrLf & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False 'Exit Function
            End If

            With dataTable_EmployeeSignature_CurrentTemplate
                aReturnArrayList.Clear()
                Dim strTemp As String
                Dim strPassword As String
                Dim strReadPassword As String
                strTemp = ""
                strPassword = ""
                strReadPassword = ""
                Dim objConnection As clsConnectionSQL
                For X = 0 To .Rows.Count - 1
                    objDataRow = .Rows(X)
                        ' These are reset for every row, so a user name read for an earlier row
                        ' cannot enable password decoding for this one.
                        strTemp = ""
                        strPassword = ""
                        strReadPassword = ""
                        ' This gates the whole row. A value of "2" yields ConnectionTypeIndex 2,
                        ' while "abc", an empty value or a missing column skips the row entirely.
                        If .Columns.Contains("ConnectionTypeIndex") AndAlso objDataRow("ConnectionTypeIndex") IsNot System.DBNull.Value AndAlso IsNumeric(objDataRow("ConnectionTypeIndex").ToString) Then
                            objConnection = New clsConnectionSQL
                            objConnection.ConnectionTypeIndex = CInt(objDataRow("ConnectionTypeIndex").ToString)
                            If .Columns.Contains("ConnectionName") AndAlso objDataRow("ConnectionName") IsNot System.DBNull.Value Then objConnection.ConnectionName = objDataRow("ConnectionName").ToString
                            If .Columns.Contains("NetWorkName") AndAlso objDataRow("NetWorkName") IsNot System.DBNull.Value Then objConnection.NetWorkName = objDataRow("NetWorkName").ToString
                            If .Columns.Contains("ServerName") AndAlso objDataRow("ServerName") IsNot System.DBNull.Value Then objConnection.ServerName = objDataRow("ServerName").ToString
                            ' A non-numeric port is ignored, so PortNumber keeps whatever value a
                            ' new clsConnectionSQL starts with.
                            If .Columns.Contains("PortNumber") AndAlso objDataRow("PortNumber") IsNot System.DBNull.Value AndAlso IsNumeric(objDataRow("PortNumber").ToString) Then _
                                objConnection.PortNumber = CInt(objDataRow("PortNumber").ToString)
                            If .Columns.Contains("DatabaseName") AndAlso objDataRow("DatabaseName") IsNot System.DBNull.Value Then objConnection.DatabaseName = objDataRow("DatabaseName").ToString
                            ' CBool accepts text such as "True" or "False". Text it cannot convert
                            ' throws; the Catch then returns False with the list only partly
                            ' filled.
                            If .Columns.Contains("WindowsAuthentication") AndAlso objDataRow("WindowsAuthentication") IsNot System.DBNull.Value Then _
                                objConnection.WindowsAuthentication = CBool(objDataRow("WindowsAuthentication").ToString)
                            If .Columns.Contains("UserName") AndAlso objDataRow("UserName") IsNot System.DBNull.Value Then
                                strTemp = objDataRow("UserName").ToString
                                objConnection.UserName = strTemp
                            End If
                            ' Decoding needs a non-empty user name because clsEncryption is built
                            ' from it. Password receives whatever DecryptData leaves in
                            ' strReadPassword. Rows without a user name never set Password, which
                            ' matches the save side, which encodes only when a user name exists.
                            If Len(strTemp) > 0 AndAlso .Columns.Contains("Password") AndAlso objDataRow("Password") IsNot System.DBNull.Value Then
                                'decode/decrypte it
                                strPassword = objDataRow("Password").ToString
                                Dim DecryptC1 As New clsEncryption(strTemp)
                                DecryptC1.DecryptData(strPassword, strReadPassword, "")
                                objConnection.Password = strReadPassword
                            End If
                            If .Columns.Contains("ConnectionDescription") AndAlso objDataRow("ConnectionDescription") IsNot System.DBNull.Value Then
                                objConnection.ConnectionDescription = objDataRow("ConnectionDescription").ToString
                            End If
                            If .Columns.Contains("SystemFlag") AndAlso objDataRow("SystemFlag") IsNot System.DBNull.Value Then objConnection.SystemFlag = CBool(objDataRow("SystemFlag").ToString)
                            If .Columns.Contains("UseAsCurrent") AndAlso objDataRow("UseAsCurrent") IsNot System.DBNull.Value Then objConnection.UseAsCurrent = CBool(objDataRow("UseAsCurrent").ToString)
                            aReturnArrayList.Add(objConnection)
                        End If
                Next X
            End With

            Return True
        Catch ex As Exception
            ' sr is still Nothing when the XmlTextReader constructor itself failed.
            If sr IsNot Nothing Then sr.Close()
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
        ''' <summary>
        ''' Reads &lt;folder&gt;\Connection.xml through ReadTemplateAndPopulateArrayList_Connection.
        ''' It returns the first entry with SystemFlag True and the same ConnectionTypeIndex,
        ''' ServerName and DatabaseName, the last two compared ignoring case. On a match the
        ''' caller's ByRef object is replaced by that entry, including its decoded password. No
        ''' match returns False without a message. A Nothing ServerName or DatabaseName on the
        ''' caller's object throws, shows a message and returns False.
        ''' </summary>
        Public Function PopulateConnectionByReadTemplate(ByVal strGivenTemplateFolder As String, ByRef objReturnConnection As clsConnectionSQL) As Boolean
            Try
                Dim strDriveFullName As String
                strDriveFullName = strGivenTemplateFolder & "\" & "Connection.xml"
                Dim array_SavedConnectionInfo As New ArrayList
                If ReadTemplateAndPopulateArrayList_Connection(strDriveFullName, array_SavedConnectionInfo) = False Then
                    Return False 'Exit Function
                End If
                If array_SavedConnectionInfo.Count = 0 Then
                    MsgBox("Connection template file is invalid" & vbCrLf & strDriveFullName, MsgBoxStyle.OkOnly, "ERROR")
                    Return False 'Exit Function
                End If

                Dim X As Integer
                For X = 0 To array_SavedConnectionInfo.Count - 1
                    ' ArrayList items are Object, so these member accesses are late-bound and
                    ' resolved at run time against the clsConnectionSQL objects that the read
                    ' created.
                    If array_SavedConnectionInfo.Item(X).SystemFlag Then
                        If array_SavedConnectionInfo.Item(X).ConnectionTypeIndex = objReturnConnection.ConnectionTypeIndex Then
                            ' Example: "SRV01" in the file matches "srv01" from the caller, and
                            ' the same holds for the database name.
                            If array_SavedConnectionInfo.Item(X).ServerName.ToLower = objReturnConnection.ServerName.ToLower Then
                                If array_SavedConnectionInfo.Item(X).DatabaseName.ToLower = objReturnConnection.DatabaseName.ToLower Then
                                    objReturnConnection = array_SavedConnectionInfo.Item(X)
                                    Return True
                                End If
                            End If
                        End If
                    End If
                Next X
                Return False
            Catch ex As Exception
                MsgBox(Err.Description, MsgBoxStyle.OkOnly, "Error: " & Err.Number.ToString)
                Return False 'Exit Function
            End Try
        End Function
    ''' <summary>
    ''' Uses the destination file itself as the schema. The bundled template is copied over it first
    ''' when requested or when the file is absent. Then every Connection row is replaced by one row
    ''' per list entry, and the whole DataSet is written back to the same path. Other tables in the
    ''' file are kept, but all previous connections are dropped.
    ''' </summary>
    Function SaveCurrentAsTemplate_Connection(ByVal aGivenArrayListSavedConnectionInfo As ArrayList, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean
        ' Or evaluates both sides, and AndAlso calls MakeCopyFromTemplate_Connection only when
        ' that result is True. For example, an existing file with blnUsingEmptyTemplate False is
        ' left as it is and no copy is made.
        If (blnUsingEmptyTemplate = True Or File.Exists(strGivenDestinationPath) = False) AndAlso MakeCopyFromTemplate_Connection(strGivenDestinationPath) = False Then
            Return False
        End If
        ' This check runs after the copy, so the destination may already have been reset to the
        ' bundled template when False is returned here.
        If aGivenArrayListSavedConnectionInfo.Count = 0 Then
            MessageBox.Show("Connection Group is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        ' The reader is created outside the Try, so a missing or unreadable destination throws to
        ' the caller instead of showing a message here.
        Dim sr As New XmlTextReader(strGivenDestinationPath)
        sr.XmlResolver = Nothing
        Dim objDataSet_CurrentTemplate As New DataSet
        Dim objDataRow As DataRow
        Dim dataTable_CurrentTemplate As New DataTable
        Dim X As Integer
        Try
            objDataSet_CurrentTemplate.Clear()
            objDataSet_CurrentTemplate.ReadXml(sr)
                dataTable_CurrentTemplate = objDataSet_CurrentTemplate.Tables("Connection")
            ' Closed before WriteXml because the same path is rewritten below, and the open reader
            ' would keep the file locked for writing.
            sr.Close()
            If dataTable_CurrentTemplate Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False 'Exit Function
            End If

            ' Clearing all rows makes the file hold exactly the given entries, in list order.
            dataTable_CurrentTemplate.Rows.Clear()
            Dim strTemp As String
            Dim strPassword As String
            Dim strReadPassword As String
            strTemp = ""
            strPassword = ""
            strReadPassword = ""
            For X = 0 To aGivenArrayListSavedConnectionInfo.Count - 1
                objDataRow = dataTable_CurrentTemplate.NewRow
                ' Each column is set by name, so a destination file whose Connection table lacks
                ' one of these columns throws, and the file is not rewritten.
                objDataRow("ConnectionTypeIndex") = aGivenArrayListSavedConnectionInfo.Item(X).ConnectionTypeIndex
                objDataRow("ConnectionName") = aGivenArrayListSavedConnectionInfo.Item(X).ConnectionName.ToString
                objDataRow("NetWorkName") = aGivenArrayListSavedConnectionInfo.Item(X).NetWorkName.ToString
                objDataRow("ServerName") = aGivenArrayListSavedConnectionInfo.Item(X).ServerName.ToString
                objDataRow("PortNumber") = aGivenArrayListSavedConnectionInfo.Item(X).PortNumber
                objDataRow("WindowsAuthentication") = aGivenArrayListSavedConnectionInfo.Item(X).WindowsAuthentication.ToString
                objDataRow("DatabaseName") = aGivenArrayListSavedConnectionInfo.Item(X).DatabaseName.ToString
                ' ToString on a Nothing property throws NullReferenceException; the Catch then
                ' returns False before anything is written.
                strTemp = aGivenArrayListSavedConnectionInfo.Item(X).UserName.ToString
                strPassword = aGivenArrayListSavedConnectionInfo.Item(X).Password.ToString
                ' strReadPassword starts as the plain password, so an entry with an empty user
                ' name is stored unencoded. The read side does not decode those rows.
                strReadPassword = strPassword
                If Len(strTemp) > 0 Then
                    'encode/encrypt it
                    Dim EncryptC1 As New clsEncryption(strTemp)
                    EncryptC1.EncryptData(strPassword, strReadPassword)
                End If
                objDataRow("UserName") = strTemp
                objDataRow("Password") = strReadPassword
                objDataRow("ConnectionDescription") = aGivenArrayListSavedConnectionInfo.Item(X).ConnectionDescription.ToString
                ' Booleans are written as "True"/"False" text, which CBool on the read side
                ' converts back.
                objDataRow("SystemFlag") = aGivenArrayListSavedConnectionInfo.Item(X).SystemFlag.ToString
                objDataRow("UseAsCurrent") = aGivenArrayListSavedConnectionInfo.Item(X).UseAsCurrent.ToString
                dataTable_CurrentTemplate.Rows.Add(objDataRow)
            Next X
            ' Writes the data without a schema over the destination. The AcceptChanges calls after
            ' it do not change what was written.
            objDataSet_CurrentTemplate.WriteXml(strGivenDestinationPath)
            dataTable_CurrentTemplate.AcceptChanges()
            objDataSet_CurrentTemplate.AcceptChanges()
            objDataSet_CurrentTemplate.Dispose()
            Return True
        Catch ex As Exception
            sr.Close()
            MessageBox.Show("Error @ [Function_SaveCurrentAsTemplate]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            System.GC.Collect()
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Opens an OLE DB connection using clsConnectionSQL.ConnectionString and asks for user tables.
    ''' Returns True only when the open succeeds and at least one table exists, so an empty database
    ''' counts as a failure. bonShowFinalMsg controls only the success message; failure messages
    ''' always appear.
    ''' </summary>
    Public Function TestSqlConnection(ByVal objGivenSqlConnection As clsConnectionSQL, ByVal bonShowFinalMsg As Boolean) As Boolean
        Dim Connection1 As OleDb.OleDbConnection
        Dim schemaTable1 As DataTable
        Try
            Connection1 = New OleDb.OleDbConnection(objGivenSqlConnection.ConnectionString)
            Connection1.Open()
            Try
                ' The restriction array is catalog, schema, table name and table type; only the
                ' fourth filters, keeping entries whose type is "TABLE".
                schemaTable1 = Connection1.GetOleDbSchemaTable(OleDb.OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

                If schemaTable1 Is Nothing Then
                    MessageBox.Show("Invalid SQL Server Connection.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                If schemaTable1.Rows.Count = 0 Then
                    MessageBox.Show("Empty SQL Server Database.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
                If bonShowFinalMsg = True Then
                    MessageBox.Show("SQL Server Connection is valid.", "Summit Time", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Return True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False 'Exit Function
            Finally
                ' Runs on every exit from the inner Try, including the Return statements, so an
                ' opened connection is always closed.
                If Connection1 Is Nothing Then
                ElseIf Connection1.State = ConnectionState.Open Then
                    Connection1.Close()
                End If
            End Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region

End Class
''' <summary>
''' All data for Validate Valid Value
''' </summary>
''' <remarks></remarks>
Public Class clsValidValueList
#Region "clsValidValueList Definitions"
    ''' <summary>
    ''' One valid-value record for a table field. It holds either a single value in m_strValidValue
    ''' or a list in m_astrValidValues; the two are stored and read independently.
    ''' </summary>
    Dim m_TableName As String
    Dim m_FieldName As String
    Dim m_strFieldDataFormat As String
    Dim m_strValidValue As String
    ''' <summary>
    ''' Nothing means no list has been set; FieldValidValueNumber derives the count from this array
    ''' rather than from m_intTotalValidValueNumbers.
    ''' </summary>
    Dim m_astrValidValues() As String
    Dim m_intTotalValidValueNumbers As Integer
    Dim m_strFieldCategory As String
    Dim m_strDescription As String
    Dim m_blnFlag As Boolean
    ''' <summary>
    ''' Exposed as ExtTempFlag and copied by CopyFrom, but not considered by SimplySameAs.
    ''' </summary>
    Dim m_blnTempExternalFlag As Boolean
#End Region
    Public Sub New()
        InitializeAll()
    End Sub
    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal strGivenValidValue As String)
        InitializeAll()
        m_TableName = strGivenTableName
        m_FieldName = strGivenFieldName
        m_strValidValue = strGivenValidValue
    End Sub
    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal strGivenFormat As String, ByVal strGivenValidValue As String, ByVal strGivenDescription As String, ByVal blnGivenFlag As Boolean)
        InitializeAll()
        m_TableName = strGivenTableName
        m_FieldName = strGivenFieldName
        m_strFieldDataFormat = strGivenFormat
        m_strValidValue = strGivenValidValue
        m_strDescription = strGivenDescription
        m_blnFlag = blnGivenFlag
    End Sub
    ''' <summary>
    ''' The array reference is stored as given, so later changes to the caller's array show here
    ''' too. A Nothing array throws at .Length.
    ''' </summary>
    Public Sub New(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByVal strGivenFormat As String, ByVal strGivenValidValues() As String, ByVal strGivenDescription As String, ByVal blnGivenFlag As Boolean)
        InitializeAll()
        m_TableName = strGivenTableName
        m_FieldName = strGivenFieldName
        m_strFieldDataFormat = strGivenFormat
        m_astrValidValues = strGivenValidValues
        m_intTotalValidValueNumbers = m_astrValidValues.Length
        m_strDescription = strGivenDescription
        m_blnFlag = blnGivenFlag
    End Sub
    '- Get/Set---------------------
    Property FieldTableName() As String
        Get
            Return m_TableName
        End Get
        Set(ByVal value As String)
            m_TableName = value
        End Set
    End Property
    Property FieldName() As String
        Get
            Return m_FieldName
        End Get
        Set(ByVal value As String)
            m_FieldName = value
        End Set
    End Property
    Property FieldDataFormat() As String
        Get
            Return m_strFieldDataFormat
        End Get
        Set(ByVal value As String)
            m_strFieldDataFormat = value
        End Set
    End Property
    Property FieldValidValue() As String
        Get
            Return m_strValidValue
        End Get
        Set(ByVal value As String)
            m_strValidValue = value
        End Set
    End Property
    Property FieldValidValueArray() As String()
        Get
            Return m_astrValidValues
        End Get
        Set(ByVal value As String())
            m_astrValidValues = value
        End Set
    End Property
    ''' <summary>
    ''' Returns 0 for an unset list, otherwise the current array length.
    ''' </summary>
    ReadOnly Property FieldValidValueNumber() As Integer
        Get
            If m_astrValidValues Is Nothing Then
                Return 0
            End If
            Return m_astrValidValues.Length
        End Get
    End Property
    Property FieldCategory() As String
        Get
            Return m_strFieldCategory
        End Get
        Set(ByVal value As String)
            m_strFieldCategory = value
        End Set
    End Property
    Property FieldDescription() As String
        Get
            Return m_strDescription
        End Get
        Set(ByVal value As String)
            m_strDescription = value
        End Set
    End Property
    Property FieldFlag() As Boolean
        Get
            Return m_blnFlag
        End Get
        Set(ByVal value As Boolean)
            m_blnFlag = value
        End Set
    End Property
    Property ExtTempFlag() As Boolean
        Get
            Return m_blnTempExternalFlag
        End Get
        Set(ByVal value As Boolean)
            m_blnTempExternalFlag = value
        End Set
    End Property
    ''' <summary>
    ''' Returns only the single value; the array is not included.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return m_strValidValue
    End Function
    ''' <summary>
    '''  do initialization
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializeAll()
        m_TableName = ""
        m_FieldName = ""
        m_strFieldDataFormat = ""
        m_strValidValue = ""
        m_astrValidValues = Nothing 'if not defined, meaning not set
        m_intTotalValidValueNumbers = 0
        m_strFieldCategory = ""
        m_strDescription = ""
        m_blnFlag = False
        m_blnTempExternalFlag = False
    End Sub
    ''' <summary>
    ''' from array as [-#0]abc[-#1]def[-#1]
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReturnAllValidValueAsStream() As String
        ' Example: {"abc","def"} gives "[-#0]abc[-#1]def[-#1]". Each value follows its index
        ' marker, and the last index is repeated as a terminator. An empty array gives "[-#-1]",
        ' and an unset array gives "".
        Try
            Dim X As Integer
            Dim strTemp As String
            strTemp = ""
            If m_astrValidValues Is Nothing Then
                Return strTemp
            End If
            For X = 0 To m_astrValidValues.Length - 1
                strTemp = strTemp & "[-#" & CStr(X) & "]" & m_astrValidValues(X)
            Next X
            strTemp = strTemp & "[-#" & CStr(m_astrValidValues.Length - 1) & "]"
            Return strTemp
        Catch ex As Exception
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' get everything one by one from class to public in this module
    ''' </summary>
    ''' <param name="objTemp"></param>
    ''' <remarks></remarks>
    Public Sub CopyFrom(ByVal objTemp As clsValidValueList)
        ' Arrays are shared by reference, not duplicated. If objTemp is Nothing, the first read
        ' throws before any field changes and the exception is swallowed, leaving this object as
        ' it was.
        Try
            m_TableName = objTemp.FieldTableName
            m_FieldName = objTemp.FieldName
            m_strFieldDataFormat = objTemp.FieldDataFormat
            m_strValidValue = objTemp.FieldValidValue
            m_astrValidValues = objTemp.FieldValidValueArray
            m_intTotalValidValueNumbers = objTemp.FieldValidValueNumber
            m_strFieldCategory = objTemp.FieldCategory
            m_strDescription = objTemp.FieldDescription
            m_blnFlag = objTemp.FieldFlag
            m_blnTempExternalFlag = objTemp.ExtTempFlag
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' just some main members are the same 
    ''' </summary>
    ''' <param name="objTemp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SimplySameAs(ByVal objTemp As clsValidValueList) As Boolean
        ' Compares six strings ignoring case, such as "Orders" against "ORDERS", plus FieldFlag.
        ' The array and ExtTempFlag are ignored. A Nothing string on either side throws, because
        ' nothing here catches it.
        If m_TableName.ToUpper <> objTemp.FieldTableName.ToUpper Then Return False
        If m_FieldName.ToUpper <> objTemp.FieldName.ToUpper Then Return False
        If m_strFieldDataFormat.ToUpper <> objTemp.FieldDataFormat.ToUpper Then Return False
        If m_strValidValue.ToUpper <> objTemp.FieldValidValue.ToUpper Then Return False
        If m_strFieldCategory.ToUpper <> objTemp.FieldCategory.ToUpper Then Return False
        If m_strDescription.ToUpper <> objTemp.FieldDescription.ToUpper Then Return False
        If m_blnFlag <> objTemp.FieldFlag Then Return False
        Return True
    End Function
    ''' <summary>
    ''' simple comparison only between Format / Value/ description
    ''' </summary>
    ''' <param name="objTemp"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SimplyOldererThan(ByVal objTemp As clsValidValueList) As Boolean
        ' Compares format, then value, then description as integers, and returns True when the
        ' first key that differs is smaller here. An empty own format returns True at once, and so
        ' does any failed conversion. Example: (2,"5","1") against (2,"7","0") gives True at the
        ' value step. Fully equal keys give False.
        Try
            If Len(m_strFieldDataFormat) = 0 Then
                Return True
            End If
            If CInt(m_strFieldDataFormat) < CInt(objTemp.FieldDataFormat) Then
                Return True
            End If
            If CInt(m_strFieldDataFormat) > CInt(objTemp.FieldDataFormat) Then
                Return False
            End If
            If CInt(m_strValidValue) < CInt(objTemp.FieldValidValue) Then
                Return True
            End If
            If CInt(m_strValidValue) > CInt(objTemp.FieldValidValue) Then
                Return False
            End If
            If CInt(m_strDescription) < CInt(objTemp.FieldDescription) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Return True
        End Try
    End Function


End Class
'==========================================================================================================================================
