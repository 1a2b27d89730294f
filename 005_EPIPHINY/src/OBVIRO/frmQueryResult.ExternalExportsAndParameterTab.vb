' Holds the export, highlighting and parameter-grouping actions of the query-result form. Both
' exports copy an Access template to a file the user picks. They then run SQL against the selected
' dataset to copy the current query's rows and some source tables into that file. The first export
' also reshapes those copied tables into the template's own tables and then drops them.
' Highlighting selects the grid rows whose result is at or above their detection limit. The
' parameter tab lists the distinct parameters of the current query, and the checked ones can be
' saved as an XML parameter group that is also entered in a metadata list.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports ADODB

Imports System.Data.OleDb
Imports System.IO
Imports System.Reflection

Imports EPIPHINY.modSystem



Namespace EPIPHINY
Partial Public Class frmQueryResult

    Inherits System.Windows.Forms.Form





    ''' <summary>
    ''' Runs its steps in a fixed order: resolve the external program's path, check for the template
    ''' database, copy the template to the chosen file, and copy the query result and source tables
    ''' into it as staging tables. It then builds a unique site list, fills the template tables from
    ''' the staging tables, and finally drops the staging tables. Each SQL step logs its own failure
    ''' and the export carries on, so a single failure does not stop the later steps.
    ''' </summary>
    Private Sub TempExportToEnviroInsite()
        Try
            If Not FeatureAvailAbleToSqlChecking() Then Exit Sub

            Dim strExePath As String = ""
            Dim strDefaultPath As String = ""
            Dim strAppKeyword As String = ""
            Dim strAppTitle_forUserDialog As String = ""
            Dim strUserMessage As String = ""

            strAppKeyword = "EnviroInsite"
            ' GetParent followed by Parent gives the folder two levels above g_strApplPath; for
            ' C:\A\B\C that is C:\A, and the default executable is looked for in a fixed subfolder
            ' there.
            Dim strParentFolderPath As String = System.IO.Directory.GetParent(g_strApplPath).Parent.FullName

            ' An empty configured path falls back to the computed default; any non-empty
            ' configured value is used as the default unchanged.
            If Len(g_objEpiphinyConfig.ExeEnviroInsite) = 0 Then
                strDefaultPath = strParentFolderPath + "\Environmental Insite\insite.exe"
            Else
                strDefaultPath = g_objEpiphinyConfig.ExeEnviroInsite
            End If

            strAppTitle_forUserDialog = "EnviroInsite"
            strUserMessage = "EnviroInsite is a special program, please click on OK to find it on your local machine." + vbCrLf + "Default path is " + strDefaultPath

            ' The export stops here if no executable path is obtained; otherwise strExePath
            ' carries the path that was chosen.
            If Not FindDefaultExePath(strAppKeyword, strExePath, strDefaultPath, strAppTitle_forUserDialog, strUserMessage) Then Exit Sub

            ' The comparison ignores case, so a path that differs from the default only in letter
            ' case is not written back to the configuration.
            If strExePath.ToLower <> strDefaultPath.ToLower Then
                g_objEpiphinyConfig.ExeEnviroInsite = strExePath
                WriteEpiphinyConfigurationTemplateFile()
            End If

            Dim strTemplateDb As String
            ' The template database is read from a fixed folder under the user's documents folder
            ' rather than from the application folder.
            strTemplateDb = g_objPublic.Folder_MyDocument + "\My EnviroInsite Work\input.mdb"
            If Not System.IO.File.Exists(strTemplateDb) Then
                MsgBox("Please varify the path of EnviroInsite and its template database." + vbCrLf + " The template file (" + strTemplateDb + ") is missing.")
                Exit Sub
            End If

            ResetCurrentDirectory_AfterFileReturned(g_objEpiphinyConfig.DefaultTempFolder, False)
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Export query result to EnviroInsite"
                .Filter = "Access File (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strDestinationDb As String

            strDestinationDb = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ' Overwrite is True, so an existing file at the chosen path is replaced by a fresh
            ' copy of the template before any data is written to it.
            File.Copy(strTemplateDb, strDestinationDb, True)


            Me.Cursor = Cursors.WaitCursor
            Dim blnIsProblemDetected As Boolean = False

            Dim strSql_query As String
            ' This runs against the dataset database, not the destination. The bracketed file path
            ' in the INTO clause makes Access write a new table into the destination file.
            ' Wrapping the current SQL as a derived table copies exactly the rows and columns the
            ' query returns.
            strSql_query = "SELECT * INTO [" + strDestinationDb + "].[CurrentQueryResult] FROM (" + QueryCurrent.SQL_Statement + ")"
            If Not RunQueryInAccess(strSql_query, SelectedDataset.EpiDatasetPath) Then
                InsertMessage("Action failed: Query result could not be saved as table [CurrentQueryResult] in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            ' The next four statements copy whole source tables unfiltered. The later joins
            ' restrict them to the sites found in the query result.
            strSql_query = "SELECT * INTO [" + strDestinationDb + "].[tLimits] FROM (tLimits)"
            If Not RunQueryInAccess(strSql_query, SelectedDataset.EpiDatasetPath) Then
                InsertMessage("Action failed: Limits table could not be saved as table [tLimits] in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            strSql_query = "SELECT * INTO [" + strDestinationDb + "].[tSampleLocation] FROM (tSampleLocation)"
            If Not RunQueryInAccess(strSql_query, SelectedDataset.EpiDatasetPath) Then
                InsertMessage("Action failed: SampleLocation table could not be saved as table [tSampleLocation] in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            strSql_query = "SELECT * INTO [" + strDestinationDb + "].[tWell] FROM (tWell)"
            If Not RunQueryInAccess(strSql_query, SelectedDataset.EpiDatasetPath) Then
                InsertMessage("Action failed: Well table could not be saved as table [tWell] in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            strSql_query = "SELECT * INTO [" + strDestinationDb + "].[tBoringLog] FROM (tBoringLog)"
            If Not RunQueryInAccess(strSql_query, SelectedDataset.EpiDatasetPath) Then
                InsertMessage("Action failed: Boring Log table could not be saved as table [tBoringLog] in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            ' Runs inside the destination file and needs CurrentQueryResult to exist there
            ' already. DISTINCT gives one SiteID row per sample location; for example, 40 result
            ' rows from 3 locations give 3 rows.
            strSql_query = "SELECT distinct SampleLocation AS SiteID INTO tblUniqueSiteID FROM [CurrentQueryResult]"
            If Not RunQueryInAccess(strSql_query, strDestinationDb) Then
                InsertMessage("Action failed: Make unique SiteID table failed in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If



            ' Every tblUniqueSiteID row is kept by the outer LEFT JOIN, so a site with no tWell
            ' row comes through with Null well columns. Well bottom is GroundElevation minus
            ' WellDepth; for example, 100 and 30 give 70. Top of casing uses ReferenceElevation
            ' and falls back to GroundElevation when that is Null. Class joins WellType and
            ' AquiferType with a space.
            strSql_query = "INSERT INTO Wells ( Well, Easting, Northing, [Surface Elevation], [Well Bottom Elevation], [Top of Casing], [Class]) " + _
                " SELECT tWell.SiteID, tSampleLocation.EastCoordinate, tSampleLocation.NorthCoordinate, " + _
                "tWell.GroundElevation, tWell.[GroundElevation]-[WellDepth] AS Expr1, IIf(IsNull(tWell.[ReferenceElevation]), " + _
                "tWell.[GroundElevation], tWell.[ReferenceElevation]) AS Expr2, tWell.[WellType] & ' '  & tWell.[AquiferType] AS Expr3 " + _
                "FROM tblUniqueSiteID LEFT JOIN (tSampleLocation RIGHT JOIN tWell ON tSampleLocation.SiteID = tWell.SiteID) ON tblUniqueSiteID.SiteID = tWell.SiteID"


            If Not RunQueryInAccess(strSql_query, strDestinationDb) Then
                InsertMessage("Action failed: Populate table [Wells] failed in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            ' Depths below ground are turned into elevations. With a ground elevation of 100, a
            ' layer from 5 to 12 becomes Top 95 and Bottom 88. Rows are ordered by site and then
            ' by the subtracted value, and only sites that have both a well and a boring log
            ' produce rows.
            strSql_query = "INSERT INTO Borings ( Well, [Top Elevation], [Bottom Elevation], Strata ) " + _
                "SELECT tblUniqueSiteID.SiteID, [twell].[GroundElevation]-[tBoringLog].[LayerTop] AS Expr1, " + _
                "[twell].[GroundElevation]-[tBoringLog].[LayerBottom] AS Expr2, tBoringLog.Major " + _
                " FROM (tblUniqueSiteID INNER JOIN tWell ON tblUniqueSiteID.SiteID = tWell.SiteID) INNER JOIN tBoringLog ON tWell.SiteID = tBoringLog.SiteID " + _
                " ORDER BY tblUniqueSiteID.SiteID, [twell].[GroundElevation]-[tBoringLog].[LayerTop]"

            If Not RunQueryInAccess(strSql_query, strDestinationDb) Then
                InsertMessage("Action failed: Populate table [Borings] failed in " + strDestinationDb, True)
            End If

            ' Each matched well gets a single screen named 'S'. The Observations insert below uses
            ' the same 'S' so that every observation refers to this screen.
            strSql_query = "INSERT INTO Screens ( Well, Screen, [Top Elevation], [Bottom Elevation] ) " + _
              "SELECT tblUniqueSiteID.SiteID, 'S' AS Expr1, [twell].[ElevScreenTop], [twell].[ElevScreenBottom] " + _
              " FROM tblUniqueSiteID INNER JOIN tWell ON tblUniqueSiteID.SiteID = tWell.SiteID " + _
              " ORDER BY tblUniqueSiteID.SiteID, [twell].[GroundElevation]-[twell].[ElevScreenTop]"

            If Not RunQueryInAccess(strSql_query, strDestinationDb) Then
                InsertMessage("Action failed: Populate table [Screens] failed in " + strDestinationDb, True)
            End If

            ' GROUP BY gives one row per distinct Parameter, Units and Medium combination. A
            ' parameter reported in two different units therefore produces two Constituents rows.
            strSql_query = "INSERT INTO Constituents (Constituent, Units, Media) " + _
       "SELECT Parameter, Units, Medium FROM [CurrentQueryResult] GROUP BY Parameter, Units, Medium ORDER BY Parameter"

            If Not RunQueryInAccess(strSql_query, strDestinationDb) Then
                InsertMessage("Action failed: Populate table [Constituents] failed in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            ' Rows with a Null GraphicResult or a Null SampleLocation are left out. The result is
            ' converted to text and then to Double. The date is formatted into text with the
            ' pattern shown. Only the first two characters of the qualifier are kept; for example,
            ' "UJX" becomes "UJ".
            strSql_query = "INSERT INTO Observations ( Well, Screen, [Date], [Value], Constituent, [Detection Limit], Flag, Media ) " + _
                "SELECT SampleLocation, 'S' AS Expr1, Format([SampleDate],'mm/dd/yy;hh;_') AS Expr2, Cdbl(Cstr(GraphicResult)), " + _
                "Parameter, DetectionLimit, MID([Qualifier], 1, 2), Medium " + _
                " FROM [CurrentQueryResult]  WHERE (Not GraphicResult Is Null) AND (Not SampleLocation Is Null)"

            If Not RunQueryInAccess(strSql_query, strDestinationDb) Then
                InsertMessage("Action failed: Populate table [Observations] failed in " + strDestinationDb, True)
            End If

            ' Uses the same elevation arithmetic as the Borings insert, but takes the Layer column
            ' instead of Major and skips rows whose Layer is Null.
            strSql_query = "INSERT INTO Stratigraphy ( Well, [Top Elevation], [Bottom Elevation], Strata ) " + _
            "SELECT tblUniqueSiteID.SiteID, [twell].[GroundElevation]-[tBoringLog].[LayerTop] AS Expr1, " + _
            "[twell].[GroundElevation]-[tBoringLog].[LayerBottom] AS Expr2, tBoringLog.Layer " + _
            " FROM (tblUniqueSiteID INNER JOIN tWell ON tblUniqueSiteID.SiteID = tWell.SiteID) INNER JOIN tBoringLog ON tWell.SiteID = tBoringLog.SiteID " + _
            " WHERE (Not tBoringLog.Layer Is Null) " + _
            " ORDER BY tblUniqueSiteID.SiteID, [twell].[GroundElevation]-[tBoringLog].[LayerTop]"

            If Not RunQueryInAccess(strSql_query, strDestinationDb) Then
                InsertMessage("Action failed: Populate table [Stratigraphy] failed in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            Me.Cursor = Cursors.Default
            ' The message reflects blnIsProblemDetected. The individual failures have already been
            ' logged through InsertMessage.
            If blnIsProblemDetected Then
                MessageBox.Show("Please check the error messages at the status bar, that export may have some errors.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Query result was exported to EnviroInsite successfully.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Lists the staging tables copied or built earlier. They are dropped only after every
            ' populate query has run, because those queries read from them.
            Dim ayTabsToBeRemoved(6) As String
            ayTabsToBeRemoved(0) = "CurrentQueryResult"
            ayTabsToBeRemoved(1) = "tLimits"
            ayTabsToBeRemoved(2) = "tSampleLocation"
            ayTabsToBeRemoved(3) = "tWell"
            ayTabsToBeRemoved(4) = "tBoringLog"
            ayTabsToBeRemoved(5) = "tblUniqueSiteID"
            ' Pointing the shared connection-string object at the destination file makes
            ' ConnectionString() open that file for the drop.
            g_objConnString.ConnectionFilePath = strDestinationDb
            DropManyTablesInAcess(ayTabsToBeRemoved, g_objConnString.ConnectionString())

        Catch ex As Exception
            ' Err is filled from the caught exception, so its description and number describe the
            ' failure. Finally restores the cursor even when a step throws after the wait cursor
            ' is set.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub cmnuExportToEQuIS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportToEQuIS.Click
        TempExportToEQuIS()
    End Sub
    ''' <summary>
    ''' Produces a simpler export than the first one. The destination only receives the query result
    ''' as tDataQuery and a full copy of tSampleCollection, and both tables stay in the file.
    ''' </summary>
    Private Sub TempExportToEQuIS()
        Try
            If Not FeatureAvailAbleToSqlChecking() Then Exit Sub

            Dim strTemplateDb As String
            ' Unlike the first export, this template is expected in the application's Templates
            ' folder.
            strTemplateDb = g_strApplPath & "\Templates\ExportAsEQuIS.mdb"
            If Not System.IO.File.Exists(strTemplateDb) Then
                MessageBox.Show("The EQuIS export template file is missing, " & vbCrLf & strTemplateDb & vbCrLf & " will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' When the template is missing, a download dialog is opened for that local path.
                ' The export continues only if the dialog reports SuccessfullyDone; otherwise the
                ' user is told and the method exits.
                Dim x As New EltaTix.frmDownload
                Dim objCurrentUserDownloadItem As New EltaTix.clsDownloadItem

                objCurrentUserDownloadItem.SetValuesByLocalPath(strTemplateDb, "")
                x.UserSelectedDownloadItem = objCurrentUserDownloadItem
                x.StatusMessage = "The EQuIS export template file is missing, please download it from our web site."
                x.UserURL = gObviroConst.WebUrl_ObviroWebSite
                x.ShowDialog()
                If Not x.SuccessfullyDone Then
                    MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            ResetCurrentDirectory_AfterFileReturned(g_objEpiphinyConfig.DefaultTempFolder, False)
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Export query result to EQuIS"
                .Filter = "Access File (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strDestinationDb As String

            strDestinationDb = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ' The template is copied over any existing file at the chosen path, as in the first
            ' export.
            File.Copy(strTemplateDb, strDestinationDb, True)

            Me.Cursor = Cursors.WaitCursor
            Dim blnIsProblemDetected As Boolean = False

            Dim strSql_query As String
            ' Runs against the dataset database and writes into the destination by its bracketed
            ' file path, in the same way as the first export.
            strSql_query = "SELECT * INTO [" + strDestinationDb + "].[tDataQuery] FROM (" + QueryCurrent.SQL_Statement + ")"
            If Not RunQueryInAccess(strSql_query, SelectedDataset.EpiDatasetPath) Then
                InsertMessage("Action failed: Query result could not be saved as table [tDataQuery] in " + strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            strSql_query = "SELECT * INTO [" & strDestinationDb & "].[tSampleCollection] FROM (tSampleCollection)"
            If Not RunQueryInAccess(strSql_query, SelectedDataset.EpiDatasetPath) Then
                InsertMessage("Action failed: Boring Log table could not be saved as table [tSampleCollection] in " & strDestinationDb, True)
                blnIsProblemDetected = True
            End If

            Me.Cursor = Cursors.Default
            If blnIsProblemDetected Then
                MessageBox.Show("Please check the error messages at the status bar, that export may have some errors.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show("Query result was exported to EQuIS successfully.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


#Region " Column Signs "

    Private Sub cmnuHighLightExs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuHighLightExs.Click
        ' The menu action always passes 0.
        HighlightDetectsNow(0)
    End Sub

    ''' <summary>
    ''' Finds the DetectionLimit and GraphicResult columns by comparing translated captions without
    ''' regard to case. It then walks the bound rows, clears every row's selection, and re-selects
    ''' each row whose numeric result is at or above its numeric limit. For example, with a limit of
    ''' 0.5, results of 0.5 and 0.7 are selected and 0.3 is not.
    ''' </summary>
    Private Sub HighlightDetectsNow(ByVal intGivenDetectionLimitPosition As Integer)

        Dim dblDetectionLimit As Double
        Dim dblGraphicResult As Double
        Dim intColumnPosition As Integer

        ' Every match on a visible row overwrites this value, so after the loop it holds the last
        ' visible matched row, or -1 when none matched.
        Dim intFirstNonHiddenRowIndex As Integer = -1

        Try
            Dim intDetectionLimit As Integer = -1
            Dim intGraphicResult As Integer = -1

            ' The loop stops at intTotalColumns - 1, so that count must not exceed the number of
            ' columns in dtbResult.
            For intColumnPosition = 0 To intTotalColumns - 1
                If dtbResult.Columns(intColumnPosition).Caption.ToUpper = astrReservedFieldTranslated_tData(tData.DetectionLimit).ToUpper Then
                    intDetectionLimit = intColumnPosition
                End If
                If dtbResult.Columns(intColumnPosition).Caption.ToUpper = astrReservedFieldTranslated_tData(tData.GraphicResult).ToUpper Then
                    intGraphicResult = intColumnPosition
                End If
            Next
            ' Minus one means "not found".
            ' When several captions match, the last one wins.
            If intDetectionLimit = -1 Then
                MessageBox.Show("Column 'DetectionLimit' is missing.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If intGraphicResult = -1 Then
                MessageBox.Show("Column 'GraphicResult' is missing.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim intExAccount As Integer = 0
            Me.Cursor = Cursors.WaitCursor
            ' Clearing the current cell before changing the selection keeps a focused cell from
            ' staying selected on a row that does not match.
            DataGridView1.CurrentCell = Nothing
            ' The loop bound is the row count of the bound data source, and the loop variable is
            ' used as the row index.
            For intColumnPosition = 0 To DataGridView1.DataSource.Count - 1
                DataGridView1.Rows(intColumnPosition).Selected = False
                ' A cell whose value is Nothing or DBNull is skipped; such a row stays unselected
                ' and is not counted.
                If DataGridView1.Item(intDetectionLimit, intColumnPosition).Value IsNot Nothing Then
                    If DataGridView1.Item(intGraphicResult, intColumnPosition).Value Is DBNull.Value Then
                        'value is not assigned
                        Continue For
                    End If

                    ' Both values must be non-empty and numeric before CDbl is called, so text
                    ' such as "ND" in either cell leaves the row unselected instead of raising an
                    ' error.
                    If Len(DataGridView1.Item(intDetectionLimit, intColumnPosition).Value) > 0 AndAlso IsNumeric(DataGridView1.Item(intDetectionLimit, intColumnPosition).Value) Then
                        dblDetectionLimit = CDbl(DataGridView1.Item(intDetectionLimit, intColumnPosition).Value)
                        If Len(CStr(DataGridView1.Item(intGraphicResult, intColumnPosition).Value)) > 0 AndAlso IsNumeric(DataGridView1.Item(intGraphicResult, intColumnPosition).Value) Then
                            dblGraphicResult = CDbl(DataGridView1.Item(intGraphicResult, intColumnPosition).Value)
                            If dblGraphicResult >= dblDetectionLimit Then
                                DataGridView1.Rows(intColumnPosition).Selected = True
                                intExAccount = intExAccount + 1
                                If DataGridView1.Rows(intColumnPosition).Visible Then
                                    intFirstNonHiddenRowIndex = intColumnPosition
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' Scrolls so that the recorded visible match is in view; hidden matched rows are never
            ' used as the scroll target.
            If intFirstNonHiddenRowIndex <> -1 Then
                DataGridView1.FirstDisplayedScrollingRowIndex = intFirstNonHiddenRowIndex
            End If

            ' The message reports the highlighted count against intTotalFinalRecordsReturned, not
            ' against the number of grid rows.
            InsertMessage("Heighted Records (" & intExAccount & " of " & intTotalFinalRecordsReturned & ")", False)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnX.Click
        ShowPanel(False)
    End Sub

#End Region

#Region " Faceted Search Engine Tab "

    Private Sub cmnuMakeGroupParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMakeGroupParameter.Click
        SaveParameterAsGroup()
    End Sub

    Private Sub cmnuMakeGroupLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMakeGroupLocation.Click
        SaveLocationAsGroup()
    End Sub

#End Region

#Region " Parameter Tab "

    Private Sub lnkLoadP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadP.LinkClicked
        ' LinkVisited is set even when FillOutParameterTab exits early or fails.
        FillOutParameterTab()
        lnkLoadP.LinkVisited = True
    End Sub

    ''' <summary>
    ''' Loads the distinct parameter values of the current query into the checklist and checks all
    ''' of them. blnTabVistiedP makes this a one-time load: later calls return at once until an
    ''' error clears the flag.
    ''' </summary>
    Private Sub FillOutParameterTab()
        Dim ayFromSource As OleDbConnection = Nothing
        Dim ayDataAdapter As OleDbDataAdapter = Nothing
        Dim ayDataSet As DataSet = Nothing
        Try
            If blnTabVistiedP Then Exit Sub

            Dim ayDataRow As DataRow

            ayFromSource = New OleDbConnection(strConnection_localPublic)
            ayDataAdapter = New OleDbDataAdapter
            ayDataSet = New DataSet


            Dim strSingleFromTable As String
            ' Builds a bracketed column reference, for example [Source].[Parameter], which is used
            ' both as the selected column and as the sort key.
            strSingleFromTable = "[" + QueryCurrent.SQL_SingleFromSource + "].[" + astrReservedFieldTranslated_tData(tData.Parameter) + "] "
            ' Reuses the current query's FROM, WHERE and HAVING parts, so the list holds exactly
            ' the parameters present in the current result.
            Dim strSqlFast As String = "SELECT DISTINCT " + strSingleFromTable + QueryCurrent.SQL_From + QueryCurrent.SQL_Where + QueryCurrent.SQL_Having + " ORDER BY " + strSingleFromTable

            ' Both handlers receive the SQL together with the dataset's connection type, before
            ' the statement is run against the local connection.
            g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSqlFast)
            g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSqlFast)

            Dim intRow As Integer
            ayFromSource.Open()

            ayDataAdapter.SelectCommand = New OleDbCommand(strSqlFast, ayFromSource)
            ayDataSet.Clear()
            ayDataAdapter.Fill(ayDataSet, "DistinctParameter")
            chklstParameter.Items.Clear()
            chklstParameter.ClearSelected()

            ' Items are added in the ORDER BY order. Index intRow is the item just added, so each
            ' one is checked as it is inserted.
            For intRow = 0 To ayDataSet.Tables("DistinctParameter").Rows.Count - 1
                ayDataRow = ayDataSet.Tables("DistinctParameter").Rows(intRow)
                chklstParameter.Items.Add(ayDataRow.Item(0).ToString)
                chklstParameter.SetItemChecked(intRow, True)
            Next

            InsertMessage("Total distinct parameters: " & ayDataSet.Tables("DistinctParameter").Rows.Count, False)
            ayDataSet.Dispose()
            ayDataAdapter.Dispose()
            ayFromSource.Close()

            blnTabVistiedP = True

        Catch ex As Exception
            ' Resetting the flag lets a later click try the load again. Resources are released by
            ' hand here because there is no Finally block.
            blnTabVistiedP = False
            If ayDataSet IsNot Nothing Then ayDataSet.Dispose()
            If ayDataAdapter IsNot Nothing Then ayDataAdapter.Dispose()
            If ayFromSource IsNot Nothing Then ayFromSource.Close()
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkSaveP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSaveP.LinkClicked
        SaveParameterAsGroup()
    End Sub

    ''' <summary>
    ''' Asks for a group name, makes sure the parameter list has been loaded, asks for the XML file
    ''' to save, and then hands both to MakeNewParameterGroupFromQueryResult. Cancelling either
    ''' dialog, or entering an empty name, ends the method without saving.
    ''' </summary>
    Private Sub SaveParameterAsGroup()
        Try
            Dim x As New frmAskForUserTextInput
            x.UserPredefinedTitle = "User Input"
            x.UserPredefinedLabel = "Please enter a parameter group name. It's not required to be the same as the file name."
            x.ShowDialog()
            If x.UserCanceled Then Exit Sub

            Dim strGroupName As String
            strGroupName = x.UserInputText

            If Len(strGroupName) = 0 Then
                MessageBox.Show("Please enter a valid group name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Loads the list only when it is empty. If blnTabVistiedP is already True, this call
            ' returns without adding items.
            If chklstParameter.Items.Count = 0 Then
                FillOutParameterTab()
            End If


            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Create a new parameter group based on current query result"
                .Filter = "XML File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' The dialog suggests the group name plus ".xml" as the file name, but the user
                ' may change it; the group name and the file path are kept separately.
                .FileName = strGroupName + ".xml"
            End With

            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            Dim strFilePath As String
            strFilePath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

            MakeNewParameterGroupFromQueryResult(strGroupName, strFilePath)
            lnkSaveP.LinkVisited = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the checked, non-Nothing items become parameters, so items unchecked in the tab are
    ''' left out of the group. The metadata entry is written only after the XML file is saved. The
    ''' parameter-change signal is sent only when both steps return True.
    ''' </summary>
    Private Sub MakeNewParameterGroupFromQueryResult(ByVal strGivenGroupName As String, ByVal strGivenGroupPath As String)
        Try

            Dim ayParameterList As ArrayList
            ayParameterList = New ArrayList

            ayParameterList.Clear()

            Dim intNA As Integer
            Dim objParam As EltaTix.clsParameter

            For intNA = 0 To chklstParameter.Items.Count - 1
                If Not chklstParameter.Items.Item(intNA) Is Nothing AndAlso chklstParameter.GetItemChecked(intNA) Then
                    objParam = New EltaTix.clsParameter(chklstParameter.Items.Item(intNA).ToString)
                    ayParameterList.Add(objParam)
                End If
            Next

            Dim objParameterGroup As EltaTix.clsGeneralGroup
            objParameterGroup = New EltaTix.clsGeneralGroup
            objParameterGroup.GroupListName = strGivenGroupName
            objParameterGroup.GroupListPath = strGivenGroupPath
            objParameterGroup.GroupListCalibrated = False
            objParameterGroup.GroupListAsDefault = False
            objParameterGroup.GroupListAsLibrary = False
            ' The group is saved as shared, not calibrated, not the default and not a library
            ' group, and it records the dataset it was built from.
            objParameterGroup.GroupListAsShared = True
            objParameterGroup.DataSetPath = SelectedDataset.EpiDatasetPath
            objParameterGroup.GroupDescription = "Based on query result"
            objParameterGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objParameterGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

            ' Any False result from the save or the metadata insert ends the method silently, with
            ' no message shown here.
            If SaveParameterGroupSingle(ayParameterList, True, strGivenGroupPath, objParameterGroup, False) Then
                If InsertAndSaveSingleGroupListToMeta("ParameterListMeta", objParameterGroup, MyProject.MetaParameterTemplate) Then

                    InsertMessage("New Parameter Group is saved as: " & strGivenGroupPath, False)
                    SendSignal_WhenParameterChanges()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Location Tab "

    Private Sub lnkLoadL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadL.LinkClicked
        ' LinkVisited is set after the call whatever the load's outcome.
        FillOutLocationTab()
        lnkLoadL.LinkVisited = True
    End Sub

#End Region

End Class
End Namespace
