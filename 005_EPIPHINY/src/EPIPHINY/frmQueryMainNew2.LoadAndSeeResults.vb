' Runs the query criteria window: it loads and hides the form, and turns the current criteria into
' a result table window, a graph window or an SQL review window. Each run path first calls
' CriteriaCheck and then GenerateAndExamSQL, and stops if either returns False. It then copies
' QueryCurrent into QueryPrevious or into the new window's query, sets MyQueryStatus to Complete
' and sets QueryChanged to False. Shared state includes QueryCurrent, QueryPrevious, the
' g_aFrmResult and g_aFrmGraph lists, and the g_intSQLID and g_intGraphId counters, which name the
' windows that get opened. Closing the form does not dispose it; it cancels the close and hides
' the form so it can be shown again.
Imports System.Collections.Generic
Imports System.ComponentModel
Imports ADODB
Imports EltaTix
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears QueryPrevious and then copies QueryCurrent into it. An exception from either call is
    ''' turned into a False return instead of being thrown, and SeeQueryResult and ReviewSQLWindow
    ''' stop when they get False.
    ''' </summary>
    Public Function PassCurrentQueryToPreviousQuery() As Boolean
        Try
            QueryPrevious.Advanced_Clear()  ''this has to be first
            QueryPrevious.Advanced_Copy(QueryCurrent)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Does the same clear-then-copy with no handler of its own, so any exception goes to the
    ''' caller; SaveTheResultTableAndViewTheGraph catches it and shows it in its error box.
    ''' </summary>
    Public Sub SQL_PassCurrentToGraphPrevious()
        QueryPrevious.Advanced_Clear()  ''this has to be first
        QueryPrevious.Advanced_Copy(QueryCurrent)
    End Sub

    ''' <summary>
    ''' Resets both query objects, clearing the previous query before the current one.
    ''' </summary>
    Public Sub ClearBothCurrentAndPreviousQuery()
        QueryPrevious.Advanced_Clear()  ''this has to be first
        QueryCurrent.Advanced_Clear()
    End Sub

#Region " Paramter/Location group object on the fly no saving."
    ''' <summary>
    ''' The getter turns a Nothing backing field into an empty string, so callers such as
    ''' SeeQueryResult can pass or compare the value without a null check. The other string
    ''' properties in this region work the same way.
    ''' </summary>
    Public Property SelectedParameterGroupNameCurrent() As String
        Get
            If m_WorkingOnParameterGroupName Is Nothing Then
                Return ""
            End If
            Return m_WorkingOnParameterGroupName
        End Get
        Set(ByVal value As String)
            m_WorkingOnParameterGroupName = value
        End Set
    End Property

    Public Property SelectedParameterGroupPathCurrent() As String
        Get
            If m_TragetParameterGroupPath Is Nothing Then
                Return ""
            End If
            Return m_TragetParameterGroupPath
        End Get
        Set(ByVal value As String)
            m_TragetParameterGroupPath = value
        End Set
    End Property

    Public Property UsingPartialParameterGroup() As Boolean
        Get
            Return m_blnUsingPartialParameterGroup
        End Get
        Set(ByVal value As Boolean)
            m_blnUsingPartialParameterGroup = value
        End Set
    End Property

    Public Property SelectedLocationGroupNameCurrent() As String
        Get
            If m_WorkingOnLocationGroupName Is Nothing Then
                Return ""
            End If
            Return m_WorkingOnLocationGroupName
        End Get
        Set(ByVal value As String)
            m_WorkingOnLocationGroupName = value
        End Set
    End Property

    Public Property SelectedLocationGroupPathCurrent() As String
        Get
            If m_TragetLocationGroupPath Is Nothing Then
                Return ""
            End If
            Return m_TragetLocationGroupPath
        End Get
        Set(ByVal value As String)
            m_TragetLocationGroupPath = value
        End Set
    End Property

    Public Property UsingPartialLocationGroup() As Boolean
        Get
            Return m_blnUsingPartialLocationGroup
        End Get
        Set(ByVal value As Boolean)
            m_blnUsingPartialLocationGroup = value
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty rule as the group name and path properties above, applied to the limits
    ''' path.
    ''' </summary>
    Public Property SelectedLimitsPathCurrent() As String
        Get
            If m_TragetLimitsGroupPathCurrent Is Nothing Then
                Return ""
            End If
            Return m_TragetLimitsGroupPathCurrent
        End Get
        Set(ByVal value As String)
            m_TragetLimitsGroupPathCurrent = value
        End Set
    End Property

#End Region

#Region " Check/Set the with data result changed. "  '' "------- These are the unloading code per form.
    ''' <summary>
    ''' SeeQueryResult reads this flag; a result window is opened only while it is True. The form
    ''' load sets it to True.
    ''' </summary>
    Public Property OpenResultTableAsReadOnly() As Boolean
        Get
            Return m_blnOpenResultTableAsReadOnly
        End Get
        Set(ByVal value As Boolean)
            m_blnOpenResultTableAsReadOnly = value
        End Set
    End Property
    ''' <summary>
    ''' Passes straight through to m_blnTblDataChanged; the getter and setter do no checks.
    ''' </summary>
    Public Property MyDataChanged() As Boolean
        Get
            Return m_blnTblDataChanged
        End Get
        Set(ByVal value As Boolean)
            m_blnTblDataChanged = value
        End Set
    End Property
#End Region

#Region " Window Open/Close/Load "
    ''' <summary>
    ''' blnAllControlStartReactNow stays False for all of ReloadAll and turns True only after it
    ''' returns. If ReloadAll throws, the error is shown, it stays False and the form still opens.
    ''' </summary>
    Private Sub frmQueryCriteria_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' SuspendLayout here is paired with ResumeLayout in Finally, so layout resumes even if any
        ' step below throws. ResetLayoutBasedOnCultureInfo makes its own nested Suspend/Resume
        ' pair inside this one.
        Try
            Me.SuspendLayout()
            blnAllControlStartReactNow = False
            ' The culture layout is applied before ReloadAll, so controls are already in their
            ' final table cells when they are filled.
            ResetLayoutBasedOnCultureInfo()
            AssignContextMenuAndTag()


            ParameterGroupFilterIsOn = False  ''default is off
            LocationGroupFilterIsOn = False  ''default is off
            blnQuerySetupChanged = False  ''default is false-unchanged yet.
            intOrderNow = 0  ''set the initial value before inserting into any grid
            ' Message counters start at zero on each load; InsertMessage is later fed by
            ' SeeQueryResult's timing lines.
            intErrMsgCount = 0
            intAllMsgCount = 0
            intMsgIndex = 0
            ' Resetting the SQL id means the first result window after each load is titled
            ' Query_0.
            g_intSQLID = 0

            ' By default, deletes of both groups and items ask first.
            blnAskBeforeDelete_Group = True
            blnAskBeforeDelete_Item = True
            blnDeleteAsFile = False
            blnDeleteOneList = True

            ReloadAll()
            blnAllControlStartReactNow = True

            '***To reset the current all result window.
            g_aFrmResult.Clear()

            ' The connection string is built once. It is used to clean the temporary objects for
            ' the selected database type and is then stored in btnRefresh.Tag for later use.
            Dim strConnectionString As String = modGeneralDatabase.GetConnectionString(MyProject)
            modGeneralDatabase.CleanAllEpiTempthings(strConnectionString, MyProject.ProjectCurrentSelectedDBTypeIndex)

            ' Fills the shortcut button and group tags from ModuleShortcut.xml; see
            ' PreLoadShortCut.
            PreLoadShortCut()
            OpenResultTableAsReadOnly = True    ''Default read only==true
            '--------------------------------------------------------------
            btnRefresh.Tag = strConnectionString

        Catch ex As Exception
            ' The handler reads the VB Err object, which the caught exception fills, instead of
            ' ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    '--- This is the No.2 step to close form!---
    Private Sub frmQueryCriteria_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The prompt appears only when CheckUpdate reports a changed setup. Answering Yes clears
        ' the changed flag and shows a confirmation here. The empty Catch swallows any error in
        ' this handler; if it happens before e.Cancel is set, the close goes ahead.
        Try
            If CheckUpdate() = True Then
                Dim d As DialogResult = MessageBox.Show("The query criteria setup has been changed, do you want to save the change to the default template?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If d = System.Windows.Forms.DialogResult.Yes Then
                    blnQuerySetupChanged = False  ''Item change will turn on this indicator on
                    MessageBox.Show("Setups has been updated.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            '--- This is the First step to close current form ---
            e.Cancel = True

            '***To reset the window result.
            g_aFrmResult.Clear()
            ' The all-results window is closed only when it is loaded and active; in any other
            ' state it is left alone.
            If frmAllResultForms.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then
                frmAllResultForms.Close()
            End If

            ' Marking the form LoadedandHide lets other code tell a hidden form apart from one
            ' that was never loaded.
            Me.Hide()
            Me.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandHide

            SetMainFormBackgroundImage()
        Catch ex As Exception
        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Returns True exactly when blnQuerySetupChanged is set.
    ''' </summary>
    Private Function CheckUpdate() As Boolean
        If blnQuerySetupChanged Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Maps the selected modules in the shortcut template onto control tags: module names go on the
    ''' shortcut buttons, and "DisplayName : Description" text goes on the matching group or label.
    ''' </summary>
    Private Sub PreLoadShortCut()
        Dim astrModuleSessionName() As String
        Dim intindex As Integer
        Dim strTemplateName As String

        Try
            strTemplateName = MyProject.DirectoryOfMetaUI & "\ModuleShortcut.xml"

            ' Every tag is reset to an empty string first. If the template check fails or no
            ' module matches, each tag stays "" instead of keeping an old value or Nothing. This
            ' matters because SaveTheResultTableAndViewTheGraph calls cmnuSampleDate.Tag.ToString,
            ' which would fail on Nothing.
            btnShortcutParameter.Tag = ""   ''reset the data tag
            btnShortcutLocation.Tag = ""   ''reset the data tag
            btnShortcutDate_Start.Tag = ""   ''reset the data tag
            btnShortcutDate_End.Tag = ""   ''reset the data tag
            grpParameter.Tag = ""   ''reset the data tag
            grpLocation.Tag = ""   ''reset the data tag
            lblSampleDateSatrt.Tag = ""   ''reset the data tag
            lblSampleDateEnd.Tag = ""   ''reset the data tag
            cmnuSampleDate.Tag = ""   ''reset the data tag

            ''''---to get all modules in current template
            Dim g_aModuleList As New ArrayList
            ' On a False result the method leaves with all tags still empty.
            If CheckModuleTemplate(strTemplateName, g_aModuleList, False) = False Then
                ''This action will also create the default template by handle it as not exist case.
                Exit Sub
            End If
            '''---- To get all module list into array list.
            If g_aModuleList.Count = 0 Then PopulateModuleArrayList(strTemplateName, g_aModuleList)

            ' Each of the four loops scans for one session name, compared case-insensitively
            ' through ToUpper. The first entry with that name whose ModuleSelected converts to
            ' True wins, and Exit For ends the scan. Example: if entry 0 is an unselected
            ' QueryWindowParameter and entry 3 is a selected one, the tags come from entry 3.
            ' ArrayList items are Object, so the Module* members are resolved at run time.
            For intindex = 0 To g_aModuleList.Count - 1
                If g_aModuleList.Item(intindex).ModuleSessionName.ToString.ToUpper = "QueryWindowParameter".ToUpper Then
                    If CBool(g_aModuleList.Item(intindex).ModuleSelected) = True Then
                        btnShortcutParameter.Tag = g_aModuleList.Item(intindex).ModuleName
                        grpParameter.Tag = g_aModuleList.Item(intindex).ModuleDisplayName & " : " & g_aModuleList.Item(intindex).ModuleDescription
                        Exit For
                    End If
                End If
            Next

            ' Same first-selected-match scan, for the location shortcut.
            For intindex = 0 To g_aModuleList.Count - 1
                If g_aModuleList.Item(intindex).ModuleSessionName.ToString.ToUpper = "QueryWindowLocation".ToUpper Then
                    If CBool(g_aModuleList.Item(intindex).ModuleSelected) = True Then
                        btnShortcutLocation.Tag = g_aModuleList.Item(intindex).ModuleName
                        grpLocation.Tag = g_aModuleList.Item(intindex).ModuleDisplayName & " : " & g_aModuleList.Item(intindex).ModuleDescription
                        Exit For
                    End If
                End If
            Next

            ' Same scan, for the start-date shortcut.
            For intindex = 0 To g_aModuleList.Count - 1
                If g_aModuleList.Item(intindex).ModuleSessionName.ToString.ToUpper = "QueryWindowSampleDate_Start".ToUpper Then
                    If CBool(g_aModuleList.Item(intindex).ModuleSelected) = True Then
                        btnShortcutDate_Start.Tag = g_aModuleList.Item(intindex).ModuleName
                        lblSampleDateSatrt.Tag = g_aModuleList.Item(intindex).ModuleDisplayName & " : " & g_aModuleList.Item(intindex).ModuleDescription
                        Exit For
                    End If
                End If
            Next

            ' Same scan, for the end-date shortcut.
            For intindex = 0 To g_aModuleList.Count - 1
                If g_aModuleList.Item(intindex).ModuleSessionName.ToString.ToUpper = "QueryWindowSampleDate_End".ToUpper Then
                    If CBool(g_aModuleList.Item(intindex).ModuleSelected) = True Then
                        btnShortcutDate_End.Tag = g_aModuleList.Item(intindex).ModuleName
                        lblSampleDateEnd.Tag = g_aModuleList.Item(intindex).ModuleDisplayName & " : " & g_aModuleList.Item(intindex).ModuleDescription
                        Exit For
                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Despite its name, this method only attaches context menus; it sets no tags. Several controls
    ''' share one menu, so a handler on that menu serves all of them.
    ''' </summary>
    Private Sub AssignContextMenuAndTag()
        Try
            ''From the Basic QUery:
            'cboLocation/cmdShowMoreSiteInfo
            'lblSampleDateStart/lblSampleDateEnd/dtpStart/dtpEnd/
            'optParameterGroup/optLocationGroup
            'cmdShowMoreParameterInfo

            '   cboDateSelect, cmdDateSelect1, cobDateSelect2, cboDateSelect3, cboDateSelect4, 
            '   frmInfo_dateselect

            cboQueryTemplate.ContextMenu = ctxTemplate

            ' The location combo gets the site-info menu; both the group combo and the group
            ' option share the group menu.
            cboLocation.ContextMenu = ctxShowMoreSiteInfo
            cboLocationGroup.ContextMenu = ctxGroupOptions_Location
            optLocationGroup.ContextMenu = ctxGroupOptions_Location

            ' The parameter controls mirror the location ones: the group option and group combo
            ' share one menu, and the single combo gets the info menu.
            optParameterGroup.ContextMenu = ctxGroupOptions_Parameter
            cboParameter.ContextMenu = ctxShowMoreParameterInfo
            cboParameterGroup.ContextMenu = ctxGroupOptions_Parameter

            ' Both date labels and both date pickers share ctxSampleDate.
            lblSampleDateEnd.ContextMenu = ctxSampleDate
            lblSampleDateSatrt.ContextMenu = ctxSampleDate
            dtpStart.ContextMenu = ctxSampleDate
            dtpEnd.ContextMenu = ctxSampleDate
            ' Both free-field name combos share one field-selection menu.
            cboFFFieldName2.ContextMenu = ctxSelectFFField
            cboFFFieldName1.ContextMenu = ctxSelectFFField

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only cultures whose name starts with "es" (any case) change anything. Mid takes the first
    ''' two characters, so a culture with an empty name leaves the default layout.
    ''' </summary>
    Private Sub ResetLayoutBasedOnCultureInfo()
        Try
            ' Each day and month combo is removed and then added back at an explicit column and
            ' row. This swaps them so the day sits in column 1 and the month in column 2, for the
            ' start row 1 and the end row 3. The pickers' custom format is also changed to put the
            ' day first.
            If Mid(g_ciCurrentCulture.Name.ToString, 1, 2).ToUpper = "ES" Then
                Me.SuspendLayout()
                ''---to reset the location of cboDay and cboMonth of start 
                TableLayoutPanel_DateTime.Controls.Remove(cboDay)
                TableLayoutPanel_DateTime.Controls.Remove(cboMonth)
                TableLayoutPanel_DateTime.Controls.Add(cboDay, 1, 1)
                TableLayoutPanel_DateTime.Controls.Add(cboMonth, 2, 1)

                ''---to reset the location of cboDay and cboMonth of end
                TableLayoutPanel_DateTime.Controls.Remove(cboDay2)
                TableLayoutPanel_DateTime.Controls.Remove(cboMonth2)
                TableLayoutPanel_DateTime.Controls.Add(cboDay2, 1, 3)
                TableLayoutPanel_DateTime.Controls.Add(cboMonth2, 2, 3)

                ''------to reset the datatimepicker custom format.
                dtpStart.CustomFormat = "dd/M/yyyy hh:mm tt"
                dtpEnd.CustomFormat = "dd/M/yyyy hh:mm tt"

                Me.ResumeLayout()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Query Criteria See Result / See Graph "
    ''' <summary>
    ''' Runs the full path with the quick check off, so a result window may open.
    ''' </summary>
    Private Sub btnSeeResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeeResults.Click
        SeeQueryResult(False)
    End Sub

    ''' <summary>
    ''' Returns True on success. With blnGivenQuickCheck True, the method validates, generates the
    ''' SQL, copies it to the previous query and marks it Complete, then returns before any window
    ''' is created. Every early Return still passes through Finally, which restores the cursor.
    ''' </summary>
    Public Function SeeQueryResult(Optional ByVal blnGivenQuickCheck As Boolean = False) As Boolean
        Try
            ' The start time is taken before validation, so the logged seconds cover checking and
            ' SQL generation as well as window setup.
            Dim dtmStartTime, dtmEndTime As DateTime
            dtmStartTime = Now
            Me.Cursor = Cursors.WaitCursor

            If Not CriteriaCheck() Then Return False
            If Not GenerateAndExamSQL() Then Return False

            ' The status is marked Complete only after the previous-query copy succeeds; a failed
            ' copy leaves the status unchanged.
            If Not PassCurrentQueryToPreviousQuery() Then Return False
            MyQueryStatus = QueryCriteriaStatus.Complete
            QueryChanged = False

            If blnGivenQuickCheck Then Return True

            ''OpenResultTableAsReadOnly: If it is true, then all tData things will be open as readonly
            ''Else we will give tData(current user) everything for user to do updating.
            If OpenResultTableAsReadOnly Then
                ''Open tData as Readonly
                Dim formMyResult As New frmQueryResult
                ' The selection paths, the picker dates and a copy of the current query are handed
                ' to the new result window.
                formMyResult.SelectedParameterGroupPathCurrent = SelectedParameterGroupPathCurrent
                formMyResult.SelectedLocationGroupPathCurrent = SelectedLocationGroupPathCurrent
                formMyResult.SelectedSampleDateStart = dtpStart.Value
                formMyResult.SelectedSampleDateEnd = dtpEnd.Value
                formMyResult.QueryCurrent.Advanced_Copy(QueryCurrent)
                ' This override must come after Advanced_Copy; otherwise the copy would replace
                ' the gTDATA source and the fixed description.
                formMyResult.QueryCurrent.SQL_SingleFromSource = gTDATA
                formMyResult.QueryCurrent.SQL_Description = "Result is based on User defined query."

                formMyResult.ShowSidePanel = ShowSidePanel
                ' The window receives GlobalCurrentDataTable itself, not a copy made here.
                formMyResult.MyLocalDataTable = GlobalCurrentDataTable

                ' The tag and the title share the current id before it is incremented. The first
                ' window gets TEMPQUERYNAME & "0" and title Query_0, and the next one gets id 1.
                formMyResult.Tag = TEMPQUERYNAME & g_intSQLID
                formMyResult.Text = "Query_" & g_intSQLID & " (Query result view as a table)"
                g_intSQLID = g_intSQLID + 1
                dtmEndTime = Now
                ' The elapsed time is rounded to two decimals; for example, 1.234 seconds is
                ' logged as "1.23 sec.".
                InsertMessage("Prepare query for " & formMyResult.Tag & " : (" & Math.Round(dtmEndTime.Subtract(dtmStartTime).TotalSeconds, 2) & _
                                " sec.)", False)
                formMyResult.Show()

                '***This result is use for show all query ...
                g_aFrmResult.Add(formMyResult)
                ' The all-results window opens automatically only from the second result window
                ' onward, and only if it has never been loaded. The VB And here evaluates both
                ' sides.
                If g_aFrmResult.Count > 1 And frmAllResultForms.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                    frmAllResultForms.Show()
                End If

            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Builds a graph window from the axis and location menu choices, registers it in g_aFrmGraph
    ''' and shows it.
    ''' </summary>
    Public Sub SaveTheResultTableAndViewTheGraph()
        Try
            Me.Cursor = Cursors.WaitCursor

            ' Unlike SeeQueryResult, this path copies to the previous query through
            ' SQL_PassCurrentToGraphPrevious. A failure there throws into the Catch below instead
            ' of returning False.
            If Not CriteriaCheck() Then Return
            If Not GenerateAndExamSQL() Then Return
            SQL_PassCurrentToGraphPrevious()

            Dim formMyGraph As New frmGraphView_Normal

            ''First: To assign the field grpX and grpY
            ''''The assignment is to make sure it will reconfirm the criteria on the graph form.
            If cmnuSampleDate.Checked Then 'sample date
                formMyGraph.GraphingFieldNameX = astrReservedFieldTranslated_tData(1)
                formMyGraph.GraphingTimeSeries = True 'X is time
            End If
            If cmnuOtherFieldX.Checked Then 'Other fileds
                formMyGraph.GraphingFieldNameX = cmnuOtherFieldX.Tag.ToString
                If Len(cmnuSampleDate.Tag.ToString) = 0 Then
                    formMyGraph.GraphingTimeSeries = False
                Else
                    formMyGraph.GraphingTimeSeries = True
                End If
            End If

            ' The Y checks run in order, so the last checked one wins: other field over numeric
            ' over graphic result.
            If cmnuGraphicResult.Checked Then
                formMyGraph.GraphingFieldNameY = astrReservedFieldTranslated_tData(9) 'C_tDATA_ResultTxt(is translated) 
            End If
            If cmnuNumericResult.Checked Then
                formMyGraph.GraphingFieldNameY = astrReservedFieldTranslated_tData(10) 'C_tDATA_ResultNum(is translated) 
            End If

            If cmnuOtherFieldY.Checked Then
                formMyGraph.GraphingFieldNameY = cmnuOtherFieldY.Tag.ToString
            End If

            ' Same last-wins rule for the location field: an other-field choice replaces the
            ' sample location.
            If cmnuSampleLocation.Checked Then
                formMyGraph.GraphingLocationName = astrReservedFieldTranslated_tData(2) 'C_tDATA_SampleLocationName(is translated)
            End If
            If cmnuOtherFieldL.Checked Then
                formMyGraph.GraphingLocationName = cmnuOtherFieldL.Tag.ToString
            End If

            ''To check X and Y asis can not be the same field.
            If formMyGraph.GraphingFieldNameX = formMyGraph.GraphingFieldNameY Then
                MessageBox.Show("Field " & formMyGraph.GraphingFieldNameY & " was selected as X and Y axis for graphing.", _
                                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' DataPointOptionIndex is set to 1 only when the minimum option is checked; otherwise
            ' the graph's default stays.
            If cmnuDPMin.Checked Then
                formMyGraph.DataPointOptionIndex = 1
            End If
            formMyGraph.QueryCurrent.Advanced_Copy(QueryCurrent)

            ' The graph is added to g_aFrmGraph under the current id before the counter moves on.
            ' The first graph after the counter starts gets its starting value, and the next gets
            ' that value plus one.
            formMyGraph.Tag = g_intGraphId
            g_aFrmGraph.Add(formMyGraph)
            g_intGraphId = g_intGraphId + 1
            If cboDateSelect.SelectedIndex = 1 Then
                formMyGraph.SelectedSampleDateStart = dtpStart.Value
                formMyGraph.SelectedSampleDateEnd = dtpEnd.Value
            Else
                formMyGraph.SelectedSampleDateStart = dtpStart.Value
                formMyGraph.SelectedSampleDateEnd = dtpEnd.Value
            End If

            ' Type index 0 passes the Access path; any index of 1 or more passes the SQL database
            ' value. A negative index passes neither.
            formMyGraph.QR_DB_TypeIndex = MyProject.ProjectCurrentSelectedDBTypeIndex
            If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
                formMyGraph.QR_DB_AccessPath = MyProject.ProjectCurrentSelectedDB
            End If

            If MyProject.ProjectCurrentSelectedDBTypeIndex >= 1 Then
                formMyGraph.QR_DB_SQL = MyProject.ProjectCurrentSelectedSqlDB
            End If
            formMyGraph.Show()
            ' The query is marked Complete only after Show returns without error.
            MyQueryStatus = QueryCriteriaStatus.Complete
            QueryChanged = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSeeGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeeGraph.Click
        SaveTheResultTableAndViewTheGraph()
    End Sub

    ''' <summary>
    ''' Puts the generated SQL into the shared SQL view form, opening it on first use or refreshing
    ''' it otherwise.
    ''' </summary>
    Public Sub ReviewSQLWindow()
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Setting the cursor here duplicates what Finally already does on every exit.
            If Not CriteriaCheck() Then
                Me.Cursor = Cursors.Default
                Return
            End If
            If Not GenerateAndExamSQL() Then Return
            If Not PassCurrentQueryToPreviousQuery() Then Return

            ' The review query is cleared before the copy, mirroring the clear-then-copy order
            ' used for QueryPrevious.
            frmMyQuerySqlView.QueryReview.SQL_Clear()
            frmMyQuerySqlView.QueryReview.SQL_Copy(QueryCurrent)

            ' A form that was never loaded only needs Show. An existing one is refreshed first so
            ' it displays the new SQL.
            If frmMyQuerySqlView.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                frmMyQuerySqlView.Show()
            Else
                frmMyQuerySqlView.UI_Refresh()
                frmMyQuerySqlView.Refresh()
                frmMyQuerySqlView.Show()
            End If
            ' The status is set after Show on both branches, so the view always ends up marked
            ' LoadedandActive.
            frmMyQuerySqlView.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive
            SetMainFormBackgroundImage()
            MyQueryStatus = QueryCriteriaStatus.Complete
            QueryChanged = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Focus moves to the button first. Only a left click opens the menu, placed at the click point
    ''' relative to the button.
    ''' </summary>
    Private Sub btnMoreOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMoreOptions.MouseDown
        btnMoreOptions.Focus()
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ctxMoreOptions.Show(btnMoreOptions, New System.Drawing.Point(e.X, e.Y))
        End If
    End Sub

    Private Sub cmnuShowFieldSelector_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuShowFieldSelector.Click
        ShowFieldSelector()
    End Sub

    Private Sub cmnuViewAllResults_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuViewAllResults.Click
        frmAllResultForms.Show()
    End Sub

    Private Sub cmnuReviewSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReviewSQL.Click
        ReviewSQLWindow()
    End Sub

    ''' <summary>
    ''' Opens the field selector modally with the project's template path; control returns only
    ''' after the dialog closes.
    ''' </summary>
    Private Sub ShowFieldSelector()
        Dim frmMyFieldSelector As frmSimpleLogicFieldsSelector
        Try
            frmMyFieldSelector = New frmSimpleLogicFieldsSelector
            frmMyFieldSelector.Location = New System.Drawing.Point(150, 80)
            frmMyFieldSelector.FieldsSelectorTemplatePath = MyProject.MetaUIFieldsSelectorTemplate
            frmMyFieldSelector.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " On the fly chagnes "
    Private Sub cmnuClearBasic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClearBasic.Click
        ClearBasicQuerySection()
    End Sub

    Private Sub cmnuClearAdv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClearAdv.Click
        ClearAdvancedQuerySection()
    End Sub

    Private Sub cmnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClearAll.Click
        ClearAllQuerySection()
    End Sub

    ''' <summary>
    ''' The On and Off items are kept mutually exclusive. ShowSidePanel is read when SeeQueryResult
    ''' creates a result window, so the change affects only windows opened later.
    ''' </summary>
    Private Sub cmnuSidePanelOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSidePanelOn.Click
        Try
            cmnuSidePanelOn.Checked = True
            cmnuSidePanelOff.Checked = False
            ShowSidePanel = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirror of the On handler: it unchecks On, checks Off and clears the flag.
    ''' </summary>
    Private Sub cmnuSidePanelOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSidePanelOff.Click
        Try
            cmnuSidePanelOn.Checked = False
            cmnuSidePanelOff.Checked = True
            ShowSidePanel = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " To check the data change "
    ''' <summary>
    ''' Changing the location selection clears any error icon on both the location combo and the
    ''' location group combo.
    ''' </summary>
    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        'Preventing modifying while the combobox was change the selectedindex
        '(1)all the combobox selectedindexchanged event  
        '(1.1)this event.
        '(1.2)Add this at all combo selectedindexchanged event
        ErrorProvider1.SetError(cboLocation, "")
        ErrorProvider1.SetError(cboLocationGroup, "")
    End Sub

#End Region

End Class
End Namespace
