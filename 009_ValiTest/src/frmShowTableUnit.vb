' Converts the values in a measurement table from one unit to another. Rows whose unit column
' matches UnitFrom are loaded into a grid, a formula written with [X] (and optionally other
' [Column] names) is evaluated for each row with MathParser, and the results and the new unit are
' written into the in-memory table. GenerateSQL must build SQL_Statement before FillOutDatagrid
' runs it. FillOutDatagrid also rebinds the adapter and command builder whose Update writes the
' edited table back, which happens only when the user answers Yes on Refresh or on closing. Status
' messages go through a 20-slot ring buffer that the user browses from the status bar, and
' formulas can be saved to or loaded from XML templates. Option Compare Text makes the = and InStr
' string tests below case-insensitive.
Option Compare Text

Imports System.Xml

Public Class frmShowTableUnit

    ''' <summary>
    ''' Supplies the ConnectionString that FillOutDatagrid opens on every reload.
    ''' </summary>
    Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset
    Private m_strCurrentDBPath As String
    ''' <summary>
    ''' Table name used in the FROM clause and to qualify the QAFlag column in both SELECT and ORDER
    ''' BY.
    ''' </summary>
    Private m_strResultTableName As String = ""

    ''' <summary>
    ''' Read only when saving a template, where it becomes part of the stored FieldName as
    ''' table.field.
    ''' </summary>
    Private m_strDefaultUnit As String
    Private m_aFiledNamesListFromDB As ArrayList
    ''' <summary>
    ''' Items are read both through ToString (as column names in the SELECT and in the GraphicResult
    ''' test) and through a late-bound FieldValidValue member during conversion, so each item must
    ''' support both.
    ''' </summary>
    Private m_aSelectedNumericFileds As ArrayList

    ''' <summary>
    ''' An empty UnitFrom makes the load filter match rows whose unit is empty or NULL rather than a
    ''' literal value.
    ''' </summary>
    Private m_strUnitFrom As String = ""
    Private m_strUnitTo As String = ""

    Private m_strDescription As String
    ''' <summary>
    ''' Reported to the caller: set True after a conversion or a successful save, and False when the
    ''' user declines or saving fails.
    ''' </summary>
    Private m_blnUpdatedChanges As Boolean
    ''' <summary>
    ''' A GraphicResult equal to this value, compared as Double, is left unconverted, so the value
    ''' must parse as a number whenever GraphicResult is among the selected fields.
    ''' </summary>
    Private m_strDefaultGraphicResultValue As String
    Public Property SelectedDataset() As EltaTix.clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal Value As EltaTix.clsEpiphinyDataset)
            m_objCurrentEpiDB = Value
        End Set
    End Property
    Public Property CurrentDatabasePath() As String
        Get
            Return m_strCurrentDBPath
        End Get
        Set(ByVal Value As String)
            m_strCurrentDBPath = Value
        End Set
    End Property
    Public Property InputDataTableName() As String
        Get
            Return m_strResultTableName
        End Get
        Set(ByVal Value As String)
            m_strResultTableName = Value
        End Set
    End Property
    Public Property SelectUnitFieldName() As String
        Get
            Return m_strDefaultUnit
        End Get
        Set(ByVal Value As String)
            m_strDefaultUnit = Value
        End Set
    End Property
    Public Property aFiledNamesListFromDB() As ArrayList
        Get
            Return m_aFiledNamesListFromDB
        End Get
        Set(ByVal Value As ArrayList)
            m_aFiledNamesListFromDB = Value
        End Set
    End Property
    Public Property aSelectedNumericFileds() As ArrayList
        Get
            Return m_aSelectedNumericFileds
        End Get
        Set(ByVal Value As ArrayList)
            m_aSelectedNumericFileds = Value
        End Set
    End Property
    Public Property UnitFrom() As String
        Get
            Return m_strUnitFrom
        End Get
        Set(ByVal Value As String)
            m_strUnitFrom = Value
        End Set
    End Property
    Public Property UnitTo() As String
        Get
            Return m_strUnitTo
        End Get
        Set(ByVal Value As String)
            m_strUnitTo = Value
        End Set
    End Property
    Public Property UpdatesDescription() As String
        Get
            Return m_strDescription
        End Get
        Set(ByVal Value As String)
            m_strDescription = Value
        End Set
    End Property

    Public Property UpdatedChanges() As Boolean
        Get
            Return m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUpdatedChanges = Value
        End Set
    End Property

    Public Property DefaultGraphicResultValue() As String
        Get
            Return m_strDefaultGraphicResultValue
        End Get
        Set(ByVal Value As String)
            m_strDefaultGraphicResultValue = Value
        End Set
    End Property
    ''' <summary>
    ''' A new connection is created by each FillOutDatagrid call and closed again after the fill;
    ''' adapter Update later opens it itself.
    ''' </summary>
    Private cnnDb As OleDb.OleDbConnection
    ''' <summary>
    ''' Holds a single table named "CurrentTable", which is rebuilt on every fill and is the source
    ''' for both the grid and the save.
    ''' </summary>
    Private dstShowResult As New DataSet()
    ''' <summary>
    ''' Its SelectCommand is replaced on every fill, and the command builder bound to it generates
    ''' the commands Update uses to save edits.
    ''' </summary>
    Private adpCurrentTable As New OleDb.OleDbDataAdapter
    Private blnChanged As Boolean
    Private intTotalRows As Integer
    ''' <summary>
    ''' SQL_Statement is always rebuilt as SelectPhase &amp; TheRestPhase, so that a conversion can
    ''' widen the column list without touching the FROM/WHERE/ORDER BY part.
    ''' </summary>
    Private SQL_Statement As String
    Private SQL_Statement_SelectPhase As String
    Private SQL_Statement_TheRestPhase As String
    ''' <summary>
    ''' WHERE condition built once in Load from UnitFrom and reused by every GenerateSQL call.
    ''' </summary>
    Private strUnitFromInSQL As String

    ''' <summary>
    ''' Set in Load when GraphicResult is among the selected fields, which routes that column
    ''' through its own non-detect handling instead of the generic numeric loop.
    ''' </summary>
    Private blnGraphicResultIsSelected As Boolean = False
    Private aNumericalFieldsNeedConversionExceptGR As New ArrayList()
    ''' <summary>
    ''' Counts Convert clicks; a later click whose formula references other columns reloads the
    ''' data, which drops earlier unsaved conversions, so a warning is shown.
    ''' </summary>
    Private iConversionCount As Integer = 0

    ''' <summary>
    ''' Prepares the filter and field lists, loads the grid, and closes the form straight away if
    ''' the first query fails.
    ''' </summary>
    Private Sub frmShowTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            chkShowAllFields.Checked = False
            lblSelectedUnitFrom.Text = UnitFrom
            lblSelectedUnitTo.Text = UnitTo

            ' Builds the unit filter; for example UnitFrom "mg/L" gives [Unit] = 'mg/L', and a
            ' value with an apostrophe has it doubled so the SQL literal stays closed.
            If Len(UnitFrom) = 0 Then
                strUnitFromInSQL = "[" + astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Unit) + "] = '' OR [" + astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Unit) + "] IS NULL "
            ElseIf InStr(UnitFrom, "'") = 0 Then
                strUnitFromInSQL = "[" + astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Unit) + "] = '" + UnitFrom + "'"
            Else
                strUnitFromInSQL = "[" + astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Unit) + "] = '" + UnitFrom.Replace("'", "''") + "'"
            End If

            ' Splits the selected numeric fields: GraphicResult (matched case-insensitively) only
            ' sets the flag, and every other field is queued for the generic conversion loop.
            aNumericalFieldsNeedConversionExceptGR.Clear()
            If aSelectedNumericFileds.Count > 0 Then
                For i As Integer = 0 To aSelectedNumericFileds.Count - 1
                    If aSelectedNumericFileds(i).ToString.ToLower = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult).ToLower Then
                        blnGraphicResultIsSelected = True
                    Else
                        aNumericalFieldsNeedConversionExceptGR.Add(aSelectedNumericFileds(i))
                    End If
                Next
            End If

            ' GenerateSQL has to run first because FillOutDatagrid executes whatever SQL_Statement
            ' holds.
            GenerateSQL()
            If FillOutDatagrid() = False Then
                Me.Close()
                Exit Sub
            End If
            ' The progress bar lives inside the status bar and is only positioned over stpMessage
            ' when that panel is owner-drawn during a conversion.
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False
            UpdatedChanges = False
            blnChanged = False
            Dim strNote As String = "Using [X] to present the old unit, type in your own function, such as [X] / 1000, [X] * [DilFactor], or 5 * ([X] -32) / 9 + [CustomNumber1] "
            ToolTip1.SetToolTip(txtUnitUserFormula, strNote)
            InsertMessage(strNote, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Offers to save pending edits before closing; choosing Cancel, or a failed save, sets
    ''' e.Cancel so the form stays open with its edits.
    ''' </summary>
    Private Sub frmShowTableQC_3_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' If the final grid scan reports failure, the handler returns at once without
            ' prompting and without closing the connection.
            If FinalScanDatagrid(DataGridView1, dstShowResult.Tables("CurrentTable"), blnChanged) = False Then
                Exit Sub
            End If
            If blnChanged = False Then
                UpdatedChanges = False
                cnnDb.Close()
                Exit Sub
            End If
            Dim dlrResult As DialogResult
            dlrResult = MessageBox.Show("Do you want to save the change?" + vbNewLine + "If you make any changes to the data, please click the refresh button to refresh the user interface.", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If dlrResult = DialogResult.Yes Then
                Try
                    InsertMessage("Please be patient while system is updating your data ......", False)
                    ' Update pushes the added, changed and deleted rows through the commands that
                    ' the command builder generated in FillOutDatagrid.
                    adpCurrentTable.Update(dstShowResult.Tables("CurrentTable"))
                    UpdatedChanges = True
                Catch ex As Exception
                    MessageBox.Show(Err.Description + vbNewLine + vbNewLine + "The change you made is not saved", "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    UpdatedChanges = False
                    e.Cancel = True
                    Exit Sub
                End Try
            ElseIf dlrResult = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf dlrResult = DialogResult.No Then
                UpdatedChanges = False
            End If
            cnnDb.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ring buffer of 20 status messages (indexes 0 to 19); intAllMsgCount is the next slot to
    ''' write and intMsgIndex is the slot currently shown.
    ''' </summary>
    Private strAllMsgs(19) As String
    Private intErrMsgCount, intAllMsgCount As Integer
    Private intMsgIndex As Integer

    ''' <summary>
    ''' Applies the formula to every loaded row: it validates the precision, collects any [Column]
    ''' names other than [X], reloads with those columns if needed, then for each row converts
    ''' TextResult, GraphicResult and the other numeric fields and sets the unit to the target.
    ''' </summary>
    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        ErrorProvider1.SetError(txtUnitUserFormula, "")
        If dstShowResult.Tables("CurrentTable").Rows.Count = 0 Then
            Exit Sub
        End If

        ' Precision is limited to 0-15 because Math.Round rejects digit counts outside that range
        ' with an exception.
        If Len(txtPrecision.Text) = 0 Then
            MessageBox.Show("Plase enter a valid precision value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        ElseIf IsNumeric(txtPrecision.Text) = False Then
            MessageBox.Show("Plase enter a valid precision value", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtPrecision.Text = "4"
            Exit Sub
        End If

        Dim intPercision As Integer = CInt(txtPrecision.Text)
        If intPercision < 0 OrElse intPercision > 15 Then
            MessageBox.Show("Plase enter a valid precision value", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim astrFieldNameNeedCalculation() As String = Nothing
        Dim astrFieldValueNeedCalculation() As String = Nothing

        Dim i, j, k, l, m, intTmp As Integer
        Dim p As MathParser.Parser
        Dim rowfound As DataRow = Nothing
        Dim strfieldnm, strReplacedFiledNames, strReplacedFiledValues As String

        Dim strNewPUnit As String = lblSelectedUnitTo.Text
        Dim strSQLWithFieldName As String
        Dim strOneFieldValue As String
        Dim strOriginalFormula As String

        ' The formula is uppercased and stripped of spaces and '=', so "[x] / 1000" becomes
        ' "[X]/1000"; column names in brackets are uppercased as well.
        strOriginalFormula = txtUnitUserFormula.Text.ToUpper


        strOriginalFormula = strOriginalFormula.Replace(" ", "")
        strOriginalFormula = strOriginalFormula.Replace("=", "")

        If InStr(strOriginalFormula, "[X]") = 0 Then
            MessageBox.Show("Please use [X] to present the old unit's name in your convertion formula.", "User error", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim strOriginalFormulaKeepOnlyXUnit As String
        ' Removes every [X] and counts the remaining '['; for "[X]*[DILFACTOR]+[CUSTOMNUMBER1]"
        ' this leaves "*[DILFACTOR]+[CUSTOMNUMBER1]" and m = 2. With no '[' left, m stays 0 and
        ' all column handling below is skipped.
        strOriginalFormulaKeepOnlyXUnit = strOriginalFormula.Replace("[X]", "")
        If InStr(strOriginalFormulaKeepOnlyXUnit, "[") > 0 Then
            m = 0
            Dim strOneChar As String
            For i = 1 To Len(strOriginalFormulaKeepOnlyXUnit)
                strOneChar = Mid(strOriginalFormulaKeepOnlyXUnit, i, 1)
                If strOneChar = "[" Then
                    m = m + 1
                End If
            Next
        End If

        Dim blnIsInABrackets As Boolean
        If InStr(strOriginalFormulaKeepOnlyXUnit, "[") > 0 Then
            ' Arrays are sized 0..m but only indexes 1..m are filled. The second pass increments m
            ' at each '[' and appends the characters up to the matching ']', giving DILFACTOR at 1
            ' and CUSTOMNUMBER1 at 2 in the example above.
            ReDim astrFieldNameNeedCalculation(m)
            ReDim astrFieldValueNeedCalculation(m)
            m = 0
            blnIsInABrackets = False
            For i = 1 To Len(strOriginalFormulaKeepOnlyXUnit)
                strOneFieldValue = Mid(strOriginalFormulaKeepOnlyXUnit, i, 1)
                If strOneFieldValue = "[" Then
                    m = m + 1
                    blnIsInABrackets = True
                End If
                If strOneFieldValue = "]" Then
                    blnIsInABrackets = False
                End If
                If blnIsInABrackets Then
                    If strOneFieldValue = "[" Or strOneFieldValue = "]" Then
                        Continue For
                    End If
                    astrFieldNameNeedCalculation(m) = astrFieldNameNeedCalculation(m) & strOneFieldValue
                End If
            Next
        End If


        ' When the formula references other columns, they must be present in the loaded table, so
        ' any name not already found in the SELECT text is appended and the grid is reloaded from
        ' the database.
        If m >= 1 Then
            If iConversionCount > 0 Then
                ErrorProvider1.SetError(txtUnitUserFormula, "You can't repeat the calculation when you use another column's value in calculation, each time, the result will be refreshed.")
            End If
            strSQLWithFieldName = SQL_Statement_SelectPhase
            For i = 1 To m
                ' The test is a substring match, so a name that occurs anywhere in the SELECT
                ' text, even inside a longer column name, is treated as already selected.
                If InStr(strSQLWithFieldName.ToUpper, astrFieldNameNeedCalculation(i).ToUpper) = 0 Then
                    strSQLWithFieldName = strSQLWithFieldName + ", [" + astrFieldNameNeedCalculation(i) + "] "
                End If
            Next

            ' If the widened query fails, the previous SELECT is restored and reloaded so the grid
            ' is usable again, and the conversion is abandoned.
            Dim strPreviousSelectPhase As String = SQL_Statement_SelectPhase
            SQL_Statement_SelectPhase = strSQLWithFieldName
            SQL_Statement = SQL_Statement_SelectPhase & SQL_Statement_TheRestPhase
            Me.DataGridView1.DataSource = Nothing
            If FillOutDatagrid() = False Then
                SQL_Statement_SelectPhase = strPreviousSelectPhase
                SQL_Statement = SQL_Statement_SelectPhase & SQL_Statement_TheRestPhase
                FillOutDatagrid()
                Me.DataGridView1.Refresh()
                Exit Sub
            End If
            Me.DataGridView1.Refresh()
        End If

        p = New MathParser.Parser(MathParser.Mode.Arithmetic)

        l = dstShowResult.Tables("CurrentTable").Rows.Count
        Dim strFormulaTemplate As String = strOriginalFormula
        Try
            stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            ProgressBar1.Visible = True
            StatusBar1.Refresh()
            Me.Cursor = Cursors.WaitCursor
            ' Maximum is l * 1.2 rounded to an integer (100 rows give 120), which leaves headroom
            ' for the 90% jump after the loop.
            ProgressBar1.Maximum = l * 1.2
            ProgressBar1.Step = 1

            k = 0
            For j = 0 To l - 1 'check each selected field in each row
                ' The formula is reset from the template for every row, because column
                ' substitution rewrites strOriginalFormula in place.
                strOriginalFormula = strFormulaTemplate
                Try
                    rowfound = CType(dstShowResult.Tables("CurrentTable").Rows(j), DataRow)

                    ' Puts each referenced column's value into the formula, so with DilFactor 10
                    ' "[X]*[DILFACTOR]" becomes "[X]*10". A null or empty value flags the row and
                    ' skips it completely: no column is converted, the unit is kept and k is not
                    ' counted.
                    If m >= 1 Then
                        For i = 1 To m
                            If rowfound(astrFieldNameNeedCalculation(i)) Is DBNull.Value Then
                                rowfound("QAFlag") = "vtSysError0"
                                GoTo NextRecord
                            ElseIf Len(rowfound(astrFieldNameNeedCalculation(i))) = 0 Then
                                rowfound("QAFlag") = "vtSysError0"
                                GoTo NextRecord
                            Else
                                astrFieldValueNeedCalculation(i) = rowfound(astrFieldNameNeedCalculation(i))
                                strOriginalFormula = strOriginalFormula.Replace("[" + astrFieldNameNeedCalculation(i) + "]", astrFieldValueNeedCalculation(i))
                            End If
                        Next
                    End If


                    'try to put the non-graphic result value to NonDetectConcentration
                    strReplacedFiledNames = strOriginalFormula
                    ' TextResult holds text, so only the numeric part is converted: if the helper
                    ' yields "0.5", then [X]/1000 evaluates to 0.0005 and every "0.5" in the text
                    ' is replaced with that rounded value.
                    strfieldnm = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult) 'always put the result from nondetected in column 4
                    Try
                        ' A missing TextResult flags the row but still falls through to the
                        ' GraphicResult and other columns, and the unit is still changed.
                        If rowfound(strfieldnm) Is DBNull.Value OrElse Len(rowfound(strfieldnm)) = 0 Then
                            rowfound("QAFlag") = "vtSysError0"
                            GoTo ProcessNonDetectGraphResult
                        End If

                        strReplacedFiledValues = rowfound(strfieldnm)

                        Dim strNuberic As String = ""
                        If ExtractNumericalValueFromTextString(strReplacedFiledValues, strNuberic) Then
                            ' An empty numeric part leaves the text unchanged without flagging the
                            ' row.
                            If Len(strNuberic) = 0 Then
                                'no need to convert when the original data contains no number
                                GoTo ProcessNonDetectGraphResult
                            End If
                            strReplacedFiledNames = strReplacedFiledNames.Replace("[X]", strNuberic)
                            If p.Evaluate(strReplacedFiledNames) Then
                                ' Math.Round returns a Double, which is turned into a string here
                                ' so it can be used as the Replace argument.
                                Dim strRounded As String = Math.Round(p.Result, intPercision)
                                rowfound(strfieldnm) = rowfound(strfieldnm).ToString.Replace(strNuberic, strRounded)
                            Else
                                rowfound("QAFlag") = "vtSysError0"
                                GoTo ProcessNonDetectGraphResult
                            End If
                        Else
                            rowfound("QAFlag") = "vtSysError0"
                        End If
                    Catch ex As Exception
                        ' Any exception while handling TextResult flags the row and skips its
                        ' remaining columns and the unit change.
                        rowfound("QAFlag") = "vtSysError0"
                        GoTo NextRecord
                    End Try
ProcessNonDetectGraphResult:

                    ' GraphicResult is converted only when it is non-null, non-empty and
                    ' numerically different from DefaultGraphicResultValue; exceptions here, such
                    ' as a failed CDbl, are ignored and the row continues.
                    strReplacedFiledNames = strOriginalFormula
                    If blnGraphicResultIsSelected Then
                        strfieldnm = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)
                        Try
                            If rowfound(strfieldnm) IsNot DBNull.Value Then
                                If Len(rowfound(strfieldnm)) = 0 Then
                                    GoTo ConvertOtherColumns
                                End If

                                If CDbl(rowfound(strfieldnm)) <> CDbl(DefaultGraphicResultValue) Then
                                    strReplacedFiledValues = rowfound(strfieldnm)

                                    strReplacedFiledNames = strReplacedFiledNames.Replace("[X]", strReplacedFiledValues)
                                    If p.Evaluate(strReplacedFiledNames) Then
                                        rowfound(strfieldnm) = Math.Round(p.Result, intPercision)
                                    Else
                                        rowfound("QAFlag") = "vtSysError0"
                                    End If
                                End If
                            End If
                        Catch ex As Exception
                        End Try
                    End If
' Each remaining selected numeric column gets the same formula; null or empty cells are skipped,
' and a failed evaluation or exception flags the row but does not stop the other columns.
ConvertOtherColumns:
                    'this should start from 0 to the count of conversion types minus 1
                    If aNumericalFieldsNeedConversionExceptGR.Count > 0 Then
                        For intTmp = 0 To aNumericalFieldsNeedConversionExceptGR.Count - 1
                            strReplacedFiledNames = strOriginalFormula
                            strfieldnm = aNumericalFieldsNeedConversionExceptGR(intTmp).FieldValidValue.ToString
                            Try
                                If rowfound(strfieldnm) IsNot DBNull.Value Then
                                    If Len(rowfound(strfieldnm)) = 0 Then
                                        Continue For
                                    End If

                                    strReplacedFiledValues = rowfound(strfieldnm)

                                    strReplacedFiledNames = strReplacedFiledNames.Replace("[X]", strReplacedFiledValues)
                                    If p.Evaluate(strReplacedFiledNames) Then
                                        rowfound(strfieldnm) = Math.Round(p.Result, intPercision)
                                    Else
                                        rowfound("QAFlag") = "vtSysError0"
                                    End If
                                End If
                            Catch ex As Exception
                                rowfound("QAFlag") = "vtSysError0"
                            End Try
                        Next
                    End If
                    ' Only rows that reach this point receive the target unit and are counted in
                    ' k, which feeds the summary message.
                    rowfound(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Unit)) = strNewPUnit
                    k = k + 1
                Catch ex As Exception
                    rowfound("QAFlag") = "vtSysError0"
                End Try
NextRecord:
                ' Value is set to the row index before stepping, so the bar tracks the row count
                ' and reaches about l, below the 1.2x Maximum.
                ProgressBar1.Value = j
                ProgressBar1.PerformStep()
            Next
            Me.DataGridView1.Refresh()

            ProgressBar1.Value = ProgressBar1.Maximum * 0.9
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            UpdatesDescription = " - Totally " & k & " records were converted from " & lblSelectedUnitFrom.Text & " To " & lblSelectedUnitTo.Text & " by " & txtUnitUserFormula.Text
            InsertMessage(UpdatesDescription, False)
            StatusBar1.Refresh()
        Catch ex As Exception
            MessageBox.Show("Error Number: " & Err.Number & vbNewLine & Err.Description & vbNewLine & vbNewLine & "The action failed, the change is not saved.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            ProgressBar1.Visible = False
        End Try
        ' These run after the Try, even if the conversion threw, so the data is treated as changed
        ' and the save prompt appears on Refresh or close.
        UpdatedChanges = True
        blnChanged = True
        iConversionCount = iConversionCount + 1

    End Sub

    ''' <summary>
    ''' Builds the SELECT and the FROM/WHERE/ORDER BY parts separately. For example: SELECT ID, six
    ''' reserved fields, the selected numerics, T.QAFlag FROM T WHERE [Unit] = 'mg/L' ORDER BY
    ''' T.QAFlag, T.ID.
    ''' </summary>
    Private Sub GenerateSQL()
        Dim strSelectAll, strSelectField As String
        Dim i As Integer
        Try
            strSelectAll = ""
            strSelectField = ""

            ' With all fields shown, Convert is disabled, and conversion is only possible on the
            ' restricted column list.
            If chkShowAllFields.Checked = True Then
                strSelectAll = "SELECT * "
                btnConvert.Enabled = False
            Else
                strSelectField = "ID"
                ' Appends reserved fields 1 to 6 from astrReservedFieldTranslated_tData after ID
                ' on every table.
                For i = 1 To 6 'must select the first 6 fields for every table
                    strSelectField = strSelectField & ", " & astrReservedFieldTranslated_tData(i)
                Next
                If aSelectedNumericFileds.Count <> 0 Then
                    For i = 0 To aSelectedNumericFileds.Count - 1
                        strSelectField = strSelectField & ", " & aSelectedNumericFileds(i).ToString
                    Next
                End If
                strSelectAll = "SELECT " & strSelectField & ", " & InputDataTableName & ".QAFlag"
                btnConvert.Enabled = True
            End If

            SQL_Statement_SelectPhase = strSelectAll

            SQL_Statement_TheRestPhase = " FROM " & InputDataTableName & " WHERE " & strUnitFromInSQL & " ORDER BY " & InputDataTableName & ".QAFlag, " & InputDataTableName & ".ID"

            SQL_Statement = SQL_Statement_SelectPhase & SQL_Statement_TheRestPhase

            InsertMessage(SQL_Statement, False)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs SQL_Statement into "CurrentTable", binds the grid to its default view, and returns
    ''' False after showing the error and the SQL text if anything fails.
    ''' </summary>
    Private Function FillOutDatagrid() As Boolean
        cnnDb = New System.Data.OleDb.OleDbConnection(SelectedDataset.ConnectionString)
        Dim objCmdBulider As New OleDb.OleDbCommandBuilder

        Try
            cnnDb.Open()

            adpCurrentTable.SelectCommand = New OleDb.OleDbCommand(SQL_Statement, cnnDb)
            ' The command builder takes its update commands from this SELECT, and the Update calls
            ' in the Closing and Refresh handlers depend on them.
            objCmdBulider = New OleDb.OleDbCommandBuilder(adpCurrentTable)

            ' Clearing both rows and tables ensures the fill creates a fresh "CurrentTable" that
            ' matches the current SELECT, instead of merging into the old schema; any unsaved
            ' edits are lost here.
            dstShowResult.Clear()
            dstShowResult.Tables.Clear()

            adpCurrentTable.Fill(dstShowResult, "CurrentTable")
            Dim dtmp As DataView = dstShowResult.Tables("CurrentTable").DefaultView
            Me.DataGridView1.DataSource = dtmp

            intTotalRows = dstShowResult.Tables("CurrentTable").Rows.Count

            InsertMessage(" Showing Records: " & intTotalRows & " Default GrapicResult value for Non-Detected is " & DefaultGraphicResultValue, False)
            StatusBar1.Refresh()
            cnnDb.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description & vbNewLine & SQL_Statement, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cnnDb.Close()
            Return False
        End Try

    End Function
    ''' <summary>
    ''' During a conversion stpMessage is owner-drawn, and each redraw moves the progress bar over
    ''' that panel's bounds.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is stpMessage Then
            Dim r As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r
        End If

    End Sub

    ''' <summary>
    ''' The back and next panels scroll through the message ring buffer; clicks on the other panels
    ''' do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If
        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If
        If e.StatusBarPanel Is stpOptions Then
        End If
        If e.StatusBarPanel Is stpMessage Then
        End If
        If e.StatusBarPanel Is stpFront Then
        End If


    End Sub
    ''' <summary>
    ''' Writes a message into the next ring slot and shows it, prefixing errors with a running error
    ''' number. Setting Style back to Text also hides the owner-drawn progress panel.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)

        ' When the count reaches 20 it wraps to (20 Mod 19) - 1 = 0, and writing resumes at the
        ' first slot.
        If intAllMsgCount > UBound(strAllMsgs) Then 'we have maxed out the msg array
            intAllMsgCount = ((intAllMsgCount Mod UBound(strAllMsgs))) - 1
        End If
        If blnIsItAError = True Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Moves one slot back, wrapping from 0 to 19, and does nothing if that slot was never written,
    ''' so browsing stays within stored messages.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim iTmp As Integer = intMsgIndex
        If iTmp = 0 Then
            iTmp = UBound(strAllMsgs)
        Else
            iTmp = iTmp - 1
        End If
        If strAllMsgs(iTmp) Is Nothing OrElse Len(strAllMsgs(iTmp)) = 0 Then
        Else
            stpMessage.Text = strAllMsgs(iTmp)
            intMsgIndex = iTmp
        End If
    End Sub
    ''' <summary>
    ''' Moves one slot forward, wrapping from 19 to 0, with the same empty-slot guard as
    ''' ShowLastMessage.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim iTmp As Integer = intMsgIndex
        If iTmp = UBound(strAllMsgs) Then
            iTmp = 0
        Else
            iTmp = iTmp + 1
        End If
        If strAllMsgs(iTmp) Is Nothing OrElse Len(strAllMsgs(iTmp)) = 0 Then
        Else
            stpMessage.Text = strAllMsgs(iTmp)
            intMsgIndex = iTmp
        End If
    End Sub

    ''' <summary>
    ''' Only enables or disables Convert; the query changes when Refresh calls GenerateSQL.
    ''' </summary>
    Private Sub chkShowAllFields_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkShowAllFields.CheckedChanged
        If chkShowAllFields.Checked Then
            btnConvert.Enabled = False
            Exit Sub
        End If
        btnConvert.Enabled = True
    End Sub
    ''' <summary>
    ''' Optionally saves pending edits, then rebuilds the query from the current checkbox state and
    ''' reloads. Answering No leaves blnChanged set, and the reload discards the unsaved grid edits.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            If blnChanged Then
                Dim dlrResult As DialogResult
                dlrResult = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlrResult = DialogResult.Yes Then
                    Try
                        InsertMessage("Please be patient while system is updating your data ......", False)
                        adpCurrentTable.Update(dstShowResult.Tables("CurrentTable"))
                        UpdatedChanges = True
                        blnChanged = False
                    Catch ex As Exception
                        MessageBox.Show(Err.Description + vbNewLine + vbNewLine + "The change you made is not saved", "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
            End If

            GenerateSQL()
            Me.DataGridView1.DataSource = Nothing
            FillOutDatagrid()
            Me.DataGridView1.Refresh()
            If dstShowResult.Tables("CurrentTable").Rows.Count = 0 Then
                btnConvert.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads a template XML. A file with exactly one "Unit Conversion" record, the kind
    ''' btnSaveUnit_Click writes, fills the formula box directly; any other readable file is handed
    ''' to the template management dialog.
    ''' </summary>
    Private Sub btnOpenUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenUnit.Click
        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Unit Conversion Template"
                .Filter = "Unit Conversion Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            Dim strFileName As String = OpenFileDialog1.FileName
            Dim dstOpenValidLists As DataSet = New DataSet()
            Dim tblOpenValidListTable As DataTable = New DataTable
            Dim ReaderShortcut As XmlTextReader = New XmlTextReader(strFileName)
            Try
                ' With no XmlResolver, the reader does not fetch external resources referenced by
                ' the file.
                ReaderShortcut.XmlResolver = Nothing
                dstOpenValidLists.Clear()
                dstOpenValidLists.ReadXml(ReaderShortcut)
                tblOpenValidListTable = dstOpenValidLists.Tables("FieldsValidValueList")
            Finally
                ReaderShortcut.Close()
            End Try

            If tblOpenValidListTable Is Nothing OrElse tblOpenValidListTable.Rows.Count = 0 Then
                MessageBox.Show("Format error." & vbNewLine & strFileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf tblOpenValidListTable.Rows.Count = 1 Then
                Dim drFLT As DataRow
                drFLT = tblOpenValidListTable.Rows(0)
                If drFLT("FieldTableName") IsNot Nothing AndAlso Len(drFLT("FieldTableName")) <> 0 Then
                    ' The table-name test lowercases both sides, so any casing of "Unit
                    ' Conversion" matches.
                    If drFLT("FieldTableName").ToString.ToLower = "Unit Conversion".ToLower Then
                        If drFLT("FieldDescription") Is Nothing OrElse Len(drFLT("FieldDescription")) = 0 Then
                            InsertMessage("Empty entry." & strFileName, False)
                            Exit Sub
                        Else
                            txtUnitUserFormula.Text = drFLT("FieldDescription")
                            Exit Sub
                        End If
                    End If
                End If
            End If

            OpenUCTM(strFileName)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current formula as a one-record template: FieldTableName marks it as a unit
    ''' conversion, FieldValidValue holds the chosen name and FieldDescription holds the formula
    ''' text as typed.
    ''' </summary>
    Private Sub btnSaveUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUnit.Click
        Try

            If Len(txtUnitUserFormula.Text) = 0 Then
                MessageBox.Show("Unit conversion formula is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim strVLName As String
            strVLName = InputBox("Please define the name of your unit conversion template.", "Unit Conversion", "")
            ' InputBox returns an empty string when cancelled, so both Cancel and a blank name
            ' stop the save.
            If Len(strVLName) = 0 Then
                Exit Sub
            End If

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save Current Unit Conversion Template"
                .Filter = "Unit Conversion Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = strVLName + ".xml"
            End With

            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            Dim astrFieldValidValue_FieldTableName As ArrayList
            Dim objValidValueList As EltaTix.clsValidValueList

            Dim strFileName As String
            strFileName = SaveFileDialog1.FileName

            objValidValueList = New EltaTix.clsValidValueList

            objValidValueList.FieldTableName = "Unit Conversion"
            objValidValueList.FieldName = InputDataTableName & "." & SelectUnitFieldName
            objValidValueList.FieldValidValue = strVLName
            objValidValueList.FieldDescription = txtUnitUserFormula.Text

            astrFieldValidValue_FieldTableName = New ArrayList
            astrFieldValidValue_FieldTableName.Clear()
            astrFieldValidValue_FieldTableName.Add(objValidValueList)

            If SaveValidValueListCollection(astrFieldValidValue_FieldTableName, True, strFileName) Then
                InsertMessage("Unit conversion template is saved as " + strFileName, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOpenUCTM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenUCTM.Click
        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Unit Conversion Template"
                .Filter = "Unit Conversion Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            Dim strFileName As String = OpenFileDialog1.FileName
            OpenUCTM(strFileName)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the template management dialog modally for the given file and copies its selected
    ''' formula into the formula box unless the user cancelled.
    ''' </summary>
    Private Sub OpenUCTM(ByVal strGivenPath As String)
        Try
            Dim frmUCTM As frmUnitConversionManagement = New frmUnitConversionManagement()

            frmUCTM.SelectedTemplatePath = strGivenPath
            frmUCTM.ShowDialog()

            If frmUCTM.UserCancel Then
                Exit Sub
            End If
            txtUnitUserFormula.Text = frmUCTM.SelectedUnitConversionFormula
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
