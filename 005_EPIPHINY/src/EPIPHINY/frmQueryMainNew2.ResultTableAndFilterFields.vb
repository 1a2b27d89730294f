' Query-form code that manages the database tables behind a query and the field and value lists of
' its sort and filter combo boxes. RefillQueryResultTable drops the dynamic result table and runs
' caller-supplied SQL to rebuild it. CollectStatInfoFromQueryResultTableInOracle then reads
' record, parameter, site and date counts from that table into MyQueryResultTable.
' FillTableParameterDynamic and FillTableLocationDynamic rewrite the dynamic parameter and
' location tables from the rows the user selected in the current group lists, alternate names
' included. LoadupFieldNameAndFilter rebuilds the sort, filter-field and fixed filter-value lists
' before clearing filters, and PopulateFilterFieldValue1 and 2 fill a value list once a filter
' field is chosen. Each database method opens and closes its own OleDbConnection.
Imports Epiphiny
Imports System.Data.OleDb
Imports System.Type

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts are read only from an existing gTRESULT_Dynamic table; when it is missing, all four
    ''' counts are set to 0 rather than left at their previous values. A failure midway leaves
    ''' counts already written in place: if the site count query fails, TotalRecordsNumber and
    ''' ParameterNumbers keep their new values while SiteNumbers and DateNumbers keep the old ones.
    ''' </summary>
    Private Sub CollectStatInfoFromQueryResultTableInOracle()
        Dim objCmd As New OleDbCommand
        Dim strCurrentConnectionString As String
        Dim objDs As New DataSet
        Dim objConn As New OleDbConnection

        ' Takes the selected SQL database's connection string directly, not through
        ' GetConnectionString as the other methods here do.
        strCurrentConnectionString = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
        objConn.ConnectionString = strCurrentConnectionString

        Try

            ' When the window is not yet loaded nothing is counted. The Return still passes
            ' through Finally, where Close on the never-opened connection has no effect.
            If MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                MessageBox.Show("Query criteria is not set up yet, will use default result table.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            objConn.Open()
            objCmd.Connection = objConn

            If modGeneralDatabase.TableExistsGeneral(MyProject.ProjectCurrentSelectedSqlDB.ConnectionString, gTRESULT_Dynamic, 3) Then

                objCmd.CommandText = "SELECT Count(" + gTRESULT_Dynamic + ".ID) AS CountOfID FROM " + gTRESULT_Dynamic
                ' COUNT returns one row even for an empty table, so an empty result table yields 0
                ' here rather than a null scalar.
                MyQueryResultTable.TotalRecordsNumber = CInt(objCmd.ExecuteScalar())

                ' The reserved-field translations at indexes 3, 2 and 1 name the columns counted
                ' for parameters, sites and dates. COUNT(DISTINCT) ignores NULLs, so rows with no
                ' value in that column add nothing.
                objCmd.CommandText = "SELECT Count(DISTINCT " + astrReservedFieldTranslated_tData(3) + ") AS Expr1 " + " FROM " + gTRESULT_Dynamic
                MyQueryResultTable.ParameterNumbers = CInt(objCmd.ExecuteScalar())

                objCmd.CommandText = "SELECT Count(DISTINCT " + astrReservedFieldTranslated_tData(2) + ") AS Expr1 " + " FROM " + gTRESULT_Dynamic
                MyQueryResultTable.SiteNumbers = CInt(objCmd.ExecuteScalar())

                ' TO_CHAR with 'YYYYMMDD' drops the time of day, so distinct calendar days are
                ' counted: two rows at 08:00 and 17:30 on the same day count once. TO_CHAR is
                ' Oracle syntax, so this statement needs an Oracle back end.
                objCmd.CommandText = "SELECT Count(DISTINCT TO_CHAR(" + astrReservedFieldTranslated_tData(1) + ", 'YYYYMMDD')) " + " FROM " + gTRESULT_Dynamic
                MyQueryResultTable.DateNumbers = CInt(objCmd.ExecuteScalar())
            Else
                MyQueryResultTable.TotalRecordsNumber = 0
                MyQueryResultTable.ParameterNumbers = 0
                MyQueryResultTable.SiteNumbers = 0
                MyQueryResultTable.DateNumbers = 0
            End If

            objConn.Close()

        Catch myException As Exception
            ' Err.Description and Err.Number read the Visual Basic Err object, which the runtime
            ' fills from the caught exception.
            Dim strMessage As String = "Failed to collect info from query result table. " + Chr(13) + Chr(10) + Err.Description
            MessageBox.Show(strMessage, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            objConn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when strRefillSql ran without error, and False after showing a warning when it
    ''' failed. A failure while dropping the old table is not caught here; it reaches the caller as
    ''' an exception after that Finally closes the drop connection.
    ''' </summary>
    Public Function RefillQueryResultTable(ByVal strRefillSql As String) As Boolean
        Dim strCurrentConnectionString As String
        Dim objCmd As New OleDbCommand
        Dim objConn As OleDbConnection
        Dim objDs As New DataSet
        Dim objDa As New OleDbDataAdapter

        strCurrentConnectionString = GetConnectionString(MyProject)

        strCurrentConnectionString = GetConnectionString(MyProject)

        ' Any existing result table is dropped first, so the refill SQL runs with no
        ' gTRESULT_Dynamic table in place. The existence check keeps DROP TABLE from running when
        ' there is nothing to drop.
        If TableExistsGeneral(strCurrentConnectionString, gTRESULT_Dynamic, MyProject.ProjectCurrentSelectedDBTypeIndex) Then
            objConn = New OleDbConnection(strCurrentConnectionString)
            objConn.Open()
            objCmd.Connection = objConn
            objCmd.CommandText = "DROP TABLE " + gTRESULT_Dynamic
            Try
                objCmd.ExecuteNonQuery()
            Finally
                objConn.Close()
            End Try
        End If

        ' A fresh connection is built here because the earlier one exists only when the table was
        ' found and dropped.
        objConn = New OleDbConnection
        objConn.ConnectionString = strCurrentConnectionString

        Try
            objConn.Open()
            objCmd.Connection = objConn
            objCmd.CommandText = strRefillSql

            ' The reader's rows are not used; only the statement's effect on the database matters,
            ' and closing the connection next also ends the reader.
            objCmd.ExecuteReader()
            objConn.Close()
            Return True

        Catch myException As System.Exception
            MessageBox.Show("Could not generate the query result table based on your query, please check your query and/or your dataset again." + Chr(13) + Chr(10) + Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        Finally
            objConn.Close()
        End Try

    End Function

    ''' <summary>
    ''' Rewrites gTPARAMETER_Dynamic so it holds exactly the selected parameters of the current
    ''' group list. Returns False without touching the database when the list is empty. Any
    ''' exception is shown in a message box and also yields False.
    ''' </summary>
    Private Function FillTableParameterDynamic() As Boolean
        Dim objDa As OleDbDataAdapter
        Dim objCb As OleDbCommandBuilder
        Dim objCmd As OleDbCommand
        Dim objConn As OleDbConnection
        Dim objDs As DataSet
        Dim objDt_DataTable As DataTable
        Dim objDr_DataRow As DataRow
        Dim objDr_DataRow_AltName As DataRow
        Dim i, j As Integer
        Dim strConn As String
        Dim strMessage2 As String
        Dim strListFileFullPathName As String

        Try
            ' Late-bound GroupListPath lookup. If no group is selected, SelectedItem is Nothing
            ' and the resulting exception goes to the Catch below.
            strListFileFullPathName = cboParameterGroup.SelectedItem.GroupListPath.ToString

            ' The empty-list check runs before any connection is opened, so an empty template
            ' leaves the existing table contents untouched, unlike FillTableLocationDynamic.
            If aParameterList_CurrentSelected.Count = 0 Then
                strMessage2 = "Empty Parameter Group List Template file: " + strListFileFullPathName
                InsertMessage(strMessage2, True)
                ErrorProvider1.SetError(cboParameterGroup, strMessage2)
                cboParameter.Items.Clear()
                cboParameter.SelectedIndex = -1
                cboParameter.Refresh()
                Return False
            End If

            objDt_DataTable = New DataTable
            objDs = New DataSet
            objDa = New OleDbDataAdapter
            objCmd = New OleDbCommand
            ' The command builder derives insert commands for objDa from its SelectCommand, which
            ' is set below; objDa.Update relies on them to write the new rows.
            objCb = New OleDbCommandBuilder(objDa)

            strConn = GetConnectionString(MyProject)
            objConn = New OleDbConnection(strConn)

            objConn.Open()
            objCmd.Connection = objConn

            ' All rows are removed with a direct DELETE before the fill, so the adapter loads an
            ' empty table that only supplies the column schema.
            objCmd.CommandText = "DELETE FROM " + gTPARAMETER_Dynamic
            objCmd.ExecuteNonQuery()

            objDa.SelectCommand = New OleDbCommand("Select * FROM " + gTPARAMETER_Dynamic, objConn)

            objDa.Fill(objDs, "ParameterMDB")
            'This table was filled again

            objDt_DataTable = objDs.Tables("ParameterMDB")

            ' Rows.Clear removes rows without marking them deleted, so Update never issues DELETEs
            ' for them; the table is already empty here after the DELETE above.
            objDt_DataTable.Rows.Clear()

            ' Each selected entry adds one row for its ParameterName and one per alternate name,
            ' all in the same column: a selected parameter with AltNamesTotal 2 yields 3 rows.
            ' Unselected entries add nothing, including their alternate names.
            For i = 0 To aParameterList_CurrentSelected.Count - 1
                If aParameterList_CurrentSelected(i).Selected Then
                    objDr_DataRow = objDt_DataTable.NewRow
                    objDr_DataRow("ParameterName") = aParameterList_CurrentSelected(i).ParameterName
                    objDt_DataTable.Rows.Add(objDr_DataRow)
                    If aParameterList_CurrentSelected(i).AltNamesTotal > 0 Then
                        For j = 0 To aParameterList_CurrentSelected(i).AltNamesTotal - 1
                            objDr_DataRow_AltName = objDt_DataTable.NewRow
                            objDr_DataRow_AltName("ParameterName") = aParameterList_CurrentSelected(i).AltNames(j)
                            objDt_DataTable.Rows.Add(objDr_DataRow_AltName)
                        Next
                    End If
                End If
            Next

            ' Update inserts every Added row through the command builder. A failure throws into
            ' the Catch, which disposes the connection and returns False.
            objDa.Update(objDs, "ParameterMDB")
            objDs.Dispose()
            objDt_DataTable.Dispose()
            objConn.Close()
            objConn.Dispose()
            objDa.Dispose()

            Return True

        Catch myException As System.Exception
            If objConn IsNot Nothing Then objConn.Dispose()
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Same rewrite as FillTableParameterDynamic, applied to gTLOCATION_Dynamic and the
    ''' LocationName column. Here the table names are bracketed and passed through
    ''' TableAndFieldNameHandler with the selected database type.
    ''' </summary>
    Private Function FillTableLocationDynamic() As Boolean
        Dim objDa As OleDbDataAdapter
        Dim objCb As OleDbCommandBuilder
        Dim objCmd As OleDbCommand
        Dim objConn As OleDbConnection
        Dim objDr_DataRow As DataRow
        Dim objDs As DataSet
        Dim objDt_DataTable As DataTable
        Dim objDr_DataRow_AltName As DataRow
        Dim i, j As Integer
        Dim strConn As String
        Dim strMessage2 As String
        Dim strCmdText As String
        Dim strListFileFullPathName As String

        Try
            strListFileFullPathName = cboLocationGroup.SelectedItem.GroupListPath.ToString

            objDt_DataTable = New DataTable
            objDs = New DataSet
            objDa = New OleDbDataAdapter
            objCmd = New OleDbCommand
            objCb = New OleDbCommandBuilder(objDa)

            strConn = GetConnectionString(MyProject)
            objConn = New OleDbConnection(strConn)

            objConn.Open()

            ' The DELETE runs before the empty-list check below, so an empty location template
            ' leaves gTLOCATION_Dynamic empty as well as returning False.
            strCmdText = "DELETE FROM [" + gTLOCATION_Dynamic + "]"
            ' The bracketed command text goes to TableAndFieldNameHandler with the selected
            ' database type index before the command is built from strCmdText.
            g_objConnString.TableAndFieldNameHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, strCmdText)
            objCmd.Connection = objConn
            objCmd.CommandText = strCmdText
            objCmd.ExecuteNonQuery()

            strCmdText = "Select * from [" + gTLOCATION_Dynamic + "]"
            g_objConnString.TableAndFieldNameHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, strCmdText)
            objDa.SelectCommand = New OleDbCommand(strCmdText, objConn)

            objDa.Fill(objDs, "LocationT")
            'This table was filled again

            objDt_DataTable = objDs.Tables("LocationT")

            objDt_DataTable.Rows.Clear()

            ' Only this early return closes the connection itself; the success path closes it
            ' after Update, and the Catch disposes it.
            If aLocationList_CurrentSelected.Count = 0 Then
                strMessage2 = "Empty Location Group List Template file: " + strListFileFullPathName
                InsertMessage(strMessage2, True)
                ErrorProvider1.SetError(cboLocationGroup, strMessage2)
                cboLocation.Items.Clear()
                cboLocation.SelectedIndex = -1
                cboLocation.Refresh()
                objConn.Close()
                objConn.Dispose()
                Return False
            End If

            ' Rows come only from selected entries, one for the LocationName and one per alternate
            ' name; a selected location with AltNamesTotal 1 gives 2 rows.
            For i = 0 To aLocationList_CurrentSelected.Count - 1
                If aLocationList_CurrentSelected(i).Selected Then
                    objDr_DataRow = objDt_DataTable.NewRow
                    objDr_DataRow("LocationName") = aLocationList_CurrentSelected(i).LocationName
                    objDt_DataTable.Rows.Add(objDr_DataRow)
                    If aLocationList_CurrentSelected(i).AltNamesTotal > 0 Then
                        For j = 0 To aLocationList_CurrentSelected(i).AltNamesTotal - 1
                            objDr_DataRow_AltName = objDt_DataTable.NewRow
                            objDr_DataRow_AltName("LocationName") = aLocationList_CurrentSelected(i).AltNames(j)
                            objDt_DataTable.Rows.Add(objDr_DataRow_AltName)
                        Next
                    End If
                End If
            Next

            objDa.Update(objDs, "LocationT")
            objDs.Dispose()
            objDt_DataTable.Dispose()
            objConn.Close()
            objConn.Dispose()
            objDa.Dispose()

            Return True

        Catch myException As System.Exception
            If objConn IsNot Nothing Then objConn.Dispose()
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Order matters here. The field-name lists and the fixed value lists are both rebuilt before
    ''' ClearFilters runs, so the filters are cleared against freshly loaded lists.
    ''' </summary>
    Private Sub LoadupFieldNameAndFilter()

        ResetFieldNames()

        '----Load up the valid value list of Filter Fixed fields 
        PopulateFilterFixed4FieldsValue()

        '----Clear out all filter setting as the default setting.
        ClearFilters()

    End Sub

    ''' <summary>
    ''' Only entries of GlobalCurrentDataTable.FieldsArrayList whose FieldName equals
    ''' FieldNameOfTDATA, compared case-insensitively, are offered. The sort lists leave out fields
    ''' whose FieldValidValue is SampleLocation, SampleDate or NumericResult. The filter-field lists
    ''' leave out the four data-qualifier columns, which have their own fixed filter combos.
    ''' </summary>
    Private Sub ResetFieldNames()
        Dim intI As Integer
        Dim strFieldValidFlag As String
        Dim strFieldValidValueArrayIn1() As String = {"SampleLocation", "SampleDate", "NumericResult"}
        'For updated Version 4.0.4
        Dim strFieldValidValueArrayFixedDataQualifierColumn() As String = {"Modifier", "Qualifier", "Source", "CustomFlag"}

        Try
            'Reset field name in Sort Item 1 and 2
            cboSortItem1.Items.Clear()
            cboSortItem2.Items.Clear()
            cboFFFieldName1.Items.Clear()
            cboFFFieldName2.Items.Clear()

            For intI = 0 To GlobalCurrentDataTable.FieldsArrayList.Count - 1
                strFieldValidFlag = GlobalCurrentDataTable.FieldsArrayList(intI).FieldName.ToString().ToUpper()

                If strFieldValidFlag = "FieldNameOfTDATA".ToUpper() Then
                    Dim strCurrentFieldValidValue As String = GlobalCurrentDataTable.FieldsArrayList(intI).FieldValidValue.ToString()
                    If Not InReservedFields(strCurrentFieldValidValue, strFieldValidValueArrayIn1) Then
                        ' The field objects themselves are added, not strings, so
                        ' PopulateFilterFieldValue1 and 2 can read FieldValidValue back from the
                        ' selected item.
                        cboSortItem1.Items.Add(GlobalCurrentDataTable.FieldsArrayList(intI))
                        cboSortItem2.Items.Add(GlobalCurrentDataTable.FieldsArrayList(intI))
                    End If
                    If Not InReservedFields(strCurrentFieldValidValue, strFieldValidValueArrayFixedDataQualifierColumn) Then
                        cboFFFieldName1.Items.Add(GlobalCurrentDataTable.FieldsArrayList(intI))
                        cboFFFieldName2.Items.Add(GlobalCurrentDataTable.FieldsArrayList(intI))
                    End If
                End If
            Next

        Catch myException As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds four combos the same way: All, None and the c_strLine separator, then the valid
    ''' values of one reserved tData field. Only gTDATA entries of aValidValueList_CurrentUI_Query
    ''' are scanned. After the first matching value, the next gTDATA entry for a different field
    ''' stops the scan, so values come only from the first contiguous run.
    ''' </summary>
    Private Sub PopulateFilterFixed4FieldsValue()
        Dim intJ As Integer

        cboFFValueModifier.Items.Clear()
        cboFFValueModifier.Items.Add("All")
        cboFFValueModifier.Items.Add("None")
        cboFFValueModifier.Items.Add(c_strLine)

        Dim bInputTableName As Boolean = True
        Dim bFilterAttributeFieldNamePositive As Boolean = False

        ' bInputTableName turns False at the first gTDATA entry of another field once a match has
        ' been seen; entries of other tables in between never stop the scan.
        For intJ = 0 To aValidValueList_CurrentUI_Query.Count - 1
            If aValidValueList_CurrentUI_Query(intJ).FieldTableName.ToString.ToUpper() = gTDATA.ToUpper And bInputTableName Then
                If aValidValueList_CurrentUI_Query(intJ).FieldName.ToString.ToUpper() = astrReservedFieldTranslated_tData(tdata.eiMODIFIER).ToUpper Then
                    bFilterAttributeFieldNamePositive = True
                    cboFFValueModifier.Items.Add(CType(aValidValueList_CurrentUI_Query(intJ).FieldValidValue.ToString(), String))
                ElseIf bFilterAttributeFieldNamePositive Then
                    bInputTableName = False
                End If
            End If
        Next
        ' The three seeded items make the count 3, so a closing separator is added only when at
        ' least two values were found. Two values give 5 items, then 6 with the separator; one
        ' value gives 4 and no separator.
        If cboFFValueModifier.Items.Count > 4 Then cboFFValueModifier.Items.Add(c_strLine)

        cboFFValueQualifier.Items.Clear()
        cboFFValueQualifier.Items.Add("All")
        cboFFValueQualifier.Items.Add("None")
        cboFFValueQualifier.Items.Add(c_strLine)

        bInputTableName = True
        bFilterAttributeFieldNamePositive = False

        For intJ = 0 To aValidValueList_CurrentUI_Query.Count - 1
            If aValidValueList_CurrentUI_Query(intJ).FieldTableName.ToString.ToUpper() = gTDATA.ToUpper And bInputTableName Then
                If aValidValueList_CurrentUI_Query(intJ).FieldName.ToString.ToUpper() = astrReservedFieldTranslated_tData(tdata.eiQUALIFIER).ToUpper Then
                    bFilterAttributeFieldNamePositive = True
                    cboFFValueQualifier.Items.Add(CType(aValidValueList_CurrentUI_Query(intJ).FieldValidValue.ToString(), String))
                ElseIf bFilterAttributeFieldNamePositive Then
                    bInputTableName = False
                End If
            End If
        Next
        If cboFFValueQualifier.Items.Count > 4 Then cboFFValueQualifier.Items.Add(c_strLine)

        cboFFValueSource.Items.Clear()
        cboFFValueSource.Items.Add("All")
        cboFFValueSource.Items.Add("None")
        cboFFValueSource.Items.Add(c_strLine)

        bInputTableName = True
        bFilterAttributeFieldNamePositive = False

        For intJ = 0 To aValidValueList_CurrentUI_Query.Count - 1
            If aValidValueList_CurrentUI_Query(intJ).FieldTableName.ToString.ToUpper() = gTDATA.ToUpper And bInputTableName Then
                If aValidValueList_CurrentUI_Query(intJ).FieldName.ToString.ToUpper() = astrReservedFieldTranslated_tData(tdata.eiSOURCE).ToUpper Then
                    bFilterAttributeFieldNamePositive = True
                    cboFFValueSource.Items.Add(CType(aValidValueList_CurrentUI_Query(intJ).FieldValidValue.ToString(), String))
                ElseIf bFilterAttributeFieldNamePositive Then
                    bInputTableName = False
                End If
            End If
        Next
        If cboFFValueSource.Items.Count > 4 Then cboFFValueSource.Items.Add(c_strLine)

        'cboFFValueCustomFlag
        cboFFValueCustomFlag.Items.Clear()
        cboFFValueCustomFlag.Items.Add("All")
        cboFFValueCustomFlag.Items.Add("None")
        cboFFValueCustomFlag.Items.Add(c_strLine)

        bInputTableName = True
        bFilterAttributeFieldNamePositive = False

        For intJ = 0 To aValidValueList_CurrentUI_Query.Count - 1
            If aValidValueList_CurrentUI_Query(intJ).FieldTableName.ToString.ToUpper() = gTDATA.ToUpper And bInputTableName Then
                If aValidValueList_CurrentUI_Query(intJ).FieldName.ToString.ToUpper() = astrReservedFieldTranslated_tData(tdata.eiCUSTOM_FLAG).ToUpper Then
                    bFilterAttributeFieldNamePositive = True
                    cboFFValueCustomFlag.Items.Add(CType(aValidValueList_CurrentUI_Query(intJ).FieldValidValue.ToString(), String))
                ElseIf bFilterAttributeFieldNamePositive Then
                    bInputTableName = False
                End If
            End If
        Next
        If cboFFValueCustomFlag.Items.Count > 4 Then cboFFValueCustomFlag.Items.Add(c_strLine)

    End Sub

    ''' <summary>
    ''' Nothing happens when no field is selected. Values come from the in-memory valid value list
    ''' when PopulateValidValueListComboxBasedOnArrayList reports success. Otherwise they are
    ''' queried live, and the remembered previous selections for this filter are cleared.
    ''' </summary>
    Private Sub PopulateFilterFieldValue1()
        Dim strCurrentProgramControlFieldName As String = ""
        If cboFFFieldName1.SelectedIndex = -1 Then Return
        ' The wait cursor is restored in Finally, on success and on error alike.
        Me.Cursor = Cursors.WaitCursor

        Try
            strCurrentProgramControlFieldName = cboFFFieldName1.Items.Item(cboFFFieldName1.SelectedIndex).FieldValidValue
            If PopulateValidValueListComboxBasedOnArrayList(cboFFFieldValue1, strCurrentProgramControlFieldName, False) Then

            Else
                PopulateValidValueListComboxBasedWithInstantQuery(cboFFFieldValue1, strCurrentProgramControlFieldName, False)
                aPreviousSelectionFlexible1.Clear()
            End If

        Catch ex As Exception
            ' The field name is empty in this message when the failure happened before it was read
            ' from the selected item.
            Dim strMessage As String = "Field: " + strCurrentProgramControlFieldName + Chr(13) + Chr(10) + Err.Description
            MessageBox.Show(strMessage, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors PopulateFilterFieldValue1 for the second filter field, clearing
    ''' aPreviousSelectionFlexible2 on the live-query path.
    ''' </summary>
    Private Sub PopulateFilterFieldValue2()
        Dim strCurrentProgramControlFieldName As String = ""
        If cboFFFieldName2.SelectedIndex = -1 Then Return
        Me.Cursor = Cursors.WaitCursor

        Try
            strCurrentProgramControlFieldName = cboFFFieldName2.Items.Item(cboFFFieldName2.SelectedIndex).FieldValidValue

            If PopulateValidValueListComboxBasedOnArrayList(cboFFFieldValue2, strCurrentProgramControlFieldName, False) Then

            Else

                PopulateValidValueListComboxBasedWithInstantQuery(cboFFFieldValue2, strCurrentProgramControlFieldName, False)
                aPreviousSelectionFlexible2.Clear()
            End If

        Catch ex As Exception
            Dim strMessage As String = "Field: " + strCurrentProgramControlFieldName + Chr(13) + Chr(10) + Err.Description
            MessageBox.Show(strMessage, "Error: " + Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Seeds a combo with the same All, None and separator prefix that
    ''' PopulateFilterFixed4FieldsValue uses. Any exception is ignored, and the combo keeps whatever
    ''' items it had reached at that point.
    ''' </summary>
    Private Sub ComboxPreHandling1(ByRef objGivenCombox As ComboBox)
        Try
            With objGivenCombox
                .Items.Clear()
                .Items.Add("All")
                .Items.Add("None")
                .Items.Add(c_strLine)
            End With
        Catch myException As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Seeds a combo with a single Mixed (All) choice and a separator; exceptions are ignored as in
    ''' ComboxPreHandling1.
    ''' </summary>
    Private Sub ComboxPreHandling2(ByRef objGivenCombox As ComboBox)
        Try
            With objGivenCombox
                .Items.Clear()
                .Items.Add("Mixed (All)")
                .Items.Add(c_strLine)
            End With
        Catch myException As System.Exception
        End Try
    End Sub

End Class
End Namespace
