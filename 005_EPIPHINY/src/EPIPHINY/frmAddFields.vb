' Lets the user pick extra fields to add to a GROUP BY summary over the QueryResultTableName
' table. It then checks that grouping by running a count query and scanning the counts per group
' before the dialog may close. On load, the caller-supplied AllFieldsListArray is split into an
' available list and a selected list, with three mapped fields kept at the top of the selected
' list; the add and remove handlers move names between the two lists. MakeUpSQLPhase turns the
' selected names after those three into a SQL fragment, and ValidateGroupByFields picks one of
' three checks by SummaryIndex. btnShowDups must pass validation to enable OK, FormClosing
' validates again if the fragment changed since the last pass, and check messages go to a 50-slot
' ring buffer shown in the status bar.
Option Explicit On

Namespace EPIPHINY
Public Class frmAddFields
    ''' <summary>
    ''' Set True by Cancel and by a failed load; FormClosing reads it to skip validation entirely
    ''' when the dialog is being abandoned.
    ''' </summary>
    Private m_blnUserCancel As Boolean
    Private m_strQueryResultTableName As String = ""
    ''' <summary>
    ''' Supplied by the caller before the form loads; items are used late-bound through
    ''' FieldValidValue and FieldFlag, and Load writes FieldFlag back into them.
    ''' </summary>
    Private m_aObjAllFields As New System.Collections.ArrayList()

    ''' <summary>
    ''' Rebuilt from scratch by every MakeUpSQLPhase call, so it always mirrors the selected list
    ''' from index 3 onward at the moment of the last validation or close.
    ''' </summary>
    Private m_objAdditionalGroupByFields As New System.Collections.ArrayList
    ''' <summary>
    ''' Chooses the validator: 1, 2 and 3 map to the P, D and L checks; 0 makes Load refuse to open
    ''' the form, and any other value makes validation fail.
    ''' </summary>
    Private m_intSummaryIndex As Integer = 0

    ''' <summary>
    ''' Baseline parameter count for the P check; it is filled from the first summary row only while
    ''' it is 0, so it is kept across repeated validations on the same form instance.
    ''' </summary>
    Public intParameterCountFixed As Integer = 0
    ''' <summary>
    ''' Fragment that last passed a validator; FormClosing compares against it so an unchanged
    ''' selection is not queried a second time.
    ''' </summary>
    Public strOtherFieldNameOnlyInSQL_Saved As String = ""

    ''' <summary>
    ''' Becomes True only when FormClosing gets past every check, so a caller can tell a confirmed
    ''' close from a cancel or a blocked close.
    ''' </summary>
    Public blnOpenSuccessfully As Boolean = False
    ''' <summary>
    ''' Set on a successful close to the index of the count column in the summary query, which
    ''' equals the selected item count minus one.
    ''' </summary>
    Public intParameterCountPos As Integer

    ''' <summary>
    ''' Connection string every validator opens its own OleDb connection with; it must be set before
    ''' btnShowDups or OK is used.
    ''' </summary>
    Public strConnection_localPublic As String

    Public Property UserCancel() As Boolean
        Get
            UserCancel = m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Public Property QueryResultTableName() As String
        Get
            QueryResultTableName = m_strQueryResultTableName
        End Get
        Set(ByVal value As String)
            m_strQueryResultTableName = value
        End Set
    End Property

    Public Property AllFieldsListArray() As System.Collections.ArrayList
        Get
            AllFieldsListArray = m_aObjAllFields
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            m_aObjAllFields = value
        End Set
    End Property

    Public Property AdditionalGroupByFields() As System.Collections.ArrayList
        Get
            AdditionalGroupByFields = m_objAdditionalGroupByFields
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            m_objAdditionalGroupByFields = value
        End Set
    End Property


    Public Property SummaryIndex() As Integer
        Get
            SummaryIndex = m_intSummaryIndex
        End Get
        Set(ByVal value As Integer)
            m_intSummaryIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Gatekeeper for closing the dialog. A cancel, or OK still disabled, lets the form close
    ''' without any check and leaves blnOpenSuccessfully False. Otherwise the fragment is rebuilt,
    ''' because the user may have changed the lists after OK was enabled, and it is validated again
    ''' only if it differs from the last fragment that passed.
    ''' </summary>
    Private Sub frmAddFields_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If UserCancel Then Exit Sub
            If btnOK.Enabled = False Then Exit Sub

            Dim strJustNowOtherFieldNameOnlyInSQL As String = ""

            ' Also refreshes AdditionalGroupByFields, so the caller reads the list that matches
            ' the fields actually on screen at close time.
            MakeUpSQLPhase(strJustNowOtherFieldNameOnlyInSQL)

            If strJustNowOtherFieldNameOnlyInSQL <> strOtherFieldNameOnlyInSQL_Saved Then
                'test group by 

                If Not ValidateGroupByFields(strJustNowOtherFieldNameOnlyInSQL) Then
                    ' Cancelling the close keeps the dialog open so the user can adjust the
                    ' selected fields after the validator's messages.
                    e.Cancel = True
                    Exit Sub
                End If
            End If

            blnOpenSuccessfully = True

            ' Example: with the three mapped fields plus two extras, five items are selected, so
            ' the count column in the summary row sits at index 4.
            intParameterCountPos = lstSelectedFields.Items.Count - 1

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the two list boxes from AllFieldsListArray and disables OK until a validation
    ''' succeeds. A SummaryIndex of 0 closes the form at once as a user cancel, so FormClosing skips
    ''' validation.
    ''' </summary>
    Private Sub frmAddFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intFieldIndex As Integer
        Dim astrReservedFieldNames() As String
        Dim astrMappedSubstrFieldName() As String

        Try
            'Get all fields from tData
            'Place selectedfield in right listbox
            'and close the form with user cancel

            If SummaryIndex = 0 Then
                MessageBox.Show("Group By info is invalid", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                UserCancel = True
                Me.Close()
                Exit Sub
            End If

            ' Nine names that must never be offered as group-by fields: seven translated tData
            ' entries plus two literal flag columns.
            ReDim astrReservedFieldNames(8)
            astrReservedFieldNames(0) = astrReservedFieldTranslated_tData(0)
            astrReservedFieldNames(1) = astrReservedFieldTranslated_tData(4)
            astrReservedFieldNames(2) = astrReservedFieldTranslated_tData(5)
            astrReservedFieldNames(3) = astrReservedFieldTranslated_tData(6)
            astrReservedFieldNames(4) = astrReservedFieldTranslated_tData(9)
            astrReservedFieldNames(5) = astrReservedFieldTranslated_tData(10)
            astrReservedFieldNames(6) = astrReservedFieldTranslated_tData(15)
            astrReservedFieldNames(7) = "SystemFlag"
            astrReservedFieldNames(8) = "QAFlag"

            ' The three translated fields the summary queries always group or count on; they go
            ' straight into the selected list, which is why later code treats indexes 0 to 2 as
            ' fixed.
            ReDim astrMappedSubstrFieldName(2)
            astrMappedSubstrFieldName(0) = astrReservedFieldTranslated_tData(1)
            astrMappedSubstrFieldName(1) = astrReservedFieldTranslated_tData(2)
            astrMappedSubstrFieldName(2) = astrReservedFieldTranslated_tData(3)

            ' Reserved names are dropped from both lists; the mapped three are flagged True and
            ' selected, and every other field is flagged False and placed in the available list,
            ' preserving the array's order.
            For intFieldIndex = 0 To AllFieldsListArray.Count - 1
                If InReservedFields(AllFieldsListArray(intFieldIndex).FieldValidValue.ToString, _
                    astrReservedFieldNames) = False Then

                    If InReservedFields(AllFieldsListArray(intFieldIndex).FieldValidValue.ToString, _
                        astrMappedSubstrFieldName) = True Then
                        AllFieldsListArray(intFieldIndex).FieldFlag = True
                        lstSelectedFields.Items.Add(AllFieldsListArray(intFieldIndex).FieldValidValue)
                    Else
                        AllFieldsListArray(intFieldIndex).FieldFlag = False
                        lstAllFields.Items.Add(AllFieldsListArray(intFieldIndex).FieldValidValue)
                    End If
                End If
            Next

            ' OK stays disabled until btnShowDups runs a validation that returns True.
            btnOK.Enabled = False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Only records the choice; the actual validation and the decision to allow the close happen in
    ''' FormClosing.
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
    ''' Moves the highlighted available field to the end of the selected list, so the three mapped
    ''' fields keep indexes 0 to 2 and new extras follow in click order.
    ''' </summary>
    Private Sub btnFieldsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFieldsAdd.Click
        Try
            If lstAllFields.SelectedIndex = -1 Then Exit Sub
            If lstAllFields.Items.Count = 0 Then Exit Sub

            lstSelectedFields.Items.Add(lstAllFields.SelectedItem)
            lstAllFields.Items.RemoveAt(lstAllFields.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Returns a selected field to the top of the available list. Indexes 0 to 2 are refused so the
    ''' mapped fields that the summary queries build on cannot be removed.
    ''' </summary>
    Private Sub btnFieldsRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFieldsRemove.Click
        Try
            If lstSelectedFields.SelectedIndex = -1 Then Exit Sub
            If lstSelectedFields.SelectedIndex <= 2 Then Exit Sub

            lstAllFields.Items.Insert(0, lstSelectedFields.SelectedItem)
            lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same move as the Remove button, with the same protection for the first three selected items.
    ''' </summary>
    Private Sub lstSelectedFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectedFields.DoubleClick
        Try
            If lstSelectedFields.SelectedIndex = -1 Then Exit Sub
            If lstSelectedFields.SelectedIndex <= 2 Then Exit Sub

            lstAllFields.Items.Insert(0, lstSelectedFields.SelectedItem)
            lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same move as the Add button, triggered by double-clicking an available field.
    ''' </summary>
    Private Sub lstAllFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFields.DoubleClick
        Try
            If lstAllFields.SelectedIndex = -1 Then Exit Sub

            lstSelectedFields.Items.Add(lstAllFields.SelectedItem)
            lstAllFields.Items.RemoveAt(lstAllFields.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Builds the extra part of the SELECT, GROUP BY and ORDER BY lists from the selected items
    ''' after index 2 and refreshes AdditionalGroupByFields to match. Each name is wrapped in
    ''' brackets and preceded by a comma, so it can be appended straight after a fixed column.
    ''' Example: extras Depth and Unit give ", [Depth], [Unit]"; with no extras the result is an
    ''' empty string and the queries group only on their two fixed columns. Errors are swallowed,
    ''' leaving the ByRef argument unchanged.
    ''' </summary>
    Private Sub MakeUpSQLPhase(ByRef strReturnString As String)
        Dim intIndex As Integer
        Dim strHum As String
        Dim strSQLPhase As String
        Try
            'read lstSelectedField from index 3 til end
            'insert them into AdditionalGroupByFields collection
            'make up SQL Phase and output

            AdditionalGroupByFields.Clear()

            strSQLPhase = ""
            ' Starting at 3 skips the three mapped fields, which each validator already names
            ' explicitly in its SQL.
            For intIndex = 3 To lstSelectedFields.Items.Count - 1
                strHum = CStr(lstSelectedFields.Items(intIndex))
                AdditionalGroupByFields.Add(strHum)

                If Len(strSQLPhase) = 0 Then
                    strSQLPhase = ", [" + strHum + "]"
                Else
                    strSQLPhase = strSQLPhase + ", [" + strHum + "]"
                End If
            Next

            strReturnString = strSQLPhase

        Catch ex As Exception
            'Nothing
        End Try
    End Sub


    ''' <summary>
    ''' Dispatches to the check matching SummaryIndex; each check runs its own summary query with
    ''' the given fragment and returns False on an empty or failed query. Only the P check can also
    ''' return False because of the counts it finds.
    ''' </summary>
    Private Function ValidateGroupByFields(ByVal strGivenOtherFieldSQL As String) As Boolean
        'tests if GroupByFields will result in expected SQL Statement
        'by comparing cwDR field count, date count and average sum
        Select Case SummaryIndex
            Case 1
                'avg sum

                'Using this query to sum by location, sampledate,field(if hierachy fields are applied by foreach loop)

                Return ValidateGroupByFields_P(strGivenOtherFieldSQL)
            Case 2
                Return ValidateGroupByFields_D(strGivenOtherFieldSQL)
            Case 3
                Return ValidateGroupByFields_L(strGivenOtherFieldSQL)
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Groups the result table by tData(2), tData(1) and the extras, counting tData(3) per group,
    ''' and shows the summary in the grid. The first row's count becomes the baseline when none is
    ''' stored yet; a group counting more than the baseline fails the check at the first such row
    ''' and scrolls the grid to it. A group counting less is only logged. Example: with baseline 12,
    ''' a group of 10 logs a message, while a group of 14 makes the method return False.
    ''' </summary>
    Private Function ValidateGroupByFields_P(ByVal strGivenOtherFieldSQL As String) As Boolean
        Dim doRows As DataRow
        Dim intRowIndex As Integer
        Dim blnHasProblem As Boolean
        Dim oleDBSelectCommand_SumT As System.Data.OleDb.OleDbCommand
        Dim oleDBDataAdapter_SumT As System.Data.OleDb.OleDbDataAdapter
        Dim oleDBConn_SumT As System.Data.OleDb.OleDbConnection
        Dim oleDBDataSet_SumT As System.Data.DataSet
        Dim oleDBDataTable_SumT As System.Data.DataTable

        ' This local shadows the public field of the same name, so the value computed here does
        ' not reach the caller.
        Dim intParameterCountPos As Integer
        Dim intParameterCountPost As Integer
        Dim intProblematicRowIndex As Integer
        Dim strProblematicSite As String
        Dim strProblematicSampleDate As String
        Dim strSQL As String

        Try
            'Step 1.
            'test this SQL first

            strSQL = "SELECT [" + astrReservedFieldTranslated_tData(2) + _
                "], [" + astrReservedFieldTranslated_tData(1) + "]" + strGivenOtherFieldSQL + _
                ", Count([" + astrReservedFieldTranslated_tData(3) + "])" + _
                " AS Count_Of_Parameter " + _
                " FROM [" + QueryResultTableName + "] " + _
                " GROUP BY [" + astrReservedFieldTranslated_tData(2) + _
                "], [" + astrReservedFieldTranslated_tData(1) + "]" + strGivenOtherFieldSQL + _
                " ORDER BY [" + astrReservedFieldTranslated_tData(2) + _
                "], [" + astrReservedFieldTranslated_tData(1) + "]" + strGivenOtherFieldSQL

            oleDBConn_SumT = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)
            oleDBDataAdapter_SumT = New System.Data.OleDb.OleDbDataAdapter()
            oleDBDataSet_SumT = New System.Data.DataSet()
            oleDBDataTable_SumT = New System.Data.DataTable()

            oleDBConn_SumT.Open()

            oleDBSelectCommand_SumT = New System.Data.OleDb.OleDbCommand(strSQL, oleDBConn_SumT)
            oleDBDataAdapter_SumT.SelectCommand = oleDBSelectCommand_SumT

            ' The table name SummaryTable is what the following checks look up in the data set.
            oleDBDataAdapter_SumT.Fill(oleDBDataSet_SumT, "SummaryTable")

            '1. make sure SumT has record
            If oleDBDataSet_SumT.Tables("SummaryTable") Is Nothing Then
                'SQL statement error
                'Because this table will drive the SQL left/right join to
                'make the expected growing table
                MessageBox.Show("Please review your query." + vbNewLine + strSQL, _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            ' An empty summary means there is nothing to compare, so it is reported with the query
            ' text and treated as a failure.
            If oleDBDataSet_SumT.Tables("SummaryTable").Rows.Count = 0 Then
                MessageBox.Show("Please review your query." + vbNewLine + strSQL, _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            oleDBDataTable_SumT = oleDBDataSet_SumT.Tables("SummaryTable")

            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()
            DataGridView1.DataSource = oleDBDataTable_SumT

            '2. Finding Problematic SampleDate
            'TS, UI, RR, TC, NR, GR, 
            blnHasProblem = False

            intProblematicRowIndex = 0


            doRows = oleDBDataTable_SumT.Rows(0)
            ' The count column follows the two fixed columns and the extras, so its index equals
            ' the selected item count minus one.
            intParameterCountPos = lstSelectedFields.Items.Count - 1

            ' The baseline is filled only while it is still 0, so a second validation with
            ' different extras is still compared against the first run's first-row count.
            If Me.intParameterCountFixed = 0 Then
                intParameterCountFixed = CInt(doRows.Item(intParameterCountPos).ToString)
            End If
            Me.InsertMessage("-", False)
            Me.InsertMessage("Total number of parameters: " + CStr(intParameterCountFixed), False)

            strProblematicSite = ""
            intParameterCountPost = 0
            strProblematicSampleDate = ""

            For intRowIndex = 0 To oleDBDataTable_SumT.Rows.Count - 1
                doRows = oleDBDataTable_SumT.Rows(intRowIndex)
                intParameterCountPost = CInt(doRows.Item(intParameterCountPos).ToString)

                ' Exit For stops at the first oversized group, so later groups are neither logged
                ' nor checked in this pass.
                If intParameterCountFixed < intParameterCountPost Then
                    strProblematicSite = doRows.Item(0).ToString
                    blnHasProblem = True
                    intProblematicRowIndex = intRowIndex
                    Exit For
                End If

                If intParameterCountFixed > intParameterCountPost Then
                    strProblematicSite = doRows.Item(0).ToString
                    strProblematicSampleDate = doRows.Item(1).ToString
                    Me.InsertMessage("Site " + strProblematicSite + " / " + strProblematicSampleDate + _
                    " has less total parameters (" + CStr(intParameterCountPost) + ") than " + _
                    CStr(intParameterCountFixed), False)

                    'This is only problem if a location is meant to have these data in additional to query results
                End If
            Next

            If blnHasProblem Then
                MessageBox.Show("You may have to refine your query as the query result has different parameter count per location/SampleDate group." + vbNewLine + _
                "Please check location: " + strProblematicSite, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.InsertMessage("Please check location: " + strProblematicSite, True)

                ' Selects and scrolls to the offending summary row so the user can see which group
                ' broke the baseline.
                DataGridView1.Rows(intProblematicRowIndex).Selected = True
                DataGridView1.FirstDisplayedScrollingRowIndex = intProblematicRowIndex

                Return False
            End If

            ' Recording the fragment only on success lets FormClosing skip a repeat query for the
            ' same selection.
            strOtherFieldNameOnlyInSQL_Saved = strGivenOtherFieldSQL

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Runs on every return path; the connection is Nothing only if construction failed
            ' before it was assigned.
            If oleDBConn_SumT IsNot Nothing Then oleDBConn_SumT.Close()
        End Try
    End Function

    ''' <summary>
    ''' Groups by tData(2), tData(3) and the extras, counting tData(1) and taking its minimum and
    ''' maximum per group. Rows are scanned in ORDER BY order; each run of rows sharing the first
    ''' column is compared against the count of that run's first row. Groups with a count of one are
    ''' logged, and mismatches are logged as errors with a warning box, but the method still returns
    ''' True and saves the fragment.
    ''' </summary>
    Private Function ValidateGroupByFields_D(ByVal strGivenOtherFieldSQL As String) As Boolean
        Dim doRows As DataRow
        Dim intRowIndex As Integer
        Dim blnHasProblem As Boolean
        Dim oleDBSelectCommand_SumT As System.Data.OleDb.OleDbCommand
        Dim oleDBDataAdapter_SumT As System.Data.OleDb.OleDbDataAdapter
        Dim oleDBConn_SumT As System.Data.OleDb.OleDbConnection
        Dim oleDBDataSet_SumT As System.Data.DataSet
        Dim oleDBDataTable_SumT As System.Data.DataTable

        Dim intSampleDateCountPos As Integer
        Dim intSampleDateCountPost As Integer
        Dim intSampleDateCountPrevious As Integer
        Dim strProblematicSite As String
        Dim strProblematicSampleDate As String
        Dim strPreviousSite As String
        Dim strSQL As String

        Try
            'Step 1.
            'test this SQL first

            strSQL = "SELECT [" + astrReservedFieldTranslated_tData(2) + _
                "], [" + astrReservedFieldTranslated_tData(3) + "]" + strGivenOtherFieldSQL + _
                ", Count([" + astrReservedFieldTranslated_tData(1) + "])" + _
                " AS Count_Of_SampleDate, Min([" + astrReservedFieldTranslated_tData(1) + "])" + _
                " AS Min_Of_SampleDate, Max([" + astrReservedFieldTranslated_tData(1) + "])" + _
                " AS Max_Of_SampleDate " + _
                " FROM [" + QueryResultTableName + "] " + _
                " GROUP BY [" + astrReservedFieldTranslated_tData(2) + _
                "], [" + astrReservedFieldTranslated_tData(3) + "]" + strGivenOtherFieldSQL + _
                " ORDER BY [" + astrReservedFieldTranslated_tData(2) + _
                "], [" + astrReservedFieldTranslated_tData(3) + "]" + strGivenOtherFieldSQL

            oleDBConn_SumT = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)
            oleDBDataAdapter_SumT = New System.Data.OleDb.OleDbDataAdapter()
            oleDBDataSet_SumT = New System.Data.DataSet()
            oleDBDataTable_SumT = New System.Data.DataTable()

            oleDBConn_SumT.Open()

            oleDBSelectCommand_SumT = New System.Data.OleDb.OleDbCommand(strSQL, oleDBConn_SumT)
            oleDBDataAdapter_SumT.SelectCommand = oleDBSelectCommand_SumT

            oleDBDataAdapter_SumT.Fill(oleDBDataSet_SumT, "SummaryTable")

            '1. make sure SumT has record
            If oleDBDataSet_SumT.Tables("SummaryTable") Is Nothing Then
                'SQL statement error
                'Because this table will drive the SQL left/right join to
                'make the expected growing table
                MessageBox.Show("Please review your query." + vbNewLine + strSQL, _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If oleDBDataSet_SumT.Tables("SummaryTable").Rows.Count = 0 Then
                MessageBox.Show("Please review your query." + vbNewLine + strSQL, _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            oleDBDataTable_SumT = oleDBDataSet_SumT.Tables("SummaryTable")

            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()
            DataGridView1.DataSource = oleDBDataTable_SumT

            ' Row 0 seeds the comparison, so the first row is compared with itself and can never
            ' be flagged.
            doRows = oleDBDataTable_SumT.Rows(0)

            ' Count_Of_SampleDate sits at the same index as the P query's count column; Min and
            ' Max follow it and are not read here.
            intSampleDateCountPos = lstSelectedFields.Items.Count - 1

            blnHasProblem = False


            '2. Finding Problematic SampleDate
            '

            strPreviousSite = doRows.Item(0).ToString

            intSampleDateCountPrevious = CInt(doRows.Item(intSampleDateCountPos).ToString)
            strProblematicSite = ""
            intSampleDateCountPost = 0
            strProblematicSampleDate = ""

            For intRowIndex = 0 To oleDBDataTable_SumT.Rows.Count - 1
                doRows = oleDBDataTable_SumT.Rows(intRowIndex)
                strProblematicSite = doRows.Item(0).ToString
                intSampleDateCountPost = CInt(doRows.Item(intSampleDateCountPos).ToString)

                If intSampleDateCountPost = 1 Then
                    strProblematicSampleDate = doRows.Item(1).ToString
                    Me.InsertMessage("Site " + strProblematicSite + " / " + strProblematicSampleDate + _
                    " has only one SampleDate", False)

                End If

                'Different SampleDate count
                If strProblematicSite.ToLower = strPreviousSite.ToLower Then
                    'check sampledate

                    If intSampleDateCountPost <> intSampleDateCountPrevious Then
                        blnHasProblem = True

                        strProblematicSampleDate = doRows.Item(1).ToString
                        Me.InsertMessage(" -- Site " + strProblematicSite + " / " + strProblematicSampleDate + _
                        " has different SampleDate count.", True)

                    End If

                Else
                    strPreviousSite = strProblematicSite
                    intSampleDateCountPrevious = intSampleDateCountPost
                End If
            Next

            ' A mismatch only raises a warning here; it does not block OK or the close.
            If blnHasProblem Then
                MessageBox.Show("You may have to refine your query as the query result has different sample date count per location/parameter group." + vbNewLine + _
                "Usually it is not suitable for SUM() calculation.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

            strOtherFieldNameOnlyInSQL_Saved = strGivenOtherFieldSQL

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            If oleDBConn_SumT IsNot Nothing Then oleDBConn_SumT.Close()
        End Try
    End Function

    ''' <summary>
    ''' Groups by tData(3), tData(1) and the extras, counting tData(2) per group, and scans the
    ''' sorted rows the same way as the D check. Each run sharing the first column is compared with
    ''' that run's first count, groups counting one are logged, and any mismatch is logged as an
    ''' error and warned about. The method still returns True and saves the fragment.
    ''' </summary>
    Private Function ValidateGroupByFields_L(ByVal strGivenOtherFieldSQL As String) As Boolean
        Dim doRows As DataRow
        Dim intRowIndex As Integer
        Dim blnHasProblem As Boolean
        Dim oleDBSelectCommand_SumT As System.Data.OleDb.OleDbCommand
        Dim oleDBDataAdapter_SumT As System.Data.OleDb.OleDbDataAdapter
        Dim oleDBConn_SumT As System.Data.OleDb.OleDbConnection
        Dim oleDBDataSet_SumT As System.Data.DataSet
        Dim oleDBDataTable_SumT As System.Data.DataTable

        Dim intSampleDateCountPos As Integer
        Dim intSampleDateCountPost As Integer
        Dim intSampleDateCountPrevious As Integer
        Dim intAreaCountPos As Integer
        Dim strProblematicSite As String
        Dim strProblematicSampleDate As String
        Dim strPreviousParameter As String
        Dim strSQL As String

        Try
            'Step 1.
            'test this SQL first

            strSQL = "SELECT [" + astrReservedFieldTranslated_tData(3) + _
                "], [" + astrReservedFieldTranslated_tData(1) + "]" + strGivenOtherFieldSQL + _
                ", Count([" + astrReservedFieldTranslated_tData(2) + "])" + _
                " AS Count_Of_Location " + _
                " FROM [" + QueryResultTableName + "] " + _
                " GROUP BY [" + astrReservedFieldTranslated_tData(3) + _
                "], [" + astrReservedFieldTranslated_tData(1) + "]" + strGivenOtherFieldSQL + _
                " ORDER BY [" + astrReservedFieldTranslated_tData(3) + _
                "], [" + astrReservedFieldTranslated_tData(1) + "]" + strGivenOtherFieldSQL

            oleDBConn_SumT = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)
            oleDBDataAdapter_SumT = New System.Data.OleDb.OleDbDataAdapter()
            oleDBDataSet_SumT = New System.Data.DataSet()
            oleDBDataTable_SumT = New System.Data.DataTable()

            oleDBConn_SumT.Open()

            oleDBSelectCommand_SumT = New System.Data.OleDb.OleDbCommand(strSQL, oleDBConn_SumT)
            oleDBDataAdapter_SumT.SelectCommand = oleDBSelectCommand_SumT

            oleDBDataAdapter_SumT.Fill(oleDBDataSet_SumT, "SummaryTable")

            '1. make sure SumT has record
            If oleDBDataSet_SumT.Tables("SummaryTable") Is Nothing Then
                'SQL statement error
                'Because this table will drive the SQL left/right join to
                'make the expected growing table
                MessageBox.Show("Please review your query." + vbNewLine + strSQL, _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If
            If oleDBDataSet_SumT.Tables("SummaryTable").Rows.Count = 0 Then
                MessageBox.Show("Please review your query." + vbNewLine + strSQL, _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            oleDBDataTable_SumT = oleDBDataSet_SumT.Tables("SummaryTable")

            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()
            DataGridView1.DataSource = oleDBDataTable_SumT

            blnHasProblem = False

            intAreaCountPos = 0
            doRows = oleDBDataTable_SumT.Rows(0)
            ' Although named for sample dates, this holds the index of Count_Of_Location, the
            ' column after the two fixed columns and the extras.
            intSampleDateCountPos = lstSelectedFields.Items.Count - 1
            strProblematicSite = ""
            intSampleDateCountPost = 0

            '2. Finding Problematic SampleDate
            strPreviousParameter = doRows.Item(0).ToString

            intSampleDateCountPrevious = CInt(doRows.Item(intSampleDateCountPos).ToString)
            strProblematicSampleDate = ""

            For intRowIndex = 0 To oleDBDataTable_SumT.Rows.Count - 1
                doRows = oleDBDataTable_SumT.Rows(intRowIndex)
                strProblematicSite = doRows.Item(0).ToString
                intSampleDateCountPost = CInt(doRows.Item(intSampleDateCountPos).ToString)

                If intSampleDateCountPost = 1 Then
                    Me.InsertMessage("Parameter " + strProblematicSite + " / " + doRows.Item(1).ToString + _
                    " has only one SampleLocation", False)
                End If

                'Different Location count
                If strProblematicSite.ToLower = strPreviousParameter.ToLower Then

                    If intSampleDateCountPost <> intSampleDateCountPrevious Then
                        blnHasProblem = True

                        Me.InsertMessage(" -- Parameter " + strProblematicSite + " / " + doRows.Item(1).ToString + _
                        " has different SampleLocation count.", True)
                    End If
                Else
                    strPreviousParameter = strProblematicSite
                    intSampleDateCountPrevious = intSampleDateCountPost

                End If
            Next

            If blnHasProblem Then
                MessageBox.Show("You may have to refine your query as the query result has multiple SampleLocation count per Parameter/SampleDate group.", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)

            End If

            strOtherFieldNameOnlyInSQL_Saved = strGivenOtherFieldSQL

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            If oleDBConn_SumT IsNot Nothing Then oleDBConn_SumT.Close()
        End Try
    End Function

    ''' <summary>
    ''' Builds the current fragment and validates it; OK becomes enabled only when the check
    ''' matching SummaryIndex returns True, and is disabled again otherwise.
    ''' </summary>
    Private Sub btnShowDups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowDups.Click
        Dim strSQL_UserCreated As String

        Try
            strSQL_UserCreated = ""

            Me.MakeUpSQLPhase(strSQL_UserCreated)

            If ValidateGroupByFields(strSQL_UserCreated) Then
                btnOK.Enabled = True
            Else
                btnOK.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The back and next panels step through the message buffer. A double-click on the message
    ''' panel copies every non-empty slot to the clipboard, in slot order with each message preceded
    ''' by a line break. The end and front panels do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then
            Call ShowLastMessage()
        End If

        If e.StatusBarPanel Is stpNext Then
            Call ShowNextMessage()
        End If

        If e.StatusBarPanel Is stpEnd Then
        End If

        If e.StatusBarPanel Is stpMessage Then
            'double click means copy the whole list to clip board
            If e.Clicks = 2 Then
                Dim intIndex As Integer
                Dim strHum As String

                strHum = ""
                For intIndex = 0 To UBound(strAllMsgs)
                    If Len(strAllMsgs(intIndex)) > 0 Then
                        strHum = strHum + vbNewLine + strAllMsgs(intIndex)
                    End If
                Next

                Clipboard.SetDataObject(strHum)
            End If
        End If

        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub

    ''' <summary>
    ''' Writes a message into the next slot of the 50-slot ring buffer, shows it in the status bar
    ''' and makes it the current message for back and next browsing. Error messages get a running
    ''' error number prefix.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        'Log error message here
        'NOT for all informational message
        'and keep track of the number of OK msg
        'worry about how display message
        'the last one is not counted as whether it successful

        If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = _
             (intAllMsgCount Mod UBound(strAllMsgs)) - 1

        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" + CStr(intErrMsgCount) + "): " + strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount

        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Ring buffer shared by InsertMessage, the browse routines and the clipboard copy; slots not
    ''' yet written hold Nothing.
    ''' </summary>
    Private strAllMsgs(49) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 49. An empty or unwritten slot leaves both the
    ''' display and the position unchanged, so before the buffer has wrapped, stepping back from
    ''' slot 0 does nothing.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intIndex As Integer

        intIndex = intMsgIndex
        If intIndex = 0 Then
            intIndex = UBound(strAllMsgs)
        Else
            intIndex = intIndex - 1
        End If

        If Not strAllMsgs(intIndex) Is Nothing Then
            If Len(strAllMsgs(intIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        End If
    End Sub

    ''' <summary>
    ''' Steps forward one slot, wrapping from 49 to 0, and likewise stays put when the next slot is
    ''' empty, so the newest message is as far as next can go before the buffer wraps.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intIndex As Integer

        intIndex = intMsgIndex
        If intIndex = UBound(strAllMsgs) Then
            intIndex = 0
        Else
            intIndex = intIndex + 1
        End If

        If Not strAllMsgs(intIndex) Is Nothing Then
            If Len(strAllMsgs(intIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        End If

    End Sub
End Class
End Namespace
