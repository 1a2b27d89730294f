Imports System
Imports System.Data
Imports System.IO
Imports System.Data.OleDb
Imports System.Collections
Imports EltaTix
Namespace EPIPHINY
''' <summary>
''' Dialog that summarizes the rows picked by QueryCurrent. It copies them into a temporary table,
''' groups them by the tData(3) and tData(1) columns plus any extra fields, and shows the groups for
''' review. When the dialog closes through OK, it writes one new tData row per group, under a
''' parameter name built from the user's prefix or suffix. The caller sets the public properties
''' before showing the form and reads UserCancel afterwards.
''' </summary>
Public Class frmSummarySampleLocation

    ''' <summary>
    ''' Form handed to the constructor; GetParentFromTodoControl looks among its controls for the
    ''' one named by ParentFormTodoControlName.
    ''' </summary>
    Dim frmReportParent As Form

    ''' <summary>
    ''' Field list handed on to frmAddFields when the user adds grouping columns.
    ''' </summary>
    Private m_aObjAllFields As New ArrayList
    ''' <summary>
    ''' Extra column names that join the grouping in every statement here: the summary grid, the
    ''' duplicate check in ValidateParameterName and the insert in MakeNewSummaryParameter. They
    ''' must match the extra SQL last passed to PopulateSummaryTableGrid.
    ''' </summary>
    Private m_objAdditionalGroupByFields As New ArrayList


    ''' <summary>
    ''' Starts as True, so closing the window any way other than btnOK counts as a cancel, and
    ''' FormClosing exits without writing anything.
    ''' </summary>
    Private m_blnUserCancel As Boolean = True

    ''' <summary>
    ''' Query whose SQL_From and SQL_Where pick the tData rows to be summarized.
    ''' </summary>
    Private m_CurrentQuery As New clsQuerySqlStatement

    Private m_datSetSampleDate As Date

    Private m_strMediumName As String = ""
    Private m_strUnitName As String = ""

    Private m_strParentFormTodoControlName As String = ""


    Private m_objCurrentEpiDB As New clsEpiphinyDataset

    Dim strConnection_localPublic As String


    ''' <summary>
    ''' Read through SelectedParameterGroupPathCurrent, which turns Nothing into an empty string.
    ''' </summary>
    Private m_TragetParameterGroupPath As String

    Private m_TragetLocationGroupPath As String

    Private m_datStart As Date
    Private m_datEnd As Date
    Private m_datStartReal As Date
    Private m_datEndReal As Date

    ''' <summary>
    ''' Set only by GetParentFromTodoControl. Progress and status text are written to it only while
    ''' blnFeedBack is True.
    ''' </summary>
    Private objParentTodoControl As Control
    Dim blnFeedBack As Boolean = False

    ''' <summary>
    ''' Temporary copy of the queried tData rows. PopulateSummaryTableGrid sets it, and
    ''' MakeNewSummaryParameter reads and updates it.
    ''' </summary>
    Private strQueryResultTableName As String
    ''' <summary>
    ''' Temporary grouped table behind DataGridView2. Its tData(3) column is rewritten with the new
    ''' parameter name while Original_Parameter keeps the source name.
    ''' </summary>
    Private strGroupByPDTableName As String

    Private strDefaultTemplatePath As String = ""
    Private aParameterList As New ArrayList

    Private blnStartReact As Boolean

    Private strLocationName As String
    ''' <summary>
    ''' Parameter affix after trimming and adding the underscore in ValidateParameterName;
    ''' MakeNewSummaryParameter uses it unchanged.
    ''' </summary>
    Private strParameterName As String
    Private strMediumName As String
    Private strUnitName As String
    ''' <summary>
    ''' Invariant-culture text of the non-detect graphic value, so it can be spliced into SQL as a
    ''' number whatever the user's locale.
    ''' </summary>
    Private strNDGraphicResult As String
    Private strNDTextResult As String

    ''' <summary>
    ''' Set True only when validation finds no tData records under the new name.
    ''' MakeNewSummaryParameter then rebuilds the parameter group.
    ''' </summary>
    Private blnUserEnteredNewName As Boolean

    Private strDate1 As String
    Private strDate2 As String

    ''' <summary>
    ''' Ring of 20 status messages, slots 0 to 19. intAllMsgCount is the next slot to write,
    ''' intMsgIndex the slot now shown, and intErrMsgCount numbers the error messages.
    ''' </summary>
    Private strAllMsgs(19) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    Public Sub New(ByRef objFrom As Form)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        frmReportParent = objFrom

    End Sub

    ''' <summary>
    ''' Passed straight on to frmAddFields by lnkAddMoreColumns.
    ''' </summary>
    Public Property AllFieldsListArray() As ArrayList
        Get
            Return m_aObjAllFields
        End Get
        Set(ByVal value As ArrayList)
            m_aObjAllFields = value
        End Set
    End Property

    ''' <summary>
    ''' Replaced by lnkAddMoreColumns with the list returned from frmAddFields.
    ''' </summary>
    Public Property AdditionalGroupByFields() As ArrayList
        Get
            Return m_objAdditionalGroupByFields
        End Get
        Set(ByVal value As ArrayList)
            m_objAdditionalGroupByFields = value
        End Set
    End Property

    ''' <summary>
    ''' Caller reads this after the dialog closes. False means OK was pressed; whether new records
    ''' were then written depends on validation and MakeNewSummaryParameter in FormClosing.
    ''' </summary>
    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            Return m_CurrentQuery
        End Get
        Set(ByVal value As clsQuerySqlStatement)
            m_CurrentQuery = value
        End Set
    End Property

    Public Property SelectedSampleDate() As Date
        Get
            Return m_datSetSampleDate
        End Get
        Set(ByVal value As Date)
            m_datSetSampleDate = value
        End Set
    End Property

    Public Property MediumName() As String
        Get
            Return m_strMediumName
        End Get
        Set(ByVal value As String)
            m_strMediumName = value
        End Set
    End Property

    Public Property UnitName() As String
        Get
            Return m_strUnitName
        End Get
        Set(ByVal value As String)
            m_strUnitName = value
        End Set
    End Property

    Public Property ParentFormTodoControlName() As String
        Get
            Return m_strParentFormTodoControlName
        End Get
        Set(ByVal value As String)
            m_strParentFormTodoControlName = value
        End Set
    End Property

    Public Property SelectedDataset() As clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal value As clsEpiphinyDataset)
            m_objCurrentEpiDB = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns an empty string rather than Nothing, so the Load message can concatenate
    ''' it directly.
    ''' </summary>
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

    ''' <summary>
    ''' The getter returns an empty string rather than Nothing when the path was never set.
    ''' </summary>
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

    ''' <summary>
    ''' Start and end of the sample date range; during Load they are only written to the message
    ''' bar.
    ''' </summary>
    Public Property SelectedSampleDateStart() As Date
        Get
            Return m_datStart
        End Get

        Set(ByVal value As Date)
            m_datStart = value
        End Set
    End Property
    Public Property SelectedSampleDateEnd() As Date
        Get
            Return m_datEnd
        End Get

        Set(ByVal value As Date)
            m_datEnd = value
        End Set
    End Property

    ''' <summary>
    ''' Real start and end dates; like the selected range, they appear only in the Load message.
    ''' </summary>
    Public Property RealSampleDateStart() As Date
        Get
            Return m_datStartReal
        End Get

        Set(ByVal value As Date)
            m_datStartReal = value
        End Set
    End Property
    Public Property RealSampleDateEnd() As Date
        Get
            Return m_datEndReal
        End Get

        Set(ByVal value As Date)
            m_datEndReal = value
        End Set
    End Property

    ''' <summary>
    ''' Clears UserCancel before closing so that FormClosing runs validation and writes the summary
    ''' records.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Setting UserCancel makes FormClosing return at once without touching the database.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Does the actual work when OK closes the form. It validates silently, which may delete
    ''' clashing records after a prompt, then creates the records, reloads the dataset and logs.
    ''' When MakeNewSummaryParameter fails it shows "Action failed" and the window still closes,
    ''' because e.Cancel is left False.
    ''' </summary>
    Private Sub frmSummaryParameter_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try
            If UserCancel Then
                Exit Sub
            End If

            ' A disabled OK button means no write is attempted, even though UserCancel is False.
            If Not btnOK.Enabled Then
                Exit Sub
            End If


            'There is a warning message if we do not really want to unless user says yes..
            If Me.ValidateParameterName(True, False) = False Then
                Dim dtrUser As DialogResult
                dtrUser = MessageBox.Show("Close the window now?", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dtrUser = Windows.Forms.DialogResult.Yes Then
                    'The user select the "Yes" button so we still won't cancel
                    e.Cancel = False
                    Exit Sub
                Else
                    'The user select the "No" button so the window will stay
                    e.Cancel = True
                    ' Setting UserCancel back to True means a later close through the window's X
                    ' button leaves quietly; pressing OK again sets it False.
                    UserCancel = True
                    Exit Sub

                End If
            End If

            ' Runs only when validation passed, so strParameterName, strMediumName, strUnitName
            ' and the ND values are already set from the text boxes.
            If Me.MakeNewSummaryParameter Then

                Dim blnRequery As Boolean = True
                Dim blnCreateAllTables As Boolean = False
                Dim blnAddMissingFields As Boolean = False
                Dim blnDeleteAllTables As Boolean = False


                ' Requery without creating, adding or deleting tables, so GlobalCurrentDataTable
                ' picks up the rows just inserted.
                ExamDatasetAndLoadupData(blnRequery, blnCreateAllTables, blnAddMissingFields, blnDeleteAllTables, _
                                         GlobalCurrentDataTable, Me)

                Dim objLogItem As New clsLogItem
                objLogItem.LogType = "QA/QC"
                objLogItem.LogEvent = "New records with paramter as " & Me.txtParameterName.Text & " are added to database. (Summarize on Sample Date)"
                InsertLogItem(objLogItem)

            Else
                MessageBox.Show("Action failed.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub


            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub

        End Try


    End Sub

    ''' <summary>
    ''' Searches only the direct children of frmReportParent, not nested containers, for a control
    ''' whose Name equals ParentFormTodoControlName. It returns False when the name is empty, when
    ''' no match is found or when anything throws. A match stores the control and sets blnFeedBack.
    ''' </summary>
    Private Function GetParentFromTodoControl() As Boolean
        Try
            If Len(Me.ParentFormTodoControlName) = 0 Then
                Return False
            End If

            Dim nCounter As Integer
            For nCounter = 0 To frmReportParent.Controls.Count - 1

                If frmReportParent.Controls(nCounter).Name = Me.ParentFormTodoControlName Then

                    objParentTodoControl = frmReportParent.Controls(nCounter)
                    blnFeedBack = True
                    Return True


                End If


            Next

            Return False

        Catch ex As Exception
            Return False


        End Try


    End Function

    Private Sub SendFeedbackToParentControlText(ByVal strGivenValue As String)
        Try


            'blnFeedBack = True means the form has located the parent
            If blnFeedBack Then

                'objParentTodoControl should be already setup when this form_load
                objParentTodoControl.Text = strGivenValue


            End If

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Integer overload used during Load for progress steps 1, 2, 8, 14 and 20, and 0 in the
    ''' Finally block to clear it.
    ''' </summary>
    Private Sub SendFeedbackToParentControlText(ByVal intGivenValue As Integer)
        Try


            'blnFeedBack = True means the form has located the parent
            If blnFeedBack Then

                'objParentTodoControl should be already setup when this form_load
                objParentTodoControl.Text = CStr(intGivenValue)


            End If

        Catch ex As Exception


        End Try

    End Sub

    Private Sub frmSummaryParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load


        Try


            blnStartReact = False
            Me.Cursor = Cursors.WaitCursor

            ' Kept in a field because every query method in this form opens its own connection
            ' with it.
            strConnection_localPublic = SelectedDataset.ConnectionString

            'whenever this form is loading, do we have the parent name for the todo control?
            'Todo control is a lovely little control (normally it is a progress bar) that can tell user what is going
            'so this window is loaded from/called from a parent window.
            'the control will show the user some useful message/progress what they are doing
            GetParentFromTodoControl()

            SendFeedbackToParentControlText(1)

            InsertMessage("Selected DB: " & SelectedDataset.EpiDatasetPath, False)
            InsertMessage("Selected Parameter Group: " & Me.SelectedParameterGroupPathCurrent, False)
            InsertMessage("Selected Sample Date Range: " & Me.SelectedSampleDateStart.ToShortDateString & " ~ " & Me.SelectedSampleDateEnd.ToShortDateString, False)
            InsertMessage("Real Sample Date Range: " & Me.RealSampleDateStart.ToShortDateString & " ~ " & Me.RealSampleDateEnd.ToShortDateString, False)

            SendFeedbackToParentControlText(2)

            'Set up the default template path.
            'Populate setting parameter group using the setting template (metaParameter template)
            'Have a list of parameter name from setting parameter group
            If Not GetDefaultAllParameterGroupTemplateOfMyProjectDefaultBD(Me.strDefaultTemplatePath) Then
                Me.UserCancel = True
                Me.Close()
                Exit Sub

            End If

            SendFeedbackToParentControlText(8)

            ' Loads the parameter names from the template into aParameterList.
            If Not ReadParameterGroupAndPopulateArrayList(strDefaultTemplatePath, aParameterList) Then
                Me.UserCancel = True
                Me.Close()
                Exit Sub

            End If

            Me.txtMedium.Text = Me.MediumName
            Me.txtUnit.Text = Me.UnitName

            ' Index 0 is the average operation in MakeNewSummaryParameter; 1 is count and 2 is
            ' maximum.
            cboOperation.SelectedIndex = 0
            ' Default location written to the new records, unless the maximum operation replaces
            ' it with the location holding the maximum value.
            txtLocationName.Text = modSystem.g_objPublic.EPI_PRODUCTNAME & "_DummySite"


            SendFeedbackToParentControlText(14)

            ' An empty argument means grouping by the tData(3) and tData(1) columns only, with no
            ' extra fields.
            If Not PopulateSummaryTableGrid("") Then
                Me.UserCancel = True
                Me.Close()
                Exit Sub
            End If

            ' Reached only when every step above succeeded.
            blnStartReact = True

            'blnFeedBack = True means the form has located the parent
            SendFeedbackToParentControlText(20)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            UserCancel = True
            Me.Close()

            Exit Sub
        Finally
            ' Runs on every path, including the early exits, so the wait cursor and the parent's
            ' progress text are both reset.
            Me.Cursor = Cursors.Default
            'blnFeedBack = True means the form has located the parent, so we need to clear up the message
            SendFeedbackToParentControlText(0)

        End Try


    End Sub


    ''' <summary>
    ''' Builds two fresh temporary tables: a copy of the queried tData rows and a table grouped by
    ''' tData(3), tData(1) and any extra fields. It binds the grouped table to DataGridView2 and
    ''' warns about parameters whose location counts differ between groups.
    ''' strGivenAdditionalFieldsSQL is appended unchanged to the select list, GROUP BY and ORDER BY,
    ''' so it must be empty or start with a comma, for example ", [X]".
    ''' </summary>
    Private Function PopulateSummaryTableGrid(ByVal strGivenAdditionalFieldsSQL As String) As Boolean
        Try


            Dim intIndex As Integer
            Dim strNewTableName As String

            Dim cmd As OleDbCommand
            Dim dar As OleDbDataAdapter
            Dim cnADO As OleDbConnection
            Dim ds As DataSet
            Dim dar1 As OleDbDataAdapter

            Dim ds1 As DataSet
            Dim dtChild, dtParent As DataTable
            Dim drChild As DataRow

            Dim intDemRows As Integer
            Dim i As Integer
            Dim j As Integer

            Dim strQuery As String
            Dim strMessage As String
            Dim strChangeQuer As String
            Dim strQualifierFieldName As String = ""

            Dim strCurrentParameter As String
            Dim strCurrentSampleDate, strOldSampleDate As String
            Dim infloat As Integer
            Dim CurrentRow As Integer
            Dim blnDuplicatedData As Boolean
            Dim blnInFirstRecord As Boolean

            Dim strNewFinalTable As String

            Dim strSQL As String
            Dim strAppendSql As String

            ' The shared counter gives each temporary table a unique name. Each call to this
            ' method uses two numbers, so adding columns later replaces the table names held in
            ' the fields rather than reusing them.
            strNewFinalTable = TEMPTABLENAME & CStr(modSystem.g_intSQLID)
            modSystem.g_intSQLID = modSystem.g_intSQLID + 1

            ' MySQL creates the table with CREATE TABLE ... SELECT; the other database types use
            ' SELECT ... INTO.
            If SelectedDataset.ConnectionTypeIndex = enumDatabaseType.dtMySql Then
                strQuery = "CREATE TABLE " & strNewFinalTable & " SELECT * " & QueryCurrent.SQL_From & QueryCurrent.SQL_Where
            Else
                strQuery = "SELECT [" & gTDATA & "].* INTO [" & strNewFinalTable & "] " & QueryCurrent.SQL_From & QueryCurrent.SQL_Where
            End If

            ' Both the copy and the grouped table are created before the grid is shown. A failure
            ' is only logged to the message bar and returns False.
            If CreateTableSilentlyGeneral(strQuery, strNewFinalTable, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) = False Then

                InsertMessage("Operation (Summarize on Sample Location) failed", True)
                PopulateSummaryTableGrid = False

                Exit Function

            End If

            ' Recorded before the second table name is drawn, because the grouping query reads
            ' from this table.
            strQueryResultTableName = strNewFinalTable

            strNewFinalTable = TEMPTABLENAME & CStr(modSystem.g_intSQLID)
            modSystem.g_intSQLID = modSystem.g_intSQLID + 1


            ' Columns in order: tData(3), tData(1), Original_Parameter (a second copy of
            ' tData(3)), Count_Of_SampleLocation and Max_Of_Value. The duplicate check below reads
            ' columns 0 and 3 by position, so this order must be kept.
            If SelectedDataset.ConnectionTypeIndex = enumDatabaseType.dtMySql Then
                strQuery = "CREATE TABLE " & strNewFinalTable & " SELECT [" & astrReservedFieldTranslated_tData(3) & "]" & _
                     ", [" & astrReservedFieldTranslated_tData(1) & "], [" & astrReservedFieldTranslated_tData(3) & "] As Original_Parameter" & _
                     ", Count([" & astrReservedFieldTranslated_tData(2) & "]) AS Count_Of_SampleLocation" & _
                      ",  Max([" & astrReservedFieldTranslated_tData(9) & "]) AS Max_Of_Value " & strGivenAdditionalFieldsSQL & _
                     " FROM [" & strQueryResultTableName & "] " & _
                     " GROUP BY [" & astrReservedFieldTranslated_tData(3) & "], [" & astrReservedFieldTranslated_tData(1) & "]" & strGivenAdditionalFieldsSQL & _
                     " ORDER BY [" & astrReservedFieldTranslated_tData(3) & "], [" & astrReservedFieldTranslated_tData(1) & "]" & strGivenAdditionalFieldsSQL
            Else
                strQuery = "SELECT [" & astrReservedFieldTranslated_tData(3) & "]" & _
                    ", [" & astrReservedFieldTranslated_tData(1) & "], [" & astrReservedFieldTranslated_tData(3) & "] As Original_Parameter" & _
                     ", Count([" & astrReservedFieldTranslated_tData(2) & "]) AS Count_Of_SampleLocation" & _
                     ",  Max([" & astrReservedFieldTranslated_tData(9) & "]) AS Max_Of_Value " & strGivenAdditionalFieldsSQL & _
                    " INTO [" & strNewFinalTable & "] " & _
                    " FROM [" & strQueryResultTableName & "] " & _
                    " GROUP BY [" & astrReservedFieldTranslated_tData(3) & "], [" & astrReservedFieldTranslated_tData(1) & "]" & strGivenAdditionalFieldsSQL & _
                    " ORDER BY [" & astrReservedFieldTranslated_tData(3) & "], [" & astrReservedFieldTranslated_tData(1) & "]" & strGivenAdditionalFieldsSQL
            End If

            If CreateTableSilentlyGeneral(strQuery, strNewFinalTable, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) = False Then

                InsertMessage("Operation (Summarize on Sample Location) failed", True)
                PopulateSummaryTableGrid = False

                Exit Function

            End If

            ' ValidateParameterName renames parameters in this table, and MakeNewSummaryParameter
            ' checks that it exists.
            strGroupByPDTableName = strNewFinalTable

            strSQL = "SELECT * FROM [" & strGroupByPDTableName & "] "

            cnADO = New OleDbConnection(strConnection_localPublic)
            dar = New OleDbDataAdapter()

            ds = New DataSet
            dtChild = New DataTable
            dtParent = New DataTable

            ' The connection is disposed even when Fill throws; the exception then reaches the
            ' outer Catch, which shows it and returns False.
            Try
                cnADO.Open()
                dar.SelectCommand = New OleDbCommand(strSQL, cnADO)
                dar.Fill(ds, "SummaryTable")
            Finally
                cnADO.Dispose()
            End Try


            ' An empty summary leaves nothing to write. During Load this return closes the dialog.
            If ds.Tables("SummaryTable") Is Nothing OrElse ds.Tables("SummaryTable").Rows.Count = 0 Then


                MessageBox.Show("Please review your query." & vbCrLf & strSQL, modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False

            End If

            dtParent = ds.Tables("SummaryTable")

            ' Clearing the DataSource and refreshing before rebinding makes the grid rebuild its
            ' columns when extra fields change the table's shape.
            DataGridView2.DataSource = Nothing
            DataGridView2.Refresh()
            DataGridView2.DataSource = dtParent

            blnDuplicatedData = False
            CurrentRow = 0
            ' Row 0 exists because of the empty check above. It seeds the parameter and location
            ' count that later rows are compared against.
            drChild = dtParent.Rows(0)
            strCurrentSampleDate = ""
            strOldSampleDate = ""
            strCurrentParameter = ""
            infloat = 0
            strOldSampleDate = drChild.Item(0).ToString
            intDemRows = CInt(drChild.Item(3).ToString) 'Count_Of_SampleLocation ( there is anther field: Max_Of_Value )
            strChangeQuer = ""

            ' Rows are ordered by tData(3), so each parameter's rows sit together. Each row's
            ' count is compared with the first row of its parameter, ignoring case. Example:
            ' counts 5, 5 and 4 for parameter A flag the third row, set CurrentRow to its index
            ' and add A to strChangeQuer once. A new parameter resets the reference count.
            For i = 0 To dtParent.Rows.Count - 1
                drChild = dtParent.Rows(i)
                strCurrentParameter = drChild.Item(0).ToString
                infloat = CInt(drChild.Item(3).ToString)
                'drChild.Item(3).ToString Count_Of_SampleLocation
                If strCurrentParameter.ToLower = strOldSampleDate.ToLower Then
                    If infloat <> intDemRows Then
                        'Duplicated record with same paramter
                        'But Count_Of_SampleLocation has to be smaller then current total Count_Of_SampleLocation

                        blnDuplicatedData = True
                        CurrentRow = i

                        ' strQualifierFieldName holds the last parameter added, so a parameter
                        ' with several differing rows is listed only once.
                        If strQualifierFieldName.ToLower <> strCurrentParameter.ToLower Then
                            strQualifierFieldName = strCurrentParameter
                            If Len(strChangeQuer) = 0 Then
                                strChangeQuer = strCurrentParameter
                            Else
                                strChangeQuer = strChangeQuer & ", " & strCurrentParameter
                            End If
                        End If

                        InsertMessage("Please check parameter: " & strCurrentParameter, True)

                    End If
                Else
                    strOldSampleDate = strCurrentParameter
                    intDemRows = infloat

                End If

            Next
            InsertMessage("Total records: " & CStr(dtParent.Rows.Count), False)
            ' Only a warning; the method still returns True. The last flagged row is selected and
            ' scrolled into view.
            If blnDuplicatedData Then

                MessageBox.Show("You may have to refine your query as the query result has different total sample location count per parameter/SampleDate." & vbCr & vbLf & "Please check parameter: " & strChangeQuer, modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                InsertMessage("Please check parameter: " & strChangeQuer, False)
                DataGridView2.Rows(CurrentRow).Selected = True
                DataGridView2.FirstDisplayedScrollingRowIndex = CurrentRow


            End If

            PopulateSummaryTableGrid = True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Shows the second tab and runs validation with messages but without the replace prompt, so
    ''' clashing tData records are only displayed in DataGridView1 and nothing is deleted.
    ''' </summary>
    Private Sub lnkValidateP_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkValidateP.LinkClicked
        Try
            TabControl1.SelectedIndex = 1
            ValidateParameterName(False, True)

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End Try
    End Sub


    ''' <summary>
    ''' Checks the text boxes, builds strParameterName and renames tData(3) in the grouped table to
    ''' the new name. It then joins tData to that table on tData(1), the new tData(3) and the extra
    ''' fields, to find records that already use the new name. blnShowMsg controls the warnings.
    ''' blnGivenTakeAction controls whether a clash prompts for deleting those records.
    ''' </summary>
    Private Function ValidateParameterName(ByVal blnGivenTakeAction As Boolean, ByVal blnShowMsg As Boolean) As Boolean
        Try
            Dim dtrUser As DialogResult

            Dim intIndex As Integer
            Dim strNewTableName As String

            Dim cmd As OleDbCommand
            Dim dar As OleDbDataAdapter
            Dim cnADO As OleDbConnection
            Dim ds As DataSet
            Dim dar1 As OleDbDataAdapter

            Dim ds1 As DataSet
            Dim dtChild, dtParent As DataTable
            Dim drChild As DataRow

            Dim intDemRows As Integer
            Dim i As Integer
            Dim j As Integer

            Dim strQuery As String
            Dim strMessage As String
            Dim strChangeQuer As String

            Dim strCurrentQuery As String
            Dim strAppendSql As String
            Dim strSQL_Select As String
            Dim strSQL_From As String
            Dim strSQL_Where As String
            Dim strSQL_Condition As String
            Dim strFinalGroupByString As String
            Dim strCurrentTableName As String

            ' Each empty or invalid input returns False before any SQL runs, and warns only when
            ' blnShowMsg is True.
            If Len(Me.txtMedium.Text) = 0 Then

                If blnShowMsg Then
                    MessageBox.Show("Please set up a valid Medium name.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If
                Return False

            End If

            If Len(Me.txtUnit.Text) = 0 Then

                If blnShowMsg Then
                    MessageBox.Show("Please set up a valid Unit name.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False

            End If

            If Len(Me.txtParameterName.Text) = 0 Then

                If blnShowMsg Then
                    MessageBox.Show("Please enter a valid parameter name.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False

            End If

            ' The graphic value for non-detects must parse as a number, because it is later
            ' inserted as a numeric literal and matched against tData(9).
            If Len(Me.txtNDGraphic.Text) = 0 OrElse Not IsNumeric(Me.txtNDGraphic.Text) Then

                If blnShowMsg Then
                    MessageBox.Show("Please enter a valid default GraphicResult value for the non-detected.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False

            End If

            If Len(Me.txtNDTextResult.Text) = 0 Then

                If blnShowMsg Then
                    MessageBox.Show("Please enter a valid default TextResult value for the non-detected.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False

            End If

            ' Only sets the field; MakeNewSummaryParameter computes strLocationName again from
            ' txtLocationName for every operation.
            If cboOperation.SelectedIndex = 2 AndAlso Len(Me.txtLocationName.Text) = 0 Then

                strLocationName = modSystem.g_objPublic.EPI_PRODUCTNAME & "_DummySite"

            End If


            strParameterName = Me.txtParameterName.Text
            ' Quotes and spaces are rejected because the name is spliced into SQL string literals
            ' in the UPDATE statements.
            If InStr(strParameterName, "'") > 0 OrElse _
                    InStr(strParameterName, """") > 0 OrElse InStr(strParameterName, " ") > 0 Then


                If blnShowMsg Then
                    MessageBox.Show("Please enter a valid parameter name." & vbNewLine & "Special letters or symbols are not allowed.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

                Return False


            End If

            ' Trims one underscore from each end before adding the single joining underscore.
            ' Example: "_Avg_" becomes "Avg", then "Avg_" with optPrefix or "_Avg" otherwise.
            ' "__Avg" becomes "_Avg" and then "_Avg_" with optPrefix.
            If Mid(strParameterName, Len(strParameterName)) = "_" Then
                strParameterName = Mid(strParameterName, 1, Len(strParameterName) - 1)
            End If

            If Mid(strParameterName, 1, 1) = "_" Then
                strParameterName = Mid(strParameterName, 2)
            End If


            If optPrefix.Checked Then
                strParameterName = strParameterName & "_"
            Else
                strParameterName = "_" & strParameterName
            End If

            strMediumName = Me.txtMedium.Text
            strUnitName = Me.txtUnit.Text
            ' Round-trip format with the invariant culture keeps the full value and a period
            ' decimal separator. Example: entered "0.25" is stored as "0.25" for the SQL.
            strNDGraphicResult = CDbl(Me.txtNDGraphic.Text).ToString("R", System.Globalization.CultureInfo.InvariantCulture)
            ' Single quotes are doubled because this text goes inside a quoted SQL literal in the
            ' non-detect INSERT.
            strNDTextResult = Replace(Me.txtNDTextResult.Text, "'", "''")

            ' Medium and unit go into the INSERT select lists of MakeNewSummaryParameter exactly
            ' as SingleQuoteHandlder leaves them.
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strMediumName)
            g_objConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strUnitName)

            ' The new name is always built from Original_Parameter, so repeated validation does
            ' not stack affixes. Example: Original_Parameter "Lead" with affix "Max_" gives
            ' "Max_Lead"; suffix "_Max" gives "Lead_Max". The & operator does the string
            ' concatenation.
            If optPrefix.Checked Then
                strQuery = "UPDATE [" & strGroupByPDTableName & "] SET [" & astrReservedFieldTranslated_tData(3) & "] =  '" & strParameterName & "' & [Original_Parameter]"
            Else
                strQuery = "UPDATE [" & strGroupByPDTableName & "] SET [" & astrReservedFieldTranslated_tData(3) & "] =  [Original_Parameter] & '" & strParameterName & "'"
            End If

            If RunQueryGeneral(strQuery, strConnection_localPublic) = False Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                Return False

            End If

            strAppendSql = ""
            strFinalGroupByString = ""
            ' Each extra grouping field adds an equality condition between tData and the grouped
            ' table, so clashes count only within the same extra field values.
            If AdditionalGroupByFields.Count > 0 Then

                For intIndex = 0 To AdditionalGroupByFields.Count - 1
                    If Len(strAppendSql) = 0 Then
                        strAppendSql = ", [" & AdditionalGroupByFields.Item(intIndex).ToString & "]"
                        strFinalGroupByString = " AND ([" & gTDATA & "].[" & AdditionalGroupByFields.Item(intIndex).ToString & "] = [" & strGroupByPDTableName & "].[" & AdditionalGroupByFields.Item(intIndex).ToString & "])"
                    Else
                        strAppendSql = strAppendSql & ", [" & AdditionalGroupByFields.Item(intIndex).ToString & "]"
                        strFinalGroupByString = strFinalGroupByString & " AND ([" & gTDATA & "].[" & AdditionalGroupByFields.Item(intIndex).ToString & "] = [" & strGroupByPDTableName & "].[" & AdditionalGroupByFields.Item(intIndex).ToString & "])"
                    End If
                Next
            End If


            strCurrentQuery = "SELECT " & gTDATA & ".*  FROM " & gTDATA & " INNER JOIN " & strGroupByPDTableName & _
                             " ON ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(1) & "] = [" & strGroupByPDTableName & "].[" & astrReservedFieldTranslated_tData(1) & "])" & _
                             " AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = [" & strGroupByPDTableName & "].[" & _
                             astrReservedFieldTranslated_tData(3) & "])" & _
                             strFinalGroupByString

            InsertMessage(strCurrentQuery, False)

            cnADO = New OleDbConnection(strConnection_localPublic)
            dar = New OleDbDataAdapter()

            ds = New DataSet
            dtChild = New DataTable
            dtParent = New DataTable

            Try
                cnADO.Open()
                dar.SelectCommand = New OleDbCommand(strCurrentQuery, cnADO)
                dar.Fill(ds, "NewSummaryParameter")
            Finally
                cnADO.Dispose()
            End Try

            ' A missing table is treated as a failed lookup; an existing table with zero rows
            ' means the name is free.
            If ds.Tables("NewSummaryParameter") Is Nothing Then
                If blnShowMsg Then

                    MessageBox.Show("Please review your query." & vbCrLf & strCurrentQuery, modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                End If

                Return False

            End If

            dtParent = ds.Tables("NewSummaryParameter")

            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()

            ' No tData record uses the new name for these tData(1) values. Setting
            ' blnUserEnteredNewName makes MakeNewSummaryParameter rebuild the parameter group
            ' afterwards.
            If dtParent.Rows.Count = 0 Then
                InsertMessage("The new parameter style: " & strParameterName & " is valid", False)

                blnUserEnteredNewName = True
                Return True

            End If

            InsertMessage("The new parameter style: " & strParameterName & " has " & CStr(dtParent.Rows.Count) & " records in the database.", False)
            DataGridView1.DataSource = dtParent

            ' Check-only mode returns True even though clashing records exist; they stay visible
            ' in DataGridView1.
            If blnGivenTakeAction = False Then
                ValidateParameterName = True

            Else

                dtrUser = MessageBox.Show("You have records with the same parameter name in your database." & vbNewLine & _
                                          "Click 'No' to cancel, click 'Yes' to replace the existing record.", modSystem.g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If dtrUser = Windows.Forms.DialogResult.Yes Then
                    'Delete the existing records where same as the new summary parameter
                    Dim strDeleteFlag As String
                    ' The flag includes the current time, so only rows marked by this run match
                    ' the DELETE below.
                    strDeleteFlag = "SummaryDelete" & FormatNowAsYYYYMMDD_HHMM()


                    'Use strDeleteFlag to make sure we have the following code blocked by transaction

                    '  1)  Remove all old records with same parameter as  in Tdata
                    '  2)  Delete those marked-to-be-deleted records from Tdata
                    'This way, we can protect against deleting unwanted records

                    strQuery = "UPDATE [" & gTDATA & "]  INNER JOIN " & strGroupByPDTableName & " ON " & _
                     "( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(1) & "] = [" & strGroupByPDTableName & "].[" & astrReservedFieldTranslated_tData(1) & "])" & _
                     " AND ( [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = [" & strGroupByPDTableName & "].[" & astrReservedFieldTranslated_tData(3) & "])" & _
                     strFinalGroupByString & _
                      " SET [" & gTDATA & "].[systemFlag] = '" & strDeleteFlag & "' "

                    ' First marks the clashing tData rows through the same join used for the
                    ' lookup. If marking fails, nothing is deleted and False is returned.
                    If RunQuerySilentlyGeneral(strQuery, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) = False Then

                        ValidateParameterName = False

                        Exit Function
                    End If


                    ' Removes only the rows carrying this run's flag, which is why the marking
                    ' step must come first.
                    strQuery = "DELETE   FROM [" & gTDATA & "]  WHERE [systemFlag] = '" & strDeleteFlag & "' "

                    If RunQuerySilentlyGeneral(strQuery, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) = False Then

                        ValidateParameterName = False

                        Exit Function
                    End If


                    DataGridView1.DataSource = Nothing
                    DataGridView1.Refresh()

                    ValidateParameterName = True

                Else
                    'The user select the "No" button so the window will stay
                    DataGridView1.DataSource = dtParent
                    ' Declining keeps the clashing records and returns False. FormClosing then
                    ' asks whether to close without writing.
                    ValidateParameterName = False


                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ValidateParameterName = False
        End Try

    End Function

    ''' <summary>
    ''' Writes the summary records into tData. It zeroes non-detect values in the copied rows,
    ''' groups them into a third temporary table computing the chosen statistic, renames the
    ''' parameter, and for the maximum operation resolves the location. It then inserts the results,
    ''' rebuilding the parameter group when the name was new. PopulateSummaryTableGrid and
    ''' ValidateParameterName must have run first, because this reads their temporary tables and the
    ''' validated name, medium, unit and ND values.
    ''' </summary>
    Private Function MakeNewSummaryParameter() As Boolean

        Dim intIndex As Integer
        Dim strNewFinalTable As String
        Dim strNewFinalTableZeroND As String
        Dim strSQL As String
        Dim strAppendSql As String

        Dim strQuery As String

        Dim strGetMaxMinString As String
        Dim strGetAdditionalGroupSet As String
        Dim strFinalGroupByString As String
        Dim strMappingField As String
        Dim strParameterField As String
        Dim strGroupedDataResultTableName As String

        Try

            ' Both temporary tables come from PopulateSummaryTableGrid; without them there is
            ' nothing to summarize.
            If Not TableExistsGeneral(strConnection_localPublic, strQueryResultTableName, enumDatabaseType.dtMsJet4Database) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                Return False

            End If

            If Not TableExistsGeneral(strConnection_localPublic, strGroupByPDTableName, enumDatabaseType.dtMsJet4Database) Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                Return False

            End If


            'all other padding for 0 detected have to be null

            strFinalGroupByString = "UPDATE [" & strQueryResultTableName & "] SET [" & astrReservedFieldTranslated_tData(9) & "] = 0 " & _
                " WHERE [" & astrReservedFieldTranslated_tData(9) & "] = " & strNDGraphicResult

            ' Every tData(9) value equal to the non-detect graphic value becomes 0 in the copied
            ' rows before aggregating. Example: values 0.5 (the ND value), 2 and 4 average to 2
            ' instead of about 2.17.
            If RunQueryGeneral(strFinalGroupByString, strConnection_localPublic) = False Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                Return False

            End If

            'Now populate the parameter group table by updating/inserting new data with stdv and avg.
            strNewFinalTable = TEMPTABLENAME & CStr(modSystem.g_intSQLID)
            ' A third temporary table, named from the same shared counter, holds one row per
            ' group.
            modSystem.g_intSQLID = modSystem.g_intSQLID + 1

            ' The location is quoted into the SELECT as a constant, so single quotes are doubled.
            ' An empty box falls back to the dummy site name.
            If Len(txtLocationName.Text) = 0 Then
                strLocationName = modSystem.g_objPublic.EPI_PRODUCTNAME & "_DummySite"
            Else
                strLocationName = Replace(txtLocationName.Text, "'", "''")
            End If


            ' Index 0 averages, 1 counts non-null tData(9) values and 2 takes the maximum, all
            ' into CalculatedResultValue. Any other index fails before any table is created.
            Select Case cboOperation.SelectedIndex
                Case 2
                    strGetMaxMinString = "Max([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "

                Case 1
                    strGetMaxMinString = "Count([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "


                Case 0
                    strGetMaxMinString = "Avg([" & astrReservedFieldTranslated_tData(9) & "]) AS CalculatedResultValue "

                Case Else
                    frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                    Return False

            End Select

            strAppendSql = ""
            strFinalGroupByString = ""
            ' strAppendSql lists the extra fields for the SELECT, GROUP BY and the INSERT column
            ' list. strFinalGroupByString is reused here for the same fields qualified by the new
            ' table's name, for the INSERT's select list.
            If AdditionalGroupByFields.Count > 0 Then

                For intIndex = 0 To AdditionalGroupByFields.Count - 1
                    If Len(strAppendSql) = 0 Then
                        strAppendSql = ", [" & AdditionalGroupByFields.Item(intIndex).ToString & "]"
                        strFinalGroupByString = ", [" & strNewFinalTable & "].[" & AdditionalGroupByFields.Item(intIndex).ToString & "]"
                    Else
                        strAppendSql = strAppendSql & ", [" & AdditionalGroupByFields.Item(intIndex).ToString & "]"

                        strFinalGroupByString = strFinalGroupByString & ", [" & strNewFinalTable & "].[" & AdditionalGroupByFields.Item(intIndex).ToString & "]"
                    End If
                Next
            End If


            ' Each group row holds tData(1), tData(3), Original_Parameter, the constant
            ' FinalLocation, Max_Of_Value, CalculatedResultValue and the extra fields.
            If SelectedDataset.ConnectionTypeIndex = enumDatabaseType.dtMySql Then
                strSQL = "CREATE TABLE " & strNewFinalTable & _
                      " SELECT [" & astrReservedFieldTranslated_tData(1) & "], [" & astrReservedFieldTranslated_tData(3) & "]" & _
                      ", [" & astrReservedFieldTranslated_tData(3) & "] As Original_Parameter" & _
                       ", '" & strLocationName & "' AS FinalLocation" & _
                       ", Max([" & astrReservedFieldTranslated_tData(9) & "]) AS Max_Of_Value, " & strGetMaxMinString & strAppendSql & _
                      " FROM [" & strQueryResultTableName & "] " & _
                      " GROUP BY [" & astrReservedFieldTranslated_tData(1) & "], [" & astrReservedFieldTranslated_tData(3) & "]" & strAppendSql

            Else
                strSQL = "SELECT [" & astrReservedFieldTranslated_tData(1) & "], [" & astrReservedFieldTranslated_tData(3) & "]" & _
                     ", [" & astrReservedFieldTranslated_tData(3) & "] As Original_Parameter" & _
                     ", '" & strLocationName & "' AS FinalLocation" & _
                      ", Max([" & astrReservedFieldTranslated_tData(9) & "]) AS Max_Of_Value, " & strGetMaxMinString & strAppendSql & _
                     " INTO " & strNewFinalTable & " FROM [" & strQueryResultTableName & "] " & _
                     " GROUP BY [" & astrReservedFieldTranslated_tData(1) & "], [" & astrReservedFieldTranslated_tData(3) & "]" & strAppendSql
            End If

            If CreateTableSilentlyGeneral(strSQL, strNewFinalTable, strConnection_localPublic, SelectedDataset.ConnectionTypeIndex) = False Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                Return False

            End If

            ' Same renaming as in ValidateParameterName, applied to the new table, so the inserted
            ' rows carry the validated name.
            If optPrefix.Checked Then
                strQuery = "UPDATE [" & strNewFinalTable & "] SET [" & astrReservedFieldTranslated_tData(3) & "] =  '" & strParameterName & "' & [Original_Parameter]"
            Else
                strQuery = "UPDATE [" & strNewFinalTable & "] SET [" & astrReservedFieldTranslated_tData(3) & "] =  [Original_Parameter] & '" & strParameterName & "'"
            End If

            If RunQueryGeneral(strQuery, strConnection_localPublic) = False Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                Return False

            End If

            ' For the maximum operation, groups whose maximum is 0 (all non-detect after zeroing)
            ' are dropped. Each remaining group takes its FinalLocation from the tData(2) value of
            ' a source row with the same tData(1), parameter and value equal to the maximum.
            If cboOperation.SelectedIndex = 2 Then

                strSQL = "DELETE [" & strNewFinalTable & "].* FROM [" & strNewFinalTable & "]  WHERE Max_Of_Value = 0 "

                If RunQueryGeneral(strSQL, strConnection_localPublic) = False Then
                    frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                    Return False

                End If


                strSQL = "UPDATE [" & strNewFinalTable & "]  INNER JOIN " & strQueryResultTableName & " ON " & _
                 "( [" & strNewFinalTable & "].[" & astrReservedFieldTranslated_tData(1) & "] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(1) & "])" & _
                 " AND ( [" & strNewFinalTable & "].[Original_Parameter] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(3) & "])" & _
                 " AND ( [" & strNewFinalTable & "].[Max_Of_Value] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(9) & "])" & _
                  "  SET [" & strNewFinalTable & "].[FinalLocation] = [" & strQueryResultTableName & "].[" & astrReservedFieldTranslated_tData(2) & "]"

                If RunQueryGeneral(strSQL, strConnection_localPublic) = False Then
                    frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                    Return False

                End If


            End If


            ' 2 statments (count > 0 and count =0 ) are for MsSqlServer, they are not identical,
            ' Msaccessdb call ND as 0, Sql  only 0.0000 or 0
            strSQL = "INSERT INTO [" & gTDATA & "] (" & astrReservedFieldTranslated_tData(1) & ", " & astrReservedFieldTranslated_tData(2) & ", " & astrReservedFieldTranslated_tData(3) & ", " & _
                     astrReservedFieldTranslated_tData(4) & ", " & astrReservedFieldTranslated_tData(5) & ", " & astrReservedFieldTranslated_tData(6) & ", " & _
                     astrReservedFieldTranslated_tData(9) & ", " & astrReservedFieldTranslated_tData(10) & ", " & astrReservedFieldTranslated_tData(15) & strAppendSql & ")  " & _
                     "SELECT " & astrReservedFieldTranslated_tData(1) & ", [FinalLocation], " & astrReservedFieldTranslated_tData(3) & ", [CalculatedResultValue], " & strMediumName & " AS Expr2, " & _
                     strUnitName & " AS Expr3, CalculatedResultValue, CalculatedResultValue, 'EPI_SYSTEM' AS Expr4 " & strFinalGroupByString & " FROM " & strNewFinalTable & _
                      " WHERE CalculatedResultValue > 0 "


            ' Inserts the groups with CalculatedResultValue > 0: the value goes into tData(4),
            ' tData(9) and tData(10), medium and unit into tData(5) and tData(6), and 'EPI_SYSTEM'
            ' into tData(15), plus the extra fields. Rows with a negative value are inserted by
            ' neither this statement nor the next one.
            If RunQueryGeneral(strSQL, strConnection_localPublic) = False Then
                frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                Return False

            End If

            ' Average and count can yield 0, for example a group of only non-detects. Those groups
            ' are inserted with the ND text in tData(4) and the ND graphic value in tData(9) and
            ' tData(10). The maximum operation already removed its zero groups.
            If cboOperation.SelectedIndex < 2 Then

                strSQL = "INSERT INTO [" & gTDATA & "] (" & astrReservedFieldTranslated_tData(1) & ", " & astrReservedFieldTranslated_tData(2) & ", " & astrReservedFieldTranslated_tData(3) & ", " & _
                    astrReservedFieldTranslated_tData(4) & ", " & astrReservedFieldTranslated_tData(5) & ", " & astrReservedFieldTranslated_tData(6) & ", " & _
                    astrReservedFieldTranslated_tData(9) & ", " & astrReservedFieldTranslated_tData(10) & ", " & astrReservedFieldTranslated_tData(15) & strAppendSql & ")  " & _
                    "SELECT " & astrReservedFieldTranslated_tData(1) & ", [FinalLocation], " & astrReservedFieldTranslated_tData(3) & ", '" & strNDTextResult & "' " & _
                         "AS Expr1, " & strMediumName & " AS Expr2, " & strUnitName & " AS Expr3, " & _
                         strNDGraphicResult & ", " & strNDGraphicResult & ", 'EPI_SYSTEM' AS Expr4 " & strFinalGroupByString & _
                         " FROM " & strNewFinalTable & _
                         " WHERE CalculatedResultValue = 0 "

                If RunQueryGeneral(strSQL, strConnection_localPublic) = False Then
                    frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new summarizing paramter ", True)
                    Return False

                End If
            End If

            frmMyQueryCriteria.InsertMessage("New records with parameter as " & strParameterName & "* are created.", False)
            SendFeedbackToParentControlText("New records with parameter as " & strParameterName & "* are created.")

            ' Only a new parameter name needs the parameter group rebuilt from tData. Access and
            ' SQL Server each have their own rebuild, and other database types skip it.
            If blnUserEnteredNewName Then

                If SelectedDataset.ConnectionTypeIndex = enumDatabaseType.dtMsJet4Database Then
                    If AutoCreateParameterGroupFromTDataInAccess(SelectedDataset.EpiDatasetPath, True, MyProject.MetaParameterTemplate) Then

                        'send out a signal here to inform main form to refresh the tree
                        SendSignal_WhenParameterChanges()
                    Else

                        frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "refreshing new paramters.", True)
                        SendFeedbackToParentControlText("Operation (Summarize on Sample Location) failed: " & "refreshing new paramters.")
                    End If
                End If

                If SelectedDataset.ConnectionTypeIndex = enumDatabaseType.dtSqlServer Then
                    If AutoCreateParameterGroupFromTDataInSql(SelectedDataset.EpiSqlDatabase, True, MyProject.MetaParameterTemplate) Then

                        SendSignal_WhenParameterChanges()
                    Else

                        frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "refreshing new paramters.", True)
                        SendFeedbackToParentControlText("Operation (Summarize on Sample Location) failed: " & "refreshing new paramters.")
                    End If
                End If

            End If


            ' Reported even when the parameter group rebuild above failed, since the records
            ' themselves were written.
            SendFeedbackToParentControlText("Operation completed successfully: Summarize on Sample Location")

            MakeNewSummaryParameter = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            frmMyQueryCriteria.InsertMessage("Operation (Summarize on Sample Location) failed: " & "Making new records " & Err.Description, True)
            SendFeedbackToParentControlText("Operation (Summarize on Sample Location) failed: " & "Making new records " & Err.Description)

            MakeNewSummaryParameter = False

        End Try
    End Function

    ''' <summary>
    ''' SummaryIndex 3 and the query result table tell frmAddFields what to offer. On success with
    ''' non-empty SQL, the extra fields are stored and the grid is rebuilt with them, which creates
    ''' fresh temporary tables.
    ''' </summary>
    Private Sub lnkAddMoreColumns_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAddMoreColumns.LinkClicked
        Try
            Dim TestForm As New frmAddFields
            TestForm.SummaryIndex = 3
            TestForm.QueryResultTableName = strQueryResultTableName

            TestForm.AllFieldsListArray = AllFieldsListArray

            TestForm.ShowDialog()
            If TestForm.blnOpenSuccessfully AndAlso Len(TestForm.strOtherFieldNameOnlyInSQL_Saved) > 0 Then
                Me.AdditionalGroupByFields = TestForm.AdditionalGroupByFields
                PopulateSummaryTableGrid(TestForm.strOtherFieldNameOnlyInSQL_Saved)

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' The Back and Next panels step through the message ring. A double-click on the message panel
    ''' copies every non-empty slot to the clipboard.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, _
        ByVal e As StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        ' Is this the Back or Next panel?
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If

        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If

        If e.StatusBarPanel Is stpMessage Then
            If e.Clicks = 2 Then 'copy all errors to clipboard

                Dim i As Integer
                Dim strError As String = ""
                ' Slots are joined in array order, not in the order written, so after wrapping the
                ' oldest and newest messages are interleaved by position. Each entry is preceded
                ' by a line break.
                For i = 0 To UBound(strAllMsgs)
                    If Len(strAllMsgs(i)) > 0 Then
                        strError = strError & vbNewLine & strAllMsgs(i)
                    End If

                Next


                Clipboard.SetDataObject(strError)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Writes the message into the next ring slot and shows it. Errors get an increasing "Error
    ''' (n): " prefix. When the count passes slot 19 it wraps: (20 Mod 19) - 1 = 0, so the 21st
    ''' message overwrites slot 0.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)


        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1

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
    ''' Steps back one slot, from 0 to 19. An empty slot leaves the display and intMsgIndex
    ''' unchanged, so stepping back stops before slots not yet written.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim strTemp As String
        Dim intHoldIndex As Integer

        intHoldIndex = intMsgIndex
        If intHoldIndex = 0 Then
            intHoldIndex = UBound(strAllMsgs)
        Else
            intHoldIndex = intHoldIndex - 1
        End If

        If strAllMsgs(intHoldIndex) Is Nothing OrElse Len(strAllMsgs(intHoldIndex)) = 0 Then

        Else

            stpMessage.Text = strAllMsgs(intHoldIndex)
            intMsgIndex = intHoldIndex

        End If

    End Sub

    ''' <summary>
    ''' Steps forward one slot, from 19 to 0, and stops without change on an empty slot, as
    ''' ShowLastMessage does.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intHoldIndex As Integer

        intHoldIndex = intMsgIndex
        If intHoldIndex = UBound(strAllMsgs) Then
            intHoldIndex = 0
        Else
            intHoldIndex = intHoldIndex + 1
        End If


        If strAllMsgs(intHoldIndex) Is Nothing OrElse Len(strAllMsgs(intHoldIndex)) = 0 Then

        Else
            stpMessage.Text = strAllMsgs(intHoldIndex)
            intMsgIndex = intHoldIndex

        End If

    End Sub

End Class
End Namespace
