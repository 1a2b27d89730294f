' Exports the rows of the data grid either as a shapefile or as a location group. For the
' shapefile, the rows are first marked in the grid's systemFlag column, and the current changes
' are committed. Access queries then copy the marked rows and the chosen fields into a temporary
' Result.mdb and from there into a dBase IV table. Finally the flags are cleared and
' CreateShapeFile writes the geometry, using coordinates matched by name from the default location
' group. The location-group menu handler either saves an XML group carrying the grid's own
' coordinates or passes the site names to a clipboard dialog.
Imports EltaTix
Imports ADODB
Imports System.Math
Imports System.IO
Imports ADOX
Imports System

Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form


#Region "  Member Variables  "


#End Region


#Region "  Form resource Declarations  "
#End Region


#Region "  Properties  "






#End Region



#Region "Export Selected column as Shape file"

    ''' <summary>
    ''' blnGivenUsingWholeColumn True flags every non-new grid row; False flags only rows that have
    ''' at least one selected cell. Each step that fails shows a message and leaves the sub, and the
    ''' cursor is always reset in Finally.
    ''' </summary>
    Private Sub ExportTableRowsToShapefile(ByVal blnGivenUsingWholeColumn As Boolean)
        Try
            '///////////////////////////////////////////////
            If SelectedDataset.ConnectionTypeIndex <> 0 Then
                MessageBox.Show("This feature is only available on an Access database currently.", _
                                                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim i As Integer
            Dim aFieldListTempAll As ArrayList
            Dim aFieldListToExport As ArrayList
            Dim aSelectedRowsList As ArrayList
            Dim strSiteFieldName As String = ""
            '//////////////////////////////////////////
            If SiteNameFieldNameChecking(strSiteFieldName) = False Then
                Exit Sub
            End If
            '//////////////////////////////////////////////////

            '///////////////////////////////////////////////////////////////////
            If aFiledNamesListFromDB.Count = 0 Then
                MessageBox.Show("Error, the field list is not ready.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            '//////////////////////////////////////////////////
            aFieldListTempAll = New ArrayList()
            ' Each entry is passed through CopyFrom into a new clsValidValueList, and the selector
            ' receives this new list rather than aFiledNamesListFromDB itself.
            For i = 0 To aFiledNamesListFromDB.Count - 1
                Dim objD As New clsValidValueList()
                objD.CopyFrom(DirectCast(aFiledNamesListFromDB(i), EltaTix.clsValidValueList))
                aFieldListTempAll.Add(objD)
            Next
            '/////////////////////////////////////////////
            Dim frmSelector As New frmSimpleLogicFieldsSelectorWithRestriction()

            frmSelector.UserPreSetFieldsList = aFieldListTempAll
            '////////////////////////////////////////////////
            frmSelector.UserSetShortFieldName = True
            frmSelector.ShowDialog()
            If frmSelector.UserCanceled = True Then
                Exit Sub
            End If


            aFieldListToExport = New ArrayList()
            aFieldListToExport = frmSelector.UserFinalFieldsList
            If aFieldListToExport.Count = 0 Then
                MessageBox.Show("User selection is invalid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Answering No here stops the export before the grid flags are touched or anything is
            ' written to disk.
            Dim r As System.Windows.Forms.DialogResult = MessageBox.Show( _
                                                "You must save the current changes, if any, to your database before you can export it. " + vbNewLine + _
                                                "Do you want to proceed?", g_objPublic.EPI_PRODUCTNAME, _
                                                System.Windows.Forms.MessageBoxButtons.YesNo, _
                                                System.Windows.Forms.MessageBoxIcon.Information)

            If (r = System.Windows.Forms.DialogResult.No) Then

                Exit Sub
            End If
            '///////////////////////////////////////////////
            With SaveFileDialog1
                ' The chosen file name supplies three things: the folder, the shapefile base name,
                ' and the DBF name derived from it further down.
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaGIS)
                .Title = "Save selected locations as a Shape file"
                .Filter = "ESRI ArcGIS shapefile (*.shp)|*.shp"
                .FilterIndex = 1
                .FileName = ""
            End With
            If (SaveFileDialog1.ShowDialog() = DialogResult.Cancel) Then
                Exit Sub
            End If

            '//////////////////////////////////////////////////
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            '///////////////////////////////////////////////////////////////////////////
            Dim intTotalCountOfLocationSelectedRoundTwo As Integer
            Dim intTickerSelectedPre As Integer
            Dim iColumnInternal As Integer

            ' intTickerSelectedPre counts flagged rows in selection mode only. In whole-column
            ' mode it stays 0, so both count checks below are skipped because they also test
            ' blnGivenUsingWholeColumn.
            intTickerSelectedPre = 0
            If blnGivenUsingWholeColumn = True Then   '//The whole column is set as selected 
                For i = 0 To Me.DataGridView1.RowCount - 1
                    If (Me.DataGridView1.Rows(i).IsNewRow = False) Then Me.DataGridView1.Rows(i).Cells("systemFlag").Value = "Selected"
                Next
            Else
                Dim blnAtLeaseOneSelectedThisRow As Boolean = False
                ' A row counts once, however many of its cells are selected. Rows with no selected
                ' cell get an empty flag, so a flag left from an earlier run is not exported
                ' again.
                For i = 0 To Me.DataGridView1.RowCount - 1
                    blnAtLeaseOneSelectedThisRow = False
                    If (Me.DataGridView1.Rows(i).IsNewRow = False) Then
                        For iColumnInternal = 0 To Me.DataGridView1.ColumnCount - 1
                            If (Me.DataGridView1.Rows(i).Cells(iColumnInternal).Selected = True) Then
                                blnAtLeaseOneSelectedThisRow = True
                                Exit For
                            End If
                        Next
                        If (blnAtLeaseOneSelectedThisRow = True) Then
                            Me.DataGridView1.Rows(i).Cells("systemFlag").Value = "Selected"
                            intTickerSelectedPre = intTickerSelectedPre + 1
                        Else
                            Me.DataGridView1.Rows(i).Cells("systemFlag").Value = ""
                        End If
                    End If
                Next

            End If
            '///////////////////////////////////////////////////////////////////////////
            If intTickerSelectedPre = 0 And blnGivenUsingWholeColumn = False Then

                MessageBox.Show("Selection count is messed up.", "Error", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            aSelectedRowsList = New ArrayList()
            intTotalCountOfLocationSelectedRoundTwo = 0
            If MakeCleanLocationListWithCoordinates(aSelectedRowsList, intTotalCountOfLocationSelectedRoundTwo, blnGivenUsingWholeColumn, strSiteFieldName) = False Then
                MessageBox.Show("Could not create a valid and clean location group.", "Error", _
                                 MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The export goes on even with no coordinates; in that case the bounding box computed
            ' below stays at 0.0 on all four sides.
            If intTotalCountOfLocationSelectedRoundTwo = 0 Then
                MessageBox.Show("None of the selected locations has coordinates info.", "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                '///We do not stop here, just give the warning.....
            End If

            If (aSelectedRowsList.Count <> intTickerSelectedPre And blnGivenUsingWholeColumn = False) Then

                MessageBox.Show("Selection count is messed up.", "Error", _
                                    MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            ' The SELECT INTO below filters the table on systemFlag = 'Selected', so it comes
            ' after the grid flags are set and before that query runs.
            CommitUserChangesToDBBasedOnUserSetSelectons(False)


            '//////////////////////////////////////////
            Dim strFullPath As String
            Dim strFolderPath As String
            Dim strShapeFileNameWithoutExt As String
            Dim strDbfPreviousWithLongFileName As String
            Dim strDbfNameWithOutExt As String
            Dim strDbfWithShortFileNameWithPath As String
            Dim strQuerySQL As String
            Dim strFormerTableName As String
            Dim blnNameTransalted As Boolean
            Dim strMdbFileName As String
            Dim strGenerateFromTable As String
            Dim strUpdate As String

            strFullPath = Path.GetFullPath(SaveFileDialog1.FileName)
            strFolderPath = Path.GetDirectoryName(SaveFileDialog1.FileName)
            strShapeFileNameWithoutExt = Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
            ' All the DBF paths are built from the chosen folder and base name; the .shp name
            ' itself is left to CreateShapeFile.
            strDbfPreviousWithLongFileName = strFolderPath + "\" + strShapeFileNameWithoutExt + ".DBF"
            strDbfWithShortFileNameWithPath = strDbfPreviousWithLongFileName
            ' A base name longer than eight characters is cut for the dBase table and restored
            ' after a successful export. For example, "RiverSamplePoints" is written as
            ' RiverSam.DBF and later renamed to RiverSamplePoints.DBF.
            If (Len(strShapeFileNameWithoutExt) > 8) Then
                blnNameTransalted = True
                strDbfWithShortFileNameWithPath = strFolderPath + "\" + Mid(strShapeFileNameWithoutExt, 1, 8) + ".DBF"
            Else
                blnNameTransalted = False
                strDbfWithShortFileNameWithPath = strDbfPreviousWithLongFileName   ''//Keep it
            End If
            strDbfNameWithOutExt = Path.GetFileName(strDbfWithShortFileNameWithPath)
            ' An existing DBF under the short name is deleted first so that the dBase SELECT INTO
            ' can create the table fresh.
            If (File.Exists(strDbfWithShortFileNameWithPath) = True) Then
                File.Delete(strDbfWithShortFileNameWithPath)
            End If

            ' Result.mdb in the temp folder is a fresh copy of the template and holds the
            ' intermediate table between the two queries.
            strMdbFileName = g_objEpiphinyConfig.DefaultTempFolder + "\" + "Result.mdb"
            If (MakeCopyFromLatestTemplate_DummyMDB(strMdbFileName) = False) Then
                Exit Sub
            End If

            strQuerySQL = ""
            ' The site column always leaves under the name SITEID and is aliased when it has
            ' another name. For example, a site column called Site_Code gives "SELECT Site_Code AS
            ' SITEID".
            If (strSiteFieldName.ToUpper = "SITEID") Then
                strQuerySQL = "SELECT " + strSiteFieldName
            Else
                strQuerySQL = "SELECT " + strSiteFieldName + " AS SITEID"
            End If
            strFormerTableName = TEMPTABLENAME + "ShapeFile"


            ' Fields are appended in the selector's order. The site field is skipped because it is
            ' already the first column. An empty FieldName uses ToString alone; a FieldName equal
            ' to ToString ignoring case is added plainly; otherwise the field is aliased. For
            ' example, FieldName "Depth_To_Water" with ToString "DTW" adds ", Depth_To_Water AS
            ' DTW".
            For i = 0 To aFieldListToExport.Count - 1
                If (aFieldListToExport(i).ToString.ToLower = strSiteFieldName.ToLower) Then   '//DO not add the field name the user already set as Site field
                    Continue For
                End If
                If Len(aFieldListToExport(i).FieldName.ToString()) = 0 Then
                    strQuerySQL = strQuerySQL + ", " + aFieldListToExport(i).ToString()
                ElseIf aFieldListToExport(i).FieldName.ToString.ToLower() = aFieldListToExport(i).ToString.ToLower() Then
                    strQuerySQL = strQuerySQL + ", " + aFieldListToExport(i).ToString()
                Else
                    strQuerySQL = strQuerySQL + ", " + aFieldListToExport(i).FieldName.ToString + " AS " + aFieldListToExport(i).ToString()
                End If
            Next

            ' The rows go in the grid's order (the ORDER BY of the query that filled it, if any), the
            ' order of the .shp records, so that row n of the .dbf is record n.
            Dim strGridOrder As String = System.Text.RegularExpressions.Regex.Match(adpCurrentTableNew.SelectCommand.CommandText, " ORDER BY .*").Value
            ' With no current filter, the query adds its own WHERE. Otherwise SQL_Where is pasted
            ' directly after the table name and extended with AND, so it must carry its own
            ' leading WHERE. strGridOrder is empty when the grid query has no ORDER BY.
            If Len(QueryCurrent.SQL_Where) = 0 Then
                strQuerySQL = strQuerySQL + " INTO " + "[" + strMdbFileName + "]" + ".[" + strFormerTableName + "]" + " FROM " + InputDataTableName + " WHERE systemFlag = 'Selected' " + strGridOrder
            Else
                strQuerySQL = strQuerySQL + " INTO " + "[" + strMdbFileName + "]" + ".[" + strFormerTableName + "]" + " FROM " + InputDataTableName + QueryCurrent.SQL_Where + " AND systemFlag = 'Selected' " + strGridOrder

            End If
            '//////////////////////////////
            If (RunQueryInAccess(strQuerySQL, CurrentWorkingOnDatabasePath) = False) Then
                Exit Sub
            End If
            '////////////////////////////////////////////////////////////////////////
            strGenerateFromTable = "SELECT * INTO " + "[dBase IV; DATABASE=" + strFolderPath + "]" + ".[" + strDbfNameWithOutExt + "]" + " FROM " + strFormerTableName
            If (RunQueryInAccess(strGenerateFromTable, strMdbFileName) = False) Then
                Exit Sub
            End If


            ' The flag is cleared on every row of the table, not just the exported ones. This
            ' happens only after both queries have succeeded.
            strUpdate = "UPDATE " + InputDataTableName + " SET systemFlag = NULL"
            If (RunQueryInAccess(strUpdate, CurrentWorkingOnDatabasePath) = False) Then
                Exit Sub
            End If

            Dim dblEast_Max As Double
            Dim dblNorth_Max As Double

            Dim dblEast_Min As Double
            Dim dblNorth_Min As Double

            dblEast_Max = 0.0
            dblNorth_Max = 0.0

            dblEast_Min = 0.0
            dblNorth_Min = 0.0

            Dim blnGivenMaxEast As Boolean
            Dim blnGivenMaxNorth As Boolean
            Dim blnGivenMinEast As Boolean
            Dim blnGivenMinNorth As Boolean

            ' Each blnGiven flag means "no value taken yet", so the first valid point sets all
            ' four bounds and later points only widen them. For example, (100, 50) and then (120,
            ' 40) give East 100..120 and North 40..50.
            blnGivenMaxEast = True
            blnGivenMaxNorth = True
            blnGivenMinEast = True
            blnGivenMinNorth = True
            For i = 0 To aSelectedRowsList.Count - 1
                ' Locations with an empty name, or with either coordinate exactly 0, are left out
                ' of the bounding box.
                If (Len(aSelectedRowsList(i).ToString()) = 0) Then
                    Continue For
                End If
                If (aSelectedRowsList(i).LocationEast = 0 OrElse aSelectedRowsList(i).LocationNorth = 0) Then
                    Continue For
                End If
                If (aSelectedRowsList(i).LocationEast > dblEast_Max OrElse blnGivenMaxEast = True) Then
                    blnGivenMaxEast = False
                    dblEast_Max = aSelectedRowsList(i).LocationEast
                End If
                If (aSelectedRowsList(i).LocationEast < dblEast_Min OrElse blnGivenMinEast = True) Then
                    blnGivenMinEast = False
                    dblEast_Min = aSelectedRowsList(i).LocationEast
                End If

                If (aSelectedRowsList(i).LocationNorth > dblNorth_Max OrElse blnGivenMaxNorth = True) Then
                    blnGivenMaxNorth = False
                    dblNorth_Max = aSelectedRowsList(i).LocationNorth
                End If
                If (aSelectedRowsList(i).LocationNorth < dblNorth_Min OrElse blnGivenMinNorth = True) Then
                    blnGivenMinNorth = False
                    dblNorth_Min = aSelectedRowsList(i).LocationNorth
                End If
            Next

            ' The wait cursor is reset in Finally on every exit path, including errors.
            Me.Cursor = Cursors.WaitCursor

            '    '/////////////Write the shape File  here...............
            If (CreateShapeFile(strFolderPath, strShapeFileNameWithoutExt, dblEast_Max, dblEast_Min, dblNorth_Max, dblNorth_Min, aSelectedRowsList) = True) Then

                MessageBox.Show("The selected location group was exported successfully." + vbNewLine + strFullPath, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' The DBF is renamed back to the long name only after CreateShapeFile succeeds.
                ' Any DBF already under the long name is removed first, because File.Move will not
                ' overwrite an existing file.
                If blnNameTransalted Then
                    If (File.Exists(strDbfPreviousWithLongFileName) = True) Then
                        File.Delete(strDbfPreviousWithLongFileName)
                    End If
                    File.Move(strDbfWithShortFileNameWithPath, strDbfPreviousWithLongFileName)
                End If
                frmMyDataMain.InsertMessage("The selected location group was exported as a shapefile successfully.   " + strFullPath, False)
                InsertMessage("The selected location group was exported as a shapefile successfully.   " + strFullPath, False)

            End If
            ' The grid is refreshed whether or not CreateShapeFile succeeded, because the
            ' systemFlag values in the table were already cleared.
            RefreshDataGridBasedOnUserSetups()
            Return
        Catch ex As Exception
            ' The Err object reflects the caught exception, so its Description and Number describe
            ' ex.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The location table's reserved name column (index 1) is preferred over the layer table's. The
    ''' name comes back through strReturnFieldName. Callers pass an empty string, so finding neither
    ''' column leaves it empty and gives False.
    ''' </summary>
    Private Function SiteNameFieldNameChecking(ByRef strReturnFieldName As String) As Boolean
        Try

            If (Me.DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLocation(1))) Then
                strReturnFieldName = astrReservedFieldTranslated_tblLocation(1)

            ElseIf (Me.DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLayer(1))) Then
                strReturnFieldName = astrReservedFieldTranslated_tblLayer(1)
            End If
            If Len(strReturnFieldName) = 0 Then
                MessageBox.Show("Could not find the column contains location name.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' One clsLocation is made per flagged row, using the same row-selection rule as
    ''' ExportTableRowsToShapefile, so the caller can compare counts. Coordinates are then copied
    ''' from the default location group by case-insensitive name match.
    ''' intReturnTotalSitesWithCoordinates counts the matches copied.
    ''' </summary>
    Private Function MakeCleanLocationListWithCoordinates(ByRef aReturnLocationList As ArrayList, ByRef intReturnTotalSitesWithCoordinates As Integer, ByVal blnGivenAllRows As Boolean, ByVal strGivenSiteFieldName As String) As Boolean
        Try
            ' A Nothing list is replaced with a new one, and any list passed in is emptied, so the
            ' result never keeps earlier entries.
            If (aReturnLocationList Is Nothing) Then
                aReturnLocationList = New ArrayList()
            End If
            intReturnTotalSitesWithCoordinates = 0
            aReturnLocationList.Clear()

            Dim j As Integer
            Dim r As Integer
            Dim k As Integer
            Dim strValue As String
            Dim r_total As Integer
            r = 0
            j = 0
            k = 0
            r_total = Me.DataGridView1.RowCount

            strValue = ""
            ' A Nothing or DBNull site value becomes an empty name rather than a skipped row.
            ' Every flagged row therefore still yields one entry, and the row count check stays
            ' meaningful.
            If (blnGivenAllRows = True) Then   '//The whole column is set as selected 
                For r = 0 To r_total - 1
                    If (Me.DataGridView1.Rows(r).IsNewRow = False) Then

                        If (Not (Me.DataGridView1.Rows(r).Cells(strGivenSiteFieldName).Value Is Nothing)) Then
                            If (Me.DataGridView1.Rows(r).Cells(strGivenSiteFieldName).Value IsNot DBNull.Value) Then
                                strValue = Me.DataGridView1.Rows(r).Cells(strGivenSiteFieldName).Value.ToString()
                            Else
                                strValue = ""
                            End If
                        Else
                            strValue = ""
                        End If

                        Dim objLocNew As clsLocation = New clsLocation(strValue)
                        aReturnLocationList.Add(objLocNew)
                    End If

                Next
            Else
                Dim blnAtLeaseOneSelectedThisRow As Boolean
                blnAtLeaseOneSelectedThisRow = False
                For r = 0 To r_total - 1
                    blnAtLeaseOneSelectedThisRow = False
                    If (Me.DataGridView1.Rows(r).IsNewRow = False) Then
                        For j = 0 To Me.DataGridView1.ColumnCount - 1
                            If (Me.DataGridView1.Rows(r).Cells(j).Selected = True) Then
                                blnAtLeaseOneSelectedThisRow = True
                                Exit For
                            End If
                        Next
                        If (blnAtLeaseOneSelectedThisRow = True) Then
                            If (Me.DataGridView1.Rows(r).Cells(strGivenSiteFieldName).Value Is Nothing) Then
                                strValue = ""
                            ElseIf (Me.DataGridView1.Rows(r).Cells(strGivenSiteFieldName).Value Is DBNull.Value) Then
                                strValue = ""
                            Else
                                strValue = Me.DataGridView1.Rows(r).Cells(strGivenSiteFieldName).Value.ToString()
                            End If

                            Dim objLocNew As clsLocation = New clsLocation(strValue)
                            aReturnLocationList.Add(objLocNew)
                        End If

                    End If

                Next

            End If

            ' Returning False on an empty list makes the caller stop before anything is written.
            If (aReturnLocationList.Count = 0) Then
                MessageBox.Show("Could not find valid location field value list. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            Dim strQuerySQL As String

            Dim aLocationGroupAgainstWholeTalbeLocationList As ArrayList
            '///////////////////////////////////////////////////
            strQuerySQL = ""

            ' strQuerySQL starts empty and, after this call, is handed to
            ' ReadLocationGroupAndPopulateArrayList to load the whole default group.
            If (GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(strQuerySQL) = False) Then
                MessageBox.Show("Could not find the default location group. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            aLocationGroupAgainstWholeTalbeLocationList = New ArrayList()
            If (ReadLocationGroupAndPopulateArrayList(strQuerySQL, aLocationGroupAgainstWholeTalbeLocationList) = False) Then
                MessageBox.Show("Could not populate the default location group list. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If (aLocationGroupAgainstWholeTalbeLocationList.Count = 0) Then
                MessageBox.Show("Could not populate the default location group list. ", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If


            '/////////////////////////////////////////////////////
            For r = 0 To aReturnLocationList.Count - 1
                ' Every row is compared with every entry of the default group. If a name appears
                ' more than once in that group, each match copies in turn, the last one wins, and
                ' each adds to the count. Entries whose LocationEast is 0 are never copied.
                For j = 0 To aLocationGroupAgainstWholeTalbeLocationList.Count - 1
                    If aReturnLocationList(r).ToString.ToLower = aLocationGroupAgainstWholeTalbeLocationList(j).ToString.ToLower Then
                        If (aLocationGroupAgainstWholeTalbeLocationList(j).LocationEast <> 0) Then
                            If (aLocationGroupAgainstWholeTalbeLocationList(j).LocationEast = 0) Then

                            Else
                                aReturnLocationList(r).CopyLocationPropertiesFrom(aLocationGroupAgainstWholeTalbeLocationList(j))
                                intReturnTotalSitesWithCoordinates = intReturnTotalSitesWithCoordinates + 1
                            End If

                        End If

                    End If
                Next
            Next
            ' True means the list is built. It can still have no coordinates, which the caller
            ' reports from the count.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

#End Region
    ''' <summary>
    ''' On the location table, with both coordinate columns present, the menu saves an XML location
    ''' group with coordinates. Otherwise it joins every non-null site name in the column, one per
    ''' line, and opens a clipboard dialog with that text.
    ''' </summary>
    Private Sub ExportSelectedColumnAsLocationGroupToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportWholeColumnAsLocGroup.Click



        Try


            Dim strSiteFieldName As String = ""
            '//////////////////////////////////////////
            If SiteNameFieldNameChecking(strSiteFieldName) = False Then
                Exit Sub
            End If

            ' Index 2 and 3 are the location table's reserved coordinate columns.
            ' ExpoerAsLocationGroupWithCoordinates reads them without checking, so they are
            ' checked here before the call.
            If (InputDataTableName.ToLower = gTLOCATION.ToLower AndAlso _
                                                Me.DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLocation(2)) AndAlso _
                                                Me.DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLocation(3))) Then
                '//Will open the tblLocation and currently working on the whole column.

                ExpoerAsLocationGroupWithCoordinates(True)

                Exit Sub  '//DONE exporting coordinates when store in the table tblLocation with all whole columns being considered.
            End If

            Dim strSiteName As String
            Dim i As Integer
            Dim intTotalCountOfLocationSelected As Integer

            intTotalCountOfLocationSelected = 0
            '//////////////////////////////////////////////////
            strSiteName = ""

            '///////////////////////////////////////////////////////////////////////////

            For i = 0 To Me.DataGridView1.RowCount - 1

                ' Rows whose site value is Nothing or DBNull are skipped, including the new row.
                ' For example, names A and B give "A" + CrLf + "B".
                If (Not Me.DataGridView1.Rows(i).Cells(strSiteFieldName).Value Is Nothing) Then
                    If (Me.DataGridView1.Rows(i).Cells(strSiteFieldName).Value IsNot DBNull.Value) Then
                        If (intTotalCountOfLocationSelected = 0) Then
                            strSiteName = Me.DataGridView1.Rows(i).Cells(strSiteFieldName).Value.ToString()
                        Else
                            strSiteName = strSiteName + ControlChars.NewLine + Me.DataGridView1.Rows(i).Cells(strSiteFieldName).Value.ToString()
                        End If

                        intTotalCountOfLocationSelected = intTotalCountOfLocationSelected + 1
                    End If
                End If


            Next

            Dim frm As frmClipBoard
            frm = New frmClipBoard
            frm.PanelCallerIndex = 1
            frm.OpenAsDialog = True
            frm.UserPreDefinedText = strSiteName
            frm.ShowDialog()

            ' Other views are signalled only when the dialog reports that it closed with updates.
            If (frm.FormClosedAndRequestUpdates = True) Then
                SendSignal_WhenLocationChanges()
            End If

            Return
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return
        End Try
    End Sub


    ''' <summary>
    ''' Asks for an XML path, fills the group's metadata from the file name and config, and collects
    ''' one clsLocation per qualifying row. The list is saved with SaveLocationGroupSingle and then
    ''' registered in the location meta list. A cancelled dialog or a failed save ends the sub
    ''' quietly.
    ''' </summary>
    Private Sub ExpoerAsLocationGroupWithCoordinates(ByVal blnGivenAsWholeColumn As Boolean)
        Try

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save as Location Group"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If (SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK) Then
                Exit Sub
            End If
            '////////////////////
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            '//////////////////////
            Dim strGroupPath As String
            strGroupPath = SaveFileDialog1.FileName

            Dim objGenericGroupInfo As clsGeneralGroup
            objGenericGroupInfo = New clsGeneralGroup()
            objGenericGroupInfo.GroupListName = Path.GetFileNameWithoutExtension(strGroupPath)
            objGenericGroupInfo.GroupListPath = strGroupPath
            objGenericGroupInfo.GroupDescription = "Copied from generic data cheecker by user."
            objGenericGroupInfo.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objGenericGroupInfo.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            objGenericGroupInfo.CreatedOn = Now()
            objGenericGroupInfo.LastModifiedOn = Now()
            '//////////////////////////////
            Dim aPassedLocationsListAll As ArrayList
            Dim i As Integer
            Dim iColumnInternal As Integer
            Dim blnAtLeaseOneSelectedThisRow As Boolean

            aPassedLocationsListAll = New ArrayList()
            blnAtLeaseOneSelectedThisRow = False
            For i = 0 To Me.DataGridView1.RowCount - 1
                ' Rows with no name value, such as the new row, are skipped, so every saved
                ' location has a name.
                If (Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(1)).Value Is Nothing) Then
                Else
                    If (Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(1)).Value Is DBNull.Value) Then
                    Else
                        ' With blnGivenAsWholeColumn True, every named row is taken. Otherwise a
                        ' row is taken only when at least one of its cells is selected.
                        If blnGivenAsWholeColumn = True Then  '//False default not applicable here
                            blnAtLeaseOneSelectedThisRow = True
                        Else
                            blnAtLeaseOneSelectedThisRow = False
                            For iColumnInternal = 0 To Me.DataGridView1.ColumnCount - 1
                                If (Me.DataGridView1.Rows(i).Cells(iColumnInternal).Selected = True) Then
                                    blnAtLeaseOneSelectedThisRow = True
                                    Exit For
                                End If
                            Next
                        End If
                        If (blnAtLeaseOneSelectedThisRow = True) Then
                            Dim obj As clsLocation = New clsLocation
                            obj.LocationName = Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(1)).Value.ToString()

                            ' An empty East or North cell leaves the property as the new
                            ' clsLocation set it.
                            If (Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(2)).Value Is Nothing) Then
                            Else
                                If (Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(2)).Value Is DBNull.Value) Then
                                Else
                                    obj.LocationEast = Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(2)).Value.ToString()
                                End If
                            End If
                            If (Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(3)).Value Is Nothing) Then
                            Else
                                If (Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(3)).Value Is DBNull.Value) Then
                                Else
                                    obj.LocationNorth = Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(3)).Value.ToString()
                                End If
                            End If
                            ' Column 4 is optional and is checked with Contains before it is read.
                            If (Me.DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLocation(4))) Then
                                If (Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(4)).Value Is Nothing) Then
                                ElseIf (Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(4)).Value Is DBNull.Value) Then

                                Else
                                    obj.LocationCoordinatesName = Me.DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tblLocation(4)).Value.ToString()
                                End If
                            End If

                            aPassedLocationsListAll.Add(obj)
                        End If
                    End If
                End If
            Next

            ' Only a successful save goes on to register the group in the meta file. Other views
            ' are signalled only when that registration also succeeds.
            If (SaveLocationGroupSingle(aPassedLocationsListAll, True, strGroupPath, objGenericGroupInfo, False) = True) Then

                frmMyDataMain.InsertMessage("Group saved as: " + strGroupPath, False)
                If (InsertAndSaveSingleGroupListToMeta("LocationListMeta", objGenericGroupInfo, MyProject.MetaLocationTemplate) = True) Then
                    SendSignal_WhenLocationChanges()
                End If
            Else
                Exit Sub
            End If

            Return
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return
        End Try
    End Sub



End Class
End Namespace
