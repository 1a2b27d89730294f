' Builds catalogue groups from a project's data table: one "all parameters" group per database
' back end, a count of rows for a location name, and location groups read from the system table.
' Each parameter builder opens its own OleDb connection and runs a GROUP BY over the data table
' keyed on the translated substance-name field. It turns each result row into a clsParameter with
' a hyphen-free CAS number, saves the list with SaveParameterGroupSingle, and only then registers
' the group's metadata through InsertAndSaveGeneralGroupAsArrayListToMeta. The four builders
' differ in identifier quoting, in the CAS aggregate and in where the dataset path comes from.
' Field names come from astrReservedFieldTranslated_tData and the table name from gTDATA, which
' all the functions share, and the Access builder also changes the path held by the shared
' g_objConnString.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports EltaTix
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.IO
Namespace EPIPHINY
Partial Module modGroup
    ''' <summary>
    ''' Builds the single all-parameters group for the Access file at strGivenDBPath. Returns True
    ''' when the group is saved and registered, and also when the data table has no rows, in which
    ''' case nothing is written. A False comes from a failed helper or a caught exception.
    ''' </summary>
    Public Function AutoCreateParameterGroupFromTDataInAccess(ByVal strGivenDBPath As String, ByVal blnGivenShare As Boolean, ByVal strGivenMetaParameterTemplatePath As String) As Boolean
        '** create ONE new Parameter Group from TData
        '--What this function do-------------------------
        '-create Parameter Group: "All Parameter/CAS Values"
        Dim oleDBDataAdapter As New System.Data.OleDb.OleDbDataAdapter()
        Dim arrParameter As New ArrayList
        Dim arrGeneralGroupMeta As New ArrayList
        Dim oleCommand As New System.Data.OleDb.OleDbCommand
        Dim oleDBConnect As OleDbConnection       ' setup the object for the ADODB.Connection() in VB.NET
        Dim myDataSet As New DataSet
        Dim strSQL As String

        Dim myRow As DataRow
        Dim I As Integer
        Dim strParameterName, strGroupName, strGroupPath, strCAS As String
        Dim oneGeneralGroup As clsGeneralGroup
        Dim oneParameter As clsParameter
        Dim strCasRemoveHiphen As String

        Dim strConnectionString As String

        ' Points the shared connection-string object at the given file before reading its
        ' ConnectionString, so later users of g_objConnString see this path too. The connection is
        ' opened before the Try, so an error while opening goes to the caller instead of the
        ' message box below, and the Finally does not run for it.
        g_objConnString.ConnectionFilePath = strGivenDBPath
        strConnectionString = g_objConnString.ConnectionString
        oleDBConnect = New OleDbConnection(strConnectionString)
        oleDBConnect.Open()
        oleCommand.Connection = oleDBConnect

        Try
            '** Get unique parameters from field [SUBSTANCE NAME]
            strSQL = _
                "SELECT [" & _
                astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
                "], First([" & _
                astrReservedFieldTranslated_tData(TDATA_fields.CAS) & _
                "]) AS FirstOfCAS " & _
                "FROM [" & gTDATA & "] " & _
                "GROUP BY [" & _
                astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
                "] " & _
                "ORDER BY [" & _
                astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
                "]"
            ' The query yields one row per distinct substance name, sorted by name. Access's
            ' First() takes the CAS of whichever row in that group the engine reads first, so a
            ' substance stored with several CAS values keeps just one. Example: rows (A, 12-34-5)
            ' and (A, null) collapse to a single A row whose CAS depends on read order.
            oleDBDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleDBConnect)
            myDataSet.Clear()
            ' Fill puts the result into Tables(0) of the new DataSet, and the checks and loop
            ' below read only that table.
            oleDBDataAdapter.Fill(myDataSet)

            If myDataSet Is Nothing Then
                Return False
            Else
                ' An empty data table counts as success with nothing saved, so from the return
                ' value alone a caller cannot tell this case apart from a created group.
                If myDataSet.Tables(0).Rows.Count = 0 Then    ' count = 0 MS access
                    Return True

                Else

                    Dim strGroupPathFileName As String
                    Dim strMetaGroupPath As String
                    strGroupPathFileName = ""
                    strMetaGroupPath = ""

                    ' The two empty strings go to GetDefaultAllGroupPath, which returns them as
                    ' the group's list file path and the meta path handed to the clsGeneralGroup
                    ' constructor. A False here stops the function before any file is written.
                    If Not GetDefaultAllGroupPath(strGivenDBPath, DatabaseType.Access, True, strGroupPathFileName, strMetaGroupPath) Then
                        Return False
                    End If

                    arrGeneralGroupMeta.Clear()
                    ' The group's metadata names the program as creator and last editor, and
                    ' DataSetPath records the Access file. arrGeneralGroupMeta holds just this one
                    ' entry, which is later merged into the meta file.
                    oneGeneralGroup = New clsGeneralGroup(strMetaGroupPath, strGroupPathFileName, g_objEpiphinyConfig.DefaultUserName)
                    oneGeneralGroup.GroupListAsShared = blnGivenShare
                    oneGeneralGroup.DataSetPath = strGivenDBPath
                    oneGeneralGroup.GroupDescription = "All unique Parameter/CAS pair based on real time data, maintained by EPIPHINY"
                    oneGeneralGroup.CreatedBy = "EPIPHINY"
                    oneGeneralGroup.LastModifiedBy = "EPIPHINY"
                    arrGeneralGroupMeta.Add(oneGeneralGroup)

                    arrParameter.Clear()

                    ' Each result row becomes one clsParameter. The CAS is stored without hyphens
                    ' as CasNum, and the original text is kept as an alias, e.g. '12-34-5' gives
                    ' CasNum '12345' and alias '12-34-5'. A null CAS reads as an empty string
                    ' through ToString, and a value made only of hyphens also strips to empty, so
                    ' such parameters get a name but no CAS number or alias.
                    For I = 0 To myDataSet.Tables(0).Rows.Count - 1
                        myRow = myDataSet.Tables(0).Rows(I)
                        oneParameter = New clsParameter
                        oneParameter.ParameterName = myRow(astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName)).ToString
                        strCAS = myRow("FirstOfCAS").ToString
                        strCasRemoveHiphen = strCAS.Replace("-", "")
                        If Len(strCasRemoveHiphen) <> 0 Then
                            oneParameter.CasNum = strCasRemoveHiphen
                            oneParameter.AddAliasParameterCasNum(strCAS)
                        End If

                        arrParameter.Add(oneParameter)
                    Next I

                    ' The parameter list is written to the group file first. The meta entry is
                    ' checked and registered only after that save succeeds, so a failed save
                    ' registers nothing.
                    If Not SaveParameterGroupSingle(arrParameter, True, strGroupPathFileName, oneGeneralGroup, False) Then
                        Return False
                    End If

                    ' Index Count - 1 is the only entry, oneGeneralGroup, reached late-bound
                    ' through the ArrayList, which Option Strict Off allows. The whole list is
                    ' then handed over with the 'ParameterListMeta' key and the caller's template
                    ' path.
                    arrGeneralGroupMeta(arrGeneralGroupMeta.Count - 1).SelfCheckAvailable()
                    If Not InsertAndSaveGeneralGroupAsArrayListToMeta("ParameterListMeta", arrGeneralGroupMeta, strGivenMetaParameterTemplatePath) Then
                        Return False
                    End If

                    Return True

                End If

            End If
        Catch ex As Exception
            ' Err.Description and Err.Number describe the exception just caught, because Visual
            ' Basic fills the Err object when a Catch block is entered.
            MessageBox.Show("Error in [FUNCTION_AutoCreateParameterGroupFromTData]" & vbNewLine & Err.Description, _
            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Runs after every Return inside the Try and after any caught exception, so the
            ' connection opened above is closed on every path once opening has succeeded.
            oleDBConnect.Close()
        End Try

    End Function
    ''' <summary>
    ''' Follows the same steps as the Access builder for a server database described by
    ''' objGivenSqlDB. The connection string comes from that object rather than from the shared
    ''' g_objConnString. Max on the CAS field ignores nulls, so a substance gets a CAS whenever any
    ''' of its rows has one. With several different values, the greatest in the server's string
    ''' ordering wins.
    ''' </summary>
    Public Function AutoCreateParameterGroupFromTDataInSql(ByVal objGivenSqlDB As clsConnectionSQL, ByVal blnGivenShare As Boolean, ByVal strGivenMetaParameterTemplatePath As String) As Boolean
        '** create ONE new Parameter Group from TData
        '--What this function do-------------------------
        '-create Parameter Group: "All Parameter/CAS Values"
        Dim oleDBDataAdapter As New System.Data.OleDb.OleDbDataAdapter()
        Dim arrParameter As New ArrayList
        Dim arrGeneralGroupMeta As New ArrayList
        Dim oleCommand As New System.Data.OleDb.OleDbCommand
        Dim oleDBConnect As OleDbConnection ' setup the object for the ADODB.Connection() in VB.NET
        Dim myDataSet As New DataSet
        Dim strSQL As String

        Dim strFileName, strStartName, strAddOn As String
        Dim myRow As DataRow
        Dim I As Integer
        Dim strParameterName, strGroupName, strGroupPath, strCAS As String
        Dim oneGeneralGroup As clsGeneralGroup
        Dim oneParameter As clsParameter
        Dim strCasRemoveHiphen As String

        Dim strConnectionString As String

        Dim strDatasetNameOrDatasetServer As String

        Dim strDirectoryDB As String

        oleDBConnect = New OleDbConnection(objGivenSqlDB.ConnectionString)
        oleDBConnect.Open()
        oleCommand.Connection = oleDBConnect

        Try
            '** Get unique parameters from field [SUBSTANCE NAME]
            strSQL = _
               "SELECT [" & _
               astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
               "], Max([" & _
               astrReservedFieldTranslated_tData(TDATA_fields.CAS) & _
               "]) AS MaxOfCAS " & _
               "FROM [" & gTDATA & "] " & _
               "GROUP BY [" & _
               astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
               "] " & _
               "ORDER BY [" & _
               astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
               "]"
            oleDBDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleDBConnect)
            myDataSet.Clear()
            oleDBDataAdapter.Fill(myDataSet)

            If myDataSet Is Nothing Then
                Return False
            Else
                ' As in the Access builder, no rows means True with nothing created, not even the
                ' per-dataset folder below.
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Return True

                Else

                    '*** check if dir exist
                    strDirectoryDB = MyProject.DirectoryOfMetaDataset & "\" & MyProject.ProjectCurrentSelectedDB
                    ' Makes sure the per-dataset folder under the meta dataset directory exists,
                    ' and CreateDirectory also creates any missing parent folders. The folder name
                    ' comes from the project's current database, not from the name inside
                    ' objGivenSqlDB.
                    If Not System.IO.Directory.Exists(strDirectoryDB) Then
                        System.IO.Directory.CreateDirectory(strDirectoryDB)
                    End If

                    '*** get the default group path
                    Dim strGroupPathFileName As String
                    Dim strMetaGroupPath As String
                    strGroupPathFileName = ""
                    strMetaGroupPath = ""

                    '** get the default full path file name 
                    strDatasetNameOrDatasetServer = objGivenSqlDB.DatabaseName & "@" & objGivenSqlDB.ServerName

                    ' The key passed in place of a file path joins database and server with '@';
                    ' for example, database Samples on server HOST1 gives 'Samples@HOST1'.
                    If Not GetDefaultAllGroupPath(strDatasetNameOrDatasetServer, DatabaseType.Sql, True, strGroupPathFileName, strMetaGroupPath) Then
                        Return False
                    End If

                    arrGeneralGroupMeta.Clear()
                    oneGeneralGroup = New clsGeneralGroup(strMetaGroupPath, strGroupPathFileName, g_objEpiphinyConfig.DefaultUserName)
                    oneGeneralGroup.GroupListAsShared = blnGivenShare
                    ' DataSetPath is the project's currently selected database rather than the
                    ' server key built above, so the group is linked to whichever dataset the
                    ' project has selected when this runs.
                    oneGeneralGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
                    oneGeneralGroup.GroupDescription = "All unique Parameter/CAS pair based on real time data, maintained by EPIPHINY"
                    oneGeneralGroup.CreatedBy = "EPIPHINY"
                    oneGeneralGroup.LastModifiedBy = "EPIPHINY"

                    arrGeneralGroupMeta.Add(oneGeneralGroup)

                    arrParameter.Clear()

                    ' Rows map to parameters exactly as in the Access builder, except that the CAS
                    ' is read through the MaxOfCAS alias.
                    For I = 0 To myDataSet.Tables(0).Rows.Count - 1
                        myRow = myDataSet.Tables(0).Rows(I)
                        oneParameter = New clsParameter
                        oneParameter.ParameterName = myRow(astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName)).ToString
                        strCAS = myRow("MaxOfCAS").ToString
                        strCasRemoveHiphen = strCAS.Replace("-", "")
                        If Len(strCasRemoveHiphen) <> 0 Then
                            oneParameter.CasNum = strCasRemoveHiphen
                            oneParameter.AddAliasParameterCasNum(strCAS)
                        End If

                        arrParameter.Add(oneParameter)
                    Next I

                    '** save META by parameter group
                    If Not SaveParameterGroupSingle(arrParameter, True, strGroupPathFileName, oneGeneralGroup, False) Then
                        Return False
                    End If

                    arrGeneralGroupMeta(arrGeneralGroupMeta.Count - 1).SelfCheckAvailable()
                    If Not InsertAndSaveGeneralGroupAsArrayListToMeta("ParameterListMeta", arrGeneralGroupMeta, strGivenMetaParameterTemplatePath) Then
                        Return False
                    End If

                    Return True

                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Error in [FUNCTION_AutoCreateParameterGroupFromTDataInSql]" & vbNewLine & Err.Description, _
            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            oleDBConnect.Close()
        End Try

    End Function
    ''' <summary>
    ''' MySQL variant of the server builder. It follows the same steps, but identifiers are wrapped
    ''' in backticks, MySQL's quoting, where the other builders use square brackets.
    ''' </summary>
    Public Function AutoCreateParameterGroupFromTDataInMySQL(ByVal objGivenSqlDB As clsConnectionSQL, ByVal blnGivenShare As Boolean, ByVal strGivenMetaParameterTemplatePath As String) As Boolean
        '** create ONE new Parameter Group from TData
        '--What this function do-------------------------
        '-create Parameter Group: "All Parameter/CAS Values"
        Dim oleDBDataAdapter As New System.Data.OleDb.OleDbDataAdapter()
        Dim arrParameter As New ArrayList
        Dim arrGeneralGroupMeta As New ArrayList
        Dim oleCommand As New System.Data.OleDb.OleDbCommand
        Dim oleDBConnect As OleDbConnection ' setup the object for the ADODB.Connection() in VB.NET
        Dim myDataSet As New DataSet
        Dim strSQL As String

        Dim strFileName, strStartName, strAddOn As String
        Dim myRow As DataRow
        Dim I As Integer
        Dim strParameterName, strGroupName, strGroupPath, strCAS As String
        Dim oneGeneralGroup As clsGeneralGroup
        Dim oneParameter As clsParameter
        Dim strCasRemoveHiphen As String

        Dim strConnectionString As String

        Dim strDatasetNameOrDatasetServer As String

        Dim strDirectoryDB As String

        oleDBConnect = New OleDbConnection(objGivenSqlDB.ConnectionString)
        oleDBConnect.Open()
        oleCommand.Connection = oleDBConnect

        Try
            '** Get unique parameters from field [SUBSTANCE NAME]
            strSQL = _
               "SELECT `" & _
               astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
               "`, Max(`" & _
               astrReservedFieldTranslated_tData(TDATA_fields.CAS) & _
               "`) AS MaxOfCAS " & _
               "FROM `" & gTDATA & "` " & _
               "GROUP BY `" & _
               astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
               "` " & _
               "ORDER BY `" & _
               astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
               "`"
            oleDBDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleDBConnect)
            myDataSet.Clear()
            oleDBDataAdapter.Fill(myDataSet)

            If myDataSet Is Nothing Then
                Return False
            Else
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Return True

                Else

                    '*** check if dir exist
                    strDirectoryDB = MyProject.DirectoryOfMetaDataset & "\" & MyProject.ProjectCurrentSelectedDB
                    If Not System.IO.Directory.Exists(strDirectoryDB) Then
                        System.IO.Directory.CreateDirectory(strDirectoryDB)
                    End If

                    '*** get the default group path
                    Dim strGroupPathFileName As String
                    Dim strMetaGroupPath As String
                    strGroupPathFileName = ""
                    strMetaGroupPath = ""

                    '** get the default full path file name 
                    strDatasetNameOrDatasetServer = objGivenSqlDB.DatabaseName & "@" & objGivenSqlDB.ServerName

                    ' Passes DatabaseType.Sql like the server builder, so the default group path
                    ' is resolved the same way for both back ends.
                    If Not GetDefaultAllGroupPath(strDatasetNameOrDatasetServer, DatabaseType.Sql, True, strGroupPathFileName, strMetaGroupPath) Then
                        Return False
                    End If

                    arrGeneralGroupMeta.Clear()
                    oneGeneralGroup = New clsGeneralGroup(strMetaGroupPath, strGroupPathFileName, g_objEpiphinyConfig.DefaultUserName)
                    oneGeneralGroup.GroupListAsShared = blnGivenShare
                    oneGeneralGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
                    oneGeneralGroup.GroupDescription = "All unique Parameter/CAS pair based on real time data, maintained by EPIPHINY"
                    oneGeneralGroup.CreatedBy = "EPIPHINY"
                    oneGeneralGroup.LastModifiedBy = "EPIPHINY"

                    arrGeneralGroupMeta.Add(oneGeneralGroup)

                    arrParameter.Clear()

                    For I = 0 To myDataSet.Tables(0).Rows.Count - 1
                        myRow = myDataSet.Tables(0).Rows(I)
                        oneParameter = New clsParameter
                        oneParameter.ParameterName = myRow(astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName)).ToString
                        strCAS = myRow("MaxOfCAS").ToString
                        strCasRemoveHiphen = strCAS.Replace("-", "")
                        If Len(strCasRemoveHiphen) <> 0 Then
                            oneParameter.CasNum = strCasRemoveHiphen
                            oneParameter.AddAliasParameterCasNum(strCAS)
                        End If

                        arrParameter.Add(oneParameter)
                    Next I

                    '** save META by parameter group
                    If Not SaveParameterGroupSingle(arrParameter, True, strGroupPathFileName, oneGeneralGroup, False) Then
                        Return False
                    End If

                    arrGeneralGroupMeta(arrGeneralGroupMeta.Count - 1).SelfCheckAvailable()
                    If Not InsertAndSaveGeneralGroupAsArrayListToMeta("ParameterListMeta", arrGeneralGroupMeta, strGivenMetaParameterTemplatePath) Then
                        Return False
                    End If

                    Return True

                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Error in [FUNCTION_AutoCreateParameterGroupFromTDataInSql]" & vbNewLine & Err.Description, _
            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            oleDBConnect.Close()
        End Try

    End Function
    ''' <summary>
    ''' Oracle variant of the server builder. Identifiers are written unquoted, so the translated
    ''' field names and gTDATA must be valid bare identifiers for the statement to parse, and Oracle
    ''' matches bare identifiers in upper case.
    ''' </summary>
    Public Function AutoCreateParameterGroupFromTDataInOracle(ByVal objGivenSqlDB As clsConnectionSQL, ByVal blnGivenShare As Boolean, ByVal strGivenMetaParameterTemplatePath As String) As Boolean
        '** create ONE new Parameter Group from TData
        '--What this function do-------------------------
        '-create Parameter Group: "All Parameter/CAS Values"
        Dim oleDBDataAdapter As New System.Data.OleDb.OleDbDataAdapter()
        Dim arrParameter As New ArrayList
        Dim arrGeneralGroupMeta As New ArrayList
        Dim oleCommand As New System.Data.OleDb.OleDbCommand
        Dim oleDBConnect As OleDbConnection ' setup the object for the ADODB.Connection() in VB.NET
        Dim myDataSet As New DataSet
        Dim strSQL As String

        Dim strFileName, strStartName, strAddOn As String
        Dim myRow As DataRow
        Dim I As Integer
        Dim strParameterName, strGroupName, strGroupPath, strCAS As String
        Dim oneGeneralGroup As clsGeneralGroup
        Dim oneParameter As clsParameter
        Dim strCasRemoveHiphen As String

        Dim strConnectionString As String

        Dim strDatasetNameOrDatasetServer As String

        Dim strDirectoryDB As String

        oleDBConnect = New OleDbConnection(objGivenSqlDB.ConnectionString)
        oleDBConnect.Open()
        oleCommand.Connection = oleDBConnect

        Try
            '** Get unique parameters from field [SUBSTANCE NAME]
            strSQL = _
                "SELECT " & _
                astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
                ", Max(" & _
                astrReservedFieldTranslated_tData(TDATA_fields.CAS) & _
                ") AS MaxOfCAS " & _
                "FROM " & gTDATA & " " & _
                "GROUP BY " & _
                astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName) & _
                " " & _
                "ORDER BY " & _
                astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName)
            ' Apart from quoting, this is the same GROUP BY and Max query; the loop below reads
            ' the MaxOfCAS alias back by name.
            oleDBDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSQL, oleDBConnect)
            myDataSet.Clear()
            oleDBDataAdapter.Fill(myDataSet)

            If myDataSet Is Nothing Then
                Return False
            Else
                If myDataSet.Tables(0).Rows.Count = 0 Then
                    Return True

                Else

                    '*** check if dir exist
                    strDirectoryDB = MyProject.DirectoryOfMetaDataset & "\" & MyProject.ProjectCurrentSelectedDB
                    If Not System.IO.Directory.Exists(strDirectoryDB) Then
                        System.IO.Directory.CreateDirectory(strDirectoryDB)
                    End If

                    '*** get the default group path
                    Dim strGroupPathFileName As String
                    Dim strMetaGroupPath As String
                    strGroupPathFileName = ""
                    strMetaGroupPath = ""

                    '** get the default full path file name 
                    strDatasetNameOrDatasetServer = objGivenSqlDB.DatabaseName & "@" & objGivenSqlDB.ServerName

                    ' As in the other server builders, the key is 'database@server' and the type
                    ' passed is DatabaseType.Sql.
                    If Not GetDefaultAllGroupPath(strDatasetNameOrDatasetServer, DatabaseType.Sql, True, strGroupPathFileName, strMetaGroupPath) Then
                        Return False
                    End If

                    arrGeneralGroupMeta.Clear()
                    oneGeneralGroup = New clsGeneralGroup(strMetaGroupPath, strGroupPathFileName, g_objEpiphinyConfig.DefaultUserName)
                    oneGeneralGroup.GroupListAsShared = blnGivenShare
                    oneGeneralGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
                    oneGeneralGroup.GroupDescription = "All unique Parameter/CAS pair based on real time data, maintained by EPIPHINY"
                    oneGeneralGroup.CreatedBy = "EPIPHINY"
                    oneGeneralGroup.LastModifiedBy = "EPIPHINY"

                    arrGeneralGroupMeta.Add(oneGeneralGroup)

                    arrParameter.Clear()

                    For I = 0 To myDataSet.Tables(0).Rows.Count - 1
                        myRow = myDataSet.Tables(0).Rows(I)
                        oneParameter = New clsParameter
                        oneParameter.ParameterName = myRow(astrReservedFieldTranslated_tData(TDATA_fields.SubstanceName)).ToString
                        strCAS = myRow("MaxOfCAS").ToString
                        strCasRemoveHiphen = strCAS.Replace("-", "")
                        If Len(strCasRemoveHiphen) <> 0 Then
                            oneParameter.CasNum = strCasRemoveHiphen
                            oneParameter.AddAliasParameterCasNum(strCAS)
                        End If

                        arrParameter.Add(oneParameter)
                    Next I

                    '** save META by parameter group
                    If Not SaveParameterGroupSingle(arrParameter, True, strGroupPathFileName, oneGeneralGroup, False) Then
                        Return False
                    End If

                    arrGeneralGroupMeta(arrGeneralGroupMeta.Count - 1).SelfCheckAvailable()
                    If Not InsertAndSaveGeneralGroupAsArrayListToMeta("ParameterListMeta", arrGeneralGroupMeta, strGivenMetaParameterTemplatePath) Then
                        Return False
                    End If

                    Return True

                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Error in [FUNCTION_AutoCreateParameterGroupFromTDataInOracle]" & vbNewLine & Err.Description, _
            "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            oleDBConnect.Close()
        End Try

    End Function
    ''' <summary>
    ''' Reports whether the current dataset holds rows for a location, first by its main name alone
    ''' and then by that name together with all its alternative names. Returns True with a sentence
    ''' in strReturnMsg when either count is positive, and otherwise False with an empty message.
    ''' strGivenDatasetName only appears in the message, because both queries run against
    ''' g_objConnString.ConnectionString.
    ''' </summary>
    Public Function DatasetContainsLocation(ByVal strGivenDatasetName As String, ByVal objGivenLocation As clsLocation, ByRef strReturnMsg As String) As Boolean
        ' this function is to check if the given location or given locmem is inside the data set
        ' Input  Param: 
        '    a.) Given Dataset Name
        '    b.) Given Location, its alternative names are checked too
        ' Output Return: yes or no, msg and string
        ''V4.28.326 Single Quote handler
        Try
            strReturnMsg = ""
            Dim strLocationSelection As String
            Dim strTempAltName As String
            Dim strSQL As String
            Dim intAlt As Integer
            Dim strTemp As String
            Dim strCount As String

            ' The location name goes through the quote handler and is then joined straight after
            ' '=', so the WHERE clause and the message both use strTemp as the handler leaves it.
            ' The same clause is kept and extended with OR terms for the alternatives below.
            strTemp = objGivenLocation.LocationName.ToString
            g_objConnString.SingleQuoteHandlder(DatabaseType.Access, strTemp)
            strLocationSelection = " WHERE [" & astrReservedFieldTranslated_tData(TDATA_fields.Location) & "] = " & strTemp

            ' Counts matching ID values. The SQL is written with bracketed names and passed to
            ' TableAndFieldNameHandler with the current database type before it runs.
            strSQL = "SELECT Count(" & astrReservedFieldTranslated_tData(TDATA_fields.ID) & ") AS CountOfID FROM " & gTDATA & strLocationSelection
            g_objConnString.TableAndFieldNameHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, strSQL)

            strCount = ""
            ' The count arrives as text. An empty string or a zero leaves the message empty. Int
            ' converts the text to a number, and text that does not convert raises an exception
            ' that the Catch handles.
            If RunQueryGeneralWithScalarReturn(strSQL, g_objConnString.ConnectionString, strCount) Then
                If Len(strCount) > 0 Then
                    If Int(strCount) > 0 Then
                        strReturnMsg = "Location " & strTemp & " is found at Dataset " & strGivenDatasetName & " : " & strCount & " records"
                    End If
                End If
            End If

            ' intAlt starts at -1 to record whether the loop ran. A Visual Basic For leaves its
            ' counter one past the end, so 2 alternatives leave intAlt at 2, while no alternatives
            ' leave it at -1 and skip the second query.
            intAlt = -1
            strTempAltName = ""
            If objGivenLocation.AltNamesTotal > 0 Then
                For intAlt = 0 To objGivenLocation.AltNamesTotal - 1
                    strTempAltName = objGivenLocation.AltNames(intAlt).ToString
                    g_objConnString.SingleQuoteHandlder(MyProject.ProjectCurrentSelectedDBTypeIndex, strTempAltName)
                    ' Each alternative is ORed onto the main-name clause, so the second count
                    ' includes the rows the first query already counted. Example: main name Well A
                    ' with alternatives W-A and WA gives Location = Well A OR Location = W-A OR
                    ' Location = WA, each quoted as the handler returns it.
                    strLocationSelection = strLocationSelection & " OR [" & _
                                            astrReservedFieldTranslated_tData(TDATA_fields.Location) & "] = " & _
                                            strTempAltName
                Next intAlt
            End If

            If intAlt >= 0 Then
                strSQL = "SELECT Count(" & astrReservedFieldTranslated_tData(TDATA_fields.ID) & ") AS CountOfID FROM " & gTDATA & strLocationSelection
                g_objConnString.TableAndFieldNameHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, strSQL)

                strCount = ""
                If RunQueryGeneralWithScalarReturn(strSQL, g_objConnString.ConnectionString, strCount) Then
                    If Len(strCount) > 0 Then
                        If Int(strCount) > 0 Then
                            ' Worked cases: 5 rows by name and 7 with alternatives give '... : 5
                            ' records and 7 records with possible alternatives.' 0 by name and 3
                            ' with alternatives give a message that starts with a line break
                            ' followed by the full sentence.
                            If Len(strReturnMsg) = 0 Then
                                strReturnMsg = strReturnMsg & vbNewLine & "Location " & strTemp & " is found at Dataset " & strGivenDatasetName & _
                                " : " & strCount & " records with possible alternatives."
                            Else
                                strReturnMsg = strReturnMsg & " and " & strCount & " records with possible alternatives"
                            End If
                        End If
                    End If
                End If
            End If
            ' The closing full stop is added once here, and only a non-empty message makes the
            ' result True.
            If Len(strReturnMsg) > 0 Then
                strReturnMsg = strReturnMsg & "."
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, _
            "Error in [Function_DatasetContainsLocation]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Reads location-group names from the tSystem table of the connected database and fills the
    ''' check list with one new clsGeneralGroup per distinct group name, noting any renamed groups
    ''' in the rich text box. Uses the caller's open connection and neither opens nor closes it.
    ''' </summary>
    Public Function ExtractLocationGroupsFromTSystem(ByVal cnnCurrentDB As OleDbConnection, _
    ByVal strGivenDBPath As String, ByVal blnGivenShare As Boolean, _
    ByVal objGivenCheckListBox As CheckedListBox, _
    ByVal objGivenRichTextBox As RichTextBox) As Boolean
        '************************************************************************************************
        'PURPOSE:   Extract Location Groups information via System Table from GEMS database and BUILD clsGeneralGroups
        '               ready to be placed in the CheckListBox
        'INPUT:     1. cnnCurrentDB. Database ADO connection reference
        '           2. strGivenDBPath. File path to the access database
        'RETURN:    True or False
        '************************************************************************************************
        Dim oleDBCmd As New OleDbCommand
        Dim oleDBDataAdapter As New OleDbDataAdapter
        Dim strSQL As String
        Dim myDataSet As New DataSet
        Dim oneDataRow As DataRow
        Dim I As Integer
        Dim strTemp, strLastGoodGroupName, strTempGroupName As String
        Dim objTempGroup As clsGeneralGroup
        'V2.11
        oleDBCmd.Connection = cnnCurrentDB
        Try
            '***************
            strSQL = _
            "SELECT tSystem.Data AS GroupName, tSystem.Qualifier As LocationName " & _
            " FROM(tSystem) " & _
            " GROUP BY tSystem.Category, tSystem.Data, tSystem.Qualifier " & _
            "HAVING(((tSystem.Category) = 'LocationGroups') And ((tSystem.Data) <> [tSystem].[Qualifier])) " & _
            " ORDER BY tSystem.Data, tSystem.Qualifier"
            ' Keeps rows whose Category is 'LocationGroups' and whose Data differs from Qualifier,
            ' and groups them so each group and location pair appears once. The rows are sorted by
            ' group, then location, which puts all rows of one group next to each other. The loop
            ' below relies on that order to create each group once.
            oleDBDataAdapter.SelectCommand = New OleDbCommand(strSQL, cnnCurrentDB)

            myDataSet.Clear()
            oleDBDataAdapter.Fill(myDataSet)

            If myDataSet Is Nothing Then
                Return False
            End If

            ' With no rows the function returns True before the list is cleared, so any items
            ' already in the check list stay.
            If myDataSet.Tables(0).Rows.Count = 0 Then
                Return True
            End If

            ' Starting from an empty name means the first row always begins a new group, unless
            ' its own group name is empty.
            strLastGoodGroupName = ""
            objGivenCheckListBox.Items.Clear()
            '******************
            '** There suppose to be no double names

            For I = 0 To myDataSet.Tables(0).Rows.Count - 1
                oneDataRow = myDataSet.Tables(0).Rows(I)
                strTemp = oneDataRow("GroupName").ToString()
                strTempGroupName = strTemp

                ' The comparison ignores case, so 'North' followed by 'NORTH' counts as one group
                ' and only the first spelling is added. PassNameChecking is given
                ' strTempGroupName, and any change it makes there is used below as the cleaned
                ' name; a False result adds the rename note.
                If strTemp.ToUpper <> strLastGoodGroupName.ToUpper Then
                    'V4.00.322 for GS preview
                    If Not PassNameChecking(strTempGroupName, False) Then
                        ' Appends one line per renamed group, starting with a line break, to
                        ' whatever text the box already holds.
                        objGivenRichTextBox.Text = objGivenRichTextBox.Text & _
                        vbNewLine & "Location Group Name changed from " & strTemp & _
                        " to " & strTempGroupName
                    End If
                    ' The group file is the meta location directory plus the possibly renamed name
                    ' with .xml; e.g. 'North Wells' becomes DirectoryOfMetaLocation\North
                    ' Wells.xml. The same name is the first constructor argument.
                    objTempGroup = New clsGeneralGroup(strTempGroupName, MyProject.DirectoryOfMetaLocation & "\" & strTempGroupName & _
                    ".xml", g_objEpiphinyConfig.DefaultUserName)
                    objTempGroup.GroupListAsShared = blnGivenShare
                    objTempGroup.DataSetPath = strGivenDBPath
                    objTempGroup.GroupDescription = "Extracted from GEMS database system table (tSystem)"
                    objTempGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
                    objTempGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

                    ' When the name was changed, TempFlag marks the group, and TempText keeps the
                    ' original tSystem name beside the cleaned one.
                    If strTempGroupName <> strTemp Then
                        objTempGroup.TempFlag = True
                        objTempGroup.TempText = strTemp
                    End If
                    ' The raw name is remembered, not the cleaned one, because the next row is
                    ' compared against the raw value read from the table.
                    strLastGoodGroupName = strTemp

                    ' The group object itself is added to the list, not its name, so the selected
                    ' items carry all of the metadata set above.
                    objGivenCheckListBox.Items.Add(objTempGroup)

                End If

            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description & vbNewLine & _
            "Error @ [Function_ExtractLocationGroupFromTSystem]", _
            "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Module
End Namespace
