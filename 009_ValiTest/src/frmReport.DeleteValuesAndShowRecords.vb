Option Compare Text
#Region "Imported Namespaces"
Imports ValiTest.modAction
Imports ValiTest.modDeclare
Imports ValiTest.modEnum
Imports ValiTest.modSystem_ValiTest
Imports ValiTest.modString
Imports ValiTest.modNumber
Imports ValiTest.modDateTime
Imports ValiTest.modLog
Imports ValiTest.modDebug
Imports ValiTest.modRegistry
Imports ValiTest.modNodeSelection
Imports EltaTix
Imports EltaTix.modActionObviro
Imports EltaTix.modStringObviro
#End Region

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Module Regional Variables"
#End Region

#Region "Controls"
#End Region

#Region "Deleting Individual Values"
    ''' <summary>
    ''' Deletes every row whose qualifier column equals the selected list value. The column name
    ''' comes from astrReservedFieldTranslated_tData rather than from a logic-field variable.
    ''' </summary>
    Private Sub cmnuDeleteQualifierFromDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteQualifierFromDB.Click
        Dim strSQL As String, strWHERE As String, strQualifierValueInWhere As String
        ' Nothing is selected, so there is no value to build a WHERE clause from.
        If lstQualifierFromDB.SelectedIndex = -1 Then Exit Sub
        If chkAsk.Checked Then
            'Asking to confirm here
            Using frmConfirm As New frmConfirmDelete
                frmConfirm.ShowDialog()
                ' The dialog's AskAgain answer is written back to chkAsk, so unticking it there
                ' skips this confirmation on later deletes from any of these menus.
                chkAsk.Checked = frmConfirm.AskAgain
                If frmConfirm.ConfirmedDelete = False Then Exit Sub
            End Using
        End If
        strWHERE = ""
        Try
            ' FieldValidValue is read from the selected item, which is typed Object, so the member
            ' is resolved at run time.
            strQualifierValueInWhere = lstQualifierFromDB.SelectedItem.FieldValidValue

            ' The WHERE clause is chosen in one of three ways: a blank value asks the user what
            ' blank means, a value without an apostrophe goes in single quotes, and a value with
            ' one goes in double quotes.
            strSQL = "DELETE FROM [" & InputDataTableName & "] "
            'Handling Null, Empty
            If Len(strQualifierValueInWhere) = 0 Then
                'Ambiguous
                Using frmNull As New frmAskAboutNull
                    frmNull.ShowDialog()
                    ' Choice 0 matches only empty strings, 1 matches only Null, and 2 matches
                    ' both.
                    If frmNull.UserChoiceIndex = 0 Then strWHERE = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] =''"
                    If frmNull.UserChoiceIndex = 1 Then strWHERE = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] Is NULL"
                    If frmNull.UserChoiceIndex = 2 Then strWHERE = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] Is Null OR [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] =''"
                End Using
            ElseIf InStr(strQualifierValueInWhere, "'") = 0 Then
                ' For example, the value ND gives WHERE [qualifier column] = 'ND'.
                strWHERE = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] = '" & strQualifierValueInWhere & "'"
            Else
                ' Embedded double quotes are doubled, so O'Hara gives = "O'Hara" and a"b gives =
                ' "a""b".
                strWHERE = " WHERE [" & astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Qualifier) & "] = """ & Replace(strQualifierValueInWhere, """", """""") & """"
            End If

            strSQL = strSQL & strWHERE
            ' This call is handed the finished statement and the dataset's connection type, so it
            ' must come after every clause has been appended.
            g_objDbConnString.TableAndFieldNameHandler( _
            SelectedDataset.ConnectionTypeIndex, strSQL)
            Cursor = Cursors.WaitCursor
            ' A False result leaves without stamping, refreshing or logging, so the screen stays
            ' as it was.
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") Then
                ' The time stamp is set before the refresh. Handlers elsewhere in this form copy
                ' it into tab Tags.
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                ' The same text goes to the on-form log and to InsertMessage. False marks it as a
                ' normal message; the Catch passes True for errors.
                rtfLog.Text = rtfLog.Text & vbCrLf & " - SampleQualifier Deleted: " & strQualifierValueInWhere
                InsertMessage(" - SampleQualifier Deleted: " & strQualifierValueInWhere, False)
            Else
                Exit Sub
            End If
        Catch excError As Exception
            ' Inside a Catch, Err is filled from the caught exception, so Err.Description is its
            ' message.
            InsertMessage(Err.Description, True) : Exit Sub
        Finally
            ' This runs on every exit from the Try, including the Exit Sub calls, so the wait
            ' cursor never stays on.
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Deletes rows matching both the selected unit and its medium, so the same unit under another
    ''' medium is kept.
    ''' </summary>
    Private Sub cmnuDeleteUnitFromDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteUnitFromDB.Click
        Dim strSQL As String, strWHERE As String, strUnit As String, strMedium As String, strLogic As String
        If lstUnitsFromDB.SelectedIndex = -1 Then Exit Sub
        If chkAsk.Checked Then
            'Asking to confirm here
            Using frmConfirm As New frmConfirmDelete
                frmConfirm.ShowDialog()
                chkAsk.Checked = frmConfirm.AskAgain
                If frmConfirm.ConfirmedDelete = False Then Exit Sub
            End Using
        End If
        strWHERE = ""
        Try
            ' In this list, FieldValidValue holds the unit text and FieldDescription holds the
            ' medium.
            strUnit = lstUnitsFromDB.SelectedItem.FieldValidValue
            strMedium = lstUnitsFromDB.SelectedItem.FieldDescription
            strSQL = "DELETE FROM [" & InputDataTableName & "] "
            strLogic = ""
            ' A blank medium matches both '' and Null without asking, unlike a blank unit below.
            If Len(strMedium) = 0 Then
                strLogic = "([" & strLogicField_Medium & "] = ''" & " OR " & "[" & strLogicField_Medium & "] Is Null )"
            ElseIf InStr(strMedium, "'") = 0 Then
                strLogic = "([" & strLogicField_Medium & "] = '" & strMedium & "' )"
            Else
                strLogic = "([" & strLogicField_Medium & "] = """ & Replace(strMedium, """", """""") & """)"
            End If

            'Handling Null, Empty
            If Len(strUnit) = 0 Then
                'Ambiguous
                Using frmNull As New frmAskAboutNull
                    frmNull.ShowDialog()
                    ' The medium condition is ANDed onto whichever unit condition the user picks.
                    If frmNull.UserChoiceIndex = 0 Then strWHERE = " WHERE ([" & strLogicField_Unit & "] ='' ) AND " & strLogic
                    If frmNull.UserChoiceIndex = 1 Then strWHERE = " WHERE [" & strLogicField_Unit & "] Is Null AND " & strLogic
                    If frmNull.UserChoiceIndex = 2 Then strWHERE = " WHERE ([" & strLogicField_Unit & "] Is Null OR [" & strLogicField_Unit & "] ='' ) AND " & strLogic
                End Using
            ElseIf InStr(strUnit, "'") = 0 Then
                ' For example, unit mg/L with medium Water gives WHERE ([unit] = 'mg/L') AND
                ' ([medium] = 'Water' ).
                strWHERE = " WHERE ([" & strLogicField_Unit & "] = '" & strUnit & "') AND " & strLogic
            Else
                strWHERE = " WHERE ([" & strLogicField_Unit & "] = """ & Replace(strUnit, """", """""") & """) AND " & strLogic
            End If
            strSQL = strSQL & strWHERE
            g_objDbConnString.TableAndFieldNameHandler( _
            SelectedDataset.ConnectionTypeIndex, strSQL)
            Cursor = Cursors.WaitCursor
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") Then
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Units Deleted: " & strUnit
                InsertMessage(" - Units Deleted: " & strUnit, False)
            Else
                Exit Sub
            End If
        Catch excError As Exception
            InsertMessage(Err.Description, True) : Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Deletes rows for one or more selected sample dates. A blank list entry stands for rows whose
    ''' date is Null.
    ''' </summary>
    Private Sub cmnuDeleteSampleDateFromDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteSampleDateFromDB.Click
        Dim strSQL As String, strSQLMul As String
        Dim strDateInWhere As String, astrSelectedToString As String, strDateInWhereB As String, strSelectedItem As String

        If lstSampleDateFromDB.SelectedIndex = -1 Then Exit Sub
        ' strLogicField_SampleDate is read below, so it is reset before any SQL is built.
        ResetLogicField()
        Try
            If chkAsk.Checked Then
                'Asking to confirm here
                Using frmConfirm As New frmConfirmDelete
                    frmConfirm.ShowDialog()
                    chkAsk.Checked = frmConfirm.AskAgain
                    If frmConfirm.ConfirmedDelete = False Then Exit Sub
                End Using
            End If
            strSQL = "" : strSQLMul = ""
            astrSelectedToString = ""
            ' SelectedItem is the first selected entry. Its text is also what the log reports,
            ' even when several dates are selected.
            astrSelectedToString = lstSampleDateFromDB.SelectedItem.ToString
            If lstSampleDateFromDB.SelectedItems.Count = 1 Then
                ' A blank entry is the Null date and cannot go through CDate.
                If Len(astrSelectedToString) = 0 Then
                    'This is one date Null
                    strSQL = "DELETE FROM [" & InputDataTableName & "]  WHERE [" & strLogicField_SampleDate & "] Is Null"

                Else
                    ' In date-only mode the list shows days, so a half-open range covers every
                    ' time on that day. For example, 2015-03-07 gives >= #2015-03-07# AND <
                    ' #2015-03-08#, written in the current culture's short date form.
                    strDateInWhere = CDate(astrSelectedToString).ToShortDateString()
                    strDateInWhereB = CDate(astrSelectedToString).AddDays(1).ToShortDateString()
                    If optShowDateOnly.Checked Then
                        strSQL = "DELETE FROM [" & InputDataTableName & "]  WHERE [" & strLogicField_SampleDate & "] >= #" & _
                                            strDateInWhere & "# AND [" & strLogicField_SampleDate & "] < #" & strDateInWhereB & "#"

                    Else
                        ' In full date-time mode the list text is matched exactly, time included.
                        strSQL = "DELETE FROM [" & InputDataTableName & "]  WHERE [" & strLogicField_SampleDate & "] = #" & _
                                            astrSelectedToString & "#"
                    End If
                End If
            Else
                'Handle Null item in Listbox 
                For i As Integer = 0 To lstSampleDateFromDB.SelectedItems.Count - 1
                    strSelectedItem = lstSampleDateFromDB.SelectedItems(i).ToString
                    If Len(strSelectedItem) = 0 Then
                        ' The Null test goes into a separate string that is appended after the
                        ' closing parenthesis of the OR list.
                        strSQLMul = " OR (" & strLogicField_SampleDate & " Is Null)"
                    Else
                        ' OR is placed only between date conditions, so the list never starts with
                        ' OR.
                        If Len(strSQL) > 0 Then strSQL = strSQL & " OR "
                        If optShowDateOnly.Checked Then
                            strSQL = strSQL & "(" & strLogicField_SampleDate & " >= #" & CDate(strSelectedItem).ToShortDateString() & _
                            "# AND " & strLogicField_SampleDate & " < #" & CDate(strSelectedItem).AddDays(1).ToShortDateString() & "#)"
                        Else
                            strSQL = strSQL & "(" & strLogicField_SampleDate & " = #" & strSelectedItem & "#)"
                        End If
                    End If
                Next
                ' For example, two days plus a blank entry give DELETE FROM T WHERE ((d >= #a# AND
                ' d < #a+1#) OR (d >= #b# AND d < #b+1#)) OR (d Is Null).
                strSQL = "DELETE FROM " & InputDataTableName & " WHERE (" & strSQL & ")"

            End If

            strSQL = strSQL & strSQLMul
            ' The date handler runs before the table and field name handler, and both receive the
            ' complete statement with the Null clause included.
            g_objDbConnString.DateTimeFormatHandler( _
            SelectedDataset.ConnectionTypeIndex, strSQL)
            g_objDbConnString.TableAndFieldNameHandler( _
            SelectedDataset.ConnectionTypeIndex, strSQL)
            Cursor = Cursors.WaitCursor
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") Then
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                ' Deleting dates also changes the histograms, which the other delete handlers do
                ' not refresh.
                RefreshThreeHistograms()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - SampleDate Delete: " & astrSelectedToString
                InsertMessage(" - SampleDate Delete: " & astrSelectedToString, False)
            Else
                Exit Sub
            End If
        Catch excError As Exception
            InsertMessage(Err.Description, True) : Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    'Manually Select Field Name at CriteriaalidationForm and delete the value
    Private Sub cmnuDeleteFieldValueFromDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDeleteFieldValueFromDB.Click
        ' Deletes rows where a field the user picks in the combo box holds the value picked in
        ' lstAllValuesFromDB.
        Dim strSQL As String, strWHERE As String, strInTable As String
        Dim strFieldName As String, strFieldValueDelete As String

        ' Unlike the other delete handlers, a missing selection here is reported to the user
        ' before leaving.
        If cboSelectedFieldFromDB.SelectedIndex = -1 OrElse lstAllValuesFromDB.SelectedIndex = -1 Then
            InsertMessage("Please select a valid Field name and its value.", True)
            Exit Sub
        End If
        If chkAsk.Checked Then
            'Asking to confirm here
            Using frmConfirm As New frmConfirmDelete
                frmConfirm.ShowDialog()
                chkAsk.Checked = frmConfirm.AskAgain
                If frmConfirm.ConfirmedDelete = False Then Exit Sub
            End Using
        End If
        strInTable = "[" & InputDataTableName & "]"
        ' The combo item's FieldValidValue is the column name. It is used only in the log text,
        ' while the WHERE clause comes from the whole item.
        strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
        strFieldValueDelete = lstAllValuesFromDB.SelectedItem.FieldValidValue
        strWHERE = ""
        ' GetSQL_InConditionPhase receives the field item, the value, strWHERE and the connection
        ' type. A False return stops before any SQL is built.
        If Not GetSQL_InConditionPhase(CType(cboSelectedFieldFromDB.SelectedItem, clsValidValueList), strFieldValueDelete, strWHERE, SelectedDataset.ConnectionTypeIndex) Then
            Exit Sub
        End If
        strSQL = "DELETE  FROM " & strInTable & " WHERE " & strWHERE
        ' Both handlers run before the Try, so an exception from them is not caught by the Catch
        ' below.
        g_objDbConnString.DateTimeFormatHandler( _
            SelectedDataset.ConnectionTypeIndex, strSQL)
        g_objDbConnString.TableAndFieldNameHandler( _
                SelectedDataset.ConnectionTypeIndex, strSQL)

        Try
            Cursor = Cursors.WaitCursor
            If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") Then
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Field " & strFieldName & " Deleted: " & strFieldValueDelete
                InsertMessage(" - Field " & strFieldName & " Deleted: " & strFieldValueDelete, False)
            Else
                Exit Sub
            End If
        Catch excError As Exception
            InsertMessage(Err.Description, True)
            Exit Sub
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Manually Change Table"
    ''' <summary>
    ''' Opens the rows for the selected locations in frmShowTable, where they can be edited unless
    ''' read-only is ticked.
    ''' </summary>
    Private Sub cmnuShowRecordsL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShowRecordsL.Click
        'Show record for certain dataset
        If lstLocationFromDB.SelectedIndex = -1 Then Exit Sub
        Try
            Dim strWHERE As String, strAllWhere As String, strSQL As String, strLocationIn As String, i As Integer
            Dim frmShow As frmShowTable
            ' The bracketed field name is kept in a variable because each condition starts with
            ' it.
            strLocationIn = "[" & strLogicField_Location & "]"
            strAllWhere = ""
            For i = 0 To lstLocationFromDB.SelectedItems.Count - 1
                strWHERE = lstLocationFromDB.SelectedItems(i).LocationName
                ' A blank location matches both Null and '' with no dialog, and it is ORed in like
                ' any other location.
                If Len(strWHERE) = 0 Then
                    If Len(strAllWhere) = 0 Then
                        strAllWhere = "(" & strLocationIn & " Is Null OR " & strLocationIn & "='')"
                    Else
                        strAllWhere = strAllWhere & " OR (" & strLocationIn & " Is Null OR " & strLocationIn & "='')"
                    End If
                Else
                    ' The handler's result is appended directly after the bracketed field name, so
                    ' it has to carry the comparison operator and the quoted value.
                    g_objDbConnString.SingleQuoteHandlderWithEqualSymbol( _
                    SelectedDataset.ConnectionTypeIndex, strWHERE)
                    If Len(strAllWhere) = 0 Then
                        strAllWhere = strLocationIn & strWHERE
                    Else
                        strAllWhere = strAllWhere & " OR " & strLocationIn & strWHERE
                    End If
                End If
            Next
            ' The selected locations become one OR chain, for example [loc] = 'A' OR ([loc] Is
            ' Null OR [loc]='') OR [loc] = 'B'.
            strSQL = "SELECT * FROM [" & InputDataTableName & "] WHERE " & strAllWhere
            g_objDbConnString.TableAndFieldNameHandler( _
            SelectedDataset.ConnectionTypeIndex, strSQL)
            frmShow = New frmShowTable
            frmShow.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            frmShow.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            ' The grid gets the folder path, the connection string, the SELECT statement and the
            ' read-only flag before it is shown.
            frmShow.ShowRecordsNumber = 0
            frmShow.SQL_Statement = strSQL
            frmShow.DataIsReadOnly = chkReadonly.Checked
            frmShow.ShowDialog()
            ' The refresh, time stamp and log happen only when the grid reports saved edits, so
            ' just viewing changes nothing.
            If frmShow.UpdatedChanges Then
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Table was opened and changed manually."
                InsertMessage(" - Table was opened and changed manually.", False)
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            ' An exception before this line skips it.
            frmShow.Dispose()

        Catch excError As Exception
            InsertMessage(Err.Description, True)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the location viewer, but for parameters. A blank parameter asks the user what blank
    ''' means.
    ''' </summary>
    Private Sub cmnuShowRecordsP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShowRecordsP.Click
        If lstParameterFromDB.SelectedIndex = -1 Then Exit Sub
        Try
            Dim strWHERE As String, strSQL As String, strParameterIn As String, i As Integer, blnYesHave As Boolean
            Dim frmShow As frmShowTable, strAsPWhereCondition As String, str_Temp As String
            strAsPWhereCondition = "" : str_Temp = ""
            strParameterIn = "[" & strLogicField_Parameter & "]"
            ' blnYesHave becomes True only after choice 2, which already covers Null and ''. Later
            ' blank items then skip the dialog, while choices 0 and 1 let the dialog be asked
            ' again.
            blnYesHave = False
            For i = 0 To lstParameterFromDB.SelectedItems.Count - 1
                strWHERE = lstParameterFromDB.SelectedItems(i).ParameterName
                If Len(strWHERE) = 0 Then
                    If Not blnYesHave Then
                        Using frmNull As New frmAskAboutNull
                            frmNull.ShowDialog()
                            ' Each choice produces a condition that is wrapped in parentheses
                            ' before being ORed into the chain.
                            If frmNull.UserChoiceIndex = 0 Then str_Temp = strParameterIn & " = '' "
                            If frmNull.UserChoiceIndex = 1 Then str_Temp = strParameterIn & " Is Null"
                            If frmNull.UserChoiceIndex = 2 Then str_Temp = strParameterIn & " Is Null or " & strParameterIn & " = '' " : blnYesHave = True
                        End Using
                        If Len(strAsPWhereCondition) = 0 Then
                            strAsPWhereCondition = "(" & str_Temp & ")"
                        Else
                            strAsPWhereCondition = strAsPWhereCondition & " OR (" & str_Temp & ")"
                        End If
                    End If
                Else
                    ' As with locations, the handler output must begin with the comparison, since
                    ' it is appended straight after the bracketed parameter field.
                    g_objDbConnString.SingleQuoteHandlderWithEqualSymbol( _
                    SelectedDataset.ConnectionTypeIndex, strWHERE)
                    If Len(strAsPWhereCondition) = 0 Then
                        strAsPWhereCondition = strParameterIn & strWHERE
                    Else
                        strAsPWhereCondition = strAsPWhereCondition & " OR " & strParameterIn & strWHERE
                    End If
                End If
            Next
            ' For example, parameters Lead and a blank item answered with choice 1 give WHERE
            ' [param] = 'Lead' OR ([param] Is Null).
            strSQL = "SELECT * FROM [" & InputDataTableName & "] WHERE " & strAsPWhereCondition
            g_objDbConnString.TableAndFieldNameHandler( _
            SelectedDataset.ConnectionTypeIndex, strSQL)
            frmShow = New frmShowTable
            frmShow.CurrentDatabasePath = CurrentWorkingOnDatabasePath
            frmShow.CurrentDatabaseConnectionString = SelectedDataset.ConnectionString
            frmShow.ShowRecordsNumber = 0
            frmShow.SQL_Statement = strSQL
            frmShow.DataIsReadOnly = chkReadonly.Checked
            frmShow.ShowDialog()
            If frmShow.UpdatedChanges Then
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Table was opened and changed manually."
                InsertMessage(" - Table was opened and changed manually.", False)
            End If
            frmShow.Dispose()

        Catch excError As Exception
            InsertMessage(Err.Description, True)
        End Try
    End Sub
#End Region

End Class
