' Keeps dataset statistics and field valid-value lists in XML template files, using a DataSet
' whose "FieldsValidValueList" table holds one row per value. SaveDatasetStatistics writes six
' header rows, keyed by FieldDescription under table "EPIPHINY" and field "StatisticsOfTDATA",
' followed by one row per FieldsArrayList entry. The two read functions parse that table back.
' When the file is missing, they first collect the values from the current database and save them.
' The flag helpers mark entries of a clsResultStatistics, and
' MetaDatasetTemplateDirectoryChangeCheck rewrites dataset paths in a separate "DatasetMeta" file
' after a folder move.
Imports System.Data.OleDb
Imports System.Xml
Imports System.Web

Imports EPIPHINY.clsSensorData
Imports System.ComponentModel
Imports EltaTix

Namespace EPIPHINY
Partial Module modGroup

    ''' <summary>
    ''' Returns True only when the file was rewritten. The file's existing schema is kept and all
    ''' its rows are replaced, so the output holds exactly six header rows plus one row per
    ''' FieldsArrayList entry.
    ''' </summary>
    Public Function SaveDatasetStatistics(ByVal objGivenResultStat As clsResultStatistics, ByVal blnUsingEmptyTemplate As Boolean, ByVal strGivenDestinationPath As String) As Boolean

        ' A fresh copy of the template is made when an empty template is requested or the file
        ' does not exist yet. AndAlso means the copy is attempted only in those cases, and a
        ' failed copy stops the save before anything is read.
        If (blnUsingEmptyTemplate Or (Not IO.File.Exists(strGivenDestinationPath))) AndAlso (Not MakeCopyFromLatestTemplate_ValiValueList(strGivenDestinationPath)) Then
            Return False
        End If

        Dim i As Integer

        Dim objXmlTextReader As XmlTextReader = Nothing
        Dim objDataRow As DataRow
        Dim objDataSet As DataSet = New DataSet
        Dim objDataTable As DataTable = New DataTable

        Try

            objXmlTextReader = New XmlTextReader(strGivenDestinationPath)
            ' With no resolver, external DTDs and entities named in the file are not fetched while
            ' it is read.
            objXmlTextReader.XmlResolver = Nothing
            objDataSet.Clear()
            objDataSet.ReadXml(objXmlTextReader)
            ' If the file has no "FieldsValidValueList" table, this is Nothing and Rows.Clear
            ' below throws, which ends in the Catch with a message and False.
            objDataTable = objDataSet.Tables("FieldsValidValueList")
            ' The reader is closed here, before WriteXml reopens the same path for writing.
            objXmlTextReader.Close()

            ' Clearing rows rather than building a new table keeps the column set read from the
            ' file, which the rows below rely on by name.
            objDataTable.Rows.Clear()

            ' Each header row stores one statistic in FieldValidValue and identifies it by
            ' FieldDescription. ReadAllDatasetStatistics matches these same description strings
            ' case-insensitively, so a key renamed here must be renamed there too. FieldCategory
            ' and FieldFlag are not set on header rows.
            objDataRow = objDataTable.NewRow
            objDataRow("FieldTableName") = "EPIPHINY"
            objDataRow("FieldName") = "StatisticsOfTDATA"
            objDataRow("FieldDataFormat") = ""
            objDataRow("FieldDescription") = "ParameterNumbers"
            objDataRow("FieldValidValue") = objGivenResultStat.ParameterNumbers
            objDataTable.Rows.Add(objDataRow)

            objDataRow = objDataTable.NewRow
            objDataRow("FieldTableName") = "EPIPHINY"
            objDataRow("FieldName") = "StatisticsOfTDATA"
            objDataRow("FieldDataFormat") = ""
            objDataRow("FieldDescription") = "SiteNumbers"
            objDataRow("FieldValidValue") = objGivenResultStat.SiteNumbers
            objDataTable.Rows.Add(objDataRow)

            objDataRow = objDataTable.NewRow
            objDataRow("FieldTableName") = "EPIPHINY"
            objDataRow("FieldName") = "StatisticsOfTDATA"
            objDataRow("FieldDataFormat") = ""
            objDataRow("FieldDescription") = "DateNumbers"
            objDataRow("FieldValidValue") = objGivenResultStat.DateNumbers
            objDataTable.Rows.Add(objDataRow)

            objDataRow = objDataTable.NewRow
            objDataRow("FieldTableName") = "EPIPHINY"
            objDataRow("FieldName") = "StatisticsOfTDATA"
            objDataRow("FieldDataFormat") = ""
            objDataRow("FieldDescription") = "TotalRecordsNumber"
            objDataRow("FieldValidValue") = objGivenResultStat.TotalRecordsNumber
            objDataTable.Rows.Add(objDataRow)

            objDataRow = objDataTable.NewRow
            objDataRow("FieldTableName") = "EPIPHINY"
            objDataRow("FieldName") = "StatisticsOfTDATA"
            objDataRow("FieldDataFormat") = ""
            objDataRow("FieldDescription") = "StartDate"
            ' Dates are stored as text in gC_GLOBALDATETIMEFORMAT. The reader tries a direct
            ' conversion first and then falls back to parsing with g_myFixedCultureAsENUS.
            objDataRow("FieldValidValue") = Format(objGivenResultStat.StartDate, gC_GLOBALDATETIMEFORMAT)
            objDataTable.Rows.Add(objDataRow)

            objDataRow = objDataTable.NewRow
            objDataRow("FieldTableName") = "EPIPHINY"
            objDataRow("FieldName") = "StatisticsOfTDATA"
            objDataRow("FieldDataFormat") = ""
            ' "EndData" is the key the reader looks for, so the spelling has to stay identical on
            ' both sides.
            objDataRow("FieldDescription") = "EndData"
            objDataRow("FieldValidValue") = Format(objGivenResultStat.EndData, gC_GLOBALDATETIMEFORMAT)
            objDataTable.Rows.Add(objDataRow)

            ' Every entry is written whatever its FieldName, but ReadAllDatasetStatistics reloads
            ' only the rows named "FieldNameOfTDATA". An empty list writes only the six header
            ' rows.
            For i = 0 To objGivenResultStat.FieldsArrayList.Count - 1
                objDataRow = objDataTable.NewRow
                objDataRow("FieldTableName") = objGivenResultStat.FieldsArrayList(i).FieldTableName
                objDataRow("FieldName") = objGivenResultStat.FieldsArrayList(i).FieldName
                objDataRow("FieldDataFormat") = objGivenResultStat.FieldsArrayList(i).FieldDataFormat
                objDataRow("FieldValidValue") = objGivenResultStat.FieldsArrayList(i).FieldValidValue
                objDataRow("FieldDescription") = objGivenResultStat.FieldsArrayList(i).FieldDescription
                objDataRow("FieldCategory") = objGivenResultStat.FieldsArrayList(i).FieldCategory
                objDataRow("FieldFlag") = objGivenResultStat.FieldsArrayList(i).FieldFlag
                objDataTable.Rows.Add(objDataRow)
            Next

            ' WriteXml overwrites the whole file with the in-memory DataSet.
            objDataSet.WriteXml(strGivenDestinationPath)

            objDataTable.Dispose()
            objDataSet.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show("Error @ [FUNCTION_SaveDatasetStatistics]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' This closes the reader again if an exception came before the close on the normal
            ' path.
            If objXmlTextReader IsNot Nothing Then objXmlTextReader.Close()
        End Try
    End Function

    ''' <summary>
    ''' The result goes into objReturnStat. When the file is missing, the statistics come from the
    ''' database matching intGivenDbTypeIndex and are saved. On that path the function returns the
    ''' save result without reading the file back.
    ''' </summary>
    Public Function ReadAllDatasetStatistics(ByVal intGivenDbTypeIndex As Integer, ByVal strGivenTemplateFilePath As String, ByRef objReturnStat As clsResultStatistics) As Boolean
        Try
            If Not IO.File.Exists(strGivenTemplateFilePath) Then
                If intGivenDbTypeIndex = meDatabaseType.AccessDB Then
                    ' The read functions pass True, False to the collectors, while
                    ' ReadAllUIRealatedFieldVVLs passes False, True.
                    If Not CollectDatasetStatisticsAndFieldVVLs_Access(MyProject.ProjectCurrentSelectedDB, True, False, objReturnStat) Then
                        Return False
                    End If
                    Return SaveDatasetStatistics(objReturnStat, False, strGivenTemplateFilePath)
                ElseIf intGivenDbTypeIndex = meDatabaseType.SqlServerDB Then
                    If Not CollectDatasetStatisticsAndFieldVVLs_SQL(MyProject.ProjectCurrentSelectedSqlDB, True, False, objReturnStat) Then
                        Return False
                    End If
                    Return SaveDatasetStatistics(objReturnStat, False, strGivenTemplateFilePath)
                ElseIf intGivenDbTypeIndex = meDatabaseType.MySqlDB Then
                    If Not CollectDatasetStatisticsAndFieldVVLs_MySQL(MyProject.ProjectCurrentSelectedSqlDB, True, False, objReturnStat) Then
                        Return False
                    End If
                    Return SaveDatasetStatistics(objReturnStat, False, strGivenTemplateFilePath)
                ElseIf intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                    If Not CollectDatasetStatisticsAndFieldVVLs_Oracle(MyProject.ProjectCurrentSelectedSqlDB, True, False, objReturnStat) Then
                        Return False
                    End If
                    Return SaveDatasetStatistics(objReturnStat, False, strGivenTemplateFilePath)
                End If
            End If

            Dim objXmlTextReader As XmlTextReader = New XmlTextReader(strGivenTemplateFilePath)
            objXmlTextReader.XmlResolver = Nothing

            Dim objDataSet As DataSet = New DataSet
            Dim objDataTable As DataTable = New DataTable

            Dim i As Integer

            Dim strFieldDescription As String
            Dim strFieldName As String
            Dim strFieldTableName As String

            Dim objValidValueList As clsValidValueList
            Dim objDataRow As DataRow

            objDataSet.Clear()
            ' The inner Finally closes the reader even when ReadXml throws. The exception still
            ' reaches the outer Catch.
            Try
                objDataSet.ReadXml(objXmlTextReader)
                objDataTable = objDataSet.Tables("FieldsValidValueList")
            Finally
                objXmlTextReader.Close()
            End Try

            If objDataTable Is Nothing Then
                MessageBox.Show("Wrong XML file format (Function_ReadAllDatasetStatistics)." & vbCrLf & strGivenTemplateFilePath, "System error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The statistics are reset before parsing, so values or list entries from an earlier
            ' load do not carry over into this one.
            objReturnStat.InitializeAll()
            For i = 0 To objDataTable.Rows.Count - 1
                objDataRow = objDataTable.Rows(i)

                ' Rows without a table name or field name cannot be classified and are skipped,
                ' and so are rows where either one is an empty string.
                If objDataRow("FieldTableName") Is DBNull.Value Or objDataRow("FieldName") Is DBNull.Value Then
                    Continue For
                End If

                strFieldTableName = CType(objDataRow("FieldTableName"), String)
                strFieldName = CType(objDataRow("FieldName"), String)

                If Len(strFieldTableName) = 0 Or Len(strFieldName) = 0 Then
                    Continue For
                End If

                ' Field entries are recognised by FieldName alone, compared case-insensitively,
                ' whatever their FieldTableName. Each one becomes a clsValidValueList added to
                ' FieldsArrayList.
                If strFieldName.ToUpper = "FieldNameOfTDATA".ToUpper Then
                    objValidValueList = New clsValidValueList
                    objValidValueList.FieldTableName = strFieldTableName
                    objValidValueList.FieldName = strFieldName

                    objValidValueList.FieldDataFormat = objDataRow("FieldDataFormat")
                    objValidValueList.FieldValidValue = objDataRow("FieldValidValue")
                    ' The optional columns are checked for existence first, because older files
                    ' may lack them. Indexing a missing column would throw.
                    If objDataTable.Columns.Contains("FieldCategory") Then
                        If Not objDataRow("FieldCategory") Is DBNull.Value Then
                            If Len(objDataRow("FieldCategory")) > 0 Then
                                objValidValueList.FieldCategory = CType(objDataRow("FieldCategory"), String)
                            End If
                        End If
                    End If
                    If objDataTable.Columns.Contains("FieldDescription") Then
                        If Not objDataRow("FieldDescription") Is DBNull.Value Then
                            If Len(objDataRow("FieldDescription")) > 0 Then
                                objValidValueList.FieldDescription = CType(objDataRow("FieldDescription"), String)
                            End If
                        End If
                    End If
                    If objDataTable.Columns.Contains("FieldFlag") Then
                        If Not objDataRow("FieldFlag") Is DBNull.Value Then
                            If Len(objDataRow("FieldFlag")) > 0 Then
                                ' A FieldFlag text that does not convert to Boolean, such as
                                ' "yes", is ignored and leaves the entry's default flag.
                                Try
                                    objValidValueList.FieldFlag = CType(objDataRow("FieldFlag"), Boolean)
                                Catch ex As Exception

                                End Try

                            End If
                        End If
                    End If
                    objReturnStat.FieldsArrayList.Add(objValidValueList)
                End If

                ' A row can match both blocks only if its FieldName is both "FieldNameOfTDATA" and
                ' "StatisticsOfTDATA", which cannot happen. Each row therefore feeds at most one
                ' of them.
                If strFieldTableName.ToUpper = "EPIPHINY" Then
                    If strFieldName.ToUpper = "StatisticsOfTDATA".ToUpper Then
                        ' Header rows without a description carry no key, so they are skipped.
                        If objDataRow("FieldDescription") Is DBNull.Value Or Len(objDataRow("FieldDescription")) = 0 Then
                            Continue For
                        Else
                            strFieldDescription = CType(objDataRow("FieldDescription"), String)
                        End If

                        ' For example, the row ("EPIPHINY", "statisticsoftdata", description
                        ' "SiteNumbers", value "12") sets SiteNumbers to 12. A non-numeric value
                        ' throws here and ends in the outer Catch, which returns False.
                        If strFieldDescription.ToUpper = "ParameterNumbers".ToUpper Then
                            objReturnStat.ParameterNumbers = CType(objDataRow("FieldValidValue"), Integer)
                        End If
                        If strFieldDescription.ToUpper = "SiteNumbers".ToUpper Then
                            objReturnStat.SiteNumbers = CType(objDataRow("FieldValidValue"), Integer)
                        End If
                        If strFieldDescription.ToUpper = "DateNumbers".ToUpper Then
                            objReturnStat.DateNumbers = CType(objDataRow("FieldValidValue"), Integer)
                        End If
                        If strFieldDescription.ToUpper = "TotalRecordsNumber".ToUpper Then
                            objReturnStat.TotalRecordsNumber = CType(objDataRow("FieldValidValue"), Integer)
                        End If
                        If strFieldDescription.ToUpper = "StartDate".ToUpper Then
                            Try
                                ' A value that the direct conversion rejects, such as "03/15/2020
                                ' 10:00:00", is parsed with g_myFixedCultureAsENUS instead. If
                                ' that parse also fails, the outer Catch handles it.
                                objReturnStat.StartDate = CType(objDataRow("FieldValidValue"), Date)
                            Catch ex As Exception
                                objReturnStat.StartDate = Date.Parse(objDataRow("FieldValidValue").ToString, g_myFixedCultureAsENUS)
                            End Try
                        End If
                        If strFieldDescription.ToUpper = "EndData".ToUpper Then
                            Try
                                objReturnStat.EndData = CType(objDataRow("FieldValidValue"), Date)
                            Catch ex As Exception
                                objReturnStat.EndData = Date.Parse(objDataRow("FieldValidValue").ToString, g_myFixedCultureAsENUS)
                            End Try
                        End If
                    End If
                End If
            Next

            objDataTable.Dispose()
            objDataSet.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show("Error @ (Function_ReadAllDatasetStatistics)" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This function fills the shared aValidValueList_CurrentUI_Query with every row of the file.
    ''' On the missing-file path it only collects and saves, and returns without filling the list.
    ''' </summary>
    Public Function ReadAllUIRealatedFieldVVLs(ByVal intGivenDbTypeIndex As Integer, ByVal strGivenTemplateFilePath As String, _
                                               ByRef objReturnStat As clsResultStatistics) As Boolean
        Try
            If Not IO.File.Exists(strGivenTemplateFilePath) Then
                If intGivenDbTypeIndex = meDatabaseType.AccessDB Then
                    If Not CollectDatasetStatisticsAndFieldVVLs_Access(MyProject.ProjectCurrentSelectedDB, False, True, objReturnStat) Then
                        Return False
                    End If
                    Return SaveDatasetStatistics(objReturnStat, False, strGivenTemplateFilePath)
                ElseIf intGivenDbTypeIndex = meDatabaseType.SqlServerDB Then
                    If Not CollectDatasetStatisticsAndFieldVVLs_SQL(MyProject.ProjectCurrentSelectedSqlDB, False, True, objReturnStat) Then
                        Return False
                    End If
                    Return SaveDatasetStatistics(objReturnStat, False, strGivenTemplateFilePath)
                ElseIf intGivenDbTypeIndex = meDatabaseType.MySqlDB Then
                    If Not CollectDatasetStatisticsAndFieldVVLs_MySQL(MyProject.ProjectCurrentSelectedSqlDB, False, True, objReturnStat) Then
                        Return False
                    End If
                    Return SaveDatasetStatistics(objReturnStat, False, strGivenTemplateFilePath)
                ElseIf intGivenDbTypeIndex = meDatabaseType.OracleDB Then
                    If Not CollectDatasetStatisticsAndFieldVVLs_Oracle(MyProject.ProjectCurrentSelectedSqlDB, False, True, objReturnStat) Then
                        Return False
                    End If
                    Return SaveDatasetStatistics(objReturnStat, False, strGivenTemplateFilePath)
                End If
            End If

            Dim objXmlTextReader As XmlTextReader = New XmlTextReader(strGivenTemplateFilePath)
            objXmlTextReader.XmlResolver = Nothing

            Dim objDataSet As DataSet = New DataSet
            Dim objDataTable As DataTable = New DataTable

            Dim i As Integer

            Dim objVVL As clsValidValueList
            Dim objDataRow As DataRow

            ' Unlike ReadAllDatasetStatistics, there is no inner Finally here. If ReadXml throws,
            ' the reader is left for the outer Catch path, which does not close it.
            objDataSet.ReadXml(objXmlTextReader)
            objDataTable = objDataSet.Tables("FieldsValidValueList")
            objXmlTextReader.Close()

            If objDataTable Is Nothing Then
                MessageBox.Show("Wrong XML file format." & vbCrLf & strGivenTemplateFilePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' An existing table with no rows is reported to the user and treated as failure, and
            ' the list keeps whatever it held before.
            If objDataTable.Rows.Count = 0 Then
                MessageBox.Show("Empty file: " & vbCrLf & strGivenTemplateFilePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' The list is cleared only after the file has been read and checked, so a failed read
            ' leaves the previous contents in place.
            aValidValueList_CurrentUI_Query.Clear()

            ' Every row is copied, including the six statistics header rows, and only table name,
            ' field name and valid value are kept.
            For i = 0 To objDataTable.Rows.Count - 1
                objDataRow = objDataTable.Rows(i)
                objVVL = New clsValidValueList
                objVVL.FieldTableName = objDataRow("FieldTableName")
                objVVL.FieldName = objDataRow("FieldName")
                objVVL.FieldValidValue = objDataRow("FieldValidValue")
                aValidValueList_CurrentUI_Query.Add(objVVL)
            Next

            objDataTable.Dispose()
            objDataSet.Dispose()
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This clears FieldFlag on every entry whose table name equals gTDATA and whose field name is
    ''' "FieldNameOfTDATA", both compared case-insensitively. SetHiddenFieldInResultStatistics only
    ''' sets flags, so earlier selections stay flagged unless this runs first.
    ''' </summary>
    Public Function ResetSetFieldHiddenInResultStatistics(ByRef objGivenResultTable As clsResultStatistics) As Boolean
        Dim i As Integer

        Try
            ' An empty list is not an error here: the loop does nothing and the function returns
            ' True.
            If objGivenResultTable Is Nothing OrElse objGivenResultTable.FieldsArrayList Is Nothing Then
                Return False
            End If

            For i = 0 To objGivenResultTable.FieldsArrayList.Count - 1
                If objGivenResultTable.FieldsArrayList(i).FieldTableName.ToUpper = gTDATA.ToUpper Then
                    If objGivenResultTable.FieldsArrayList(i).FieldName.ToUpper = ("FieldNameOfTDATA".ToUpper) Then
                        'Actually, we use FieldFlag to indentify what is a pre-selected field.
                        'Then later, we will search its semantic terms that will be used for querying the current database
                        objGivenResultTable.FieldsArrayList(i).FieldFlag = False
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This flags the single entry whose valid value matches strGivenFieldName case-insensitively.
    ''' Null or empty input, or a missing or empty list, returns False, but a name with no matching
    ''' entry still returns True.
    ''' </summary>
    Public Function SetHiddenFieldInResultStatistics(ByRef objGivenResultTable As clsResultStatistics, _
                                                      ByVal strGivenFieldName As String) As Boolean

        Dim i As Integer

        Try
            If objGivenResultTable Is Nothing Then
                Return False
            ElseIf objGivenResultTable.FieldsArrayList Is Nothing Then
                Return False
            ElseIf objGivenResultTable.FieldsArrayList.Count = 0 Then
                Return False
            End If

            If strGivenFieldName Is Nothing OrElse Len(strGivenFieldName) = 0 Then
                Return False
            End If

            For i = 0 To objGivenResultTable.FieldsArrayList.Count - 1
                If objGivenResultTable.FieldsArrayList(i).FieldTableName.ToUpper = gTDATA.ToUpper Then
                    If objGivenResultTable.FieldsArrayList(i).FieldName.ToUpper = ("FieldNameOfTDATA".ToUpper) Then
                        ' The stored value is compared, not FieldName, because FieldName is the
                        ' fixed marker "FieldNameOfTDATA" on every such entry.
                        If objGivenResultTable.FieldsArrayList(i).FieldValidValue.ToUpper = strGivenFieldName.ToUpper Then
                            'Actually, we use FieldFlag to indentify what is a pre-selected field.
                            'Then later, we will search its semantic terms that will be used for querying the current database
                            objGivenResultTable.FieldsArrayList(i).FieldFlag = True
                            ' Exit For stops at the first match, so later duplicates of the same
                            ' value keep their flag unchanged.
                            Exit For
                        End If
                    End If
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This rewrites the "DatasetPath" values in a dataset-meta XML file after a folder move, using
    ''' the same read, change and write-back approach as SaveDatasetStatistics but on the
    ''' "DatasetMeta" table.
    ''' </summary>
    Public Function MetaDatasetTemplateDirectoryChangeCheck(ByVal strGivenDestinationPath As String, _
                                                            ByVal strOldFolder As String, _
                                                            ByVal strNewFolder As String) As Boolean

        ' A missing file is first created from the dataset-meta template. The result is then a
        ' file whose rows are whatever that template contains.
        If Not IO.File.Exists(strGivenDestinationPath) Then
            'We always create a empty file based on a template.
            If Not MakeCopyFromLatestTemplate_DatasetMeta(strGivenDestinationPath) Then
                Return False
            End If
        End If

        Dim i As Integer
        Dim strFullPathValue As String

        Dim objXmlTextReader As XmlTextReader
        Dim objDataRow As DataRow
        Dim objDataSet As DataSet = New DataSet
        Dim objDataTable As DataTable = New DataTable

        Try

            objXmlTextReader = New XmlTextReader(strGivenDestinationPath)
            objXmlTextReader.XmlResolver = Nothing
            Try
                objDataSet.Clear()
                objDataSet.ReadXml(objXmlTextReader)
                objDataTable = objDataSet.Tables("DatasetMeta")
            Finally
                objXmlTextReader.Close()
            End Try

            ' A file without a "DatasetMeta" table is reported to the user and left untouched.
            If objDataTable Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenDestinationPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            If objDataTable.Rows.Count <> 0 Then
                For i = 0 To objDataTable.Rows.Count - 1
                    objDataRow = objDataTable.Rows(i)

                    If Not objDataRow("DatasetPath") Is DBNull.Value Then
                        If Len(objDataRow("DatasetPath").ToString) <> 0 Then
                            strFullPathValue = objDataRow("DatasetPath").ToString
                            ' String.Replace is case-sensitive and replaces every occurrence. For
                            ' example, "C:\Old\a.mdb" with old "C:\Old" and new "D:\New" becomes
                            ' "D:\New\a.mdb". An empty strOldFolder makes Replace throw, which
                            ' ends in the Catch.
                            strFullPathValue = strFullPathValue.Replace(strOldFolder, strNewFolder)
                            ' The rewritten path is stored only if a file exists there, so a
                            ' dataset that did not move keeps its old path.
                            If IO.File.Exists(strFullPathValue) Then
                                objDataRow("DatasetPath") = strFullPathValue
                            End If
                        End If
                    End If

                Next
            End If
            ' The file is written back even when no path changed.
            objDataSet.WriteXml(strGivenDestinationPath)

            objDataTable.Dispose()
            objDataSet.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show("Error @ [Function_MetaDatasetTemplateDirectoryChangeCheck]" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

End Module
End Namespace
