Imports System.Data.OleDb
Imports System.Xml
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Copies each parameter's limit name and weighted value from the selected limits file into the
    ''' parameter table. Returns False after showing the error if any step throws.
    ''' </summary>
    Private Function FillParameterDynamicTableWithLimitsInSQL(ByVal dblGivenWeight As Double) As Boolean

        Dim xmlReader As XmlTextReader = Nothing
        Dim myConnection As OleDbConnection = Nothing
        Try

            '//Open xml file that keeps parameters and their limits
            xmlReader = New XmlTextReader(cboLimitsName.SelectedItem.LimitsFilePath.ToString)
            '//Dataset for updating limits in the TPARAMETER_DYNAMIC table
            Dim dstLimitsParameters As New DataSet
            '//Datase for parameters limits list
            Dim dstxmlLimits As New DataSet

            '//temp parameter dynamic table
            Dim tblParameterDynamicTotal As New DataTable
            '//temp table for limits from lim file
            Dim tblxmlLimitList As New DataTable
            '//temp row for parameter
            Dim drParameterForUpdate As DataRow
            '//temp row for limits item 
            Dim drxmlLimitItem As DataRow

            Dim myDataAdapter1 As New OleDbDataAdapter
            ' The command builder is tied to this adapter and its select command. The update
            ' command is set explicitly below.
            Dim olecb As New OleDbCommandBuilder(myDataAdapter1)
            myConnection = New OleDbConnection(MyProject.ProjectCurrentSelectedSqlDB.ConnectionString) '//Db Connection String
            Dim bThisParameterUpdated As Boolean
            Dim intIndex As Integer

            Dim paramLimitsValue As OleDbParameter   '//Parameter for TPARAMETER_DYNAMIC table

            myConnection.Open()

            myDataAdapter1.SelectCommand = New OleDbCommand("Select * from " & gTPARAMETER_Dynamic, myConnection) 'grab existing values
            myDataAdapter1.Fill(dstLimitsParameters, "ParameterDynamicOriginal") '//Get Parameter Dynamic table in a dataset
            tblParameterDynamicTotal = dstLimitsParameters.Tables("ParameterDynamicOriginal") '//New data table for parameter dynamic 

            '//Get the Limits vlaue/name list into data set
            dstxmlLimits.ReadXml(xmlReader)
            '//New data table for limits item
            tblxmlLimitList = dstxmlLimits.Tables("LimitsItem")

            ' ReadXml has already loaded the whole file, so the reader is no longer needed.
            xmlReader.Close()

            '//Cycle each row backwards and fill in the limit values from the limits list
            For intIndex = tblParameterDynamicTotal.Rows.Count - 1 To 0 Step -1
                drParameterForUpdate = tblParameterDynamicTotal.Rows(intIndex) '//Get the parameter from table
                bThisParameterUpdated = False
                For i = 0 To tblxmlLimitList.Rows.Count - 1
                    drxmlLimitItem = tblxmlLimitList.Rows(i)
                    '//Traverse the limits list to see if we have the parameter in there.
                    If drParameterForUpdate.Item("ParameterName") = drxmlLimitItem.Item("ParameterName") Then
                        drParameterForUpdate.Item("Limits_Name") = drxmlLimitItem.Item("RegulationName").ToString
                        ' The stored limit is the file value times the given weight. For example,
                        ' a LimitsValue of 0.5 with weight 2 stores 1.0. A weight of 0 stores 0
                        ' for every matched parameter.
                        drParameterForUpdate.Item("Limits_Value") = drxmlLimitItem.Item("LimitsValue") * dblGivenWeight
                        bThisParameterUpdated = True
                    End If
                Next
                If bThisParameterUpdated = False Then
                    ' A parameter with no matching name in the limits file is marked Deleted, not
                    ' just skipped. It goes to the adapter's Update below along with the changed
                    ' rows. Walking the rows from last to first keeps the indices of rows not yet
                    ' visited stable while rows are deleted.
                    tblParameterDynamicTotal.Rows(intIndex).Delete()
                End If
            Next

            Dim strSQL As String
            strSQL = "Update [" & gTPARAMETER_Dynamic & "] " & _
                     " SET [Limits_Value] = ?," & _
                     " [Limits_Name] = ? " & _
                     " WHERE [ID] = ?"

            '//Handle translation of field names and tables names according to currently selected DB type
            g_objConnString.TableAndFieldNameHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, strSQL)

            myDataAdapter1.UpdateCommand = New OleDbCommand(strSQL, myConnection)
            ' The "?" placeholders are positional, so these parameters must be added in the same
            ' order as SET [Limits_Value], [Limits_Name], WHERE [ID]. Changing the order in either
            ' place writes values into the wrong columns.
            myDataAdapter1.UpdateCommand.Parameters.Add("@Limits_Value", OleDbType.Double, 0, "Limits_Value")
            myDataAdapter1.UpdateCommand.Parameters.Add("@Limits_Name", OleDbType.VarChar, 255, "Limits_Name")
            '//ID field used DataRowVersion.Original
            paramLimitsValue = myDataAdapter1.UpdateCommand.Parameters.Add("@ID", OleDbType.UnsignedInt, 0, "ID")
            ' OLE DB binds by position, so @ID fills the third "?" in WHERE [ID] = ?. Binding it
            ' to the original row version makes the update find the row by the ID it had when it
            ' was read, even if the ID was edited in the DataTable.
            paramLimitsValue.SourceVersion = DataRowVersion.Original '// @ID = ID column in the original data source row 
            myDataAdapter1.Update(dstLimitsParameters, "ParameterDynamicOriginal")

            dstxmlLimits.Dispose()
            tblParameterDynamicTotal.Dispose()
            tblxmlLimitList.Dispose()

            myConnection.Close()
            myConnection.Dispose()
            myDataAdapter1.Dispose()

            Return True


        Catch ex As Exception
            ' Inside a Catch block, Err holds the exception just caught, so the message box shows
            ' that error.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            If xmlReader IsNot Nothing Then xmlReader.Close()
            If myConnection IsNot Nothing Then myConnection.Dispose()
        End Try

    End Function

    Private Function FindParameterSelectedItem(ByVal strGivenParameterName As String) As Boolean
        Dim i As Integer

        Try
            '//To make sure something is in the list
            If cboParameter.Items.Count = 0 Then

                ErrorProvider1.SetError(cboParameter, "Parameter selected is not in the list.")
                Return False
            End If

            '//Find the location of the parameters in the combo box through a loop
            For i = 0 To cboParameter.Items.Count - 1
                '//Check to see which matches, the event will take it from there.
                If cboParameter.Items.Item(i).ParameterName.ToString.ToUpper = strGivenParameterName.ToUpper Then
                    '//Selects the item if found
                    cboParameter.SelectedIndex = i
                    Return True
                End If
            Next

            ErrorProvider1.SetError(cboParameter, "Parameter selected is not in the list.")

            Return False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns "PASS" on success. Any other return value is the message to show, and the matching
    ''' combo box carries the error mark.
    ''' </summary>
    Private Function CheckQueryOrder() As String
        Try
            Dim ValueList As EltaTix.clsValidValueList
            Dim bOrderDesc As Boolean  '//Order is desecending flag
            Dim i, j As Integer        '//counter
            Dim strSortField As String '//field name of a sort field


            ErrorProvider1.SetError(cboSortItem1, "")
            ErrorProvider1.SetError(cboSortItem2, "")

            If cboSortItem1.SelectedIndex = -1 And Len(lblO4.Text) <> 0 Then

                ErrorProvider1.SetError(cboSortItem1, "Sort field 1 is empty.")
                Return "Sort field 1 is empty."
            End If

            If cboSortItem2.SelectedIndex = -1 And Len(lblO5.Text) <> 0 Then
                ErrorProvider1.SetError(cboSortItem2, "Sort field 2 is empty.")
                Return "Sort field 2 is empty."
            End If

            '//DB requirement: sort key can not be the same
            If cboSortItem1.SelectedIndex = cboSortItem2.SelectedIndex And Len(lblO4.Text) <> 0 And Len(lblO5.Text) <> 0 Then
                ErrorProvider1.SetError(cboSortItem2, "Sort field 2 is the same as field 1.")
                Return "Sort field 2 is the same as field 1."
            End If

            '//Delete all sort fields of tData in the ArrayList if it exists and reset the current table
            '//ArrayList. This is necessary in case there are more than one call on this function in the 
            '//same instance.
            GlobalCurrentDataTable.ResetSortFieldList()

            strSortField = ""
            ' i is the sort rank from 1 to 5. On each pass, every sort label whose number equals i
            ' appends its field, so fields enter ORDER BY in rank order. For example, lblO3 = "1"
            ' and lblO1 = "2" give ORDER BY the field at index 10, then the field at index 2. A
            ' blank label leaves its field out.
            For i = 1 To 5
                bOrderDesc = False
                '//Loop at the ordering of different sort fields in order of the user selection from 1 to 5 in their order
                '//NOTE: User selects as 1 to 5, the lables are only set with 1 to 5 but the selection of item indexing is from 5 to 1
                '//ie 5, 4, 3, 2, 1. To make all this confusing, the selection is actually inversed. 


                '//This starts 5 the way it is inversed 
                If Len(lblO1.Text) <> 0 Then
                    ' CInt throws on a label that is not a number. The outer Catch then returns
                    ' that error text instead of "PASS".
                    j = CInt(lblO1.Text)
                    If j = i Then
                        ' SQL_Order is appended to, never reset, in this method. The first field
                        ' adds " ORDER BY" and each later field adds a comma.
                        If Len(QueryCurrent.SQL_Order) = 0 Then
                            QueryCurrent.SQL_Order = " ORDER BY [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & "]"
                        Else

                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & ", [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & "]"
                        End If

                        ' Only the exact text "DESC" makes a key descending. Any other label text
                        ' leaves it ascending.
                        If lblAD1.Text = "DESC" Then 'default
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & " DESC"
                            bOrderDesc = True
                        End If

                        '//Add instance of this field to the arraylist for this class
                        ValueList = New EltaTix.clsValidValueList

                        With ValueList '//Fill up the new instance and add to the arraylist
                            .FieldTableName = "EPIPHINY"
                            .FieldName = "SortFieldNameOfTDATA"
                            .FieldValidValue = astrReservedFieldTranslated_tData(2)
                            ' The list entry records the field, its rank (FieldDescription) and
                            ' whether it is descending (FieldFlag), mirroring what was just added
                            ' to SQL_Order.
                            .FieldDescription = j
                            .FieldFlag = bOrderDesc
                        End With

                        '//Add this sort field to current table array of sort fields list
                        GlobalCurrentDataTable.SortFieldsArrayList.Add(ValueList)
                    End If
                End If

                bOrderDesc = False

                '//4
                If Len(lblO2.Text) <> 0 Then
                    j = CInt(lblO2.Text)
                    If j = i Then
                        If Len(QueryCurrent.SQL_Order) = 0 Then
                            QueryCurrent.SQL_Order = " ORDER BY [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(1) & "]"
                        Else
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & ", [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(1) & "]"
                        End If
                        If lblAD2.Text = "DESC" Then 'default
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & " DESC"
                            bOrderDesc = True
                        End If
                        ValueList = New EltaTix.clsValidValueList

                        With ValueList
                            .FieldTableName = "EPIPHINY"
                            .FieldName = "SortFieldNameOfTDATA"
                            .FieldValidValue = astrReservedFieldTranslated_tData(1)
                            .FieldDescription = j
                            .FieldFlag = bOrderDesc
                        End With

                        GlobalCurrentDataTable.SortFieldsArrayList.Add(ValueList)
                    End If
                End If

                bOrderDesc = False
                '//3
                If Len(lblO3.Text) <> 0 Then
                    j = CInt(lblO3.Text)
                    If j = i Then
                        If Len(QueryCurrent.SQL_Order) = 0 Then
                            QueryCurrent.SQL_Order = " ORDER BY [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "]"
                        Else
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & ", [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "]"
                        End If

                        If lblAD3.Text = "DESC" Then 'default
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & " DESC"
                            bOrderDesc = True
                        End If
                        ValueList = New EltaTix.clsValidValueList

                        With ValueList

                            .FieldTableName = "EPIPHINY"
                            .FieldName = "SortFieldNameOfTDATA"
                            .FieldValidValue = astrReservedFieldTranslated_tData(10)
                            .FieldDescription = j
                            .FieldFlag = bOrderDesc
                        End With

                        GlobalCurrentDataTable.SortFieldsArrayList.Add(ValueList)
                    End If

                End If

                '//The last two are sort by fields, need to care about sort field.
                bOrderDesc = False
                '//2
                If Len(lblO4.Text) <> 0 Then
                    j = CInt(lblO4.Text)
                    ' The empty-selection checks above guarantee that SelectedItem is set whenever
                    ' lblO4 has text, so ToString is not called on Nothing.
                    strSortField = cboSortItem1.SelectedItem.ToString
                    If j = i Then
                        If Len(QueryCurrent.SQL_Order) = 0 Then
                            QueryCurrent.SQL_Order = " ORDER BY [" & gTDATA & "].[" & strSortField & "]"
                        Else
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & ", [" & gTDATA & "].[" & strSortField & "]"
                        End If

                        If lblAD4.Text = "DESC" Then 'default
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & " DESC"
                            bOrderDesc = True
                        End If
                        ValueList = New EltaTix.clsValidValueList

                        With ValueList

                            .FieldTableName = "EPIPHINY"
                            .FieldName = "SortFieldNameOfTDATA"
                            .FieldValidValue = strSortField
                            .FieldDescription = j
                            .FieldFlag = bOrderDesc
                        End With

                        '//Add this sort field to current table array of sort fields list
                        GlobalCurrentDataTable.SortFieldsArrayList.Add(ValueList)
                    End If
                End If

                bOrderDesc = False
                '//1
                If Len(lblO5.Text) <> 0 Then
                    j = CInt(lblO5.Text)
                    strSortField = cboSortItem2.SelectedItem.ToString
                    If j = i Then
                        If Len(QueryCurrent.SQL_Order) = 0 Then
                            QueryCurrent.SQL_Order = " ORDER BY [" & gTDATA & "].[" & strSortField & "]"
                        Else
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & ", [" & gTDATA & "].[" & strSortField & "]"
                        End If

                        If lblAD5.Text = "DESC" Then 'default
                            QueryCurrent.SQL_Order = QueryCurrent.SQL_Order & " DESC"
                            bOrderDesc = True
                        End If
                        ValueList = New EltaTix.clsValidValueList

                        With ValueList

                            .FieldTableName = "EPIPHINY"
                            .FieldName = "SortFieldNameOfTDATA"
                            .FieldValidValue = strSortField
                            .FieldDescription = j
                            .FieldFlag = bOrderDesc
                        End With

                        '//Add this sort field to current table array of sort fields list
                        GlobalCurrentDataTable.SortFieldsArrayList.Add(ValueList)

                    End If
                End If

            Next

            Return "PASS"

        Catch ex As Exception
            Return Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Returns "PASS" when the depth input is valid, whether or not a filter was added. Any other
    ''' return value is the message to show the user.
    ''' </summary>
    Private Function CheckQueryDepth() As String
        Dim dblDepthBegin As Double
        Dim dblDepthEnd As Double
        Try

            ErrorProvider1.SetError(txtDepthTop, "")
            ErrorProvider1.SetError(txtDepthBottom, "")

            '//Sometimes the sample is taken as only one point in the streams.
            '//There would be no begin depth or end depth. It can be counted as zero.
            If Len(txtDepthTop.Text) = 0 And Len(txtDepthBottom.Text) = 0 Then
                Return "PASS"
            End If

            If Len(txtDepthTop.Text) <> 0 Then

                Try
                    ' CDbl throws on text that is not a number, and that is reported as invalid
                    ' input. It parses with the current culture's number format.
                    dblDepthBegin = CDbl(txtDepthTop.Text)
                Catch ex1 As Exception
                    ErrorProvider1.SetError(txtDepthTop, "Depth (Top) input is invalid.")
                    Return "Depth (Top) input is invalid."
                End Try

            Else
                ' A blank top becomes 0, and 0 is read below as "no top given". A typed top of 0
                ' therefore adds no begin-depth bound either.
                dblDepthBegin = 0
            End If

            If Len(txtDepthBottom.Text) <> 0 Then
                Try
                    dblDepthEnd = CDbl(txtDepthBottom.Text)
                Catch ex0 As Exception
                    ErrorProvider1.SetError(txtDepthBottom, "Depth (Bottom) input is invalid.")
                    Return "Depth (Bottom) input is invalid."
                End Try

            Else
                ' c_MaxValue is the marker for "no bottom given". Any bottom typed as exactly
                ' 9999999 is treated the same as a blank bottom, and no end-depth bound is added.
                dblDepthEnd = c_MaxValue '//When it is an infinite large number, it will always be bigger than begin

            End If

            ' Equal top and bottom pass. Only a bottom shallower than the top is rejected.
            If dblDepthEnd < dblDepthBegin Then
                ErrorProvider1.SetError(txtDepthTop, "Depth (Top) input is invalid.")
                Return "Depth top should be no less than bottom."
            End If

            '//Fill up the sql where part, this does not need to be checked in the database.
            '//obviously lower depth is smaller than deeper depth, top to bottom section is
            '//the most deep area. Here is the logic to determine if the section is in, part of in or
            '//above the layer. 
            If optDepthWhole.Checked = True Then
                ' With no earlier filter the depth test starts the WHERE clause. Otherwise it is
                ' joined to the existing one with AND.
                If Len(QueryCurrent.SQL_Where) = 0 Then
                    If dblDepthBegin <> 0 And dblDepthEnd <> c_MaxValue Then
                        ' Whole option: the entire sample interval must lie inside the range. Its
                        ' begin depth is at least the top and its end depth is at most the bottom.
                        QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[SampBegDepth] >=" & dblDepthBegin.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND [" & gTDATA & _
                                "].[SampEndDepth] <=" & dblDepthEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If

                    If dblDepthBegin = 0 Then
                        QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[SampEndDepth] <=" & dblDepthEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If

                    If dblDepthEnd = c_MaxValue Then
                        QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[SampBegDepth] >=" & dblDepthBegin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                Else
                    If dblDepthBegin <> 0 And dblDepthEnd <> c_MaxValue Then

                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[SampBegDepth] >=" & dblDepthBegin.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND [" & gTDATA & "].[SampEndDepth] <=" & dblDepthEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                    If dblDepthBegin = 0 Then
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[SampEndDepth] <=" & dblDepthEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                    If dblDepthEnd = c_MaxValue Then
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[SampBegDepth] >=" & dblDepthBegin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                End If

            Else
                If Len(QueryCurrent.SQL_Where) = 0 Then
                    If dblDepthBegin <> 0 And dblDepthEnd <> c_MaxValue Then
                        ' Partial option: the sample only has to overlap the range. It ends at or
                        ' below the top and begins at or above the bottom. With a range of 2 to 5,
                        ' a sample from 4 to 8 is kept here but dropped by the whole-section test.
                        QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[SampEndDepth] >=" & dblDepthBegin.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND [" & gTDATA & "].[SampBegDepth] <=" & dblDepthEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                    If dblDepthBegin = 0 Then
                        QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[SampBegDepth] <=" & dblDepthEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                    If dblDepthEnd = c_MaxValue Then
                        QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[SampEndDepth] >=" & dblDepthBegin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                Else
                    If dblDepthBegin <> 0 And dblDepthEnd <> c_MaxValue Then
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[SampEndDepth] >=" & dblDepthBegin.ToString(System.Globalization.CultureInfo.InvariantCulture) & " AND [" & gTDATA & "].[SampBegDepth] <=" & dblDepthEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                    If dblDepthBegin = 0 Then
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[SampBegDepth] <=" & dblDepthEnd.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                    If dblDepthEnd = c_MaxValue Then
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[SampEndDepth] >=" & dblDepthBegin.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                End If
            End If


            Return "PASS"

        Catch ex As Exception
            Return Err.Description
        End Try
    End Function

End Class
End Namespace
