' Queries lithology rows of the tBoringLog table, shows them in an editable grid, and exports the
' filtered rows to new tables or to a shapefile. Choosing a site group writes a QAFlag value into
' every tBoringLog row. Every later query only reads rows whose QAFlag is empty or null, so the
' site filter lives in the database rather than in memory. Field filters from the combo boxes and
' text boxes are turned into a WHERE fragment by CheckFilters and GetComboBoxSelection. That
' fragment feeds both the grid refresh and the exports. One shared adapter and command builder
' carry the grid's query, so grid edits, layer reassignment and saves all go through
' adpCurrentQueryResult.Update. Status messages are kept in a 50-slot ring that can be browsed
' from the status bar.
Imports System.Data.OleDb
Imports System.IO

Namespace EPIPHINY
Public Class frmGemsLithologyQuery

    ''' <summary>
    ''' Backing field for UserCanceled. The caller reads it after the dialog closes, and FormClosing
    ''' reads it to decide whether to offer saving grid edits.
    ''' </summary>
    Dim m_blnUserCanceled As Boolean
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCanceled = Value
        End Set
    End Property

    ''' <summary>
    ''' Ring buffer of the last 50 status messages (indices 0 to 49), written by InsertMessage and
    ''' browsed by ShowLastMessage and ShowNextMessage.
    ''' </summary>
    Dim strAllMsgs(49) As String
    ''' <summary>
    ''' Running count of error messages, used only to number them as "Error (n)". It is never reset,
    ''' so the numbering keeps counting after the ring wraps.
    ''' </summary>
    Dim intErrMsgCount As Integer
    ''' <summary>
    ''' Slot where InsertMessage writes the next message. It wraps back to 0 once it passes the end
    ''' of strAllMsgs.
    ''' </summary>
    Dim intAllMsgCount As Integer
    ''' <summary>
    ''' Slot of the message currently shown in stpMessage. The back and next panels move it one step
    ''' at a time.
    ''' </summary>
    Dim intMsgIndex As Integer

    ''' <summary>
    ''' Location-group objects read from the project's location meta template. Their GroupListPath,
    ''' GroupListName, GroupListAvailable and DataSetPath members decide which groups appear in the
    ''' site-group combo.
    ''' </summary>
    Dim astrAllLayerSites As New ArrayList
    ''' <summary>
    ''' Site IDs of the currently chosen location group, filled by
    ''' ReadLocationGroupAndPopulateArrayList and matched against tBoringLog.SiteID, ignoring case.
    ''' </summary>
    Dim astrUserGroupSites As New ArrayList

    Dim strConnection As String
    ''' <summary>
    ''' Adapter shared by the combo loader and the grid loaders. Each of them replaces its
    ''' SelectCommand, so the grid query must be the last one set before any Update call writes grid
    ''' edits back.
    ''' </summary>
    Dim adpCurrentQueryResult As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Command builder attached to the adapter whose query fed the grid. It generates the insert,
    ''' update and delete commands that adpCurrentQueryResult.Update uses for grid edits.
    ''' </summary>
    Dim cmdbCurrentDb As New OleDb.OleDbCommandBuilder
    Dim dstResultTableShowOnGrid As New DataSet
    ''' <summary>
    ''' Table bound to DataGridView1 through its DefaultView. It is reused across refreshes (cleared
    ''' and refilled) and is what CommitTheChanges and the layer assignment push back to the
    ''' database.
    ''' </summary>
    Dim dtbResultTableShowOnGrid As New DataTable

    ''' <summary>
    ''' Stays False until Load has filled every control, so SelectedIndexChanged events raised while
    ''' the form populates itself do not start refreshes or save prompts.
    ''' </summary>
    Dim blnStartReact As Boolean

    ''' <summary>
    ''' One remembered multi-selection per filter link, indexed 1 to 8 by Link_LinkClicked. The
    ''' stored list is handed back to the filter dialog so the user's previous picks appear
    ''' preselected.
    ''' </summary>
    Dim aPreviousSelectionFixed1 As New ArrayList
    Dim aPreviousSelectionFixed2 As New ArrayList
    Dim aPreviousSelectionFixed3 As New ArrayList
    Dim aPreviousSelectionFixed4 As New ArrayList
    Dim aPreviousSelectionFixed5 As New ArrayList
    Dim aPreviousSelectionFixed6 As New ArrayList
    Dim aPreviousSelectionFixed7 As New ArrayList
    Dim aPreviousSelectionFixed8 As New ArrayList

    ''' <summary>
    ''' Marks the close as a cancel before closing, so FormClosing skips the save prompt and the
    ''' caller sees UserCanceled.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the cancel flag before closing, so FormClosing will still offer to save pending grid
    ''' edits.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs for OK, the window close box and Close calls from code. Only a canceled close skips the
    ''' prompt; in every other case, pending edits in an editable grid are offered for saving.
    ''' </summary>
    Private Sub frmGemsLithologyQuery_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If UserCanceled = True Then
                Exit Try
            End If

            If (DataGridView1.ReadOnly = False) Then
                If UserWantToSaveTheChanges() Then
                    CommitTheChanges(False)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Startup order matters: fields are checked, the connection string is built, site groups are
    ''' listed, all QAFlags are reset, then combos and grid are loaded. Only after all of that are
    ''' change events allowed to react.
    ''' </summary>
    Private Sub frmGemsLithologyQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            UserCanceled = False
            blnStartReact = False

            ' Called for the systemFlag and QAFlag columns before any statement in this form reads
            ' or writes QAFlag.
            Call FieldExistsInAccessTableWithAction(MyProject.ProjectCurrentSelectedDB, "tBoringLog", "systemFlag", "")
            Call FieldExistsInAccessTableWithAction(MyProject.ProjectCurrentSelectedDB, "tBoringLog", "QAFlag", "")

            g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
            strConnection = g_objConnString.ConnectionString

            '--------------------------------------------------------------------------------
            'Populate the site group
            '--------------------------------------------------------------------------------
            cboUserSelectedSiteGroup.Items.Clear()
            ' Index 0 is the "all sites" entry. The site-group handler treats index 0 specially
            ' and casts every other item to a group object.
            cboUserSelectedSiteGroup.Items.Add("_All_SiteGroupFromBoringLogTable")

            If populateLocationGroupList() = False Then
                UserCanceled = True
                Me.Close()
                Exit Try
            Else
                ' blnStartReact is still False here, so this selection does not run the site-group
                ' handler's database work.
                cboUserSelectedSiteGroup.SelectedIndex = 0
            End If

            '--------update all records---------
            Dim strSQL As String = "UPDATE tBoringLog SET tBoringLog.QAFlag = ''"
            ' Clears QAFlag on every row so that no site filter left in the table from an earlier
            ' session hides rows. This matches the "all sites" entry selected above.
            If RunQueryGeneral(strSQL, strConnection) = False Then
                Exit Try
            End If
            '----------------------------------

            RefreshDropDownMenus()
            ' Runs after RefreshDropDownMenus so that the shared adapter ends up holding the
            ' grid's query rather than the last DISTINCT combo query.
            RefreshDataGridWithNoFilters()

            ' Removes the design-time panel at index 4. cmnuStart and cmnuStop later remove index
            ' 4 and append their own 18-pixel panel tagged "Trafic".
            Call StatusBar1.Panels.RemoveAt(4)

            ' From here on, combo and site-group changes trigger refreshes.
            blnStartReact = True

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            UserCanceled = True
            Me.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Reloads the eight filter combos with the distinct values among the currently included rows
    ''' (empty or null QAFlag). Their lists therefore follow the chosen site group. Each call
    ''' replaces the shared adapter's SelectCommand.
    ''' </summary>
    Private Sub RefreshDropDownMenus()

        Try
            '-----------------------------------------------------------------------------------------
            Call PopulateComboBoxFromTable("tBoringLog", "Major", cboMajor)
            Call PopulateComboBoxFromTable("tBoringLog", "Minor", cboMinor)
            Call PopulateComboBoxFromTable("tBoringLog", "Color", cboColor)
            Call PopulateComboBoxFromTable("tBoringLog", "Moisture", cboMoisture)
            Call PopulateComboBoxFromTable("tBoringLog", "OtherModifier", cboAccessories)
            Call PopulateComboBoxFromTable("tBoringLog", "GroupSymbol", cboSymbol)
            Call PopulateComboBoxFromTable("tBoringLog", "GroupName", cboGroupName)
            ' Layer values fill both the filter combo and the assign-layer combo, so the values
            ' offered for reassignment are the same ones currently present.
            Call PopulateComboBoxFromTable("tBoringLog", "Layer", cboLayerValues, cboAssignLayer)
            '-----------------------------------------------------------------------------------------
            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True once the site-group combo has been filled. Any False return or exception makes
    ''' Load close the form as canceled, because an exception leaves the function result at its
    ''' default of False.
    ''' </summary>
    Private Function populateLocationGroupList() As Boolean
        Try
            ' A missing meta template is first recreated from the latest template. If the copy
            ' fails, the list cannot be read.
            If File.Exists(MyProject.MetaLocationTemplate) = False Then
                If MakeCopyFromLatestTemplate_LocationGroupMeta(MyProject.MetaLocationTemplate) = False Then
                    populateLocationGroupList = False
                    Exit Function
                End If
            End If

            '1. get the name of the location the user selected
            Dim strAllLocationGroupName As String = ""

            If GetDefaultAllLocationGroupTemplateOfMyProjectDefaultBD(strAllLocationGroupName) = False Then
                populateLocationGroupList = False
                Exit Function
            End If
            '-----------------------------------------------------------
            astrAllLayerSites.Clear()
            '---------------------------------------------------------------------------------------
            If ReadGeneralGroupMetaTemplate("LocationListMeta", MyProject.MetaLocationTemplate, astrAllLayerSites, True, True, False) = False Then
                populateLocationGroupList = False
                Exit Function
            End If
            '-----------------------------------------------------
            Dim intAvailableSitesWithCurrentProject As Integer = 0
            Dim intLayerSitesIndex As Integer
            For intLayerSitesIndex = 0 To astrAllLayerSites.Count - 1
                ' A group is listed only if it has a path or a name, is marked available, and its
                ' DataSetPath equals the current project database path, ignoring case. Groups
                ' built for another database are skipped.
                If Len(astrAllLayerSites(intLayerSitesIndex).GroupListPath) <> 0 OrElse Len(astrAllLayerSites(intLayerSitesIndex).GroupListName) <> 0 Then
                    If astrAllLayerSites(intLayerSitesIndex).GroupListAvailable = False _
                        OrElse astrAllLayerSites(intLayerSitesIndex).DataSetPath.ToLower = MyProject.ProjectCurrentSelectedDB.ToLower = False Then
                        'do nothing for sites set as unavailable or not the current project
                    Else
                        ' Adds the group object itself, not a string. The site-group handler later
                        ' reads GroupListPath from the selected item.
                        cboUserSelectedSiteGroup.Items.Add(astrAllLayerSites(intLayerSitesIndex))
                        intAvailableSitesWithCurrentProject = intAvailableSitesWithCurrentProject + 1
                    End If
                End If
            Next intLayerSitesIndex
            '-------------------------------------------------
            Call InsertMessage("Out of total " & astrAllLayerSites.Count & " location group, " & intAvailableSitesWithCurrentProject & " is selected as layer group.", False)
            populateLocationGroupList = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Fills a combo with the sorted distinct non-null values of one column, taken from rows not
    ''' hidden by QAFlag. It sizes the drop-down from the longest value and can mirror the same list
    ''' into a second combo.
    ''' </summary>
    Private Sub PopulateComboBoxFromTable(ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByRef objGivenComboBox As System.Windows.Forms.ComboBox, Optional ByRef objAnotherGivenComboBox As System.Windows.Forms.ComboBox = Nothing)
        Dim cnConnection As OleDbConnection = Nothing
        Try
            ' Field and table names are concatenated into the SQL, so callers pass fixed column
            ' names only.
            Dim strSQL As String = "SELECT DISTINCT " & strGivenFieldName & " FROM " & strGivenTableName & " WHERE (QAFlag = '' or QAFlag is NULL) AND " & strGivenFieldName & " IS NOT NULL  ORDER BY " & strGivenFieldName
            cnConnection = New OleDbConnection(strConnection)
            cnConnection.Open()
            adpCurrentQueryResult.SelectCommand = New OleDbCommand(strSQL, cnConnection)
            Dim dtbResultTable As New DataTable
            adpCurrentQueryResult.Fill(dtbResultTable)

            If dtbResultTable Is Nothing Then
                cnConnection.Close()
                Exit Try
            End If

            ' Clearing also removes any "Multiple Selection" and "----" entries that
            ' SelectMultipleFixed8Fields inserted earlier.
            objGivenComboBox.Items.Clear()

            Dim intcounter As Integer
            Dim intMaxTextLength As Integer = 0
            Dim strCurrentValue As String = ""
            Dim intLengthOfCurrentValue As Integer
            For intcounter = 0 To dtbResultTable.Rows.Count - 1
                strCurrentValue = dtbResultTable.Rows(intcounter)(strGivenFieldName).ToString
                intLengthOfCurrentValue = Len(strCurrentValue)
                If intMaxTextLength < intLengthOfCurrentValue Then
                    intMaxTextLength = intLengthOfCurrentValue
                End If
                objGivenComboBox.Items.Add(strCurrentValue)
            Next intcounter

            ' Drop-down width steps from the longest value: a longest value of 40 characters gives
            ' 300, 6 characters gives 60, and anything from 10 to 35 gives 150 (for example "Sandy
            ' clay", 10 characters).
            If intMaxTextLength > 35 Then
                objGivenComboBox.DropDownWidth = 300
            ElseIf intMaxTextLength < 10 Then
                objGivenComboBox.DropDownWidth = 60
            Else
                objGivenComboBox.DropDownWidth = 150
            End If

            If objAnotherGivenComboBox Is Nothing Then
                'do nothing as the user do not intend to copy the same selections to another given combobox
            Else
                ' The second combo receives the same items and width, but its own selection is not
                ' touched.
                objAnotherGivenComboBox.Items.Clear()
                For intcounter = 0 To objGivenComboBox.Items.Count - 1
                    objAnotherGivenComboBox.Items.Add(objGivenComboBox.Items(intcounter))
                Next intcounter
                objAnotherGivenComboBox.DropDownWidth = objGivenComboBox.DropDownWidth
            End If

            cnConnection.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If cnConnection IsNot Nothing Then cnConnection.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Switching site groups rewrites QAFlag across tBoringLog. Index 0 clears every flag; any
    ''' other group flags rows outside the group with "--". The combos and grid are then reloaded,
    ''' so only rows of the chosen sites stay visible.
    ''' </summary>
    Private Sub cboUserSelectedSiteGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserSelectedSiteGroup.SelectedIndexChanged

        Try
            Dim strGivenGroup As String

            ' Ignores the events raised while Load fills the combo and when the selection is
            ' cleared.
            If (blnStartReact = False) Then Exit Try
            If (cboUserSelectedSiteGroup.SelectedIndex = -1) Then Exit Try

            '------------------------------------------------------------------
            If (DataGridView1.ReadOnly = False) Then
                ' Edits must be offered for saving before the grid table is cleared and refilled
                ' below; otherwise they would be lost.
                If UserWantToSaveTheChanges() Then
                    Call CommitTheChanges(False)
                End If
            End If
            '-------------------------------------------------------------------------
            Me.Cursor = Cursors.WaitCursor

            ' Index 0 is the "all sites" entry added in Load.
            If (cboUserSelectedSiteGroup.SelectedIndex = 0) Then
                'all site
                '--------update all records---------
                Dim strSQL As String = "UPDATE tBoringLog SET tBoringLog.QAFlag = ''"
                If RunQueryGeneral(strSQL, strConnection) = False Then
                    Exit Try
                End If
                '----------------------------------

                Call InsertMessage("Selected Site Group: " & "_All_SiteGroupFromBoringLogTable", False)

                Call RefreshDropDownMenus()
                Call RefreshRequest()

            Else
                ' Items after index 0 are the group objects added by populateLocationGroupList;
                ' GroupListPath is read through late binding.
                strGivenGroup = cboUserSelectedSiteGroup.Items(cboUserSelectedSiteGroup.SelectedIndex).GroupListPath.ToString

                If ReadLocationGroupAndPopulateArrayList(strGivenGroup, astrUserGroupSites) = False Then
                    Call InsertMessage("Invalid Site Group: " & strGivenGroup, True)
                    Exit Try
                End If

                ' An unreadable group file or an empty tBoringLog both stop here with an error
                ' message, leaving QAFlag as it was.
                If ResetTableBoringLogWithUserSiteGroup("tBoringLog", "SiteID") = False Then
                    Call InsertMessage("Invalid Site Group: " & strGivenGroup, True)
                    Exit Try
                End If

                Call InsertMessage("Selected Site Group: " & strGivenGroup, False)

                ' Combos are reloaded before the grid so the shared adapter ends with the grid
                ' query, and the grid keeps any filters still selected.
                Call RefreshDropDownMenus()
                Call RefreshRequest()
            End If
            '--------------------------------------------

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Writes the site filter into the table. It loads ID, the given site field and QAFlag for
    ''' every row, sets each QAFlag to "--", clears it for rows whose site is in astrUserGroupSites,
    ''' then writes every changed row back through an explicit UPDATE keyed on ID. It returns False
    ''' when the table is empty or any step throws.
    ''' </summary>
    Private Function ResetTableBoringLogWithUserSiteGroup(ByVal strGivenTableName As String, ByVal strGivenFieldName As String) As Boolean
        Dim cnConnection As OleDbConnection = Nothing
        Try
            Dim strSQL As String = "SELECT ID, " & strGivenFieldName & ", QAFlag FROM " & strGivenTableName & " ORDER BY " & strGivenFieldName
            Dim adpResultTable As New OleDb.OleDbDataAdapter
            cnConnection = New OleDbConnection(strConnection)
            cnConnection.Open()
            adpResultTable.SelectCommand = New OleDbCommand(strSQL, cnConnection)
            ' An explicitly assigned UpdateCommand is kept by the command builder, so only inserts
            ' and deletes would be generated from the SELECT.
            cmdbCurrentDb = New OleDb.OleDbCommandBuilder(adpResultTable)
            '---------------------------------------------------------------
            adpResultTable.UpdateCommand = New OleDbCommand("Update [" + strGivenTableName + "] " + " SET [QAFlag] = @QAFlag " + " WHERE ID = @ID", cnConnection)
            ' OleDb parameters are positional, so they are added in the order their placeholders
            ' appear: QAFlag first, then ID.
            adpResultTable.UpdateCommand.Parameters.Add("@QAFlag", OleDbType.VarChar, 75, "QAFlag")
            Dim ID As OleDbParameter = adpResultTable.UpdateCommand.Parameters.Add("@ID", OleDbType.UnsignedInt, 0, "ID")
            ' The WHERE clause binds the row's originally loaded ID.
            ID.SourceVersion = DataRowVersion.Original
            '--------------------------------------------------------------->
            Dim dtbResultTable As New DataTable
            adpResultTable.Fill(dtbResultTable)

            If dtbResultTable Is Nothing Then
                cnConnection.Close()
                ResetTableBoringLogWithUserSiteGroup = False
                Exit Try
            End If
            ' With no rows there is nothing to filter, and the caller reports the group as
            ' invalid.
            If dtbResultTable.Rows.Count = 0 Then
                cnConnection.Close()
                ResetTableBoringLogWithUserSiteGroup = False
                Exit Try
            End If

            '-----------------------------------------
            Dim strTempGroupSiteID As String = ""
            Dim strTempBoringLogSiteID As String = ""

            Dim intBoringLogRowIndex As Integer
            Dim intUserSiteGroupIndex As Integer

            ' Every row starts out hidden, so sites that are not in the group stay flagged after
            ' the matching pass.
            For intBoringLogRowIndex = 0 To dtbResultTable.Rows.Count - 1
                dtbResultTable.Rows(intBoringLogRowIndex)("QAFlag") = "--"
            Next intBoringLogRowIndex

            ' Nested comparison of group sites against row SiteIDs (column 1), ignoring case.
            ' Example: group {"MW-1"} and rows with SiteID "mw-1" and "MW-2" leave the first row's
            ' QAFlag empty (visible) and the second "--". A row appearing in the group twice is
            ' simply cleared twice.
            For intUserSiteGroupIndex = 0 To astrUserGroupSites.Count - 1
                strTempGroupSiteID = astrUserGroupSites(intUserSiteGroupIndex).ToString.ToLower
                For intBoringLogRowIndex = 0 To dtbResultTable.Rows.Count - 1
                    strTempBoringLogSiteID = dtbResultTable.Rows(intBoringLogRowIndex)(1).ToString.ToLower
                    If strTempGroupSiteID = strTempBoringLogSiteID Then
                        dtbResultTable.Rows(intBoringLogRowIndex)("QAFlag") = ""
                    End If
                Next intBoringLogRowIndex
            Next intUserSiteGroupIndex

            '-------------------------------------------
            adpResultTable.Update(dtbResultTable)

            cnConnection.Close()

            ResetTableBoringLogWithUserSiteGroup = True

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If cnConnection IsNot Nothing Then cnConnection.Close()
            ResetTableBoringLogWithUserSiteGroup = False
        End Try
    End Function

    ''' <summary>
    ''' Offers to save edits first, because clearing the filters reloads the grid table.
    ''' </summary>
    Private Sub lnkClearFilters_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClearFilters.LinkClicked
        Try
            If (DataGridView1.ReadOnly = False) Then
                If UserWantToSaveTheChanges() Then
                    CommitTheChanges(False)
                End If
            End If

            Call ClearAllFilters()

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every filter control, then reloads the grid unfiltered. Any "Multiple Selection"
    ''' entries and their Tag SQL stay in the combos but are no longer selected.
    ''' </summary>
    Private Sub ClearAllFilters()

        Try
            txtTop.Text = ""
            txtBottom.Text = ""
            txtRemarks.Text = ""
            ' Each change of SelectedIndex can raise AllComboBox_SelectedIndexChanged, which
            ' refreshes when auto-refresh is on. The closing call still guarantees one unfiltered
            ' reload whatever that setting is.
            cboGroupName.SelectedIndex = -1
            cboSymbol.SelectedIndex = -1
            cboAccessories.SelectedIndex = -1
            cboColor.SelectedIndex = -1
            cboGroupName.SelectedIndex = -1
            cboLayerValues.SelectedIndex = -1
            cboMajor.SelectedIndex = -1
            cboMinor.SelectedIndex = -1
            cboMoisture.SelectedIndex = -1
            'first build a new data grid with all records
            Call RefreshDataGridWithNoFilters()
            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads every row with an empty or null QAFlag, ordered by site, type, top and bottom. It
    ''' rebuilds the command builder for this query so later Update calls write grid edits to
    ''' tBoringLog.
    ''' </summary>
    Private Sub RefreshDataGridWithNoFilters()
        Dim cnConnection As OleDbConnection = Nothing
        Try
            Dim strSQL As String = "SELECT * FROM tBoringLog  WHERE tBoringLog.QAFlag = '' or tBoringLog.QAFlag is NULL  ORDER BY tBoringLog.SiteID, tBoringLog.Type, tBoringLog.LayerTop, tBoringLog.LayerBottom"
            cnConnection = New OleDbConnection(strConnection)
            cnConnection.Open()
            adpCurrentQueryResult.SelectCommand = New OleDbCommand(strSQL, cnConnection)
            ' The builder must follow the SelectCommand just set, because it derives update
            ' statements from that query.
            cmdbCurrentDb = New OleDb.OleDbCommandBuilder(adpCurrentQueryResult)

            ' Clear drops the rows but keeps the columns, so Fill adds fresh rows into the same
            ' schema the grid is bound to.
            dtbResultTableShowOnGrid.Clear()
            adpCurrentQueryResult.Fill(dtbResultTableShowOnGrid)

            If dtbResultTableShowOnGrid Is Nothing Then
                cnConnection.Close()
                Exit Try
            End If

            ' Unbinding before rebinding makes the grid pick up the refilled table's view.
            DataGridView1.DataSource = Nothing
            Dim view As DataView
            view = dtbResultTableShowOnGrid.DefaultView
            DataGridView1.DataSource = view
            DataGridView1.Refresh()
            cnConnection.Close()
            Call InsertMessage("Total Records returned: " & dtbResultTableShowOnGrid.Rows.Count, False)

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If cnConnection IsNot Nothing Then cnConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Same as the unfiltered load, but the caller's fragment from CheckFilters is ANDed onto the
    ''' QAFlag condition.
    ''' </summary>
    Private Sub RefreshDataGridWithFilters(ByVal strGienFilterSQL As String)
        Dim cnConnection As OleDbConnection = Nothing
        Try
            ' Example: a fragment of " LayerTop >= 5" yields WHERE (QAFlag = '' or QAFlag is NULL)
            ' AND ( LayerTop >= 5), keeping the site filter in force.
            Dim strSQL As String = "SELECT * FROM tBoringLog  WHERE (tBoringLog.QAFlag = '' or tBoringLog.QAFlag is NULL) AND (" & strGienFilterSQL & ")  ORDER BY tBoringLog.SiteID, tBoringLog.Type, tBoringLog.LayerTop, tBoringLog.LayerBottom"
            cnConnection = New OleDbConnection(strConnection)
            cnConnection.Open()
            adpCurrentQueryResult.SelectCommand = New OleDbCommand(strSQL, cnConnection)
            cmdbCurrentDb = New OleDb.OleDbCommandBuilder(adpCurrentQueryResult)

            dtbResultTableShowOnGrid.Clear()
            adpCurrentQueryResult.Fill(dtbResultTableShowOnGrid)
            If dtbResultTableShowOnGrid Is Nothing Then
                cnConnection.Close()
                Exit Try
            End If

            Dim view As DataView
            view = dtbResultTableShowOnGrid.DefaultView
            ' Filtering happens in the SQL, so any row filter left on the shared default view is
            ' cleared.
            view.RowFilter = ""
            DataGridView1.DataSource = view
            cnConnection.Close()
            Call InsertMessage("Total Records returned: " & dtbResultTableShowOnGrid.Rows.Count, False)
            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            If cnConnection IsNot Nothing Then cnConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when FinalScanDatagrid reports changes and the user answers Yes. A scan
    ''' failure, no changes, a No answer or any exception all return False, so nothing is written
    ''' without consent.
    ''' </summary>
    Private Function UserWantToSaveTheChanges() As Boolean
        Try

            Dim blnFoundChanges As Boolean = False

            ' The scan takes both the grid and its bound table and reports through
            ' blnFoundChanges.
            If FinalScanDatagrid(DataGridView1, dtbResultTableShowOnGrid, blnFoundChanges) = False Then
                UserWantToSaveTheChanges = False
                Exit Try
            End If

            If blnFoundChanges = False Then
                UserWantToSaveTheChanges = False
                Exit Try
            End If

            Dim strMSGResult As DialogResult
            strMSGResult = MessageBox.Show("Do you want to save all the changes?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If strMSGResult = DialogResult.Yes Then
                UserWantToSaveTheChanges = True
            Else
                UserWantToSaveTheChanges = False
            End If

            Exit Try
        Catch ex As Exception
            ' Errors are not shown here; the answer simply counts as "do not save".
            UserWantToSaveTheChanges = False
        End Try
    End Function

    ''' <summary>
    ''' Offers to save edits first, because the refresh clears the grid table.
    ''' </summary>
    Private Sub lnkRefresh_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkRefresh.LinkClicked
        Try
            If (DataGridView1.ReadOnly = False) Then
                If UserWantToSaveTheChanges() Then
                    CommitTheChanges(False)
                End If
            End If
            Call RefreshRequest()

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the filter fragment from the current controls and reloads the grid with or without
    ''' it. Invalid numeric input leaves the grid unchanged.
    ''' </summary>
    Private Sub RefreshRequest()
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim strFilterSQL As String = ""

            ' CheckFilters has already warned the user about bad input.
            If CheckFilters(strFilterSQL) = False Then Exit Try

            If Len(strFilterSQL) = 0 Then
                'no filters -> show all records
                Call RefreshDataGridWithNoFilters()
            Else
                Call RefreshDataGridWithFilters(strFilterSQL)
            End If

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Joins every active filter with " AND " into strReturnFiltersInSQL. An empty result means no
    ''' filter, and False means invalid input. Example: top "5" and Major "SAND" give " LayerTop
    ''' &gt;= 5 AND  tBoringLog.Major = 'SAND' ".
    ''' </summary>
    Private Function CheckFilters(ByRef strReturnFiltersInSQL As String) As Boolean
        Try
            strReturnFiltersInSQL = ""
            Dim strFilterUnit As String = ""

            ' Depth filters are checked with IsNumeric before their text is placed unquoted into
            ' the SQL.
            If Len(Me.txtTop.Text) > 0 Then
                If IsNumeric(Me.txtTop.Text) = False Then
                    MessageBox.Show("Layer top must be a numeric value.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CheckFilters = False
                    Exit Try
                End If
                ' Layer top is a lower bound on LayerTop, inclusive.
                strFilterUnit = " LayerTop >= " & Me.txtTop.Text
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If Len(Me.txtBottom.Text) > 0 Then
                If IsNumeric(Me.txtBottom.Text) = False Then
                    MessageBox.Show("Layer bottom must be a numeric value.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    CheckFilters = False
                    Exit Try
                End If
                ' Layer bottom is an upper bound on LayerBottom, inclusive.
                strFilterUnit = " LayerBottom <= " & Me.txtBottom.Text
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            ' Each combo contributes its clause only when GetComboBoxSelection returns True.
            ' strFilterUnit is overwritten on every call, so a stale clause is never appended.
            If GetComboBoxSelection(cboMajor, " tBoringLog.Major", strFilterUnit) Then
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If GetComboBoxSelection(cboMinor, " tBoringLog.Minor", strFilterUnit) Then
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If GetComboBoxSelection(cboMoisture, " tBoringLog.Moisture", strFilterUnit) Then
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If GetComboBoxSelection(cboColor, " tBoringLog.Color", strFilterUnit) Then
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If GetComboBoxSelection(cboAccessories, " tBoringLog.OtherModifier", strFilterUnit) Then
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If GetComboBoxSelection(cboLayerValues, " tBoringLog.Layer", strFilterUnit) Then
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If GetComboBoxSelection(cboGroupName, " tBoringLog.GroupName", strFilterUnit) Then
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If GetComboBoxSelection(cboSymbol, " tBoringLog.GroupSymbol", strFilterUnit) Then
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            If Me.txtRemarks.Text = "" Then
            Else
                ' Remarks match as a prefix on Notes with Like and a trailing %, with single
                ' quotes doubled so the text stays inside the SQL literal.
                strFilterUnit = " tBoringLog.Notes Like '" & Replace(Me.txtRemarks.Text, "'", "''") & "%' "
                If Len(strReturnFiltersInSQL) = 0 Then
                    strReturnFiltersInSQL = strFilterUnit
                Else
                    strReturnFiltersInSQL = strReturnFiltersInSQL & " AND " & strFilterUnit
                End If
            End If

            CheckFilters = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckFilters = False
        End Try
    End Function

    ''' <summary>
    ''' Turns a combo's selection into one SQL clause. It returns False for no items, no selection
    ''' or the "----" separator. It returns the stored Tag SQL for the "Multiple Selection" entry at
    ''' index 0, and otherwise an equality on the text with quotes doubled.
    ''' </summary>
    Private Function GetComboBoxSelection(ByVal objGivenComboBox As System.Windows.Forms.ComboBox, ByVal strGivenPreText As String, ByRef strReturnText As String) As Boolean
        Try
            strReturnText = ""
            If objGivenComboBox.Items.Count = 0 Then
                'do nothing
                Return False
            ElseIf objGivenComboBox.SelectedIndex = -1 Then
                'do nothing
                Return False
            ElseIf objGivenComboBox.SelectedItem.ToString = "----" Then
                'do nothing
                Return False
            ElseIf (objGivenComboBox.SelectedIndex = 0 AndAlso (objGivenComboBox.Tag Is Nothing) = False AndAlso objGivenComboBox.SelectedItem.ToString = "Multiple Selection") Then
                ' The Tag holds the clause returned by the multi-value dialog in
                ' SelectMultipleFixed8Fields, so it is used as-is.
                strReturnText = objGivenComboBox.Tag.ToString
            ElseIf Len(objGivenComboBox.Text) = 0 Then
                ' A selected blank value matches both empty and null cells.
                strReturnText = "(" & strGivenPreText & " = '" & objGivenComboBox.Text & "' OR " & strGivenPreText & " IS NULL)"
            Else
                ' Example: O'Brien becomes tBoringLog.Color = 'O''Brien' .
                strReturnText = strGivenPreText & " = '" & Replace(objGivenComboBox.Text, "'", "''") & "' "
            End If
            GetComboBoxSelection = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            GetComboBoxSelection = False
        End Try
    End Function

    ''' <summary>
    ''' Shared handler for the eight field links. The link's Tag names the tBoringLog column; it
    ''' picks the matching combo and its remembered-selection slot, wraps every real value of that
    ''' combo as a valid-value entry, and opens the multi-value picker.
    ''' </summary>
    Private Sub Link_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMoisture.LinkClicked, lnkAccessories.LinkClicked, lnkMinor.LinkClicked, lnkColor.LinkClicked, lnkMajor.LinkClicked, lnkLayerValue.LinkClicked, lnkGroupName.LinkClicked, lnkSymbol.LinkClicked
        Try
            Dim aValidValueList As New ArrayList
            Dim intcounter As Integer
            Dim objValidValueList As EltaTix.clsValidValueList
            ' Tag is read through late binding, so each of the eight links must carry a Tag.
            Dim strFieldName As String = sender.tag.ToString
            Dim cboTargetCombo As ComboBox
            cboTargetCombo = cboLayerValues
            Dim intLinkIndex As Integer = -1
            ' Slots 1 to 7 follow the named columns. Any other tag, including "Layer", falls into
            ' slot 8 with the layer combo.
            Select Case strFieldName
                Case "Major"
                    cboTargetCombo = cboMajor
                    intLinkIndex = 1
                Case "Minor"
                    cboTargetCombo = cboMinor
                    intLinkIndex = 2
                Case "Color"
                    cboTargetCombo = cboColor
                    intLinkIndex = 3
                Case "Moisture"
                    cboTargetCombo = cboMoisture
                    intLinkIndex = 4
                Case "GroupName"
                    cboTargetCombo = cboGroupName
                    intLinkIndex = 5
                Case "GroupSymbol"
                    cboTargetCombo = cboSymbol
                    intLinkIndex = 6
                Case "OtherModifier"
                    cboTargetCombo = cboAccessories
                    intLinkIndex = 7
                Case Else 'layer
                    cboTargetCombo = cboLayerValues
                    intLinkIndex = 8
            End Select

            ' The marker entries are inserted by SelectMultipleFixed8Fields and are not column
            ' values, so they are left out of the list offered to the picker.
            For intcounter = 0 To cboTargetCombo.Items.Count - 1
                '--make sure "multiple selection" and "----" is not treated as a valid value
                If cboTargetCombo.Items(intcounter).ToString <> "Multiple Selection" Then
                    If cboTargetCombo.Items(intcounter).ToString <> "----" Then
                        objValidValueList = New EltaTix.clsValidValueList
                        objValidValueList.FieldValidValue = cboTargetCombo.Items(intcounter)
                        objValidValueList.FieldName = strFieldName
                        objValidValueList.FieldTableName = "tBoringLog"
                        aValidValueList.Add(objValidValueList)
                    End If
                End If
            Next
            '-------------------------------------------------------
            SelectMultipleFixed8Fields(cboTargetCombo, intLinkIndex, strFieldName, "system.string", aValidValueList)
            '-------------------------------------------------------
            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the multi-value filter dialog for one column, seeded with the combo's values and this
    ''' link's previous picks. One picked value selects that item. Several picked values select a
    ''' "Multiple Selection" entry whose Tag carries the dialog's SQL. No picked values clear the
    ''' selection. Changing the selection triggers the usual refresh.
    ''' </summary>
    Private Sub SelectMultipleFixed8Fields(ByRef objGivenFieldValueComboBox As System.Windows.Forms.ComboBox, ByVal intGivenLinkIndex As Integer, ByVal strGivenFieldName As String, ByVal strGivenFieldFormat As String, ByRef aGivenFieldValueList As ArrayList)
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim intTotalItemNumber As Integer = objGivenFieldValueComboBox.Items.Count

            ' A combo without values (for example, no non-null values among the visible rows) has
            ' nothing to pick from.
            If (intTotalItemNumber = 0) Then
                Call InsertMessage("Field [" & strGivenFieldName & "] is empty.", False)
                Exit Try
            End If

            Dim frmNewFilterForm As New frmQueryAdvancedFilterFlag
            '---set up----------------------
            frmNewFilterForm.SelectedTableName = "tBoringLog"
            frmNewFilterForm.SelectedFieldName = strGivenFieldName
            frmNewFilterForm.SelectedFieldFormat = strGivenFieldFormat
            frmNewFilterForm.UserPrepopulatedValidValueListCollection = aGivenFieldValueList
            ' Case numbers match the link indexes assigned in Link_LinkClicked.
            Select Case intGivenLinkIndex
                Case 1
                    frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed1
                Case 2
                    frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed2
                Case 3
                    frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed3
                Case 4
                    frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed4
                Case 5
                    frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed5
                Case 6
                    frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed6
                Case 7
                    frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed7
                Case Else
                    frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelectionFixed8
            End Select
            '---------------------------------
            frmNewFilterForm.ShowDialog()
            '--------------------------------------------
            'after the user selects the value
            '-----------------------------------------
            If (frmNewFilterForm.UserCanceled = True) Then
                ' Cancel leaves the combo, its Tag and the remembered picks untouched.
                Exit Try
            End If

            '--------add the field ----

            If frmNewFilterForm.SelectedMutipleValuesTotalNumbers > 0 Then
                ' A single value is applied as a plain equality by locating it among the combo
                ' items.
                If (frmNewFilterForm.SelectedMutipleValuesTotalNumbers = 1) Then
                    'the total selected value is only ONE
                    Dim intJ As Integer = 0
                    For intJ = 0 To intTotalItemNumber - 1
                        If (frmNewFilterForm.SelectedSingleFieldValue = objGivenFieldValueComboBox.Items(intJ).ToString) Then
                            objGivenFieldValueComboBox.SelectedIndex = intJ
                            Exit Try
                        End If
                    Next intJ
                    ' If the value is not found among the items, the selection stays as it was.
                    Exit Try
                Else
                    'the total selected value is more than ONE
                    If objGivenFieldValueComboBox.Items(0).ToString = "Multiple Selection" Then
                        ' The entry already exists, so only the Tag SQL is replaced. The
                        ' remembered picks below are updated only in this multi-value branch.
                        objGivenFieldValueComboBox.Tag = frmNewFilterForm.SelectedFieldSQL.ToString
                        objGivenFieldValueComboBox.SelectedIndex = 0
                    Else
                        ' Inserting "----" first and "Multiple Selection" second leaves "Multiple
                        ' Selection" at index 0 and the separator at 1, the order
                        ' GetComboBoxSelection checks for.
                        objGivenFieldValueComboBox.Items.Insert(0, "----")
                        objGivenFieldValueComboBox.Items.Insert(0, "Multiple Selection")
                        objGivenFieldValueComboBox.Tag = frmNewFilterForm.SelectedFieldSQL.ToString
                        objGivenFieldValueComboBox.SelectedIndex = 0
                    End If
                    '-------------------------------------------
                    Select Case intGivenLinkIndex
                        Case 1
                            aPreviousSelectionFixed1 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                        Case 2
                            aPreviousSelectionFixed2 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                        Case 3
                            aPreviousSelectionFixed3 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                        Case 4
                            aPreviousSelectionFixed4 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                        Case 5
                            aPreviousSelectionFixed5 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                        Case 6
                            aPreviousSelectionFixed6 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                        Case 7
                            aPreviousSelectionFixed7 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                        Case Else
                            aPreviousSelectionFixed8 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                    End Select
                    '-------------------------------------------
                End If

            Else
                ' Zero picked values removes this column's filter.
                objGivenFieldValueComboBox.SelectedIndex = -1
            End If
            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Routes status-bar clicks. The back and next panels browse the message ring, a double-click
    ''' on the message panel copies the whole ring, and the panel at index 4 or any panel tagged
    ''' "Trafic" opens the editing menu. Exceptions are ignored.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Dim intTemp As Integer
        Dim strTempMsg As String
        Try
            If e.StatusBarPanel Is stpBack Then
                Call ShowLastMessage()

            ElseIf e.StatusBarPanel Is stpNext Then
                Call ShowNextMessage()

            ElseIf e.StatusBarPanel Is stpMessage Then

                ' Joins every non-empty slot in array order, each preceded by a line break. After
                ' the ring has wrapped, this order is not chronological.
                If e.Clicks = 2 Then
                    strTempMsg = ""
                    For intTemp = 0 To UBound(strAllMsgs)
                        If Len(strAllMsgs(intTemp)) > 0 Then
                            strTempMsg = strTempMsg & vbCrLf & strAllMsgs(intTemp)
                        End If
                    Next intTemp
                    Clipboard.SetDataObject(strTempMsg)
                End If
            ElseIf e.StatusBarPanel Is StatusBar1.Panels.Item(4) Then
                ' The editing indicator is found either by position or by the "Trafic" tag that
                ' cmnuStart and cmnuStop give their replacement panel.
                ctxEditing.Show(Me.StatusBar1, New Point(e.X, e.Y))
            Else
                If e.StatusBarPanel.Tag.ToString = "Trafic" Then
                    ctxEditing.Show(Me.StatusBar1, New Point(e.X, e.Y))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Stores a message in the ring and shows it. Errors are prefixed with a running number. After
    ''' writing, the shown index points at the new message and the write index moves one slot on.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Wrap: when the write index reaches 50, (50 Mod 49) - 1 = 0, so the oldest slot 0 is
        ' overwritten next.
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        If blnIsItAError = True Then
            intErrMsgCount = intErrMsgCount + 1
            ' Example: the third error ever logged is stored as "Error (3): " followed by the
            ' text.
            strAllMsgs(intAllMsgCount) = "Error (" & CStr(intErrMsgCount) & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        '                    
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        'now  the  "next" point to the position right after the latest message
        intMsgIndex = intAllMsgCount
        ' Advanced after display so the shown index and the next write slot stay one apart.
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Steps to the previous slot, wrapping from 0 to 49. It moves only when that slot holds text,
    ''' so before the ring has filled, going back from slot 0 does nothing.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intTempMsgIndex As Integer

        intTempMsgIndex = intMsgIndex
        If intTempMsgIndex = 0 Then
            intTempMsgIndex = UBound(strAllMsgs)
        Else
            intTempMsgIndex = intTempMsgIndex - 1
        End If

        ' Both checks are needed: unused slots are Nothing, and skipped slots must not blank the
        ' panel.
        If Not (strAllMsgs(intTempMsgIndex) Is Nothing) Then
            If Len(strAllMsgs(intTempMsgIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intTempMsgIndex)
                intMsgIndex = intTempMsgIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps to the following slot, wrapping from 49 to 0, and stops at the first empty slot, so it
    ''' cannot pass the newest message until the ring has wrapped.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intTempMsgIndex As Integer

        intTempMsgIndex = intMsgIndex
        If intTempMsgIndex = UBound(strAllMsgs) Then
            intTempMsgIndex = 0
        Else
            intTempMsgIndex = intTempMsgIndex + 1
        End If
        If Not (strAllMsgs(intTempMsgIndex) Is Nothing) Then
            If Len(strAllMsgs(intTempMsgIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intTempMsgIndex)
                intMsgIndex = intTempMsgIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the menu item matching the grid's current state is enabled: Start when read-only, Stop
    ''' while editing.
    ''' </summary>
    Private Sub ctxEditing_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxEditing.Popup
        Try
            If DataGridView1.ReadOnly = True Then
                cmnuStart.Enabled = True
                cmnuStop.Enabled = False
            Else
                cmnuStart.Enabled = False
                cmnuStop.Enabled = True

            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Turns on grid editing and swaps the indicator at index 4 for a green "Trafic" panel. Edits
    ''' stay in the bound table until a save.
    ''' </summary>
    Private Sub cmnuStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuStart.Click
        Try
            DataGridView1.ReadOnly = False
            '----------------------------------------------------------
            StatusBar1.Panels.RemoveAt(4)
            Dim stpPanel As New StatusBarPanel
            stpPanel.Icon = stpGreen.Icon
            stpPanel.MinWidth = 18
            stpPanel.Width = 18
            stpPanel.Tag = "Trafic"
            StatusBar1.Panels.Add(stpPanel)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ends editing with a red indicator, then either saves pending edits or reloads the grid from
    ''' the database.
    ''' </summary>
    Private Sub cmnuStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuStop.Click
        Try

            DataGridView1.ReadOnly = True
            '----------------------------------------------------------
            StatusBar1.Panels.RemoveAt(4)
            Dim stpPanel As New StatusBarPanel
            stpPanel.Icon = stpRed.Icon
            stpPanel.MinWidth = 18
            stpPanel.Width = 18
            stpPanel.Tag = "Trafic"
            StatusBar1.Panels.Add(stpPanel)

            ' Declining the save refreshes the grid, which throws away the unsaved edits held in
            ' the bound table.
            If UserWantToSaveTheChanges() Then
                CommitTheChanges(False)
            Else
                Call RefreshRequest()
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Opens the extra-options menu at the left-click point, offset by one pixel inside the button.
    ''' </summary>
    Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
        Dim intTempX, intTempY As Integer

        Try
            btnOptions.Focus()
            If e.Button = Windows.Forms.MouseButtons.Left Then
                intTempX = e.X
                intTempY = e.Y
                ctxMoreOptions.Show(Me.btnOptions, New Point(intTempX + 1, intTempY + 1))
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Layer on the selected grid rows to the text in cboAssignLayer and writes the bound
    ''' table straight to the database. That Update also writes any other pending edits in the
    ''' table. The confirmation is asked before checking that rows are selected.
    ''' </summary>
    Private Sub lnkAssignLayer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAssignLayer.LinkClicked
        Try
            Me.SuspendLayout()

            Dim strNewLayerValue As String = cboAssignLayer.Text
            Dim strAssignLayermsg As DialogResult

            strAssignLayermsg = MessageBox.Show("Assign the layer value of the selected records to " & strNewLayerValue & "?" & vbCrLf & "Please be aware that all the changes will be committed to the table permanently.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If strAssignLayermsg = Windows.Forms.DialogResult.No Then
                Exit Try
            End If

            ' Without selected rows there is nothing to change, even after the user confirmed.
            If DataGridView1.SelectedRows.Count = 0 Then
                MessageBox.Show("No records are selected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Try
            End If

            Dim arraySelectedRecordIDs As New ArrayList
            arraySelectedRecordIDs.Clear()

            Dim index1 As Integer
            For index1 = 0 To (DataGridView1.SelectedRows.Count - 1)
                ' IDs are compared as strings, so the match below relies on ID text and not on row
                ' position in the grid, which may be sorted differently from the table.
                arraySelectedRecordIDs.Add(DataGridView1.SelectedRows.Item(index1).Cells("ID").Value.ToString)
            Next index1

            Dim intTableIndex As Integer
            Dim intIDIndex As Integer
            Dim strIDInTable As String

            Dim rowTable As DataRow

            ' An empty entry or the word NULL in any case assigns Nothing to Layer instead of
            ' storing the text.
            If Len(strNewLayerValue) = 0 Or strNewLayerValue.ToUpper = "NULL" Then
                'if the user input any empty value, set the layer value to NULL in the table.
                '----------------------------------------------------------------------------
                For intTableIndex = dtbResultTableShowOnGrid.Rows.Count - 1 To 0 Step -1
                    ' For each table row, the inner loop stops at the first selected ID that
                    ' matches. Example: selected IDs 12 and 40 change exactly those two rows.
                    rowTable = dtbResultTableShowOnGrid.Rows(intTableIndex)
                    strIDInTable = rowTable("ID").ToString()
                    For intIDIndex = 0 To arraySelectedRecordIDs.Count - 1
                        If strIDInTable = arraySelectedRecordIDs.Item(intIDIndex).ToString Then
                            rowTable("Layer") = Nothing
                            Exit For
                        End If
                    Next intIDIndex
                Next intTableIndex
            Else
                'if the user input any non-zero lenth value , set the layer to the new value
                '----------------------------------------------------------------------------
                For intTableIndex = dtbResultTableShowOnGrid.Rows.Count - 1 To 0 Step -1
                    rowTable = dtbResultTableShowOnGrid.Rows(intTableIndex)
                    strIDInTable = rowTable("ID").ToString()
                    For intIDIndex = 0 To arraySelectedRecordIDs.Count - 1
                        If strIDInTable = arraySelectedRecordIDs.Item(intIDIndex).ToString Then
                            rowTable("Layer") = strNewLayerValue
                            Exit For
                        End If
                    Next intIDIndex
                Next intTableIndex
            End If


            ' Uses the command builder created for the current grid query; the new values are not
            ' added to the layer combos until the next RefreshDropDownMenus.
            adpCurrentQueryResult.Update(dtbResultTableShowOnGrid)
            Call InsertMessage("Layer value changed: " & arraySelectedRecordIDs.Count, False)

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Manual save always asks for confirmation first.
    ''' </summary>
    Private Sub cmnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSave.Click
        CommitTheChanges(True)
    End Sub

    ''' <summary>
    ''' Writes every added, changed or deleted row of the grid table through the shared adapter. The
    ''' confirmation appears only when blnGivenAskUser is True; callers pass False after
    ''' UserWantToSaveTheChanges has already asked.
    ''' </summary>
    Private Sub CommitTheChanges(ByVal blnGivenAskUser As Boolean, Optional ByVal strGivenMsg As String = "")
        Try
            If (blnGivenAskUser = True) Then
                Dim strSaveMSG As DialogResult
                strSaveMSG = MessageBox.Show(strGivenMsg & vbCrLf & "Please be aware that all the changes will be committed to the table permanently.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If strSaveMSG = Windows.Forms.DialogResult.No Then
                    Exit Try
                End If
            End If

            ' The adapter's commands come from the builder attached to the last grid query, so
            ' this must follow a grid refresh and not a combo load.
            adpCurrentQueryResult.Update(dtbResultTableShowOnGrid)

            Call InsertMessage("Changes are saved.", False)

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a location-group file from the SiteIDs of the selected grid rows and registers it in
    ''' the project's location meta. The name comes from a text prompt and the path from a save
    ''' dialog.
    ''' </summary>
    Private Sub cmnuSaveAsNewGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveAsNewGroup.Click
        Try

            If DataGridView1.SelectedRows.Count = 0 Then
                MessageBox.Show("Please select the rows you want to save as a new location group.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If

            Dim objfrmAskForUserTextInput As New frmAskForUserTextInput
            'show the user the window to let user fill in the group name
            objfrmAskForUserTextInput.UserPredefinedTitle = "Location Group"
            objfrmAskForUserTextInput.UserPredefinedLabel = "Please enter a name for the new location group."
            objfrmAskForUserTextInput.ShowDialog()
            If objfrmAskForUserTextInput.UserCanceled = True Then
                Exit Try
            End If
            '--------------------------------------
            'study the user input here
            Dim strNewGroupName As String = objfrmAskForUserTextInput.UserInputText

            ' An empty name stops here, before any file is created.
            If Len(strNewGroupName) = 0 Then
                MessageBox.Show("Please enter a valid group name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If
            '------------------------------------------
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Create a new location group based on current user selection"
                .Filter = "XML File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' The group name becomes the default file name, with .xml added.
                .FileName = strNewGroupName & ".xml"
            End With


            If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then
                Exit Try
            End If

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            Dim strNewGroupPath As String = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            If MakeCopyFromTemplate_LocationGroupSingle(strNewGroupPath) = False Then
                Exit Try
            End If

            Dim arrayTempAddLocation As New ArrayList
            arrayTempAddLocation.Clear()

            Dim intIndex As Integer
            ' Selected rows whose SiteID is Nothing, DBNull or empty are skipped. Every other
            ' selected row adds one location, with no de-duplication, so two rows of the same site
            ' add it twice.
            Dim oTempLocation As EltaTix.clsLocation

            For intIndex = 0 To DataGridView1.SelectedRows.Count - 1
                ' SelectedRows is a collection of DataGridViewRow
                If DataGridView1.SelectedRows.Item(intIndex).Cells("SiteID").Value Is Nothing Then
                ElseIf DataGridView1.SelectedRows.Item(intIndex).Cells("SiteID").Value Is System.DBNull.Value Then
                ElseIf Len(DataGridView1.SelectedRows.Item(intIndex).Cells("SiteID").Value.ToString) = 0 Then
                Else
                    oTempLocation = New EltaTix.clsLocation(DataGridView1.SelectedRows.Item(intIndex).Cells("SiteID").Value.ToString)
                    arrayTempAddLocation.Add(oTempLocation)
                End If

            Next intIndex
            ' Metadata ties the group to the current database path, which
            ' populateLocationGroupList later uses to decide whether the group is listed.
            Dim objGroup As New EltaTix.clsGeneralGroup

            objGroup.GroupListName = strNewGroupName
            objGroup.GroupListPath = strNewGroupPath
            objGroup.GroupListCalibrated = False
            objGroup.GroupListAsDefault = False
            objGroup.GroupListAsLibrary = False
            objGroup.GroupListAsShared = False
            objGroup.DataSetPath = MyProject.ProjectCurrentSelectedDB
            objGroup.GroupDescription = "Based on table tBoringLog"
            objGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

            ' The meta entry is written only after the group file has been saved, and the change
            ' signal is sent only after both have succeeded. The site-group combo of this form is
            ' not reloaded.
            If SaveLocationGroupSingle(arrayTempAddLocation, True, strNewGroupPath, objGroup, False) = True Then
                'save it into the meta
                If InsertAndSaveSingleGroupListToMeta("LocationListMeta", objGroup, MyProject.MetaLocationTemplate) = True Then
                    'show the message
                    Call InsertMessage("New Location Group is saved as: " & strNewGroupPath, False)
                    '-----------------------------------------------------
                    SendSignal_WhenLocationChanges()
                End If
            End If

            Exit Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Exports the filtered rows joined with sample-location coordinates to a shapefile. It copies
    ''' the filtered rows into a temp table, joins coordinates into a second temp table, writes that
    ''' table as a .DBF beside the chosen path, then calls Table2Arc. It runs only when the project
    ''' database type index is 0.
    ''' </summary>
    Private Sub cmnuExportToArc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToArc.Click
        '1. check database type
        If (MyProject.ProjectCurrentSelectedDBTypeIndex <> 0) Then
            MessageBox.Show("This feature is only available on an Access database currently.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        With SaveFileDialog1
            .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaGIS)
            .Title = "Save query result as a Shape file"
            .Filter = "ESRI ArcGIS shapefile (*.shp)|*.shp"
            .FilterIndex = 1
            .FileName = ""
        End With

        Dim blnIsSHPNameLongerThan8 As Boolean
        Dim strSHPFilePath As String
        Dim strSHPFolder As String
        Dim strSHPFileName As String
        Dim strDBFFilePath As String
        Dim strDBFFullPath As String
        Dim strSHPFullPath As String

        Dim strSQL As String
        Dim strConnString As String
        Dim strTempErrMsg As String
        Dim strTempTargetTable As String
        Dim strSourceTable As String

        If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Try
            strSHPFullPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
            strSHPFolder = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)
            strSHPFileName = System.IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
            ' The attribute file name is the chosen name with the .DBF extension, in the chosen
            ' folder.
            strDBFFullPath = strSHPFolder & "\" & strSHPFileName & ".DBF"

            strSHPFilePath = strDBFFullPath

            ' Names longer than eight characters are written under their first eight. Example:
            ' "boringresult" writes "boringre.DBF", which is renamed to "boringresult.DBF" after
            ' Table2Arc succeeds.
            If Len(strSHPFileName) > 8 Then
                blnIsSHPNameLongerThan8 = True
                strSHPFilePath = strSHPFolder & "\" & Mid(strSHPFileName, 1, 8) & ".DBF"
            Else
                blnIsSHPNameLongerThan8 = False
                strSHPFilePath = strDBFFullPath
            End If
            strDBFFilePath = System.IO.Path.GetFileName(strSHPFilePath)

            ' Any earlier file with the written name is removed before the SELECT INTO creates it.
            If File.Exists(strSHPFilePath) Then
                File.Delete(strSHPFilePath)
            End If

            strSQL = ""
            strTempErrMsg = ""
            strTempTargetTable = TEMPTABLENAME & "ShapeFile"
            strSourceTable = TEMPTABLENAME & "BoringLog"
            ' Applies the current filter controls, not the grid contents, so the export matches
            ' what a refresh would show.
            If (ExportSelectedRecordsFromTabletBoringLogToTable(strSourceTable) = False) Then
                Call InsertMessage(strTempErrMsg, True)
                Exit Try
            End If

            ' The LEFT JOIN keeps rows without a tSampleLocation entry; their coordinate columns
            ' come out null.
            strSQL = "SELECT " & strSourceTable & ".*, " & " [tSamplelocation].[northcoordinate], [tSamplelocation].[eastcoordinate] " & " INTO " & strTempTargetTable & " FROM [" & strSourceTable & "] LEFT JOIN [tSampleLocation] ON [" & strSourceTable & "].SiteID = tSampleLocation.SiteID; "

            If CreateTableSilentlyInAccess(strSQL, strTempTargetTable, MyProject.ProjectCurrentSelectedDB, strTempErrMsg) = False Then
                Call InsertMessage(strTempErrMsg, True)
                Exit Try
            End If
            '------------------------------------------------------------

            '-------------------------------------------------------------
            g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
            strConnString = g_objConnString.ConnectionString
            Dim cn As New OleDbConnection(strConnString)
            cn.Open()
            Dim cmd As New OleDbCommand
            Try
                cmd.Connection = cn
                ' SELECT INTO an external database target in the project connection writes the
                ' temp table as a .DBF file in the chosen folder.
                cmd.CommandText = "SELECT * INTO [dBase IV; DATABASE=" & strSHPFolder & "].[" & strDBFFilePath & "] FROM " & strTempTargetTable
                cmd.ExecuteNonQuery()
            Catch exp As Exception
                Call InsertMessage(Err.Description, True)
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The Finally still closes the connection before the method exits.
                Exit Sub
            Finally
                cn.Close()
            End Try
            '-------------------------------------------------------------

            If Table2Arc(MyProject.ProjectCurrentSelectedDB, strSHPFolder, strSHPFileName, strTempTargetTable) = True Then
                MessageBox.Show("The query result was exported successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Call InsertMessage("The query result was exported to ESRI shapefile at " & strSHPFullPath, False)
                ' The rename happens only on success; on failure the truncated file stays as
                ' written.
                If blnIsSHPNameLongerThan8 = True Then
                    If File.Exists(strDBFFullPath) Then File.Delete(strDBFFullPath)
                    System.IO.File.Move(strSHPFilePath, strDBFFullPath)
                End If
            End If

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

    End Sub
    ''' <summary>
    ''' Same filtered copy and coordinate join as the shapefile export, with CoordinateSystem added,
    ''' but the result stays in the database as TEMPTABLENAME plus "LithoResult".
    ''' </summary>
    Private Sub cmnuExportToEI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportToEI.Click
        Try
            Dim strSQL As String = ""
            Dim strTempErrMsg As String = ""

            Dim strTempTargetTable As String = TEMPTABLENAME & "LithoResult"

            Dim strSourceTable As String = TEMPTABLENAME & "BoringLog"
            If (ExportSelectedRecordsFromTabletBoringLogToTable(strSourceTable) = False) Then
                Call InsertMessage(strTempErrMsg, True)
                Exit Try
            End If

            ' Left join on SiteID, so rows without a sample location keep null coordinates.
            strSQL = "SELECT " & strSourceTable & ".*, " & " [tSamplelocation].[northcoordinate], [tSamplelocation].[eastcoordinate], [tSamplelocation].[CoordinateSystem] " & " INTO " & strTempTargetTable _
                           & " FROM [" & strSourceTable & "] LEFT JOIN [tSampleLocation] ON [" & strSourceTable & "].SiteID = tSampleLocation.SiteID; "

            If CreateTableSilentlyInAccess(strSQL, strTempTargetTable, MyProject.ProjectCurrentSelectedDB, strTempErrMsg) = False Then
                Call InsertMessage(strTempErrMsg, True)
                Exit Try
            End If

            Call InsertMessage("The query result was exported to table " & strTempTargetTable & " and ready to be used by EnviroInsite.", False)

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuExportToGi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportToGi.Click
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the filtered rows plus well attributes into a new table named by the user.
    ''' </summary>
    Private Sub cmnuExportToTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuExportToTable.Click
        Try
            Dim strTemp As String = ""
            Dim objfrmAskForUserTextInput As New frmAskForUserTextInput

            'show the user the window to let user fill in the table name
            objfrmAskForUserTextInput.UserPredefinedTitle = "Boring Log Table"
            objfrmAskForUserTextInput.UserPredefinedLabel = "Please enter a name for the new table."

            objfrmAskForUserTextInput.ShowDialog()

            'after the user enters the table name
            If objfrmAskForUserTextInput.UserCanceled = True Then Exit Try

            '--------------------------------------
            'study the user input here
            strTemp = objfrmAskForUserTextInput.UserInputText

            If Len(strTemp) = 0 Then
                MessageBox.Show("Please enter a valid table name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Try
            End If


            ' A success message appears only when the table was created; failures are reported
            ' inside the export routine.
            If ExportSelectedRecordsFromTabletBoringLogToTable(strTemp) = True Then
                Call InsertMessage("Result is exported to table " & strTemp, False)
            End If
            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Two-step export. The current filters copy matching rows into tBoringLog_Dynamic, which is
    ''' then left-joined to twell on SiteID into the given table with well attributes and elevations
    ''' added. The result of the second create is returned.
    ''' </summary>
    Private Function ExportSelectedRecordsFromTabletBoringLogToTable(ByVal strGivenTableName As String) As Boolean
        Try
            Dim strFilterSQL As String = ""
            ' Invalid filter input aborts the export just as it aborts a refresh.
            If CheckFilters(strFilterSQL) = False Then
                ExportSelectedRecordsFromTabletBoringLogToTable = False
                Exit Try
            End If

            'Dynamically join the well table
            Dim strTargetTable As String

            Dim strTempTable As String = ""

            If Len(strFilterSQL) = 0 Then
                'no filters -> show all records
                strTempTable = "SELECT tBoringLog.* INTO tBoringLog_Dynamic FROM tBoringLog  WHERE (tBoringLog.QAFlag = '' or tBoringLog.QAFlag is NULL)  ORDER BY tBoringLog.SiteID, tBoringLog.Type, tBoringLog.LayerTop, tBoringLog.LayerBottom"
            Else
                ' The WHERE clause is the same one the filtered grid refresh builds, so the export
                ' matches the grid after a refresh.
                strTempTable = "SELECT tBoringLog.* INTO tBoringLog_Dynamic FROM tBoringLog  WHERE (tBoringLog.QAFlag = '' or tBoringLog.QAFlag is NULL) AND (" & strFilterSQL & ")  ORDER BY tBoringLog.SiteID, tBoringLog.Type, tBoringLog.LayerTop, tBoringLog.LayerBottom"
            End If
            '-------------------------------------------------------------------------------
            If CreateTableSilentlyGeneral(strTempTable, "tBoringLog_Dynamic", GetConnectionString(MyProject), MyProject.ProjectCurrentSelectedDBTypeIndex) = False Then
                ExportSelectedRecordsFromTabletBoringLogToTable = False
                Exit Try
            End If

            ' TopElev and BotElev subtract depths from ground elevation. Example: GroundElevation
            ' 100, LayerTop 5 and LayerBottom 12 give 95 and 88. Any "]" is stripped from the
            ' table name so it cannot close the bracketed identifier.
            strTargetTable = "SELECT tBoringLog_Dynamic.*, twell.GroundElevation, [GroundElevation]-[LayerTop] AS TopElev, [groundelevation]-[layerbottom] AS BotElev, aquifertype, welltype, welldepth, drillmethod, referenceelevation, innercasingelevation, ProtectiveCasingElevation, screenlength, topofscreen, bottomofscreen, hz, sensordepth, BoreholeDiameter " & _
             "into [" & Replace(strGivenTableName, "]", "") & "] FROM tBoringLog_Dynamic Left JOIN twell ON tBoringLog_Dynamic.siteid = twell.SiteID "

            ' The target name is passed unstripped here as the name of the table being created.
            ExportSelectedRecordsFromTabletBoringLogToTable = CreateTableSilentlyGeneral(strTargetTable, strGivenTableName, GetConnectionString(MyProject), MyProject.ProjectCurrentSelectedDBTypeIndex)

            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ExportSelectedRecordsFromTabletBoringLogToTable = False
        End Try
    End Function


    ''' <summary>
    ''' Shared handler for the eight filter combos. After start-up, and unless auto-refresh is
    ''' switched off, it offers to save edits and then refreshes the grid with the new filters.
    ''' </summary>
    Private Sub AllComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMajor.SelectedIndexChanged, cboMinor.SelectedIndexChanged, _
        cboColor.SelectedIndexChanged, cboMoisture.SelectedIndexChanged, cboAccessories.SelectedIndexChanged, cboLayerValues.SelectedIndexChanged, cboGroupName.SelectedIndexChanged, cboSymbol.SelectedIndexChanged

        Try
            If (blnStartReact = False) Then Exit Try
            ' With auto-refresh off, filters change silently until the refresh link is used.
            If cmnuRefreshOff.Checked = True Then Exit Try
            If (DataGridView1.ReadOnly = False) Then
                If UserWantToSaveTheChanges() Then
                    CommitTheChanges(False)
                End If
            End If
            Call RefreshRequest()
            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shared handler that keeps the two refresh menu items mutually exclusive; only
    ''' cmnuRefreshOff.Checked is read elsewhere.
    ''' </summary>
    Private Sub cmnuRefreshOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRefreshOn.Click, cmnuRefreshOff.Click
        Try
            If (sender Is cmnuRefreshOff) Then
                cmnuRefreshOn.Checked = False
                cmnuRefreshOff.Checked = True
            Else
                cmnuRefreshOn.Checked = True
                cmnuRefreshOff.Checked = False
            End If
            Exit Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
