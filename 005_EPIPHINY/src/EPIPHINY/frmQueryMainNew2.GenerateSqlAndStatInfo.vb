' Validates the query criteria entered on the form, builds the SQL for the current query, and
' gathers summary counts from the query result table. CriteriaCheck runs the section checks in a
' fixed order. Each check returns the literal "PASS" or a message, and CheckQueryOthers adds its
' range conditions to QueryCurrent.SQL_Where. GenerateAndExamSQL compares QueryCurrent with
' QueryPrevious to raise QueryChanged, and finishes the SELECT and FROM parts.
' CollectStatInfoFromQueryResultTable picks a database-specific routine by type index, and that
' routine fills the counts in MyQueryResultTable from the gTRESULT_Dynamic table.
Imports EltaTix.modGeneral
Imports System.IO
Imports System.Data.OleDb
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

#Region "Private Function CheckQueryOthers() As String"
    ''' <summary>
    ''' Checks the optional range boxes and returns "PASS" or an error message. Each valid bound is
    ''' appended to QueryCurrent.SQL_Where as a comparison on a tData reserved field: index 10 for
    ''' the numeric boxes and index 9 for the graphic boxes. All four boxes empty means no condition
    ''' is added.
    ''' </summary>
    Private Function CheckQueryOthers() As String
        ' Put the other requirements in this frame.  
        ' Currently, 1. all advanced Parameter group is on the basic page has to be checked here.
        '            2. trigger in setting trigger. Maybe in the future, I will move it to the flag frame, then it will not be here..
        Try
            ' Clear error provider radio button area first.
            ErrorProvider1.SetError(txtSetNumMax, "")
            ' The error markers are cleared before any test, so a marker from an earlier failed
            ' check does not stay on a box that is now valid.
            ErrorProvider1.SetError(txtSetNumMin, "")
            ErrorProvider1.SetError(txtSetGrapMax, "")
            ErrorProvider1.SetError(txtSetGrapMin, "")

            ' Mid is 1-based, so this takes the first three characters of each control name. Both
            ' sides are upper-cased, so "txt", "TXT" and "Txt" prefixes all match.
            For pIntX = 0 To grpOthers.Controls.Count - 1
                If Mid(grpOthers.Controls(pIntX).Name.ToUpper, 1, 3) = "txt".ToUpper Then
                    ErrorProvider1.SetError(grpOthers.Controls(pIntX), "")
                End If
            Next

            ' These two variables are reused for both pairs. The graphic pair overwrites them
            ' before its own max/min comparison, so that comparison never sees the numeric values.
            Dim pDbl_Max As Double = 0
            Dim pDbl_Min As Double = 0
            ' Check the numeric setup area ======================================================================================
            If Len(txtSetNumMax.Text) = 0 And Len(txtSetNumMin.Text) = 0 And Len(txtSetGrapMax.Text) = 0 And Len(txtSetGrapMin.Text) = 0 Then
                ' They are empty. 
                Return "PASS"
            End If

            ' CDbl parses with the current culture, but the value is written back with
            ' InvariantCulture, so the SQL always uses a period decimal. For example, "12.5" in an
            ' English culture with an empty SQL_Where gives " WHERE [tdata].[field] <=12.5".
            If Len(txtSetNumMax.Text) <> 0 Then
                Try
                    pDbl_Max = CDbl(txtSetNumMax.Text)
                    ' The first condition added opens the WHERE clause and later ones join with
                    ' AND, so the clause stays well formed whatever was added before.
                    If Len(QueryCurrent.SQL_Where) = 0 Then
                        QueryCurrent.SQL_Where = " WHERE [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "] <=" & pDbl_Max.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "] <=" & pDbl_Max.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Catch eee As Exception
                    ' A non-numeric entry makes CDbl throw. The box is flagged and the method
                    ' returns at once, so any bounds after it are not checked.
                    ErrorProvider1.SetError(txtSetNumMax, "Please input a valid number.")
                    Return "Please input a valid number."
                End Try
            End If
            If Len(txtSetNumMin.Text) <> 0 Then
                Try
                    pDbl_Min = CDbl(txtSetNumMin.Text)
                    If Len(QueryCurrent.SQL_Where) = 0 Then
                        QueryCurrent.SQL_Where = " WHERE [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "] >=" & pDbl_Min.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "] >=" & pDbl_Min.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Catch eee As Exception
                    ErrorProvider1.SetError(txtSetNumMin, "Please input a valid number.")
                    Return "Please input a valid number."
                End Try
            End If
            ' The cross-check runs only when both bounds are given. The test is >=, so equal
            ' values are rejected too: min 5 with max 5 fails. By this point both conditions have
            ' already been appended to SQL_Where.
            If Len(txtSetNumMax.Text) <> 0 And Len(txtSetNumMin.Text) <> 0 Then
                If pDbl_Min >= pDbl_Max Then
                    ErrorProvider1.SetError(txtSetNumMin, "Please input a valid number.")
                    Return "Please input a valid number."
                End If
            End If

            ' Check the graphic setup area =======================================================================================
            If Len(txtSetGrapMax.Text) <> 0 Then
                ' The graphic range follows the same pattern as the numeric range, on reserved
                ' field index 9.
                Try
                    pDbl_Max = CDbl(txtSetGrapMax.Text)
                    If Len(QueryCurrent.SQL_Where) = 0 Then
                        QueryCurrent.SQL_Where = " WHERE [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(9) & "] <=" & pDbl_Max.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(9) & "] <=" & pDbl_Max.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Catch eee As Exception
                    ErrorProvider1.SetError(txtSetGrapMax, "Please input a valid number.")
                    Return "Please input a valid number."
                End Try
            End If
            If Len(txtSetGrapMin.Text) <> 0 Then
                Try
                    pDbl_Min = CDbl(txtSetGrapMin.Text)
                    If Len(QueryCurrent.SQL_Where) = 0 Then
                        QueryCurrent.SQL_Where = " WHERE [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(9) & "] >=" & pDbl_Min.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    Else
                        QueryCurrent.SQL_Where = QueryCurrent.SQL_Where & " AND [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(9) & "] >=" & pDbl_Min.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    End If
                Catch eee As Exception
                    ErrorProvider1.SetError(txtSetGrapMin, "Please input a valid number.")
                    Return "Please input a valid number."
                End Try
            End If
            ' pDbl_Min and pDbl_Max now hold the graphic values, so this compares only the graphic
            ' pair.
            If Len(txtSetGrapMax.Text) <> 0 And Len(txtSetGrapMin.Text) <> 0 Then
                If pDbl_Min >= pDbl_Max Then
                    ErrorProvider1.SetError(txtSetGrapMin, "Please input a valid number.")
                    Return "Please input a valid number."
                End If
            End If

            ' This is reached only when every non-empty box parsed and each given pair is strictly
            ' ordered.
            Return "PASS" ' Default return. 
        Catch ex As Exception
            ' An unexpected error returns Err.Description. Any text other than "PASS" is treated
            ' as a failure by CriteriaCheck.
            Return Err.Description
        End Try

    End Function
#End Region

#Region "Public Function CriteriaCheck() As Boolean"
    ''' <summary>
    ''' Runs the section checks as date, location, parameter/medium/limits, an optional
    ''' confirmation, then order, depth, filter/flag and others. The first result other than "PASS"
    ''' is shown under its section heading and ends the method with False. Advanced_Clear runs
    ''' before the Try, so an exception it raises is not caught here.
    ''' </summary>
    Public Function CriteriaCheck() As Boolean
        ' Will change the query current value, based on the pge check status.
        ' It will add quotes to the text fields.
        ' This function is the highest level function to check the query criteria.
        ' It call each part check separately. 
        QueryCurrent.Advanced_Clear()
        Try
            ' These flags start False and are passed to the first three checks. Only the
            ' confirmation block below reads them.
            Dim pBoolean_AskDateTriggerExist As Boolean = False
            Dim pBoolean_AskLocationTriggerExist As Boolean = False
            Dim pBoolean_AskParameterTriggerExist As Boolean = False
            Dim pstrCheckResult As String
            Dim pstrEntirePrompt As String
            Dim pstrTitle As String = "Query criteria check"

            pstrCheckResult = CheckQueryDate(pBoolean_AskDateTriggerExist)
            ' Each check is compared with the exact string "PASS". Any other return value,
            ' including an empty string, counts as an error and stops the later checks.
            If pstrCheckResult <> "PASS" Then
                pstrEntirePrompt = "Error in the date setup." & vbCrLf & vbCrLf & pstrCheckResult
                MessageBox.Show(pstrEntirePrompt, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            pstrCheckResult = CheckQueryLocation(pBoolean_AskLocationTriggerExist)
            If pstrCheckResult <> "PASS" Then
                pstrEntirePrompt = "Error in the location setup." & vbCrLf & vbCrLf & pstrCheckResult
                MessageBox.Show(pstrEntirePrompt, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            pstrCheckResult = CheckQueryParameterMediumAndLimits(pBoolean_AskParameterTriggerExist)
            If pstrCheckResult <> "PASS" Then
                pstrEntirePrompt = "Error in the parameter/Medium/Limits setup." & vbCrLf & vbCrLf & pstrCheckResult
                MessageBox.Show(pstrEntirePrompt, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Before we actually go on the order, we need to make sure the query does not include too many records. and ask the user.
            If pBoolean_AskDateTriggerExist = True Then
                ' The prompt appears only when all three flags are True. Answering No cancels with
                ' False, and Yes continues to the remaining checks.
                If pBoolean_AskLocationTriggerExist = True Then
                    If pBoolean_AskParameterTriggerExist = True Then
                        Dim pDiaDiaRet As System.Windows.Forms.DialogResult
                        pDiaDiaRet = MessageBox.Show("Do you really want to select all parameters, all locations and all dates?" & vbCrLf & "It may take a while to complete.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If pDiaDiaRet = Windows.Forms.DialogResult.No Then
                            Return False
                        End If
                    End If
                End If
            End If

            ' The order, depth, filter/flag and others checks run only after the confirmation, so
            ' a cancel skips them all.
            pstrCheckResult = CheckQueryOrder()
            If pstrCheckResult <> "PASS" Then
                pstrEntirePrompt = "Error in the result order setup." & vbCrLf & vbCrLf & pstrCheckResult
                MessageBox.Show(pstrEntirePrompt, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            pstrCheckResult = CheckQueryDepth()
            If pstrCheckResult <> "PASS" Then
                pstrEntirePrompt = "Error in the depth setup." & vbCrLf & vbCrLf & pstrCheckResult
                MessageBox.Show(pstrEntirePrompt, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            pstrCheckResult = CheckQueryFilterFlag()
            If pstrCheckResult <> "PASS" Then
                pstrEntirePrompt = "Error in the Filter/Flag setups." & vbCrLf & vbCrLf & pstrCheckResult
                MessageBox.Show(pstrEntirePrompt, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' CheckQueryOthers runs last. Its conditions are appended to whatever SQL_Where holds
            ' after the earlier checks.
            pstrCheckResult = CheckQueryOthers()
            If pstrCheckResult <> "PASS" Then
                pstrEntirePrompt = "Error in other restrains setups." & vbCrLf & vbCrLf & pstrCheckResult
                MessageBox.Show(pstrEntirePrompt, pstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' True means every check returned "PASS" and the user did not decline the
            ' confirmation.
            Return True
        Catch ex As Exception
            ' An unexpected exception is shown with its error number, and the criteria are treated
            ' as failed.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                            MessageBoxIcon.Stop)

            Return False

        Finally

        End Try
    End Function
#End Region

#Region "Public Function GenerateAndExamSQL() As Boolean"
    ''' <summary>
    ''' Sets QueryChanged to True when the database, location, parameter or limits differ from
    ''' QueryPrevious, then builds the SELECT and FROM parts. This method only ever sets
    ''' QueryChanged to True; it never resets it to False.
    ''' </summary>
    Public Function GenerateAndExamSQL() As Boolean
        Try
            QueryCurrent.Advanced_CurrentDB = MyProject.ProjectCurrentSelectedDB

            ' Both sides are upper-cased, so database paths that differ only in letter case count
            ' as the same.
            If QueryPrevious.Advanced_CurrentDB.ToUpper <> QueryCurrent.Advanced_CurrentDB.ToUpper Then
                QueryChanged = True
            End If

            ' The location option chooses the comparison: the single location name when
            ' optLocation is checked, otherwise the location group path.
            If optLocation.Checked = True Then
                If QueryPrevious.Advanced_SingleLocationName.ToUpper <> QueryCurrent.Advanced_SingleLocationName.ToUpper Then
                    QueryChanged = True
                End If
            Else
                If QueryPrevious.Advanced_LocationGroupPath.ToUpper <> QueryCurrent.Advanced_LocationGroupPath.ToUpper Then
                    QueryChanged = True
                End If
            End If

            ' If group is selected, but pre-group is double primary group. then redo.
            If optParameter.Checked = True Then
                ' The parameter comparison works the same way. A single parameter compares names,
                ' and a group compares the path held in SelectedParameterGroupPathCurrent.
                If QueryPrevious.Advanced_SingleParameterName.ToUpper <> QueryCurrent.Advanced_SingleParameterName.ToUpper Then
                    QueryChanged = True
                End If
            Else
                ' I need to use a wrapper string here in order to make sure this part is working. 
                ' Without this wrapper, once we changed the tree node, the query.[]Parameter group path]
                ' also changed automatically (without node text changed. I guess it is because they 
                ' are the same reference or pointer)
                If QueryPrevious.Advanced_ParameterGroupPath.ToUpper <> SelectedParameterGroupPathCurrent.ToUpper Then
                    QueryChanged = True
                End If
            End If

            ' limits name controlled. It will set its text as path. since they are in one to one,. it is OK.
            If cboLimitsName.SelectedIndex <> -1 Then
                ' Limits are compared only when a limits name is selected, because SelectedIndex
                ' -1 means none. A change in either the path or the factors marks the query as
                ' changed.
                If QueryPrevious.Advanced_LimitsPath.ToUpper <> QueryCurrent.Advanced_LimitsPath.ToUpper Or _
         QueryPrevious.Advanced_LimitsFactors.ToUpper <> QueryCurrent.Advanced_LimitsFactors.ToUpper Then
                    QueryChanged = True
                End If
            End If
            ' generate SQL from pahse.
            QueryCurrent.SQL_Select = "SELECT " & gTDATA & ".*"
            ' " FROM " is prepended to the current value, so SQL_From must hold only the table
            ' part when this runs. A second call without resetting it would give " FROM  FROM
            ' ...".
            QueryCurrent.SQL_From = " FROM " & QueryCurrent.SQL_From
            ' This runs after SQL_Select and SQL_From have been set.
            QueryCurrent.SQL_GenerateSQLFromPahse()

            ' The full SameQuery comparison runs only when none of the targeted checks above found
            ' a change.
            If QueryChanged = False Then
                ' check query change again
                If QueryCurrent.SameQuery(QueryPrevious) = False Then
                    QueryChanged = True
                End If
            End If

            ' The return value reports only whether an exception occurred. Whether the query
            ' changed is reported through QueryChanged.
            Return True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                            MessageBoxIcon.Stop)

            Return False

        Finally

        End Try
    End Function
#End Region

#Region "Public Sub CollectStatInfoFromQueryResultTable()"
    ''' <summary>
    ''' Dispatches on ProjectCurrentSelectedDBTypeIndex to the Access (0), SQL (1), MySql (2) or
    ''' Oracle (3) routine. Any other index calls nothing and leaves MyQueryResultTable unchanged.
    ''' </summary>
    Public Sub CollectStatInfoFromQueryResultTable()
        If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
            CollectStatInfoFromQueryResultTableInAccess()
        ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = 1 Then
            CollectStatInfoFromQueryResultTableInSQL()
        ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = 2 Then
            CollectStatInfoFromQueryResultTableInMySql()
        ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = 3 Then
            CollectStatInfoFromQueryResultTableInOracle()
        End If
    End Sub
#End Region

#Region "Private Sub CollectStatInfoFromQueryResultTableInAccess()"
    ''' <summary>
    ''' Runs four scalar counts on gTRESULT_Dynamic in an Access file: the total rows by ID, then
    ''' the distinct parameters (field 3), locations (field 2) and days (field 1). When the table is
    ''' missing, all four counts are set to zero.
    ''' </summary>
    Private Sub CollectStatInfoFromQueryResultTableInAccess()
        ' Collect Total records
        Dim pObjOleDbCommand As New OleDbCommand
        Dim pObjDstmp As New DataSet
        Dim pOleDbConn As OleDbConnection
        Dim pstrMyAdoConnection As String
        Dim pstrAccessDatabaseFileName As String = MyProject.ProjectCurrentSelectedDB
        ' The file path is set on the shared g_objConnString before ConnectionString is read, so
        ' the string is built for the currently selected database.
        g_objConnString.ConnectionFilePath = pstrAccessDatabaseFileName
        pstrMyAdoConnection = g_objConnString.ConnectionString()

        pOleDbConn = New OleDbConnection
        pOleDbConn.ConnectionString = pstrMyAdoConnection

        Try

            ' The NotLoaded test comes before Open, so in that case no connection is opened. The
            ' Finally block still disposes the unopened connection.
            If MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                MessageBox.Show("Query criteria is not set up yet, will use default result table.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            pOleDbConn.Open()
            pObjOleDbCommand.Connection = pOleDbConn
            If TableExistsInAccess(pstrAccessDatabaseFileName, gTRESULT_Dynamic) = True Then
                pObjOleDbCommand.CommandText = "SELECT Count(" & gTRESULT_Dynamic & ".ID) AS CountOfID FROM [" & gTRESULT_Dynamic & "]"
                ' ExecuteScalar returns an Object, and the assignment depends on Visual Basic's
                ' implicit conversion to the property type. Count(ID) counts only rows with a
                ' non-null ID.
                MyQueryResultTable.TotalRecordsNumber = pObjOleDbCommand.ExecuteScalar

                ' collect parameter numbers
                pObjOleDbCommand.CommandText = "SELECT Count([Parameter]) AS Expr1 " & _
                    " FROM (select distinct " & gTRESULT_Dynamic & "." & astrReservedFieldTranslated_tData(3) & " AS Parameter FROM " & gTRESULT_Dynamic & ")"
                ' Access SQL has no COUNT(DISTINCT ...), so a subquery selects the distinct values
                ' and the outer query counts them. Count skips Null, so a Null parameter value is
                ' not counted.
                MyQueryResultTable.ParameterNumbers = pObjOleDbCommand.ExecuteScalar

                ' Collect sample location numbers.
                pObjOleDbCommand.CommandText = "SELECT Count([SampleLocation]) AS Expr1 " & _
                    " FROM (select distinct " & gTRESULT_Dynamic & "." & astrReservedFieldTranslated_tData(2) & " AS SampleLocation FROM " & gTRESULT_Dynamic & ")"
                MyQueryResultTable.SiteNumbers = pObjOleDbCommand.ExecuteScalar

                ' Collect date numbers
                pObjOleDbCommand.CommandText = "SELECT Count([SampleDate]) AS Expr1 " & _
                    " FROM (select distinct format([" & gTRESULT_Dynamic & "].[" & astrReservedFieldTranslated_tData(1) & "] , 'short date')  AS SampleDate FROM " & gTRESULT_Dynamic & ")"
                ' Formatting each value as a short date makes several times on one day collapse
                ' into one. For example, rows at 08:00 and 14:00 on the same day count as 1.
                MyQueryResultTable.DateNumbers = pObjOleDbCommand.ExecuteScalar


            Else

                ' Zeros are written when the table is missing, so counts from a previous query do
                ' not remain.
                MyQueryResultTable.TotalRecordsNumber = 0
                MyQueryResultTable.ParameterNumbers = 0
                MyQueryResultTable.SiteNumbers = 0
                MyQueryResultTable.DateNumbers = 0


            End If


            pOleDbConn.Close()


        Catch ex As Exception

            ' Counts assigned before the failure keep their new values, while the rest keep their
            ' old ones.
            MessageBox.Show("Failed to collect info from query result table. " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)

            Exit Sub
        Finally
            ' Dispose in Finally runs on every exit path, including the Exit Sub inside the Try.
            pOleDbConn.Dispose()
        End Try

    End Sub
#End Region

#Region "Private Sub CollectStatInfoFromQueryResultTableInSQL()"
    ''' <summary>
    ''' This is the same sequence as the Access routine, but the connection string comes from
    ''' ProjectCurrentSelectedSqlDB. Names are quoted with square brackets, and COUNT(DISTINCT ...)
    ''' is used directly.
    ''' </summary>
    Private Sub CollectStatInfoFromQueryResultTableInSQL()
        ' Collect Total records
        Dim pObjOleDbCommand As New OleDbCommand
        Dim pObjDstmp As New DataSet
        Dim pOleDbConn As OleDbConnection

        pOleDbConn = New OleDbConnection
        pOleDbConn.ConnectionString = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString

        Try

            If MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                MessageBox.Show("Query criteria is not set up yet, will use default result table.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            pOleDbConn.Open()
            pObjOleDbCommand.Connection = pOleDbConn
            ' Table existence is checked through TableExistsGeneral with the same connection
            ' string, not through the open connection.
            If TableExistsGeneral(MyProject.ProjectCurrentSelectedSqlDB.ConnectionString, gTRESULT_Dynamic, 0) = True Then
                pObjOleDbCommand.CommandText = "SELECT Count(" & gTRESULT_Dynamic & ".ID) AS CountOfID FROM [" & gTRESULT_Dynamic & "]"
                MyQueryResultTable.TotalRecordsNumber = pObjOleDbCommand.ExecuteScalar

                ' collect parameter numbers
                pObjOleDbCommand.CommandText = "SELECT Count(DISTINCT [" & astrReservedFieldTranslated_tData(3) & "]) AS Expr1 " & _
                    " FROM [" & gTRESULT_Dynamic & "]"
                MyQueryResultTable.ParameterNumbers = pObjOleDbCommand.ExecuteScalar

                ' Collect sample location numbers.
                pObjOleDbCommand.CommandText = "SELECT Count(DISTINCT [" & astrReservedFieldTranslated_tData(2) & "]) AS Expr1 " & _
                    " FROM [" & gTRESULT_Dynamic & "]"
                MyQueryResultTable.SiteNumbers = pObjOleDbCommand.ExecuteScalar

                ' Collect date numbers
                pObjOleDbCommand.CommandText = "SELECT Count(DISTINCT convert(varchar, [" & astrReservedFieldTranslated_tData(1) & "], 112)) " & _
                    " FROM [" & gTRESULT_Dynamic & "]"
                ' Convert style 112 produces yyyymmdd text, which drops the time so that each
                ' calendar day is counted once.
                MyQueryResultTable.DateNumbers = pObjOleDbCommand.ExecuteScalar

            Else

                ' A missing result table resets all four counts to zero.
                MyQueryResultTable.TotalRecordsNumber = 0
                MyQueryResultTable.ParameterNumbers = 0
                MyQueryResultTable.SiteNumbers = 0
                MyQueryResultTable.DateNumbers = 0


            End If


            pOleDbConn.Close()

        Catch ex As Exception

            ' On error, the counts already assigned keep their new values, and the connection is
            ' still disposed in Finally.
            MessageBox.Show("Failed to collect info from query result table. " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)

            Exit Sub
        Finally
            pOleDbConn.Dispose()
        End Try

    End Sub
#End Region

#Region "Private Sub CollectStatInfoFromQueryResultTableInMySql()"
    ''' <summary>
    ''' This is the same sequence again, using backtick quoting. It shares the
    ''' ProjectCurrentSelectedSqlDB connection string and the TableExistsGeneral call with the SQL
    ''' routine.
    ''' </summary>
    Private Sub CollectStatInfoFromQueryResultTableInMySql()
        ' Collect Total records
        Dim pObjOleDbCommand As New OleDbCommand
        Dim pObjDstmp As New DataSet
        Dim pOleDbConn As OleDbConnection

        pOleDbConn = New OleDbConnection
        pOleDbConn.ConnectionString = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString

        Try

            If MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                MessageBox.Show("Query criteria is not set up yet, will use default result table.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If


            pOleDbConn.Open()
            pObjOleDbCommand.Connection = pOleDbConn
            If TableExistsGeneral(MyProject.ProjectCurrentSelectedSqlDB.ConnectionString, gTRESULT_Dynamic, 0) = True Then
                pObjOleDbCommand.CommandText = "SELECT Count(" & gTRESULT_Dynamic & ".ID) AS CountOfID FROM `" & gTRESULT_Dynamic & "`"
                MyQueryResultTable.TotalRecordsNumber = pObjOleDbCommand.ExecuteScalar

                ' collect parameter numbers
                pObjOleDbCommand.CommandText = "SELECT Count(DISTINCT `" & astrReservedFieldTranslated_tData(3) & "`) AS Expr1 " & _
                    " FROM `" & gTRESULT_Dynamic & "`"
                MyQueryResultTable.ParameterNumbers = pObjOleDbCommand.ExecuteScalar

                ' Collect sample location numbers.
                pObjOleDbCommand.CommandText = "SELECT Count(DISTINCT `" & astrReservedFieldTranslated_tData(2) & "`) AS Expr1 " & _
                    " FROM `" & gTRESULT_Dynamic & "`"
                MyQueryResultTable.SiteNumbers = pObjOleDbCommand.ExecuteScalar

                ' Collect date numbers
                pObjOleDbCommand.CommandText = "SELECT Count(DISTINCT DATE(`" & astrReservedFieldTranslated_tData(1) & "`)) " & _
                    " FROM `" & gTRESULT_Dynamic & "`"
                ' DATE() reduces each datetime to its day, so two readings on the same day count
                ' as 1.
                MyQueryResultTable.DateNumbers = pObjOleDbCommand.ExecuteScalar

            Else

                ' A missing result table resets all four counts to zero.
                MyQueryResultTable.TotalRecordsNumber = 0
                MyQueryResultTable.ParameterNumbers = 0
                MyQueryResultTable.SiteNumbers = 0
                MyQueryResultTable.DateNumbers = 0


            End If


            pOleDbConn.Close()

        Catch ex As Exception

            MessageBox.Show("Failed to collect info from query result table. " & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)

            Exit Sub
        Finally
            ' Dispose runs on every exit path, including the early return for a NotLoaded window.
            pOleDbConn.Dispose()
        End Try

    End Sub
#End Region

End Class
End Namespace
