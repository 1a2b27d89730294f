Imports EltaTix
Imports System.Data.OleDb
Imports adodb
Namespace EPIPHINY
''' <summary>
''' Builds a new summary parameter from the rows of the current query and writes it back into the
''' gTDATA table. On load it copies the query rows into a temporary table and groups them by
''' reserved columns 2 and 1 with a parameter count. It shows that grouping and enables OK only when
''' no group has more records than the expected parameter count. Closing with OK runs
''' ValidateParameterName, which fills the shared name, medium, unit and non-detect fields, and then
''' MakeNewSummaryParameter, which reads those fields and both temp table names. Progress numbers
''' and results are echoed to a parent-form control when one is named, and messages go to a 20-slot
''' ring in the status bar.
''' </summary>
Public Class frmSummaryParameter
    ''' <summary>
    ''' The form handed to the constructor. GetParentFromTodoControl scans only its top-level
    ''' Controls collection for the feedback control.
    ''' </summary>
    Private frmReportParent As Form
    ''' <summary>
    ''' Stores the calling form before Load runs, because Load calls GetParentFromTodoControl and
    ''' that method reads frmReportParent.Controls. A failure there is caught and ends as False.
    ''' </summary>
    Sub New(ByRef objFrom As Form)
        MyBase.New()

        'InitializeComponent() is required by the Win Form Designer
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        'Store current form inside a module-level variable for future manipulation
        frmReportParent = objFrom

    End Sub
#Region " RW Properties"
    'Local public variables -- intended to save as Report's properties
    Private m_aObjAllFields As New ArrayList
    'Private list objects
    Private m_objAdditionalGroupByFields As New ArrayList
    ''' <summary>
    ''' Expected number of parameters per group; 0 means unknown. Load sets it from the selected
    ''' parameter group when that group can be read. Otherwise PopulateSummaryTableGrid takes it
    ''' from the first summary row. Every row count is compared against it, and it feeds the HAVING
    ''' filter.
    ''' </summary>
    Private m_intSelectedParameterGroupItemCount As Integer = 0
    ' Captures the user setting upon unloading
    Private m_blnUserCancel As Boolean = True
    ''' <summary>
    ''' Caller-supplied query. Its SQL_From and SQL_Where text is appended directly after SELECT
    ''' when the working copy of the rows is made, so the caller must set it before the form loads.
    ''' </summary>
    Private m_CurrentQuery As New clsQuerySqlStatement
    Private m_datSetSampleDate As Date
    Private m_strMediumName As String = ""
    Private m_strUnitName As String = ""
    ''' <summary>
    ''' Set by PopulateSummaryTableGrid: True when some group has more records than
    ''' SelectedParameterGroupItemCount. The same condition disables OK.
    ''' </summary>
    Private m_blnMutipleSampleDate As Boolean
    Private m_strParentFormTodoControlName As String = ""
    ''' <summary>
    ''' Supplies ConnectionString, which is copied into strConnection_localPublic on Load. It also
    ''' supplies ConnectionTypeIndex, which picks the SQL dialect: 2 uses CREATE TABLE ... SELECT,
    ''' while other values use SELECT ... INTO.
    ''' </summary>
    Private m_objCurrentEpiDB As New clsEpiphinyDataset
    ''' <summary>
    ''' Connection string for every query this form runs. It is assigned only in Load, so members
    ''' that query the database depend on Load having run first.
    ''' </summary>
    Private strConnection_localPublic As String
    ''' <summary>
    ''' Path of the parameter group chosen by the caller. Load reads it only to count its items.
    ''' </summary>
    Private m_TragetParameterGroupPath As String
    Private m_TragetLocationGroupPath As String
    ''' <summary>
    ''' The start and end dates appear only in the Load status message. Nothing in this form filters
    ''' on them.
    ''' </summary>
    Private m_datStart As Date
    Private m_datEnd As Date
    Private m_datStartReal As Date
    Private m_datEndReal As Date


    ''' <summary>
    ''' Passed through unchanged to frmAddFields when the user asks to group by more columns.
    ''' </summary>
    Public Property AllFieldsListArray() As ArrayList
        Get
            Return m_aObjAllFields
        End Get
        Set(ByVal aNewValue As ArrayList)
            m_aObjAllFields = aNewValue
        End Set
    End Property
    ''' <summary>
    ''' Column names added to every GROUP BY, select list, insert list and join condition built by
    ''' validation and creation. lnkAddMoreColumns replaces this list with the one returned by
    ''' frmAddFields.
    ''' </summary>
    Public Property AdditionalGroupByFields() As ArrayList
        Get
            Return m_objAdditionalGroupByFields
        End Get
        Set(ByVal aNewValue As ArrayList)
            m_objAdditionalGroupByFields = aNewValue
        End Set
    End Property
    ''' <summary>
    ''' Read by PopulateSummaryTableGrid, by the Sum-only HAVING filter and by frmAddFields. Zero
    ''' makes the grid routine derive a value from the data.
    ''' </summary>
    Public Property SelectedParameterGroupItemCount() As Integer
        Get
            Return m_intSelectedParameterGroupItemCount
        End Get
        Set(ByVal intNewValue As Integer)
            m_intSelectedParameterGroupItemCount = intNewValue
        End Set
    End Property

    ''' <summary>
    ''' Starts as True, so any close other than through OK is treated as a cancel and FormClosing
    ''' writes nothing. The caller reads it after the form closes.
    ''' </summary>
    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal NewValue As Boolean)
            m_blnUserCancel = NewValue
        End Set
    End Property
    ''' <summary>
    ''' Only SQL_From and SQL_Where are used, spliced verbatim into the copy statement.
    ''' </summary>
    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            Return m_CurrentQuery
        End Get
        Set(ByVal NewValue As clsQuerySqlStatement)
            m_CurrentQuery = NewValue
        End Set
    End Property
    ''' <summary>
    ''' Not read or written anywhere in this form. Only the caller's own code uses it.
    ''' </summary>
    Public Property SelectedSampleDate() As Date
        Get
            Return m_datSetSampleDate
        End Get
        Set(ByVal NewValue As Date)
            m_datSetSampleDate = NewValue
        End Set
    End Property
    Public Property MediumName() As String
        Get
            Return m_strMediumName
        End Get
        Set(ByVal NewValue As String)
            m_strMediumName = NewValue
        End Set
    End Property
    Public Property UnitName() As String
        Get
            Return m_strUnitName
        End Get
        Set(ByVal NewValue As String)
            m_strUnitName = NewValue
        End Set
    End Property
    Public Property MultipleSampleDate() As Boolean
        Get
            Return m_blnMutipleSampleDate
        End Get
        Set(ByVal NewValue As Boolean)
            m_blnMutipleSampleDate = NewValue
        End Set
    End Property
    Public Property ParentFormTodoControlName() As String
        Get
            Return m_strParentFormTodoControlName
        End Get
        Set(ByVal strNewValue As String)
            m_strParentFormTodoControlName = strNewValue
        End Set
    End Property
    ''' <summary>
    ''' Besides the connection string and type, the ratio path uses EpiDatasetPath for type 0 and
    ''' EpiSqlDatabase for type 1 to rebuild parameter groups.
    ''' </summary>
    Public Property SelectedDataset() As clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal Value As clsEpiphinyDataset)
            m_objCurrentEpiDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when the path was never set.
    ''' </summary>
    Public Property SelectedParameterGroupPathCurrent() As String
        Get
            If m_TragetParameterGroupPath Is Nothing Then
                Return ""
            Else
                Return m_TragetParameterGroupPath
            End If

        End Get
        Set(ByVal Value As String)
            m_TragetParameterGroupPath = Value
        End Set
    End Property


    ''' <summary>
    ''' Returns an empty string when never set. Nothing else in this form reads it.
    ''' </summary>
    Public Property SelectedLocationGroupPathCurrent() As String
        Get
            If m_TragetLocationGroupPath Is Nothing Then
                Return ""
            Else
                Return m_TragetLocationGroupPath
            End If

        End Get
        Set(ByVal Value As String)
            m_TragetLocationGroupPath = Value
        End Set
    End Property

    Public Property SelectedSampleDateStart() As Date
        Get
            Return m_datStart
        End Get
        Set(ByVal Value As Date)
            m_datStart = Value
        End Set
    End Property


    Public Property SelectedSampleDateEnd() As Date
        Get
            Return m_datEnd
        End Get
        Set(ByVal Value As Date)
            m_datEnd = Value
        End Set
    End Property
    Public Property RealSampleDateStart() As Date
        Get
            Return m_datStartReal
        End Get
        Set(ByVal Value As Date)
            m_datStartReal = Value
        End Set
    End Property
    Public Property RealSampleDateEnd() As Date
        Get
            Return m_datEndReal
        End Get
        Set(ByVal Value As Date)
            m_datEndReal = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' The parent-form control that receives progress text. It is assigned only when a name match
    ''' is found.
    ''' </summary>
    Private objParentTodoControl As Control
    ''' <summary>
    ''' Guards both SendFeedbackToParentControlText overloads. While it is False, feedback calls do
    ''' nothing.
    ''' </summary>
    Private blnFeedBack As Boolean = False
    ''' <summary>
    ''' The temp-table copy of the query rows, created by PopulateSummaryTableGrid. The ratio path
    ''' rewrites reserved columns 15, 3 and 9 in it, and both creation paths read from it.
    ''' </summary>
    Private strQueryResultTableName As String
    ''' <summary>
    ''' The grouped-count temp table, with reserved columns 2 and 1, any extra columns, and
    ''' Count_Of_Parameter. Simple validation joins gTDATA against it to find clashing rows.
    ''' </summary>
    Private strGroupByLDTableName As String
    ''' <summary>
    ''' Filled by GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD during Load. It is the
    ''' source of aAllParameterList, and simple creation adds new names to it.
    ''' </summary>
    Private strDefaultTemplatePath As String = ""
    ''' <summary>
    ''' Names already in the template group. They fill cboParameter and decide whether the entered
    ''' name counts as new.
    ''' </summary>
    Private aAllParameterList As New ArrayList
    ''' <summary>
    ''' False while Load changes controls in code, so the two combo-box handlers ignore those
    ''' changes. It becomes True only after Load succeeds.
    ''' </summary>
    Private blnStartReact As Boolean
    ''' <summary>
    ''' Values captured by validation and later spliced into SQL by creation. The parameter name,
    ''' medium, unit and ND text are passed through SingleQuoteHandlder first. The ND graphic value
    ''' is a normalised number string.
    ''' </summary>
    Private strParameterName, strMediumName, strUnitName, strNDGraphicResult, strNDTextResult As String
    ''' <summary>
    ''' When True, creation also registers the name in the parameter group. Simple validation sets
    ''' it from a case-insensitive lookup in aAllParameterList. Ratio validation sets it to True
    ''' only when no clashing rows exist.
    ''' </summary>
    Private blnUserEnteredNewName As Boolean
    Private strDate1, strDate2 As String

    ''' <summary>
    ''' Clearing UserCancel before Close is what lets FormClosing do the real work. All validation
    ''' and writing happens there, not in this handler.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        UserCancel = False
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Marks the close as cancelled, so FormClosing returns at once and the database is left
        ' unchanged.
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close. Work is attempted only when UserCancel is False and OK is enabled. The
    ''' order is: validate, which may delete clashing rows after asking; then create the new rows;
    ''' then refresh the shared table and write a log entry.
    ''' </summary>
    Private Sub frmSummaryParameter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If UserCancel Then
                Exit Sub
            End If
            ' OK is disabled by PopulateSummaryTableGrid when a group has more records than
            ' expected. Returning here writes nothing even if UserCancel was cleared.
            If Not btnOK.Enabled Then
                Exit Sub
            End If

            'Once the new parameter name is validated, we need to lead this form making real changes:
            'Step 1: generate the new parameter is the database and insert a new record
            'step 2: update the parameter group
            Dim result As DialogResult

            ' Passes takeAction True, so the user may be asked to replace clashing rows. Messages
            ' are off, so empty fields fail silently. The one exception is the ND graphic check in
            ' the simple path, which always warns.
            If Not ValidateParameterName(True, False) Then
                result = MessageBox.Show("Close the window now?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Yes closes the form without writing anything new. Clashing rows may already have
                ' been deleted if the user agreed earlier in validation.
                If result = DialogResult.Yes Then
                    e.Cancel = False
                    Exit Sub
                Else
                    ' Keeps the form open. Resetting UserCancel makes a later title-bar close skip
                    ' the write unless OK is pressed again.
                    e.Cancel = True
                    UserCancel = True
                    Exit Sub
                End If
            End If

            ' On success, ExamDatasetAndLoadupData reloads GlobalCurrentDataTable so other views
            ' see the inserted rows. A QA/QC log item records the name as typed in
            ' txtParameterName.
            If MakeNewSummaryParameter() Then
                'We need to refresh current datatable
                ExamDatasetAndLoadupData(True, False, False, False, GlobalCurrentDataTable, Me)

                Dim objNewLogItem As New clsLogItem
                objNewLogItem.LogType = "QA/QC"
                objNewLogItem.LogEvent = "New records with paramter as " & txtParameterName.Text & " are added to database. (Summarize on Parameter)"
                InsertLogItem(objNewLogItem)
            Else
                ' The form still closes after this message, because e.Cancel is left unset.
                MessageBox.Show("Action failed.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        Catch ex As Exception
            ' Any exception is reported and the close goes ahead, since e.Cancel stays False.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Finds the feedback control by exact name among the parent's top-level controls and stops at
    ''' the first match. Controls nested in containers are not searched. It returns False for an
    ''' empty name, when there is no match, or when any exception occurs.
    ''' </summary>
    Private Function GetParentFromTodoControl() As Boolean
        Try
            Dim intTemp As Integer
            If Len(ParentFormTodoControlName) = 0 Then
                Return False
            End If

            '----------------------------------------------------------
            'Search parent form by given control name and lock it with disabled

            For intTemp = 0 To frmReportParent.Controls.Count - 1
                ' Name comparison is the default VB string equality, so it is case-sensitive here.
                If frmReportParent.Controls.Item(intTemp).Name = ParentFormTodoControlName Then
                    objParentTodoControl = frmReportParent.Controls.Item(intTemp)
                    ' From here on, both feedback overloads write to the found control.
                    blnFeedBack = True
                    Return True
                End If
            Next

            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes status text to the parent control. Any exception is swallowed, so feedback can never
    ''' abort the calling operation.
    ''' </summary>
    Private Sub SendFeedbackToParentControlText(ByVal strGivenValue As String)
        Try
            If blnFeedBack Then
                objParentTodoControl.Text = strGivenValue
            End If
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Integer overload used for the progress steps 1, 2, 8, 12, 14 and 20, and for the final 0
    ''' written in Load's Finally block.
    ''' </summary>
    Private Sub SendFeedbackToParentControlText(ByVal intGivenValue As Integer)
        Try
            If blnFeedBack Then
                objParentTodoControl.Text = CStr(intGivenValue)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets the form up in a fixed order: connection, feedback control, expected count, template
    ''' path, parameter list, combos, then the summary grid. The template, list and grid steps each
    ''' close the form with UserCancel True when they fail. Finally restores the cursor and sends
    ''' progress 0 on every exit path, including those early closes.
    ''' </summary>
    Private Sub frmSummaryParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Turned off first so that setting cboOperation.SelectedIndex and filling cboParameter
            ' do not fire the handlers' logic.
            blnStartReact = False
            Me.Cursor = Cursors.WaitCursor

            'Assign the current connectionstring with the referenced dataset connection
            strConnection_localPublic = SelectedDataset.ConnectionString
            'Step 1:
            'If make the control as grey and freeze it if the ParentFormTodoControlName is given            
            GetParentFromTodoControl()


            'Progress as 1:
            SendFeedbackToParentControlText(1)

            'Here is the information for the new table
            InsertMessage("Selected DB: " & MyProject.ProjectCurrentSelectedDB, False)

            'Here is the information for the new table
            If Len(SelectedParameterGroupPathCurrent) > 0 Then
                ' Counting the selected group's items fixes the expected parameters per group. If
                ' the group cannot be read, the count stays 0 and is later taken from the first
                ' summary row.
                InsertMessage("Selected Parameter Group: " & SelectedParameterGroupPathCurrent, False)
                Dim aList As New ArrayList
                If ReadParameterGroupAndPopulateArrayList(SelectedParameterGroupPathCurrent, aList) Then
                    SelectedParameterGroupItemCount = aList.Count
                End If

            End If
            ' ToShortDateString formats with the current culture. These dates are shown only and
            ' not used in any query here.
            InsertMessage("Selected Sample Date Range: " & SelectedSampleDateStart.ToShortDateString & " ~ " & SelectedSampleDateEnd.ToShortDateString, False)
            SendFeedbackToParentControlText(2)

            ' The template path must exist. New simple parameters are added to it, and the list of
            ' existing names is read from it.
            If Not GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(strDefaultTemplatePath) Then

                'save information to parent form: bin_UserCancel as true, and unload this form
                UserCancel = True
                Me.Close()
                Exit Sub

            End If
            SendFeedbackToParentControlText(8)

            ' Fills aAllParameterList, which feeds both the combo box and the case-insensitive
            ' new-name test in validation.
            If Not ReadParameterGroupAndPopulateArrayList(strDefaultTemplatePath, aAllParameterList) Then
                'save information to parent form: bin_UserCancel as true, and unload this form
                UserCancel = True
                Me.Close()
                Exit Sub
            End If
            SendFeedbackToParentControlText(12)


            'Progress as 30%:
            PopulateComboBoxBasedOnArrayList(aAllParameterList)


            ' Pre-fills medium and unit from the caller. The validators refuse empty values in
            ' either box.
            txtMedium.Text = MediumName
            txtUnit.Text = UnitName

            ' Index 0 is Sum in the creation code. Because blnStartReact is still False, the
            ' handler leaves the prefix/suffix options as they are.
            cboOperation.SelectedIndex = 0

            SendFeedbackToParentControlText(14)
            ' No extra grouping columns yet, so the layout is reserved column 2, reserved column
            ' 1, then the count at position 2.
            If Not PopulateSummaryTableGrid("", 2) Then
                'save information to parent form: bin_UserCancel as true, and unload this form
                UserCancel = True
                Me.Close()
                Exit Sub
            End If
            ' From here on, user changes to the combo boxes are acted on.
            blnStartReact = True
            SendFeedbackToParentControlText(20)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            UserCancel = True
            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
            ' Runs after every path, including the Me.Close calls above, so the parent control
            ' always ends showing 0.
            SendFeedbackToParentControlText(0)
        End Try
    End Sub
    ''' <summary>
    ''' Clears cboParameter and adds each name held in aAllParameterList, which is the list the only
    ''' caller passes. Layout is suspended during the adds and resumed in Finally, and errors are
    ''' swallowed.
    ''' </summary>
    Private Sub PopulateComboBoxBasedOnArrayList(ByVal aGivenArrayList As ArrayList)
        Try
            Dim intTemp As Integer
            cboParameter.Items.Clear()
            Me.SuspendLayout()
            For intTemp = 0 To aAllParameterList.Count - 1
                cboParameter.Items.Add(aAllParameterList.Item(intTemp))
            Next
        Catch ex As Exception

        Finally
            Me.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds both temp tables and the grid. First the query rows are copied into a new temp
    ''' table, then grouped by reserved columns 2 and 1 plus extras with a count of reserved column
    ''' 3. Finally each group's count is checked against the expected count. The extra-fields
    ''' argument must start with a comma, and the count position must match the resulting column
    ''' layout. It returns False on any failure.
    ''' </summary>
    Private Function PopulateSummaryTableGrid(ByVal strGivenAdditionalFieldsSQL As String, ByVal intGivenParameterCountPos As Integer) As Boolean
        Try
            Dim strTablename, strSQL, strSQL2 As String
            Dim cnn As OleDbConnection
            Dim ada As OleDbDataAdapter
            Dim ds As DataSet
            Dim dt As DataTable
            Dim dr, drBad As DataRow
            Dim intTemp, intTemp2, intICount As Integer
            Dim strTempStartDate, strBadRowSiteName As String
            Dim blnMultipleSampleDateFound As Boolean


            ' Each temp table gets a fresh name from TEMPTABLENAME plus the global counter, which
            ' is incremented straight away. With the counter at 7, the copy gets suffix 7, the
            ' grouping table gets 8, and the counter ends at 9.
            strTablename = TEMPTABLENAME & g_intSQLID
            g_intSQLID += 1

            ' ConnectionTypeIndex 2 builds the copy with CREATE TABLE ... SELECT *. All other
            ' types use SELECT ... INTO, which copies only the gTDATA columns.
            If SelectedDataset.ConnectionTypeIndex = 2 Then
                strSQL = "CREATE TABLE " & strTablename _
                 & " SELECT * " _
                 & QueryCurrent.SQL_From _
                 & QueryCurrent.SQL_Where

            Else
                strSQL = "SELECT [" & gTDATA & "].* INTO [" & strTablename & "] " _
                 & QueryCurrent.SQL_From _
                 & QueryCurrent.SQL_Where
            End If

            If Not CreateTableSilentlyGeneral(strSQL, strTablename, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                InsertMessage("Operation (Summarize on Parameter) failed on: " & strSQL, True)
                Return False
            End If

            ' The copy's name is kept because validation, creation and frmAddFields all work on
            ' it. A rebuild therefore switches them to new tables.
            strQueryResultTableName = strTablename
            strTablename = TEMPTABLENAME & g_intSQLID
            g_intSQLID += 1

            ' Column order is reserved column 2, reserved column 1, the extra fields, then
            ' Count_Of_Parameter. With no extras the count sits at index 2; with two extras it
            ' sits at index 4. The same extra-field text is appended to SELECT, GROUP BY and ORDER
            ' BY.
            If SelectedDataset.ConnectionTypeIndex = 2 Then
                strSQL = "CREATE TABLE " & strTablename _
             & " SELECT [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" _
             & strGivenAdditionalFieldsSQL _
             & ", Count([" & astrReservedFieldTranslated_tData(3) & "]) AS Count_Of_Parameter " _
             & " FROM [" & strQueryResultTableName & "] " _
             & " GROUP BY [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" _
             & strGivenAdditionalFieldsSQL _
             & " ORDER BY [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" _
             & strGivenAdditionalFieldsSQL
            Else
                strSQL = "SELECT [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" _
              & strGivenAdditionalFieldsSQL _
              & ", Count([" & astrReservedFieldTranslated_tData(3) & "]) AS Count_Of_Parameter " _
              & " INTO [" & strTablename & "] " _
              & " FROM [" & strQueryResultTableName & "] " _
              & " GROUP BY [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" _
              & strGivenAdditionalFieldsSQL _
              & " ORDER BY [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" _
              & strGivenAdditionalFieldsSQL
            End If


            ' A failure here leaves the first temp table in place while strQueryResultTableName
            ' already points to it.
            If Not CreateTableSilentlyGeneral(strSQL, strTablename, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                InsertMessage("Operation (Summarize on Parameter) failed on: " & strSQL, True)
                Return False
            End If

            ' Simple validation joins gTDATA against this table to find clashing rows.
            strGroupByLDTableName = strTablename

            strSQL2 = "SELECT * FROM [" & strGroupByLDTableName & "] "


            ' The connection is opened only to fill the dataset and is disposed in Finally, even
            ' when Fill throws. Such an exception reaches the outer Catch and makes the method
            ' return False.
            cnn = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)

            ada = New OleDb.OleDbDataAdapter
            ds = New DataSet
            dt = New DataTable

            cnn.Open()
            ada.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQL2, cnn)

            Try
                ada.Fill(ds, "SummaryTable")
            Finally
                cnn.Dispose()
            End Try

            ' A missing or empty summary table is treated as a query problem. Load then closes the
            ' form, while lnkAddMoreColumns simply keeps the old grid.
            If ds.Tables("SummaryTable") Is Nothing Then

                MessageBox.Show("Please review your query." & vbCrLf & strSQL2, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            ElseIf ds.Tables("SummaryTable").Rows.Count = 0 Then
                MessageBox.Show("Please review your query." & vbCrLf & strSQL2, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            dt = ds.Tables("SummaryTable")

            ' Unbinding and refreshing before rebinding makes the grid rebuild its columns for the
            ' new table layout, which changes when extra fields are added.
            DataGridView2.DataSource = Nothing
            DataGridView2.Refresh()

            DataGridView2.DataSource = dt

            'Reset the flag
            blnMultipleSampleDateFound = False
            intTemp2 = 0
            drBad = dt.Rows(0)

            ' When the count is still unknown, column 2 of the first row becomes the expected
            ' count. Column 2 is the count column only when no extra fields are grouped.
            If SelectedParameterGroupItemCount = 0 Then

                SelectedParameterGroupItemCount = CInt(drBad.Item(2).ToString)

            End If


            InsertMessage("-", False)

            InsertMessage("Total number of parameters: " & SelectedParameterGroupItemCount, False)

            strBadRowSiteName = ""
            intICount = 0
            strTempStartDate = ""
            'Goes through each row
            For intTemp = 0 To dt.Rows.Count - 1
                dr = dt.Rows(intTemp)
                intICount = CInt(dr.Item(intGivenParameterCountPos).ToString)

                ' More records than expected means the group holds the same parameters more than
                ' once. The grid and OK button below react to it.
                If SelectedParameterGroupItemCount < intICount Then
                    strBadRowSiteName = dr.Item(0).ToString
                    blnMultipleSampleDateFound = True
                    intTemp2 = intTemp
                    Exit For

                ElseIf SelectedParameterGroupItemCount > intICount Then
                    strBadRowSiteName = dr.Item(0).ToString
                    strTempStartDate = dr.Item(1).ToString
                    ' Rows with too few parameters do not block OK. They only add an error line to
                    ' the status ring.
                    InsertMessage("Site " & strBadRowSiteName & " / " & strTempStartDate & " has less total parameters (" & intICount & ") than " & SelectedParameterGroupItemCount, True)
                End If
            Next
            InsertMessage("Total records: " & dt.Rows.Count, False)

            ' On overflow, the offending row is selected and scrolled into view and OK is
            ' disabled. The add-columns link appears so the user can split groups further.
            ' Otherwise OK is enabled and the link hidden.
            If blnMultipleSampleDateFound Then
                MessageBox.Show("You may have to refine your query as the query result has multiple sample date per location/parameter group." & vbCrLf & "Please check location: " & strBadRowSiteName, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                InsertMessage("Please check location: " & strBadRowSiteName, True)

                MultipleSampleDate = True
                DataGridView2.Rows(intTemp2).Selected = True
                DataGridView2.FirstDisplayedScrollingRowIndex = intTemp2

                btnOK.Enabled = False
                lnkAddMoreColumns.Visible = True
            Else
                MultipleSampleDate = False

                btnOK.Enabled = True
                lnkAddMoreColumns.Visible = False

            End If
            ' True means both temp tables exist and the grid is bound, even when OK was disabled.
            Return True

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Switches to the second tab, then runs validation with messages on but takeAction off. It
    ''' only reports clashing rows in DataGridView1 and never deletes.
    ''' </summary>
    Private Sub lnkValidateP_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkValidateP.LinkClicked
        Try
            TabControl1.SelectedIndex = 1
            ValidateParameterName(False, True)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub
    ''' <summary>
    ''' Operation index 5 is the ratio mode and uses its own rules. Every other index uses the
    ''' simple check. Both set the fields that MakeNewSummaryParameter reads.
    ''' </summary>
    Private Function ValidateParameterName(ByVal blnGivenUserTakeAction As Boolean, ByVal blnGivenUserShowMsg As Boolean) As Boolean
        If cboOperation.SelectedIndex = 5 Then
            Return ValidateParameterName_Ratio(blnGivenUserTakeAction, blnGivenUserShowMsg)
        Else
            Return ValidateParameterName_Simple(blnGivenUserTakeAction, blnGivenUserShowMsg)
        End If
    End Function
    ''' <summary>
    ''' Checks the inputs, stores them in the shared fields, and decides whether the name is new. It
    ''' then finds gTDATA rows that already carry this parameter name in the same groups as the
    ''' grouping table. It returns True when there are none, when takeAction is False, or when the
    ''' user agrees to delete them.
    ''' </summary>
    Private Function ValidateParameterName_Simple(ByVal blnGivenTakeAction As Boolean, ByVal blnGivenShowMsg As Boolean) As Boolean
        Try
            Dim strSQL, strKey, strAddedSQLGroup, strAddedSQLWhere As String
            Dim cnn As OleDbConnection
            Dim ada As OleDbDataAdapter
            Dim ds As DataSet
            Dim dt As DataTable
            Dim re As DialogResult
            Dim intTemp As Integer

            If Len(txtMedium.Text) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please set up a valid Medium name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return False
            End If
            If Len(txtUnit.Text) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please set up a valid Unit name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If
            If Len(txtParameterName.Text) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please enter a valid parameter name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If
            ' Unlike the other checks, this warning is shown even when blnGivenShowMsg is False.
            If Len(txtNDGraphic.Text) = 0 OrElse Not IsNumeric(txtNDGraphic.Text) Then

                MessageBox.Show("Please enter a valid default GraphicResult value for the non-detected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Len(txtNDTextResult.Text) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please enter a valid default TextResult value for the non-detected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If

            strParameterName = txtParameterName.Text
            strMediumName = txtMedium.Text
            strUnitName = txtUnit.Text
            ' The ND graphic value is normalised to an invariant round-trip number string, so
            ' "1.50" becomes "1.5". It is later spliced into SQL unquoted as a number.
            strNDGraphicResult = CDbl(txtNDGraphic.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
            strNDTextResult = txtNDTextResult.Text

            'Once the medium, unit and parameter group is taken carried for sure, then we need to make a new parameter name if it is true.
            'We use aAllParameterList to check if the parameter name 
            blnUserEnteredNewName = True
            For intTemp = 0 To aAllParameterList.Count - 1
                If strParameterName.ToLower = aAllParameterList(intTemp).ToString.ToLower Then
                    blnUserEnteredNewName = False
                    Exit For
                End If
            Next

            ' The four values are passed to SingleQuoteHandlder before use. The statements below
            ' append them to SQL without adding quotes of their own.
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strParameterName)
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strMediumName)
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strUnitName)
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strNDTextResult)


            strAddedSQLGroup = ""
            strAddedSQLWhere = ""
            ' Each extra field adds an equality between gTDATA and the grouping table. Fields A
            ' and B give " AND ([gTDATA].[A] = [grp].[A]) AND ([gTDATA].[B] = [grp].[B])".
            If AdditionalGroupByFields.Count > 0 Then
                For intTemp = 0 To AdditionalGroupByFields.Count - 1
                    If Len(strAddedSQLGroup) = 0 Then
                        strAddedSQLGroup = ", [" & AdditionalGroupByFields(intTemp).ToString & "]"
                        strAddedSQLWhere = " AND ([" & gTDATA & "].[" & AdditionalGroupByFields(intTemp).ToString & "] = [" & strGroupByLDTableName & "].[" & AdditionalGroupByFields(intTemp).ToString & "])"
                    Else
                        strAddedSQLGroup = strAddedSQLGroup & ", [" & AdditionalGroupByFields(intTemp).ToString & "]"
                        strAddedSQLWhere = strAddedSQLWhere & " AND ([" & gTDATA & "].[" & AdditionalGroupByFields(intTemp).ToString & "] = [" & strGroupByLDTableName & "].[" & AdditionalGroupByFields(intTemp).ToString & "])"
                    End If

                Next
            End If

            ' Selects every gTDATA row whose group keys appear in the grouping table and whose
            ' reserved column 3 equals the new name. These are the rows that would clash with the
            ' new records.
            strSQL = "SELECT " _
            & gTDATA & ".*  " _
            & "FROM " & gTDATA _
            & " INNER JOIN " & strGroupByLDTableName _
            & " ON ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & "] = [" & strGroupByLDTableName & "].[" & astrReservedFieldTranslated_tData(2) _
            & "]) AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(1) & "] = [" & strGroupByLDTableName & "].[" & astrReservedFieldTranslated_tData(1) _
            & "])" _
            & strAddedSQLWhere _
            & " WHERE [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = " & strParameterName
            ' The statement is logged to the status ring so the user can browse it.
            InsertMessage(strSQL, False)

            cnn = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)

            ada = New OleDb.OleDbDataAdapter
            ds = New DataSet
            dt = New DataTable

            cnn.Open()
            ada.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQL, cnn)

            Try
                ada.Fill(ds, "NewSummaryParameter")
            Finally
                cnn.Dispose()
            End Try

            If ds.Tables("NewSummaryParameter") Is Nothing Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please review your query." & vbCrLf & strSQL, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If

            dt = ds.Tables("NewSummaryParameter")

            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()

            ' No clashing rows, so the name can be used as is.
            If dt.Rows.Count = 0 Then
                'It means the user is a very clever and smart user.
                InsertMessage("The new parameter: " & strParameterName & " is valid", False)
                Return True
            Else
                InsertMessage("The new parameter: " & strParameterName & " has " & dt.Rows.Count & " records in the database.", False)
                DataGridView1.DataSource = dt

                ' When only checking, clashing rows are shown in the grid but still count as
                ' success.
                If Not blnGivenTakeAction Then
                    Return True
                End If
                ' Replacing is done in two statements. The first tags the clashing rows through
                ' the join with a key that includes the current time to the minute. The second
                ' deletes every gTDATA row carrying that key.
                re = MessageBox.Show("You have records with the same parameter name in your database." & vbCrLf & "Click 'No' to cancel, click 'Yes' to replace the existing record.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If re = Windows.Forms.DialogResult.Yes Then
                    'Then, generate a key to implant new update with old records in database
                    strKey = "SummaryDelete" & FormatNowAsYYYYMMDD_HHMM()

                    strSQL = "UPDATE [" & gTDATA & "] " _
                    & " INNER JOIN " & strGroupByLDTableName _
                    & " ON ( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & "] = [" & strGroupByLDTableName & "].[" & astrReservedFieldTranslated_tData(2) _
                    & "]) AND ( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(1) & "] = [" & strGroupByLDTableName & "].[" & astrReservedFieldTranslated_tData(1) _
                    & "])" _
                    & strAddedSQLWhere _
                    & " SET [" & gTDATA & "].[systemFlag] = '" & strKey & "' " _
                    & " WHERE [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = " & strParameterName
                    ' If tagging fails, nothing is deleted. If the delete fails, the tagged rows
                    ' remain with the key in systemFlag.
                    If Not RunQuerySilentlyGeneral(strSQL, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                        Return False
                    End If

                    strSQL = "DELETE   FROM [" & gTDATA & "] " _
                    & " WHERE [systemFlag] = '" & strKey & "' "
                    If Not RunQuerySilentlyGeneral(strSQL, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                        Return False
                    End If

                    'As the data revised, we need to reset the DataGridView1
                    DataGridView1.DataSource = Nothing
                    DataGridView1.Refresh()

                    Return True
                Else
                    ' Declining keeps the clashing rows visible and returns False. FormClosing
                    ' then asks whether to close without changes.
                    DataGridView1.DataSource = dt
                    Return False
                End If
            End If


        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
    '-----------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------
    Private Function ValidateParameterName_Ratio(ByVal blnGivenTakeAction As Boolean, ByVal blnGivenShowMsg As Boolean) As Boolean
        Try
            Dim strSQL, strKey, strAddedSQLGroup, strAddedSQLWhere As String
            Dim cnn As OleDbConnection
            Dim ada As OleDbDataAdapter
            Dim ds As DataSet
            Dim dt As DataTable
            Dim re As DialogResult
            Dim intTemp As Integer

            If Len(txtMedium.Text) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please set up a valid Medium name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Return False
            End If
            If Len(txtUnit.Text) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please set up a valid Unit name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If
            If Len(txtParameterName.Text) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please enter a valid parameter name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If

            ' Here the ND graphic warning obeys blnGivenShowMsg, unlike the simple path.
            If Len(txtNDGraphic.Text) = 0 OrElse Not IsNumeric(txtNDGraphic.Text) Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please enter a valid default GraphicResult value for the non-detected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If

            If Len(txtNDTextResult.Text) = 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please enter a valid default TextResult value for the non-detected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If


            strParameterName = txtParameterName.Text

            If InStr(strParameterName, "'") > 0 OrElse InStr(strParameterName, """") > 0 OrElse InStr(strParameterName, " ") > 0 Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please enter a valid parameter name." & vbCrLf & "Special letters or symbols are not allowed.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If

            ' Only one leading underscore is removed before the new one is added. With prefix,
            ' "_avg" becomes "avg_"; with suffix, "avg" becomes "_avg".
            If Mid(strParameterName, 1, 1) = "_" Then
                strParameterName = Mid(strParameterName, 2)
            End If
            If optPrefix.Checked Then
                strParameterName = strParameterName & "_"
            Else
                strParameterName = "_" & strParameterName
            End If


            strMediumName = txtMedium.Text
            strUnitName = txtUnit.Text
            strNDGraphicResult = CDbl(txtNDGraphic.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
            strNDTextResult = txtNDTextResult.Text


            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strMediumName)
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strUnitName)
            ' Only a copy of the name goes through SingleQuoteHandlder, so strParameterName keeps
            ' the plain form used in messages.
            Dim strParameterLiteral As String = strParameterName
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strParameterLiteral)

            'Second step:
            If optPrefix.Checked Then
                strSQL = "UPDATE [" & strQueryResultTableName & "] SET [" & astrReservedFieldTranslated_tData(15) _
                & "] =  " & strParameterLiteral & " & [" & astrReservedFieldTranslated_tData(3) & "]"
            Else
                strSQL = "UPDATE [" & strQueryResultTableName & "] SET [" & astrReservedFieldTranslated_tData(15) _
                & "] =  [" & astrReservedFieldTranslated_tData(3) & "] & " & strParameterLiteral
            End If

            If Not RunQueryGeneral(strSQL, strConnection_localPublic) Then
                ' Failures in this path are written to frmMyQueryCriteria's message log, not to
                ' this form's status bar.
                frmMyQueryCriteria.InsertMessage("Operation failed: Making new summarizing paramter ", True)
                Return False
            End If

            'Third step: second with join: 
            strAddedSQLGroup = ""
            strAddedSQLWhere = ""
            If AdditionalGroupByFields.Count > 0 Then
                For intTemp = 0 To AdditionalGroupByFields.Count - 1
                    ' Reserved column 15 holds the generated names, so it may not also serve as an
                    ' extra grouping column.
                    If AdditionalGroupByFields(intTemp).ToString.ToLower = astrReservedFieldTranslated_tData(15).ToLower Then
                        If blnGivenShowMsg Then
                            MessageBox.Show("Field [" & astrReservedFieldTranslated_tData(15) & "] is reserved and could not be used as additional field.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                        Return False
                    End If
                    If Len(strAddedSQLGroup) = 0 Then
                        strAddedSQLGroup = ", [" & AdditionalGroupByFields(intTemp).ToString & "]"
                        ' Here the join target is the query copy, not the grouping table, because
                        ' the generated names exist only in the copy.
                        strAddedSQLWhere = " AND ([" & gTDATA & "].[" & AdditionalGroupByFields(intTemp).ToString & "] = [" & strQueryResultTableName & "].[" & AdditionalGroupByFields(intTemp).ToString & "])"
                    Else
                        strAddedSQLGroup = strAddedSQLGroup & ", [" & AdditionalGroupByFields(intTemp).ToString & "]"
                        strAddedSQLWhere = strAddedSQLWhere & " AND ([" & gTDATA & "].[" & AdditionalGroupByFields(intTemp).ToString & "] = [" & strQueryResultTableName & "].[" & AdditionalGroupByFields(intTemp).ToString & "])"
                    End If

                Next
            End If

            ' Finds gTDATA rows with the same group keys whose reserved column 3 equals a
            ' generated name in column 15. These are the rows the ratio records would duplicate.
            strSQL = "SELECT " _
            & gTDATA & ".*  " _
            & "FROM " & gTDATA _
            & " INNER JOIN " & strQueryResultTableName _
            & " ON ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & "] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(2) _
            & "]) AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(1) & "] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(1) _
            & "]) AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(15) _
            & "])" _
            & strAddedSQLWhere
            InsertMessage(strSQL, False)

            cnn = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)

            ada = New OleDb.OleDbDataAdapter
            ds = New DataSet
            dt = New DataTable

            cnn.Open()
            ada.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQL, cnn)

            Try
                ada.Fill(ds, "NewSummaryParameter")
            Finally
                cnn.Dispose()
            End Try

            If ds.Tables("NewSummaryParameter") Is Nothing Then
                If blnGivenShowMsg Then
                    MessageBox.Show("Please review your query." & vbCrLf & strSQL, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False
            End If

            dt = ds.Tables("NewSummaryParameter")

            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()

            If dt.Rows.Count = 0 Then
                'It means the user is a very clever and smart user.
                InsertMessage("The new parameter style: " & strParameterName & " is valid", False)

                ' In ratio mode the new-name flag is set only here. When clashing rows are found,
                ' it keeps whatever value it had before.
                blnUserEnteredNewName = True
                Return True
            Else
                InsertMessage("The new parameter style: " & strParameterName & " has " & dt.Rows.Count & " records in the database.", False)
                DataGridView1.DataSource = dt

                If Not blnGivenTakeAction Then
                    Return True
                End If
                re = MessageBox.Show("You have records with the same parameter name in your database." & vbCrLf & "Click 'No' to cancel, click 'Yes' to replace the existing record.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' Same tag-then-delete replacement as the simple path. The join also matches
                ' column 3 to the generated names, so only rows with those names are tagged.
                If re = Windows.Forms.DialogResult.Yes Then
                    'Then, generate a key to implant new update with old records in database
                    strKey = "SummaryDelete" & FormatNowAsYYYYMMDD_HHMM()

                    strSQL = "UPDATE [" & gTDATA & "] " _
                    & " INNER JOIN " & strQueryResultTableName _
                    & " ON ( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) & "] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(2) _
                    & "]) AND ( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(1) & "] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(1) _
                    & "]) AND ( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(15) _
                    & "])" _
                    & strAddedSQLWhere _
                    & " SET [" & gTDATA & "].[systemFlag] = '" & strKey & "' "
                    If Not RunQuerySilentlyGeneral(strSQL, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                        Return False
                    End If

                    strSQL = "DELETE   FROM [" & gTDATA & "] " _
                    & " WHERE [systemFlag] = '" & strKey & "' "
                    If Not RunQuerySilentlyGeneral(strSQL, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                        Return False
                    End If

                    'As the data revised, we need to reset the DataGridView1
                    DataGridView1.DataSource = Nothing
                    DataGridView1.Refresh()


                    Return True
                Else
                    ' Declining leaves the clashing rows in the grid and fails validation.
                    DataGridView1.DataSource = dt
                    Return False
                End If
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    '-----------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------
    Private Sub cboParameter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboParameter.SelectedIndexChanged
        Try
            If Not blnStartReact Then
                Exit Sub
            End If

            txtParameterName.Text = cboParameter.Items.Item(cboParameter.SelectedIndex).ToString

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sends index 5 to the ratio builder and every other index to the simple builder. If either
    ''' throws out of here, the function ends without a Return and yields False.
    ''' </summary>
    Private Function MakeNewSummaryParameter() As Boolean
        Try
            Select Case cboOperation.SelectedIndex
                Case 5 'ratio
                    Return MakeNewSummaryParameter_Ratio()
                Case Else
                    Return MakeNewSummaryParameter_Simple()
            End Select
        Catch ex As Exception

        End Try
    End Function
    ''' <summary>
    ''' Writes one new gTDATA row per group: non-detect values are zeroed, the groups are aggregated
    ''' into a temp table, then rows are inserted as positive results or as non-detects. When the
    ''' name is new, it is also added to the template parameter group. Validation must have run
    ''' first, because it fills strParameterName and the other SQL values.
    ''' </summary>
    Private Function MakeNewSummaryParameter_Simple() As Boolean
        Try
            Dim strSQL1, strSQL2, strSQL3, strSQL4, strSQL5, strAdded2, strAdded3, strMsg As String
            Dim intIncrement As Integer
            Dim aParam As EltaTix.clsParameter


            ' Both temp tables come from PopulateSummaryTableGrid. The grouping table is not read
            ' here, but a missing one still aborts.
            If Not TableExistsGeneral(strConnection_localPublic, strQueryResultTableName, 0) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Table " & strQueryResultTableName & " is missing.", True)
                Return False
            End If
            If Not TableExistsGeneral(strConnection_localPublic, strGroupByLDTableName, 0) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Table " & strGroupByLDTableName & " is missing.", True)
                Return False
            End If

            ' Rows in the query copy whose reserved column 9 equals the ND graphic value are set
            ' to 0. With an ND value of -1, those rows contribute 0 to sums and averages. This
            ' changes the copy only.
            strSQL5 = "UPDATE [" & strQueryResultTableName & "] SET [" & astrReservedFieldTranslated_tData(9) & "] = 0 " _
                & " WHERE [" & astrReservedFieldTranslated_tData(9) & "] = " & strNDGraphicResult

            If Not RunQueryGeneral(strSQL5, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not update ND GraphicResult.", True)
                Return False
            End If

            ' Fresh temp-table name for the aggregated results, taken from the same global
            ' counter.
            strSQL4 = TEMPTABLENAME & g_intSQLID
            g_intSQLID += 1

            ' Indexes 0 to 4 map to Sum, Max, Min, Count and Avg of reserved column 9. Each result
            ' is named CalculatedResultValue for the inserts below.
            Select Case cboOperation.SelectedIndex

                Case 0 'Sum 
                    ' For connection type 0 only, the sum is converted to text and back to a
                    ' double before it is stored.
                    If SelectedDataset.ConnectionTypeIndex = 0 Then
                        strSQL1 = "cDbl(cStr(Sum([" & astrReservedFieldTranslated_tData(9) & "]))) AS CalculatedResultValue "
                    Else
                        strSQL1 = "Sum([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "
                    End If

                Case 1 'Max
                    strSQL1 = "Max([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "

                Case 2 'Min
                    strSQL1 = "Min([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "

                Case 3 'Count:  count how many records has the same parameter with different date in the same group by month/specific_season/location
                    strSQL1 = "Count([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "

                Case 4 'Average
                    strSQL1 = "Avg([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "
                ' Index 5 is sent to the ratio builder, so only an unexpected index reaches this
                ' branch and fails.
                Case Else
                    frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName, True)

                    Return False
            End Select

            strAdded3 = ""
            strAdded2 = ""
            ' strAdded3 lists the extra columns bare, for GROUP BY and the insert column list.
            ' strAdded2 lists them qualified with the aggregate table's name, for the SELECT side
            ' of the inserts.
            If AdditionalGroupByFields.Count > 0 Then
                For intIncrement = 0 To AdditionalGroupByFields.Count - 1
                    If Len(strAdded3) = 0 Then
                        strAdded3 = ", [" & AdditionalGroupByFields(intIncrement).ToString & "]"
                        strAdded2 = ", [" & strSQL4 & "].[" & AdditionalGroupByFields(intIncrement).ToString & "]"
                    Else
                        strAdded3 = strAdded3 & ", [" & AdditionalGroupByFields(intIncrement).ToString & "]"
                        strAdded2 = strAdded2 & ", [" & strSQL4 & "].[" & AdditionalGroupByFields(intIncrement).ToString & "]"
                    End If

                Next
            End If

            strSQL2 = ""
            ' One row per combination of reserved columns 2 and 1 plus extras. The dialect switch
            ' matches the one in PopulateSummaryTableGrid.
            If SelectedDataset.ConnectionTypeIndex = 2 Then
                strSQL2 = "CREATE TABLE " & strSQL4 _
                & " SELECT [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "], " & strSQL1 & strAdded3 & " FROM [" & strQueryResultTableName & "] " _
                & " GROUP BY [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" & strAdded3
            Else
                strSQL2 = "SELECT [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "], " & strSQL1 & strAdded3 & " INTO " & strSQL4 _
               & " FROM [" & strQueryResultTableName & "] " _
                & " GROUP BY [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" & strAdded3
            End If

            ' For Sum with the checkbox ticked, only groups with exactly the expected record count
            ' are kept. With an expected count of 5, a group holding 4 records produces no summed
            ' row.
            If cboOperation.SelectedIndex = 0 AndAlso chkOnlyDoItWhenCountMatched.Checked Then
                strSQL2 = strSQL2 & " HAVING Count([" & astrReservedFieldTranslated_tData(3) & "]) = " & CStr(SelectedParameterGroupItemCount)
            End If
            If Not CreateTableSilentlyGeneral(strSQL2, strSQL4, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not create final table " & strSQL4, True)
                Return False
            End If

            ' Groups with a positive result get a row with the new name, medium and unit. The
            ' result goes into reserved columns 4, 9 and 10, and column 15 is set to 'EPI_SYSTEM'.
            ' The name, medium and unit are the quote-handled values captured by validation.
            strSQL3 = "INSERT INTO [" & gTDATA & "] (" & astrReservedFieldTranslated_tData(1) _
                & ", " & astrReservedFieldTranslated_tData(2) & ", " & astrReservedFieldTranslated_tData(3) & ", " _
                & astrReservedFieldTranslated_tData(4) & ", " & astrReservedFieldTranslated_tData(5) & ", " _
                & astrReservedFieldTranslated_tData(6) & ", " & astrReservedFieldTranslated_tData(9) _
                & ", " & astrReservedFieldTranslated_tData(10) & ", " & astrReservedFieldTranslated_tData(15) & strAdded3 _
                & ")  SELECT " _
                & astrReservedFieldTranslated_tData(1) & ", " _
                & astrReservedFieldTranslated_tData(2) & ", " _
                & strParameterName & " AS Expr1, [CalculatedResultValue], " _
                & strMediumName & " AS Expr3, " _
                & strUnitName & " AS Expr4, [CalculatedResultValue], [CalculatedResultValue], 'EPI_SYSTEM' AS Expr5 " _
                & strAdded2 _
                & " FROM " & strSQL4 & " WHERE CalculatedResultValue > 0 "


            If Not RunQueryGeneral(strSQL3, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not add new parameter back (step1) to " & gTDATA, True)
                Return False
            End If

            ' Groups whose result is exactly 0 get a non-detect row instead: the ND text goes into
            ' column 4 and the ND graphic value into columns 9 and 10. Negative results match
            ' neither insert, so no row is written for them.
            strSQL3 = "INSERT INTO [" & gTDATA & "] (" & astrReservedFieldTranslated_tData(1) _
                & ", " & astrReservedFieldTranslated_tData(2) & ", " & astrReservedFieldTranslated_tData(3) & ", " _
                & astrReservedFieldTranslated_tData(4) & ", " & astrReservedFieldTranslated_tData(5) & ", " _
                & astrReservedFieldTranslated_tData(6) & ", " & astrReservedFieldTranslated_tData(9) _
                & ", " & astrReservedFieldTranslated_tData(10) & ", " & astrReservedFieldTranslated_tData(15) & strAdded3 _
                & ")  SELECT " _
                & astrReservedFieldTranslated_tData(1) & ", " _
                & astrReservedFieldTranslated_tData(2) & ", " _
                & strParameterName & " AS Expr1, " _
                & strNDTextResult & " AS Expr2, " _
                & strMediumName & " AS Expr3, " _
                & strUnitName & " AS Expr4, " _
                & strNDGraphicResult & ", " _
                & strNDGraphicResult & ", 'EPI_SYSTEM' AS Expr5 " _
                & strAdded2 _
                & " FROM " & strSQL4 & " WHERE CalculatedResultValue = 0 "


            ' If this second insert fails, the positive-result rows from the first insert stay in
            ' gTDATA.
            If Not RunQueryGeneral(strSQL3, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not add new parameter back (step2) to " & gTDATA, True)
                Return False
            End If

            'forth step: update the new parameter into the parameter group:
            frmMyQueryCriteria.InsertMessage("Records with new parameter " & strParameterName & " are created.", False)
            SendFeedbackToParentControlText("Records with new parameter " & strParameterName & " are created.")
            ' Only a name not found in the template is added to it. The raw text box value is
            ' used, not the quote-handled one, and the query window is told that the group
            ' changed. A failure here is logged, but the method still returns True.
            If blnUserEnteredNewName Then

                strMsg = ""

                aParam = New EltaTix.clsParameter
                aParam.ParameterName = txtParameterName.Text
                If InsertNewParameterToGroupList(strDefaultTemplatePath, aParam, strMsg) Then
                    SendSignalToQueryWindowAsParameterGroupChanged()
                Else
                    frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Refreshing new paramter  " & strParameterName & " at the last step." & strMsg, True)
                    SendFeedbackToParentControlText("Operation (Summarize on Parameter) failed: Refreshing new paramter " & strParameterName & " at the last step.")
                End If


            End If

            SendFeedbackToParentControlText("Operation completed successfully: Summarize on Parameter")

            Return True

            'Final step: Insert a new log record about the operation
            'already in upper level function

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & Err.Description, True)
            SendFeedbackToParentControlText("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & Err.Description)
            Return False
        End Try
    End Function
    '-----------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------
    Private Function MakeNewSummaryParameter_Ratio() As Boolean
        Try
            Dim strSQL1, strSQL3, strSQL4, strSQL5, strAdded2, strAdded3, strMsg, strSQL20, strSQL23 As String
            Dim intIncrement As Integer


            If Not TableExistsGeneral(strConnection_localPublic, strQueryResultTableName, 0) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Table " & strQueryResultTableName & " is missing.", True)
                Return False
            End If
            If Not TableExistsGeneral(strConnection_localPublic, strGroupByLDTableName, 0) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Table " & strGroupByLDTableName & " is missing.", True)
                Return False
            End If

            ' Non-detect values become 0 first, so they add nothing to the group sum and later
            ' fail the "> 0" insert filter.
            strSQL5 = "UPDATE [" & strQueryResultTableName & "] SET [" & astrReservedFieldTranslated_tData(9) & "] = 0 " _
                & " WHERE [" & astrReservedFieldTranslated_tData(9) & "] = " & strNDGraphicResult

            If Not RunQueryGeneral(strSQL5, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not update ND GraphicResult.", True)
                Return False
            End If


            ' Copies the generated names from reserved column 15 into column 3 of the query copy.
            ' Ratio validation must have filled column 15 first.
            strSQL23 = "UPDATE [" & strQueryResultTableName & "] SET [" & astrReservedFieldTranslated_tData(3) _
                & "] = [" & astrReservedFieldTranslated_tData(15) & "]"

            If Not RunQueryGeneral(strSQL23, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not update user defined parameter style.", True)
                Return False
            End If


            strSQL4 = TEMPTABLENAME & g_intSQLID
            g_intSQLID += 1

            'Extra step for ratio: Adding the "SUM" into the datatable: item
            strSQL1 = "cDbl(cStr(Sum([" & astrReservedFieldTranslated_tData(9) & "]))) AS CalculatedResultValue "

            strAdded3 = ""
            strAdded2 = ""
            If AdditionalGroupByFields.Count > 0 Then
                For intIncrement = 0 To AdditionalGroupByFields.Count - 1
                    If Len(strAdded3) = 0 Then
                        strAdded3 = ", [" & AdditionalGroupByFields(intIncrement).ToString & "]"
                        strAdded2 = ", [" & strSQL4 & "].[" & AdditionalGroupByFields(intIncrement).ToString & "]"
                    Else
                        strAdded3 = strAdded3 & ", [" & AdditionalGroupByFields(intIncrement).ToString & "]"
                        strAdded2 = strAdded2 & ", [" & strSQL4 & "].[" & AdditionalGroupByFields(intIncrement).ToString & "]"
                    End If
                Next
            End If

            If SelectedDataset.ConnectionTypeIndex = 2 Then
                strSQL20 = "CREATE TABLE " & strSQL4 _
                & " SELECT [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "], " & strSQL1 & strAdded3 & " FROM [" & strQueryResultTableName & "] " _
                & " GROUP BY [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" & strAdded3
            Else
                strSQL20 = "SELECT [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "], " & strSQL1 & strAdded3 & " INTO " & strSQL4 _
              & " FROM [" & strQueryResultTableName & "] " _
               & " GROUP BY [" & astrReservedFieldTranslated_tData(2) & "], [" & astrReservedFieldTranslated_tData(1) & "]" & strAdded3
            End If

            If cboOperation.SelectedIndex = 0 AndAlso chkOnlyDoItWhenCountMatched.Checked Then
                strSQL20 = strSQL20 & " HAVING Count([" & astrReservedFieldTranslated_tData(3) & "]) = " & CStr(SelectedParameterGroupItemCount)
            End If
            If Not CreateTableSilentlyGeneral(strSQL20, strSQL4, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not create final table " & strSQL4, True)
                Return False
            End If

            ' Each row's reserved column 9 is divided by its group's sum, matched on reserved
            ' columns 2 and 1 only, and rounded to 2 places. Values 2, 3 and 5 give a sum of 10
            ' and become 0.2, 0.3 and 0.5. Rows in groups whose sum is 0 or less are left
            ' unchanged.
            strSQL3 = "UPDATE [" & strQueryResultTableName & "] INNER JOIN [" & strSQL4 _
                & "]  ON [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(2) _
                & "] = [" & strSQL4 & "].[" & astrReservedFieldTranslated_tData(2) & "] AND " _
                & " [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(1) _
                & "] = [" & strSQL4 & "].[" & astrReservedFieldTranslated_tData(1) _
                & "]  SET [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(9) & "] = ROUND(" _
                & "[" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(9) & "]/[" _
                & strSQL4 & "].[CalculatedResultValue], 2), [" _
                & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(3) _
                & "] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(3) & "] WHERE [" & strSQL4 & "].[CalculatedResultValue] > 0 "

            If Not RunQueryGeneral(strSQL3, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not update ratio (step extra) to " & strQueryResultTableName, True)
                Return False
            End If

            'normal step for SUM/MAX/MIN/COUNTS
            strSQL3 = "INSERT INTO [" & gTDATA & "] (" & astrReservedFieldTranslated_tData(1) _
                & ", " & astrReservedFieldTranslated_tData(2) & ", " & astrReservedFieldTranslated_tData(3) & ", " _
                & astrReservedFieldTranslated_tData(4) & ", " & astrReservedFieldTranslated_tData(5) & ", " _
                & astrReservedFieldTranslated_tData(6) & ", " & astrReservedFieldTranslated_tData(9) _
                & ", " & astrReservedFieldTranslated_tData(10) & ", " & astrReservedFieldTranslated_tData(15) & strAdded3 _
                & ")  SELECT " _
                & astrReservedFieldTranslated_tData(1) & ", " _
                & astrReservedFieldTranslated_tData(2) & ", " _
                & astrReservedFieldTranslated_tData(3) & ", " _
                & astrReservedFieldTranslated_tData(9) & ", " _
                & strMediumName & " AS Expr1, " _
                & strUnitName & " AS Expr2, " _
                & astrReservedFieldTranslated_tData(9) & ", " _
                & astrReservedFieldTranslated_tData(9) & ", 'EPI_SYSTEM' AS Expr3 " _
                & strAdded2 _
                & " FROM " & strQueryResultTableName & " WHERE " & astrReservedFieldTranslated_tData(9) & " > 0 "


            If Not RunQueryGeneral(strSQL3, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & ". Could not add new parameter back to " & gTDATA, True)
                Return False
            End If


            'forth step: update the new parameter into the parameter group:
            frmMyQueryCriteria.InsertMessage("Records with ratio parameter as " & strParameterName & "* are created.", False)
            SendFeedbackToParentControlText("Records with ratio parameter as " & strParameterName & "* are created.")
            ' Instead of adding a single name, the whole parameter group is regenerated from the
            ' data with the project's meta template. Type 0 uses the dataset path and type 1 the
            ' database; other types skip the refresh.
            If blnUserEnteredNewName Then
                strMsg = ""
                If SelectedDataset.ConnectionTypeIndex = 0 Then
                    If AutoCreateParameterGroupFromTDataInAccess(SelectedDataset.EpiDatasetPath, True, MyProject.MetaParameterTemplate) Then
                        SendSignalToQueryWindowAsParameterGroupChanged()
                    Else
                        frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Refreshing new paramters at the last step." & strMsg, True)
                        SendFeedbackToParentControlText("Operation (Summarize on Parameter) failed: Refreshing new paramters at the last step.")
                    End If
                End If

                If SelectedDataset.ConnectionTypeIndex = 1 Then
                    If AutoCreateParameterGroupFromTDataInSql(SelectedDataset.EpiSqlDatabase, True, MyProject.MetaParameterTemplate) Then
                        SendSignalToQueryWindowAsParameterGroupChanged()
                    Else
                        frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Refreshing new paramters at the last step." & strMsg, True)
                        SendFeedbackToParentControlText("Operation (Summarize on Parameter) failed: Refreshing new paramters at the last step.")
                    End If
                End If

            End If


            SendFeedbackToParentControlText("Operation completed successfully: Summarize on Parameter")
            Return True


            'Final step: Insert a new log record about the operation
            'already in upper level function

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            frmMyQueryCriteria.InsertMessage("Operation (Summarize on Parameter) failed: Making new paramter " & strParameterName & Err.Description, True)
            SendFeedbackToParentControlText("Operation (Summarize on Parameter) failed: Making new paramter " & Err.Description)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lets the user add grouping columns when a group has too many records. frmAddFields receives
    ''' the query copy's name, the field list, the connection and the expected count. When it
    ''' returns a non-empty SQL fragment, its field list is adopted and the grid is rebuilt. The
    ''' rebuild creates new temp tables and re-evaluates the OK button.
    ''' </summary>
    Private Sub lnkAddMoreColumns_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddMoreColumns.LinkClicked
        Try
            Dim dlgNewAddField = New frmAddFields
            'Then we call this new form with paramter: intSummaryIndex=1

            dlgNewAddField.SummaryIndex = 1
            dlgNewAddField.QueryResultTableName = Me.strQueryResultTableName
            dlgNewAddField.AllFieldsListArray = AllFieldsListArray
            dlgNewAddField.strConnection_localPublic = strConnection_localPublic


            dlgNewAddField.intParameterCountFixed = SelectedParameterGroupItemCount
            dlgNewAddField.ShowDialog()


            If dlgNewAddField.blnOpenSuccessfully Then

                If Len(dlgNewAddField.strOtherFieldNameOnlyInSQL_Saved) > 0 Then
                    'Pass the previous arraylist
                    AdditionalGroupByFields = dlgNewAddField.AdditionalGroupByFields
                    ' The count position comes from frmAddFields because the extra columns shift
                    ' Count_Of_Parameter to the right.
                    PopulateSummaryTableGrid(dlgNewAddField.strOtherFieldNameOnlyInSQL_Saved, dlgNewAddField.intParameterCountPos)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' The back and next panels browse the message ring. Clicks on the other panels do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If

        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If

        If e.StatusBarPanel Is stpEnd Then
        End If

        If e.StatusBarPanel Is stpMessage Then
        End If

        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub
    ''' <summary>
    ''' Ring of 20 status messages, indexes 0 to 19. Empty slots mark where history ends.
    ''' </summary>
    Private strAllMsgs(19) As String
    ''' <summary>
    ''' intAllMsgCount is the next slot to write, intMsgIndex is the slot shown, and intErrMsgCount
    ''' numbers error messages for the whole life of the form.
    ''' </summary>
    Private intErrMsgCount, intAllMsgCount, intMsgIndex As Integer
    ''' <summary>
    ''' Writes the message into the next slot, shows it, points the browse position at it, and
    ''' advances. Error messages get a running number, so the third one reads "Error (3): ...".
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Wraps the write position once it passes the last slot. With intAllMsgCount at 20, (20
        ' Mod 19) - 1 gives 0, so writing starts over the oldest slot.
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If
        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If


        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount

        intAllMsgCount = intAllMsgCount + 1


    End Sub
    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 19. Before the ring has filled, slot 19 is empty, so
    ''' Back from slot 0 shows nothing new.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intTemp As Integer
        intTemp = intMsgIndex
        If intTemp = 0 Then
            intTemp = UBound(strAllMsgs)
        Else
            intTemp = intTemp - 1
        End If
        If strAllMsgs(intTemp) Is Nothing OrElse Len(strAllMsgs(intTemp)) = 0 Then
            Exit Sub
        End If

        stpMessage.Text = strAllMsgs(intTemp)
        intMsgIndex = intTemp

    End Sub
    ''' <summary>
    ''' Steps forward one slot, wrapping from 19 to 0. It stops at an empty slot, so Next cannot
    ''' move past the newest message until the ring has filled.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intTemp As Integer
        intTemp = intMsgIndex
        If intTemp = UBound(strAllMsgs) Then
            intTemp = 0
        Else
            intTemp = intTemp + 1
        End If
        If strAllMsgs(intTemp) Is Nothing OrElse Len(strAllMsgs(intTemp)) = 0 Then
            Exit Sub
        End If
        stpMessage.Text = strAllMsgs(intTemp)
        intMsgIndex = intTemp

    End Sub
    ''' <summary>
    ''' After Load, the prefix and suffix options appear only for index 5. That same index sends
    ''' validation and creation to the ratio routines, which read optPrefix.
    ''' </summary>
    Private Sub cboOperation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOperation.SelectedIndexChanged
        Try
            If blnStartReact = False OrElse cboOperation.SelectedIndex = -1 Then
                Exit Sub
            End If
            If cboOperation.SelectedIndex() = 5 Then
                optPrefix.Visible = True
                optSuffix.Visible = True
            Else
                optPrefix.Visible = False
                optSuffix.Visible = False
            End If

        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
