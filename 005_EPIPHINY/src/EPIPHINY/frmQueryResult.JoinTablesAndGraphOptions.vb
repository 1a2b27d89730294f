Imports EltaTix
Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form
    '************************************************************************
    'This class represent final data result based on user created query
    'The major part of this file contain the procedures that controls the display and analysis of final data result
    'Other part of this file contians some general tasks for data management
    '************************************************************************

#Region " Join other database table to this query result "
    '************************************************************************
    'If user wants compare other information from other database table,
    '   this procedure will joined a external table with the currently displayed query result
    '   then user is able to perform analytical task on different databases simultaneously
    'Purpose: join and linked available data records from this database and other database table

    'Select and join a location table to this query result
    ' - Return true if location table is selected; and false if no location table is selected.
    Private Function JoinLocationTable(ByVal strChosenLocationTableName As String, ByVal strChosenLocationFieldName As String) As Boolean
        ' Saves the current result into a new temp table and left-joins the chosen location table
        ' to it on reserved field 2. The joined result opens in a new modal window. Returns False
        ' on cancel, on a failed save or on any error.
        Dim strSqlPassTo As String
        Dim datAdditionalTableFields, datAdditionalJoinConditions As ArrayList
        Dim frmDB As frmQueryResult
        Dim frmField As frmSelectOtherFields
        Dim II As Integer
        Dim strAllFieldsForSelect, strAllFieldsForAliasAS, strGeneratedAddedTable As String
        Dim strTempTableCode, strSingleFromTable, strGeneratedSql, strGeneratedWhere As String
        Dim strNewTableTF, strJoinTableA, strJoinTableB As String
        Dim objTempWithTableTemp As clsValidValueList

        Try
            datAdditionalTableFields = New ArrayList
            datAdditionalJoinConditions = New ArrayList
            'Set variables
            strGeneratedAddedTable = ""
            ' strTempTableCode holds the original single source only until the saved table name
            ' replaces it below. The join text built from it is rewritten to the saved table after
            ' the save.
            strTempTableCode = QueryCurrent.SQL_SingleFromSource

            'Primary table is the current query table
            strJoinTableA = "[" & strTempTableCode & "]." & "[" & astrReservedFieldTranslated_tData(2) & "]"
            'Joined table is the one user selected
            strJoinTableB = "[" & strChosenLocationTableName & "]." & "[" & strChosenLocationFieldName & "]"

            'Select the table fields
            frmField = New frmSelectOtherFields
            frmField.JoinTableB = strChosenLocationTableName
            frmField.ShowDialog()
            ' Cancelling the field dialog returns False before any SQL is run or any temp table is
            ' named.
            If frmField.UserCanceled = True Then
                Return False
            Else
                datAdditionalTableFields = frmField.SelectedTableFields
                datAdditionalJoinConditions = frmField.JoinConditionsList
            End If

            'SELECT * FROM ([tblData] Left JOIN [tblParameter] ON [tblData].[CollectionID]=[tblParameter].[CollectionID];
            strGeneratedAddedTable = strTempTableCode & " LEFT JOIN [" & strChosenLocationTableName & "] ON " _
                & strJoinTableA & " = " & strJoinTableB
            ' The join text is logged while it still names the original source.
            InsertMessage(strGeneratedAddedTable, False)

            'Need to analyze the result if appropierate, determine which field in SELECT and JOIN field in WHERE state
            'Then make them reflect to user defined function/
            strSqlPassTo = ""
            strAllFieldsForSelect = ""
            strGeneratedWhere = ""
            strAllFieldsForAliasAS = ""
            strGeneratedSql = ""
            strNewTableTF = ""

            'SELECT [tblData].* FROM [tblData] LEFT JOIN [tblParameter] ON [tblData].[ParameterID]=[tblParameter].[ParameterID];
            For II = 0 To datAdditionalTableFields.Count - 1
                strNewTableTF = ""
                strAllFieldsForAliasAS = datAdditionalTableFields(II).ToString

                strGeneratedSql = strAllFieldsForAliasAS
                'Not necessary to apply alias here, just the field name
                PassAccessFieldNameChecking(strGeneratedSql)

                ' If the generated name fails PassAccessFieldNameChecking, the field is selected
                ' under that name as an alias, for example "X AS Y". It is also flagged with
                ' FieldExtraFlag so the same name is carried into the new window's field list
                ' further down.
                strNewTableTF = SameFieldNameChecking_TFD(datAdditionalTableFields(II))
                If PassAccessFieldNameChecking(strNewTableTF) = True Then
                    strNewTableTF = strAllFieldsForAliasAS
                Else
                    datAdditionalTableFields(II).DisplayName = strNewTableTF

                    datAdditionalTableFields(II).FieldExtraFlag = True
                    strNewTableTF = strAllFieldsForAliasAS & " AS " & strNewTableTF
                End If

                ' The first field is written without a leading comma. For example, fields a and b
                ' give "a, b".
                If II = 0 Then
                    strAllFieldsForSelect = strNewTableTF
                Else
                    strAllFieldsForSelect = strAllFieldsForSelect & ", " & strNewTableTF
                End If
            Next

            'Same syntax as above:
            'WHERE [tblData].[PlaceID] = Int(111)
            If datAdditionalJoinConditions.Count <> 0 Then
                For II = 0 To datAdditionalJoinConditions.Count - 1
                    If II = 0 Then
                        strGeneratedWhere = " WHERE (" & datAdditionalJoinConditions(II).ToString & ")"
                    Else
                        strGeneratedWhere = strGeneratedWhere & " AND (" & datAdditionalJoinConditions(II).ToString & ")"
                    End If
                Next
            End If


            'Open query result as new frmDB object, passing is the sql and query tag information
            frmDB = New frmQueryResult
            frmDB.SelectedParameterGroupPathCurrent = Me.SelectedParameterGroupPathCurrent
            frmDB.SelectedLocationGroupPathCurrent = Me.SelectedLocationGroupPathCurrent
            frmDB.SelectedSampleDateStart = Me.SelectedSampleDateStart
            frmDB.SelectedSampleDateEnd = Me.SelectedSampleDateEnd

            ' The saved table name, the new window's Tag and its title all use the current
            ' g_intSQLID. The counter is raised only after all three are set, so they always share
            ' one id.
            strTempTableCode = "EPItblTemp_CurrentQueryResult" & "_" & g_intSQLID
            'SELECT The existing field, Data_TF, Locality_TF and etc, INTO tblSelected_KL FROM (POSTD L_Data);
            strSingleFromTable = QueryCurrent.SQL_SingleFromSource
            'If FromSource table is a valid table, then I can either copy data into a new one or modify current table with a new query
            If QueryCurrent.SQL_JoinedQuery = True Then
                strGeneratedSql = "SELECT * INTO [" & strTempTableCode & "] FROM (" & QueryCurrent.SQL_Statement & ")"
            Else
                strGeneratedSql = "SELECT * INTO [" & strTempTableCode & "] FROM (" & QueryCurrent.SQL_Statement & ")"
            End If

            'Actual running of the query
            If RunQueryInAccess(strGeneratedSql, SelectedDataset.EpiDatasetPath) = True Then
                InsertMessage("Query result is saved as table [" & strTempTableCode & "].", False)
            Else
                Return False
            End If

            ' Three plain text replacements point the join at the saved table instead of the
            ' original source. They cover the forms name followed by a dot, name followed by a
            ' space, and the bracketed name. For example, with source tblData and id 3, "tblData
            ' LEFT JOIN" becomes "EPItblTemp_CurrentQueryResult_3 LEFT JOIN" and "[tblData].[X]"
            ' becomes "[EPItblTemp_CurrentQueryResult_3].[X]".
            strGeneratedAddedTable = strGeneratedAddedTable.Replace(strSingleFromTable & ".", strTempTableCode & ".")
            strGeneratedAddedTable = strGeneratedAddedTable.Replace(strSingleFromTable & " ", strTempTableCode & " ")
            strGeneratedAddedTable = strGeneratedAddedTable.Replace("[" & strSingleFromTable & "]", "[" & strTempTableCode & "]")

            ' The picked fields come first, followed by every column of the saved table.
            frmDB.QueryCurrent.SQL_Select = "SELECT " & strAllFieldsForSelect & ", [" & strTempTableCode & "].* "
            frmDB.QueryCurrent.SQL_From = " FROM " & strGeneratedAddedTable
            'As query result is displayed based on the final result,
            'The single from source would be the tTF_Temp_... table that create
            frmDB.QueryCurrent.SQL_SingleFromSource = strTempTableCode
            frmDB.QueryCurrent.SQL_Where = strGeneratedWhere
            frmDB.QueryCurrent.SQL_JoinedQuery = True
            ' This is called only after the select, from and where parts above are assigned.
            frmDB.QueryCurrent.SQL_GenerateSQLFromPahse()
            frmDB.QueryCurrent.SQL_Description = "Result is based on User defined query and joined with other table."

            'Must use CopyAllFrom() as we try to keep the enum and attributes associated with each field
            frmDB.MyLocalDataTable.CopyAllFrom(Me.MyLocalDataTable)
            ' Every copied field is retargeted to the saved table, because the new window reads
            ' from that table and not from the original source.
            For II = 0 To frmDB.MyLocalDataTable.FieldsArrayList.Count - 1
                frmDB.MyLocalDataTable.FieldsArrayList(II).FieldTableName = strTempTableCode
            Next

            For II = 0 To datAdditionalTableFields.Count - 1
                objTempWithTableTemp = New clsValidValueList
                datAdditionalTableFields(II).ConvertToValidValueList(objTempWithTableTemp, "")
                ' Only renamed fields get FieldValidValue overwritten with the alias. This lets
                ' the new window refer to the column by the name it has in the select list.
                If datAdditionalTableFields(II).FieldExtraFlag = True Then
                    objTempWithTableTemp.FieldValidValue = datAdditionalTableFields(II).DisplayName
                End If
                frmDB.MyLocalDataTable.FieldsArrayList.Add(objTempWithTableTemp)
            Next



            frmDB.Tag = TEMPQUERYNAME & g_intSQLID
            frmDB.Text = "Query_" & g_intSQLID & " (Query result view as a table)"

            'Increase temp SQL id counter
            g_intSQLID = g_intSQLID + 1

            'Set finished time
            datEnd = Now
            ' The elapsed seconds are rounded to two places, so 1.23456 is shown as 1.23.
            InsertMessage("Prepare query for " & frmDB.Tag & " : (" & System.Math.Round(datEnd.Subtract(datStart).TotalSeconds, 2) & " sec.)", False)

            ' The new window opens modally, so True is returned only after it is closed.
            frmDB.ShowDialog()
            Return True
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try

    End Function

    'Select and join a parameter table to this query result
    ' - Return true if parameter table is selected; and false if no parameter table is selected.
    Private Function JoinParameterTable(ByVal strChosenParameterTableName As String, ByVal strChosenParameterFieldName As String) As Boolean
        ' Same flow as JoinLocationTable, but the join uses reserved field 3, and the picked
        ' fields are added without the alias check.
        Dim datAdditionalTableFields, datAdditionalJoinConditions As ArrayList
        Dim frmDB As frmQueryResult
        Dim frmField As frmSelectOtherFields
        Dim II, intDataFieldCT As Integer
        Dim strGeneratedAddedTable, strTempAllFieldSelected, strTempAllQueryFields As String
        Dim strTempTableCode, strSingleFromTable, strGeneratedSql, strGeneratedWhere As String
        Dim strNewTableTF As String 'as parameter table added with Query result
        Dim objTempWithTableTemp As clsValidValueList

        Try
            datAdditionalTableFields = New ArrayList
            datAdditionalJoinConditions = New ArrayList
            'Set variables
            strGeneratedAddedTable = ""
            strTempTableCode = QueryCurrent.SQL_SingleFromSource

            'Select the table fields
            frmField = New frmSelectOtherFields
            frmField.JoinTableB = strChosenParameterTableName
            frmField.ShowDialog()
            If frmField.UserCanceled = True Then
                Return False
            Else
                datAdditionalTableFields = frmField.SelectedTableFields
                datAdditionalJoinConditions = frmField.JoinConditionsList
            End If

            'SELECT * FROM ([tblData] Left JOIN [tblParameter] ON [tblData].[ParameterID]=[tblParameter].[ParameterID];
            strGeneratedAddedTable = strTempTableCode & " LEFT JOIN [" & strChosenParameterTableName & "] ON [" & strTempTableCode & "].[" & astrReservedFieldTranslated_tData(3) & "] = [" & strChosenParameterTableName & "].[" & strChosenParameterFieldName & "]"
            InsertMessage(strGeneratedAddedTable, False)

            'Need to analyze the result if appropierate, determine which field in SELECT and JOIN field in WHERE state
            'Then make them reflect to user defined function/
            strTempAllFieldSelected = ""
            strTempAllQueryFields = ""
            strGeneratedWhere = ""
            strNewTableTF = ""

            'SELECT [tblData].*, [tblParameter].* FROM [tblData] LEFT JOIN [tblParameter] ON [tblData].[ParameterID]=[tblParameter].[ParameterID];
            For II = 0 To datAdditionalTableFields.Count - 1
                If II = 0 Then
                    strTempAllQueryFields = datAdditionalTableFields(II).ToString
                Else
                    strTempAllQueryFields = strTempAllQueryFields & ", " & datAdditionalTableFields(II).ToString
                End If
            Next

            'Same syntax as above:
            'WHERE [tblData].[ParameterID] = Int(111)
            If datAdditionalJoinConditions.Count <> 0 Then
                For II = 0 To datAdditionalJoinConditions.Count - 1
                    If II = 0 Then
                        strGeneratedWhere = " WHERE (" & datAdditionalJoinConditions(II).ToString & ")"
                    Else
                        strGeneratedWhere = strGeneratedWhere & " AND (" & datAdditionalJoinConditions(II).ToString & ")"
                    End If
                Next
            End If

            intDataFieldCT = 0
            For II = 0 To chklstFields.Items.Count - 1
                If chklstFields.GetItemChecked(II) = True Then
                    If intDataFieldCT = 0 Then
                        strTempAllFieldSelected = chklstFields.Items(II).ToString
                        intDataFieldCT = intDataFieldCT + 1
                    Else
                        strTempAllFieldSelected = strTempAllFieldSelected & ", " & chklstFields.Items(II).ToString
                        intDataFieldCT = intDataFieldCT + 1
                    End If
                End If
            Next


            'Open query result as new frmDB object, passing is the sql and query tag information
            frmDB = New frmQueryResult
            frmDB.SelectedParameterGroupPathCurrent = Me.SelectedParameterGroupPathCurrent
            frmDB.SelectedLocationGroupPathCurrent = Me.SelectedLocationGroupPathCurrent
            frmDB.SelectedSampleDateStart = Me.SelectedSampleDateStart
            frmDB.SelectedSampleDateEnd = Me.SelectedSampleDateEnd

            ' Here the saved table name goes into strNewTableTF, so strTempTableCode keeps naming
            ' the original source.
            strNewTableTF = "EPItblTemp_CurrentQueryResult" & "_" & g_intSQLID
            'SELECT The existing field, Data_TF, Locality_TF and etc, INTO tblSelected_KL FROM (POSTD L_Data);
            strSingleFromTable = QueryCurrent.SQL_SingleFromSource
            strGeneratedSql = "SELECT * INTO [" & strNewTableTF & "] FROM (" & QueryCurrent.SQL_Statement & ")"

            'Actual running of the query
            If RunQueryInAccess(strGeneratedSql, SelectedDataset.EpiDatasetPath) = True Then
                InsertMessage("Query result is saved as table [" & strNewTableTF & "].", False)
            Else
                Return False
            End If

            strTempAllFieldSelected = strTempAllFieldSelected.Replace(strSingleFromTable & ".", strNewTableTF & ".")
            strGeneratedAddedTable = strGeneratedAddedTable.Replace(strSingleFromTable & ".", strNewTableTF & ".")
            strGeneratedAddedTable = strGeneratedAddedTable.Replace(strSingleFromTable & " ", strNewTableTF & " ")
            strGeneratedAddedTable = strGeneratedAddedTable.Replace("[" & strSingleFromTable & "]", "[" & strNewTableTF & "]")

            frmDB.QueryCurrent.SQL_Select = "SELECT " & strTempAllQueryFields & ", [" & strNewTableTF & "].* "
            frmDB.QueryCurrent.SQL_From = " FROM " & strGeneratedAddedTable
            'As query result is displayed based on the final result,
            'The single from source would be the tTF_Temp_... table that create
            frmDB.QueryCurrent.SQL_SingleFromSource = strNewTableTF
            frmDB.QueryCurrent.SQL_Where = strGeneratedWhere
            frmDB.QueryCurrent.SQL_JoinedQuery = True
            frmDB.QueryCurrent.SQL_GenerateSQLFromPahse()
            frmDB.QueryCurrent.SQL_Description = "Result is based on User defined query and joined with other table."

            'Must use CopyAllFrom() as we try to keep the enum and attributes associated with each field
            frmDB.MyLocalDataTable.CopyAllFrom(Me.MyLocalDataTable)
            For II = 0 To frmDB.MyLocalDataTable.FieldsArrayList.Count - 1
                frmDB.MyLocalDataTable.FieldsArrayList(II).FieldTableName = strNewTableTF
            Next

            ' Each joined field is added with its own table name, and with FieldValidValue set to
            ' its plain field name, since no aliases are made here.
            For II = 0 To datAdditionalTableFields.Count - 1
                objTempWithTableTemp = New clsValidValueList
                objTempWithTableTemp.FieldTableName = datAdditionalTableFields(II).TableName
                objTempWithTableTemp.FieldName = datAdditionalTableFields(II).FieldName
                objTempWithTableTemp.FieldValidValue = datAdditionalTableFields(II).FieldName
                frmDB.MyLocalDataTable.FieldsArrayList.Add(objTempWithTableTemp)
            Next

            ' The Tag and title share the id used in the saved table name. The counter is raised
            ' only after that.
            frmDB.Tag = TEMPQUERYNAME & g_intSQLID
            frmDB.Text = "Query_" & g_intSQLID & " (Query result view as a table)"

            'Increase temp SQL id counter
            g_intSQLID = g_intSQLID + 1

            'Set finished time
            datEnd = Now
            InsertMessage("Prepare query for " & frmDB.Tag & " : (" & System.Math.Round(datEnd.Subtract(datStart).TotalSeconds, 2) & " sec.)", False)

            frmDB.ShowDialog()
            Return True
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Return False
        End Try

    End Function

#End Region

#Region " Envent processing - Advance "

    Private Sub cmnuExportAllDataset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportAllDataset.Click
        Try
            ' The two export items act as one choice, and each handler leaves exactly one of them
            ' checked.
            cmnuExportAllDataset.Checked = True
            cmnuExportSelectionOnly.Checked = False
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuExportSelectionOnly_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportSelectionOnly.Click
        Try
            cmnuExportAllDataset.Checked = False
            cmnuExportSelectionOnly.Checked = True
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSampleDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate.Click
        Try
            ' Sample date and Other Field X act as one choice for the X axis.
            cmnuSampleDate.Checked = True
            cmnuOtherFieldX.Checked = False
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Graphic result as one of the options for both single dataset and multiple dataset option
    Private Sub cmnuGraphicResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuGraphicResult.Click
        Try
            cmnuGraphicResult.Checked = True
            cmnuNumericResult.Checked = False

            ' Switching to a fixed result unchecks Other Field and resets its text. The old Tag is
            ' kept and read only when Other Field is checked again.
            cmnuOtherFieldY.Checked = False
            cmnuOtherFieldY.Text = "Other Field"
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuNumeriGraphicResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuNumericResult.Click
        Try
            cmnuGraphicResult.Checked = False
            cmnuNumericResult.Checked = True

            ' Mirrors the graphic handler, so that exactly one of the three Y choices stays
            ' checked.
            cmnuOtherFieldY.Checked = False
            cmnuOtherFieldY.Text = "Other Field"
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSampleLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleLocation.Click
        Try
            cmnuSampleLocation.Checked = True
            cmnuOtherFieldL.Checked = False
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '****** Surface search (plot loactions), here we call the locaiton field other field ******
    Private Sub cmnuOtherFieldX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOtherFieldX.Click
        Dim frm As frmSimpleNumericFieldsSelector
        Try
            frm = New frmSimpleNumericFieldsSelector

            frm.UserPredefinedIncludeDT = True
            frm.AllFieldsList = Me.MyLocalDataTable.FieldsArrayList
            If cmnuSampleDate.Checked = True Then
                frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(1)
            End If
            ' The Tag is read only while the item is checked, and it is assigned below at the same
            ' moment the item becomes checked. A remembered field takes precedence over the sample
            ' date default.
            If cmnuOtherFieldX.Checked = True AndAlso Len(cmnuOtherFieldX.Tag.ToString) > 0 Then
                frm.UserSelectedFieldName = cmnuOtherFieldX.Tag.ToString
            End If

            frm.ShowDialog()
            ' Cancelling or choosing nothing leaves the menu checks, text and tags unchanged.
            If frm.UserCanceled = True OrElse Len(frm.UserSelectedFieldName) = 0 Then
                Exit Sub
            End If

            cmnuSampleDate.Checked = False
            cmnuOtherFieldX.Checked = True

            cmnuOtherFieldX.Text = "Other Field (" & frm.UserSelectedFieldName & ")"
            cmnuOtherFieldX.Tag = frm.UserSelectedFieldName

            ' cmnuSampleDate.Tag records whether the chosen X field is date-time, as "DateTime" or
            ' empty. It is set even though sample date is being unchecked.
            If frm.UserSelectedFieldIsDT = True Then
                cmnuSampleDate.Tag = "DateTime"
            Else
                cmnuSampleDate.Tag = ""
            End If

        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
        End Try
    End Sub

    '****** Time or Temporal search (plot record date), here we call the collection date a normal field ******
    Private Sub cmnuOtherFieldY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOtherFieldY.Click
        Dim frm As frmSimpleNumericFieldsSelector
        Try
            frm = New frmSimpleNumericFieldsSelector

            ' Unlike the X selector, this one is opened with UserPredefinedIncludeDT False.
            frm.UserPredefinedIncludeDT = False
            frm.AllFieldsList = Me.MyLocalDataTable.FieldsArrayList
            ' The later checks win, so a remembered other field overrides the reserved field 9 or
            ' 10 default.
            If cmnuGraphicResult.Checked = True Then
                frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(9)
            End If
            If cmnuNumericResult.Checked = True Then
                frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(10)
            End If
            If cmnuOtherFieldY.Checked = True AndAlso Len(cmnuOtherFieldY.Tag.ToString) > 0 Then
                frm.UserSelectedFieldName = cmnuOtherFieldY.Tag.ToString
            End If

            frm.ShowDialog()
            If frm.UserCanceled = True OrElse Len(frm.UserSelectedFieldName) = 0 Then
                Exit Sub
            End If

            ' Picking reserved field 9 or 10 in the selector checks the matching menu item instead
            ' of Other Field. The old Tag stays but is ignored while Other Field is unchecked.
            If frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(9) Then
                cmnuGraphicResult.Checked = True
                cmnuNumericResult.Checked = False
                cmnuOtherFieldY.Checked = False

                cmnuOtherFieldY.Text = "Other Field"
            ElseIf frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(10) Then
                cmnuGraphicResult.Checked = False
                cmnuNumericResult.Checked = True
                cmnuOtherFieldY.Checked = False

                cmnuOtherFieldY.Text = "Other Field"
            Else
                cmnuGraphicResult.Checked = False
                cmnuNumericResult.Checked = False
                cmnuOtherFieldY.Checked = True

                cmnuOtherFieldY.Text = "Other Field (" & frm.UserSelectedFieldName & ")"
                cmnuOtherFieldY.Tag = frm.UserSelectedFieldName
            End If
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
        End Try
    End Sub

    Private Sub cmnuOtherFieldL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOtherFieldL.Click
        Dim frm As frmSimpleTextFieldsSelector
        Try
            frm = New frmSimpleTextFieldsSelector

            frm.UserPredefinedLabel = "Eligible Text Fields"
            frm.AllFieldsList = Me.MyLocalDataTable.FieldsArrayList
            ' The previous choice is offered again only when Other Field is the active label
            ' option.
            If cmnuOtherFieldL.Checked = True AndAlso Len(cmnuOtherFieldL.Tag.ToString) > 0 Then
                frm.UserSelectedFieldName = cmnuOtherFieldL.Tag.ToString
            End If

            frm.ShowDialog()
            If frm.UserCanceled = True OrElse Len(frm.UserSelectedFieldName) = 0 Then
                Exit Sub
            End If

            ' A chosen text field replaces sample location as the label, so only one of the two
            ' stays checked.
            cmnuSampleLocation.Checked = False
            cmnuOtherFieldL.Checked = True

            cmnuOtherFieldL.Text = "Other Field (" & frm.UserSelectedFieldName & ")"
            cmnuOtherFieldL.Tag = frm.UserSelectedFieldName

        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
        End Try
    End Sub

    Private Sub cmnuDPMax_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDPMax.Click
        Try
            ' DP max and DP min act as one choice, and only one is left checked.
            cmnuDPMax.Checked = True
            cmnuDPMin.Checked = False
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuDPMin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDPMin.Click
        Try
            cmnuDPMax.Checked = False
            cmnuDPMin.Checked = True
        Catch eX As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    Private Sub cmnuExportToXmlSchema_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportToXmlSchema.Click
        ExportToXmlWithSchema()
    End Sub

End Class
End Namespace
