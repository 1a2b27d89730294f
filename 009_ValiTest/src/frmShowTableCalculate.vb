' Lets a user derive a new parameter for every row of one table in an Access database. It
' evaluates a math formula over each row's NumericResult and over values joined in from a table in
' another database file. Load builds the select statement, fills the grid and may reapply a saved
' setup. The Create button checks the inputs, copies per-key MAX values of the chosen fields into
' a temporary table, reloads the grid through a LEFT JOIN and evaluates the formula row by row
' with MathParser. Edited rows stay in the DataSet until closing, when the user may write them
' back and the setup is saved to the temp folder for comparison next time.
Option Compare Text
Option Explicit On 

Imports System.data.oledb
Imports MathParser

''' <summary>
''' Load, Create and Closing share one DataSet table named "CurrentTable", one data adapter and one
''' connection. The calculation only edits rows in memory; the Closing handler is the single place
''' that writes them to the database.
''' </summary>
Public Class frmShowTableCalculate
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the SELECT that FillOutDatagrid runs. GenerateSQL sets it at load, and Create replaces
    ''' it with the joined query.
    ''' </summary>
    Private m_strSQL As String
    Private m_strCurrentDBPath As String
    Private m_strDescription As String
    Private m_blnUpdatedChanges As Boolean
    ''' <summary>
    ''' Backs InputDataTableName. The name is put into SQL strings without brackets, so it must be a
    ''' bare table name.
    ''' </summary>
    Private m_strResultTableName As String = ""
    ''' <summary>
    ''' Source-table field names supplied by the caller. Load copies them into lstSourceFields and
    ''' hands them to the select builder.
    ''' </summary>
    Private m_aFiledNamesListFromDB As ArrayList
    ''' <summary>
    ''' Opened and closed inside FillOutDatagrid. The Closing handler's update command is bound to
    ''' this same object and closes it again at the end.
    ''' </summary>
    Private cnnDb As OleDbConnection
    ''' <summary>
    ''' Cleared and refilled by FillOutDatagrid. Create edits its rows in place, and the Closing
    ''' handler passes the same table to the adapter's Update.
    ''' </summary>
    Private dstShowResult As New DataSet
    ''' <summary>
    ''' Its SelectCommand is replaced on every fill, and its UpdateCommand is built only when the
    ''' user chooses to save on closing. Create declares a local adapter of the same name for the
    ''' temp-table query, which hides this field inside that method.
    ''' </summary>
    Private adpCurrentTable As New OleDb.OleDbDataAdapter
    Private cmdbCurrentDb As New OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Set True once a calculation pass finishes. The Closing handler reads it to decide whether to
    ''' ask about saving.
    ''' </summary>
    Private blnChanged As Boolean
    Private intTotalRows As Integer
    ''' <summary>
    ''' The setup as a list of clsValidValueList entries. ScanSetup rebuilds it from the controls,
    ''' OpenCalculationSetup loads it from a file, and ApplySetup pushes it back into the controls.
    ''' </summary>
    Private aValidValueList As New ArrayList
    ''' <summary>
    ''' The normalized formula with "[old parameter name]" replaced by "[X]". Only SimpleCheckInput
    ''' writes it, so Create calls SimpleCheckInput before reading it.
    ''' </summary>
    Private strReadyInput As String
    ''' <summary>
    ''' Fifty message slots, indexes 0 to 49, used as a ring. intAllMsgCount is the next slot to
    ''' write and intMsgIndex is the slot now shown in the status bar.
    ''' </summary>
    Private strAllMsgs(49) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer
    ''' <summary>
    ''' Indexes into the reserved-field name array. Load fills it, and GenerateSQL passes it to the
    ''' select builder to pick which reserved columns are shown.
    ''' </summary>
    Private intReservedFieldsForCalculation() As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Written by GenerateSQL and by Create, and read by FillOutDatagrid and by its error message.
    ''' </summary>
    Property SQL_Statement() As String
        Get
            SQL_Statement = m_strSQL
        End Get
        Set(ByVal Value As String)
            m_strSQL = Value
        End Set
    End Property

    Public Property CurrentDatabasePath() As String
        Get
            CurrentDatabasePath = m_strCurrentDBPath
        End Get
        Set(ByVal Value As String)
            m_strCurrentDBPath = Value
        End Set
    End Property

    Public Property UpdatesDescription() As String
        Get
            UpdatesDescription = m_strDescription
        End Get
        Set(ByVal Value As String)
            m_strDescription = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True after a finished calculation or a successful save on closing. Set False when the
    ''' user answers No, when nothing changed, or when the update fails.
    ''' </summary>
    Public Property UpdatedChanges() As Boolean
        Get
            UpdatedChanges = m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUpdatedChanges = Value
        End Set
    End Property

    Property InputDataTableName() As String
        Get
            InputDataTableName = m_strResultTableName
        End Get
        Set(ByVal Value As String)
            m_strResultTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because Load walks it to fill lstSourceFields. If it is
    ''' Nothing, the loop throws and Load's Catch shows the error.
    ''' </summary>
    Public Property aFiledNamesListFromDB() As ArrayList
        Get
            aFiledNamesListFromDB = m_aFiledNamesListFromDB
        End Get
        Set(ByVal Value As ArrayList)
            m_aFiledNamesListFromDB = Value
        End Set
    End Property

    ''' <summary>
    ''' Order matters: GenerateSQL must run before FillOutDatagrid so the grid has a statement, and
    ''' FillOutDatagrid fills lblOldName, which ApplySetup then compares against. If the fill fails,
    ''' Load stops before the progress bar is hosted and before any setup is applied.
    ''' </summary>
    Private Sub frmShowTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Ten slots, indexes 0 to 9. Slot 7 holds 8, and the last three slots hold 8, 9 and
            ' 10, so reserved index 7 is never passed to the select builder.
            ReDim intReservedFieldsForCalculation(9)
            intReservedFieldsForCalculation(0) = 0
            intReservedFieldsForCalculation(1) = 1
            intReservedFieldsForCalculation(2) = 2
            intReservedFieldsForCalculation(3) = 3
            intReservedFieldsForCalculation(4) = 4
            intReservedFieldsForCalculation(5) = 5
            intReservedFieldsForCalculation(6) = 6
            intReservedFieldsForCalculation(7) = 8
            intReservedFieldsForCalculation(8) = 9
            intReservedFieldsForCalculation(9) = 10

            InsertMessage("-- Current working on DB: " & CurrentDatabasePath, False)
            Dim i As Integer
            For i = 0 To aFiledNamesListFromDB.Count - 1
                lstSourceFields.Items.Add(aFiledNamesListFromDB.Item(i))
            Next
            GenerateSQL()
            If FillOutDatagrid() = False Then Exit Sub
            lblLocalTableName.Text = InputDataTableName
            ' Hosting the progress bar inside the status bar lets the DrawItem handler lay it over
            ' the message panel while the panel is owner-drawn.
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False
            blnChanged = False
            UpdatedChanges = False
            ' When both auto-pilot flags are on, the saved setup file is applied first. Then the
            ' controls are compared with the temp-folder copy written by the last save on closing,
            ' and every difference is marked with an error icon.
            If g_RunAutoPilot.Enabled = True AndAlso g_CalculationAutoPilot.Enabled = True Then
                If Not System.IO.File.Exists(g_CalculationAutoPilot.AutoPilotPath) Then
                    Exit Sub
                Else
                    ' OpenCalculationSetup loads the file into aValidValueList, and ApplySetup
                    ' copies those entries into the controls. CompareToLastSetup below then reads
                    ' the result.
                    If OpenCalculationSetup(g_CalculationAutoPilot.AutoPilotPath) = True Then ApplySetup()
                End If
                If GetTempDirectoryReady() = False Then Exit Sub
                Dim strAutoPilotPath As String = g_strUserTempFolder & "\_Calculation.xml"
                If System.IO.File.Exists(strAutoPilotPath) = True Then
                    CompareToLastSetup(strAutoPilotPath)
                End If
            End If
            stpMessage.Style = StatusBarPanelStyle.Text
            ' Sets the last message shown, so this hint replaces the record count and the SQL text
            ' in the status panel.
            InsertMessage(" You can only link one field and your TextResult should be numeric value only. ", False)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the initial grid query: the fields chosen by the helper plus QAFlag, ordered by
    ''' QAFlag and then ID, so flagged rows group together. If the helper returns False,
    ''' SQL_Statement is left as it was and the next fill reports the failure.
    ''' </summary>
    Private Sub GenerateSQL()
        Try
            Dim strNewWhere As String = ""
            Dim strCurrentSQL As String = ""
            Dim strSelectFieldSection As String = ""
            Dim strOrderBySection As String = ""

            If FindGivenTextInArrayAndMakeupSelectPhaseAsWhole(InputDataTableName, _
                                                               astrReservedFieldTranslated_tData, _
                                                               intReservedFieldsForCalculation, _
                                                               aFiledNamesListFromDB, _
                                                               strSelectFieldSection) Then
                ' The helper returns the field section without the SELECT keyword, so QAFlag is
                ' appended here with a table prefix to keep it apart from any same-named column.
                strCurrentSQL = "SELECT " & strSelectFieldSection & ", " & InputDataTableName & ".QAFlag FROM " & InputDataTableName
                strOrderBySection = " ORDER BY " & InputDataTableName & ".QAFlag, " & InputDataTableName & ".ID"
                strNewWhere = strCurrentSQL & strOrderBySection
                SQL_Statement = strNewWhere
                InsertMessage(strNewWhere, False)
            Else
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Compares the current controls with a setup written earlier and marks each control whose
    ''' value differs, ignoring case. It does not change any values. A file without a
    ''' "FieldsValidValueList" table leaves dttParameters as Nothing, so the Rows access throws and
    ''' the Catch shows "Could not open the file".
    ''' </summary>
    Private Sub CompareToLastSetup(ByVal strGivenPath As String)
        Dim dstCalculationSetup As New DataSet
        Dim dttParameters As New DataTable
        Dim aCaVaList As EltaTix.clsValidValueList
        Dim blnAllCalFiledsWereFound As Boolean
        Dim blnCheckCalFields As Boolean
        Dim drwParameters As DataRow
        Dim intCalFields As Integer
        Dim i As Integer

        Try

            Using reader As New System.Xml.XmlTextReader(strGivenPath)
                ' With no XmlResolver, the reader does not fetch external resources that the file
                ' refers to.
                reader.XmlResolver = Nothing
                dstCalculationSetup.Clear()
                dstCalculationSetup.ReadXml(reader)
                dttParameters = dstCalculationSetup.Tables("FieldsValidValueList")
                reader.Close()
            End Using

            If dttParameters.Rows.Count = 0 Then Exit Sub

            blnAllCalFiledsWereFound = False
            blnCheckCalFields = True
            For i = 0 To dttParameters.Rows.Count - 1
                drwParameters = dttParameters.Rows(i)
                aCaVaList = New EltaTix.clsValidValueList
                aCaVaList.FieldTableName = CStr(drwParameters.Item("FieldTableName"))
                aCaVaList.FieldName = CStr(drwParameters.Item("FieldName"))
                aCaVaList.FieldDataFormat = CStr(drwParameters.Item("FieldDataFormat"))
                aCaVaList.FieldValidValue = CStr(drwParameters.Item("FieldValidValue"))
                aCaVaList.FieldDescription = CStr(drwParameters.Item("FieldDescription"))
                If aCaVaList.FieldName.ToUpper = "ExtDBPath".ToUpper Then
                    If txtLinkDBPath.Text.ToUpper <> aCaVaList.FieldValidValue.ToUpper Then
                        ErrorProvider1.SetError(txtLinkDBPath, "Value changed when used in last time")
                    End If
                End If
                If aCaVaList.FieldName.ToUpper = "NewParameterName".ToUpper Then
                    If txtNewFieldName.Text.ToUpper <> aCaVaList.FieldValidValue.ToUpper Then
                        ErrorProvider1.SetError(txtNewFieldName, "Value changed when used in last time")
                    End If
                End If
                If aCaVaList.FieldName.ToUpper = "Precision".ToUpper Then
                    If txtPrecision.Text.ToUpper <> aCaVaList.FieldValidValue.ToUpper Then
                        ErrorProvider1.SetError(txtPrecision, "Value changed when used in last time")
                    End If
                End If
                If aCaVaList.FieldName.ToUpper = "CalculationSetup".ToUpper Then
                    If txtFormular.Text.ToUpper <> aCaVaList.FieldValidValue.ToUpper Then
                        ErrorProvider1.SetError(txtFormular, "Value changed when used in last time")
                    End If
                End If
                If aCaVaList.FieldName.ToUpper = "JoinedField".ToUpper Then
                    ' Only a single joined field is compared. An empty list, or a list with more
                    ' than one item, is never marked.
                    If lstJoinedFieldFromOtherTable.Items.Count = 1 Then
                        If lstJoinedFieldFromOtherTable.Items.Item(0).ToUpper <> aCaVaList.FieldValidValue.ToUpper Then
                            ErrorProvider1.SetError(lstJoinedFieldFromOtherTable, "Value changed when used in last time")
                        End If
                    End If
                End If
                ' Each saved CalculationField entry must appear somewhere in lstCalFields. The
                ' first saved field that is missing marks the list and turns blnCheckCalFields
                ' off, so later entries are skipped. An empty lstCalFields is never marked.
                If aCaVaList.FieldName.ToUpper = "CalculationField".ToUpper Then
                    blnAllCalFiledsWereFound = False
                    If lstCalFields.Items.Count >= 1 And blnCheckCalFields = True Then
                        For intCalFields = 0 To lstCalFields.Items.Count - 1
                            If lstCalFields.Items.Item(intCalFields).ToUpper = aCaVaList.FieldValidValue.ToUpper Then
                                blnAllCalFiledsWereFound = True
                                Exit For
                            End If
                        Next
                        If blnAllCalFiledsWereFound = False Then
                            ErrorProvider1.SetError(lstCalFields, "Value changed when used in last time")
                            blnCheckCalFields = False
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing goes ahead without saving when FinalScanDatagrid returns False, because e.Cancel is
    ''' left unset. With no pending change, it only closes the connection. Otherwise the user
    ''' chooses Yes to save, No to discard, or Cancel to keep the form open.
    ''' </summary>
    Private Sub frmShowTableQC_3_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        Try
            If FinalScanDatagrid(DataGridView1, dstShowResult.Tables("CurrentTable"), blnChanged) = False Then Exit Sub

            If blnChanged = False Then
                UpdatedChanges = False
                Me.cnnDb.Close()
                Exit Sub
            End If

            Dim UserAnswer As System.Windows.Forms.DialogResult
            UserAnswer = MessageBox.Show("Do you want to save the change?" & vbCrLf & _
                            "If you make any changes to the data, please click the refresh button to refresh the user interface.", EPI_ProductName_VT, _
                            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If UserAnswer = Windows.Forms.DialogResult.Yes Then

                Try 'Update DB if user say so
                    InsertMessage("Please be patient while system is updating your data ......", False)

                    Dim cmd As OleDbParameter
                    ' The command builder is attached to the adapter, but the explicit
                    ' UpdateCommand below is what Update uses for changed rows.
                    Me.cmdbCurrentDb = New OleDb.OleDbCommandBuilder(Me.adpCurrentTable)
                    ' OleDb binds parameters by position, not by name. The Parameters.Add calls
                    ' below must therefore follow the same order as the placeholders in this
                    ' statement: Parameter, TextResult, NumericResult, GraphicResult, QAFlag, ID.
                    Me.adpCurrentTable.UpdateCommand = New OleDb.OleDbCommand("Update " & Me.InputDataTableName & _
                        " SET " & Me.InputDataTableName & ".Parameter = @Parameter,  " & _
                        Me.InputDataTableName & ".TextResult = @TextResult,  " & _
                        Me.InputDataTableName & ".NumericResult = @NumericResult,  " & _
                        Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult) & " = @GraphicResult,  " & _
                        Me.InputDataTableName & ".QAFlag = @QAFlag WHERE " & Me.InputDataTableName & ".ID = @ID", cnnDb)

                    Me.adpCurrentTable.UpdateCommand.Parameters.Add("@Parameter", OleDb.OleDbType.VarChar, 75, astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter))
                    Me.adpCurrentTable.UpdateCommand.Parameters.Add("@TextResult", OleDb.OleDbType.VarChar, 75, astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult))
                    Me.adpCurrentTable.UpdateCommand.Parameters.Add("@NumericResult", OleDb.OleDbType.Double, 0, astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult))
                    Me.adpCurrentTable.UpdateCommand.Parameters.Add("@GraphicResult", OleDb.OleDbType.Double, 0, astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult))
                    Me.adpCurrentTable.UpdateCommand.Parameters.Add("@QAFlag", OleDb.OleDbType.VarChar, 0, "QAFlag")

                    cmd = Me.adpCurrentTable.UpdateCommand.Parameters.Add("@ID", OleDb.OleDbType.UnsignedInt, 0, "ID")
                    ' The WHERE clause takes the ID as it was when loaded, so the update still
                    ' finds the row even if the ID cell was edited in the grid.
                    cmd.SourceVersion = DataRowVersion.Original

                    ' Sends every modified row of "CurrentTable" through UpdateCommand. Rows that
                    ' were only recalculated in memory reach the database only here.
                    Me.adpCurrentTable.Update(Me.dstShowResult.Tables("CurrentTable"))
                    UpdatedChanges = True

                    'save setup
                    Try
                        ' Saving the setup is best-effort. A missing temp folder or a save error
                        ' leaves the data update in place, and the inner empty Catch hides any
                        ' exception.
                        If GetTempDirectoryReady() = False Then Exit Sub
                        ' Load looks for this same file name, so the setup saved here is what the
                        ' next Load compares against.
                        Dim strAutoPilotPath As String = g_strUserTempFolder & "\_Calculation.xml"
                        If ScanSetup() AndAlso SaveValidValueListCollection(aValidValueList, True, strAutoPilotPath) Then
                            stpMessage.Style = StatusBarPanelStyle.Text
                            stpMessage.Text = "Calculation setup was saved as " & strAutoPilotPath
                        End If
                    Catch ex As Exception

                    End Try

                Catch ex As Exception
                    MessageBox.Show(Err.Description & vbCrLf & vbCrLf & "The change you made is not saved", "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Stop)
                    UpdatedChanges = False
                    ' Keeps the form open after a failed update, so the user can retry or discard.
                    e.Cancel = True
                    Exit Sub
                End Try

            ElseIf UserAnswer = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub

            ElseIf UserAnswer = Windows.Forms.DialogResult.No Then
                UpdatedChanges = False
            End If

            ' Reached only after a successful save or a No answer; a Cancel answer leaves the
            ' method earlier.
            Me.cnnDb.Close()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the calculation. The steps are: check the inputs, parse the formula's [field]
    ''' references, build a temporary table of per-key MAX values from the external table, reload
    ''' the grid through a LEFT JOIN to it, then evaluate the formula for each row. Results go into
    ''' the DataSet only; nothing is written to the source table until closing.
    ''' </summary>
    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCreate.Click

        Try

            If Len(txtLinkDBPath.Text) = 0 Or Len(lblJoinTableName.Text) = 0 Then
                MessageBox.Show("Plase enter a valid external Access DB Path and selected table's name.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If System.IO.File.Exists(txtLinkDBPath.Text) = False Then
                MessageBox.Show("The external Access DB Path is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Me.dstShowResult.Tables("CurrentTable").Rows.Count = 0 Then
                MessageBox.Show("The dataset you want to update is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Len(txtNewFieldName.Text) = 0 Or Len(txtFormular.Text) = 0 Then
                MessageBox.Show("Plase enter a valid new parameter name and/or a valid update formula.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If Len(lblOldName.Text) = 0 Then
                MessageBox.Show("It seems the original parameter name is missing.", "Unknown Error", MessageBoxButtons.OK, MessageBoxIcon.Question)
                Exit Sub
            End If

            If Len(txtPrecision.Text) = 0 Then
                MessageBox.Show("Plase enter a valid precision value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If IsNumeric(txtPrecision.Text) = False Then
                MessageBox.Show("Plase enter a valid numeric precision value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Puts back a default of 2 after a non-numeric entry, so the next click has a
                ' usable value.
                txtPrecision.Text = "2"
                Exit Sub
            End If
            If lstJoinedFieldFromOtherTable.Items.Count = 0 Then
                MessageBox.Show("Plase select a valid join field from other table.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If lstJoinedFieldFromSource.Items.Count = 0 Then
                MessageBox.Show("Plase select a valid join field from source table.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            ' Must run before strReadyInput is read below, because it normalizes both text boxes
            ' and rebuilds strReadyInput from the current formula.
            SimpleCheckInput()
            Dim strNewFieldName As String = txtNewFieldName.Text
            Dim strOldFieldName As String = lblOldName.Text
            Dim strExtDBPath As String = txtLinkDBPath.Text
            Dim strCalculationFormular As String = ""
            Dim strSingleChar As String = ""
            Dim strNewFormular As String = ""
            Dim strShortFormular As String = ""
            Dim strSqlStatement As String = ""
            Dim strLocalJoinedField As String = ""
            Dim strOverAllSQLEach As String
            Dim vtVariableToFind As String
            Dim aVariables() As String = Nothing
            Dim aValuesOfVar() As String = Nothing
            Dim i As Integer
            Dim intFoundOpen As Integer
            Dim intFoundClose As Integer
            Dim iIndex As Integer
            Dim intCalFields As Integer
            Dim blnContinue As Boolean
            Dim blnAllCalFiledsWereFound As Boolean
            Dim dblAverage As Double
            Dim intPrecision As Integer = CInt(txtPrecision.Text)
            ' Math.Round accepts only 0 to 15 fractional digits, so values outside that range are
            ' refused before any row is touched.
            If intPrecision < 0 OrElse intPrecision > 15 Then
                MessageBox.Show("Plase enter a valid precision value.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            strCalculationFormular = strReadyInput
            ' Starts as the same normalized formula. The loop further down rewrites each
            ' calculation-field reference in it to its MaxOf alias, and each row's formula is
            ' built from it.
            strLocalJoinedField = strReadyInput

            ' InStr with CompareMethod.Text ignores case. If neither [X] nor the old name appears,
            ' the user may still go on, and then NumericResult does not feed the result.
            If InStr(strCalculationFormular, "[X]", CompareMethod.Text) = 0 AndAlso InStr(strCalculationFormular, strOldFieldName, CompareMethod.Text) = 0 Then
                If MessageBox.Show("Please use [X] or [" & strOldFieldName & "] to present the TextResult/NumericResult Value in your calculation formula." & vbNewLine & "Do you want to continue without using NumericResult value in the calculation?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            End If

            ' txtNewFieldName already holds "[name]" after SimpleCheckInput, so this looks for the
            ' bracketed new name inside the formula.
            If InStr(strCalculationFormular, strNewFieldName, CompareMethod.Text) <> 0 Then
                MessageBox.Show("Please remove " & strNewFieldName & " from your calculation formula.", "User error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Removes every reference that is not a joined field, namely [X], the old name and
            ' [TextResult], so the brackets left over are only joined-field references. For
            ' example, with old name "Lead", "[X]*[Factor]" becomes "*[Factor]".
            strShortFormular = strCalculationFormular.Replace("[X]", "")
            strShortFormular = strShortFormular.Replace("[x]", "")
            strShortFormular = strShortFormular.Replace(strOldFieldName.ToUpper, "")
            strShortFormular = strShortFormular.Replace("[" & strOldFieldName.ToUpper & "]", "")
            strShortFormular = strShortFormular.Replace("[TextResult]", "")
            ' Counts the remaining "[" and "]". Both counters start at zero when no bracket is
            ' present. For example, "[a]+[b" gives 2 opens and 1 close and is refused.
            If InStr(strShortFormular, "[", CompareMethod.Text) > 0 Then
                intFoundOpen = 0
                For iIndex = 1 To Len(strShortFormular)
                    strSingleChar = Mid$(strShortFormular, iIndex, 1)
                    If strSingleChar = "[" Then
                        intFoundOpen += 1
                    End If
                Next
            End If
            If InStr(strShortFormular, "]", CompareMethod.Text) > 0 Then
                intFoundClose = 0
                For iIndex = 1 To Len(strShortFormular)
                    strSingleChar = Mid$(strShortFormular, iIndex, 1)
                    If strSingleChar = "]" Then
                        intFoundClose += 1
                    End If
                Next
            End If
            If intFoundOpen <> intFoundClose Then
                MessageBox.Show("The [ and ] number does not match in the calculation formula.", "User error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Character scan that collects the text between each "[" and the next "]". For
            ' example, "*[Factor]+[Ratio]" gives aVariables(1) = "Factor" and aVariables(2) =
            ' "Ratio". Slot 0 is never used, which is why the arrays are sized to the open count
            ' and indexed from 1.
            If InStr(strShortFormular, "[", CompareMethod.Text) > 0 Then
                ReDim aVariables(intFoundOpen)
                ReDim aValuesOfVar(intFoundOpen)
                i = 0
                blnContinue = False
                For iIndex = 1 To Len(strShortFormular)
                    strSingleChar = Mid$(strShortFormular, iIndex, 1)
                    If strSingleChar = "[" Then
                        i = i + 1
                        blnContinue = True
                    End If
                    If strSingleChar = "]" Then
                        blnContinue = False
                    End If

                    If blnContinue = True Then
                        If strSingleChar = "[" Or strSingleChar = "]" Then Continue For
                        aVariables(i) = aVariables(i) + strSingleChar
                    End If
                Next
            End If

            ' Each parsed name must match a calculation field, ignoring case. The flag stays True
            ' only when no field matches, and then the run stops. A matched name is renamed to
            ' "MaxOf" plus the name, the column alias produced by the temporary-table query.
            For i = 1 To intFoundOpen
                blnAllCalFiledsWereFound = True
                vtVariableToFind = aVariables(i)
                For intCalFields = 0 To lstCalFields.Items.Count - 1
                    If vtVariableToFind.ToUpper = lstCalFields.Items.Item(intCalFields).ToString.ToUpper Then
                        blnAllCalFiledsWereFound = False
                        aVariables(i) = "MaxOf" & vtVariableToFind
                    End If
                Next
                If blnAllCalFiledsWereFound = True Then
                    MessageBox.Show("Field [" & vtVariableToFind & "] in the calculation formular is not in the linked table." & vbNewLine & "Please use exactly the name shows in the joined fields list.", "User error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            Next
            'Finish parsing part
            Dim strTempTableName As String = "EPItblTemp_" & lblJoinTableName.Text
            g_objDbConnString.ConnectionFilePath = CurrentDatabasePath
            Dim strCon As String = g_objDbConnString.ConnectionString
            If TableExist(strTempTableName, CurrentDatabasePath) = True Then
                'must run a SQL to delete
                If RunQueryGeneral("DROP TABLE [" & strTempTableName & "]", strCon, "") = False Then Exit Sub
            End If

            Dim strOtherDBTableField As String = "[" & Me.lstJoinedFieldFromOtherTable.Items.Item(0).ToString & "]"
            Dim strSourceDBTableField As String = "[" & Me.lstJoinedFieldFromSource.Items.Item(0).ToString & "]"
            Dim strCalFieldsList As String = ""
            Dim strSELECTFieldsList As String = ""
            Dim strMAXFieldsList As String = ""
            ' With calculation fields A and B, this yields "MAX([A]) AS MaxOfA, MAX([B]) AS
            ' MaxOfB" for the temp query and "[MaxOfA], [MaxOfB]" for the joined select. It also
            ' turns "[A]*[X]" in the working formula into "[MaxOfA]*[X]".
            For i = 0 To lstCalFields.Items.Count - 1
                vtVariableToFind = lstCalFields.Items.Item(i).ToString
                If Len(strCalFieldsList) = 0 Then
                    strCalFieldsList = "[" & vtVariableToFind & "]"
                    strSELECTFieldsList = "MAX([" & vtVariableToFind & "]) AS MaxOf" & vtVariableToFind
                    strMAXFieldsList = "[MaxOf" & vtVariableToFind & "]"
                Else
                    strCalFieldsList = strCalFieldsList & ", " & "[" & vtVariableToFind & "]"
                    strSELECTFieldsList = strSELECTFieldsList & ", MAX([" & vtVariableToFind & "]) AS MaxOf" & vtVariableToFind
                    strMAXFieldsList = strMAXFieldsList & ", [MaxOf" & vtVariableToFind & "]"
                End If
                strLocalJoinedField = strLocalJoinedField.Replace("[" & lstCalFields.Items.Item(i).ToString & "]", "[MaxOf" & vtVariableToFind & "]")
            Next
            ' GROUP BY on the join field with MAX on each calculation field gives at most one row
            ' per key. That keeps the later LEFT JOIN from repeating source rows. The
            ' path-qualified FROM reads the table out of the external database file.
            strSqlStatement = "Select " & strOtherDBTableField & ", " & strSELECTFieldsList & " Into [" & strTempTableName & "]  FROM [" & txtLinkDBPath.Text & "].[" & lblJoinTableName.Text & "]  GROUP BY " & strOtherDBTableField

            Dim slqCon As New OleDbConnection(strCon)
            Dim adpCurrentTable As New OleDb.OleDbDataAdapter
            Dim dstWork As New DataSet
            Dim dttWork As DataTable

            Try
                adpCurrentTable.SelectCommand = New OleDbCommand(strSqlStatement, slqCon)
                slqCon.Open()
                dttWork = New DataTable
                ' Filling the adapter runs the SELECT ... INTO statement, which creates the
                ' temporary table in the current database.
                adpCurrentTable.Fill(dttWork)
                adpCurrentTable.Update(dttWork)
                slqCon.Close()
            Catch ex As Exception
                slqCon.Close()
                MessageBox.Show("Unable to open the database file." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End Try

            strOverAllSQLEach = "SELECT " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Location) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Unit) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Medium) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Modifier) & ", " & Me.InputDataTableName & "." & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & ", " & Me.InputDataTableName & ".QAFlag "
            ' The LEFT JOIN keeps every source row. Rows with no matching external key get Null
            ' MaxOf columns, which the row loop flags. Because SQL_Statement is replaced, the grid
            ' and the later save both work on this joined result.
            strSqlStatement = strOverAllSQLEach & ", " & strMAXFieldsList & " FROM " & Me.InputDataTableName & " LEFT JOIN " & strTempTableName & " ON [" & Me.InputDataTableName & "]." & strSourceDBTableField & " = [" & strTempTableName & "]." & strOtherDBTableField & " ORDER BY " & Me.InputDataTableName & ".QAFlag, " & Me.InputDataTableName & ".ID "
            SQL_Statement = strSqlStatement

            DataGridView1.DataSource = Nothing
            If FillOutDatagrid() = False Then Exit Sub
            DataGridView1.Refresh()

            Dim p As New Parser(MathParser.Mode.Rad)
            Dim intRowCount As Integer = dstShowResult.Tables("CurrentTable").Rows.Count
            Dim dr As DataRow = Nothing
            Try
                stpMessage.Style = StatusBarPanelStyle.OwnerDraw
                ProgressBar1.Visible = True
                StatusBar1.Refresh()
                Me.Cursor = Cursors.WaitCursor
                ' The maximum is 1.2 times the row count, converted to Integer. For 100 rows it is
                ' 120, and after the loop the bar is set to 108 and stepped once more.
                ProgressBar1.Maximum = intRowCount * 1.2
                ProgressBar1.Step = 1
                Dim intTotalChangedRecords As Integer = 0
                ' Strips the brackets SimpleCheckInput put around the new name, so "[Total]" is
                ' stored as "Total".
                strNewFieldName = Mid(strNewFieldName, 2, Len(strNewFieldName) - 2)
                Dim strDBTableFieldName As String = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)
                ' For each row, the MaxOf placeholders are replaced with that row's values, the
                ' Parameter column is renamed, and [X] is replaced with the row's NumericResult
                ' before evaluation. For example, "[X]*[MaxOfFactor]" with NumericResult 2.5 and
                ' MaxOfFactor 4 becomes "2.5*4", which evaluates to 10 and stays 10 at precision
                ' 2.
                For i = 0 To intRowCount - 1
                    Try
                        dr = dstShowResult.Tables("CurrentTable").Rows(i)
                        strNewFormular = strLocalJoinedField
                        If intFoundOpen >= 1 Then
                            'Get Variable results and replace with the values
                            For iIndex = 1 To intFoundOpen
                                ' A Null or empty joined value marks the row "vtSysError0" and
                                ' leaves the row's Try. The Finally still advances the progress
                                ' bar, and the Parameter name is not changed.
                                If dr.Item(aVariables(iIndex)) Is DBNull.Value Then
                                    dr.Item("QAFlag") = "vtSysError0"
                                    Exit Try
                                End If
                                If Len(dr.Item(aVariables(iIndex))) = 0 Then
                                    dr.Item("QAFlag") = "vtSysError0"
                                    Exit Try
                                End If
                                aValuesOfVar(iIndex) = CStr(dr.Item(aVariables(iIndex)))
                                strNewFormular = strNewFormular.Replace("[" & aVariables(iIndex) & "]", aValuesOfVar(iIndex))
                            Next
                        End If
                        ' The rename happens before the NumericResult checks, so rows with a Null,
                        ' empty or zero NumericResult still get the new parameter name but keep
                        ' their old values.
                        dr.Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter)) = strNewFieldName
                        Try
                            If dr.Item(strDBTableFieldName) Is DBNull.Value Then
                                Continue For
                            End If
                            If Len(dr.Item(strDBTableFieldName)) = 0 Then
                                Continue For
                            End If
                            ' Zero values are skipped, so they are neither evaluated nor counted
                            ' as changed.
                            If CDbl(dr.Item(strDBTableFieldName)) <> 0 Then
                                strCalculationFormular = CStr(dr.Item(strDBTableFieldName))
                                strNewFormular = strNewFormular.Replace("[X]", strCalculationFormular)
                                strNewFormular = strNewFormular.Replace("[x]", strCalculationFormular)
                                ' Evaluate returns False when the parser cannot handle the text,
                                ' for example when a bracket reference was left unreplaced. Such
                                ' rows are flagged and keep their old result values.
                                If p.Evaluate(strNewFormular) Then
                                    ' Math.Round rounds halves to even, so 2.5 at 0 digits gives
                                    ' 2. Digits outside 0 to 15 are refused before the run.
                                    dblAverage = Math.Round(p.Result, intPrecision)
                                    ' The rounded result goes into NumericResult and
                                    ' GraphicResult, and its string form into TextResult. These
                                    ' are the same columns the closing update writes back.
                                    dr.Item(strDBTableFieldName) = dblAverage
                                    dr.Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = dblAverage
                                    dr.Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = CStr(dblAverage)
                                    intTotalChangedRecords = intTotalChangedRecords + 1
                                Else
                                    dr.Item("QAFlag") = "vtSysError0"
                                    Continue For
                                End If
                            End If
                        Catch ex As Exception
                            ' Errors inside the numeric part skip the row without a flag. Only
                            ' errors outside it set "vtSysError0".
                            Continue For
                        End Try

                    Catch ex As Exception
                        dr.Item("QAFlag") = "vtSysError0"
                    Finally
                        ProgressBar1.Value = i
                        ProgressBar1.PerformStep()
                    End Try
                Next i

                DataGridView1.Refresh()
                ProgressBar1.Value = ProgressBar1.Maximum * 0.9
                ProgressBar1.PerformStep()
                Me.Cursor = Cursors.Default
                Me.UpdatesDescription = " - Totally " & CStr(intTotalChangedRecords) & " records were modified from [" & lblOldName.Text & "] To " & txtNewFieldName.Text & " by " & txtFormular.Text
                stpMessage.Style = StatusBarPanelStyle.Text
                stpMessage.Text = UpdatesDescription
                StatusBar1.Refresh()
                ' Disabling Create keeps a second run from renaming the already-renamed rows and
                ' applying the formula again to results already computed.
                btnCreate.Enabled = False
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Me.Cursor = Cursors.Default
                ProgressBar1.Visible = False
            End Try
            Me.UpdatedChanges = True
            blnChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a connection, loads both the schema and the data for SQL_Statement into
    ''' "CurrentTable", binds the grid to its default view and reads the old parameter name from the
    ''' first row. Returns False, after closing the connection and showing the SQL, on any failure.
    ''' A query with no rows also fails, because Rows(0) throws.
    ''' </summary>
    Private Function FillOutDatagrid() As Boolean
        Dim connectionString As [String]
        g_objDbConnString.ConnectionFilePath = CurrentDatabasePath
        connectionString = g_objDbConnString.ConnectionString

        Try
            cnnDb = New OleDbConnection(connectionString)
            cnnDb.Open()
            Me.adpCurrentTable.SelectCommand = New OleDb.OleDbCommand(SQL_Statement, Me.cnnDb)
            Me.dstShowResult.Clear()
            ' Clearing the tables, and not just their rows, lets the schema follow the new query.
            ' Create's joined query adds MaxOf columns that the first query did not have.
            Me.dstShowResult.Tables.Clear()
            Me.adpCurrentTable.FillSchema(Me.dstShowResult, SchemaType.Source, "CurrentTable") 'entire schema is missing otherwise
            Me.adpCurrentTable.Fill(Me.dstShowResult, "CurrentTable")
            ' Makes lookups and DefaultView sorting and filtering on this table ignore case.
            Me.dstShowResult.CaseSensitive = False
            Dim dvCurrentView As DataView
            dvCurrentView = Me.dstShowResult.Tables("CurrentTable").DefaultView
            DataGridView1.DataSource = dvCurrentView
            intTotalRows = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            ' Fills lblOldName from the Parameter column of the first row. The formula helpers and
            ' ApplySetup depend on this label.
            lblOldName.Text = Me.dstShowResult.Tables("CurrentTable").Rows(0).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter)).ToString
            InsertMessage(" Showing Records: " & CStr(intTotalRows), False)
            StatusBar1.Refresh()
            cnnDb.Close()
            FillOutDatagrid = True
        Catch ex As Exception
            If cnnDb IsNot Nothing Then cnnDb.Close()
            MessageBox.Show(Err.Description & vbNewLine & SQL_Statement, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FillOutDatagrid = False
        End Try

    End Function

    ''' <summary>
    ''' Loads a setup XML chosen by the user and applies it to the controls. A successful load also
    ''' records the file as the calculation auto-pilot path, so the next Load of this form applies
    ''' it again.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open create new parameter Setup file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim strGivenPath As String = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                If Not System.IO.File.Exists(strGivenPath) Then Exit Sub
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                If Not OpenCalculationSetup(strGivenPath) = True Then Exit Sub
                ApplySetup()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function OpenCalculationSetup(ByVal strGivenPath As String) As Boolean
        Try
            ' Reads the file into the form-level aValidValueList, replacing the setup held so far.
            ' The auto-pilot globals change only when this read succeeds.
            If OpenValidValueListTemplate(strGivenPath, aValidValueList, False) = False Then Return False
            g_CalculationAutoPilot.Enabled = True
            g_CalculationAutoPilot.AutoPilotName = "Calculation"
            g_CalculationAutoPilot.AutoPilotPath = strGivenPath

            OpenCalculationSetup = True
        Catch ex As Exception
            MessageBox.Show("Open file failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            OpenCalculationSetup = False
        End Try

    End Function

    ''' <summary>
    ''' Requires a join field, an external path and a new name before it offers the dialog. A
    ''' successful save also makes the file the auto-pilot setup.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If lstJoinedFieldFromOtherTable.Items.Count = 0 Or Len(txtLinkDBPath.Text) = 0 Or Len(txtNewFieldName.Text) = 0 Then
            MessageBox.Show("The current Setup is not complete.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        With SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the current Setup As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        Try
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim strNewPath As String = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                ' ScanSetup rebuilds aValidValueList from the controls first, so the saved file
                ' always reflects what is on screen.
                If ScanSetup() AndAlso SaveValidValueListCollection(aValidValueList, True, strNewPath) Then
                    MessageBox.Show("Current Calculation setup was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    stpMessage.Style = StatusBarPanelStyle.Text
                    stpMessage.Text = "Calculation setup was saved as " & strNewPath
                    g_CalculationAutoPilot.Enabled = True
                    g_CalculationAutoPilot.AutoPilotName = "Calculation"
                    g_CalculationAutoPilot.AutoPilotPath = strNewPath
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies each saved entry into the control named by its FieldName. The comparisons ignore
    ''' case, because of Option Compare Text. Only the join table label and the two other-table
    ''' lists are reset first; source join and calculation-field entries are appended to whatever
    ''' those lists already hold. An empty setup leaves every control untouched.
    ''' </summary>
    Private Sub ApplySetup()
        Try
            Dim i As Integer
            If aValidValueList.Count = 0 Then Exit Sub
            lblJoinTableName.Text = ""
            lstAllFieldsFromOtherTable.Items.Clear()
            lstJoinedFieldFromOtherTable.Items.Clear()
            For i = 0 To aValidValueList.Count - 1
                If aValidValueList.Item(i).FieldName = "ExtDBPath" Then
                    txtLinkDBPath.Text = CStr(aValidValueList.Item(i).FieldValidValue)
                End If
                If aValidValueList.Item(i).FieldName = "ExtDBTableName" Then
                    lblJoinTableName.Text = CStr(aValidValueList.Item(i).FieldValidValue)
                End If
                ' A saved old name that differs from the loaded data only marks the label. On a
                ' match the marker is cleared and the saved spelling is shown.
                If aValidValueList.Item(i).FieldName = "OldParameterName" Then
                    If aValidValueList.Item(i).FieldValidValue.toupper <> lblOldName.Text.ToUpper Then
                        ErrorProvider1.SetError(lblOldName, "The name is not matching")
                    Else
                        ErrorProvider1.SetError(lblOldName, "")
                        lblOldName.Text = CStr(aValidValueList.Item(i).FieldValidValue)
                    End If
                End If
                If aValidValueList.Item(i).FieldName = "NewParameterName" Then
                    txtNewFieldName.Text = CStr(aValidValueList.Item(i).FieldValidValue)
                End If
                If aValidValueList.Item(i).FieldName = "Precision" Then
                    txtPrecision.Text = CStr(aValidValueList.Item(i).FieldValidValue)
                End If
                If aValidValueList.Item(i).FieldName = "CalculationSetup" Then
                    txtFormular.Text = CStr(aValidValueList.Item(i).FieldValidValue)
                End If
                If aValidValueList.Item(i).FieldName = "AllFieldNames" Then
                    ' The entry objects themselves are added to the lists, not strings. Later code
                    ' reads FieldTableName from them and calls ToString on them for the field
                    ' name.
                    lstAllFieldsFromOtherTable.Items.Add(aValidValueList.Item(i))
                End If
                If aValidValueList.Item(i).FieldName = "JoinedField" Then
                    lstJoinedFieldFromOtherTable.Items.Add(aValidValueList.Item(i))
                End If
                If aValidValueList.Item(i).FieldName = "LocalJoinedField" Then
                    lstJoinedFieldFromSource.Items.Add(aValidValueList.Item(i))
                End If
                If aValidValueList.Item(i).FieldName = "CalculationField" Then
                    lstCalFields.Items.Add(aValidValueList.Item(i))
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds aValidValueList from the controls. Five single-value entries come first, then one
    ''' entry per item of the all-fields, source-join, other-join and calculation-field lists. Every
    ''' entry uses table name "NewParameterSetup", and the FieldName tells ApplySetup which control
    ''' it belongs to.
    ''' </summary>
    Private Function ScanSetup() As Boolean

        Try
            Dim i As Integer
            Dim ValCheck As EltaTix.clsValidValueList
            aValidValueList.Clear()
            ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "ExtDBPath", "", "", "", False)
            ValCheck.FieldValidValue = txtLinkDBPath.Text
            aValidValueList.Add(ValCheck)
            ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "ExtDBTableName", "", "", "", False)
            ValCheck.FieldValidValue = lblJoinTableName.Text
            aValidValueList.Add(ValCheck)
            ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "NewParameterName", "", "", "", False)
            ValCheck.FieldValidValue = txtNewFieldName.Text
            aValidValueList.Add(ValCheck)
            ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "Precision", "", "", "", False)
            ValCheck.FieldValidValue = txtPrecision.Text
            aValidValueList.Add(ValCheck)
            ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "CalculationSetup", "", "", "", False)
            ValCheck.FieldValidValue = txtFormular.Text
            aValidValueList.Add(ValCheck)
            For i = 0 To Me.lstAllFieldsFromOtherTable.Items.Count - 1
                ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "AllFieldNames", "", "", "", False)
                ValCheck.FieldValidValue = Me.lstAllFieldsFromOtherTable.Items.Item(i).ToString
                aValidValueList.Add(ValCheck)
            Next
            For i = 0 To Me.lstJoinedFieldFromSource.Items.Count - 1
                ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "LocalJoinedField", "", "", "", False)
                ValCheck.FieldValidValue = Me.lstJoinedFieldFromSource.Items.Item(i).ToString
                aValidValueList.Add(ValCheck)
            Next
            For i = 0 To Me.lstJoinedFieldFromOtherTable.Items.Count - 1
                ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "JoinedField", "", "", "", False)
                ValCheck.FieldValidValue = Me.lstJoinedFieldFromOtherTable.Items.Item(i).ToString
                aValidValueList.Add(ValCheck)
            Next
            For i = 0 To Me.lstCalFields.Items.Count - 1
                ValCheck = New EltaTix.clsValidValueList("NewParameterSetup", "CalculationField", "", "", "", False)
                ValCheck.FieldValidValue = Me.lstCalFields.Items.Item(i).ToString
                aValidValueList.Add(ValCheck)
            Next

            ScanSetup = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ScanSetup = False
        End Try
    End Function

    ''' <summary>
    ''' Picks an external Access file and a table from it through frmOpenTableSelectFields. The
    ''' current source table itself is refused, and picking the same file and table again does
    ''' nothing. The previous path and table are kept in the controls' Tag so they can be restored
    ''' if loading the new field list fails.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Try
            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Access Database"
                .Filter = "Access Database file (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If (OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK) Then Exit Sub
            Dim strDataPath As String = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            If Not System.IO.File.Exists(strDataPath) Then
                MessageBox.Show("The database path is invalid", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            'Call form to get table and field list
            Dim frmShowTable_Structure As New frmOpenTableSelectFields
            frmShowTable_Structure.extDatabasePath = strDataPath
            frmShowTable_Structure.ShowDialog()
            If Len(frmShowTable_Structure.SelectedTableName) = 0 Then Exit Sub
            If strDataPath.ToUpper = Me.CurrentDatabasePath.ToUpper AndAlso frmShowTable_Structure.SelectedTableName.ToUpper = Me.InputDataTableName.ToUpper Then
                MessageBox.Show("The join database table is the same as selected database table.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If txtLinkDBPath.Text.ToUpper = strDataPath.ToUpper AndAlso lblJoinTableName.Text.ToUpper = frmShowTable_Structure.SelectedTableName.ToUpper Then Exit Sub
            ' Runs before the new values are set, so the rollback below restores only the path and
            ' table name, not the cleared join and calculation lists.
            ClearParticalInputs()
            txtLinkDBPath.Tag = txtLinkDBPath.Text
            txtLinkDBPath.Text = strDataPath
            lblJoinTableName.Tag = lblJoinTableName.Text
            lblJoinTableName.Text = frmShowTable_Structure.SelectedTableName
            If RefreshWhenTableChanged() = False Then
                'error occured
                txtLinkDBPath.Text = CStr(txtLinkDBPath.Tag)
                lblJoinTableName.Text = CStr(lblJoinTableName.Tag)
            End If

        Catch ex As Exception
            MessageBox.Show("Open file failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
    ''' <summary>
    ''' Resets all join inputs, including the external path, new name and field list. It then calls
    ''' ClearParticalInputs for the join, calculation and formula parts.
    ''' </summary>
    Private Sub ClearAllInputs()
        Try
            ErrorProvider1.SetError(Me.lblOldName, "")
            Me.txtLinkDBPath.Text = ""
            txtNewFieldName.Text = ""
            Me.lstAllFieldsFromOtherTable.Items.Clear()
            ClearParticalInputs()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ClearParticalInputs()
        Try
            Me.lstJoinedFieldFromOtherTable.Items.Clear()
            Me.lstCalFields.Items.Clear()
            txtFormular.Text = ""

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the field names of the selected external table into lstAllFieldsFromOtherTable. The
    ''' list is cleared only after the field lookup succeeds, so a failure leaves the old list
    ''' shown. The local aValidValueList hides the form-level setup list, which this method does not
    ''' touch.
    ''' </summary>
    Private Function RefreshWhenTableChanged() As Boolean
        Try
            If Not System.IO.File.Exists(Me.txtLinkDBPath.Text) Then Return False
            Dim aValidValueList As ArrayList
            Dim i As Integer
            Dim objEpiTempDatabase As New EltaTix.clsEpiphinyDataset

            objEpiTempDatabase.InitializeAll()
            objEpiTempDatabase.ConnectionTypeIndex = 0
            objEpiTempDatabase.EpiAccessDatabase.ConnectionFilePath = Me.txtLinkDBPath.Text
            'Call database to get list of fields
            aValidValueList = New ArrayList
            If GetFieldsNameFromDatabaseAndMakeVVLArray(objEpiTempDatabase, Me.lblJoinTableName.Text, aValidValueList, True) = False Then Return False
            lstAllFieldsFromOtherTable.Items.Clear()

            For i = 0 To aValidValueList.Count - 1
                lstAllFieldsFromOtherTable.Items.Add(aValidValueList.Item(i))
            Next

            RefreshWhenTableChanged = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            RefreshWhenTableChanged = False
        End Try
    End Function

    ''' <summary>
    ''' Keeps at most one join field: an existing entry is replaced by the selected one, which also
    ''' clears any "value changed" marker.
    ''' </summary>
    Private Sub btnJoin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJoin.Click

        Try
            If Me.lstAllFieldsFromOtherTable.SelectedIndex = -1 Then Exit Sub
            If lstJoinedFieldFromOtherTable.Items.Count = 1 Then
                lstJoinedFieldFromOtherTable.Items.Clear()
            End If
            lstJoinedFieldFromOtherTable.Items.Add(Me.lstAllFieldsFromOtherTable.SelectedItem)
            ErrorProvider1.SetError(lstJoinedFieldFromOtherTable, "")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnJoinSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJoinSource.Click

        Try
            If Me.lstSourceFields.SelectedIndex = -1 Then Exit Sub
            If lstJoinedFieldFromSource.Items.Count = 1 Then
                lstJoinedFieldFromSource.Items.Clear()
            End If
            lstJoinedFieldFromSource.Items.Add(Me.lstSourceFields.SelectedItem)
            ErrorProvider1.SetError(lstJoinedFieldFromSource, "")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Adds the selected external field to the calculation list unless SimplySameAs reports a match
    ''' with any item already there.
    ''' </summary>
    Private Sub btnAddCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCal.Click

        Dim i As Integer
        Try
            Dim blnCanBeAdded As Boolean
            If Me.lstAllFieldsFromOtherTable.SelectedIndex = -1 Then Exit Sub
            blnCanBeAdded = True
            If lstCalFields.Items.Count > 0 Then
                For i = 0 To lstCalFields.Items.Count - 1
                    If Me.lstAllFieldsFromOtherTable.SelectedItem.SimplySameAs(lstCalFields.Items.Item(i)) Then
                        blnCanBeAdded = False
                        Exit For
                    End If
                Next
            End If
            If blnCanBeAdded = True Then
                lstCalFields.Items.Add(Me.lstAllFieldsFromOtherTable.SelectedItem)
            End If
            ErrorProvider1.SetError(lstCalFields, "")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstJoinedFieldFromSource_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstJoinedFieldFromSource.KeyDown

        Try
            If Me.lstJoinedFieldFromSource.SelectedIndex = -1 Then Exit Sub
            If Me.lstJoinedFieldFromSource.Items.Count = 0 Then Exit Sub
            If e.KeyCode = Keys.Delete Then
                Me.lstJoinedFieldFromSource.Items.RemoveAt(Me.lstJoinedFieldFromSource.SelectedIndex)
                ErrorProvider1.SetError(lstJoinedFieldFromSource, "")

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lstJoinedFieldFromOtherTable_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstJoinedFieldFromOtherTable.KeyDown
        Try
            If Me.lstJoinedFieldFromOtherTable.SelectedIndex = -1 Then Exit Sub
            If Me.lstJoinedFieldFromOtherTable.Items.Count = 0 Then Exit Sub
            If e.KeyCode = Keys.Delete Then
                Me.lstJoinedFieldFromOtherTable.Items.RemoveAt(Me.lstJoinedFieldFromOtherTable.SelectedIndex)
                ErrorProvider1.SetError(lstJoinedFieldFromOtherTable, "")

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub lstCalFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstCalFields.KeyDown
        Try
            If Me.lstCalFields.SelectedIndex = -1 Then Exit Sub
            If Me.lstCalFields.Items.Count = 0 Then Exit Sub
            If e.KeyCode = Keys.Delete Then
                Me.lstCalFields.Items.RemoveAt(Me.lstCalFields.SelectedIndex)
                ErrorProvider1.SetError(lstCalFields, "")
                ' Reselects the first item after a delete, so repeated Delete presses keep
                ' removing items.
                If Me.lstCalFields.Items.Count > 0 Then
                    Me.lstCalFields.SelectedIndex = 0
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtFormular_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFormular.DoubleClick
        SimpleCheckInput()
    End Sub

    Private Sub txtNewFieldName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNewFieldName.DoubleClick
        SimpleCheckInput()
    End Sub

    ''' <summary>
    ''' Normalizes both text boxes and updates strReadyInput. The new name loses every bracket and
    ''' doubled quote and is wrapped in one pair of brackets: " [Total ]" becomes "[Total]". The
    ''' formula loses spaces next to brackets and every "=". With old name "Lead", "= [Lead] * 2"
    ''' becomes "[Lead]* 2", and strReadyInput becomes "[X]* 2". An empty formula leaves
    ''' strReadyInput unchanged.
    ''' </summary>
    Private Sub SimpleCheckInput()
        Try
            Dim strCalculationFormular As String
            If Len(txtNewFieldName.Text) <> 0 Then
                strCalculationFormular = txtNewFieldName.Text
                strCalculationFormular = strCalculationFormular.Replace("""""", "")
                strCalculationFormular = strCalculationFormular.Replace(" [", "")
                strCalculationFormular = strCalculationFormular.Replace("[ ", "")
                strCalculationFormular = strCalculationFormular.Replace("[", "")
                strCalculationFormular = strCalculationFormular.Replace("] ", "")
                strCalculationFormular = strCalculationFormular.Replace(" ]", "")
                strCalculationFormular = strCalculationFormular.Replace("]", "")
                strCalculationFormular = "[" & strCalculationFormular & "]"
                txtNewFieldName.Text = strCalculationFormular
            End If
            If Len(txtFormular.Text) = 0 Then Exit Sub
            strCalculationFormular = txtFormular.Text
            strCalculationFormular = strCalculationFormular.Replace(" [", "[")
            strCalculationFormular = strCalculationFormular.Replace("[ ", "[")
            strCalculationFormular = strCalculationFormular.Replace(" ]", "]")
            strCalculationFormular = strCalculationFormular.Replace("] ", "]")
            strCalculationFormular = strCalculationFormular.Replace(" =", "")
            strCalculationFormular = strCalculationFormular.Replace("= ", "")
            strCalculationFormular = strCalculationFormular.Replace("=", "")
            txtFormular.Text = strCalculationFormular
            strReadyInput = strCalculationFormular.Replace("[" & lblOldName.Text & "]", "[X]")
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lstCalFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstCalFields.DoubleClick
        Try
            If Me.lstCalFields.SelectedIndex = -1 Then Exit Sub
            If Me.lstCalFields.Items.Count = 0 Then Exit Sub

            SimpleCheckInput()
            ' A field from the local table is appended as "[table].[field]", and any other field
            ' as "[field]". Create treats the whole bracketed text of each reference as one
            ' variable name.
            If Me.lstCalFields.SelectedItem.FieldTableName.ToString.ToLower = lblLocalTableName.Text.ToLower Then

                txtFormular.Text = txtFormular.Text & " [" & lblLocalTableName.Text & "].[" & Me.lstCalFields.SelectedItem.ToString & "]"
            Else
                txtFormular.Text = txtFormular.Text & " [" & Me.lstCalFields.SelectedItem.ToString & "]"
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lblOldName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOldName.DoubleClick

        If Len(lblOldName.Text) = 0 Then
            Exit Sub
        End If

        SimpleCheckInput()

        ' Appends the bracketed old name. The next SimpleCheckInput turns it into [X] in
        ' strReadyInput.
        txtFormular.Text = txtFormular.Text & " [" & lblOldName.Text & "] "

    End Sub

    Private Sub txtFormular_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFormular.DragEnter
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Move Else e.Effect = DragDropEffects.None
    End Sub

    ''' <summary>
    ''' Normalizes the existing formula first, then appends the dropped text, adding brackets unless
    ''' it already starts with "[" and ends with "]".
    ''' </summary>
    Private Sub txtFormular_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFormular.DragDrop

        SimpleCheckInput()
        Dim strDropped As String = e.Data.GetData(DataFormats.Text).ToString
        If Not (strDropped.StartsWith("[") AndAlso strDropped.EndsWith("]")) Then strDropped = "[" & strDropped & "]"
        txtFormular.Text = txtFormular.Text & " " & strDropped

    End Sub

    ''' <summary>
    ''' The first block selects the item under the pointer, or the last item when the click lands
    ''' below the list. A double click skips the drag so the DoubleClick handler can append the
    ''' field. Otherwise the drag carries the field name, bracketed when it contains a space.
    ''' </summary>
    Private Sub lstCalFields_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstCalFields.MouseDown

        Try

            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))

            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If

        Catch ex As Exception

        End Try

        Try

            If Me.lstCalFields.SelectedIndex = -1 Then
                Exit Sub
            End If

            If e.Clicks = 2 Then
                Exit Sub
            End If

            Dim strSource As String = Me.lstCalFields.Items.Item(Me.lstCalFields.SelectedIndex).ToString

            If InStr(strSource, " ", CompareMethod.Text) <> 0 Then
                strSource = "[" & strSource & "]"
            End If

            SimpleCheckInput()
            Me.lstCalFields.DoDragDrop(strSource, DragDropEffects.Move)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Selects the item under the pointer, or the last item when the click misses every item.
    ''' sender is late-bound, and any error is ignored.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.MouseEventArgs) _
         Handles lstSourceFields.MouseDown, lstJoinedFieldFromOtherTable.MouseDown, lstAllFieldsFromOtherTable.MouseDown, lstJoinedFieldFromSource.MouseDown

        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))

            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs only while the message panel is owner-drawn, which Create sets during a run. It
    ''' stretches the progress bar over the panel's bounds.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is Me.stpMessage Then
            Dim myRect As Rectangle = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            Me.ProgressBar1.Bounds = myRect
        End If
    End Sub


    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is Me.stpBack Then
            ShowLastMessage()
        End If

        If e.StatusBarPanel Is Me.stpNext Then
            ShowNextMessage()
        End If

        If e.StatusBarPanel Is Me.stpOptions Then
        End If

        If e.StatusBarPanel Is Me.stpMessage Then
        End If
        If e.StatusBarPanel Is Me.stpFront Then
        End If
    End Sub

    ''' <summary>
    ''' Writes into the ring and shows the message. When the count passes 49 it wraps: a count of 50
    ''' gives (50 Mod 49) - 1 = 0, so the 51st message overwrites slot 0. Error messages get a
    ''' running "Error (n): " prefix.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs, 1) Then
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs, 1)) - 1
        End If

        If blnIsItAError = True Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & CStr(intErrMsgCount) & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount

        intAllMsgCount = intAllMsgCount + 1

    End Sub

    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 49. It stops at an unused or empty slot, so only
    ''' stored messages are shown.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim LastIndex As Integer
        LastIndex = intMsgIndex
        If LastIndex = 0 Then
            LastIndex = UBound(strAllMsgs, 1)
        Else
            LastIndex = LastIndex - 1
        End If

        If strAllMsgs(LastIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(LastIndex)) = 0 Then Exit Sub
        stpMessage.Text = strAllMsgs(LastIndex)
        intMsgIndex = LastIndex
    End Sub

    ''' <summary>
    ''' Steps forward one slot, wrapping from 49 to 0, and stops at an unused or empty slot as
    ''' ShowLastMessage does.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim LastIndex As Integer
        LastIndex = intMsgIndex
        If LastIndex = UBound(strAllMsgs, 1) Then
            LastIndex = 0
        Else
            LastIndex = LastIndex + 1
        End If

        If strAllMsgs(LastIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(LastIndex)) = 0 Then Exit Sub
        stpMessage.Text = strAllMsgs(LastIndex)
        intMsgIndex = LastIndex
    End Sub

    ''' <summary>
    ''' Typing in a field clears the "value changed" marker that CompareToLastSetup or the join
    ''' buttons may have set. The three handlers below do the same for their own boxes.
    ''' </summary>
    Private Sub txtLinkDBPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLinkDBPath.TextChanged
        ErrorProvider1.SetError(txtLinkDBPath, "")
    End Sub

    Private Sub txtFormular_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFormular.TextChanged
        ErrorProvider1.SetError(txtFormular, "")
    End Sub

    Private Sub txtNewFieldName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewFieldName.TextChanged
        ErrorProvider1.SetError(txtNewFieldName, "")
    End Sub

    Private Sub txtPrecision_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrecision.TextChanged
        ErrorProvider1.SetError(txtPrecision, "")
    End Sub

End Class
