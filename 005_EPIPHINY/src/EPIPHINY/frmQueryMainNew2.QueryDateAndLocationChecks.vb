' Manages location groups for frmQueryMainNew2 and builds the date, location and parameter parts
' of the current query. Creating a group adds an entry to the location meta list and opens the
' group editor. Deleting removes the entry from the meta list and, when chosen, the group's XML
' file, then updates the combo box. Each Check function returns "PASS" or an error text and
' extends QueryCurrent.SQL_Where and QueryCurrent.SQL_From, starting a clause when it is empty and
' appending otherwise, so each copes with clauses that another check has or has not filled. A
' group that matches the project's all-locations or all-parameters template raises a using-all
' flag instead of adding a join. Other groups are joined through a temporary table, and
' QueryPrevious decides whether that table must be rebuilt.
Imports System
Imports System.Data.OleDb
Imports ADODB
Imports System.IO
Imports EltaTix
Imports SensorDataFastLane
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.VisualBasic
Imports System.Xml
Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form
#Region "create and delete locationGroup"

    'SUMMARY: Create a new location group
    Private Sub CreateNewLocationGroup()
        ' Picks a file path, registers it as a new location group in the meta list, then opens the
        ' group editor on it. The location list and the queries are refreshed only if the editor
        ' asks for it when it closes. Any exception is shown in a message box and the method
        ' returns.
        Try

            Dim fNew As frmGroupEditorLocation
            Dim objGeneralGroup As clsGeneralGroup
            Dim strName As String
            Dim strPath As String
            Dim strSourcePath_LocationGroupList As String


            'get path and name
            With SaveFileDialog1
                ' The start folder comes from GetInitialFolderWithPreferred with the project's
                ' location meta directory. FileName is cleared so an earlier choice is not offered
                ' again.
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaLocation)
                .Title = "Save a Location group list template file"
                .Filter = "Location File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            ' Cancelling creates nothing: no meta entry, no file and no editor.
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            Call ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            ' The group name is the chosen file's name without its extension, so "North.xml"
            ' becomes group "North". The full path is what identifies the group in the meta list.
            strPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            strName = System.IO.Path.GetFileNameWithoutExtension(strPath)


            'store meta data
            objGeneralGroup = New clsGeneralGroup(strName, strPath, g_objEpiphinyConfig.DefaultUserName)
            ' The new group is tied to the currently selected data set and starts as not shared.
            objGeneralGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
            objGeneralGroup.GroupListAsShared = False
            ' The group is added to the in-memory list before saving, because SaveGeneralGroupMeta
            ' is given that whole list to write to the location meta template. If the save fails,
            ' the editor is never opened.
            aLocationGroupList.Add(objGeneralGroup)
            If SaveGeneralGroupMeta("LocationListMeta", aLocationGroupList, MyProject.MetaLocationTemplate) = False Then
                Exit Sub
            End If

            'create new and show
            fNew = New frmGroupEditorLocation

            fNew.WorkingOnGroupName = strName
            fNew.WorkingOnGroupPath = strPath
            strSourcePath_LocationGroupList = ""

            ' With no selection in the group combo box the editor gets no source group. Otherwise
            ' the selected group's name and path are handed over as its source.
            If cboLocationGroup.SelectedIndex = -1 Or cboLocationGroup.Items.Count = 0 Then
            Else
                fNew.SourceGroupName = cboLocationGroup.SelectedItem.ToString()
                fNew.SourceGroupPath = cboLocationGroup.SelectedItem.GroupListPath.ToString()
                strSourcePath_LocationGroupList = cboLocationGroup.SelectedItem.GroupListPath.ToString()
            End If

            ' The dialog is modal, so the code below runs only after the editor closes.
            fNew.ShowDialog()

            ' Only when the editor reports a change is the location list reloaded with the new
            ' group preferred, the data window signalled and both stored queries cleared.
            ' QueryChanged is reset after the queries are cleared.
            If fNew.RequestRefreshWhenClose = True Then

                'refresh the locations after changing a group
                Call LoadLocationListWithPreferredGroup(strPath)

                'send signal to dataWindow part
                Call SendSignalToDataWindowAsLocationGroupChanged()

                'deleting queries
                Call ClearBothCurrentAndPreviousQuery()

                'signal of new query change
                QueryChanged = False

            End If


        Catch ex As Exception
            ' Err.Description and Err.Number are filled from the caught exception, so the box
            ' shows its message and error number.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'SUMMARY: Event Sub to delete a location group
    Private Sub cmnuDeleteSelectedGroup_Location_Click(sender As Object, e As EventArgs) Handles cmnuDeleteSelectedGroup_Location.Click
        ' Menu entry for deleting the group currently selected in cboLocationGroup.
        Call DeleteSelectedLocationGroup()
    End Sub

    'SUMMARY: Delete a location group
    Private Sub DeleteSelectedLocationGroup()

        ' Removes the selected location group from the location meta list and, when file deletion
        ' is on, deletes its XML file. The combo box, data window and stored queries are updated
        ' only after a successful removal that returns a position.
        Try
            Dim fDelete As frmConfirmDelete
            Dim strGroupName As String = ""
            Dim strGroupPath As String = ""
            Dim intRet As Integer
            Dim intPos As Integer


            'edge detection
            If cboLocationGroup.SelectedIndex = -1 Or cboLocationGroup.Items.Count = 0 Then
                ' Nothing is selected or the list is empty, so there is nothing to delete.
                Exit Sub
            End If
            strGroupName = cboLocationGroup.SelectedItem.ToString()
            strGroupPath = cboLocationGroup.SelectedItem.GroupListPath.ToString()


            'confirmation

            fDelete = New frmConfirmDelete
            ' ConfirmedDelete starts as True. When asking is switched off, the dialog is skipped
            ' and the deletion goes ahead with the remembered DeleteAsFile choice.
            fDelete.ConfirmedDelete = True
            fDelete.WorkingOn = "Delete Location group (" & strGroupName & "): " & strGroupPath
            fDelete.Source = " from list: " & MyProject.MetaLocationTemplate

            ' The dialog is seeded with the last DeleteAsFile choice. The AskAgain and
            ' DeleteAsFile values it returns are kept for the next group deletion.
            fDelete.DeleteAsFile = blnDeleteAsFile
            If blnAskBeforeDelete_Group = True Then
                fDelete.ShowDialog()
            End If

            If fDelete.ConfirmedDelete = True Then
                blnAskBeforeDelete_Group = fDelete.AskAgain
                blnDeleteAsFile = fDelete.DeleteAsFile
            Else
                Exit Sub
            End If

            ' intRet is passed by reference to RemoveGroupFromMetaList. The combo box is refreshed
            ' only if it comes back different from -1.
            intRet = -1
            ' The position is captured before any removal so the same index can be removed from
            ' the combo box afterwards.
            intPos = cboLocationGroup.SelectedIndex()

            'remove the group from the location meta list
            If RemoveGroupFromMetaList("LocationListMeta", strGroupPath, aLocationGroupList, MyProject.MetaLocationTemplate, intRet) = True Then
                'delete group xml, only after the meta list has been updated
                If blnDeleteAsFile = True Then
                    ' The file is removed only after the meta list has been updated. A missing
                    ' file is skipped rather than raising an error.
                    If System.IO.File.Exists(strGroupPath) = True Then
                        System.IO.File.Delete(strGroupPath)
                    End If
                End If
                If intRet <> -1 Then
                    'refresh the combobox

                    cboLocationGroup.Items.RemoveAt(intPos)
                    ' Selects the item just before the removed one. Removing index 0 gives -1,
                    ' which leaves the combo box with no selection.
                    cboLocationGroup.SelectedIndex = intPos - 1

                    'send signal to dataWindow part
                    Call SendSignalToDataWindowAsLocationGroupChanged()

                    'deleting queries
                    Call ClearBothCurrentAndPreviousQuery()

                    'signal of new query change
                    QueryChanged = False
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Date part of a query"

    ''' <summary>
    ''' Returns "PASS" or an error text. blnReturnUsingAll is set True, and no date condition is
    ''' added, when the query should span the whole current data table.
    ''' </summary>
    Private Function CheckQueryDate(ByRef blnReturnUsingAll As Boolean) As String

        Try
            Dim dateStart As DateTime
            Dim dateEnd As DateTime
            Dim strSQL_Start As String
            Dim strSQL_End As String
            Dim blnTemp As Boolean
            Dim datTypedStart As Date
            Dim datTypedEnd As Date


            'pre-processing
            ErrorProvider1.SetError(dtpEnd, "")
            ErrorProvider1.SetError(dtpStart, "")


            'refresh dateTimePickers according to txtStartDate and txtEndDate


            'record initial boolean blnDateTimePickerReactNow
            blnTemp = blnDateTimePickerReactNow


            'refresh if formats available
            If IsDate(txtStartDate.Text) Then
                ' A date typed into the text box overrides the picker. CDate follows an IsDate
                ' check, so the text is known to convert.
                datTypedStart = CDate(txtStartDate.Text)
                ' DateTime.Compare returns -1, 0 or 1, and any non-zero result counts as True. So
                ' the pickers and combo boxes are updated only when the typed value differs from
                ' the picker.
                If DateTime.Compare(datTypedStart, dtpStart.Value) Then
                    'different dateTime is found, start refreshing

                    'disable the inside dateTimePicker changes
                    blnDateTimePickerReactNow = False
                    ' blnDateTimePickerReactNow is off while the picker and the year, month and
                    ' day combo boxes are set, and its earlier value is restored after both dates
                    ' are handled. A typed date also switches cboDateSelect to index 0.
                    dtpStart.Value = datTypedStart
                    Call SetYearSelectIndex(cboYear, datTypedStart.Year)
                    ' Months 1 to 12 map to indexes 0 to 11. SetDayBasedOnYearAndMonth runs before
                    ' the day is chosen, and day D is selected as index D - 1, so the 15th is
                    ' index 14.
                    cboMonth.SelectedIndex = datTypedStart.Month - 1
                    Call SetDayBasedOnYearAndMonth(datTypedStart.Year, datTypedStart.Month, cboDay)
                    cboDay.SelectedIndex = datTypedStart.Day - 1

                    'set to other format
                    cboDateSelect.SelectedIndex = 0
                End If
            End If
            If IsDate(txtEndDate.Text) Then
                ' Same handling for the end date, using the second set of combo boxes.
                datTypedEnd = CDate(txtEndDate.Text)
                If DateTime.Compare(datTypedEnd, dtpEnd.Value) Then
                    'different dateTime is found, start refreshing

                    'disable the inside dateTimePicker changes
                    blnDateTimePickerReactNow = False
                    dtpEnd.Value = datTypedEnd
                    Call SetYearSelectIndex(cboYear2, datTypedEnd.Year)
                    cboMonth2.SelectedIndex = datTypedEnd.Month - 1
                    Call SetDayBasedOnYearAndMonth(datTypedEnd.Year, datTypedEnd.Month, cboDay2)
                    cboDay2.SelectedIndex = datTypedEnd.Day - 1


                    'set to other format
                    cboDateSelect.SelectedIndex = 0


                End If
            End If


            'reset to initial boolean blnDateTimePickerReactNow
            blnDateTimePickerReactNow = blnTemp


            'string to datetime
            QueryCurrent.SQL_StartDate = dtpStart.Value.ToString
            ' The stored SQL start and end dates are taken from the pickers before the using-all
            ' cases below may replace the picker values.
            QueryCurrent.SQL_EndDate = dtpEnd.Value.ToString


            'Check Query Usingall
            If cboDateSelect.SelectedIndex = 1 Then
                dtpStart.Value = GlobalCurrentDataTable.StartDate
                dtpEnd.Value = GlobalCurrentDataTable.EndData
                blnReturnUsingAll = True
                CheckQueryDate = "PASS"
                Exit Function
            End If

            ' Equal pickers that also equal the current time are treated the same way as index 1.
            If dtpEnd.Value = dtpStart.Value And dtpStart.Value = Now Then
                dtpStart.Value = GlobalCurrentDataTable.StartDate
                dtpEnd.Value = GlobalCurrentDataTable.EndData
                blnReturnUsingAll = True
                CheckQueryDate = "PASS"
                Exit Function
            End If

            'do normal begin
            'Check 1: dates are valid & starts - end
            Try
                ' The values are copied into locals so the end can be adjusted below without
                ' changing the picker.
                dateStart = dtpStart.Value
                dateEnd = dtpEnd.Value
            Catch ex As Exception
                CheckQueryDate = "Wrong input in StartDate and/or EndDate."
                Exit Function
            End Try

            ' A start after the end marks the start picker and stops the check. Equal start and
            ' end pass.
            If dateEnd < dateStart Then
                ErrorProvider1.SetError(dtpStart, "StartDate should be no later than EndDate.")
                CheckQueryDate = "StartDate should be no later than EndDate."
                Exit Function
            End If


            'Fix 1: endtime with 00:00 AM
            If dateEnd.TimeOfDay = TimeSpan.Zero Then
                ' An end at exactly midnight is taken as the whole of that day. For example,
                ' 00:00:00 on day D becomes 23:59:59 on D, so records later that day still match
                ' the inclusive <= test.
                dateEnd = dateEnd.AddDays(1).AddSeconds(-1)
            End If


            'start-end into SQL datetime form
            strSQL_Start = g_objConnString.DateTimeFormatHandler_YYYYMMDD_HHMMSS(dateStart)
            ' Both bounds are formatted as year-month-day hour-minute-second text for the branch
            ' below that uses # delimiters.
            strSQL_End = g_objConnString.DateTimeFormatHandler_YYYYMMDD_HHMMSS(dateEnd)

            'date part of SQL
            If MyProject.ProjectCurrentSelectedDBTypeIndex = 3 Then
                Dim strOracleStartDate As String = ""
                Dim strOracleEndDate As String = ""

                g_objConnString.OracleDateTimeValueHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, dateStart, strOracleStartDate)
                g_objConnString.OracleDateTimeValueHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, dateEnd, strOracleEndDate)

                If Len(QueryCurrent.SQL_Where) = 0 Then
                    QueryCurrent.SQL_Where = " WHERE (" & gTDATA & "." & astrReservedFieldTranslated_tData(tData.TIME) & " >= " & strOracleStartDate & " AND " & gTDATA & "." & astrReservedFieldTranslated_tData(tData.TIME) & " <= " & strOracleEndDate & ")"
                Else
                    QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND (" & gTDATA & "." & astrReservedFieldTranslated_tData(tData.TIME) & " >= " & strOracleStartDate & " AND " & gTDATA & "." & astrReservedFieldTranslated_tData(tData.TIME) & " <= " & strOracleEndDate & ")"
                End If

            Else
                If Len(QueryCurrent.SQL_Where) = 0 Then
                    QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.TIME) & "] >= #" & strSQL_Start & "# AND [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.TIME) & "] <= #" & strSQL_End & "#)"
                Else
                    QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.TIME) & "] >= #" & strSQL_Start & "# AND [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.TIME) & "] <= #" & strSQL_End & "#)"
                End If
            End If
            CheckQueryDate = "PASS"
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On an exception the message is both shown and returned, so the result is not "PASS".
            CheckQueryDate = Err.Description
        End Try
    End Function

#End Region

#Region "Location part of a query"

    'SUMMARY: Check and set the location part of a query
    Private Function CheckQueryLocation(ByRef blnUsingAll As Boolean) As String
        ' Validates the location choice, then does one of three things: leaves the query
        ' unfiltered by location and sets blnUsingAll, joins the data table to a location table
        ' for a group, or adds a name condition for a single location.
        Try
            'blnUsingAll: indicates Query object that can possibly include all - locations

            Dim objLocation As clsLocation
            Dim strLocationPart As String
            Dim strName_LocationGroupList As String
            Dim strPath_LocationGroupList As String
            Dim strPath_AllLocationGroupList As String
            Dim strCreateTableSQL As String
            Dim strTempTableName As String
            Dim blnRefreshIsNeeded As Boolean
            Dim strLocationGroupName As String = ""
            Dim i As Integer
            Dim strSingleLocationName As String
            Dim strAlt As String


            'pre-processing
            ErrorProvider1.SetError(cboLocationGroup, "")
            ErrorProvider1.SetError(cboLocation, "")
            'checks first if there is a selected location or location group
            'if so, the query SQL - Where is updated accordingly

            'check for a selection
            If optLocationGroup.Checked And cboLocationGroup.SelectedIndex = -1 Then
                ' Group mode needs a selected group. If none is selected, the error icon is set on
                ' the combo box and the message is returned.
                ErrorProvider1.SetError(cboLocationGroup, "Please select a proper locationGroup.")
                CheckQueryLocation = "Invalid location group."
                Exit Function
            End If
            If optLocation.Checked Then
                ' In single-location mode the combo box text can be typed freely, so an empty text
                ' fails at once.
                If Len(cboLocation.Text) = 0 Then
                    ErrorProvider1.SetError(cboLocation, "Please select a proper location.")
                    CheckQueryLocation = "Invalid location."
                    Exit Function
                End If
                ' Sometimes the typed text is not the selected item, either because nothing is
                ' selected or because the selected LocationName differs ignoring case. In that
                ' case FindLocationSelectedItem looks the text up and selects the match, so
                ' SelectedItem below is the typed location.
                If cboLocation.SelectedIndex = -1 Then
                    If FindLocationSelectedItem(cboLocation.Text) = True Then
                        'pass
                    Else
                        CheckQueryLocation = "Invalid location."
                        Exit Function
                    End If
                Else
                    If cboLocation.SelectedItem.LocationName.ToUpper <> cboLocation.Text.ToUpper Then
                        If FindLocationSelectedItem(cboLocation.Text) = True Then
                            'pass
                        Else
                            CheckQueryLocation = "Invalid location."
                            Exit Function
                        End If
                    End If
                End If
            End If


            'selection exists

            'check if refresh is needed (name not same as the previous one)
            'if same (name), does not need to calculate the where part
            strPath_AllLocationGroupList = ""

            ' The group's name, path and partial flag are stored both in form fields and in
            ' QueryCurrent. The group file must exist before anything else is done.
            If optLocationGroup.Checked Then
                blnRefreshIsNeeded = True

                strName_LocationGroupList = cboLocationGroup.SelectedItem.ToString()
                strPath_LocationGroupList = cboLocationGroup.SelectedItem.GroupListPath.ToString()
                SelectedLocationGroupNameCurrent = strName_LocationGroupList
                SelectedLocationGroupPathCurrent = strPath_LocationGroupList

                QueryCurrent.Advanced_LocationGroupName = SelectedLocationGroupNameCurrent     'string
                QueryCurrent.Advanced_LocationGroupPath = SelectedLocationGroupPathCurrent     'string
                QueryCurrent.Advanced_UsingPartialLocationGroup = UsingPartialLocationGroup    'boolean
                'check if exists
                If System.IO.File.Exists(strPath_LocationGroupList) = False Then
                    CheckQueryLocation = "Invalid Location Group Path: " & strPath_LocationGroupList
                    Exit Function
                End If

                'get default template path
                If GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(strPath_AllLocationGroupList) = False Then
                    CheckQueryLocation = "Invalid Location Group Path: " & strPath_AllLocationGroupList
                    Exit Function
                End If

                'if this is all location group template with AllLocationTemplateList.xml
                'then no need to create temp table for location group. Simply modify where condition.
                If QueryCurrent.Advanced_UsingPartialLocationGroup = False And strPath_LocationGroupList.ToUpper = strPath_AllLocationGroupList.ToUpper Then
                    'pass
                    If Len(QueryCurrent.SQL_From) = 0 Then
                        QueryCurrent.SQL_From = gTDATA
                    End If

                    blnUsingAll = True

                    CheckQueryLocation = "PASS"
                    Exit Function
                End If

                'excape all-location group and other cases, new location lab table is needed.

                strTempTableName = gTLOCATION_Dynamic
                ' A rebuild is skipped only when neither the current nor the previous query used a
                ' partial group and both point to the same group file, ignoring case. The join
                ' then uses the dynamic table as it stands.
                If QueryCurrent.Advanced_UsingPartialLocationGroup = False And QueryPrevious.Advanced_UsingPartialLocationGroup = False Then
                    If strPath_LocationGroupList.ToUpper = QueryPrevious.Advanced_LocationGroupPath.ToUpper Then
                        blnRefreshIsNeeded = False
                    End If
                End If

                ' On rebuild, FillTableLocationDynamic refills the dynamic location table. It is
                ' then copied into a new table named TEMPTABLENAME & "L_" & g_intSQLID, and that
                ' copy is what gets joined.
                If blnRefreshIsNeeded = True Then
                    'Step 1: Create Temp Location Table (Not using last query)
                    If FillTableLocationDynamic() = False Then
                        CheckQueryLocation = "Invalid location."
                        Exit Function
                    End If


                    'Step 2: Create Temp Query and Table for locationGroup
                    strTempTableName = TEMPTABLENAME & "L_" & g_intSQLID
                    ' The copy statement depends on the database type. Index 2 uses CREATE TABLE
                    ' ... SELECT, index 3 uses CREATE TABLE ... AS SELECT, and any other index
                    ' uses SELECT ... INTO.
                    If MyProject.ProjectCurrentSelectedDBTypeIndex = 2 Then
                        strCreateTableSQL = "CREATE TABLE " & strTempTableName & " SELECT * FROM " & gTLOCATION_Dynamic
                    ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = 3 Then
                        strCreateTableSQL = "CREATE TABLE " & strTempTableName & " AS SELECT * FROM " & gTLOCATION_Dynamic
                    Else
                        strCreateTableSQL = "SELECT * INTO " & strTempTableName & " FROM " & gTLOCATION_Dynamic
                    End If


                    'create tempTable
                    If CreateTableSilentlyGeneral(strCreateTableSQL, strTempTableName, GetConnectionString(MyProject), MyProject.ProjectCurrentSelectedDBTypeIndex) = False Then
                        CheckQueryLocation = "Temporary location table failure"
                        Exit Function
                    End If
                End If
                'change FROM
                If Len(QueryCurrent.SQL_From) = 0 Then
                    ' An empty FROM starts as a parenthesised join of the data table with the
                    ' location table on the location name. A FROM that already holds something
                    ' gets a further INNER JOIN appended.
                    QueryCurrent.SQL_From = "(" & gTDATA & " INNER JOIN " & strTempTableName & " ON [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.LocationName) & "] = [" & strTempTableName & "].[LocationName]) "
                Else
                    QueryCurrent.SQL_From = QueryCurrent.SQL_From & " INNER JOIN " & strTempTableName & " ON [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.LocationName) & "] = [" & strTempTableName & "].[LocationName] "
                End If
            End If
            If optLocation.Checked Then
                'modify SQL where
                If Len(QueryCurrent.SQL_From) = 0 Then
                    ' A single location keeps the plain data table in FROM when nothing else has
                    ' set it.
                    QueryCurrent.SQL_From = gTDATA
                End If

                objLocation = cboLocation.SelectedItem  'this may have to deal with "_Other Locations_"
                strSingleLocationName = objLocation.LocationName
                ' Single quotes are doubled for the SQL string literal. Example: name Lake'1 with
                ' one alternative L1 gives ([T].[F] = 'Lake''1') OR ([T].[F] = 'L1') and the
                ' stored name [Lake''1], [L1], where T is gTDATA and F its translated
                ' location-name field.
                strSingleLocationName = strSingleLocationName.Replace("'", "''")
                strLocationPart = " ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.LocationName) & "] = '" & strSingleLocationName & "')"
                strLocationGroupName = "[" & strSingleLocationName & "]"

                ' Each alternative name is ORed into the same condition, so rows recorded under
                ' any alias of the location match.
                If objLocation.AltNamesTotal <> 0 Then
                    For i = 0 To objLocation.AltNamesTotal - 1
                        strAlt = objLocation.AltNames(i).ToString
                        strAlt = strAlt.Replace("'", "''")
                        strLocationPart = strLocationPart & " OR ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.LocationName) & "] = '" & strAlt & "')"
                        strLocationGroupName = strLocationGroupName & ", [" & strAlt & "]"
                    Next
                End If

                ' The whole OR group is wrapped in parentheses before being added with WHERE or
                ' AND, so it does not mix with conditions from other checks.
                If Len(QueryCurrent.SQL_Where) = 0 Then
                    QueryCurrent.SQL_Where = " WHERE (" & strLocationPart & ")"
                Else
                    QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND (" & strLocationPart & ")"
                End If
                ' Advanced_SingleLocationName holds the bracketed list of the main and alternative
                ' names.
                QueryCurrent.Advanced_UsingSingleLocation = True
                QueryCurrent.Advanced_SingleLocationName = strLocationGroupName

            End If
            ' Also returns PASS when neither location option is checked, leaving the query
            ' unchanged.
            CheckQueryLocation = "PASS"

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckQueryLocation = Err.Description
        End Try
    End Function

    ''' <summary>
    ''' Case-insensitive linear search of cboLocation for a LocationName equal to the given text.
    ''' The first match is selected and True is returned. Otherwise, including for an empty list,
    ''' the error icon is set on the combo box and False is returned.
    ''' </summary>
    Private Function FindLocationSelectedItem(ByVal strGivenLocationName As String) As Boolean
        Try

            Dim i As Integer
            If cboLocation.Items.Count = 0 Then
                ErrorProvider1.SetError(cboLocation, "Location selected is not in the list.")
                Return False
            End If

            For i = 0 To cboLocation.Items.Count - 1
                If cboLocation.Items(i).LocationName.ToString.ToUpper = strGivenLocationName.ToUpper Then
                    cboLocation.SelectedIndex = i
                    Return True
                End If
            Next
            ErrorProvider1.SetError(cboLocation, "Location selected is not in the list.")
            Return False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region

#Region "Parameter part of a query without limits"

    'SUMMARY: Check and set the parameter part of a query with medium updating (without considering limits)
    Private Function CheckQueryParameterMediumWithoutLimits(ByRef blnReturnUsingAll_P As Boolean) As String

        ' Builds the parameter part of the query the same way as the location check, with two
        ' differences. The selection is not validated first, and a previous query with a limits
        ' path forces the parameter table to be rebuilt.
        Try
            'blnReturnUsingAll_P: indicates Query object that can possibly include all - parameters

            Dim objParameter As clsParameter
            Dim strParameterPart As String = ""
            Dim strPath_AllParameterGroupList As String = ""
            Dim strCreateTableSQL As String
            Dim strTempTableName As String
            Dim blnRefreshIsNeeded As Boolean
            Dim strParameterGroupName As String = ""
            Dim i As Integer
            Dim strSingleParameterName As String
            Dim strAlt As String


            'checks first if there is a selected parameter or parameter group
            'if so, the query SQL - Where is updated accordingly


            'groups (default is all parameters)
            If optParameterGroup.Checked Then
                ' The selected group's name and path go into form fields and QueryCurrent before
                ' the file is checked for existence.
                SelectedParameterGroupNameCurrent = cboParameterGroup.SelectedItem.ToString()
                SelectedParameterGroupPathCurrent = cboParameterGroup.SelectedItem.GroupListPath.ToString()

                'assume that selection exists ...
                QueryCurrent.Advanced_ParameterGroupName = SelectedParameterGroupNameCurrent
                QueryCurrent.Advanced_ParameterGroupPath = SelectedParameterGroupPathCurrent
                QueryCurrent.Advanced_UsingPartialParameterGroup = UsingPartialParameterGroup
                'check if exists
                If System.IO.File.Exists(SelectedParameterGroupPathCurrent) = False Then
                    CheckQueryParameterMediumWithoutLimits = "Invalid Parameter Group Path: " & SelectedParameterGroupPathCurrent
                    Exit Function
                End If

                'get default template path
                If GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(strPath_AllParameterGroupList) = False Then
                    CheckQueryParameterMediumWithoutLimits = "Invalid Parameter Group Path: " & strPath_AllParameterGroupList
                    Exit Function
                End If

                'if this is all parameter group template with AllParameterTemplateList.xml
                'then no need to create temp table for parameter group. Simply modify where condition.
                If QueryCurrent.Advanced_UsingPartialParameterGroup = False And SelectedParameterGroupPathCurrent.ToUpper = strPath_AllParameterGroupList.ToUpper Then
                    'pass
                    If Len(QueryCurrent.SQL_From) = 0 Then
                        QueryCurrent.SQL_From = gTDATA
                    End If

                    blnReturnUsingAll_P = True

                    CheckQueryParameterMediumWithoutLimits = "PASS"
                    Exit Function
                End If

                'escape all-parameter group and other cases, new parameter lab table is needed.


                strTempTableName = gTPARAMETER_Dynamic
                ' A rebuild is assumed unless the current and previous queries both used the full
                ' group from the same file (ignoring case) and the previous query had no limits
                ' path. Only then is the existing dynamic parameter table joined as it is.
                blnRefreshIsNeeded = True

                'if the parameter group is exactly same as previous query (not partial), and limit template part is empty
                'then we do not need re-initializataion for this temp parameter table
                'also, this is only valid for medium filter condition layer.

                If QueryCurrent.Advanced_UsingPartialParameterGroup = False And QueryPrevious.Advanced_UsingPartialParameterGroup = False Then
                    If SelectedParameterGroupPathCurrent.ToUpper = QueryPrevious.Advanced_ParameterGroupPath.ToUpper Then
                        If Len(QueryPrevious.Advanced_LimitsPath) = 0 Then
                            blnRefreshIsNeeded = False
                        End If
                    End If
                End If


                ' On rebuild, FillTableParameterDynamic refills the dynamic parameter table. It is
                ' then copied into TEMPTABLENAME & "P_" & g_intSQLID, using the same per-type copy
                ' statement as for locations.
                If blnRefreshIsNeeded = True Then
                    'Step 1: Create Temp Parameter Table (Not using last query)
                    If FillTableParameterDynamic() = False Then
                        CheckQueryParameterMediumWithoutLimits = "Invalid parameter."
                        Exit Function
                    End If

                    'Step 2: Create Temp Query and Table for parameterGroup
                    strTempTableName = TEMPTABLENAME & "P_" & g_intSQLID
                    If MyProject.ProjectCurrentSelectedDBTypeIndex = 2 Then
                        strCreateTableSQL = "CREATE TABLE " & strTempTableName & " SELECT * FROM " & gTPARAMETER_Dynamic
                    ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = 3 Then
                        strCreateTableSQL = "CREATE TABLE " & strTempTableName & " AS SELECT * FROM " & gTPARAMETER_Dynamic
                    Else
                        strCreateTableSQL = "SELECT * INTO " & strTempTableName & " FROM " & gTPARAMETER_Dynamic
                    End If

                    'create tempTable
                    If CreateTableSilentlyGeneral(strCreateTableSQL, strTempTableName, GetConnectionString(MyProject), MyProject.ProjectCurrentSelectedDBTypeIndex) = False Then
                        CheckQueryParameterMediumWithoutLimits = "Temporary parameter table failure"
                        Exit Function
                    End If
                End If
                'change FROM
                If Len(QueryCurrent.SQL_From) = 0 Then
                    ' Joins the data table's translated parameter-name field to the table's
                    ' ParameterName column. It is appended as another INNER JOIN when FROM already
                    ' holds a location join.
                    QueryCurrent.SQL_From = "(" & gTDATA & " INNER JOIN " & strTempTableName & " ON [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.ParameterName) & "] = [" & strTempTableName & "].[ParameterName])"
                Else
                    QueryCurrent.SQL_From = QueryCurrent.SQL_From & " INNER JOIN " & strTempTableName & " ON [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.ParameterName) & "] = [" & strTempTableName & "].[ParameterName]"
                End If

            End If

            'single parameter (default is not selected)
            If optParameter.Checked Then
                'modify with single parameter name and possibly the altnames
                If Len(QueryCurrent.SQL_From) = 0 Then
                    QueryCurrent.SQL_From = gTDATA
                End If

                objParameter = cboParameter.SelectedItem 'this may have to deal with "_Other parameters_"
                strSingleParameterName = objParameter.ParameterName
                ' Quotes are doubled and alternative names ORed in exactly as for a single
                ' location. Advanced_SingleParameterName gets the bracketed list, for example
                ' [P1], [P2].
                strSingleParameterName = strSingleParameterName.Replace("'", "''")
                strParameterPart = " ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.ParameterName) & "] = '" & strSingleParameterName & "')"
                strParameterGroupName = "[" & strSingleParameterName & "]"

                If objParameter.AltNamesTotal <> 0 Then
                    For i = 0 To objParameter.AltNamesTotal - 1
                        strAlt = objParameter.AltNames(i).ToString
                        strAlt = strAlt.Replace("'", "''")
                        strParameterPart = strParameterPart & " OR ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(tData.ParameterName) & "] = '" & strAlt & "')"
                        strParameterGroupName = strParameterGroupName & ", [" & strAlt & "]"
                    Next
                End If
                If Len(QueryCurrent.SQL_Where) = 0 Then
                    QueryCurrent.SQL_Where = " WHERE (" & strParameterPart & ")"
                Else
                    QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND (" & strParameterPart & ")"
                End If
                QueryCurrent.Advanced_UsingSingleParameter = True
                QueryCurrent.Advanced_SingleParameterName = strParameterGroupName

            End If
            ' Also returns PASS when neither parameter option is checked, leaving the query
            ' unchanged.
            CheckQueryParameterMediumWithoutLimits = "PASS"

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On an exception the message is shown and also returned as the result.
            CheckQueryParameterMediumWithoutLimits = Err.Description
        End Try
    End Function


#End Region

End Class
End Namespace
