' Pulls one regulation's limits from an Access database through OLE DB into a new limits file and
' its meta entry. It also examines or reloads the current project's dataset for whichever of four
' database types the project has selected. ExtractLimitsByNameFromGEMS queries tLimits, turns each
' kept row into a limits item, saves the items to an XML file named after the new group, and then
' records that file in the meta limits list. ExamDatasetAndLoadupData reads the project's selected
' database type and hands the same arguments to the Access, SQL Server, MySQL or Oracle routine.
' Each of those builds its XML file paths and loads reserved field settings from configuration
' files, then either collects fresh statistics and valid value lists (optionally rebuilding
' parameter and location groups) or reads cached statistics from disk. State is shared through
' modSystem.MyProject and module-level globals, and errors caught in the Try blocks are shown in
' message boxes.
Imports System
Imports System.Data
Imports System.IO
Imports System.Xml

Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports ADODB   'for ADODB recordset (used to save data to XML)
Imports ADOX   'for ADOX catalog (used to create Access database, tables, fields, etc.)
Imports MySql.Data.MySqlClient
Imports Oracle.DataAccess.Client

Imports System.Text.RegularExpressions
'RE: Regular Expressions

Imports System.ComponentModel
Imports EPIPHINY.modDeclare
Imports EPIPHINY.modSystem
Imports EPIPHINY.modTableStructure
Imports EPIPHINY.modGeneralTable
Imports EPIPHINY.modGeneralDatabase
Imports EPIPHINY.modTDataTable
Imports EPIPHINY.modTDataAdo
Imports EPIPHINY.modTDataSQL
Imports EPIPHINY.modTLocationTable
Imports EPIPHINY.modTLocationAdo
Imports EPIPHINY.modTLocationSql
Imports EPIPHINY.modWorkSheet
Imports EPIPHINY.modWorkBook
Imports EPIPHINY.modSignals
Imports EPIPHINY.modOpenFile
Imports EPIPHINY.modValiTest

Namespace EPIPHINY
Partial Module modGroup

    ''' <summary>
    ''' Copies the kept limit rows of the regulation named strGivenOriginalName into a new limits
    ''' group called strGivenNewName. Returns True when both the items file and the meta entry are
    ''' saved, and also when the query finds no rows, in which case nothing is written. Returns
    ''' False when either save fails or any exception is raised inside the Try.
    ''' </summary>
    Public Function ExtractLimitsByNameFromGEMS(ByVal strGivenDBPath As String, _
                                                ByVal strGivenOriginalName As String, _
                                                ByVal strGivenNewName As String) As Boolean

        Dim oConn As OleDbConnection
        Dim ocmd As New OleDbCommand
        Dim odtAdapter As New OleDbDataAdapter
        Dim dsMyDataSet_In_Used As New DataSet
        Dim strSqlQuery As String

        Dim mNewLimitsFile As EltaTix.clsLimitsFile
        Dim mNewLimitsItem As EltaTix.clsLimitsItem
        Dim aLimitsItemList As ArrayList
        Dim aLimitsFileList As ArrayList

        aLimitsFileList = New ArrayList
        aLimitsItemList = New ArrayList

        ' Points the shared connection string object at the given database file. The
        ' ConnectionString read just below depends on this being set first, and the change remains
        ' in g_objConnString after the call returns.
        g_objConnString.ConnectionFilePath = strGivenDBPath

        Dim mDataSource As String
        ExtractLimitsByNameFromGEMS = False

        mDataSource = g_objConnString.ConnectionString
        oConn = New OleDbConnection(mDataSource)
        ' The connection is opened before the Try, so a failure to open is not caught here and
        ' reaches the caller. Once inside the Try, the Finally closes it on every return path.
        oConn.Open()
        ocmd.Connection = oConn

        Try

            ' Grouping by every selected column collapses rows that are identical in all nine
            ' fields into one, and HAVING drops rows missing a regulation, parameter, medium,
            ' limit or units. The single ? is an OLE DB positional placeholder, so the parameter
            ' added below binds to it by order, not by its name.
            strSqlQuery = "SELECT tLimits.Regulation, tLimits.Parameter, " _
                  & "tLimits.CAS AS CasNum, " _
                  & " tLimits.Medium, tLimits.Limit, tLimits.Units, " _
                  & "tLimits.Qual, tLimits.Status, tLimits.IssuedDate " _
                  & "FROM(tLimits) " _
                  & "Where tLimits.Regulation = ?" _
                  & " GROUP BY tLimits.Regulation, tLimits.Parameter, " _
                  & "tLimits.CAS, " _
                  & " tLimits.Medium, tLimits.Limit, tLimits.Units, " _
                  & "tLimits.Qual, tLimits.Status, tLimits.IssuedDate " _
                  & "HAVING ((Not (tLimits.Regulation) Is Null) AND (Not (tLimits.Parameter) Is Null) " _
                  & " AND (Not (tLimits.Medium) Is Null) AND (Not (tLimits.Limit) Is Null) " _
                  & "AND (Not (tLimits.Units) Is Null)) " _
                  & "ORDER BY tLimits.Regulation"

            odtAdapter.SelectCommand = New OleDbCommand(strSqlQuery, oConn)
            ' A Nothing name becomes an empty string, so the query then matches only a Regulation
            ' equal to the empty string instead of binding a null.
            odtAdapter.SelectCommand.Parameters.AddWithValue("@Regulation", If(strGivenOriginalName, ""))
            dsMyDataSet_In_Used.Clear()
            odtAdapter.Fill(dsMyDataSet_In_Used)

            If dsMyDataSet_In_Used Is Nothing Then
                Return False
            ElseIf dsMyDataSet_In_Used.Tables(0).Rows.Count = 0 Then
                Return True
            End If


            Dim iCount As Integer
            Dim mRecordRow As DataRow

            aLimitsFileList.Clear()
            aLimitsItemList.Clear()

            ' The items file goes into the project's meta limits directory and is named after the
            ' new group; e.g. new name Region5 gives <DirectoryOfMetaLimits>\Region5.xml, and that
            ' same path is later handed to SaveLimitsGroupSingle.
            mNewLimitsFile = New EltaTix.clsLimitsFile(strGivenNewName, modSystem.MyProject.DirectoryOfMetaLimits & "\" & strGivenNewName & ".xml")

            ' Creation and modification stamps come from the product name, the configured default
            ' user and the current local time.
            mNewLimitsFile.CreatedBy = g_objPublic.EPI_PRODUCTNAME
            mNewLimitsFile.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            mNewLimitsFile.CreatedOn = Now()
            mNewLimitsFile.LastModifiedOn = Now()

            ' Each row gets a fresh item, but only rows whose Limit is neither DBNull nor empty
            ' text are added to the list, so skipped rows leave no trace in the saved file.
            For iCount = 0 To dsMyDataSet_In_Used.Tables(0).Rows.Count - 1
                mRecordRow = dsMyDataSet_In_Used.Tables(0).Rows(iCount)

                mNewLimitsItem = New EltaTix.clsLimitsItem()

                mNewLimitsItem.RegulationName = mRecordRow.Item("Regulation").ToString
                mNewLimitsItem.ParameterName = mRecordRow.Item("Parameter").ToString
                mNewLimitsItem.LimitsUnit = mRecordRow.Item("Units").ToString
                mNewLimitsItem.LimitsMedium = mRecordRow.Item("Medium").ToString

                ' The two empty branches act as filters: a DBNull or zero-length Limit falls
                ' through without filling the rest of the item, and that item is dropped when the
                ' loop moves on.
                If mRecordRow.Item("Limit") Is DBNull.Value Then
                ElseIf Len(mRecordRow.Item("Limit").ToString) = 0 Then
                Else

                    ' CDbl converts the text using the current culture. Text that cannot be parsed
                    ' raises an exception, which ends the whole extraction through the Catch with
                    ' a False result.
                    mNewLimitsItem.LimitsValue = CDbl(mRecordRow.Item("Limit").ToString)


                    ' CAS, qualifier and status are optional. Each is copied only when the column
                    ' is non-null and non-empty; otherwise the item keeps the value clsLimitsItem
                    ' starts with.
                    If Not mRecordRow.Item("CasNum") Is DBNull.Value And Len(mRecordRow.Item("CasNum").ToString) > 0 Then
                        mNewLimitsItem.ParameterCas = mRecordRow.Item("CasNum").ToString
                    Else

                    End If

                    If Not mRecordRow.Item("Qual") Is DBNull.Value And Len(mRecordRow.Item("Qual").ToString) > 0 Then
                        mNewLimitsItem.LimitsQualifier = mRecordRow.Item("Qual").ToString
                    Else

                    End If

                    If Not mRecordRow.Item("Status") Is DBNull.Value And Len(mRecordRow.Item("Status").ToString) > 0 Then
                        mNewLimitsItem.LimitsStatus = mRecordRow.Item("Status").ToString
                    Else

                    End If

                    ' IssuedDate is stored on the file, not the item, and each kept row that has
                    ' one overwrites it. The last such row in Regulation order therefore wins;
                    ' e.g. kept rows dated A, blank, B leave the file with B.
                    If Not mRecordRow.Item("IssuedDate") Is DBNull.Value And Len(mRecordRow.Item("IssuedDate").ToString) > 0 Then
                        mNewLimitsFile.IssuedDate = mRecordRow.Item("IssuedDate").ToString
                    Else

                    End If

                    ' Only items that passed the Limit check reach the list, so its order follows
                    ' the query's row order.
                    aLimitsItemList.Add(mNewLimitsItem)

                End If

            Next

            ' The first kept item's medium becomes the major medium, and every later item's medium
            ' is passed to AddMediumName, repeats included. For example, media Water, Soil, Water
            ' set MajorMedium to Water and call AddMediumName with Soil and then Water.
            mNewLimitsFile.MajorMedium = aLimitsItemList(0).LimitsMedium

            Dim nCount As Integer
            For nCount = 1 To aLimitsItemList.Count - 1
                mNewLimitsFile.AddMediumName(aLimitsItemList(nCount).LimitsMedium)
            Next

            ' The file list holds just this one file, in the list form
            ' InsertAndSaveLimitsGroupMeta takes.
            aLimitsFileList.Add(mNewLimitsFile)

            ' Items are written first. When that save fails the function returns False before
            ' InsertAndSaveLimitsGroupMeta runs, so the meta list gets no entry for this file.
            If SaveLimitsGroupSingle(aLimitsItemList, True, aLimitsFileList(0).LimitsFilePath) Then
            Else
                Return False
            End If

            ' The meta entry is inserted using the project's meta limits template, and a failure
            ' here returns False after the items file has already been written.
            If InsertAndSaveLimitsGroupMeta(aLimitsFileList, modSystem.MyProject.MetaLimitsTemplate) Then
            Else
                Return False
            End If

            Return True

        Catch ex As Exception

            ' Inside a Catch, Err.Description reflects the caught exception, so the message shows
            ' its text followed by a tag naming this routine.
            MessageBox.Show(Err.Description & vbNewLine & "Error @ [Function_ExtractLimits]", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        Finally

            ' Runs for every exit from the Try, including the early Return statements, so the
            ' connection opened above is released.
            oConn.Close()

        End Try

    End Function

    '==================================================
    'Site merge
    '==================================================
    Public Function MergeTwoSiteTables(ByVal strGivenGemsDbPath As String) As Boolean

        Try

            MergeTwoSiteTables = True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MergeTwoSiteTables = False

        Finally
        End Try

    End Function

    Public Function MakeTableForLayers(ByVal strGivenGemsDbPath As String) As Boolean

        Try
            Dim mLayerOK As Boolean
            mLayerOK = TableExistsInAccess(strGivenGemsDbPath, gTLAYER)


            Return True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            MakeTableForLayers = False

        Finally

        End Try

    End Function

    ''' <summary>
    ''' Routes to the routine for the project's selected database type, passing all six arguments
    ''' unchanged. The four checks are independent Ifs, so a type index outside the four known
    ''' values runs nothing and leaves objReturnStat and the form as they were.
    ''' </summary>
    Public Sub ExamDatasetAndLoadupData(ByVal blnGivenPerformForcedExam As Boolean, _
                                        ByVal blnGivenAskUserBeforeCollectExam As Boolean, _
                                        ByVal blnGivenRefreshAllParameterGroup As Boolean, _
                                        ByVal blnGivenRefreshAllLocationGroup As Boolean, _
                                            ByRef objReturnStat As clsResultStatistics, _
                                            ByRef objGivenWinForm As Form)

        If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = ENUM_META_DATASET_TYPE.Access_0 Then

            ExamDatasetAndLoadupData_Access(blnGivenPerformForcedExam, _
                                  blnGivenAskUserBeforeCollectExam, _
                                  blnGivenRefreshAllParameterGroup, _
                                  blnGivenRefreshAllLocationGroup, _
                                  objReturnStat, objGivenWinForm)
        End If

        If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = ENUM_META_DATASET_TYPE.MicrosoftSQL_1 Then

            ExamDatasetAndLoadupData_SQL(blnGivenPerformForcedExam, _
                                  blnGivenAskUserBeforeCollectExam, _
                                  blnGivenRefreshAllParameterGroup, _
                                  blnGivenRefreshAllLocationGroup, _
                                  objReturnStat, objGivenWinForm)
        End If

        If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = ENUM_META_DATASET_TYPE.MySQL_2 Then

            ExamDatasetAndLoadupData_MySQL(blnGivenPerformForcedExam, _
                                  blnGivenAskUserBeforeCollectExam, _
                                  blnGivenRefreshAllParameterGroup, _
                                  blnGivenRefreshAllLocationGroup, _
                                  objReturnStat, objGivenWinForm)
        End If

        If modSystem.MyProject.ProjectCurrentSelectedDBTypeIndex = ENUM_META_DATASET_TYPE.Oracle_3 Then

            ExamDatasetAndLoadupData_Oracle(blnGivenPerformForcedExam, _
                                  blnGivenAskUserBeforeCollectExam, _
                                  blnGivenRefreshAllParameterGroup, _
                                  blnGivenRefreshAllLocationGroup, _
                                  objReturnStat, objGivenWinForm)
        End If

    End Sub

    ''' <summary>
    ''' Handles a file-based Access database, where every supporting XML file sits beside the
    ''' database file and takes its base name. For example, database D:\Work\Site.mdb gives
    ''' D:\Work\Site_ResultStat.xml and D:\Work\Site_tDataConfiguration.xml.
    ''' </summary>
    Public Sub ExamDatasetAndLoadupData_Access(ByVal blnGivenPerformForcedExam As Boolean, _
                                        ByVal blnGivenAskUserBeforeCollectExam As Boolean, _
                                        ByVal blnGivenRefreshAllParameterGroup As Boolean, _
                                        ByVal blnGivenRefreshAllLocationGroup As Boolean, _
                                            ByRef objReturnStat As clsResultStatistics, _
                                            ByRef objGivenWinForm As Form)

        Dim strStatXmlFilePathName As String = ""
        Dim strUiQueryXmlFilePathName As String = ""
        Dim strConfigDataXmlFilePathName As String = ""
        Dim strConfigLocationXmlFilePathName As String = ""
        Dim strConfigLayerXmlFilePathName As String = ""
        Dim strConfigLimitsXmlFilePathName As String = ""
        Dim strConfigValidValueListXmlFilePathName As String = ""

        Try

            Dim outDirectory, outDbNoExt As String

            ' GetDirectoryName returns the folder without a trailing separator, so one is appended
            ' before the base name is joined on.
            outDirectory = IO.Path.GetDirectoryName(modSystem.MyProject.ProjectCurrentSelectedDB) & "\"
            outDbNoExt = System.IO.Path.GetFileNameWithoutExtension(modSystem.MyProject.ProjectCurrentSelectedDB)

            strStatXmlFilePathName = outDirectory & outDbNoExt & "_ResultStat.xml"
            strUiQueryXmlFilePathName = outDirectory & outDbNoExt & "_VVL_UIQuery.xml"

            strConfigDataXmlFilePathName = outDirectory & outDbNoExt & "_tDataConfiguration.xml"
            strConfigLocationXmlFilePathName = outDirectory & outDbNoExt & "_tLocationConfiguration.xml"
            strConfigLayerXmlFilePathName = outDirectory & outDbNoExt & "_tLayerConfiguration.xml"
            strConfigLimitsXmlFilePathName = outDirectory & outDbNoExt & "_tLimitsConfiguration.xml"
            strConfigValidValueListXmlFilePathName = outDirectory & outDbNoExt & "_tValidValueListConfiguration.xml"

            ' Hands the meta dataset template, the database path and the five configuration paths
            ' to FindDataConfigurationTemplates before any of them is read below. Of the four
            ' variants, only this one makes that call and builds a valid value list configuration
            ' path.
            FindDataConfigurationTemplates(modSystem.MyProject.MetaDatasetTemplate, modSystem.MyProject.ProjectCurrentSelectedDB, _
                                                  strConfigDataXmlFilePathName, _
                                                  strConfigLocationXmlFilePathName, _
                                                  strConfigLayerXmlFilePathName, _
                                                  strConfigLimitsXmlFilePathName, _
                                                  strConfigValidValueListXmlFilePathName)

            ' Reserved field settings for tData, tLocation, tLayer and tLimits are loaded before
            ' the branch, so they are in place whether statistics are then collected or read from
            ' cache. The valid value list configuration is not read here.
            InitializeReservedFieldsByReadingCFG_tData(strConfigDataXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLocation(strConfigLocationXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLayer(strConfigLayerXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLimits(strConfigLimitsXmlFilePathName)

            Dim LoadLookupDialogResult As DialogResult

            ' A forced exam rescans the database; otherwise the results saved by an earlier exam
            ' are loaded from the XML files.
            If blnGivenPerformForcedExam Then

                If blnGivenAskUserBeforeCollectExam Then

                    ' Answering No exits before any scan and before loading cached statistics, so
                    ' objReturnStat is left untouched. The Finally still resets the cursor.
                    LoadLookupDialogResult = MessageBox.Show("Has the database been changed since last time it was opened?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If LoadLookupDialogResult = MsgBoxResult.No Then
                        Exit Sub
                    End If

                End If

                'To give user a signal for data collecting in process ...
                objGivenWinForm.Cursor = Cursors.WaitCursor

                ' Statistics and UI query valid value lists are saved only when collection reports
                ' success, so a failed collection leaves the previous XML files as they were. The
                ' list saved is the shared aValidValueList_CurrentUI_Query, not a member of
                ' objReturnStat.
                If CollectDatasetStatisticsAndFieldVVLs_Access(modSystem.MyProject.ProjectCurrentSelectedDB, True, True, objReturnStat) Then

                    SaveDatasetStatistics(objReturnStat, True, strStatXmlFilePathName)
                    SaveValidValueListCollection(aValidValueList_CurrentUI_Query, False, strUiQueryXmlFilePathName)

                End If

                ' Group rebuilds run whether or not collection succeeded. Each change signal is
                ' sent only when its rebuild returns True. The parameter rebuild passes True and
                ' the location rebuild passes False as the second argument.
                If blnGivenRefreshAllParameterGroup Then
                    If AutoCreateParameterGroupFromTDataInAccess(modSystem.MyProject.ProjectCurrentSelectedDB, True, modSystem.MyProject.MetaParameterTemplate) Then
                        SendSignal_WhenParameterChanges()
                    End If
                End If

                If blnGivenRefreshAllLocationGroup Then
                    If AutoCreateLocationGroupFromTDataInAccess(modSystem.MyProject.ProjectCurrentSelectedDB, False, modSystem.MyProject.MetaLocationTemplate) Then
                        SendSignal_WhenLocationChanges()
                    End If
                End If

                ' The table format check follows the exam only in this Access variant.
                CheckEpiphinyTableFormat_Access(modSystem.MyProject.ProjectCurrentSelectedDB)

            Else

                ' The first argument is the database type index and matches this variant's enum
                ' position, 0 for Access. The SQL Server, MySQL and Oracle variants pass 1, 2 and
                ' 3.
                ReadAllDatasetStatistics(0, strStatXmlFilePathName, objReturnStat)
                ReadAllUIRealatedFieldVVLs(0, strUiQueryXmlFilePathName, objReturnStat)
                ' Data loaded from cache is marked as unchanged.
                objReturnStat.DataSetIsChanged = False

            End If

        Catch ex As Exception

            ' Any error in either branch is shown and then swallowed. The caller learns of it only
            ' through whatever objReturnStat holds at that point.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            ' Restores the cursor on every exit, including the early Exit Sub. objGivenWinForm
            ' must not be Nothing, or this line itself throws.
            objGivenWinForm.Cursor = Cursors.Default

        End Try

    End Sub

    ''' <summary>
    ''' Handles a SQL Server database. Supporting XML files live in a per-database folder under the
    ''' project's meta dataset directory rather than beside the data, and connection details come
    ''' from ProjectCurrentSelectedSqlDB.
    ''' </summary>
    Public Sub ExamDatasetAndLoadupData_SQL(ByVal blnGivenPerformForcedExam As Boolean, _
                                        ByVal blnGivenAskUserBeforeCollectExam As Boolean, _
                                        ByVal blnGivenRefreshAllParameterGroup As Boolean, _
                                        ByVal blnGivenRefreshAllLocationGroup As Boolean, _
                                            ByRef objReturnStat As clsResultStatistics, _
                                            ByRef objGivenWinForm As Form)

        Dim strSupportingDir As String
        Dim strStatXmlFilePathName As String = ""
        Dim strUiQueryXmlFilePathName As String = ""
        Dim strConfigDataXmlFilePathName As String = ""
        Dim strConfigLocationXmlFilePathName As String = ""
        Dim strConfigLayerXmlFilePathName As String = ""
        Dim strConfigLimitsXmlFilePathName As String = ""

        Try

            ' The folder is named by ProjectCurrentSelectedDB, e.g.
            ' <DirectoryOfMetaDataset>\Sales.
            strSupportingDir = modSystem.MyProject.DirectoryOfMetaDataset & "\" & modSystem.MyProject.ProjectCurrentSelectedDB

            If Not Directory.Exists(strSupportingDir) Then
                Directory.CreateDirectory(strSupportingDir)
            End If

            ' Existence is checked again after creation. If the folder is still absent, the user
            ' is warned and nothing else runs, so objReturnStat is left untouched.
            If Not Directory.Exists(strSupportingDir) Then
                MessageBox.Show("Could not create sub folder " & strSupportingDir, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Statistics and UI query files take the database name, while configuration files take
            ' the connection name. For example, database Sales on connection Prod gives
            ' Sales_ResultStat.xml and Prod_tDataConfiguration.xml in the same folder.
            strStatXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.DatabaseName & "_ResultStat.xml"
            strUiQueryXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.DatabaseName & "_VVL_UIQuery.xml"

            strConfigDataXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tDataConfiguration.xml"
            strConfigLocationXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLocationConfiguration.xml"
            strConfigLayerXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLayerConfiguration.xml"
            strConfigLimitsXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLimitsConfiguration.xml"

            ' Unlike the Access path, the configuration paths are read exactly as built, with no
            ' template lookup first.
            InitializeReservedFieldsByReadingCFG_tData(strConfigDataXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLocation(strConfigLocationXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLayer(strConfigLayerXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLimits(strConfigLimitsXmlFilePathName)

            Dim LoadLookupDialogResult As DialogResult

            If blnGivenPerformForcedExam Then

                If blnGivenAskUserBeforeCollectExam Then

                    LoadLookupDialogResult = MessageBox.Show("Has the database been changed since last time it was opened?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If LoadLookupDialogResult = MsgBoxResult.No Then
                        Exit Sub
                    End If

                End If

                'To give user a signal for data collecting in process ...
                objGivenWinForm.Cursor = Cursors.WaitCursor


                ' Same sequence as the Access path: results are saved only on successful
                ' collection, then groups are rebuilt as requested. No table format check follows
                ' in this variant.
                If CollectDatasetStatisticsAndFieldVVLs_SQL(modSystem.MyProject.ProjectCurrentSelectedSqlDB, True, True, objReturnStat) Then

                    SaveDatasetStatistics(objReturnStat, True, strStatXmlFilePathName)
                    SaveValidValueListCollection(aValidValueList_CurrentUI_Query, False, strUiQueryXmlFilePathName)

                End If

                If blnGivenRefreshAllParameterGroup Then

                    If AutoCreateParameterGroupFromTDataInSql(modSystem.MyProject.ProjectCurrentSelectedSqlDB, True, modSystem.MyProject.MetaParameterTemplate) Then
                        SendSignal_WhenParameterChanges()
                    End If

                End If

                If blnGivenRefreshAllLocationGroup Then
                    If AutoCreateLocationGroupFromTDataInSql(modSystem.MyProject.ProjectCurrentSelectedSqlDB, False, modSystem.MyProject.MetaLocationTemplate) Then
                        SendSignal_WhenLocationChanges()
                    End If
                End If


            Else

                ' Passes type index 1, the SQL Server position in the dataset type enum, for both
                ' cached reads.
                ReadAllDatasetStatistics(1, strStatXmlFilePathName, objReturnStat)
                ReadAllUIRealatedFieldVVLs(1, strUiQueryXmlFilePathName, objReturnStat)
                objReturnStat.DataSetIsChanged = False

            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            objGivenWinForm.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Same folder layout, file naming and flow as the SQL Server variant, with MySQL-specific
    ''' collection and group builders and type index 2 for cached reads.
    ''' </summary>
    Public Sub ExamDatasetAndLoadupData_MySQL(ByVal blnGivenPerformForcedExam As Boolean, _
                                        ByVal blnGivenAskUserBeforeCollectExam As Boolean, _
                                        ByVal blnGivenRefreshAllParameterGroup As Boolean, _
                                        ByVal blnGivenRefreshAllLocationGroup As Boolean, _
                                            ByRef objReturnStat As clsResultStatistics, _
                                            ByRef objGivenWinForm As Form)

        Dim strSupportingDir As String
        Dim strStatXmlFilePathName As String = ""
        Dim strUiQueryXmlFilePathName As String = ""
        Dim strConfigDataXmlFilePathName As String = ""
        Dim strConfigLocationXmlFilePathName As String = ""
        Dim strConfigLayerXmlFilePathName As String = ""
        Dim strConfigLimitsXmlFilePathName As String = ""

        Try

            ' Like the other server variants, the folder is keyed by ProjectCurrentSelectedDB
            ' while database and connection names come from ProjectCurrentSelectedSqlDB.
            strSupportingDir = modSystem.MyProject.DirectoryOfMetaDataset & "\" & modSystem.MyProject.ProjectCurrentSelectedDB

            If Not Directory.Exists(strSupportingDir) Then
                Directory.CreateDirectory(strSupportingDir)
            End If

            If Not Directory.Exists(strSupportingDir) Then
                MessageBox.Show("Could not create sub folder " & strSupportingDir, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            strStatXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.DatabaseName & "_ResultStat.xml"
            strUiQueryXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.DatabaseName & "_VVL_UIQuery.xml"

            strConfigDataXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tDataConfiguration.xml"
            strConfigLocationXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLocationConfiguration.xml"
            strConfigLayerXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLayerConfiguration.xml"
            strConfigLimitsXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLimitsConfiguration.xml"

            InitializeReservedFieldsByReadingCFG_tData(strConfigDataXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLocation(strConfigLocationXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLayer(strConfigLayerXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLimits(strConfigLimitsXmlFilePathName)

            Dim LoadLookupDialogResult As DialogResult

            If blnGivenPerformForcedExam Then

                If blnGivenAskUserBeforeCollectExam Then

                    LoadLookupDialogResult = MessageBox.Show("Has the database been changed since last time it was opened?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If LoadLookupDialogResult = MsgBoxResult.No Then
                        Exit Sub
                    End If

                End If

                'To give user a signal for data collecting in process ...
                objGivenWinForm.Cursor = Cursors.WaitCursor


                ' Results are saved only when the MySQL collection reports success; a failure
                ' leaves the earlier XML files in place.
                If CollectDatasetStatisticsAndFieldVVLs_MySQL(modSystem.MyProject.ProjectCurrentSelectedSqlDB, True, True, objReturnStat) Then

                    SaveDatasetStatistics(objReturnStat, True, strStatXmlFilePathName)
                    SaveValidValueListCollection(aValidValueList_CurrentUI_Query, False, strUiQueryXmlFilePathName)

                End If

                If blnGivenRefreshAllParameterGroup Then

                    If AutoCreateParameterGroupFromTDataInMySQL(modSystem.MyProject.ProjectCurrentSelectedSqlDB, True, modSystem.MyProject.MetaParameterTemplate) Then
                        SendSignal_WhenParameterChanges()
                    End If

                End If

                If blnGivenRefreshAllLocationGroup Then
                    If AutoCreateLocationGroupFromTDataInMySQL(modSystem.MyProject.ProjectCurrentSelectedSqlDB, False, modSystem.MyProject.MetaLocationTemplate) Then
                        SendSignal_WhenLocationChanges()
                    End If
                End If


            Else

                ' Type index 2 matches the MySQL position in the dataset type enum.
                ReadAllDatasetStatistics(2, strStatXmlFilePathName, objReturnStat)
                ReadAllUIRealatedFieldVVLs(2, strUiQueryXmlFilePathName, objReturnStat)
                objReturnStat.DataSetIsChanged = False

            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            objGivenWinForm.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Same folder layout, file naming and flow as the SQL Server variant, with Oracle-specific
    ''' collection and group builders and type index 3 for cached reads.
    ''' </summary>
    Public Sub ExamDatasetAndLoadupData_Oracle(ByVal blnGivenPerformForcedExam As Boolean, _
                                        ByVal blnGivenAskUserBeforeCollectExam As Boolean, _
                                        ByVal blnGivenRefreshAllParameterGroup As Boolean, _
                                        ByVal blnGivenRefreshAllLocationGroup As Boolean, _
                                            ByRef objReturnStat As clsResultStatistics, _
                                            ByRef objGivenWinForm As Form)

        Dim strSupportingDir As String
        Dim strStatXmlFilePathName As String = ""
        Dim strUiQueryXmlFilePathName As String = ""
        Dim strConfigDataXmlFilePathName As String = ""
        Dim strConfigLocationXmlFilePathName As String = ""
        Dim strConfigLayerXmlFilePathName As String = ""
        Dim strConfigLimitsXmlFilePathName As String = ""

        Try

            ' The folder is keyed by ProjectCurrentSelectedDB and created if missing, exactly as
            ' in the other server variants.
            strSupportingDir = modSystem.MyProject.DirectoryOfMetaDataset & "\" & modSystem.MyProject.ProjectCurrentSelectedDB

            If Not Directory.Exists(strSupportingDir) Then
                Directory.CreateDirectory(strSupportingDir)
            End If

            If Not Directory.Exists(strSupportingDir) Then
                MessageBox.Show("Could not create sub folder " & strSupportingDir, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            strStatXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.DatabaseName & "_ResultStat.xml"
            strUiQueryXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.DatabaseName & "_VVL_UIQuery.xml"

            strConfigDataXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tDataConfiguration.xml"
            strConfigLocationXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLocationConfiguration.xml"
            strConfigLayerXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLayerConfiguration.xml"
            strConfigLimitsXmlFilePathName = strSupportingDir & "\" & modSystem.MyProject.ProjectCurrentSelectedSqlDB.ConnectionName & "_tLimitsConfiguration.xml"

            InitializeReservedFieldsByReadingCFG_tData(strConfigDataXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLocation(strConfigLocationXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLayer(strConfigLayerXmlFilePathName)
            InitializeReservedFieldsByReadingCFG_tLimits(strConfigLimitsXmlFilePathName)

            Dim LoadLookupDialogResult As DialogResult

            If blnGivenPerformForcedExam Then

                If blnGivenAskUserBeforeCollectExam Then

                    LoadLookupDialogResult = MessageBox.Show("Has the database been changed since last time it was opened?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If LoadLookupDialogResult = MsgBoxResult.No Then
                        Exit Sub
                    End If

                End If

                'To give user a signal for data collecting in process ...
                objGivenWinForm.Cursor = Cursors.WaitCursor


                ' Results are saved only when the Oracle collection reports success; a failure
                ' leaves the earlier XML files in place.
                If CollectDatasetStatisticsAndFieldVVLs_Oracle(modSystem.MyProject.ProjectCurrentSelectedSqlDB, True, True, objReturnStat) Then

                    SaveDatasetStatistics(objReturnStat, True, strStatXmlFilePathName)
                    SaveValidValueListCollection(aValidValueList_CurrentUI_Query, False, strUiQueryXmlFilePathName)

                End If

                If blnGivenRefreshAllParameterGroup Then

                    If AutoCreateParameterGroupFromTDataInOracle(modSystem.MyProject.ProjectCurrentSelectedSqlDB, True, modSystem.MyProject.MetaParameterTemplate) Then
                        SendSignal_WhenParameterChanges()
                    End If

                End If

                If blnGivenRefreshAllLocationGroup Then
                    If AutoCreateLocationGroupFromTDataInOracle(modSystem.MyProject.ProjectCurrentSelectedSqlDB, False, modSystem.MyProject.MetaLocationTemplate) Then
                        SendSignal_WhenLocationChanges()
                    End If
                End If


            Else

                ' Type index 3 matches the Oracle position in the dataset type enum.
                ReadAllDatasetStatistics(3, strStatXmlFilePathName, objReturnStat)
                ReadAllUIRealatedFieldVVLs(3, strUiQueryXmlFilePathName, objReturnStat)
                objReturnStat.DataSetIsChanged = False

            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

            objGivenWinForm.Cursor = Cursors.Default
        End Try

    End Sub

End Module

End Namespace
