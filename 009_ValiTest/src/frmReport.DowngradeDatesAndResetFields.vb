' Handles the report form's context-menu actions. These actions edit the library entry for the
' active tab, open a file or its folder from a label's Tag, and rewrite the sample-date column of
' the input table through SQL UPDATE statements. They also re-point each logical field (sample
' date, location, parameter, CAS, unit, medium) to another database column. The date actions build
' SQL, pass it to g_objDbConnString's date and name handlers with the dataset's connection type,
' and run it with RunQueryGeneral. Only on success do they refresh the cached data and histograms
' and flag tabResult. The field actions all follow one order: ask with frmAskAboutField, store the
' new column name, reload values from the database, mark matches, redraw the lists, then stamp the
' tab's Tag with datTimeStampWhenDataFromDBChanged. Option Compare Text makes every string
' comparison here case-insensitive, including the Select Case on tab names and the check for an
' unchanged field choice.
Option Compare Text

#Region " Imports "

Imports System.IO

#End Region

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Member variables"



#End Region

#Region "Context buttons"

    ''' <summary>
    ''' Picks the library editor from the Name of the selected tab. A tab not named in a Case does
    ''' nothing. Because of Option Compare Text, names match regardless of letter case.
    ''' </summary>
    Private Sub cmnuEditFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditFile.Click
        Try

            Dim strTabName As String = TabControl1.SelectedTab.Name
            Select Case strTabName
                Case "tabParameter"
                    EditSelectedLibrary_P()
                Case "tabLocation"
                    EditSelectedLibrary_L()
                Case "Qualifier"
                    EditSelectedLibrary_Q()
                Case "tabUnit"
                    EditSelectedLibrary_U()
                Case "tabDataChecker"
                    EditSelectedLibrary_VVL()
                Case Else

            End Select
        Catch myErr As Exception
            ' In VB.NET a Catch block also fills the Err object, so Err.Description and Err.Number
            ' here describe myErr. Every handler in this file reports errors this way.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFile.Click
        Try
            ' ctxLabel.Tag has to hold a full file path. If the Tag is Nothing, ToString throws
            ' and the Catch shows the error. Process.Start hands the path to the shell, which
            ' opens it with the associated program.
            Dim strFile As String = ctxLabel.Tag.ToString
            System.Diagnostics.Process.Start(strFile)
        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Try
            ' GetDirectoryName drops the last path part, so a Tag of "D:\work\run.txt" opens
            ' "D:\work" in the shell's folder view.
            Dim strFolder As String = System.IO.Path.GetDirectoryName(ctxLabel.Tag.ToString)
            System.Diagnostics.Process.Start(strFolder)
        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenFileSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFileSimple.Click
        Try
            ' Same as the file opener above, but reads the path from ctxLabelSimple.
            Dim strFile As String = ctxLabelSimple.Tag.ToString
            System.Diagnostics.Process.Start(strFile)
        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenFolerSimple_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolerSimple.Click
        Try
            ' Same as the folder opener above, but reads the path from ctxLabelSimple.
            Dim strFolder As String = System.IO.Path.GetDirectoryName(ctxLabelSimple.Tag.ToString)
            System.Diagnostics.Process.Start(strFolder)
        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'This procedure is design for tabDate
    Private Sub cmnuDowngrageToDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDowngrageToDate.Click
        ' Rewrites the sample-date column as yyyy/mm/dd text. It covers either the whole column or
        ' the date range spanned by the selected list items, depending on the user's answers.
        Try
            ' An empty list means no sample dates were loaded, so there is nothing to convert.
            If lstSampleDateFromDB.Items.Count = 0 Then

                Exit Sub
            End If

            ' blnUseEntireColumn decides whether the plain yes/no confirmation is still shown
            ' later. blnUseSelect decides whether strWhere limits the update to the selected
            ' range.
            Dim blnUseEntireColumn As Boolean = True 'yes,
            Dim blnUseSelect As Boolean = False 'default, no

            Dim strWhere As String = ""
            Dim strStartDate As String = ""
            Dim strEndDate As String = ""

            Dim entireColResult As DialogResult

            ' Runs before strLogicField_SampleDate is used in the prompts and the SQL below.
            ResetLogicField()


            ' The count is taken before any dialog so that the log message reports how many items
            ' were selected when the action started.
            Dim iSelectCount As Integer = lstSampleDateFromDB.SelectedItems.Count
            Dim strSelectCount As String = iSelectCount.ToString


            ' The choice to limit the update is offered only when two or more items are selected.
            ' Zero or one selected item always means the whole column.
            If lstSampleDateFromDB.SelectedItems.Count > 1 Then
                'default yes
                'no
                entireColResult = MessageBox.Show("Do you want to normalize the format of [" & _
                                            strLogicField_SampleDate & "] to YYYY/MM/DD of the entire column? " & vbNewLine & vbNewLine & _
                                            "Click Cancel to withdraw the procedure ; " & vbNewLine & _
                                            "Click Yes to proceed; " & vbNewLine & _
                                            "Click No to normalize the format only of the selected items. ", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If entireColResult = DialogResult.Cancel Then Exit Sub
                If entireColResult = Windows.Forms.DialogResult.No Then
                    blnUseSelect = True
                    blnUseEntireColumn = False
                    ' myIndex starts one past the last valid index. The loop moves it to the first
                    ' non-empty selected item. If every selected item is empty, the lookup below
                    ' throws and the Catch reports it.
                    Dim myIndex As Integer = lstSampleDateFromDB.SelectedItems.Count

                    Dim strSampleDate As String = ""
                    Dim i As Integer
                    For i = 0 To lstSampleDateFromDB.SelectedItems.Count - 1
                        strSampleDate = lstSampleDateFromDB.SelectedItems(i).ToString

                        If Len(strSampleDate) > 0 Then
                            myIndex = i
                            Exit For
                        End If
                    Next i

                    ' The range runs from the first non-empty selected item to the last selected
                    ' item, so the list must be in ascending date order. For example, selecting
                    ' 2001/01/02 through 2001/03/05 yields rows between those two dates inclusive.
                    ' The CDate results become strings and are wrapped in #...# date literals.
                    strStartDate = CDate(lstSampleDateFromDB.SelectedItems(myIndex).ToString) 'need to find the first date
                    strEndDate = CDate(lstSampleDateFromDB.SelectedItems(lstSampleDateFromDB.SelectedItems.Count - 1).ToString) 'last date
                    strWhere = " WHERE [" & strLogicField_SampleDate & "] >= #" & strStartDate & "# AND [" & strLogicField_SampleDate & "] <= #" & strEndDate & "#"
                End If

                ' Yes means "whole column, already confirmed", so the second prompt is skipped.
                ' The SQL still gets no range filter.
                If entireColResult = Windows.Forms.DialogResult.Yes Then
                    blnUseEntireColumn = False
                End If
            End If

            If blnUseEntireColumn Then
                ' The single confirmation shown when at most one item is selected.
                Dim userResult As DialogResult = MessageBox.Show("Do you want to normalize the format of [" & strLogicField_SampleDate & "] to YYYY/MM/DD?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If userResult = DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' FORMAT turns each date into text such as 2001/03/05 for 5 March 2001. In this SQL
            ' dialect, mm means month.
            Dim strSql As String = "UPDATE [" & InputDataTableName & "] SET [" & strLogicField_SampleDate & "] = FORMAT([" & strLogicField_SampleDate & "],'yyyy/mm/dd')"

            If blnUseSelect Then
                strSql = strSql & strWhere
            Else
                ' An empty first list item is taken as the sign of empty sample dates. The update
                ' then skips null rows. Otherwise it runs without any WHERE clause.
                If Len(lstSampleDateFromDB.Items.Item(0).ToString()) = 0 Then
                    strSql = strSql & " WHERE NOT([" & strLogicField_SampleDate & "] IS NULL)"
                End If
            End If

            ' The finished statement goes to both handlers with the dataset's connection type,
            ' date-literal handling first and table/field-name handling second, before it is run.
            g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strSql)
            g_objDbConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strSql)
            Me.Cursor = Cursors.WaitCursor

            ' The data, the histograms and the result tab are refreshed only when the update
            ' reports success. A failure here leaves them as they were and writes no log line.
            If RunQueryGeneral(strSql, Me.SelectedDataset.ConnectionString) Then

                ForceRefreshWhenDatabaseChanged()
                Me.RefreshThreeHistograms()
                ' The text tag marks the result tab as stale, so its contents are rebuilt later
                ' rather than here.
                Me.tabResult.Tag = "Need Refresh"


                ' The selected-range case logs the count taken before the dialogs. Both messages
                ' go to rtfLog and also through InsertMessage.
                If blnUseSelect Then
                    rtfLog.Text = rtfLog.Text & vbNewLine & " - [" & strLogicField_SampleDate & "] format is changed to 'yyyy/mm/dd' for selected items (" & strSelectCount & ")"
                    InsertMessage(" - [" & strLogicField_SampleDate & "] format is changed to 'yyyy/mm/dd' for selected items (" & strSelectCount & ")")
                Else
                    rtfLog.Text = rtfLog.Text & vbNewLine & " - [" & strLogicField_SampleDate & "] format is changed to 'yyyy/mm/dd' "
                    InsertMessage(" - [" & strLogicField_SampleDate & "] format is changed to 'yyyy/mm/dd' ")
                End If


            End If
            Exit Sub

        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Moves every sample date to one chosen day of its own month in two updates. Step 1 normalizes
    ''' the column to yyyy/mm/dd exactly as the date action does. Step 2 replaces each value with a
    ''' DATESERIAL built from its year and month.
    ''' </summary>
    Private Sub cmnuDowngrageToMonth_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDowngrageToMonth.Click
        Try
            If lstSampleDateFromDB.Items.Count = 0 Then

                Exit Sub
            End If

            Dim blnUseEntireColumn As Boolean = True 'yes,
            Dim blnUseSelect As Boolean = False 'default, no

            Dim strWhere As String = ""
            Dim strStartDate As String = ""
            Dim strEndDate As String = ""

            Dim entireColResult As DialogResult

            ' As in the date action, this runs before the logical sample-date field is read for
            ' prompts and SQL.
            ResetLogicField()

            Dim iSelectCount As Integer = lstSampleDateFromDB.SelectedItems.Count
            Dim strSelectCount As String = iSelectCount.ToString
            If lstSampleDateFromDB.SelectedItems.Count > 1 Then
                'default yes
                'no
                entireColResult = MessageBox.Show("Do you want to normalize the format of [" & _
                                            strLogicField_SampleDate & "] to YYYY/MM of the entire column? " & vbNewLine & vbNewLine & _
                                            "Click Cancel to withdraw the procedure ; " & vbNewLine & _
                                            "Click Yes to proceed; " & vbNewLine & _
                                            "Click No to normalize the format only of the selected items. ", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If entireColResult = DialogResult.Cancel Then Exit Sub
                If entireColResult = Windows.Forms.DialogResult.No Then
                    blnUseSelect = True
                    blnUseEntireColumn = False


                    ' Finds the first non-empty selected item, the same way as in the date action.
                    ' If all selected items are empty, the index stays out of range and the Catch
                    ' reports the error.
                    Dim myIndex As Integer = lstSampleDateFromDB.SelectedItems.Count

                    Dim strSampleDate As String = ""
                    Dim i As Integer
                    For i = 0 To lstSampleDateFromDB.SelectedItems.Count - 1
                        strSampleDate = lstSampleDateFromDB.SelectedItems(i).ToString

                        If Len(strSampleDate) > 0 Then
                            myIndex = i
                            Exit For
                        End If
                    Next i


                    ' The range bounds come from the first non-empty and the last selected items.
                    ' The same strWhere is reused for both update steps, so both touch the same
                    ' rows.
                    strStartDate = CDate(lstSampleDateFromDB.SelectedItems(myIndex).ToString) 'need to find the first date
                    strEndDate = CDate(lstSampleDateFromDB.SelectedItems(lstSampleDateFromDB.SelectedItems.Count - 1).ToString) 'last date
                    strWhere = " WHERE [" & strLogicField_SampleDate & "] >= #" & strStartDate & "# AND [" & strLogicField_SampleDate & "] <= #" & strEndDate & "#"
                End If

                If entireColResult = Windows.Forms.DialogResult.Yes Then
                    blnUseEntireColumn = False
                End If
            End If

            If blnUseEntireColumn Then
                Dim userResult As DialogResult = MessageBox.Show("Do you want to set the format of [" & strLogicField_SampleDate & "] to YYYY/MM?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If userResult = DialogResult.No Then
                    Exit Sub
                End If
            End If


            ' Asks which day of the month to use. Cancelling here stops before any update has run,
            ' so the table is unchanged.
            Dim frmA As New frmAskAboutDate
            frmA.ShowDialog()
            If frmA.UserCanceled Then Exit Sub


            ' Step 1 turns each value into yyyy/mm/dd text so that YEAR and MONTH in step 2 read
            ' consistent values.
            Dim strSql As String = "UPDATE [" & InputDataTableName & "] SET [" & strLogicField_SampleDate & "] = FORMAT([" & strLogicField_SampleDate & "],'yyyy/mm/dd')"

            If blnUseSelect Then
                strSql = strSql & strWhere
            Else
                If Len(lstSampleDateFromDB.Items.Item(0).ToString()) = 0 Then
                    strSql = strSql & " WHERE NOT([" & strLogicField_SampleDate & "] IS NULL)"
                End If

            End If

            g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strSql)
            g_objDbConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strSql)
            Me.Cursor = Cursors.WaitCursor

            ' Step 2 runs only if step 1 succeeded. If step 2 then fails, the column is left in
            ' the step-1 format.
            If RunQueryGeneral(strSql, Me.SelectedDataset.ConnectionString) Then

                Dim myMonthFunction As String = ""
                Dim myUserSelect As String = ""

                ' Choice 0 gives day 1. For example, 2001/02/14 becomes DATESERIAL(2001, 2, 1),
                ' which is 2001/02/01.
                If frmA.UserChoiceIndex = 0 Then
                    myUserSelect = "(First day)"
                    myMonthFunction = "DATESERIAL(YEAR([" & strLogicField_SampleDate & "]), MONTH([" & strLogicField_SampleDate & "]), 1)"
                End If

                ' Choice 1 uses day 0 of the next month, which is the last day of the current one.
                ' For example, 2001/02/14 gives DATESERIAL(2001, 3, 0), which is 2001/02/28. For
                ' December, month 13 rolls into the next January, so the result is 31 December.
                If frmA.UserChoiceIndex = 1 Then
                    myUserSelect = "(Last day)"
                    myMonthFunction = "DATESERIAL(YEAR([" & strLogicField_SampleDate & "]), MONTH([" & strLogicField_SampleDate & "]) + 1, 0)"
                End If

                ' Choice 2 uses the user's number as the day. DATESERIAL rolls overflow into the
                ' next month, so 31 applied to February 2001 gives 2001/03/03.
                If frmA.UserChoiceIndex = 2 Then
                    Dim myUserNum As Integer = frmA.UserChoiceValue
                    myUserSelect = "(User defined: " & myUserNum & ")"
                    myMonthFunction = "DATESERIAL(YEAR([" & strLogicField_SampleDate & "]), MONTH([" & strLogicField_SampleDate & "]), " & myUserNum & ")"
                End If

                ' Step 2 reuses the same filter choice as step 1: the selected range, the non-null
                ' filter, or no filter at all.
                strSql = "UPDATE [" & InputDataTableName & "] SET [" & strLogicField_SampleDate & "] = " & myMonthFunction
                If blnUseSelect Then
                    strSql = strSql & strWhere
                Else
                    If Len(lstSampleDateFromDB.Items.Item(0).ToString()) = 0 Then
                        strSql = strSql & " WHERE NOT([" & strLogicField_SampleDate & "] IS NULL)"
                    End If
                End If

                ' The step-2 statement goes through the same two connection-type handlers, in the
                ' same order, before it is run.
                g_objDbConnString.DateTimeFormatHandler(Me.SelectedDataset.ConnectionTypeIndex, strSql)
                g_objDbConnString.TableAndFieldNameHandler(Me.SelectedDataset.ConnectionTypeIndex, strSql)
                If RunQueryGeneral(strSql, Me.SelectedDataset.ConnectionString) Then

                    ForceRefreshWhenDatabaseChanged()
                    Me.RefreshThreeHistograms()
                    Me.tabResult.Tag = "Need Refresh"

                    ' The log line names the chosen day rule through myUserSelect, so the reader
                    ' can see which day was applied.
                    If blnUseSelect Then
                        rtfLog.Text = rtfLog.Text & vbNewLine & " - [" & strLogicField_SampleDate & "] format is changed to 'yyyy/mm' " & myUserSelect & " for selected items (" & strSelectCount & ")"
                        InsertMessage(" - [" & strLogicField_SampleDate & "] format is changed to 'yyyy/mm' " & myUserSelect & " for selected items (" & strSelectCount & ")")
                    Else
                        rtfLog.Text = rtfLog.Text & vbNewLine & " - [" & strLogicField_SampleDate & "] format is changed to 'yyyy/mm' " & myUserSelect
                        InsertMessage(" - [" & strLogicField_SampleDate & "] format is changed to 'yyyy/mm' " & myUserSelect)
                    End If


                Else
                    ' The two failure messages name the step, so the log shows whether the column
                    ' was left unchanged or left in the yyyy/mm/dd form.
                    InsertMessage(" - [" & strLogicField_SampleDate & "] format convertion failed at step 2.", True)
                End If

            Else
                InsertMessage(" - [" & strLogicField_SampleDate & "] format convertion failed at step 1.", True)
            End If

            Exit Sub

        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#Region "Assigne logical fields"

    ''' <summary>
    ''' Lets the user bind the sample-date logical field to another column. The dialog receives
    ''' every column name, the current binding, the translated default name and the expected type
    ''' SYSTEM.DATETIME.
    ''' </summary>
    Private Sub cmnuResetField_SampleDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetField_SampleDate.Click
        Try
            Dim frmA As New frmAskAboutField
            frmA.UserAllFieldsCollection = aFiledNamesListFromDB
            frmA.UserSelectedFieldName_Pre = strLogicField_SampleDate
            frmA.DefaultLogicFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate)
            frmA.UserDefaultFieldType = "SYSTEM.DATETIME"
            frmA.ShowDialog()
            If frmA.UserCanceled Then Exit Sub
            ' An unchanged choice exits without reloading. Because of Option Compare Text, a name
            ' that differs only in letter case counts as unchanged.
            If frmA.UserSelectedFieldName_Final = frmA.UserSelectedFieldName_Pre Then Exit Sub

            strLogicField_SampleDate = frmA.UserSelectedFieldName_Final

            ' The new column name is stored first, because the reload, marking and display below
            ' all read strLogicField_SampleDate.
            FindAllSampleDateFromDB(Me.SelectedDataset.ConnectionString, False, InputDataTableName, strLogicField_SampleDate)
            MarkSampleDate()
            ShowSampleDateFromDB()

            'need to refresh 3 
            RefreshThreeHistograms()

            ' Stamps the date tab with the data-change timestamp its contents were built from.
            tabDate.Tag = CStr(datTimeStampWhenDataFromDBChanged)

        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the location logical field to another string column. Afterwards it reloads the
    ''' distinct locations, marks library matches and redraws both the database and library lists.
    ''' </summary>
    Private Sub cmnuResetField_SampleLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetField_SampleLocation.Click
        Try
            Dim frmA As New frmAskAboutField
            frmA.UserAllFieldsCollection = aFiledNamesListFromDB
            frmA.UserSelectedFieldName_Pre = strLogicField_Location
            frmA.DefaultLogicFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location)
            frmA.UserDefaultFieldType = "SYSTEM.STRING"
            frmA.ShowDialog()
            If frmA.UserCanceled Then Exit Sub
            If frmA.UserSelectedFieldName_Final = frmA.UserSelectedFieldName_Pre Then Exit Sub

            strLogicField_Location = frmA.UserSelectedFieldName_Final

            FindAllLocationsFromDB(Me.SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Location)
            MarkMatchedLocation()
            ShowLocationsFromDB()
            ShowLocationsFromLib()

            ' Stamps the location tab with the data-change timestamp its lists were built from.
            tabLocation.Tag = CStr(datTimeStampWhenDataFromDBChanged)

        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the parameter logical field. The parameter and CAS fields feed the same
    ''' FindAllParametersFromDB call, so changing either one rebuilds the parameter lists from both.
    ''' </summary>
    Private Sub cmnuResetField_Parameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetField_Parameter.Click
        Try
            Dim frmA As New frmAskAboutField
            frmA.UserAllFieldsCollection = aFiledNamesListFromDB
            frmA.UserSelectedFieldName_Pre = strLogicField_Parameter
            frmA.DefaultLogicFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter)
            frmA.UserDefaultFieldType = "SYSTEM.STRING"
            frmA.ShowDialog()
            If frmA.UserCanceled Then Exit Sub
            If frmA.UserSelectedFieldName_Final = frmA.UserSelectedFieldName_Pre Then Exit Sub

            strLogicField_Parameter = frmA.UserSelectedFieldName_Final

            ' Runs after the new name is stored and before the parameters are reloaded from the
            ' database.
            ResetLogicField() 'need some reset

            FindAllParametersFromDB(Me.SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Parameter, strLogicField_CAS)
            MarkMatchedParameter()
            ShowParametersFromDB()
            ShowParametersFromLib()

            tabLocation.Tag = CStr(datTimeStampWhenDataFromDBChanged)

        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the CAS logical field, then rebuilds the parameter lists using the current parameter
    ''' field and the new CAS field together.
    ''' </summary>
    Private Sub cmnuResetField_CAS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetField_CAS.Click
        Try
            Dim frmA As New frmAskAboutField
            frmA.UserAllFieldsCollection = aFiledNamesListFromDB
            frmA.UserSelectedFieldName_Pre = strLogicField_CAS
            frmA.DefaultLogicFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.CAS)
            frmA.UserDefaultFieldType = "SYSTEM.STRING"
            frmA.ShowDialog()
            If frmA.UserCanceled Then Exit Sub
            If frmA.UserSelectedFieldName_Final = frmA.UserSelectedFieldName_Pre Then Exit Sub

            strLogicField_CAS = frmA.UserSelectedFieldName_Final

            ResetLogicField() 'need some reset

            FindAllParametersFromDB(Me.SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Parameter, strLogicField_CAS)
            MarkMatchedParameter()

            ShowParametersFromDB()
            ShowParametersFromLib()

            tabLocation.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the unit logical field. The unit and medium fields both feed FindAllUnitsFromDB, so
    ''' the unit lists are reloaded with both.
    ''' </summary>
    Private Sub cmnuResetField_Unit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetField_Unit.Click
        Try
            Dim frmA As New frmAskAboutField
            frmA.UserAllFieldsCollection = aFiledNamesListFromDB
            frmA.UserSelectedFieldName_Pre = strLogicField_Unit
            frmA.DefaultLogicFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Unit)
            frmA.UserDefaultFieldType = "SYSTEM.STRING"
            frmA.ShowDialog()
            If frmA.UserCanceled Then Exit Sub
            If frmA.UserSelectedFieldName_Final = frmA.UserSelectedFieldName_Pre Then Exit Sub

            strLogicField_Unit = frmA.UserSelectedFieldName_Final

            ResetLogicField() 'need some reset

            FindAllUnitsFromDB(Me.SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Unit, strLogicField_Medium)
            MarkMatchedUnits()
            ShowUnitFromDB()
            ShowUnitFromLib()

            tabLocation.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rebinds the medium logical field, then rebuilds the unit lists using the current unit field
    ''' and the new medium field together.
    ''' </summary>
    Private Sub cmnuResetField_Medium_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetField_Medium.Click
        Try
            Dim frmA As New frmAskAboutField
            frmA.UserAllFieldsCollection = aFiledNamesListFromDB
            frmA.UserSelectedFieldName_Pre = strLogicField_Medium
            frmA.DefaultLogicFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Medium)
            frmA.UserDefaultFieldType = "SYSTEM.STRING"
            frmA.ShowDialog()
            If frmA.UserCanceled Then Exit Sub
            If frmA.UserSelectedFieldName_Final = frmA.UserSelectedFieldName_Pre Then Exit Sub

            strLogicField_Medium = frmA.UserSelectedFieldName_Final

            ResetLogicField() 'need some reset

            FindAllUnitsFromDB(Me.SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Unit, strLogicField_Medium)
            MarkMatchedUnits()
            ShowUnitFromDB()
            ShowUnitFromLib()

            tabLocation.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        Catch myErr As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
#End Region


End Class
