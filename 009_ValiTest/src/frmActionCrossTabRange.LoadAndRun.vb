' Loads a crosstab Excel range and lets the user map its row headers, column headers and data
' block to fixed fields, then appends every queued file into an internal database. Load opens the
' example sheet into three shared tables and splits the three ranges into their text boxes. The OK
' button then runs CheckAndGo, PostScan and the template copy, appends each file in
' g_aAllToDoFiles, saves the setup as XML and shows the report form. The dimension fields filled
' by the two Excel readers are what CheckAndGo compares. Option Compare Text makes the plain "="
' and Select Case string tests here case-insensitive.
Option Compare Text
Imports System.IO
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Partial Public Class frmActionCrossTabRange
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Load sets this to False and only the Back button sets it to True, so after the form closes
    ''' it tells whether the user asked to return to the pre-open window.
    ''' </summary>
    Public Property CloseAndBack() As Boolean
        Get
            Return m_blnGoBack
        End Get
        Set(ByVal Value As Boolean)
            m_blnGoBack = Value
        End Set
    End Property
    ''' <summary>
    ''' Load sets this to False, and it becomes True only when the report dialog closes without
    ''' asking to go back.
    ''' </summary>
    Public Property OpenSuccessful() As Boolean
        Get
            Return m_blnSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccess = Value
        End Set
    End Property

    ''' <summary>
    ''' Load opens this file with OpenExcelFile, and btnOK_Click puts it in the source text given to
    ''' the report form.
    ''' </summary>
    Public Property SelectedExampleFilePath() As String
        Get
            Return m_strExampleFilePath
        End Get
        Set(ByVal Value As String)
            m_strExampleFilePath = Value
        End Set
    End Property
    ''' <summary>
    ''' This is the sheet name that is put in front of "$" in each Excel query, so it must not carry
    ''' its own "$".
    ''' </summary>
    Public Property SelectedDataName() As String
        Get
            Return m_strSelectedDataName
        End Get
        Set(ByVal Value As String)
            m_strSelectedDataName = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores a category, not the extension it is given, and Load and btnOK_Click go
    ''' ahead only when that category is "Excel".
    ''' </summary>
    Public Property SelectedFileType() As String
        Get
            Return m_strSelectedFileType
        End Get
        Set(ByVal Value As String)
            ' For example, ".xlsx" maps to "Excel" and ".xlsm" falls through to "Unknown", which
            ' Load then rejects as an invalid format.
            Select Case Value.ToUpper
                Case ".MDB", ".MDE", ".ACCDB"
                    m_strSelectedFileType = "Access"
                Case ".XLS", ".XLSX"
                    m_strSelectedFileType = "Excel"
                Case ".TXT"
                    m_strSelectedFileType = "Text"
                Case ".CSV"
                    m_strSelectedFileType = "CSV"
                Case ".XML"
                    m_strSelectedFileType = "XML"
                Case Else
                    m_strSelectedFileType = "Unknown"
            End Select
        End Set
    End Property

    '//If user just want to open another file directly - need to save this memo after leaving and ...
    Public Property MemoToSaveAndPass() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    ''' <summary>
    ''' btnOK_Click sets this from the copied template database, and each AppendCrossTabExcelFile
    ''' call writes into that path.
    ''' </summary>
    Public Property InternalDatabasePath() As String
        Get
            Return m_strInternalDBpath
        End Get
        Set(ByVal Value As String)
            m_strInternalDBpath = Value
        End Set
    End Property

    Public Property SelectedRange() As String
        Get
            Return m_strSelectRange
        End Get
        Set(ByVal Value As String)
            m_strSelectRange = Value
        End Set
    End Property

    ''' <summary>
    ''' Each of the three range strings is expected in the form "A7:C80". The colon lets Load split
    ''' it into two text boxes, and the whole string goes into the query after "Sheet$".
    ''' </summary>
    Public Property SelectedRangeColumn() As String
        Get
            Return m_strSelectRangeC
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeC = Value
        End Set
    End Property

    Public Property SelectedRangeRow() As String
        Get
            Return m_strSelectRangeR
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeR = Value
        End Set
    End Property

    Public Property SelectedRangeData() As String
        Get
            Return m_strSelectRangeD
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeD = Value
        End Set
    End Property

    ''' <summary>
    ''' Initialisation runs first, so the global setup is in place before the example file is read.
    ''' Only the Excel path fills the shared tables and dimension counts that later steps depend on.
    ''' </summary>
    Private Sub frmCrossTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Integer
            Dim strHeaderXMLFile As String

            ' When the form is hosted from outside, the product name and configuration come from
            ' the outside template instead of the standalone SystemInitialize.
            If g_blnOpenAsDll Then
                EPI_ProductName_VT = "EPIPHINY"
                SystemInitializeFromOutside(g_strOutsideCallConfugyrationTemplate)
            Else
                EPI_ProductName_VT = "ValiTest"
                SystemInitialize()
            End If

            OpenSuccessful = False
            CloseAndBack = False

            ' Any category but "Excel" ends Load here, so the status bar, range boxes and field
            ' list are never filled.
            Select Case SelectedFileType 'Database File format is decided when previous file is selected on preopen window
                Case "Excel"
                    OpenExcelFile(SelectedExampleFilePath, SelectedDataName)
                Case Else
                    MessageBox.Show("Invalid file format." & ControlChars.CrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
            End Select

            '///Status bar part
            StatusBar1.Controls.Add(ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            InsertMessage("Please specify the three critical elements in the Crosstab data: SampleDate, SampleLocation and Parameter", False)

            ' InStr finds the colon, and Mid takes the text on each side of it, so "A7:C80" gives
            ' "A7" and "C80". A range with no colon gives a length of -1, which Mid rejects, and
            ' Load then drops to its Catch.
            txtC1.Text = VB.Mid(SelectedRangeColumn, 1, (InStr(SelectedRangeColumn, ":")) - 1)
            txtC2.Text = VB.Mid(SelectedRangeColumn, (InStr(SelectedRangeColumn, ":")) + 1)
            txtR1.Text = VB.Mid(SelectedRangeRow, 1, (InStr(SelectedRangeRow, ":")) - 1)
            txtR2.Text = VB.Mid(SelectedRangeRow, (InStr(SelectedRangeRow, ":")) + 1)
            txtD1.Text = VB.Mid(SelectedRangeData, 1, (InStr(SelectedRangeData, ":")) - 1)
            txtD2.Text = VB.Mid(SelectedRangeData, (InStr(SelectedRangeData, ":")) + 1)

            ' The loop starts at index 1, so element 0 of astrFixedFieldName is never listed.
            For i = 1 To astrFixedFieldName.GetUpperBound(0)
                lstFieldsAll.Items.Add(astrFixedFieldName(i))
            Next i

            '//ReDefine the AutoPilot field setup as GREEN - save time and enable further changes after Scan
            If g_RunAutoPilot.Enabled AndAlso g_HeaderAutoPilot.Enabled Then
                ' Without the AutoPilot file, the AutoPilot setup is skipped and Load carries on.
                If File.Exists(g_HeaderAutoPilot.AutoPilotPath) AndAlso OpenValidValueListTemplate(g_HeaderAutoPilot.AutoPilotPath, aValidValueList, False) Then
                    g_HeaderAutoPilot.Enabled = True
                    g_HeaderAutoPilot.AutoPilotName = "Header"
                    g_HeaderAutoPilot.AutoPilotPath = g_HeaderAutoPilot.AutoPilotPath
                    ' ApplySetup runs only after the AutoPilot template has been read into
                    ' aValidValueList, so the setup it applies comes from that file.
                    ApplySetup()
                End If
            End If

            ' If the temp folder can't be prepared, Load ends here without comparing to the last
            ' setup and without resetting the two auto flags below.
            If GetTempDirectoryReady() = False Then Exit Sub
            strHeaderXMLFile = g_strUserTempFolder & MS_K_STR_BACKSLASH & "_Headers.xml"
            ' The _Headers.xml left in the temp folder is compared only when it exists, so a first
            ' run simply skips this step.
            If File.Exists(strHeaderXMLFile) Then CompareToLastSetup(strHeaderXMLFile)

            blnAutoLogDateTime = False  ' no meaning for this action. force as false
            blnAutoSource = False

        Catch ex As Exception
            ' Errors are reported through Err, which the runtime fills from the caught exception.
            ' The form stays open with whatever was loaded before the failure.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the cursor and progress bar change, so an early exit leaves the form
    ''' untouched. The append loop relies on the tables already loaded by Load for the first file.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim intFileAmount As Integer
        Dim i As Integer
        Dim strPivotSource As String
        Dim strCrossTabHeader As String
        Dim strDefaultRangeFileFrom As String
        Dim strDefaultRangeFileTo As String

        If CheckAndGo() = False Then Exit Sub

        intFileAmount = g_aAllToDoFiles.Count

        stpMessage.Style = StatusBarPanelStyle.OwnerDraw
        StatusBar1.Refresh()
        ' The maximum is the file count plus 2: one step for the template copy, one step per file
        ' and a final step. For 3 files the maximum is 5.
        ProgressBar1.Maximum = intFileAmount + 2
        ProgressBar1.Visible = True

        Cursor = Cursors.WaitCursor
        Try
            ' PostScan strips enclosing quotes from the fixed-value boxes before any data is
            ' appended, so the append works with the cleaned text.
            PostScan()
            strFinalInternalDBPath = "" '//Just in case that some are running from other process
            ' A failed template copy ends the click here, and the Finally block still restores the
            ' cursor and status bar.
            If CheckAndCopyTemplateDB(Me, strFinalInternalDBPath) = False Then Exit Sub
            InternalDatabasePath = strFinalInternalDBPath
            ProgressBar1.Step = 1
            ProgressBar1.PerformStep()

            strPivotSource = ""
            ' Every iteration first advances the progress bar. Any category but "Excel" ends the
            ' whole click at that point.
            For i = 0 To intFileAmount - 1
                ProgressBar1.Step = 1
                ProgressBar1.PerformStep()

                Select Case SelectedFileType
                    Case "Excel"
                        ' File 0 uses the tables Load already filled, so only later files are
                        ' re-read. If a re-read fails, Exit Select skips appending that file and
                        ' the loop moves on to the next one.
                        If i >= 1 AndAlso OpenExcelFileAndRegenerateDataTable(g_aAllToDoFiles(i).InputFilePath, g_aAllToDoFiles(i).InputItemName) = False Then Exit Select
                        ' The source label is the file name, a dot and the sheet name. For
                        ' example, "C:\d\lab.xls" with sheet "Sheet1" gives "lab.xls.Sheet1".
                        strPivotSource = Path.GetFileName(g_aAllToDoFiles(i).InputFilePath) & "." & g_aAllToDoFiles(i).InputItemName
                        ' A failed append ends the click, so files after it are not processed and
                        ' no report is shown.
                        If AppendCrossTabExcelFile(InternalDatabasePath, strPivotSource) = False Then Exit Sub
                    Case Else
                        Exit Sub
                End Select

            Next i

            ' The report form is pointed at the same internal database, at its "tData" table and
            ' at a text naming the example sheet and file.
            Dim frmAppendReview As New frmReport
            frmAppendReview.CurrentWorkingOnDatabasePath = strFinalInternalDBPath
            frmAppendReview.InputDataTableName = "tData"
            frmAppendReview.OriginalDataSourcePath = SelectedDataName & " of " & Me.SelectedExampleFilePath

            If GetTempDirectoryReady() Then
                strCrossTabHeader = g_strUserTempFolder & MS_K_STR_BACKSLASH & Path.GetFileNameWithoutExtension(strFinalInternalDBPath) & "_Headers.xml"
                ' ScanSetup runs before the save, so any changes made after AutoPilot are written
                ' to the Headers file.
                ScanSetup() 'After changing more from AutoPilot, save the latest setup
                ' Both XML files take their name from the internal database, for example
                ' "_Headers.xml" after the database's file name without extension. When both saves
                ' succeed, MemoToSaveAndPass keeps the later Fields message.
                If SaveValidValueListCollection(aValidValueList, True, strCrossTabHeader) Then
                    MemoToSaveAndPass = "Range setup was saved as " & strCrossTabHeader
                End If

                strCrossTabHeader = g_strUserTempFolder & MS_K_STR_BACKSLASH & Path.GetFileNameWithoutExtension(strFinalInternalDBPath) & "_Fields.xml"

                ' Only the Fields message is handed to the report form through MemoToSave. If this
                ' save fails, the report form gets no memo from this step.
                If WriteBackLogAsXML(strCrossTabHeader) Then
                    MemoToSaveAndPass = "Column conversion (Crosstab) file was saved as " & strCrossTabHeader
                    frmAppendReview.MemoToSave = MemoToSaveAndPass
                End If

                '//Generalized name
                strDefaultRangeFileFrom = Path.GetDirectoryName(strFinalInternalDBPath) & "\_Range.xml"
                ' Dropping the last four characters assumes a four-character extension such as
                ' ".mdb". For example, "C:\w\run1.mdb" gives "C:\w\run1_Range.xml". The copy
                ' overwrites any existing file.
                strDefaultRangeFileTo = Mid(strFinalInternalDBPath, 1, Len(strFinalInternalDBPath) - 4) & "_Range.xml"
                If File.Exists(strDefaultRangeFileFrom) Then File.Copy(strDefaultRangeFileFrom, strDefaultRangeFileTo, True)

            End If

            ' After the loop i equals the file count, so this last step covers the remaining steps
            ' and the bar ends full.
            ProgressBar1.Step = i + 2
            ProgressBar1.PerformStep()
            ProgressBar1.Visible = False
            stpMessage.Style = StatusBarPanelStyle.Text
            Cursor = Cursors.Default

            frmAppendReview.ShowDialog()

            ' Back from the report keeps this form visible for another attempt. Otherwise the run
            ' counts as successful and this form closes.
            If frmAppendReview.CloseAndBack Then
                frmAppendReview.Dispose()
                Me.Visible = True
                Me.Refresh()
            Else
                frmAppendReview.Dispose()
                OpenSuccessful = True
                Close()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' This cleanup also runs on every Exit Sub inside the Try block, so early exits don't
            ' leave the wait cursor or the progress bar showing.
            Cursor = Cursors.Default
            ProgressBar1.Visible = False
            stpMessage.Style = StatusBarPanelStyle.Text
        End Try
    End Sub

    ''' <summary>
    ''' The global flag makes the pre-open form run again, and CloseAndBack tells that the close was
    ''' a request to go back.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        CloseAndBack = True
        g_blnUserRevisitedPreOpenWindow = True  '//Just redo the PreOpen form
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel leaves CloseAndBack as Load set it, so neither flag reports success.
        OpenSuccessful = False
        Close()
    End Sub

    ''' <summary>
    ''' Returns False on the first failed check. When it returns True, astrRowHeaders and
    ''' astrColumnHeaders have been rebuilt from the two list boxes.
    ''' </summary>
    Private Function CheckAndGo() As Boolean
        Dim response As DialogResult
        Dim i As Integer

        '//Checking again about that user hasn't selected anything field yet ...
        If Len(txtP1.Text) = 0 Or Len(txtP2.Text) = 0 Or Len(txtL1.Text) = 0 Or Len(txtL2.Text) = 0 Or Len(txtT1.Text) = 0 Or Len(txtT2.Text) = 0 Then
            ' The question is asked only when one of the six header range boxes is empty. The
            ' three checks below then require a fixed value for each critical field that has no
            ' header range.
            response = MessageBox.Show("The header setup is unusual, as not all the three critical columns (Parameter, Location, SampleDate) are read from header columns." & ControlChars.CrLf & " Do you still want to continue? ", "Header Setup", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If response = DialogResult.No Then Return False

            ' For example, an empty txtP2 together with a txt07Parameter of "null" fails in any
            ' letter case, because of the ToUpper comparison.
            If (Len(txtP1.Text) = 0 Or Len(txtP2.Text) = 0) And (Len(txt07Parameter.Text) = 0 Or txt07Parameter.Text.ToUpper = "Null".ToUpper) Then
                MessageBox.Show("You can't leave column of Parameter empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If (Len(txtL1.Text) = 0 Or Len(txtL2.Text) = 0) And (Len(txt01SampleLocation.Text) = 0 Or txt01SampleLocation.Text.ToUpper = "Null".ToUpper) Then
                MessageBox.Show("You can't leave column of Location empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If (Len(txtT1.Text) = 0 Or Len(txtT2.Text) = 0) And (Len(txt02SampleDate.Text) = 0 Or txt02SampleDate.Text.ToUpper = "Null".ToUpper) Then
                MessageBox.Show("You can't leave column of SampleDate empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
        End If

        '//Check if Data's row is as same as Headers
        '//Data(1,1) aligns with (1,1) of RowHeader and ColumnHeader
        If (intColumnHeadersRowTotal <> intPivotDataRowsTotal) Then
            ' Data cell (1,1) is matched to the first header entries. This check needs as many
            ' column-header rows as data rows, and the next check needs as many row-header columns
            ' as data columns.
            MessageBox.Show("The Column Header's row count is different to pivot data's row count." & ControlChars.CrLf & intColumnHeadersRowTotal & " V.S. " & intPivotDataRowsTotal, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        If (intRowHeadersColumnTotal <> intPivotDataColumnsTotal) Then
            MessageBox.Show("The Row Header's column count is different to pivot data's column count." & ControlChars.CrLf & intRowHeadersColumnTotal & " V.S. " & intPivotDataColumnsTotal, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Try
            '//Here may be a potential bug - What if user selected few columns as continous from Row Header
            '//Array does not fit this type organization of selected range

            '//The most simular situation is user selected range B:AF, while A is the original first column.
            '//ERROR in logic is that, program would add [Position = 5 of Field] since A7:C80 was selected
            '//How would you guarantee there is that Arialdrin beside Lead in position 5,
            '//The fix to this topic here is ... use Row Header to refer to the look of the Excel Sheet

            If lstRow.Items.Count <> intRowHeadersRowTotal Then
                MessageBox.Show("The Row Header setup is incomplete." & ControlChars.CrLf & " Total number does not match", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' The array gets one entry per list item, and Position is the list index. The order of
            ' lstRow therefore decides which field each header row maps to.
            ReDim astrRowHeaders(intRowHeadersRowTotal - 1)
            For i = 0 To intRowHeadersRowTotal - 1
                astrRowHeaders(i).FieldName = CType(lstRow.Items.Item(i), String)
                astrRowHeaders(i).Position = i
            Next i

            If lstColumn.Items.Count <> intColumnHeadersColumnTotal Then
                MessageBox.Show("The Column Header setup is incomplete." & ControlChars.CrLf & " Total number does not match", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' This is built the same way as the row headers, with one entry per column of the
            ' column-header range.
            ReDim astrColumnHeaders(intColumnHeadersColumnTotal - 1)
            For i = 0 To intColumnHeadersColumnTotal - 1
                astrColumnHeaders(i).FieldName = CType(lstColumn.Items.Item(i), String)
                astrColumnHeaders(i).Position = i
            Next i

            ' Reaching this line means the list counts matched and both header arrays are fully
            ' rebuilt.
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each fixed-value box goes through CheckTextInput, which removes only one pair of enclosing
    ''' quotes. Quotes inside the text are kept.
    ''' </summary>
    Private Sub PostScan()
        '//Just simply get rid of all ", and any other special indicators.
        txt01SampleLocation.Text = CheckTextInput(txt01SampleLocation.Text)
        txt03SampledBy.Text = CheckTextInput(txt03SampledBy.Text)
        txt04FieldSampleID.Text = CheckTextInput(txt04FieldSampleID.Text)
        txt07Parameter.Text = CheckTextInput(txt07Parameter.Text)
        txt08CAS.Text = CheckTextInput(txt08CAS.Text)
        txt09Medium.Text = CheckTextInput(txt09Medium.Text)
        txt10Units.Text = CheckTextInput(txt10Units.Text)
        txt11TextResult.Text = CheckTextInput(txt11TextResult.Text)
        txt14Qualifier.Text = CheckTextInput(txt14Qualifier.Text)
        txt15Modifier.Text = CheckTextInput(txt15Modifier.Text)
        txt19Laboratory.Text = CheckTextInput(txt19Laboratory.Text)
        txt20LabSampID.Text = CheckTextInput(txt20LabSampID.Text)
        txt23PrepType.Text = CheckTextInput(txt23PrepType.Text)
        txt26SDG.Text = CheckTextInput(txt26SDG.Text)
        txt27LotID.Text = CheckTextInput(txt27LotID.Text)
        txt28BatchID.Text = CheckTextInput(txt28BatchID.Text)
        txt29AnalysisType.Text = CheckTextInput(txt29AnalysisType.Text)
        txt30Method.Text = CheckTextInput(txt30Method.Text)
        txt32Instrument.Text = CheckTextInput(txt32Instrument.Text)
        txt33ReportableResult.Text = CheckTextInput(txt33ReportableResult.Text)
        txt34ResultError.Text = CheckTextInput(txt34ResultError.Text)
        txt35QCSpikeAdded.Text = CheckTextInput(txt35QCSpikeAdded.Text)
        txt36QCSpikeRemoved.Text = CheckTextInput(txt36QCSpikeRemoved.Text)
        txt37QCSpikeRecovered.Text = CheckTextInput(txt37QCSpikeRecovered.Text)
        txt39OriginalUnits.Text = CheckTextInput(txt39OriginalUnits.Text)
        txt41ValidatedBy.Text = CheckTextInput(txt41ValidatedBy.Text)
        txt42PreValidationFlag.Text = CheckTextInput(txt42PreValidationFlag.Text)
        txt43PreValidationResult.Text = CheckTextInput(txt43PreValidationResult.Text)
        txt44Comment.Text = CheckTextInput(txt44Comment.Text)
        txt45Source.Text = CheckTextInput(txt45Source.Text)
        txt47CustomText1.Text = CheckTextInput(txt47CustomText1.Text)
        txt47CustomText2.Text = CheckTextInput(txt47CustomText2.Text)
        txt49CustomFlag.Text = CheckTextInput(txt49CustomFlag.Text)

    End Sub

    ''' <summary>
    ''' Returns the text without its enclosing double quotes. For example, "\"Lead\"" becomes
    ''' "Lead", while an unquoted or empty string comes back unchanged.
    ''' </summary>
    Private Function CheckTextInput(ByVal strGivenString As String) As String
        If Len(strGivenString) > 0 Then
            ' The length must be greater than 2, so a string that is only a pair of quotes, or a
            ' single quote, is returned as it is.
            If VB.Mid(strGivenString, 1, 1) = Chr(34) And VB.Mid(strGivenString, Len(strGivenString), 1) = Chr(34) And Len(strGivenString) > 2 Then
                Return VB.Mid(strGivenString, 2, Len(strGivenString) - 2)
            Else
                Return strGivenString
            End If
        Else
            Return strGivenString
        End If
    End Function

    ''' <summary>
    ''' Fills the shared dtbPivotData, dtbRowHeader and dtbColumnHeader tables, binds them to the
    ''' three grids and records the row and column totals that CheckAndGo compares.
    ''' </summary>
    Private Sub OpenExcelFile(ByVal strGivenExcelFilePath As String, ByVal strGivenSheetName As String)
        g_objDbConnString.ConnectionFilePath = strGivenExcelFilePath
        Dim strSQLdata As String
        Dim strConnectionString As String = g_objDbConnString.ConnectionString & g_objDbConnString.SetupExcelExtendedProperties(False, False, False)
        Dim DBConnection As New OleDbConnection(strConnectionString)
        Dim DBDataAdapter As New OleDbDataAdapter
        Dim DBDataSet As New DataSet
        Dim dtRowsView, dtColumnsView, dtDataView As DataView


        Dim strSQLcolumn, strSQLrow As String
        ' The range is queried as part of the table name. For example, sheet "Sheet1" with range
        ' "A7:C80" gives "SELECT * FROM [Sheet1$A7:C80]".
        strSQLdata = "SELECT * FROM [" & strGivenSheetName & "$" & Me.SelectedRangeData & "]"
        strSQLrow = "SELECT * FROM [" & strGivenSheetName & "$" & Me.SelectedRangeRow & "]"
        strSQLcolumn = "SELECT * FROM [" & strGivenSheetName & "$" & Me.SelectedRangeColumn & "]"

        Try
            DBDataSet.Clear()
            DBDataAdapter.SelectCommand = New OleDbCommand(strSQLdata, DBConnection)
            DBDataSet.Tables.Add("PivotData")
            dtbPivotData = DBDataSet.Tables("PivotData")
            ' The adapter opens the closed connection for the Fill and closes it afterwards. Each
            ' of the three queries reuses the same connection and adapter.
            DBDataAdapter.Fill(dtbPivotData)

            dtDataView = dtbPivotData.DefaultView
            DataGridValue.DataSource = dtDataView

            DBDataAdapter.SelectCommand = New OleDbCommand(strSQLrow, DBConnection)
            DBDataSet.Tables.Add("RowHeader")
            dtbRowHeader = DBDataSet.Tables("RowHeader")
            DBDataAdapter.Fill(dtbRowHeader)

            dtRowsView = dtbRowHeader.DefaultView
            DataGridRow.DataSource = dtRowsView

            DataGridRow.DataSource = dtRowsView

            DBDataAdapter.SelectCommand = New OleDbCommand(strSQLcolumn, DBConnection)
            DBDataSet.Tables.Add("ColumnHeader")
            dtbColumnHeader = DBDataSet.Tables("ColumnHeader")
            DBDataAdapter.Fill(dtbColumnHeader)

            dtColumnsView = dtbColumnHeader.DefaultView
            DataGridColumn.DataSource = dtColumnsView
            DataGridColumn.DataSource = dtColumnsView

            ' The two labels show the row-header row count and the column-header column count,
            ' which are the counts that lstRow and lstColumn must match in CheckAndGo.
            intRowHeadersRowTotal = dtbRowHeader.Rows.Count
            intRowHeadersColumnTotal = dtbRowHeader.Columns.Count
            lblTotalRow.Text = intRowHeadersRowTotal

            intColumnHeadersRowTotal = dtbColumnHeader.Rows.Count
            intColumnHeadersColumnTotal = dtbColumnHeader.Columns.Count
            lblTotalColumn.Text = intColumnHeadersColumnTotal

            intPivotDataRowsTotal = dtbPivotData.Rows.Count
            intPivotDataColumnsTotal = dtbPivotData.Columns.Count

            DBConnection.Close()

        Catch ex As Exception
            ' The error is only shown, not raised again, so Load carries on with any tables that
            ' were filled before the failure.
            MessageBox.Show("Unable to open the database file as a crosstab Excel file." & ControlChars.CrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        End Try
    End Sub

    ''' <summary>
    ''' Used for every file after the first in the OK loop. It re-reads the same three ranges from
    ''' another workbook and returns False on failure, so the caller can skip that file.
    ''' </summary>
    Private Function OpenExcelFileAndRegenerateDataTable(ByVal strGivenExcelFilePath As String, ByVal strGivenSheetName As String) As Boolean
        g_objDbConnString.ConnectionFilePath = strGivenExcelFilePath
        Dim strSQLdata As String
        Dim strConnectionString As String = g_objDbConnString.ConnectionString & g_objDbConnString.SetupExcelExtendedProperties(False, False, False)
        Dim DBConnection As New OleDbConnection(strConnectionString)
        Dim DBDataAdapter As New OleDbDataAdapter
        Dim DBDataSet As New DataSet
        Dim strSQLcolumn, strSQLrow As String

        strSQLdata = "SELECT * FROM [" & strGivenSheetName & "$" & Me.SelectedRangeData & "]"
        strSQLrow = "SELECT * FROM [" & strGivenSheetName & "$" & Me.SelectedRangeRow & "]"
        strSQLcolumn = "SELECT * FROM [" & strGivenSheetName & "$" & Me.SelectedRangeColumn & "]"

        Try
            '//Because the PivotData might be with different schema that caused error to the original DataTable, so just reset
            DBDataSet.Clear()

            DBDataAdapter.SelectCommand = New OleDbCommand(strSQLdata, DBConnection)
            DBDataSet.Tables.Add("PivotData")
            ' The old table is emptied before the shared field is pointed at a new table from a
            ' fresh DataSet. A later file with a different schema then doesn't clash with the
            ' earlier columns.
            dtbPivotData.Clear()
            dtbPivotData = DBDataSet.Tables("PivotData")
            DBDataAdapter.Fill(dtbPivotData)

            DBDataAdapter.SelectCommand = New OleDbCommand(strSQLrow, DBConnection)
            DBDataSet.Tables.Add("RowHeader")
            dtbRowHeader.Clear()
            dtbRowHeader = DBDataSet.Tables("RowHeader")
            DBDataAdapter.Fill(dtbRowHeader)

            DBDataAdapter.SelectCommand = New OleDbCommand(strSQLcolumn, DBConnection)
            DBDataSet.Tables.Add("ColumnHeader")
            dtbColumnHeader.Clear()
            dtbColumnHeader = DBDataSet.Tables("ColumnHeader")
            DBDataAdapter.Fill(dtbColumnHeader)

            '//If the source is the same style as first one, according to the Cross Table structure's repetitive appearance ...
            intRowHeadersRowTotal = dtbRowHeader.Rows.Count
            intRowHeadersColumnTotal = dtbRowHeader.Columns.Count

            intColumnHeadersRowTotal = dtbColumnHeader.Rows.Count
            intColumnHeadersColumnTotal = dtbColumnHeader.Columns.Count

            ' Unlike OpenExcelFile, the grids are not rebound here. Only the shared tables and the
            ' dimension counts are refreshed for the next append.
            intPivotDataRowsTotal = dtbPivotData.Rows.Count
            intPivotDataColumnsTotal = dtbPivotData.Columns.Count

            DBConnection.Close()
            Return True

        Catch ex As Exception
            MessageBox.Show("Unable to open the database file as a crosstab Excel file." & ControlChars.CrLf & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        End Try
    End Function


End Class
