' Builds location groups and limit sets from database tables. Each location method runs a grouped
' SELECT so that each distinct location appears once, turns each row into a clsLocation, and
' writes the list to a group file with SaveLocationGroupSingle. It then calls SelfCheckAvailable
' on the new clsGeneralGroup and registers that group in the "LocationListMeta" metadata through
' InsertAndSaveGeneralGroupAsArrayListToMeta. These steps run in that order, and the first one
' that fails makes the method return False. An empty query result returns True and writes nothing.
' ExtractLimitsFromGEMS works on a connection the caller supplies, creating one clsLimitsFile per
' regulation and adding it to a CheckedListBox.
Imports System.IO
Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup

#Region "Location groups from tSystem and TData, limits from GEMS"


    ''' <summary>
    ''' Copies one named group from tSystem into a new location group file. Only rows with Category
    ''' 'LocationGroups' and Data equal to the given name are read, and rows whose Qualifier equals
    ''' Data are dropped. GROUP BY collapses repeated rows. Example: rows (North, North), (North,
    ''' MW-1), (North, MW-1), (North, MW-2) give the locations MW-1 and MW-2.
    ''' </summary>
    Public Function ExtractLocationGroupsFromTSystemByName(ByVal strGivenDBPath As String, ByVal blnGivenShare As Boolean, ByVal strGivenOriginalName As String, ByVal strGivenNewName As String) As Boolean
        Dim theSqlDataAdapter As New OleDb.OleDbDataAdapter
        Dim theSqlCommand As New OleDb.OleDbCommand
        Dim theSqlConn As OleDb.OleDbConnection
        Dim DS As New DataSet
        Dim theDataRow As DataRow
        Dim strSqlString As String

        Dim intRecordCount As Integer
        Dim i As Integer

        Dim blnImportSuccess As Boolean
        Dim arraySystemList As New ArrayList
        Dim arrayLocationList As New ArrayList
        Dim objNewLocationList As clsGeneralGroup
        Dim objNewLocationItem As clsLocation

        ' The path is set on the shared global connection-string object, not on a local one, so it
        ' stays set after this function returns.
        g_objConnString.ConnectionFilePath = strGivenDBPath
        Dim sConnectionString As String = g_objConnString.ConnectionString
        theSqlConn = New OleDb.OleDbConnection(sConnectionString)

        ' Open is outside the Try, so a failure to open goes to the caller as an exception instead
        ' of reaching the message box below.
        theSqlConn.Open()

        theSqlCommand.Connection = theSqlConn


        Try
            ' OleDb binds "?" placeholders by position, so the single parameter added below fills
            ' this one placeholder whatever name it is given.
            strSqlString = "SELECT " & _
                                "tSystem.Data AS GroupName, tSystem.Qualifier As LocationName " & _
                            " FROM(tSystem) " & _
                            " WHERE tSystem.Data = ? " & _
                            "GROUP BY tSystem.Category, tSystem.Data, tSystem.Qualifier HAVING(((tSystem.Category) = 'LocationGroups') And ((tSystem.Data) <> [tSystem].[Qualifier])) " & _
                            " ORDER BY tSystem.Data, tSystem.Qualifier"


            theSqlDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSqlString, theSqlConn)
            theSqlDataAdapter.SelectCommand.Parameters.AddWithValue("@GroupName", strGivenOriginalName)

            ' Fill creates Tables(0) from the SELECT, and the checks below read that table.
            DS.Clear()
            theSqlDataAdapter.Fill(DS)
            If DS Is Nothing Then
                Return False
            ElseIf DS.Tables(0).Rows.Count = 0 Then
                Return True
            End If

            arraySystemList.Clear()
            arrayLocationList.Clear()

            ' The group file goes to DirectoryOfMetaLocation\<new name>.xml. For example, the new
            ' name "North" gives "...\North.xml", and that path is read back below through
            ' GroupListPath.
            objNewLocationList = New clsGeneralGroup(strGivenNewName, MyProject.DirectoryOfMetaLocation & "\" & strGivenNewName & ".xml", g_objEpiphinyConfig.DefaultUserName)
            objNewLocationList.GroupListAsShared = blnGivenShare
            objNewLocationList.DataSetPath = strGivenDBPath
            objNewLocationList.GroupDescription = "Extracted from GEMS database system table (tSystem)"
            objNewLocationList.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objNewLocationList.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

            ' The meta call takes a list, so this one-item list carries the single new group.
            arraySystemList.Add(objNewLocationList)
            For intRecordCount = 0 To DS.Tables(0).Rows.Count - 1
                theDataRow = DS.Tables(0).Rows(intRecordCount)
                objNewLocationItem = New clsLocation
                objNewLocationItem.LocationName = theDataRow("LocationName").ToString
                arrayLocationList.Add(objNewLocationItem)
            Next
            ' The file is saved before the group is checked and registered, so a failed save
            ' leaves the metadata untouched.
            If SaveLocationGroupSingle(arrayLocationList, True, objNewLocationList.GroupListPath, objNewLocationList, False) Then
                objNewLocationList.SelfCheckAvailable()
                If Not InsertAndSaveGeneralGroupAsArrayListToMeta("LocationListMeta", arraySystemList, MyProject.MetaLocationTemplate) Then
                    Return False
                End If
            Else : Return False
            End If


            Return True
        Catch ex As Exception
            ' Inside a Catch block, the VB Err object holds the caught exception, so
            ' Err.Description is that exception's message.
            MessageBox.Show(Err.Description & vbCrLf & "Error @ [Function_ExtractLocationGroupsFromTSystemByName]", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally runs on every exit from the Try, including the early Returns, so the
            ' connection opened above is closed each time.
            theSqlConn.Close()
        End Try

    End Function
    ''' <summary>
    ''' Builds the program-maintained "all locations" group from the distinct location values in the
    ''' data table, with coordinates taken from the location table. GetDefaultAllGroupPath, called
    ''' with mode 0 and the database file path, gives the group's meta path and name through its
    ''' last two arguments.
    ''' </summary>
    Public Function AutoCreateLocationGroupFromTDataInAccess(ByVal strGivenDBPath As String, ByVal blnGivenShare As Boolean, ByVal strGivenMetaLocationTemplatePath As String) As Boolean
        Dim theSqlDataAdapter As OleDb.OleDbDataAdapter
        Dim theSqlCommand As OleDb.OleDbCommand
        Dim theSqlConn As OleDb.OleDbConnection
        Dim DS As DataSet
        Dim theDataRow As DataRow
        Dim strSqlString As String

        Dim intRecordCount As Integer
        Dim i As Integer

        Dim blnImportSuccess As Boolean
        Dim arraySystemList As ArrayList
        Dim arrayLocationList As ArrayList
        Dim strLocationMetaPath As String = ""
        Dim strLocationListName As String = ""
        Dim objNewLocationList As clsGeneralGroup
        Dim objNewLocationItem As clsLocation


        ' This runs before any connection is opened, so if it fails the function returns without
        ' touching the database.
        If Not GetDefaultAllGroupPath(strGivenDBPath, 0, False, strLocationMetaPath, strLocationListName) Then
            Return False
        End If

        theSqlDataAdapter = New OleDb.OleDbDataAdapter
        theSqlCommand = New OleDb.OleDbCommand
        DS = New DataSet

        arraySystemList = New ArrayList
        arrayLocationList = New ArrayList

        g_objConnString.ConnectionFilePath = strGivenDBPath
        Dim sConnectionString As String = g_objConnString.ConnectionString
        theSqlConn = New OleDb.OleDbConnection(sConnectionString)

        theSqlConn.Open()

        theSqlCommand.Connection = theSqlConn


        Try
            ' The LEFT JOIN keeps data locations that have no location-table row. Their three
            ' coordinate columns come back empty and are skipped by the Len checks below. Grouping
            ' on the name plus all three columns means that a location with two differing
            ' location-table rows yields two rows. For example, MW-1 at (100, 200) and (101, 200)
            ' becomes two clsLocation entries with the same name.
            strSqlString = "SELECT " & _
                                "[" & astrReservedFieldTranslated_tData(2) & "], " & _
                                "[" & astrReservedFieldTranslated_tblLocation(2) & "], " & _
                                "[" & astrReservedFieldTranslated_tblLocation(3) & "], " & _
                                "[" & astrReservedFieldTranslated_tblLocation(4) & "] " & _
                            " FROM [" & _
                                gTDATA & "] LEFT JOIN [" & gTLOCATION & "] ON [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & _
                                "] = [" & gTLOCATION & "].[" & astrReservedFieldTranslated_tblLocation(1) & "] " & _
                            " GROUP BY [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & _
                                "], [" & astrReservedFieldTranslated_tblLocation(2) & "], [" & astrReservedFieldTranslated_tblLocation(3) & _
                                "], [" & astrReservedFieldTranslated_tblLocation(4) & "] " & _
                            " ORDER BY [" & astrReservedFieldTranslated_tData(2) & "]"

            ' The field and table names are built into the string in brackets, so the command
            ' takes no parameters.
            theSqlDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSqlString, theSqlConn)

            DS.Clear()
            theSqlDataAdapter.Fill(DS)
            If DS Is Nothing Then
                Return False
            ElseIf DS.Tables(0).Rows.Count = 0 Then
                Return True
            End If

            arraySystemList.Clear()

            objNewLocationList = New clsGeneralGroup(strLocationListName, strLocationMetaPath, g_objEpiphinyConfig.DefaultUserName)
            objNewLocationList.GroupListAsShared = blnGivenShare
            objNewLocationList.DataSetPath = strGivenDBPath
            objNewLocationList.GroupDescription = "All unique SampleLocation based on real time data, maintained by EPIPHINY"
            objNewLocationList.CreatedBy = "EPIPHINY"
            objNewLocationList.LastModifiedBy = "EPIPHINY"

            arraySystemList.Add(objNewLocationList)

            arrayLocationList.Clear()

            ' Rows come back ordered by location name, and the group keeps that order.
            For intRecordCount = 0 To DS.Tables(0).Rows.Count - 1
                theDataRow = DS.Tables(0).Rows(intRecordCount)
                objNewLocationItem = New clsLocation
                ' The column used for the data-table location value is read into LocationName, and
                ' the other three columns come from the joined location table.
                objNewLocationItem.LocationName = theDataRow(astrReservedFieldTranslated_tData(2)).ToString
                ' East is set only when the text is not empty and passes IsNumeric. For example,
                ' "512345.6" becomes 512345.6, while "N/A" or an empty join result leaves the
                ' property as clsLocation initialises it.
                If Len(theDataRow(astrReservedFieldTranslated_tblLocation(2)).ToString) > 0 Then
                    If IsNumeric(theDataRow(astrReservedFieldTranslated_tblLocation(2)).ToString) Then _
                        objNewLocationItem.LocationEast = CDbl(theDataRow(astrReservedFieldTranslated_tblLocation(2)).ToString)
                End If
                ' North follows the same rule as East: it is set only for text that is not empty
                ' and is numeric.
                If Len(theDataRow(astrReservedFieldTranslated_tblLocation(3)).ToString) > 0 Then
                    If IsNumeric(theDataRow(astrReservedFieldTranslated_tblLocation(3)).ToString) Then _
                        objNewLocationItem.LocationNorth = CDbl(theDataRow(astrReservedFieldTranslated_tblLocation(3)).ToString)
                End If
                ' The coordinate-system name is copied as text whenever it is not empty, with no
                ' format check.
                If Len(theDataRow(astrReservedFieldTranslated_tblLocation(4)).ToString) > 0 Then _
                    objNewLocationItem.LocationCoordinatesName = theDataRow(astrReservedFieldTranslated_tblLocation(4)).ToString
                arrayLocationList.Add(objNewLocationItem)
            Next

            ' Here the group file is saved at strLocationMetaPath, the same path given to the
            ' clsGeneralGroup constructor.
            If Not SaveLocationGroupSingle(arrayLocationList, True, strLocationMetaPath, objNewLocationList, False) Then : Return False
            End If

            ' The last list item is objNewLocationList, the only group added. Because ArrayList
            ' items are typed Object, this call is late-bound.
            arraySystemList(arraySystemList.Count - 1).SelfCheckAvailable()

            ' The metadata template path comes from the caller here, where the tSystem extraction
            ' uses MyProject.MetaLocationTemplate.
            If Not InsertAndSaveGeneralGroupAsArrayListToMeta("LocationListMeta", arraySystemList, strGivenMetaLocationTemplatePath) Then
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error in [FUNCTION_AutoCreateLocationGroupFromTDataInAccess]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            theSqlConn.Close()
        End Try


    End Function
    ''' <summary>
    ''' Builds the all-locations group over an OleDb connection described by clsConnectionSQL. It
    ''' reads only the distinct location names, with no coordinates. The group is looked up with
    ''' mode 1 under the key "&lt;DatabaseName&gt;@&lt;ServerName&gt;", for example "Field@srv01".
    ''' DataSetPath is set to the project's currently selected database, not to a file path.
    ''' </summary>
    Public Function AutoCreateLocationGroupFromTDataInSql(ByVal objGivenSqlDB As clsConnectionSQL, ByVal blnGivenShare As Boolean, ByVal strGivenMetaLocationTemplatePath As String) As Boolean
        Dim theSqlDataAdapter As New OleDb.OleDbDataAdapter
        Dim theSqlCommand As New OleDb.OleDbCommand
        Dim theSqlConn As OleDb.OleDbConnection
        Dim DS As New DataSet
        Dim theDataRow As DataRow
        Dim strSqlString As String

        Dim intRecordCount As Integer
        Dim i As Integer

        Dim blnImportSuccess As Boolean
        Dim arraySystemList As New ArrayList
        Dim arrayLocationList As New ArrayList
        Dim strLocationMetaPath As String = ""
        Dim strLocationListName As String = ""
        Dim objNewLocationList As clsGeneralGroup
        Dim objNewLocationItem As clsLocation

        ' The connection string comes straight from the supplied object, and the shared
        ' g_objConnString is not changed.
        theSqlConn = New OleDb.OleDbConnection(objGivenSqlDB.ConnectionString)
        theSqlConn.Open()

        theSqlCommand.Connection = theSqlConn


        Try
            ' Grouping on the single location column gives one row per distinct name, sorted by
            ' that name.
            strSqlString = "SELECT [" & astrReservedFieldTranslated_tData(2) & "] FROM [" & _
                gTDATA & "] GROUP BY [" & astrReservedFieldTranslated_tData(2) & "] ORDER BY [" & _
                    astrReservedFieldTranslated_tData(2) & "]"
            theSqlDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSqlString, theSqlConn)

            DS.Clear()
            theSqlDataAdapter.Fill(DS)
            If DS Is Nothing Then
                Return False
            ElseIf DS.Tables(0).Rows.Count = 0 Then
                Return True
            End If

            ' This folder sits under DirectoryOfMetaDataset and is named after the selected
            ' database. It is created only after the query returns rows, so an empty result
            ' creates no folder.
            Dim strGroupMetaDatasetPath As String = MyProject.DirectoryOfMetaDataset & "\" & MyProject.ProjectCurrentSelectedDB

            If Not Directory.Exists(strGroupMetaDatasetPath) Then : Directory.CreateDirectory(strGroupMetaDatasetPath)
            End If

            ' now select a group name and make file 


            If Not GetDefaultAllGroupPath(objGivenSqlDB.DatabaseName & "@" & objGivenSqlDB.ServerName, 1, False, strLocationMetaPath, strLocationListName) Then
                Return False
            End If

            arraySystemList.Clear()
            objNewLocationList = New clsGeneralGroup(strLocationListName, strLocationMetaPath, g_objEpiphinyConfig.DefaultUserName)
            objNewLocationList.GroupListAsShared = blnGivenShare
            objNewLocationList.DataSetPath = MyProject.ProjectCurrentSelectedDB
            objNewLocationList.GroupDescription = "All unique SampleLocation based on real time data, maintained by EPIPHINY"
            objNewLocationList.CreatedBy = "EPIPHINY"
            objNewLocationList.LastModifiedBy = "EPIPHINY"

            arraySystemList.Add(objNewLocationList)

            arrayLocationList.Clear()

            For intRecordCount = 0 To DS.Tables(0).Rows.Count - 1
                theDataRow = DS.Tables(0).Rows(intRecordCount)
                objNewLocationItem = New clsLocation
                ' Only the name is filled in, so each location keeps clsLocation's own default
                ' coordinates.
                objNewLocationItem.LocationName = theDataRow(astrReservedFieldTranslated_tData(2)).ToString
                arrayLocationList.Add(objNewLocationItem)
            Next

            ' The group file is written before the group is checked and registered. If the write
            ' fails, the metadata is left as it was.
            If Not SaveLocationGroupSingle(arrayLocationList, True, strLocationMetaPath, objNewLocationList, False) Then : Return False
            End If

            arraySystemList(arraySystemList.Count - 1).SelfCheckAvailable()
            ' InsertAndSaveGeneralGroupAsArrayListToMeta adds the one-item list to the
            ' "LocationListMeta" section using the caller's template.
            If Not InsertAndSaveGeneralGroupAsArrayListToMeta("LocationListMeta", arraySystemList, strGivenMetaLocationTemplatePath) Then
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error in [FUNCTION_AutoCreateLocationGroupFromTDataInSql]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            theSqlConn.Close()
        End Try


    End Function
    ''' <summary>
    ''' Works the same way as the SQL variant but quotes identifiers with backquotes instead of
    ''' square brackets. Otherwise it runs the same distinct-name query and the same folder, save
    ''' and meta steps in the same order.
    ''' </summary>
    Public Function AutoCreateLocationGroupFromTDataInMySQL(ByVal objGivenSqlDB As clsConnectionSQL, ByVal blnGivenShare As Boolean, ByVal strGivenMetaLocationTemplatePath As String) As Boolean
        Dim theSqlDataAdapter As New OleDb.OleDbDataAdapter
        Dim theSqlCommand As New OleDb.OleDbCommand
        Dim theSqlConn As OleDb.OleDbConnection
        Dim DS As New DataSet
        Dim theDataRow As DataRow
        Dim strSqlString As String

        Dim intRecordCount As Integer
        Dim i As Integer

        Dim blnImportSuccess As Boolean
        Dim arraySystemList As New ArrayList
        Dim arrayLocationList As New ArrayList
        Dim strLocationMetaPath As String = ""
        Dim strLocationListName As String = ""
        Dim objNewLocationList As clsGeneralGroup
        Dim objNewLocationItem As clsLocation

        theSqlConn = New OleDb.OleDbConnection(objGivenSqlDB.ConnectionString)
        theSqlConn.Open()

        theSqlCommand.Connection = theSqlConn


        Try
            ' The backquoted names give one row per distinct location value, sorted by that value.
            strSqlString = "SELECT `" & astrReservedFieldTranslated_tData(2) & "` FROM `" & _
                gTDATA & "` GROUP BY `" & astrReservedFieldTranslated_tData(2) & "` ORDER BY `" & _
                    astrReservedFieldTranslated_tData(2) & "`"
            theSqlDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSqlString, theSqlConn)

            DS.Clear()
            theSqlDataAdapter.Fill(DS)
            If DS Is Nothing Then
                Return False
            ElseIf DS.Tables(0).Rows.Count = 0 Then
                Return True
            End If

            ' The folder is named after the selected database and is created only once the query
            ' has returned rows.
            Dim strGroupMetaDatasetPath As String = MyProject.DirectoryOfMetaDataset & "\" & MyProject.ProjectCurrentSelectedDB

            If Not Directory.Exists(strGroupMetaDatasetPath) Then : Directory.CreateDirectory(strGroupMetaDatasetPath)
            End If

            ' now select a group name and make file 


            If Not GetDefaultAllGroupPath(objGivenSqlDB.DatabaseName & "@" & objGivenSqlDB.ServerName, 1, False, strLocationMetaPath, strLocationListName) Then
                Return False
            End If

            arraySystemList.Clear()
            objNewLocationList = New clsGeneralGroup(strLocationListName, strLocationMetaPath, g_objEpiphinyConfig.DefaultUserName)
            objNewLocationList.GroupListAsShared = blnGivenShare
            objNewLocationList.DataSetPath = MyProject.ProjectCurrentSelectedDB
            objNewLocationList.GroupDescription = "All unique SampleLocation based on real time data, maintained by EPIPHINY"
            objNewLocationList.CreatedBy = "EPIPHINY"
            objNewLocationList.LastModifiedBy = "EPIPHINY"

            arraySystemList.Add(objNewLocationList)

            arrayLocationList.Clear()

            For intRecordCount = 0 To DS.Tables(0).Rows.Count - 1
                theDataRow = DS.Tables(0).Rows(intRecordCount)
                objNewLocationItem = New clsLocation
                objNewLocationItem.LocationName = theDataRow(astrReservedFieldTranslated_tData(2)).ToString
                arrayLocationList.Add(objNewLocationItem)
            Next

            ' The save comes before the check and the meta registration, so a failure stops before
            ' the metadata changes.
            If Not SaveLocationGroupSingle(arrayLocationList, True, strLocationMetaPath, objNewLocationList, False) Then : Return False
            End If

            arraySystemList(arraySystemList.Count - 1).SelfCheckAvailable()
            If Not InsertAndSaveGeneralGroupAsArrayListToMeta("LocationListMeta", arraySystemList, strGivenMetaLocationTemplatePath) Then
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error in [FUNCTION_AutoCreateLocationGroupFromTDataInSql]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            theSqlConn.Close()
        End Try


    End Function
    ''' <summary>
    ''' Builds the same coordinate-joined query as the file-database version, then passes it to
    ''' TableAndFieldNameHandler with the selected database type index before running it. Rows are
    ''' mapped to locations exactly as in the file-database version, and the group is keyed by
    ''' "&lt;DatabaseName&gt;@&lt;ServerName&gt;" with mode 1.
    ''' </summary>
    Public Function AutoCreateLocationGroupFromTDataInOracle(ByVal objGivenSqlDB As clsConnectionSQL, ByVal blnGivenShare As Boolean, ByVal strGivenMetaLocationTemplatePath As String) As Boolean
        Dim theSqlDataAdapter As New OleDb.OleDbDataAdapter
        Dim theSqlCommand As New OleDb.OleDbCommand
        Dim theSqlConn As OleDb.OleDbConnection
        Dim DS As New DataSet
        Dim theDataRow As DataRow
        Dim strSqlString As String

        Dim intRecordCount As Integer
        Dim i As Integer

        Dim blnImportSuccess As Boolean
        Dim arraySystemList As New ArrayList
        Dim arrayLocationList As New ArrayList
        Dim strLocationMetaPath As String = ""
        Dim strLocationListName As String = ""
        Dim objNewLocationList As clsGeneralGroup
        Dim objNewLocationItem As clsLocation

        theSqlConn = New OleDb.OleDbConnection(objGivenSqlDB.ConnectionString)
        theSqlConn.Open()

        theSqlCommand.Connection = theSqlConn


        Try
            ' The bracketed join and GROUP BY match the file-database query, so a location with
            ' differing coordinate rows gives several entries here as well.
            strSqlString = "SELECT " & _
                                "[" & astrReservedFieldTranslated_tData(2) & "], " & _
                                "[" & astrReservedFieldTranslated_tblLocation(2) & "], " & _
                                "[" & astrReservedFieldTranslated_tblLocation(3) & "], " & _
                                "[" & astrReservedFieldTranslated_tblLocation(4) & "] " & _
                            " FROM [" & _
                                gTDATA & "] LEFT JOIN [" & gTLOCATION & "] ON [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & _
                                "] = [" & gTLOCATION & "].[" & astrReservedFieldTranslated_tblLocation(1) & "] " & _
                            " GROUP BY [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & _
                                "], [" & astrReservedFieldTranslated_tblLocation(2) & "], [" & astrReservedFieldTranslated_tblLocation(3) & _
                                "], [" & astrReservedFieldTranslated_tblLocation(4) & "] " & _
                            " ORDER BY [" & astrReservedFieldTranslated_tData(2) & "]"
            ' The command below is built from strSqlString after this call, so the statement that
            ' runs is the one this handler leaves in that variable.
            g_objConnString.TableAndFieldNameHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, strSqlString)
            theSqlDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSqlString, theSqlConn)

            DS.Clear()
            theSqlDataAdapter.Fill(DS)
            If DS Is Nothing Then
                Return False
            ElseIf DS.Tables(0).Rows.Count = 0 Then
                Return True
            End If

            ' The folder is created only after rows have come back, so an empty result leaves the
            ' file system unchanged.
            Dim strGroupMetaDatasetPath As String = MyProject.DirectoryOfMetaDataset & "\" & MyProject.ProjectCurrentSelectedDB

            If Not Directory.Exists(strGroupMetaDatasetPath) Then : Directory.CreateDirectory(strGroupMetaDatasetPath)
            End If

            ' now select a group name and make file 


            If Not GetDefaultAllGroupPath(objGivenSqlDB.DatabaseName & "@" & objGivenSqlDB.ServerName, 1, False, strLocationMetaPath, strLocationListName) Then
                Return False
            End If

            arraySystemList.Clear()
            objNewLocationList = New clsGeneralGroup(strLocationListName, strLocationMetaPath, g_objEpiphinyConfig.DefaultUserName)
            objNewLocationList.GroupListAsShared = blnGivenShare
            objNewLocationList.DataSetPath = MyProject.ProjectCurrentSelectedDB
            objNewLocationList.GroupDescription = "All unique SampleLocation based on real time data, maintained by EPIPHINY"
            objNewLocationList.CreatedBy = "EPIPHINY"
            objNewLocationList.LastModifiedBy = "EPIPHINY"

            arraySystemList.Add(objNewLocationList)

            arrayLocationList.Clear()

            For intRecordCount = 0 To DS.Tables(0).Rows.Count - 1
                theDataRow = DS.Tables(0).Rows(intRecordCount)
                objNewLocationItem = New clsLocation
                objNewLocationItem.LocationName = theDataRow(astrReservedFieldTranslated_tData(2)).ToString
                ' Coordinates follow the same rules as in the file-database version: numeric,
                ' non-empty text sets East and North, and a non-empty value sets the
                ' coordinate-system name.
                If Len(theDataRow(astrReservedFieldTranslated_tblLocation(2)).ToString) > 0 Then
                    If IsNumeric(theDataRow(astrReservedFieldTranslated_tblLocation(2)).ToString) Then _
                        objNewLocationItem.LocationEast = CDbl(theDataRow(astrReservedFieldTranslated_tblLocation(2)).ToString)
                End If
                If Len(theDataRow(astrReservedFieldTranslated_tblLocation(3)).ToString) > 0 Then
                    If IsNumeric(theDataRow(astrReservedFieldTranslated_tblLocation(3)).ToString) Then _
                        objNewLocationItem.LocationNorth = CDbl(theDataRow(astrReservedFieldTranslated_tblLocation(3)).ToString)
                End If
                If Len(theDataRow(astrReservedFieldTranslated_tblLocation(4)).ToString) > 0 Then _
                    objNewLocationItem.LocationCoordinatesName = theDataRow(astrReservedFieldTranslated_tblLocation(4)).ToString
                arrayLocationList.Add(objNewLocationItem)
            Next

            If Not SaveLocationGroupSingle(arrayLocationList, True, strLocationMetaPath, objNewLocationList, False) Then : Return False
            End If

            ' Late-bound call on the single group that was just added to the list.
            arraySystemList(arraySystemList.Count - 1).SelfCheckAvailable()

            If Not InsertAndSaveGeneralGroupAsArrayListToMeta("LocationListMeta", arraySystemList, strGivenMetaLocationTemplatePath) Then
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error in [FUNCTION_AutoCreateLocationGroupFromTDataInOracle]", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            theSqlConn.Close()
        End Try


    End Function
    ''' <summary>
    ''' Lists the regulations found in tLimits as clsLimitsFile items in the given CheckedListBox.
    ''' The query runs on the caller's open connection, and this function neither opens nor closes
    ''' it. HAVING drops rows with a null Regulation, Medium, Limit or Units, and GROUP BY merges
    ''' fully identical rows.
    ''' </summary>
    Public Function ExtractLimitsFromGEMS(ByVal cnnCurrentDB As OleDb.OleDbConnection, ByVal objGivenCheckListBox As CheckedListBox) As Boolean
        Dim theSqlDataAdapter As New OleDb.OleDbDataAdapter
        Dim theSqlCommand As New OleDb.OleDbCommand
        Dim DS As New DataSet
        Dim theDataRow As DataRow
        Dim strSqlString As String


        Dim intRecordCount As Integer
        Dim i As Integer

        Dim objTempLimitsFile As clsLimitsFile

        'INITIALIZATION
        Dim arrayLimitsList As New ArrayList
        Dim strRegulationName As String
        Dim strLastRegulationName As String
        Dim strTempMajorMedium As String

        Dim intLimitSetLimitCount As Integer
        Dim intLimitSetRegulationCount As Integer

        Dim blnFirstAcquire As Boolean
        Dim arrayLimitCountForEachLimitSetList As New ArrayList


        Dim strThisRegulation As String
        Dim strThisMedium As String
        'END OF INITIALIZATION


        theSqlCommand.Connection = cnnCurrentDB


        Try
            ' ORDER BY covers only Regulation, so rows of one regulation are adjacent but their
            ' order within it is left to the database.
            strSqlString = "SELECT tLimits.Regulation, tLimits.Parameter, tLimits.OriginalName, tLimits.CAS AS CasNum, " & _
                            "tLimits.Medium, tLimits.Limit, tLimits.Units,  tLimits.Qual, tLimits.Status, tLimits.IssuedDate " & _
                            "FROM(tLimits) " & _
                            "GROUP BY tLimits.Regulation, tLimits.Parameter, tLimits.OriginalName, tLimits.CAS, tLimits.Medium, tLimits.Limit, tLimits.Units,  tLimits.Qual, tLimits.Status, tLimits.IssuedDate " & _
                            "HAVING ((Not (tLimits.Regulation) Is Null) AND (Not (tLimits.Medium) Is Null) AND (Not (tLimits.Limit) Is Null) AND (Not (tLimits.Units) Is Null)) " & _
                            "ORDER BY tLimits.Regulation"


            theSqlDataAdapter.SelectCommand = New OleDb.OleDbCommand(strSqlString, cnnCurrentDB)

            DS.Clear()
            theSqlDataAdapter.Fill(DS)

            ' An empty result returns True and adds nothing to the list box.
            If DS Is Nothing Then
                Return False
            ElseIf DS.Tables(0).Rows.Count = 0 Then
                Return True
            End If

            ' Each entry records how many rows one regulation had. The first change of regulation
            ' adds the starting count of 0, so for rows A, A, B the list ends as [0, 2, 1].
            arrayLimitCountForEachLimitSetList = New ArrayList

            blnFirstAcquire = False
            strLastRegulationName = ""
            intLimitSetRegulationCount = 0
            intLimitSetLimitCount = 0

            For intRecordCount = 0 To DS.Tables(0).Rows.Count - 1
                theDataRow = DS.Tables(0).Rows(intRecordCount)

                strThisRegulation = theDataRow("Regulation").ToString
                strThisMedium = theDataRow("Medium").ToString

                ' Names are compared case-insensitively, so "epa" directly after "EPA" continues
                ' the same set instead of starting a new one.
                If strThisRegulation.ToUpper <> strLastRegulationName.ToUpper Then
                    arrayLimitCountForEachLimitSetList.Add(intLimitSetLimitCount)
                    intLimitSetRegulationCount = intLimitSetRegulationCount + 1

                    intLimitSetLimitCount = 0
                    blnFirstAcquire = True
                    ' One limits file object is created per regulation, with its path at
                    ' DirectoryOfMetaLimits\<Regulation>.xml, where the regulation text becomes
                    ' the file name. Nothing is written to disk here.
                    objTempLimitsFile = New clsLimitsFile(strThisRegulation, MyProject.DirectoryOfMetaLimits & "\" & strThisRegulation & ".xml")
                    ' MajorMedium comes from the first row of the regulation. Because rows within
                    ' a regulation are unordered, a regulation with both Soil and Water rows can
                    ' get either one.
                    objTempLimitsFile.MajorMedium = strThisMedium
                    strLastRegulationName = strThisRegulation
                    arrayLimitsList.Add(objTempLimitsFile)
                    ' The object itself is added to the list box, so the CheckedListBox displays
                    ' it through its ToString.
                    objGivenCheckListBox.Items.Add(objTempLimitsFile)
                End If
                ' Every row counts toward the current regulation, including the row that started
                ' it.
                intLimitSetLimitCount = intLimitSetLimitCount + 1

            Next

            ' After the loop, the last regulation's count is added, because no later change of
            ' regulation would add it.
            arrayLimitCountForEachLimitSetList.Add(intLimitSetLimitCount)

            Return True

        Catch ex As Exception
            ' The message names the columns the query needs, since a missing one makes Fill throw.
            ' There is no Finally block because the connection belongs to the caller.
            MessageBox.Show(Err.Description & vbCrLf & "Error @ [Function_ExtractLimits]" & vbCrLf & _
                            "Required fields: Regulation, Parameter, OriginalName, CAS, Medium, Limit, Units, Qual, Status, IssuedDate", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function
#End Region

End Module
End Namespace
