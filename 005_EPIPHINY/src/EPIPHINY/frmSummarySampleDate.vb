Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' Dialog that summarizes the rows returned by QueryCurrent into one new record per location and
''' parameter group. It shows that summary in DataGridView2 and checks the chosen name against
''' existing rows in DataGridView1. When closed with OK, it inserts the summary records into gTDATA.
''' It builds and fills temporary tables through the shared g_intSQLID counter. It reports progress
''' to a control on the parent form.
''' </summary>
Public Class frmSummarySampleDate
    ''' <summary>
    ''' Form whose top-level Controls collection GetParentFromTodoControl searches for the control
    ''' that receives progress text; it is only read, never changed, by this class.
    ''' </summary>
    Private frmReportParent As Form

    ''' <summary>
    ''' The parent must be given here because Load calls GetParentFromTodoControl, which walks its
    ''' Controls; if it is Nothing, that lookup fails inside its Try and feedback stays off.
    ''' </summary>
    Public Sub New(ByRef objFrom As Form)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        frmReportParent = objFrom
        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Passed straight through to frmAddFields by lnkAddMoreColumns so the user can pick extra
    ''' columns from it; this class never reads its items itself.
    ''' </summary>
    Private m_aObjAllFields As New ArrayList
    Public Property AllFieldsListArray() As ArrayList
        Get
            Return m_aObjAllFields
        End Get
        Set(ByVal Value As ArrayList)
            m_aObjAllFields = Value
        End Set
    End Property

    ''' <summary>
    ''' Extra columns to group by, replaced as a whole by the list frmAddFields returns. Each item's
    ''' ToString is wrapped in brackets and added to the SELECT and GROUP BY lists, the join
    ''' conditions and the INSERT column lists. An empty list means grouping only on the two
    ''' reserved columns.
    ''' </summary>
    Private m_objAdditionalGroupByFields As New ArrayList
    Public Property AdditionalGroupByFields() As ArrayList
        Get
            Return m_objAdditionalGroupByFields
        End Get
        Set(ByVal Value As ArrayList)
            m_objAdditionalGroupByFields = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts as True, so closing through the title bar or any early Me.Close skips the save in
    ''' FormClosing; only btnOK_Click sets it to False.
    ''' </summary>
    Private m_blnUserCancel As Boolean = True
    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Its SQL_Statement is nested as a subquery when PopulateSummaryTableGrid materializes the
    ''' first temporary table, so it must be a complete SELECT.
    ''' </summary>
    Private m_CurrentQuery As New clsQuerySqlStatement
    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            Return m_CurrentQuery
        End Get
        Set(ByVal Value As clsQuerySqlStatement)
            m_CurrentQuery = Value
        End Set

    End Property

    Private m_datSetSampleDate As Date
    Public Property SelectedSampleDate() As Date
        Get
            Return m_datSetSampleDate
        End Get
        Set(ByVal Value As Date)
            m_datSetSampleDate = Value
        End Set
    End Property

    ''' <summary>
    ''' Copied into txtMedium on Load; from then on the text box value, not this property, is what
    ''' gets validated and inserted.
    ''' </summary>
    Private m_strMediumName As String = ""
    Public Property MediumName() As String
        Get
            Return m_strMediumName
        End Get
        Set(ByVal Value As String)
            m_strMediumName = Value
        End Set
    End Property

    Private m_strUnitName As String = ""
    Public Property UnitName() As String
        Get
            Return m_strUnitName
        End Get
        Set(ByVal Value As String)
            m_strUnitName = Value
        End Set
    End Property

    ''' <summary>
    ''' Matched by exact name against direct children of the parent form only, so a control nested
    ''' inside a panel or tab is not found; an empty name turns feedback off.
    ''' </summary>
    Private m_strParentFormTodoControlName As String = ""
    Public Property ParentFormTodoControlName() As String
        Get
            Return m_strParentFormTodoControlName
        End Get
        Set(ByVal Value As String)
            m_strParentFormTodoControlName = Value
        End Set
    End Property

    ''' <summary>
    ''' ConnectionTypeIndex picks the SQL dialect throughout this class: 1 is marked as SQL in Load,
    ''' 2 uses CREATE TABLE ... SELECT, and the others use SELECT ... INTO. 0 is also the only type
    ''' that gets the Access parameter group refresh.
    ''' </summary>
    Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset
    Public Property SelectedDataset() As EltaTix.clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal Value As EltaTix.clsEpiphinyDataset)
            m_objCurrentEpiDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Set once in Load from SelectedDataset.ConnectionString; every later query, table check and
    ''' OleDb connection in this class uses this copy.
    ''' </summary>
    Private strConnection_localPublic As String

    Private m_TragetParameterGroupPath As String
    ''' <summary>
    ''' Returns an empty string instead of Nothing so that the log line built in Load can
    ''' concatenate it directly.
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

    Private m_TragetLocationGroupPath As String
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

    ''' <summary>
    ''' The selected and real date ranges are only written to the status log on Load; no query in
    ''' this class filters on them.
    ''' </summary>
    Private m_datStart As Date
    Public Property SelectedSampleDateStart() As Date
        Get
            Return m_datStart
        End Get
        Set(ByVal Value As Date)
            m_datStart = Value
        End Set
    End Property

    Private m_datEnd As Date
    Public Property SelectedSampleDateEnd() As Date
        Get
            Return m_datEnd
        End Get
        Set(ByVal Value As Date)
            m_datEnd = Value
        End Set
    End Property

    Private m_datStartReal As Date
    Public Property RealSampleDateStart() As Date
        Get
            Return m_datStartReal
        End Get
        Set(ByVal Value As Date)
            m_datStartReal = Value
        End Set
    End Property

    Private m_datEndReal As Date
    Public Property RealSampleDateEnd() As Date
        Get
            Return m_datEndReal
        End Get
        Set(ByVal Value As Date)
            m_datEndReal = Value
        End Set
    End Property

    ''' <summary>
    ''' Column that receives Max_Of_SampleDate on insert and is compared with it when finding
    ''' duplicates. Load may replace it with a name typed into the InputBox, or add it to gTDATA if
    ''' it is missing.
    ''' </summary>
    Dim strAD_FieldName As String = "AnalysisDate"
    ''' <summary>
    ''' Set together with blnFeedBack only when GetParentFromTodoControl finds a match; the feedback
    ''' methods touch it only when that flag is True.
    ''' </summary>
    Private objParentTodoControl As Control
    Dim blnFeedBack As Boolean = False
    ''' <summary>
    ''' First temporary table, holding the materialized rows of QueryCurrent.
    ''' MakeNewSummaryParameter aggregates from it and frmAddFields receives its name.
    ''' </summary>
    Private strQueryResultTableName As String
    ''' <summary>
    ''' Second temporary table, holding one grouped row per location, parameter and extra columns.
    ''' ValidateParameterName rewrites its parameter column and joins it to gTDATA to find
    ''' duplicates.
    ''' </summary>
    Private strGroupByLPTableName As String

    ''' <summary>
    ''' Clearing UserCancel before closing is what lets FormClosing validate and save; the save
    ''' itself happens there, not here.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs on every close path. It validates with the replace prompt allowed but without warning
    ''' boxes, then inserts the summary records and reloads the data. A failed validation asks
    ''' whether to close anyway.
    ''' </summary>
    Private Sub frmSummaryParameter_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim myResult As DialogResult
        Dim objLog As clsLogItem

        Try
            If UserCancel Then Exit Sub
            If Not btnOK.Enabled Then Exit Sub

            ' If the user answers No, the close is cancelled and UserCancel is set to True, so a
            ' later close by any means other than OK leaves without saving.
            If Not ValidateParameterName(True, False) Then
                myResult = MessageBox.Show("Close the window now?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If myResult = Windows.Forms.DialogResult.Yes Then
                    e.Cancel = False
                Else
                    e.Cancel = True
                    UserCancel = True

                End If
                Exit Sub
            End If
            ' The log text uses txtParameterName.Text as typed, not the underscore-joined
            ' strParameterName that was actually written to the parameter column.
            If MakeNewSummaryParameter() Then
                ExamDatasetAndLoadupData(True, False, True, True, GlobalCurrentDataTable, Me)
                objLog = New clsLogItem
                objLog.LogType = "QA/QC"
                objLog.LogEvent = "New records with paramter as " & txtParameterName.Text & " are added to database. (Summarize on Sample Location)"
                InsertLogItem(objLog)
            Else
                MessageBox.Show("Action failed.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Does a linear search by name over the parent's top-level controls and stops at the first
    ''' match. Any exception, such as a Nothing parent, returns False and feedback stays off.
    ''' </summary>
    Private Function GetParentFromTodoControl() As Boolean
        Try
            If Len(ParentFormTodoControlName) = 0 Then
                Return False
            End If
            For i As Integer = 0 To frmReportParent.Controls.Count - 1
                If frmReportParent.Controls.Item(i).Name = ParentFormTodoControlName Then
                    objParentTodoControl = frmReportParent.Controls.Item(i)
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
    ''' Overload for status text; errors from the parent control are swallowed so that progress
    ''' reporting can never interrupt the summarizing work.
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
    ''' Overload for progress steps; Load sends 1, 2, 8, 14 and 20 in order, and 0 from its Finally
    ''' block to reset the parent display.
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
    ''' Filled by ReadParameterGroupAndPopulateArrayList during Load from the template found at
    ''' strDefaultTemplatePath.
    ''' </summary>
    Private aParameterList As New ArrayList
    Private strDefaultTemplatePath As String = ""
    ''' <summary>
    ''' False while Load is running and True only once the summary grid has been filled
    ''' successfully.
    ''' </summary>
    Private blnStartReact As Boolean
    ''' <summary>
    ''' Load runs its steps in a fixed order: ensure the date column exists, log the selections,
    ''' read the default parameter group template, then build the summary grid. Each failing step
    ''' sets UserCancel and closes the form, so FormClosing never saves from a half-loaded state.
    ''' </summary>
    Private Sub frmSummaryParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim iAnswer As Windows.Forms.DialogResult
        Dim strQuery As String
        Try
            If Not FieldExistsGeneral(SelectedDataset.ConnectionTypeIndex, SelectedDataset.ConnectionString, gTDATA, strAD_FieldName) Then
                ' Yes adds strAD_FieldName as a new column, No lets the user name an existing Date
                ' column instead, and Cancel closes the form.
                iAnswer = MessageBox.Show("Field [AnalysisDate] is highly recommended to save such kind of data, which is not available in your database table [" & gTDATA & "]." & vbCrLf & "Do you want to continue?" & vbCrLf & vbCrLf & "Click 'Cancel' to quit; " & vbCrLf & "Click 'No' to pick another column whose data type is Date; " & vbCrLf & "Click 'Yes' to add a new column to your data table.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If iAnswer = Windows.Forms.DialogResult.Cancel Then
                    UserCancel = True
                    Me.Close()
                    Return
                End If
                If iAnswer = Windows.Forms.DialogResult.No Then
                    ' If the InputBox is cancelled it returns an empty string, and the existence
                    ' check below then fails and closes the form.
                    strAD_FieldName = InputBox("Please input a valid field name in your data table to save Date/Time information.", g_objPublic.EPI_PRODUCTNAME)
                End If
                If iAnswer = Windows.Forms.DialogResult.Yes Then
                    strQuery = ""
                    ' Type 1 gets a smalldatetime column; every other type uses the ADD COLUMN ...
                    ' DATE form.
                    If SelectedDataset.ConnectionTypeIndex = 1 Then 'sql
                        strQuery = "ALTER TABLE [" & gTDATA & "] ADD [" & strAD_FieldName & "] [smalldatetime]"
                    Else
                        strQuery = "ALTER TABLE [" & gTDATA & "] ADD COLUMN [" & strAD_FieldName & "] DATE "
                    End If

                    If Not RunQuerySilentlyGeneral(strQuery, SelectedDataset.ConnectionString, SelectedDataset.ConnectionTypeIndex) Then
                        UserCancel = True
                        Me.Close()
                        Return
                    End If
                End If
                ' This second check covers all three answers, including a typed name that does not
                ' exist or an ALTER that reported success without creating the column.
                If Not FieldExistsGeneral(SelectedDataset.ConnectionTypeIndex, SelectedDataset.ConnectionString, gTDATA, strAD_FieldName) Then
                    MessageBox.Show("Required field [" & strAD_FieldName & " ] is still not available.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    UserCancel = True
                    Me.Close()
                    Return
                End If
            End If
            blnStartReact = False
            Me.Cursor = Cursors.WaitCursor

            strConnection_localPublic = SelectedDataset.ConnectionString

            Me.GetParentFromTodoControl()
            SendFeedbackToParentControlText(1)

            InsertMessage("Selected DB: " & SelectedDataset.EpiDatasetPath, False)
            InsertMessage("Selected Parameter Group: " & Me.SelectedParameterGroupPathCurrent, False)

            InsertMessage("Selected Sample Date Range: " & Me.SelectedSampleDateStart.ToShortDateString & " ~ " & Me.SelectedSampleDateEnd.ToShortDateString, False)

            InsertMessage("Real Sample Date Range: " & Me.RealSampleDateStart.ToShortDateString & " ~ " & Me.RealSampleDateEnd.ToShortDateString, False)

            SendFeedbackToParentControlText(2)

            ' The template path comes back through the ByRef argument and is then read into
            ' aParameterList.
            If Not GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(strDefaultTemplatePath) Then
                UserCancel = True
                Me.Close()
                Return
            End If
            SendFeedbackToParentControlText(8)

            If Not ReadParameterGroupAndPopulateArrayList(strDefaultTemplatePath, aParameterList) Then
                UserCancel = True
                Me.Close()
                Return
            End If

            txtMedium.Text = MediumName

            txtUnit.Text = UnitName
            ' Index 0 selects Avg, according to the Select Case in MakeNewSummaryParameter.
            cboOperation.SelectedIndex = 0
            SendFeedbackToParentControlText(14)
            ' The first build has no extra group-by columns; lnkAddMoreColumns rebuilds the grid
            ' later with a column list.
            If Not PopulateSummaryTableGrid("") Then
                UserCancel = True
                Me.Close()
                Return
            End If
            blnStartReact = True
            SendFeedbackToParentControlText(20)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            UserCancel = True
            Me.Close()
        Finally
            Me.Cursor = Cursors.Default
            SendFeedbackToParentControlText(0)
        End Try
    End Sub
    ''' <summary>
    ''' Materializes QueryCurrent into a temporary table, then groups it into a second table with
    ''' sample-date counts and the min and max dates per group. It shows that table in DataGridView2
    ''' and warns about locations whose groups have different date counts. It returns False on any
    ''' failure or when the grouped result is empty.
    ''' </summary>
    Private Function PopulateSummaryTableGrid(ByVal strGivenAdditionalFieldsSQL As String) As Boolean
        Dim objDataAdapter_location As System.Data.OleDb.OleDbDataAdapter
        Dim objConn_location As System.Data.OleDb.OleDbConnection = Nothing
        Dim myData As System.Data.DataSet
        Dim myTable As System.Data.DataTable
        Dim objRow As DataRow
        Dim intThisCount As Integer
        Dim intLastCount As Integer
        Dim intRowIndex As Integer
        Dim intMismatchedRowIndex As Integer
        Dim strQuery As String
        Dim strTargetTable As String
        Dim strLastLocationId As String
        Dim strThisLocationId As String
        Dim strProblemLocationList As String
        Dim strCurrentLocation As String
        Dim strSQLNext As String
        Dim blnFistDateRangeNotMatch As Boolean

        Try
            ' Each table name is TEMPTABLENAME followed by the global counter, which is bumped at
            ' once. A later rebuild therefore gets fresh names; for example, counter 7 gives ...7
            ' for the query table and ...8 for the grouped one.
            strTargetTable = TEMPTABLENAME & g_intSQLID
            g_intSQLID = g_intSQLID + 1

            ' Type 2 uses CREATE TABLE ... SELECT, where the derived table needs an alias. The
            ' others use SELECT ... INTO over a parenthesized subquery.
            If SelectedDataset.ConnectionTypeIndex = 2 Then
                strQuery = "CREATE TABLE " & strTargetTable & " SELECT * FROM (" & QueryCurrent.SQL_Statement & ") AS tmpSource"
            Else
                strQuery = "SELECT * INTO [" & strTargetTable & "] FROM (" & QueryCurrent.SQL_Statement & ")"
            End If

            If Not CreateTableSilentlyGeneral(strQuery, strTargetTable, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                InsertMessage("Operation (Summarize on Sample Date) failed", True)
                Return False
            End If

            ' Saved before the second table is built because the grouped query reads FROM this
            ' name.
            Me.strQueryResultTableName = strTargetTable

            strTargetTable = TEMPTABLENAME & g_intSQLID
            g_intSQLID = g_intSQLID + 1

            ' Groups on reserved columns 2 and 3 plus the extra columns. The argument is pasted
            ' after the aggregates and after the GROUP BY and ORDER BY lists, so it must start
            ' with its own comma, such as ", [Depth]". Original_Parameter keeps an unchanged copy
            ' of column 3 so the later renaming can always start from the original value.
            If SelectedDataset.ConnectionTypeIndex = 2 Then
                strQuery = "CREATE TABLE " & strTargetTable & " SELECT [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) _
                & "], [" & astrReservedFieldTranslated_tData(3) & "] As Original_Parameter, Count([" _
                & astrReservedFieldTranslated_tData(1) & "]) AS Count_Of_SampleDate,  Min([" _
                & astrReservedFieldTranslated_tData(1) & "]) AS Min_Of_SampleDate, Max([" _
                & astrReservedFieldTranslated_tData(1) & "]) AS Max_Of_SampleDate " & strGivenAdditionalFieldsSQL & " FROM [" & strQueryResultTableName _
                & "]  GROUP BY [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) _
                & "]" & strGivenAdditionalFieldsSQL & " ORDER BY [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) _
                & "]" & strGivenAdditionalFieldsSQL
            Else
                strQuery = "SELECT [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) _
                & "], [" & astrReservedFieldTranslated_tData(3) & "] As Original_Parameter, Count([" _
                & astrReservedFieldTranslated_tData(1) & "]) AS Count_Of_SampleDate,  Min([" _
                & astrReservedFieldTranslated_tData(1) & "]) AS Min_Of_SampleDate, Max([" _
                & astrReservedFieldTranslated_tData(1) & "]) AS Max_Of_SampleDate " & strGivenAdditionalFieldsSQL & " INTO [" & strTargetTable _
                & "]  FROM [" & strQueryResultTableName _
                & "]  GROUP BY [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) _
                & "]" & strGivenAdditionalFieldsSQL & " ORDER BY [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) _
                & "]" & strGivenAdditionalFieldsSQL
            End If

            If Not CreateTableSilentlyGeneral(strQuery, strTargetTable, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                InsertMessage("Operation (Summarize on Sample Date) failed", True)
                Return False
            End If
            Me.strGroupByLPTableName = strTargetTable


            ' Reads the grouped table back. Column positions matter below: 0 is reserved column 2,
            ' 1 is reserved column 3, 2 is Original_Parameter and 3 is Count_Of_SampleDate.
            strQuery = "SELECT * FROM [" & Me.strGroupByLPTableName & "] "
            objConn_location = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)
            objDataAdapter_location = New System.Data.OleDb.OleDbDataAdapter
            myData = New DataSet
            myTable = New DataTable
            objConn_location.Open()
            objDataAdapter_location.SelectCommand = New System.Data.OleDb.OleDbCommand(strQuery, objConn_location)
            objDataAdapter_location.Fill(myData, "SummaryTable")
            ' An empty summary returns False, which makes Load close the form; the warning shows
            ' the SELECT that found no rows.
            If myData.Tables("SummaryTable") Is Nothing OrElse myData.Tables("SummaryTable").Rows.Count = 0 Then
                MessageBox.Show("Please review your query." & vbCrLf & strQuery, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            myTable = myData.Tables("SummaryTable")

            DataGridView2.DataSource = Nothing
            DataGridView2.Refresh()
            DataGridView2.DataSource = myTable
            ' The rows are ordered by location. Each row's count is compared with the count of the
            ' first row of its location run, not with the previous row, because intLastCount only
            ' changes when the location changes. For example, location A with counts 5, 5, 4 flags
            ' only the third row, and A is added to the list once.
            blnFistDateRangeNotMatch = False
            intMismatchedRowIndex = 0
            objRow = myTable.Rows(0)
            strThisLocationId = ""
            strProblemLocationList = ""
            strCurrentLocation = ""
            intThisCount = 0
            strLastLocationId = objRow(0).ToString
            intLastCount = CInt(objRow(3).ToString)
            strSQLNext = ""
            For intRowIndex = 0 To myTable.Rows.Count - 1
                objRow = myTable.Rows(intRowIndex)
                strThisLocationId = objRow(0).ToString
                intThisCount = CInt(objRow(3).ToString)

                ' Location ids are compared without regard to case, so "ab" and "AB" count as the
                ' same location run.
                If strThisLocationId.ToLower = strLastLocationId.ToLower Then
                    If intThisCount <> intLastCount Then
                        blnFistDateRangeNotMatch = True
                        intMismatchedRowIndex = intRowIndex

                        ' strCurrentLocation keeps a location from being added to the problem list
                        ' twice while its run goes on, although each mismatched row still logs its
                        ' own message.
                        If strCurrentLocation.ToLower <> strThisLocationId.ToLower Then
                            strCurrentLocation = strThisLocationId
                            If Len(strProblemLocationList) = 0 Then
                                strProblemLocationList = strThisLocationId
                            Else
                                strProblemLocationList = strProblemLocationList & ", " & strThisLocationId
                            End If
                        End If
                        InsertMessage("Please check location: " & strThisLocationId, True)
                    End If
                Else
                    strLastLocationId = strThisLocationId
                    intLastCount = intThisCount
                End If
            Next
            InsertMessage("Total records: " & myTable.Rows.Count, False)
            If blnFistDateRangeNotMatch Then
                MessageBox.Show("You may have to refine your query as the query result has different total sample date count per location/parameter." & vbCrLf & "Please check location: " & strProblemLocationList, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                InsertMessage("Please check location: " & strProblemLocationList, False)
                ' Only the last mismatched row found is selected and scrolled into view.
                DataGridView2.Rows(intMismatchedRowIndex).Selected = True
                DataGridView2.FirstDisplayedScrollingRowIndex = intMismatchedRowIndex
            End If
            PopulateSummaryTableGrid = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            PopulateSummaryTableGrid = False
        Finally
            ' The connection is disposed on every exit, including the early Return for an empty
            ' result.
            If objConn_location IsNot Nothing Then objConn_location.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Runs the check with warning boxes but without the replace prompt, so existing duplicates are
    ''' only listed in the grid and nothing is deleted.
    ''' </summary>
    Private Sub lnkValidateP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkValidateP.LinkClicked
        Try
            TabControl1.SelectedIndex = 1
            ValidateParameterName(False, True)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' These fields are filled by ValidateParameterName and read by MakeNewSummaryParameter, so
    ''' validation must run first; FormClosing keeps that order.
    ''' </summary>
    Private strParameterName As String
    Private strMediumName As String
    Private strUnitName As String
    Private strNDGraphicResult As String
    Private strNDTextResult As String
    Dim strDate2 As String
    Dim strDate1 As String
    ''' <summary>
    ''' Set to True only when no existing rows use the new name; MakeNewSummaryParameter then
    ''' refreshes the parameter groups.
    ''' </summary>
    Dim blnUserEnteredNewName As Boolean

    ''' <summary>
    ''' Checks the form inputs and builds the final parameter name. It writes that name into the
    ''' grouped temporary table and finds gTDATA rows that an earlier run with the same name would
    ''' have created. When blnGivenTakeAction is True it may delete them after confirmation. It
    ''' returns True when the name is new, when duplicates are only listed, or when they were
    ''' replaced.
    ''' </summary>
    Private Function ValidateParameterName(ByVal blnGivenTakeAction As Boolean, ByVal blnGivenShowMsg As Boolean) As Boolean
        Dim objDataAdapter_location As System.Data.OleDb.OleDbDataAdapter
        Dim objConn_location As System.Data.OleDb.OleDbConnection = Nothing
        Dim myData As System.Data.DataSet
        Dim myTable As System.Data.DataTable
        Dim intGroupByIndex As Integer
        Dim strQuery As String
        Dim strEvent1 As String
        Dim strEvent2 As String
        Dim iAnswer As DialogResult
        Dim strSummaryTable As String

        Try

            ' The inputs are checked in screen order, and the first empty or invalid one ends the
            ' check; warning boxes appear only when blnGivenShowMsg is True.
            If Len(txtMedium.Text) = 0 Then
                If blnGivenShowMsg Then MessageBox.Show("Please set up a valid Medium name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Len(txtUnit.Text) = 0 Then
                If blnGivenShowMsg Then MessageBox.Show("Please set up a valid Unit name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Len(txtParameterName.Text) = 0 Then
                If blnGivenShowMsg Then MessageBox.Show("Please enter a valid parameter name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Len(txtNDGraphic.Text) = 0 OrElse IsNumeric(txtNDGraphic.Text) = False Then
                If blnGivenShowMsg Then MessageBox.Show("Please enter a valid default GraphicResult value for the non-detected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Len(txtNDTextResult.Text) = 0 Then
                If blnGivenShowMsg Then MessageBox.Show("Please enter a valid default TextResult value for the non-detected.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Me.strParameterName = txtParameterName.Text
            ' A name containing a single quote, double quote or space is rejected because it is
            ' pasted between single quotes in the UPDATE below.
            If InStr(strParameterName, "'") > 0 OrElse InStr(strParameterName, """") > 0 OrElse InStr(strParameterName, " ") > 0 Then
                If blnGivenShowMsg Then MessageBox.Show("Please enter a valid parameter name." & vbCrLf & "Special letters or symbols are not allowed.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' One underscore is stripped from each end and then a single joining one is added.
            ' With prefix on, "_Avg_" becomes "Avg_" and a parameter "Lead" becomes "Avg_Lead";
            ' with prefix off it becomes "_Avg", giving "Lead_Avg".
            If Mid(Me.strParameterName, Len(Me.strParameterName)) = "_" Then
                Me.strParameterName = Mid(Me.strParameterName, 1, Len(Me.strParameterName) - 1)
            End If
            If Mid(Me.strParameterName, 1, 1) = "_" Then
                Me.strParameterName = Mid(Me.strParameterName, 2)
            End If
            If Me.optPrefix.Checked Then
                Me.strParameterName = Me.strParameterName & "_"
            Else
                Me.strParameterName = "_" & Me.strParameterName
            End If

            Me.strMediumName = txtMedium.Text
            Me.strUnitName = txtUnit.Text

            Me.strNDGraphicResult = txtNDGraphic.Text
            Me.strNDTextResult = txtNDTextResult.Text

            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, Me.strMediumName)
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, Me.strUnitName)

            ' The rewrite always starts from Original_Parameter, so validating again with another
            ' name replaces the earlier name instead of stacking a second one on top.
            If optPrefix.Checked Then
                strQuery = "UPDATE [" & Me.strGroupByLPTableName & "] SET [" & astrReservedFieldTranslated_tData(3) & "] =  '" & Me.strParameterName & "' & [Original_Parameter]"
            Else
                strQuery = "UPDATE [" & Me.strGroupByLPTableName & "] SET [" & astrReservedFieldTranslated_tData(3) & "] =  [Original_Parameter] & '" & Me.strParameterName & "'"
            End If

            If Not RunQueryGeneral(strQuery, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                Return False
            End If
            strEvent2 = ""
            strEvent1 = ""
            ' Builds one join condition per extra column. For [Depth] it gives " AND
            ' ([gTDATA].[Depth] = [grouped table].[Depth])", so duplicates must also match on
            ' every extra column.
            If AdditionalGroupByFields.Count > 0 Then
                For intGroupByIndex = 0 To AdditionalGroupByFields.Count - 1
                    If Len(strEvent1) = 0 Then
                        strEvent1 = ", [" & AdditionalGroupByFields(intGroupByIndex).ToString & "]"
                        strEvent2 = " AND ([" & gTDATA & "].[" & AdditionalGroupByFields(intGroupByIndex).ToString _
                        & "] = [" & strGroupByLPTableName & "].[" _
                        & AdditionalGroupByFields(intGroupByIndex).ToString _
                        & "])"
                    Else
                        strEvent1 = strEvent1 & ", [" & AdditionalGroupByFields(intGroupByIndex).ToString & "]"
                        strEvent2 = strEvent2 & " AND ([" & gTDATA & "].[" & AdditionalGroupByFields(intGroupByIndex).ToString _
                        & "] = [" & strGroupByLPTableName & "].[" _
                        & AdditionalGroupByFields(intGroupByIndex).ToString _
                        & "])"
                    End If
                Next
            End If

            ' MakeNewSummaryParameter writes Min_Of_SampleDate into reserved column 1 and
            ' Max_Of_SampleDate into strAD_FieldName. Matching both dates, the location and the
            ' new parameter name therefore finds exactly the rows that an earlier run over the
            ' same data would have inserted.
            strQuery = "SELECT " & gTDATA & ".*  FROM " & gTDATA & " INNER JOIN " & Me.strGroupByLPTableName _
                    & " ON ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) _
                    & "] = [" & strGroupByLPTableName & "].[" & astrReservedFieldTranslated_tData(2) _
                    & "]) AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) _
                    & "] = [" & strGroupByLPTableName & "].[" & astrReservedFieldTranslated_tData(3) _
                    & "])" & strEvent2 _
                    & " WHERE ([" & gTDATA & "].[" & Me.strAD_FieldName & "] = [" & strGroupByLPTableName & "].[" _
                    & "Max_Of_SampleDate]) AND ([" & gTDATA & "].[" _
                    & astrReservedFieldTranslated_tData(1) & "] = [" & strGroupByLPTableName & "].[" _
                    & "Min_Of_SampleDate])"

            InsertMessage(strQuery, False)
            objConn_location = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)
            objDataAdapter_location = New System.Data.OleDb.OleDbDataAdapter
            myData = New DataSet
            myTable = New DataTable
            objConn_location.Open()
            objDataAdapter_location.SelectCommand = New System.Data.OleDb.OleDbCommand(strQuery, objConn_location)
            objDataAdapter_location.Fill(myData, "NewSummaryParameter")
            If myData.Tables("NewSummaryParameter") Is Nothing Then
                MessageBox.Show("Please review your query." & vbCrLf & strQuery, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            myTable = myData.Tables("NewSummaryParameter")
            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()
            ' No matching rows means the name is new, which also marks it for the parameter group
            ' refresh after the save.
            If myTable.Rows.Count = 0 Then
                InsertMessage("The new parameter: " & strParameterName & " is valid", False)
                blnUserEnteredNewName = True
                Return True
            Else
                InsertMessage("The new parameter: " & strParameterName & " has " & myTable.Rows.Count & " records in the database.", False)
                DataGridView1.DataSource = myTable
                ' Without blnGivenTakeAction the duplicates stay visible in DataGridView1 and True
                ' is returned, so the link only reports them.
                If Not blnGivenTakeAction Then
                    Return True
                End If
                iAnswer = MessageBox.Show("You have records with the same parameter name in your database." & vbCrLf & "Click 'No' to cancel, click 'Yes' to replace the existing record.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If iAnswer = Windows.Forms.DialogResult.Yes Then


                    ' Matching rows are first tagged in systemFlag with a tag based on the current
                    ' date and time to the minute, and then deleted by that tag. If the tagging
                    ' UPDATE fails, nothing is deleted.
                    strSummaryTable = "SummaryDelete" & FormatNowAsYYYYMMDD_HHMM()
                    strQuery = "UPDATE [" & gTDATA & "]  INNER JOIN " & Me.strGroupByLPTableName _
                    & " ON ( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(2) _
                    & "] = [" & strGroupByLPTableName & "].[" & astrReservedFieldTranslated_tData(2) _
                    & "]) AND ( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) _
                    & "] = [" & strGroupByLPTableName & "].[" & astrReservedFieldTranslated_tData(3) _
                    & "])" & strEvent2 _
                    & " SET [" & gTDATA & "].[systemFlag] = '" & strSummaryTable & "' " _
                    & " WHERE ([" & gTDATA & "].[" & Me.strAD_FieldName & "] = [" & strGroupByLPTableName & "].[" _
                    & "Max_Of_SampleDate]) AND ([" & gTDATA & "].[" _
                    & astrReservedFieldTranslated_tData(1) & "] = [" & strGroupByLPTableName & "].[" _
                    & "Min_Of_SampleDate])"
                    If Not RunQuerySilentlyGeneral(strQuery, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                        Return False
                    End If
                    strQuery = "DELETE   FROM [" & gTDATA & "]  WHERE [systemFlag] = '" & strSummaryTable & "' "
                    If Not RunQuerySilentlyGeneral(strQuery, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                        Return False
                    End If
                    DataGridView1.DataSource = Nothing
                    DataGridView1.Refresh()
                    Return True
                Else
                    DataGridView1.DataSource = myTable
                    ' Declining the replacement returns False, which makes FormClosing ask whether
                    ' to close without saving.
                    Return False
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            If objConn_location IsNot Nothing Then objConn_location.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Aggregates the reserved result column (index 9) of the query table into a third temporary
    ''' table, with one row per location, parameter and extra columns. It renames that table's
    ''' parameter column and inserts its rows into gTDATA, splitting detected from non-detected
    ''' values. It relies on both earlier temporary tables and on the fields set by
    ''' ValidateParameterName.
    ''' </summary>
    Private Function MakeNewSummaryParameter() As Boolean

        Dim intGroupByIndex As Integer
        Dim strQuery As String
        Dim strEvent1 As String
        Dim strEvent2 As String
        Dim strEvent3 As String
        Dim strTargetTable3 As String
        Dim strQuery2 As String



        Try


            ' Both temporary tables from PopulateSummaryTableGrid must still exist; otherwise
            ' nothing is changed.
            If Not TableExistsGeneral(strConnection_localPublic, strQueryResultTableName, 0) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                Return False
            End If
            If Not TableExistsGeneral(strConnection_localPublic, strGroupByLPTableName, 0) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                Return False
            End If

            ' Result values equal to the non-detect graphic value are set to 0 first, so they
            ' count as zero in the aggregate; for example, a non-detect value of -1 becomes 0.
            ' strNDGraphicResult was checked to be numeric, so it can be pasted without quotes.
            strQuery2 = "UPDATE [" & strQueryResultTableName & "] SET [" & astrReservedFieldTranslated_tData(9) & "] = 0  WHERE [" & astrReservedFieldTranslated_tData(9) & "] = " & Me.strNDGraphicResult
            If Not RunQueryGeneral(strQuery2, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                Return False
            End If
            strTargetTable3 = TEMPTABLENAME & g_intSQLID
            g_intSQLID = g_intSQLID + 1
            ' The combo index picks the aggregate: 0 Avg, 1 Count, 2 Max, 3 Min, 4 Sum. For
            ' connection type 0 the Sum is wrapped in cDbl(cStr(...)); any other index aborts.
            Select Case cboOperation.SelectedIndex
                Case 4 ' "Sum"
                    If SelectedDataset.ConnectionTypeIndex = 0 Then
                        strEvent1 = "cDbl(cStr(Sum([" & astrReservedFieldTranslated_tData(9) & "]))) AS CalculatedResultValue "
                    Else
                        strEvent1 = "Sum([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "
                    End If
                Case 2 'Max
                    strEvent1 = "Max([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "
                Case 3 'Min
                    strEvent1 = "Min([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "
                Case 1 ' count
                    strEvent1 = "Count([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "
                Case 0 ' avg
                    strEvent1 = "Avg([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "
                Case Else
                    frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                    Return False
            End Select
            ' strEvent2 lists the extra columns for SELECT, GROUP BY and the INSERT target list.
            ' strEvent3 qualifies them with the third table for the SELECT side of the INSERT.
            strEvent2 = ""
            strEvent3 = ""
            If AdditionalGroupByFields.Count > 0 Then
                For intGroupByIndex = 0 To AdditionalGroupByFields.Count - 1
                    If Len(strEvent2) = 0 Then
                        strEvent2 = ", [" & AdditionalGroupByFields(intGroupByIndex).ToString & "]"
                        strEvent3 = ", [" & strTargetTable3 & "].[" _
                        & AdditionalGroupByFields(intGroupByIndex).ToString _
                        & "]"
                    Else
                        strEvent2 = strEvent2 & ", [" & AdditionalGroupByFields(intGroupByIndex).ToString & "]"
                        strEvent3 = strEvent3 & ", [" & strTargetTable3 & "].[" _
                        & AdditionalGroupByFields(intGroupByIndex).ToString _
                        & "]"
                    End If
                Next
            End If

            ' Unlike the grid table, this grouping has no count column. Each group carries the min
            ' and max sample date over all its rows together with the single aggregate value.
            If SelectedDataset.ConnectionTypeIndex = 2 Then
                strQuery = "CREATE TABLE " & strTargetTable3 & " SELECT [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) _
                & "], [" & astrReservedFieldTranslated_tData(3) & "] As Original_Parameter, " _
                & " Min([" & astrReservedFieldTranslated_tData(1) & "]) AS Min_Of_SampleDate, Max([" _
                & astrReservedFieldTranslated_tData(1) & "]) AS Max_Of_SampleDate, " _
                & strEvent1 & strEvent2 & " FROM [" & Me.strQueryResultTableName _
                & "]  GROUP BY [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) & "]" & strEvent2
            Else
                strQuery = "SELECT [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) _
                & "], [" & astrReservedFieldTranslated_tData(3) & "] As Original_Parameter, " _
                & " Min([" & astrReservedFieldTranslated_tData(1) & "]) AS Min_Of_SampleDate, Max([" _
                & astrReservedFieldTranslated_tData(1) & "]) AS Max_Of_SampleDate, " _
                & strEvent1 & strEvent2 & " INTO " & strTargetTable3 & " FROM [" & Me.strQueryResultTableName _
                & "]  GROUP BY [" & astrReservedFieldTranslated_tData(2) _
                & "], [" & astrReservedFieldTranslated_tData(3) & "]" & strEvent2
            End If

            If Not CreateTableSilentlyGeneral(strQuery, strTargetTable3, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                Return False
            End If

            ' The same prefix or suffix rule as in ValidateParameterName is applied, so the
            ' inserted names match the ones that duplicate check looked for.
            If optPrefix.Checked Then
                strQuery = "UPDATE [" & strTargetTable3 & "] SET [" & astrReservedFieldTranslated_tData(3) & "] =  '" & strParameterName & "' & [Original_Parameter]"

            Else
                strQuery = "UPDATE [" & strTargetTable3 & "] SET [" & astrReservedFieldTranslated_tData(3) & "] =  [Original_Parameter] & '" & strParameterName & "'"

            End If

            If Not RunQueryGeneral(strQuery, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                Return False
            End If

            ' The INSERT column list and the SELECT list line up by position. The min date goes to
            ' reserved column 1, the max date to strAD_FieldName, the aggregate to columns 4, 9
            ' and 10, medium and unit to 5 and 6, and 'EPI_SYSTEM' to 15. Only groups with a value
            ' above zero are inserted here.
            strQuery = "INSERT INTO [" & gTDATA & "] (" & astrReservedFieldTranslated_tData(1) & ", " & Me.strAD_FieldName & ", " & astrReservedFieldTranslated_tData(2) & ", " _
            & astrReservedFieldTranslated_tData(3) & ", " _
            & astrReservedFieldTranslated_tData(4) & ", " _
            & astrReservedFieldTranslated_tData(5) & ", " _
            & astrReservedFieldTranslated_tData(6) & ", " _
            & astrReservedFieldTranslated_tData(9) & ", " _
            & astrReservedFieldTranslated_tData(10) & ", " _
            & astrReservedFieldTranslated_tData(15) & strEvent2 & ")  SELECT [Min_Of_SampleDate], [Max_Of_SampleDate], " & astrReservedFieldTranslated_tData(2) & ", " & astrReservedFieldTranslated_tData(3) & ", [CalculatedResultValue], " & strMediumName & " AS Expr2, " _
            & strUnitName & " AS Expr3, CalculatedResultValue, CalculatedResultValue, " _
            & "'EPI_SYSTEM' AS Expr4 " & strEvent3 & " FROM " & strTargetTable3 & " WHERE CalculatedResultValue > 0 "
            If Not RunQueryGeneral(strQuery, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                Return False
            End If
            ' Groups whose aggregate is exactly 0 get the non-detect text, with quotes doubled, in
            ' column 4 and the non-detect graphic value in 9 and 10. A group whose aggregate is
            ' below zero or Null matches neither WHERE clause and is not inserted.
            strQuery = "INSERT INTO [" & gTDATA & "] (" & astrReservedFieldTranslated_tData(1) & ", " & Me.strAD_FieldName & ", " & astrReservedFieldTranslated_tData(2) & ", " _
            & astrReservedFieldTranslated_tData(3) & ", " _
            & astrReservedFieldTranslated_tData(4) & ", " _
            & astrReservedFieldTranslated_tData(5) & ", " _
            & astrReservedFieldTranslated_tData(6) & ", " _
            & astrReservedFieldTranslated_tData(9) & ", " _
            & astrReservedFieldTranslated_tData(10) & ", " _
            & astrReservedFieldTranslated_tData(15) & strEvent2 & ")  SELECT [Min_Of_SampleDate], [Max_Of_SampleDate], " & astrReservedFieldTranslated_tData(2) & ", " & astrReservedFieldTranslated_tData(3) & ", '" & strNDTextResult.Replace("'", "''") & "' AS Expr1, " & strMediumName & " AS Expr2, " _
            & strUnitName & " AS Expr3, " & strNDGraphicResult & ", " & strNDGraphicResult & ", " _
             & "'EPI_SYSTEM' AS Expr4 " & strEvent3 & " FROM " & strTargetTable3 & " WHERE CalculatedResultValue = 0 "

            If Not RunQueryGeneral(strQuery, strConnection_localPublic) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new summarizing paramter ", True)
                Return False
            End If

            frmMyQueryCriteria.InsertMessage("Records with parameter as " & strParameterName & "* are created.", False)
            SendFeedbackToParentControlText("Records with parameter as " & strParameterName & "* are created.")
            ' Parameter groups are rebuilt only for a new name and only for connection types 0 and
            ' 1. A failed rebuild is just reported, and the method still returns True because the
            ' records were already inserted.
            If blnUserEnteredNewName Then


                If SelectedDataset.ConnectionTypeIndex = 0 Then
                    If AutoCreateParameterGroupFromTDataInAccess(SelectedDataset.EpiDatasetPath, True, MyProject.MetaParameterTemplate) Then
                        SendSignal_WhenParameterChanges()
                    Else
                        frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Refreshing new paramters at the last step.", True)
                        SendFeedbackToParentControlText("Operation (Summarize on Sample Date) failed: Refreshing new paramters at the last step.")
                    End If
                End If
                If SelectedDataset.ConnectionTypeIndex = 1 Then
                    If AutoCreateParameterGroupFromTDataInSql(SelectedDataset.EpiSqlDatabase, True, MyProject.MetaParameterTemplate) Then
                        SendSignal_WhenParameterChanges()
                    Else
                        frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Refreshing new paramters at the last step.", True)
                        SendFeedbackToParentControlText("Operation (Summarize on Sample Date) failed: Refreshing new paramters at the last step.")
                    End If
                End If
            End If

            SendFeedbackToParentControlText("Operation completed successfully: Summarize on Sample Date")
            Return True


        Catch ex As Exception
            ' Any exception is shown in a message box and also logged with the parameter name;
            ' returning False makes FormClosing show "Action failed."
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Date) failed: Making new paramter " & strParameterName & Err.Description, True)
            SendFeedbackToParentControlText("Operation (Summarize on Sample Date) failed: Making new paramter " & strParameterName & Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens frmAddFields on the first temporary table. Only when it reports success and returns a
    ''' non-empty SQL column list are the group-by columns replaced and the grid rebuilt. The
    ''' rebuild also re-creates the query table under a new name.
    ''' </summary>
    Private Sub lnkAddMoreColumns_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddMoreColumns.LinkClicked
        Try
            Dim objFrm As New frmAddFields

            objFrm.SummaryIndex = 2
            objFrm.QueryResultTableName = strQueryResultTableName
            objFrm.AllFieldsListArray = Me.AllFieldsListArray
            objFrm.ShowDialog()
            If objFrm.blnOpenSuccessfully AndAlso Len(objFrm.strOtherFieldNameOnlyInSQL_Saved) > 0 Then
                Me.AdditionalGroupByFields = objFrm.AdditionalGroupByFields
                Call PopulateSummaryTableGrid(objFrm.strOtherFieldNameOnlyInSQL_Saved)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only the back and next panels do anything; they step through the 20-entry message history.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then ShowLastMessage()
        If e.StatusBarPanel Is stpNext Then ShowNextMessage()
        If e.StatusBarPanel Is stpEnd Then
        End If
        If e.StatusBarPanel Is stpMessage Then
        End If
        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub
    ''' <summary>
    ''' Ring of 20 status messages, indexes 0 to 19. intMsgIndex is the entry now shown, and
    ''' intAllMsgCount is the slot the next message is written to.
    ''' </summary>
    Private strAllMsgs(19) As String
    Private intErrMsgCount, intAllMsgCount, intMsgIndex As Integer

    ''' <summary>
    ''' Stores the message in the current slot, shows it and advances the write slot. Errors get a
    ''' running number, such as "Error (3): ...". When the count reaches 20, 20 Mod 19 - 1 gives 0,
    ''' so writing starts again at the oldest slot.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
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
    ''' Steps back one slot, wrapping from 0 to 19. If that slot is empty, both the display and the
    ''' index stay where they are.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intPreviousIndex As Integer
        intPreviousIndex = intMsgIndex
        If intPreviousIndex = 0 Then
            intPreviousIndex = UBound(strAllMsgs)
        Else
            intPreviousIndex = intPreviousIndex - 1
        End If
        If Not strAllMsgs(intPreviousIndex) Is Nothing Then
            If Len(strAllMsgs(intPreviousIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intPreviousIndex)
                intMsgIndex = intPreviousIndex
            End If
        End If

    End Sub
    ''' <summary>
    ''' Steps forward one slot, wrapping from 19 to 0. If that slot is empty, the display stays put.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intPreviousIndex As Integer
        intPreviousIndex = intMsgIndex
        If intPreviousIndex = UBound(strAllMsgs) Then
            intPreviousIndex = 0
        Else
            intPreviousIndex = intPreviousIndex + 1
        End If
        If Not strAllMsgs(intPreviousIndex) Is Nothing Then
            If Len(strAllMsgs(intPreviousIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intPreviousIndex)
                intMsgIndex = intPreviousIndex
            End If
        End If
    End Sub

End Class
End Namespace
