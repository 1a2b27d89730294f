' Validates the parameter, medium and limits choices on the query form and appends the matching
' SQL pieces to the current query's FROM and WHERE text. CheckQueryParameterMediumAndLimits clears
' old error marks, checks the parameter and medium inputs and adds a medium filter. It then either
' hands off to CheckQueryParameterMediumWithoutLimits or records the limits path and a factor key
' before calling CheckQueryParameterMediumWithLimits. That method applies the weight, and then
' either rebuilds or reuses the dynamic parameter table, filled from the limits XML, and joins it
' for a group, or looks up one limit value in the XML for a single parameter. Results come back as
' message strings, "PASS" on success, and QueryCurrent and QueryPrevious carry the settings
' between runs.
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Called by CheckQueryParameterMediumAndLimits after it has stored Advanced_LimitsPath and
    ''' Advanced_LimitsFactors on QueryCurrent, which the rebuild check below compares. It returns
    ''' "PASS", an error message, or "Unknown" when no actual/potential and group/parameter pair
    ''' matches.
    ''' </summary>
    Private Function CheckQueryParameterMediumWithLimits() As String
        Try
            Dim dblFactor As Double
            ' SelectedItem is late-bound and must expose LimitsFilePath; with nothing selected
            ' this throws and ends in the outer Catch.
            Dim strLimitsFilePath As String = Me.cboLimitsName.SelectedItem.LimitsFilePath.ToString
            If System.IO.File.Exists(strLimitsFilePath) = False Then
                Me.ErrorProvider1.SetError(Me.cboLimitsName, "Invalid path: " & strLimitsFilePath)
                CheckQueryParameterMediumWithLimits = "Limit input is invalid."
                Exit Function
            End If
            ' The weight multiplies every limit value; with the box unchecked the factor is 1, so
            ' limits are used as stored. For example, weight "0.5" turns a limit of 10 into 5.
            If Me.chkLimitsWeight.Checked Then
                Dim myex As Exception
                ' The inner Try turns a non-numeric weight into a flagged field and a specific
                ' message instead of the general error box.
                Try
                    dblFactor = CDbl(Me.txtLimitsWeight.Text)
                Catch myex
                    Me.ErrorProvider1.SetError(Me.txtLimitsWeight, "The weight you input is not valid.")
                    CheckQueryParameterMediumWithLimits = "Limit weight input is invalid."
                    Exit Function
                End Try
            Else
                dblFactor = 1
            End If
            Dim strParameterGroupPath As String

            Dim strParameterGroupName As String
            Dim strParameterDynamicTablePath As String
            ' Starts as True and is cleared only by the match against QueryPrevious below.
            Dim blnNeedToRebuildParameterDynamicTable As Boolean = True
            ' Stays empty in single-parameter mode; the group WHERE branches that read it run only
            ' when optParameterGroup is checked.
            strParameterDynamicTablePath = ""
            Dim strCommandSql As String
            strCommandSql = ""
            If Me.optParameterGroup.Checked Then
                strParameterGroupName = Me.cboParameterGroup.SelectedItem.ToString
                strParameterGroupPath = Me.cboParameterGroup.SelectedItem.GroupListPath.ToString
                ' The join target starts as the shared table and is replaced with a per-query copy
                ' whenever the table is rebuilt.
                strParameterDynamicTablePath = gTPARAMETER_Dynamic
                If Not System.IO.File.Exists(strParameterGroupPath) Then
                    CheckQueryParameterMediumWithLimits = "Invalid Parameter Group Path: " & strParameterGroupPath
                    Exit Function
                End If
                ' The rebuild is skipped only when the previous query used the same limits file,
                ' group path and limits factors, and neither used a partial group. QueryPrevious
                ' and its paths must be non-null here. When skipped, the join below targets
                ' gTPARAMETER_Dynamic itself, not a per-query copy.
                If Me.QueryPrevious.Advanced_LimitsPath.ToUpper = strLimitsFilePath.ToUpper Then
                    If Me.QueryCurrent.Advanced_UsingPartialParameterGroup = False And Me.QueryPrevious.Advanced_UsingPartialParameterGroup = False And strParameterGroupPath.ToUpper = Me.QueryPrevious.Advanced_ParameterGroupPath.ToUpper And Me.QueryCurrent.Advanced_LimitsFactors = Me.QueryPrevious.Advanced_LimitsFactors Then
                        blnNeedToRebuildParameterDynamicTable = False
                    End If
                End If
                If blnNeedToRebuildParameterDynamicTable Then
                    ' Rebuilding takes two steps: FillTableParameterDynamic, then the limits fill,
                    ' which writes Limits_Name and Limits_Value and removes rows missing from the
                    ' limits file. Each step's failure gives its own message.
                    If FillTableParameterDynamic() = False Then
                        CheckQueryParameterMediumWithLimits = "Invalid parameter."
                        Exit Function
                    Else
                        If FillParameterDynamicTableWithLimits(dblFactor) = False Then
                            CheckQueryParameterMediumWithLimits = "Wrong Limits setup"
                            Exit Function
                        End If
                    End If
                    ' The copy's name joins TEMPTABLENAME, "P_" and g_intSQLID, so with g_intSQLID
                    ' 7 it ends in "P_7". It holds a snapshot of the dynamic table as filled for
                    ' this query.
                    strParameterDynamicTablePath = TEMPTABLENAME & "P_" & CStr(g_intSQLID)
                    ' Database type 2 uses CREATE TABLE ... SELECT without AS, type 3 uses CREATE
                    ' TABLE ... AS SELECT, and every other type uses SELECT ... INTO.
                    If MyProject.ProjectCurrentSelectedDBTypeIndex = 2 Then
                        strCommandSql = "CREATE TABLE " & strParameterDynamicTablePath & " SELECT * FROM " & gTPARAMETER_Dynamic
                    ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex = 3 Then
                        strCommandSql = "CREATE TABLE " & strParameterDynamicTablePath & " AS SELECT * FROM " & gTPARAMETER_Dynamic
                    Else
                        strCommandSql = "SELECT * INTO " & strParameterDynamicTablePath & " FROM " & gTPARAMETER_Dynamic
                    End If
                    If CreateTableSilentlyGeneral(strCommandSql, strParameterDynamicTablePath, GetConnectionString(MyProject), MyProject.ProjectCurrentSelectedDBTypeIndex) = False Then
                        CheckQueryParameterMediumWithLimits = "Temporary parameter table failure"
                        Exit Function
                    End If
                End If

                ' The join matches the reserved data field at index 3 to ParameterName, so only
                ' data rows whose parameter is in the table remain. With an empty FROM, gTDATA and
                ' the join are wrapped in parentheses. Otherwise the join is appended, and the
                ' existing FROM must already contain gTDATA because the ON clause names it.
                If Len(Me.QueryCurrent.SQL_From) = 0 Then
                    Me.QueryCurrent.SQL_From = "(" & gTDATA & " INNER JOIN " & strParameterDynamicTablePath & " ON [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = [" & strParameterDynamicTablePath & "].[ParameterName])"
                Else
                    Me.QueryCurrent.SQL_From = Me.QueryCurrent.SQL_From & " INNER JOIN " & strParameterDynamicTablePath & " ON [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = [" & strParameterDynamicTablePath & "].[ParameterName]"
                End If
                ' Storing the group on the form and on QueryCurrent lets the next run's
                ' QueryPrevious comparison detect an unchanged group.
                Me.SelectedParameterGroupNameCurrent = strParameterGroupName
                Me.SelectedParameterGroupPathCurrent = strParameterGroupPath
                Me.QueryCurrent.Advanced_ParameterGroupName = Me.SelectedParameterGroupNameCurrent
                Me.QueryCurrent.Advanced_ParameterGroupPath = Me.SelectedParameterGroupPathCurrent
            End If

            Dim strWhereThisParameter As String
            If Me.optParameter.Checked Then
                Dim mycboParameter As clsParameter
                ' In single-parameter mode, FROM defaults to gTDATA alone, with no join.
                If Len(Me.QueryCurrent.SQL_From) = 0 Then
                    Me.QueryCurrent.SQL_From = gTDATA
                End If


                mycboParameter = CType(Me.cboParameter.SelectedItem, clsParameter)
                Dim strParameterName As String = mycboParameter.ParameterName

                ' Single quotes are doubled so the name can sit inside a SQL string literal; O'X
                ' becomes O''X. The bracketed field list below is built from this escaped form.
                strParameterName = strParameterName.Replace("'", "''")

                Dim strAltName As String, i As Integer


                strWhereThisParameter = " ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = '" & strParameterName & "')"
                Dim strSelectFieldArray As String
                strSelectFieldArray = "[" & strParameterName & "]"

                ' Each alternative name adds an OR term and a bracketed field. Name A with alt
                ' names B and C gives ([...]='A') OR ([...]='B') OR ([...]='C') and the field list
                ' [A], [B], [C].
                If mycboParameter.AltNamesTotal <> 0 Then
                    For i = 0 To mycboParameter.AltNamesTotal - 1
                        strAltName = mycboParameter.AltNames(i).ToString
                        strAltName = strAltName.Replace("'", "''")
                        strWhereThisParameter = strWhereThisParameter & " OR ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = '" & strAltName & "')"
                        strSelectFieldArray = strSelectFieldArray & ", [" & strAltName & "]"

                    Next i
                End If
                ' The whole OR group is wrapped in parentheses before being ANDed, so its ORs
                ' cannot bind to earlier conditions.
                If Len(Me.QueryCurrent.SQL_Where) = 0 Then
                    Me.QueryCurrent.SQL_Where = " WHERE (" & strWhereThisParameter & ")"
                Else
                    Me.QueryCurrent.SQL_Where = Me.QueryCurrent.SQL_Where & " AND (" & strWhereThisParameter & ")"
                End If
                ' The bracketed name list, not the plain name, is stored as
                ' Advanced_SingleParameterName.
                Me.QueryCurrent.Advanced_UsingSingleParameter = True
                Me.QueryCurrent.Advanced_SingleParameterName = strSelectFieldArray

            End If

            Dim strSqlError As String
            strSqlError = ""
            ' Four branches pair actual or potential (reserved data fields 9 and 10) with group or
            ' single parameter. Group branches compare each row with the joined Limits_Value,
            ' which already includes the weight from the table fill, so dblFactor is not applied
            ' again here.
            If Me.optLimitsActual.Checked And Me.optParameterGroup.Checked Then

                ' Repeats the outer condition, so it is always true at this point.
                If Me.optParameterGroup.Checked Then
                    If Len(Me.QueryCurrent.SQL_Where) = 0 Then
                        Me.QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(9) & "] >= [" & strParameterDynamicTablePath & "].[Limits_Value]) "
                    Else
                        Me.QueryCurrent.SQL_Where = Me.QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(9) & "] >=[" & strParameterDynamicTablePath & "].[Limits_Value])"
                    End If
                End If

                CheckQueryParameterMediumWithLimits = "PASS"
                Exit Function
            End If

            Dim dblValue As Double, dblFinalValue As Double

            ' Single-parameter mode compares against one constant: the limit found in the XML
            ' times the factor. For example, a limit of 20 with weight 1.5 gives ">=30".
            If Me.optLimitsActual.Checked And Me.optParameter.Checked Then
                If FindParameterValueWithLimits(dblValue, strSqlError) = False Then
                    CheckQueryParameterMediumWithLimits = "Wrong Limits setup " & strSqlError
                    Exit Function
                Else
                    dblFinalValue = dblValue * dblFactor
                    If Len(Me.QueryCurrent.SQL_Where) = 0 Then
                        ' Formatting with the invariant culture keeps a '.' decimal point in the
                        ' SQL text on any locale.
                        Me.QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(9) & "] >=" & dblFinalValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & ") "
                    Else
                        Me.QueryCurrent.SQL_Where = Me.QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(9) & "] >=" & dblFinalValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                    CheckQueryParameterMediumWithLimits = "PASS"
                    Exit Function
                End If
            End If

            ' Same as the actual group branch, but compares reserved data field 10.
            If Me.optLimitsPotential.Checked And Me.optParameterGroup.Checked Then

                If Me.optParameterGroup.Checked Then
                    If Len(Me.QueryCurrent.SQL_Where) = 0 Then
                        Me.QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "] >= [" & strParameterDynamicTablePath & "].[Limits_Value]) "
                    Else
                        Me.QueryCurrent.SQL_Where = Me.QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "] >=[" & strParameterDynamicTablePath & "].[Limits_Value])"
                    End If

                End If

                CheckQueryParameterMediumWithLimits = "PASS"
                Exit Function
            End If

            ' Same as the actual single-parameter branch, but on reserved data field 10.
            If Me.optLimitsPotential.Checked And Me.optParameter.Checked Then
                If FindParameterValueWithLimits(dblValue, strSqlError) = False Then
                    CheckQueryParameterMediumWithLimits = "Wrong Limits setup " & strSqlError
                    Exit Function
                Else
                    dblFinalValue = dblValue * dblFactor
                    If Len(Me.QueryCurrent.SQL_Where) = 0 Then
                        Me.QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "] >=" & dblFinalValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & ") "
                    Else
                        Me.QueryCurrent.SQL_Where = Me.QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(10) & "] >=" & dblFinalValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & ")"
                    End If
                    CheckQueryParameterMediumWithLimits = "PASS"
                    Exit Function
                End If
            End If
            ' Reached only when neither limits option or neither parameter option is checked.
            CheckQueryParameterMediumWithLimits = "Unknown"
            Exit Function
        Catch myex As Exception
            ' Any unexpected failure is shown in a message box and its description is returned as
            ' the result string.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckQueryParameterMediumWithLimits = Err.Description
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Entry point for the parameter, medium and limits checks. It validates the inputs, appends
    ''' the medium filter and then dispatches on whether limits are selected. blnReturnUsingAll is
    ''' only passed through to CheckQueryParameterMediumWithoutLimits.
    ''' </summary>
    Private Function CheckQueryParameterMediumAndLimits(ByRef blnReturnUsingAll As Boolean) As String
        Try
            ' Clears the marks from any earlier run so that only the current problems stay
            ' flagged.
            Me.ErrorProvider1.SetError(Me.cboLimitsName, "")
            Me.ErrorProvider1.SetError(Me.cboMedium, "")
            Me.ErrorProvider1.SetError(Me.txtLimitsWeight, "")
            Me.ErrorProvider1.SetError(Me.cboParameterGroup, "")
            Me.ErrorProvider1.SetError(Me.cboParameter, "")
            Me.ErrorProvider1.SetError(Me.cboLimitsMedium, "")
            ' Group mode needs an actual selection; typed text alone is not accepted here.
            If Me.optParameterGroup.Checked = True And Me.cboParameterGroup.SelectedIndex = -1 Then
                Me.ErrorProvider1.SetError(Me.cboParameterGroup, "Please select a proper parameterGroup.")

                CheckQueryParameterMediumAndLimits = "Invalid parameter."
                Exit Function
            End If

            If Me.optParameter.Checked Then
                If Len(Me.cboParameter.Text) = 0 Then

                    Me.ErrorProvider1.SetError(Me.cboParameter, "Please select a proper Parameter.")
                    CheckQueryParameterMediumAndLimits = "Invalid Parameter."
                    Exit Function
                Else
                    ' Text typed without a selection is resolved by FindParameterSelectedItem; a
                    ' True result simply continues.
                    If Me.cboParameter.SelectedIndex = -1 Then
                        If FindParameterSelectedItem(Me.cboParameter.Text) Then
                        Else
                            CheckQueryParameterMediumAndLimits = "Invalid Parameter."
                            Exit Function
                        End If
                    Else
                        ' A selection whose name differs, ignoring case, from the box text means
                        ' the text was edited after choosing, so it is resolved again from the
                        ' text.
                        If Me.cboParameter.SelectedItem.ParameterName.ToUpper() <> Me.cboParameter.Text.ToUpper Then
                            If FindParameterSelectedItem(Me.cboParameter.Text) Then
                            Else
                                CheckQueryParameterMediumAndLimits = "Invalid Parameter."
                                Exit Function
                            End If
                        End If
                    End If

                End If
            End If

            Dim strMedium As String
            If Me.cboMedium.SelectedIndex = -1 Then
                Me.ErrorProvider1.SetError(Me.cboMedium, "Empty medium restriction.")
                CheckQueryParameterMediumAndLimits = "Empty medium restriction."
                Exit Function
            Else
                strMedium = Me.cboMedium.SelectedItem.ToString
            End If
            ' A selected item whose text is empty is treated as invalid too.
            If Len(strMedium) = 0 Then
                Me.ErrorProvider1.SetError(Me.cboMedium, "Please select a proper medium type.")
                CheckQueryParameterMediumAndLimits = "Medium input is invalid."
                Exit Function
            End If

            ' The first two entries and the last entry of cboMedium behave differently: they add a
            ' filter only when limits are chosen, and that filter uses the limits medium, or an
            ' empty string if none is selected.
            If Me.cboMedium.SelectedIndex = 0 OrElse Me.cboMedium.SelectedIndex = 1 OrElse Me.cboMedium.SelectedIndex = Me.cboMedium.Items.Count - 1 Then
                If Me.cboLimitsName.SelectedIndex <> -1 Then
                    Dim strLimitsMedium As String
                    If Me.cboLimitsMedium.SelectedIndex = -1 Then
                        strLimitsMedium = ""
                    Else
                        strLimitsMedium = Me.cboLimitsMedium.SelectedItem.ToString
                    End If
                    If Len(Me.QueryCurrent.SQL_Where) = 0 Then
                        Me.QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(5) & "] = '" & strLimitsMedium.Replace("'", "''") & "')"
                    Else
                        Me.QueryCurrent.SQL_Where = Me.QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(5) & "] = '" & strLimitsMedium.Replace("'", "''") & "')"
                    End If
                End If
            Else
                If Me.cboLimitsName.SelectedIndex <> -1 Then
                    Dim strLimitsMedium As String
                    If Me.cboLimitsMedium.SelectedIndex = -1 Then
                        strLimitsMedium = ""
                    Else
                        strLimitsMedium = Me.cboLimitsMedium.SelectedItem.ToString
                    End If
                    ' For any other medium, a non-empty limits medium must match the chosen one,
                    ' ignoring case; the filter then uses the chosen medium, whether or not limits
                    ' are selected.
                    If Len(strLimitsMedium) > 0 And (strLimitsMedium.ToUpper <> strMedium.ToUpper) Then
                        Me.ErrorProvider1.SetError(Me.cboMedium, "Please select a proper medium type, the one you selected is not the same as the limit you selected.")
                        CheckQueryParameterMediumAndLimits = "Medium input is invalid."
                        Exit Function
                    End If
                End If
                If Len(Me.QueryCurrent.SQL_Where) = 0 Then
                    Me.QueryCurrent.SQL_Where = " WHERE ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(5) & "] = '" & strMedium.Replace("'", "''") & "')"
                Else
                    Me.QueryCurrent.SQL_Where = Me.QueryCurrent.SQL_Where & " AND ([" & gTDATA & "].[" & astrReservedFieldTranslated_tData(5) & "] = '" & strMedium.Replace("'", "''") & "')"
                End If

            End If
            ' With no limits selected, the medium filter added above stays and the rest is left to
            ' the without-limits check.
            If Me.cboLimitsName.SelectedIndex = -1 Then
                CheckQueryParameterMediumAndLimits = CheckQueryParameterMediumWithoutLimits(blnReturnUsingAll)
                Exit Function
            End If
            ' Recorded on QueryCurrent so the next run's rebuild check can compare paths.
            Me.SelectedLimitsPathCurrent = Me.cboLimitsName.SelectedItem.LimitsFilePath.ToString
            Me.QueryCurrent.Advanced_LimitsPath = Me.SelectedLimitsPathCurrent

            ' The factor key joins the option states with the weight. Actual and weight both
            ' checked with text "2.50" gives "True_True_2.5". CDbl followed by CStr normalizes the
            ' text, so "2.50" and "2.5" produce the same key. Non-numeric text throws here into
            ' the Catch, before the more specific weight check.
            If Len(Me.txtLimitsWeight.Text) = 0 Then
                Me.QueryCurrent.Advanced_LimitsFactors = CStr(Me.optLimitsActual.Checked) & "_" & CStr(Me.chkLimitsWeight.Checked)
            Else
                Me.QueryCurrent.Advanced_LimitsFactors = CStr(Me.optLimitsActual.Checked) & "_" & CStr(Me.chkLimitsWeight.Checked) & "_" & CStr(CDbl(Me.txtLimitsWeight.Text) * 1)
            End If
            CheckQueryParameterMediumAndLimits = CheckQueryParameterMediumWithLimits()
            Exit Function
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            CheckQueryParameterMediumAndLimits = Err.Description
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Editing the weight clears its error mark straight away.
    ''' </summary>
    Private Sub txtLimitsWeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimitsWeight.TextChanged
        Me.ErrorProvider1.SetError(Me.txtLimitsWeight, "")
    End Sub

    ''' <summary>
    ''' Reads the LimitsItem table from the selected limits XML and scans its rows in order. The
    ''' first row whose parameter, by name and optional CAS number, ParameterPossibleEqualsTo the
    ''' selected parameter supplies the value through dblWantedValue. Otherwise it returns False
    ''' with a message in strReturnErrMsg.
    ''' </summary>
    Private Function FindParameterValueWithLimits(ByRef dblWantedValue As Double, ByRef strReturnErrMsg As String) As Boolean
        Dim oReader As System.Xml.XmlTextReader = Nothing
        Try
            strReturnErrMsg = ""
            Dim strFileName As String = Me.cboLimitsName.SelectedItem.LimitsFileName.ToString
            Dim strFilePath As String = Me.cboLimitsName.SelectedItem.LimitsFilePath.ToString
            Dim myDs As New DataSet, myDt As New DataTable
            Dim myParameterList As New ArrayList
            Dim myParameter As clsParameter
            Dim mycboParameter As clsParameter = CType(Me.cboParameter.SelectedItem, clsParameter)
            Dim strXmlFilePath As String = strFilePath
            oReader = New System.Xml.XmlTextReader(strXmlFilePath)

            myDs.Clear()
            myDs.ReadXml(oReader)
            ' If the XML has no LimitsItem table, myDt becomes Nothing and the loop throws into
            ' the Catch.
            myDt = myDs.Tables!LimitsItem
            oReader.Close()
            myParameterList.Clear()
            Dim i As Integer
            Dim myDr As DataRow
            Dim strTmpParameter As String, dblTmpValue As Double
            For i = 0 To myDt.Rows.Count - 1
                myDr = myDt.Rows(i)
                strTmpParameter = myDr.Item("ParameterName")
                ' LimitsValue is converted to Double implicitly; a non-numeric value throws into
                ' the Catch.
                dblTmpValue = myDr.Item("LimitsValue")
                myParameter = New clsParameter(strTmpParameter)

                ' The CAS column is optional; without it, matching relies on what
                ' ParameterPossibleEqualsTo does with the name alone.
                If myDt.Columns.Contains("ParameterCas") Then
                    myParameter.CasNum = myDr.Item("ParameterCas")
                End If
                ' The first match wins, so later rows for the same parameter are ignored.
                If mycboParameter.ParameterPossibleEqualsTo(myParameter, False) Then
                    dblWantedValue = dblTmpValue
                    FindParameterValueWithLimits = True
                    Exit Function
                End If

            Next
            strReturnErrMsg = "Could not find the selected parameter in the selected limits file."
            FindParameterValueWithLimits = False
            Exit Function

        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            strReturnErrMsg = Err.Description
            FindParameterValueWithLimits = False
            Exit Function


        Finally
            ' The Finally closes the reader on failure paths as well.
            If oReader IsNot Nothing Then oReader.Close()

        End Try
    End Function

    ''' <summary>
    ''' Type index 0 uses the OleDb routine and any index of 1 or more uses the SQL routine. A
    ''' negative index falls through and returns False, the Boolean default.
    ''' </summary>
    Private Function FillParameterDynamicTableWithLimits(ByVal dblGivenWeight As Double) As Boolean
        If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
            Return FillParameterDynamicTableWithLimitsInAccess(dblGivenWeight)

        ElseIf MyProject.ProjectCurrentSelectedDBTypeIndex >= 1 Then
            Return FillParameterDynamicTableWithLimitsInSQL(dblGivenWeight)
        End If
    End Function

    ''' <summary>
    ''' Loads gTPARAMETER_Dynamic into a DataSet and matches each row to the XML LimitsItem rows by
    ''' ParameterName. Matched rows get Limits_Name from RegulationName and Limits_Value as
    ''' LimitsValue times the weight, unmatched rows are deleted, and the adapter writes the changes
    ''' back.
    ''' </summary>
    Private Function FillParameterDynamicTableWithLimitsInAccess(ByVal dblGivenWeight As Double) As Boolean
        Dim myXmlReader As Xml.XmlTextReader = Nothing
        Dim oConnDes As System.Data.OleDb.OleDbConnection = Nothing
        Try
            Dim strXmlFilePath As String = Me.cboLimitsName.SelectedItem.LimitsFilePath.ToString
            myXmlReader = New Xml.XmlTextReader(strXmlFilePath)
            Dim oDS As New DataSet, oXmlDs As New DataSet
            Dim oDT As New DataTable, oXmlDt As New DataTable
            Dim oDA As New System.Data.OleDb.OleDbDataAdapter
            Dim oCB As System.Data.OleDb.OleDbCommandBuilder
            Dim oDR As DataRow, oXmlDr As DataRow
            Dim i As Integer, j As Integer
            ' The command builder supplies the delete command for removed rows; the explicit
            ' UpdateCommand below handles changed rows.
            oCB = New System.Data.OleDb.OleDbCommandBuilder(oDA)
            Dim strDb As String = MyProject.ProjectCurrentSelectedDB
            ' The shared connection-string object is pointed at the project database before its
            ' ConnectionString is read.
            g_objConnString.ConnectionFilePath = strDb
            Dim strConnString As String = g_objConnString.ConnectionString
            oConnDes = New System.Data.OleDb.OleDbConnection(strConnString) 'Destination connection for writing
            oConnDes.Open()
            oDA.SelectCommand = New OleDb.OleDbCommand("Select * from " & gTPARAMETER_Dynamic, oConnDes)
            oDA.Fill(oDS, "ParameterDynamicOriginal")
            oDT = oDS.Tables.Item("ParameterDynamicOriginal")
            oXmlDs.ReadXml(myXmlReader)
            oXmlDt = oXmlDs.Tables("LimitsItem")
            myXmlReader.Close()
            Dim blnEqualFound As Boolean

            ' Walking backwards keeps the remaining indices valid when a row is deleted inside the
            ' loop.
            For i = oDT.Rows.Count - 1 To 0 Step -1
                oDR = oDT.Rows(i)
                blnEqualFound = False
                ' The inner loop does not stop at the first match, so if the XML lists a name
                ' twice, the last entry's values remain.
                For j = 0 To oXmlDt.Rows.Count - 1
                    oXmlDr = oXmlDt.Rows(j)
                    If oDR.Item("ParameterName") = oXmlDr.Item("ParameterName") Then
                        oDR.Item("Limits_Name") = oXmlDr.Item("RegulationName")
                        ' For example, LimitsValue 0.2 with weight 2 stores 0.4.
                        oDR.Item("Limits_Value") = oXmlDr.Item("LimitsValue") * dblGivenWeight
                        blnEqualFound = True
                    End If
                Next
                If blnEqualFound = False Then oDT.Rows(i).Delete()
            Next


            ' OleDb parameters are bound by position, so they must be added in placeholder order:
            ' name, value, then ID.
            oDA.UpdateCommand = New System.Data.OleDb.OleDbCommand("Update [" & gTPARAMETER_Dynamic & "]  SET [Limits_Name] = @RegulationName, [Limits_Value] = @LimitsValue  WHERE ID = @ID", oConnDes)
            oDA.UpdateCommand.Parameters.Add("@RegulationName", OleDb.OleDbType.VarChar, 255, "Limits_Name")
            oDA.UpdateCommand.Parameters.Add("@LimitsValue", OleDb.OleDbType.Double, 0, "Limits_Value")
            Dim oPara As OleDb.OleDbParameter = oDA.UpdateCommand.Parameters.Add("@ID", OleDb.OleDbType.UnsignedInt, 0, "ID")
            ' ID is bound to the row's original version, so the WHERE clause finds the stored row.
            oPara.SourceVersion = DataRowVersion.Original
            ' Sends the updated rows and the deletions to the table in one call.
            oDA.Update(oDS, "ParameterDynamicOriginal")
            oXmlDs.Dispose()
            oDT.Dispose()
            oXmlDt.Dispose()
            oConnDes.Close()
            oConnDes.Dispose()
            oDA.Dispose()
            FillParameterDynamicTableWithLimitsInAccess = True
        Catch myex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FillParameterDynamicTableWithLimitsInAccess = False
        Finally
            If myXmlReader IsNot Nothing Then myXmlReader.Close()
            ' Disposes the connection on failure paths, where the explicit cleanup above is
            ' skipped.
            If oConnDes IsNot Nothing Then oConnDes.Dispose()

        End Try
    End Function
End Class
End Namespace
