Imports System.Data.OleDb
Imports System.IO

Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form


    '''================================================================================================================= 
    ''' <summary>
    ''' this function centrolizes the refresh datagrid. 
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>
    ''' </remarks>
    Private Function RefreshDataGridBasedOnUserSetups() As Boolean


        ' Rebuilds the grid from the user's filter and sort setup. With nothing chosen in any of
        ' the eight boxes, it reloads all records instead. Returns False after showing a message
        ' when a check or the query fails.
        Dim intTotalRecords As Integer

        Dim strMsg As String
        Dim strMsgTitle As String
        Dim objSelColumn As DataGridViewColumn
        Dim strCheck As String


        Try

            strMsgTitle = "Query criteria check"

            If cboFFFieldName1.SelectedIndex = -1 And _
            cboFFFieldName2.SelectedIndex = -1 And _
            cboFFFieldName3.SelectedIndex = -1 And _
            cboFFFieldName4.SelectedIndex = -1 And _
            cboSortItem1.SelectedIndex = -1 And _
            cboSortItem2.SelectedIndex = -1 And _
            cboSortItem3.SelectedIndex = -1 And _
            cboSortItem4.SelectedIndex = -1 Then

                ' nothing selected. Reset the display table with all records and populate the field name list with all of them for user selection. 
                ' Return TRUE, job done, no message.

                Return RefreshDataGridWithAllDataAndPopulateFieldList()
            End If


            'check the order first 
            strCheck = CheckQueryOrder()
            ' Both checks return the text "PASS" on success. Any other text is the reason for the
            ' failure and is shown to the user.
            If strCheck <> "PASS" Then

                strMsg = "Error in the result order setup." & vbCrLf & vbCrLf & strCheck
                MessageBox.Show(strMsg, strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Return False
            End If

            'check the filter/flag if there is any
            strCheck = CheckQueryFilterFlag()
            If strCheck <> "PASS" Then

                strMsg = "Error in the Filter/Flag setups." & vbCrLf & vbCrLf & strCheck
                MessageBox.Show(strMsg, strMsgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Return False
            End If


            'add the query to include all columns/fields and the FROM phrase. When the query is saved in the groups, it is saved without those two phrases, 
            'for easy transition to different tables. But the user need to see them in this part

            QueryCurrent.SQL_Select = "SELECT " & InputDataTableName & ".*"
            QueryCurrent.SQL_From = " FROM " & InputDataTableName
            QueryCurrent.SQL_GenerateSQLFromPahse()

            ' Runs on the complete statement, so it must follow SQL_GenerateSQLFromPahse and the
            ' Select/From assignments above.
            Call g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, QueryCurrent.SQL_Statement)

            'Below is to run it and display it
            cnnDbNew.Open()


            adpCurrentTableNew.SelectCommand = New OleDbCommand(QueryCurrent.SQL_Statement, cnnDbNew)

            ' The builder derives the update commands from this SelectCommand, so it is rebuilt
            ' whenever the query changes. Saving changes depends on it.
            cmdbCurrentDbNew = New OleDbCommandBuilder(adpCurrentTableNew)

            ' Fill adds to an existing table, so the data set is cleared first, or rows from the
            ' previous query would remain.
            ' Clearing the source first makes the grid rebuild its columns for the new result.
            DataGridView1.DataSource = Nothing
            dstShowResultNew.Clear()
            adpCurrentTableNew.Fill(dstShowResultNew, "NewSelection")

            dtbShowResultNew = dstShowResultNew.Tables("NewSelection")

            DataGridView1.DataSource = dstShowResultNew
            DataGridView1.DataMember = dstShowResultNew.Tables("NewSelection").TableName

            intTotalRecords = dstShowResultNew.Tables("NewSelection").Rows.Count

            ' Column sorting is turned off so that the rows stay in the order given by the query's
            ' ORDER BY.
            For Each objSelColumn In DataGridView1.Columns
                objSelColumn.SortMode = DataGridViewColumnSortMode.NotSortable
            Next


            ' Shows the rows returned against intTotalRecords_All, for example "Showing Records:
            ' 12 / 340".
            InsertMessage(" Showing Records: " & intTotalRecords & " / " & intTotalRecords_All & "   (" & Now.ToString & ")", False)

            cnnDbNew.Close()

            Return True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False

        Finally

            ' The Finally block also closes the connection when Open or Fill throws.
            If Not cnnDbNew Is Nothing Then
                If Not cnnDbNew.State = ConnectionState.Closed Then
                    cnnDbNew.Close()
                End If
            End If
        End Try

    End Function
    
    Private Sub lnkSaveQuery_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSaveQuery.LinkClicked
        ' process to update the changes and let user to press again if work is not done yet.

        Try
            CommitUserChangesToDBBasedOnUserSetSelectons(True)
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Export to shapefile - use whole column
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmnuExportWholeColumnToShapefile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportWholeColumnToShapefile.Click

        Try

            Call Me.ExportTableRowsToShapefile(True)


        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        End Try

    End Sub

    ''' <summary>
    ''' Export to Shapefile - Use Selected Rows
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmnuExportSelectedRowsToShapefile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportSelectedRowsToShapefile.Click

        Try

            Call Me.ExportTableRowsToShapefile(False)

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        End Try

    End Sub

    ''' <summary>
    ''' Export the rows of the table to a shapefile
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ExportTableRowsToShapefile(ByVal blnGivenUsingWholeColumn As Boolean)

        ' Exports the grid rows, either all of them or those with any selected cell, in four
        ' steps. The rows are flagged in the table, copied through a temporary Access table into a
        ' dBase table, matched to template coordinates, and passed with their extent to
        ' CreateShapeFile.
        Dim aFieldsList As ArrayList
        Dim aSelectedLocationGroupList As ArrayList
        Dim aStandaloneSitesWithLocations As ArrayList


        Try

            ' Only connection type 0 goes on, because the export relies on Access SELECT INTO with
            ' external database paths.
            If Me.SelectedDataset.ConnectionTypeIndex <> 0 Then


                MessageBox.Show("This feature is only available on an Access database currently.", g_objPublic.EPI_PRODUCTNAME, _
                           MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            End If

            'do a simple check to see if the siteID field name is in the header.
            ' make sure this field contains the sitename field here. Actually, they should stop using siteID at all during this program.

            'to check the general check first. 
            Dim istrSiteFieldName As String = ""

            If Not SiteNameFieldNameChecking(istrSiteFieldName) Then

                Exit Sub
            End If


            If aFiledNamesListFromDB.Count = 0 Then

                MessageBox.Show("Error, the field list is not ready.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            aFieldsList = New ArrayList
            Dim i As Integer

            ' Each entry is copied into a new object so that the selector dialog works on its own
            ' list and leaves aFiledNamesListFromDB unchanged.
            For i = 0 To aFiledNamesListFromDB.Count - 1

                Dim objField As New EltaTix.clsValidValueList
                'NOTE to remember. This is clone, not assign. 
                objField.CopyFrom(DirectCast(aFiledNamesListFromDB(i), EltaTix.clsValidValueList))
                aFieldsList.Add(objField)
            Next


            'Even after the user select the the fields to export, we still need to make sure the site name is the short version. 
            ' So may have to modify for the short site name. 


            Dim objSelectFieldFromTables As New frmSimpleLogicFieldsSelectorWithRestriction

            objSelectFieldFromTables.UserPreSetFieldsList = aFieldsList
            ' Short names matter because the chosen names become dBase column names, which are
            ' limited to 10 characters.
            objSelectFieldFromTables.UserSetShortFieldName = True
            objSelectFieldFromTables.ShowDialog()

            If objSelectFieldFromTables.UserCanceled Then
                'user canceled
                Exit Sub

            End If

            'user agreed and finish, get the selected fields
            aSelectedLocationGroupList = New ArrayList

            aSelectedLocationGroupList = objSelectFieldFromTables.UserFinalFieldsList
            If aSelectedLocationGroupList.Count = 0 Then

                MessageBox.Show("User selection is invalid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            'to begin the process 
            Dim myResult As DialogResult
            Dim str As String
            Dim intI As Integer
            Dim intJ As Integer
            Dim intTotalSelectedRecords As Integer
            Dim intTotalSitesWithLocations As Integer


            'first, confirm the process 
            str = "You must save the current changes, if any, to your database before you can export it. " & vbCrLf & _
            "Do you want to proceed?"

            myResult = MessageBox.Show(str, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Information)
            If myResult = DialogResult.No Then

                Exit Sub

            End If


            'Done 2. ask the save file name 
            SaveFileDialog1.InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaGIS)
            SaveFileDialog1.Title = "Save selected locations as a Shape file"
            SaveFileDialog1.Filter = "ESRI ArcGIS shapefile (*.shp)|*.shp"
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.FileName = ""

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                ' didn't click on the Save button
                Exit Sub
            End If


            Call ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)


            '3. mark the rows to export.

            intTotalSelectedRecords = 0

            ' The marks set below reach the table only through the commit that runs after the
            ' count checks. The SELECT INTO further down filters on systemFlag = 'Selected' in the
            ' database, not in the grid, so that commit must stay between marking the rows and
            ' running the query.
            If blnGivenUsingWholeColumn Then

                'select the whole column
                For intI = 0 To DataGridView1.RowCount - 1

                    If Not DataGridView1.Rows(intI).IsNewRow Then DataGridView1.Rows(intI).Cells("systemFlag").Value = "Selected"

                Next

            Else

                Dim blnSelectedColumn As Boolean
                blnSelectedColumn = False

                For intI = 0 To DataGridView1.RowCount - 1
                    blnSelectedColumn = False

                    If Not DataGridView1.Rows(intI).IsNewRow Then
                        'to find a column that is selected. 
                        ' Any column highlighted on this line will count 
                        ' Loop through the remaining columns in the row
                        ' until we find one that is selected


                        For intJ = 0 To DataGridView1.ColumnCount - 1
                            If DataGridView1.Rows(intI).Cells(intJ).Selected = True Then

                                blnSelectedColumn = True
                                Exit For
                            End If
                        Next intJ

                        If blnSelectedColumn Then
                            DataGridView1.Rows(intI).Cells("systemFlag").Value = "Selected"
                            intTotalSelectedRecords = intTotalSelectedRecords + 1

                        Else
                            ' Unselected rows are cleared so that a flag left from an earlier
                            ' export is not picked up by the WHERE systemFlag test.
                            DataGridView1.Rows(intI).Cells("systemFlag").Value = ""

                        End If
                    End If
                Next

                ' Whole-column mode never counts rows, so both count checks apply only to
                ' selected-row mode.
                If intTotalSelectedRecords = 0 And Not blnGivenUsingWholeColumn Then

                    MessageBox.Show("Selection count is messed up.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If


            End If


            '5. clean up the locaitonList first, directly add here. or add at the global level.

            aStandaloneSitesWithLocations = New ArrayList
            intTotalSitesWithLocations = 0

            If Not MakeCleanLocationListWithCoordinates(aStandaloneSitesWithLocations, intTotalSitesWithLocations, blnGivenUsingWholeColumn, _
                                                        istrSiteFieldName) Then
                MessageBox.Show("Could not create a valid and clean location group.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub

            End If


            ' This only warns. The export goes on, and the extent then stays at 0.
            If intTotalSitesWithLocations = 0 Then

                MessageBox.Show("None of the selected locations has coordinates info.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If


            ' MakeCleanLocationListWithCoordinates applies the same any-cell-selected rule, so in
            ' selected-row mode its list must match the number of rows marked here, one for one.
            If Not aStandaloneSitesWithLocations.Count = intTotalSelectedRecords And Not blnGivenUsingWholeColumn Then

                MessageBox.Show("Selection count is messed up.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'make sure to save the changes.
            Call CommitUserChangesToDBBasedOnUserSetSelectons(False)

            'Create the shapefile
            'that is the shapefile creator then create the import template/schema then write to the schema file.

            Dim str3 As String
            Dim str4 As String
            Dim str5 As String
            Dim str6 As String
            Dim str7 As String
            Dim str8 As String
            Dim strSouce_Temp As String
            Dim strDestination_Tbale As String

            Dim strResultDBQuery As String


            Dim strNewName As String
            Dim bln8CharLimit As Boolean

            strNewName = Path.GetFullPath(SaveFileDialog1.FileName)

            str3 = Path.GetDirectoryName(SaveFileDialog1.FileName)
            str4 = Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
            str8 = str3 & "\" & str4 & ".DBF"

            strDestination_Tbale = str8

            ' The dBase IV driver used for the SELECT INTO below needs an 8.3 file name. A base
            ' name of "SiteExport2" is written as "SiteExpo.DBF" and renamed to "SiteExport2.DBF"
            ' once the shapefile is created, so the .dbf shares the .shp base name.
            If Len(str4) > 8 Then
                bln8CharLimit = True
                strDestination_Tbale = str3 & "\" & Mid(str4, 1, 8) & ".DBF"
            Else
                bln8CharLimit = False
                strDestination_Tbale = str8

            End If

            str7 = Path.GetFileName(strDestination_Tbale)

            ' SELECT INTO fails when the target table already exists, so any earlier .DBF of the
            ' same name is removed first.
            If System.IO.File.Exists(strDestination_Tbale) Then

                'delete the file
                System.IO.File.Delete(strDestination_Tbale)
            End If

            ' Result.mdb is rebuilt from the template on each export, so the temporary table name
            ' never collides with a previous run.
            str5 = g_objEpiphinyConfig.DefaultTempFolder & "\Result.mdb"
            str6 = TEMPTABLENAME & "ShapeFile"


            ' copy the create MDB file to temp folder.
            If Not MakeCopyFromLatestTemplate_DummyMDB(str5) Then
                Exit Sub
            End If

            Dim istrSQL_First As String

            istrSQL_First = ""
            ' To specifcally order the output fieldname.
            If istrSiteFieldName.ToUpper = "SITEID" Then

                ' The site column always comes first and is always exported under the name SITEID,
                ' aliased when the grid's site field has another name.
                istrSQL_First = "SELECT " & istrSiteFieldName

            Else
                istrSQL_First = "SELECT " & istrSiteFieldName & " AS SITEID"

            End If

            ' The site field is skipped here because it is already the first column. ToString
            ' gives the output name and FieldName the source column, so FieldName "Concentration"
            ' with name "CONC" adds ", Concentration AS CONC".
            For intI = 0 To aSelectedLocationGroupList.Count - 1
                'If the alias is empty or the same as the field name, just add the field name.
                If aSelectedLocationGroupList(intI).ToString.ToLower <> istrSiteFieldName.ToLower Then 'do not need to add the sitename to the list.

                    If Len(aSelectedLocationGroupList(intI).FieldName.ToString) = 0 OrElse _
                        aSelectedLocationGroupList(intI).FieldName.ToString.ToLower = aSelectedLocationGroupList(intI).ToString.ToLower Then

                        istrSQL_First = istrSQL_First & ", " & aSelectedLocationGroupList(intI).ToString
                    Else

                        istrSQL_First = istrSQL_First & ", " & aSelectedLocationGroupList(intI).FieldName.ToString & " AS " & aSelectedLocationGroupList(intI).ToString
                    End If

                End If
            Next


            ' The rows go in the grid's order (the ORDER BY of the query that filled it, if any), the
            ' order of the .shp records, so that row n of the .dbf is record n.
            Dim strGridOrder As String = System.Text.RegularExpressions.Regex.Match(adpCurrentTableNew.SelectCommand.CommandText, " ORDER BY .*").Value
            ' SQL_Where is appended straight after the table name, so it must carry its own
            ' leading space and WHERE keyword. With no WHERE, the flag test becomes the only
            ' condition.
            If Len(Me.QueryCurrent.SQL_Where) = 0 Then 'nothing is selected in the where statement. 

                ' The query runs in the working database and writes into the temporary Result.mdb
                ' through the [path].[table] form, keeping the export table out of the working
                ' database.
                str = istrSQL_First & " INTO [" & str5 & "].[" & str6 & "] FROM " & InputDataTableName & " WHERE systemFlag = 'Selected' " & strGridOrder

            Else
                str = istrSQL_First & " INTO [" & str5 & "].[" & str6 & "] FROM " & InputDataTableName & Me.QueryCurrent.SQL_Where & " AND systemFlag = 'Selected' " & strGridOrder

            End If


            If Not RunQueryInAccess(str, Me.CurrentWorkingOnDatabasePath) Then

                Exit Sub

            End If

            'then created the one with all the fields. Not just the result. Sitename is the text lookup field
            strSouce_Temp = str6

            ' Second hop: the temporary table is copied to a dBase table in the folder of the
            ' chosen .shp. This runs against Result.mdb, where the source table now lives.
            strResultDBQuery = "SELECT * INTO [dBase IV; DATABASE=" & str3 & "].[" & str7 & "]" & " FROM " & strSouce_Temp
            If Not RunQueryInAccess(strResultDBQuery, str5) Then
                Exit Sub
            End If

            'finally clean up.
            strResultDBQuery = "UPDATE " & InputDataTableName & " SET systemFlag = NULL"
            ' Clears the flag on every row of the table, not only the exported ones. It runs
            ' before CreateShapeFile, so the flags are cleared whatever that step returns.
            If Not RunQueryInAccess(strResultDBQuery, Me.CurrentWorkingOnDatabasePath) Then
                Exit Sub

            End If

            Dim dblMaxX As Double
            Dim dblMaxY As Double
            Dim dblMinX As Double
            Dim dblMinY As Double
            Dim blnMinX As Boolean
            Dim blnMaxX As Boolean
            Dim blnMinY As Boolean
            Dim blnMaxY As Boolean

            ' The extent starts at 0, but the bln flags make the first site with coordinates set
            ' all four bounds, so negative coordinates still give a correct box. For Easts of 500,
            ' 300 and 700 the result is MinX 300 and MaxX 700.
            dblMaxX = 0
            dblMaxY = 0
            dblMinX = 0
            dblMinY = 0

            blnMinX = True
            blnMaxX = True
            blnMinY = True
            blnMaxY = True

            'to write to the file
            'Done 6. write to the file.
            For intI = 0 To aStandaloneSitesWithLocations.Count - 1
                If Len(aStandaloneSitesWithLocations(intI).ToString) > 0 Then
                    ' A site whose East or North is 0 counts as having no location and is left out
                    ' of the extent.
                    If aStandaloneSitesWithLocations(intI).LocationEast <> 0 AndAlso _
                    aStandaloneSitesWithLocations(intI).LocationNorth <> 0 Then


                        'looking for the max/min
                        If aStandaloneSitesWithLocations(intI).LocationEast > dblMaxX OrElse _
                        blnMaxX Then

                            'found it. Or the first true location. 
                            blnMaxX = False
                            dblMaxX = aStandaloneSitesWithLocations(intI).LocationEast

                        End If

                        If aStandaloneSitesWithLocations(intI).LocationEast < dblMinX OrElse _
                        blnMinX Then

                            'found it. Or the first true location. 
                            blnMinX = False
                            dblMinX = aStandaloneSitesWithLocations(intI).LocationEast

                        End If

                        If aStandaloneSitesWithLocations(intI).LocationNorth > dblMaxY OrElse _
                        blnMaxY Then

                            'found it. Or the first true location. 
                            blnMaxY = False
                            dblMaxY = aStandaloneSitesWithLocations(intI).LocationNorth

                        End If


                        If aStandaloneSitesWithLocations(intI).LocationNorth < dblMinY OrElse _
                        blnMinY Then

                            'found it. Or the first true location. 
                            blnMinY = False
                            dblMinY = aStandaloneSitesWithLocations(intI).LocationNorth

                        End If
                    End If
                End If
            Next

            Me.Cursor = Cursors.WaitCursor

            If CreateShapeFile(str3, str4, dblMaxX, dblMinX, dblMaxY, dblMinY, aStandaloneSitesWithLocations) Then

                MessageBox.Show("The selected location group was exported successfully." & vbCrLf & strNewName, "Export", _
                MessageBoxButtons.OK, MessageBoxIcon.Information)

                ' The rename happens only after CreateShapeFile succeeds. Otherwise the truncated
                ' .DBF name stays as written.
                If bln8CharLimit Then

                    If System.IO.File.Exists(str8) Then System.IO.File.Delete(str8)
                    System.IO.File.Move(strDestination_Tbale, str8)

                End If

                frmMyDataMain.InsertMessage("The selected location group was exported as a shapefile successfully.   " & strNewName, False)
                InsertMessage("The selected location group was exported as a shapefile successfully.   " & strNewName, False)

            End If

            ' Reloads the grid so that it shows the table after the flag reset.
            RefreshDataGridBasedOnUserSetups()

        Catch ex As Exception


            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

        Finally

            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Returns the site name column to use, looking first for the location table's translated name
    ''' and then the layer table's. If neither is in the grid, the incoming value of
    ''' strReturnFieldName decides the result, so callers pass an empty string.
    ''' </summary>
    Private Function SiteNameFieldNameChecking(ByRef strReturnFieldName As String) As Boolean

        ' do a simple check to see if the siteID field name is in the header.
        
        Try

            If DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLocation(EnumLocationField.SiteName)) Then
                
                strReturnFieldName = astrReservedFieldTranslated_tblLocation(EnumLocationField.SiteName)


            ElseIf DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLayer(EnumLayerField.SiteName)) Then
                strReturnFieldName = astrReservedFieldTranslated_tblLayer(EnumLayerField.SiteName)

            End If

            If Len(strReturnFieldName) = 0 Then
                MessageBox.Show("Could not find the column contains location name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' For createing shapefile. 
    ''' In short, this function is to create a clean location group list with template data and coordinates.
    ''' 
    ''' Get the valid location list with coordinates.
    ''' </summary>
    ''' <param name="aReturnLocationList"></param>
    ''' <param name="intReturnTotalSitesWithCoordinates"></param>
    ''' <param name="blnGivenAllRows"></param>
    ''' <param name="strGivenSiteFieldName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MakeCleanLocationListWithCoordinates(ByRef aReturnLocationList As ArrayList, ByRef intReturnTotalSitesWithCoordinates As Integer, _
                                ByVal blnGivenAllRows As Boolean, ByVal strGivenSiteFieldName As String) As Boolean


        ' Builds one clsLocation per exported row, in grid order and with the same row rule as the
        ' export. Names are then matched, ignoring case, against the default location group
        ' template, and coordinates are copied from it.
        Try

            Dim aAllLocationTemplateList_All As ArrayList

            ' The list is ByRef, so a Nothing argument is replaced and the caller receives the new
            ' list.
            If aReturnLocationList Is Nothing Then
                aReturnLocationList = New ArrayList
            End If


            intReturnTotalSitesWithCoordinates = 0

            aReturnLocationList.Clear()

            Dim intI As Integer
            Dim intJ As Integer
            Dim intK As Integer
            Dim intTotalSites As Integer
            Dim strLocationList As String  ' there is no string functions for ArrayList()
            Dim objLocation As EltaTix.clsLocation
            Dim blnFound As Boolean

            intI = 0
            intJ = 0
            intK = 0
            intTotalSites = 0


            intTotalSites = DataGridView1.RowCount

            strLocationList = ""


            If blnGivenAllRows Then

                For intI = 0 To intTotalSites - 1

                    If Not DataGridView1.Rows(intI).IsNewRow Then

                        If Not DataGridView1.Rows(intI).Cells(strGivenSiteFieldName).Value Is Nothing AndAlso _
                            Not DataGridView1.Rows(intI).Cells(strGivenSiteFieldName).Value Is System.DBNull.Value Then

                            strLocationList = DataGridView1.Rows(intI).Cells(strGivenSiteFieldName).Value.ToString
                        Else
                            strLocationList = ""
                        End If

                        ' A row with an empty or null site name still adds a location with an
                        ' empty name, so the list count keeps matching the row count.
                        objLocation = New EltaTix.clsLocation(strLocationList)
                        aReturnLocationList.Add(objLocation)
                    End If

                Next

            Else

                blnFound = False
                For intI = 0 To intTotalSites - 1
                    blnFound = False

                    If Not DataGridView1.Rows(intI).IsNewRow Then

                        'To find if one column is selected in this row
                        For intJ = 0 To DataGridView1.ColumnCount - 1
                            If DataGridView1.Rows(intI).Cells(intJ).Selected = True Then
                                blnFound = True
                                Exit For

                            End If

                        Next

                        If blnFound Then

                            If DataGridView1.Rows(intI).Cells(strGivenSiteFieldName).Value Is Nothing OrElse _
                                DataGridView1.Rows(intI).Cells(strGivenSiteFieldName).Value Is System.DBNull.Value Then

                                strLocationList = ""
                            Else
                                strLocationList = DataGridView1.Rows(intI).Cells(strGivenSiteFieldName).Value.ToString
                            End If

                            objLocation = New EltaTix.clsLocation(strLocationList)
                            aReturnLocationList.Add(objLocation)

                        End If
                    End If

                Next intI

            End If


            ' With no rows, for example no selected cell, the method fails before the template is
            ' read.
            If aReturnLocationList.Count = 0 Then
                MessageBox.Show("Could not find valid location field value list. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False

            End If


            'then populate the valid coordinates
            ' starts with the big import site ID list. 
            ' 3. for each site in the sitelist, check if it is valid for this group criteria. 
            ' and pass only the valid one. 
            Dim istrLocationGroupTemplateFullPath As String = ""

            If Not GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(istrLocationGroupTemplateFullPath) Then
                MessageBox.Show("Could not find the default location group. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            aAllLocationTemplateList_All = New ArrayList 'this is for the user select
            If Not ReadLocationGroupAndPopulateArrayList(istrLocationGroupTemplateFullPath, aAllLocationTemplateList_All) OrElse aAllLocationTemplateList_All.Count = 0 Then
                MessageBox.Show("Could not populate the default location group list. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


                Return False
            End If


            For intI = 0 To aReturnLocationList.Count - 1

                For intJ = 0 To aAllLocationTemplateList_All.Count - 1

                    ' A template entry whose LocationEast is 0 is ignored. Each match copies and
                    ' counts, so duplicate names in the template add more than one to the total.
                    If aReturnLocationList(intI).ToString.ToLower = aAllLocationTemplateList_All(intJ).ToString.ToLower Then

                        ' assuming that the name is enough here. All $ are removed. Just compare the site name is enough.
                        If aAllLocationTemplateList_All(intJ).LocationEast = 0 Then

                        Else
                            'need to fill the template and import created. 
                            aReturnLocationList(intI).CopyLocationPropertiesFrom(aAllLocationTemplateList_All(intJ))

                            intReturnTotalSitesWithCoordinates = intReturnTotalSitesWithCoordinates + 1

                        End If

                    End If

                Next

            Next


            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)

            Return False
        End Try

    End Function


End Class
End Namespace
