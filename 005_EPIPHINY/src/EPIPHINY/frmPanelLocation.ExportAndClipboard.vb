' Handles the location panel's context actions for a location group and its clipboard window. The
' selected tree node's text and tag are matched against aGroupListMeta to get an index, and that
' index also selects the group's locations in aAllLocationGroupList. One export sends the group's
' locations with coordinates through a temporary Access file and a dBase IV table to build a
' shapefile. The other writes the group's membership rows into the tSystem table of a chosen
' Access database. aClipBoardWindows keeps at most one clipboard window open, and every handler
' shows a message box for any exception instead of passing it on.
#Region " Imports "
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Collections.ArrayList
#End Region

Namespace EPIPHINY
Partial Class frmPanelLocation
    Inherits SYS_frmPanelWithTreeView

#Region " Private Methods: Rendering Data "
    ''' <summary>
    ''' Sets up the "add new location" link from the module list that frmMyDataMain holds.
    ''' </summary>
    Private Sub RefreshLoadLocationShortcut(ByVal strGivenTemplatePath As String)
        Try
            ' With no modules loaded at all, both the link and the shortcut button are hidden and
            ' nothing else is changed.
            If frmMyDataMain.aModuleArray.Count = 0 Then
                lnkAddNewLocation.Visible = False
                btnShortcutLocation.Visible = False
                Exit Sub
            End If
            Dim i As Integer
            For i = 0 To frmMyDataMain.aModuleArray.Count - 1
                ' The session name is compared without regard to case. Only the first selected
                ' module with that name sets the link's text, tag and tooltip. If no such module
                ' is selected, the link keeps whatever it showed before.
                If frmMyDataMain.aModuleArray(i).ModuleSessionName.ToUpper = "LocationTab".ToUpper Then
                    If frmMyDataMain.aModuleArray(i).moduleSelected Then
                        lnkAddNewLocation.Text = frmMyDataMain.aModuleArray(i).ModuleDisplayName
                        lnkAddNewLocation.Tag = frmMyDataMain.aModuleArray(i).ModuleName
                        ToolTip1.SetToolTip(lnkAddNewLocation, frmMyDataMain.aModuleArray(i).ModuleDescription)
                        Exit Sub
                    End If
                End If
            Next i
        Catch ex As Exception
            ' The message comes from the VB Err object, which holds the caught exception's text
            ' and number.
            MessageBox.Show(Err.Description, "Error: " & CType(Err.Number, String), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuExportToArcShape_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportToArcShape.Click
        Try
            Dim dblMinX As Double
            Dim dblMinY As Double
            Dim dblMaxX As Double
            Dim dblMaxY As Double
            Dim i As Integer
            Dim blnInitialMaxX As Boolean
            Dim blnInitialMaxY As Boolean
            Dim blnDBFNameNeedTruncation As Boolean
            Dim strShapeGroup As String
            Dim strSelectedNodeTag As String
            Dim locationGroupIndex As Integer
            Dim lngCounter As Integer
            Dim strAbsFileName, strTruncateDBFName, strDBFFileName, strShapeFileBaseName, strInitialShapeFilePath, strWorkTable As String
            Dim strExportPath As String
            Dim aTempLocationList As ArrayList
            Dim strAppendQuery As String
            Dim strTempPath As String
            Dim strSQL_ExportGroupDatfileToTempFGDB As String

            ' Needs a selected node with a non-null Tag. Otherwise the NullReferenceException goes
            ' to the Catch block and shows up as an error box.
            strShapeGroup = Me.treShowAll.SelectedNode.Text
            strSelectedNodeTag = Me.treShowAll.SelectedNode.Tag.ToString
            locationGroupIndex = -1
            ' A group matches only when both its name equals the node text and its path equals the
            ' node tag, ignoring case. The index found here is also used on aAllLocationGroupList,
            ' so the two lists must stay in the same order.
            For i = 0 To Me.aGroupListMeta.Count - 1
                If Me.aGroupListMeta(i).GroupListName.ToLower = strShapeGroup.ToLower Then
                    If Me.aGroupListMeta(i).GroupListPath.ToLower = strSelectedNodeTag.ToLower Then
                        locationGroupIndex = i
                        Exit For
                    End If
                End If
            Next i
            ' If no group matches, the handler returns without any message.
            If locationGroupIndex = -1 Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(MyProject.ProjectCurrentSelectedDB, False)
            With SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaGIS)
                .Title = "Save selected location group as a Shape file"
                .Filter = "ESRI ArcGIS shapefile (*.shp)|*.shp"
                .FilterIndex = 1
                .FileName = ""
            End With
            If SaveFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub

            strAbsFileName = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            strExportPath = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
            strShapeFileBaseName = System.IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
            ' The attribute table sits beside the .shp and has the same base name, with a .DBF
            ' extension.
            strInitialShapeFilePath = strExportPath & "\" & strShapeFileBaseName & ".DBF"
            strTruncateDBFName = strInitialShapeFilePath

            ' The dBase export uses a table name cut to the first eight characters. For example,
            ' "SiteSamples" is exported as "SiteSamp.DBF" and renamed to "SiteSamples.DBF" after
            ' the shapefile is written.
            If Len(strShapeFileBaseName) > 8 Then
                blnDBFNameNeedTruncation = True
                strTruncateDBFName = strExportPath & "\" & Mid(strShapeFileBaseName, 1, 8) & ".DBF"
            Else
                blnDBFNameNeedTruncation = False
                strTruncateDBFName = strInitialShapeFilePath
            End If
            strDBFFileName = System.IO.Path.GetFileName(strTruncateDBFName)
            ' Deletes any existing file with the export name, so the SELECT ... INTO below can
            ' create the table again.
            If File.Exists(strTruncateDBFName) Then File.Delete(strTruncateDBFName)

            dblMinX = 0
            dblMinY = 0
            dblMaxX = 0
            dblMaxY = 0
            blnInitialMaxX = True
            blnInitialMaxY = True
            aTempLocationList = New ArrayList
            lngCounter = 0

            For i = 0 To Me.aAllLocationGroupList(locationGroupIndex).count - 1
                ' A point whose East or North is exactly zero counts as having no coordinates. It
                ' is counted and left out of both the extent and the exported list.
                If Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationEast = 0 OrElse Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationNorth = 0 Then
                    lngCounter = lngCounter + 1
                    Continue For
                End If
                ' On the first valid point, blnInitialMaxX is still True, so that point's East
                ' sets both X values. After the flag is cleared, each one is updated only when its
                ' comparison succeeds.
                If Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationEast > dblMinX OrElse blnInitialMaxX = True Then dblMinX = Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationEast

                If Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationEast < dblMaxX OrElse blnInitialMaxX = True Then
                    ' get min & Max X 
                    blnInitialMaxX = False
                    dblMaxX = Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationEast
                End If

                ' The Y values follow the same pattern with North and blnInitialMaxY.
                If Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationNorth > dblMinY OrElse blnInitialMaxY = True Then dblMinY = Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationNorth
                If Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationNorth < dblMaxY OrElse blnInitialMaxY = True Then
                    ' get min & Max Y 
                    blnInitialMaxY = False
                    dblMaxY = Me.aAllLocationGroupList(locationGroupIndex).item(i).LocationNorth
                End If
                aTempLocationList.Add(Me.aAllLocationGroupList(locationGroupIndex).item(i))
            Next i
            ' Reports how many points were skipped. If every point was skipped, it stops before
            ' any temporary or export file is written.
            If lngCounter > 0 Then
                MessageBox.Show("There are totally " & Me.aAllLocationGroupList(locationGroupIndex).count & " sites in your selected location group, " & "among them, " & lngCounter & " sites don't have valid coordianates.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                If lngCounter = Me.aAllLocationGroupList(locationGroupIndex).count Then Exit Sub
            End If
            ' The Finally block puts the cursor back, including on the Exit Sub returns that
            ' follow.
            Me.Cursor = Cursors.WaitCursor
            strWorkTable = TEMPTABLENAME & "ShapeFile"
            strTempPath = g_objEpiphinyConfig.DefaultTempFolder & "\Result.mdb"
            ' Result.mdb in the temp folder is refreshed from the template and then filled with
            ' the filtered locations. The next query reads them back from its tblLocation table.
            If MakeCopyFromLatestTemplate_DummyMDB(strTempPath) = False Then Exit Sub
            If ExportLocationToAccessTable(aTempLocationList, strTempPath) = False Then Exit Sub
            ' SELECT ... INTO creates the work table with the location columns renamed to the
            ' upper-case field names used in the DBF.
            strAppendQuery = "SELECT LocationName AS SITEID, LocationEast AS EASTCOORDINATE, LocationNorth AS NORTHCOORDINATE, LocationCoordinatesName AS COORDINATENAME INTO " & strWorkTable & " FROM tblLocation"
            If RunQueryInAccess(strAppendQuery, strTempPath) = False Then Exit Sub

            ' Jet's external-database syntax writes the work table into the export folder as a
            ' dBase IV file named strDBFFileName.
            strSQL_ExportGroupDatfileToTempFGDB = "SELECT * INTO [dBase IV; DATABASE=" & _
          strExportPath & "].[" & _
          strDBFFileName & "] FROM " & strWorkTable

            If RunQueryInAccess(strSQL_ExportGroupDatfileToTempFGDB, strTempPath) = False Then Exit Sub
            ' The success message, the rename and the log message all happen only when
            ' CreateShapeFile returns True.
            If CreateShapeFile(strExportPath, strShapeFileBaseName, dblMinX, dblMaxX, dblMinY, dblMaxY, aTempLocationList) = True Then
                MessageBox.Show("The selected location group was exported successfully." & vbNewLine & strAbsFileName, "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ' Replaces any existing long-named DBF with the truncated one, so the .dbf base
                ' name matches the .shp again.
                If blnDBFNameNeedTruncation = True AndAlso File.Exists(strInitialShapeFilePath) Then File.Delete(strInitialShapeFilePath)
                If blnDBFNameNeedTruncation = True Then File.Move(strTruncateDBFName, strInitialShapeFilePath)
                frmMyDataMain.InsertMessage("The selected location group was exported as a shapefile successfully.   " & strAbsFileName, False)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CType(Err.Number, String), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Finds the selected group the same way as the shapefile export.
    ''' </summary>
    Private Sub cmnuExportToGEMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToGEMS.Click
        Try
            Dim i As Integer
            Dim strSQL As String
            Dim strSQL1 As String
            Dim strSQL2 As String
            Dim strShapeGroup As String
            Dim strSelectedNodeTag As String
            Dim locationGroupIndex As Integer
            Dim filePath As String
            Dim objDA As OleDbDataAdapter
            Dim objCB As OleDbCommandBuilder
            Dim conn As OleDbConnection
            Dim objDS As DataSet
            Dim objDT As DataTable
            Dim objNewRow As DataRow
            Dim objNewRowLG As DataRow
            Dim strLocationName As String
            Dim objLogItem As clsLogItem
            strShapeGroup = Me.treShowAll.SelectedNode.Text
            strSelectedNodeTag = Me.treShowAll.SelectedNode.Tag.ToString
            locationGroupIndex = -1
            For i = 0 To Me.aGroupListMeta.Count - 1
                If Me.aGroupListMeta(i).GroupListName.ToLower = strShapeGroup.ToLower Then
                    If Me.aGroupListMeta(i).GroupListPath.ToLower = strSelectedNodeTag.ToLower Then
                        locationGroupIndex = i
                        Exit For
                    End If
                End If
            Next i
            If locationGroupIndex = -1 Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(MyProject.ProjectCurrentSelectedDB, False)
            With OpenFileDialog1
                ' Starts in the preferred GEMS folder and suggests the current project database's
                ' file name.
                .InitialDirectory = g_objAiFolder.GetPreferredFolder(enuPreferredFolder.GEMS_Database)
                .Title = "Select GEMS Database"
                .Filter = "Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = System.IO.Path.GetFileName(MyProject.ProjectCurrentSelectedDB)
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            filePath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)

            ' Group names are stored with a leading underscore. "Wells" becomes "_Wells", and
            ' "_Wells" stays as it is.
            If Mid(strShapeGroup, 1, 1) = "_" Then
            Else
                strShapeGroup = "_" & strShapeGroup
            End If
            Me.Cursor = Cursors.WaitCursor
            ' First removes every existing row for this group in the chosen file, so exporting
            ' again replaces the membership instead of duplicating it. Single quotes are doubled
            ' to keep the literal valid.
            strSQL1 = "Delete FROM [tSystem] WHERE [Category] = 'LocationGroups' AND [Data] = '" & Replace(strShapeGroup, "'", "''") & "'"
            If RunQueryInAccess(strSQL1, filePath) = False Then Exit Sub
            objDS = New DataSet
            objDT = New DataTable
            objDA = New OleDbDataAdapter
            objCB = New OleDbCommandBuilder(objDA)
            ' This changes the shared connection-string object to point at the chosen file. Any
            ' later code that uses g_objConnString gets that file.
            g_objConnString.ConnectionFilePath = filePath
            conn = New OleDbConnection(g_objConnString.ConnectionString)
            conn.Open()
            ' Selects only this group's rows, which were just deleted. The fill mostly serves to
            ' give the DataTable the tSystem columns that the new rows need.
            strSQL2 = "Select * from [tSystem] WHERE [Category] = 'LocationGroups' AND [Data] = @Data"
            objDA.SelectCommand = New OleDbCommand(strSQL2, conn)
            objDA.SelectCommand.Parameters.AddWithValue("@Data", strShapeGroup)
            ' OleDb binds parameters by position, so the three parameters must be added in the
            ' order of the VALUES list. Each one takes its value from the row column it names.
            strSQL = "INSERT INTO [tSystem] (Category, Qualifier, Data) " & " VALUES (@Category, @Qualifier, @Data) "
            objDA.InsertCommand = New OleDbCommand(strSQL, conn)
            objDA.InsertCommand.Parameters.Add("@Category", OleDbType.VarChar, 75, "Category")
            objDA.InsertCommand.Parameters.Add("@Qualifier", OleDbType.VarChar, 75, "Qualifier")
            objDA.InsertCommand.Parameters.Add("@Data", OleDbType.VarChar, 75, "Data")
            objDA.Fill(objDS, "tSystem_LGroups")
            objDT = objDS.Tables("tSystem_LGroups")
            strLocationName = ""
            ' Each location adds one row linking it to the group: Qualifier is the location name
            ' and Data is the group name.
            For i = 0 To Me.aAllLocationGroupList(locationGroupIndex).Count - 1
                objNewRow = objDT.NewRow
                objNewRowLG = objDT.NewRow
                strLocationName = Me.aAllLocationGroupList(locationGroupIndex)(i).LocationName.ToString
                objNewRow.Item("Category") = "LocationGroups"
                objNewRow.Item("Qualifier") = strLocationName
                objNewRow.Item("Data") = strShapeGroup
                objDT.Rows.Add(objNewRow)
                ' Deletes the location's own row, where Data and Qualifier both equal its name.
                ' Only if that delete succeeds is the row added again, so each location ends up
                ' with exactly one such self row.
                strSQL1 = "Delete FROM [tSystem] WHERE [Category] = 'LocationGroups' AND [Data] = '" & Replace(strLocationName, "'", "''") & "' AND [Qualifier] = '" & Replace(strLocationName, "'", "''") & "'"
                If RunQueryInAccess(strSQL1, filePath) = True Then
                    objNewRowLG.Item("Category") = "LocationGroups"
                    objNewRowLG.Item("Qualifier") = strLocationName
                    objNewRowLG.Item("Data") = strLocationName
                    objDT.Rows.Add(objNewRowLG)
                End If
            Next i

            ' Update sends every row added above through InsertCommand in one pass. Nothing is
            ' inserted before this call.
            objDA.Update(objDS, "tSystem_LGroups")
            objDT.Dispose()
            conn.Close()
            conn.Dispose()
            objDA.Dispose()
            Me.Cursor = Cursors.Default
            MessageBox.Show("LocationGroup " & strShapeGroup & " was exported to GEMS database (" & filePath & ")", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            frmMyDataMain.InsertMessage("LocationGroup " & strShapeGroup & " was exported to GEMS database (" & filePath & ")", False)
            ' Writes an entry to the application log naming the target file and the group.
            objLogItem = New clsLogItem
            objLogItem.LogType = "Location Group Management"
            objLogItem.LogEvent = "Location Groups was Exported to GEMS: " & filePath & vbNewLine & " (" & strShapeGroup & ")"
            InsertLogItem(objLogItem)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CType(Err.Number, String), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Keeps at most one clipboard window. The first click creates and shows it, and later clicks
    ''' only bring the existing window to the front.
    ''' </summary>
    Private Sub cmnuFromClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFromClipBoard.Click
        Try
            If aClipBoardWindows.Count = 0 Then
                Dim formClipBoard As New frmClipBoard
                ' Identifies this panel as the clipboard window's caller with the value 1.
                formClipBoard.PanelCallerIndex = 1
                aClipBoardWindows.Add(formClipBoard)
                formClipBoard.Show()
            Else
                aClipBoardWindows(0).focus()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CType(Err.Number, String), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the window list, so the next clipboard click opens a new window. When the user asked
    ''' for a refresh, it also signals the query windows that location groups changed and then
    ''' rebuilds the location tree.
    ''' </summary>
    Public Sub ResetClipboardWindows(ByVal blnUserRequestRefresh As Boolean)
        Try
            Me.aClipBoardWindows.Clear()
            If blnUserRequestRefresh = True Then
                SendSignalToQueryWindowAsLocationGroupChanged()
                RefreshLocationTreeNode(False, True)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CType(Err.Number, String), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class
End Namespace
