Option Compare Text

Imports EltaTix

Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

    'default value for the Property = OutputTableType
    ''' <summary>
    ''' Compared case-insensitively in FinalRunAll against fixed names such as "Location" or
    ''' "tblLocation" to choose the table and the report window.
    ''' </summary>
    Public Property OutputTableType() As String
        Get
            Return m_strOutputTableType
        End Get
        Set(ByVal Value As String)
            m_strOutputTableType = Value
        End Set
    End Property


    '--read in two values through properties
    'default value for the Property -- AttributeTemplatePath
    ''' <summary>
    ''' When this is empty, FinalRunAll builds no table from a template and uses a built-in table
    ''' name.
    ''' </summary>
    Public Property AttributeTemplatePath() As String
        Get
            Return m_strAttributeTemplatePath
        End Get
        Set(ByVal Value As String)
            m_strAttributeTemplatePath = Value
        End Set
    End Property

    'default value for the Property -- blnCloseAndBack
    Public Property CloseAndBack() As Boolean
        Get
            Return m_blnGoBack
        End Get
        Set(ByVal Value As Boolean)
            m_blnGoBack = Value
        End Set
    End Property

    'default value for the Property -- SelectedExampleFilePath
    Public Property SelectedExampleFilePath() As String
        Get
            Return m_strExampleFilePath
        End Get
        Set(ByVal Value As String)
            m_strExampleFilePath = Value
        End Set
    End Property

    'default value for the Property -- SelectedDataName
    ''' <summary>
    ''' Holds the table name for Access, the sheet name without "$" for Excel, or the file name
    ''' inside the folder for text and CSV.
    ''' </summary>
    Public Property SelectedExampleDataName() As String
        Get
            Return m_strSelectedDataName
        End Get
        Set(ByVal Value As String)
            m_strSelectedDataName = Value
        End Set
    End Property

    'default value for the Property -- SelectedRange
    Public Property SelectedRange() As String
        Get
            Return m_strSelectRange
        End Get
        Set(ByVal Value As String)
            m_strSelectRange = Value
        End Set
    End Property


    'default value for the Property -- m_strSelectedFileType
    Public Property SelectedFileType() As String
        Get
            Return m_strSelectedFileType
        End Get
        Set(ByVal Value As String)
            ' Expects the file extension with its leading dot, for example ".xlsx" becomes
            ' "Excel". A Nothing value throws on ToUpper.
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


    'default value for the Property -- OpenSuccessful
    Public Property OpenSuccessful() As Boolean
        Get
            Return m_blnSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccess = Value
        End Set
    End Property

    ' 'default value for the Property -- MemoToSave
    Public Property MemoToSaveAndPass() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    'default value for the Property -- DbErrorLogPath
    Public Property ErrorLogPath() As String
        Get
            Return m_strInternalErrorLogPath
        End Get
        Set(ByVal Value As String)
            m_strInternalErrorLogPath = Value
        End Set
    End Property

    'default value for the Property -- DatabasePath
    Public Property InternalDatabasePath() As String
        Get
            Return m_strInternalDBpath
        End Get
        Set(ByVal Value As String)
            m_strInternalDBpath = Value
        End Set
    End Property

    Public Property RequestDateTimeChecking() As Boolean
        Get
            Return blnRequestDateTimeChecking
        End Get
        Set(ByVal Value As Boolean)
            blnRequestDateTimeChecking = Value
        End Set
    End Property

    Public Property KeeptDataExtraFields() As Boolean
        Get
            Return m_blnKeepExtra
        End Get
        Set(ByVal Value As Boolean)
            m_blnKeepExtra = Value
        End Set
    End Property

    Public Property ExtConnectionProperty() As String
        Get
            Return m_strExtConnectionProperty
        End Get
        Set(ByVal Value As String)
            m_strExtConnectionProperty = Value
        End Set
    End Property

#Region "Start Setup of Form and close"

#Region "General Variables in this form "
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    'variables needed to setup the form is loaded correctly
    '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
#End Region


    'most labels, text boxes and single record groupbox property setup are same as below
#Region "Constants -- Sizre settings and other small variables"

#End Region

    Private Sub frmFieldMatching_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        Try

            blnStartReact = False
            intListIndex = 0
            intTextIndex = 0
            KeeptDataExtraFields = False

            blnAiDictionaryLoaded = False ' this is used to track if the system need to reload the dictionary
            strSelectedFieldName = "" 'Used to track the currently selected table so that the form can be cleared with new values
            intGroupItemIndex = 0 '<-- a track to deal with the number of groups of grpMultiSheet


            ' When opened as a DLL, the settings come from the configuration template passed in
            ' from outside instead of the usual start-up.
            If g_blnOpenAsDll = True Then
                EPI_ProductName_VT = "OBVIRO Import Tool"
                SystemInitializeFromOutside(g_strOutsideCallConfugyrationTemplate)
            Else
                EPI_ProductName_VT = "ValiTest"
                SystemInitialize()
            End If

            'got all the constant when loaded
            intDefaultLabelXPosition = Me.lbl01.Location.X
            intFirstLabelYPosition = Me.lbl01.Location.Y
            intCurrentLabelWidth = Me.lbl01.Width
            intDefaultLabelHeight = Me.lbl01.Height

            intDefaultTextBoxXPosition = Me.txt01.Location.X
            intFirstTextBoxYPosition = Me.txt01.Location.Y
            intCurrentTextBoxWidth = Me.txt01.Width
            intDefaultTextBoxHeight = Me.txt01.Height

            intDefaultGroupBoxAnchorYPosition = 64
            intDefaultGroupBoxHeight = Me.grpOutPut.Height
            'if we want to have dynamic size of form, we can change this to a variable to turn on and off dynamic sizing
            'I decide not to have this - always 20 boxes on form
            intDefaultTextBoxNum = 20


            ' The row spacing is the label height plus 2, for example a 13 pixel label gives 15.
            intMargin = intDefaultLabelHeight + 2


            '1. This section deals with passing value from SIMSTEP windows
            'read all the property value from Data Dictionary file
            'We need to specify what kind of table we want to build. 
            'It is read from the form which called this form: ClearTraceInterface -> NewTableStructure
            'This is set as a property, just like specifying the sheet name of the Excel file. g_UserSelectedTable = this value

            'We need to read normally only one time to get all headers fit the user selected table 
            'need to build armylist to record primary keys, required fields, yellow, smart..., high memos
            'need to build armylist to record required and advisory labels strMemo
            'need to build dictionary to hold all defined fields and related form within one table 
            LoadUpPropertyFile(AttributeTemplatePath, strSinglePrimaryKeyField) ' <-- index field

        Catch ex As Exception
            ' Err is filled from the caught exception, so it gives the same description and number
            ' as ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' The header reading runs in its own Try, so a failure during setup or while loading the
        ' template still lets the headers be read.
        Try

            'opendb read header
            '2. read all headers from the example file into this form
            'fields from the open file to list1.other fields are added into list1 all the time until FinalSelectionReadIn

            Select Case SelectedFileType
                Case "Access"
                    OpenAccessFileToCollectHeader()
                Case "Excel"
                    OpenExcelFileToCollectHeader()
                Case "Text", "CSV"
                    OpenTextFileToCollectHeader()
                Case Else
                    ' Only Access, Excel, Text and CSV are read here. The "XML" and "Unknown"
                    ' types set by SelectedFileType end the load at this point, and blnStartReact
                    ' stays False.
                    MessageBox.Show("Invalid file format." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
            End Select

            'from here on, there are same process here and OnLoad Sub at frmReport.vb except some variable names
            OpenSuccessful = False
            ' Load sets this to False; only the Back button sets it True, so the caller can tell
            ' Back apart from Cancel or closing the window.
            CloseAndBack = False


            ' The progress bar is hosted inside the status bar and stays hidden until it is
            ' needed.
            Me.StatusBar1.Controls.Add(Me.ProgressBar1)
            Me.stpMessage.Style = StatusBarPanelStyle.Text
            InsertMessage("Selected Table Definition Template: " & AttributeTemplatePath, False)
            Me.ProgressBar1.Visible = False


            If g_RunAutoPilot.Enabled = True Then
                If g_FieldAutoPilot.Enabled = True Then
                    ' A missing autopilot file, or a temp folder that cannot be prepared, ends the
                    ' load early. RequestDateTimeChecking and aFiledAndAction are then left as
                    ' they were, and blnStartReact stays False.
                    If System.IO.File.Exists(g_FieldAutoPilot.AutoPilotPath) = False Then
                        Exit Sub
                    End If

                    OpenFieldsSetupTemplate(g_FieldAutoPilot.AutoPilotPath)

                    If GetTempDirectoryReady() = False Then
                        Exit Sub
                    End If

                    ' The previous field setup is read from "_Fields.xml" in the user temp folder,
                    ' and only when that file exists.
                    Dim strLastSetup As String = g_strUserTempFolder & "\_Fields.xml"
                    If System.IO.File.Exists(strLastSetup) = True Then
                        CompareToLastSetup_tabTData(strLastSetup)
                    End If
                End If
            End If


            Me.RequestDateTimeChecking = False


            aFiledAndAction.Clear()
            ' This is set last, so it is True only when every earlier step of the load has
            ' finished without an exit or an error.
            blnStartReact = True

            Me.InsertMessage("Red: Highly Recommended Field; Bold: Required Field; Italic: Special DataType Field", False)


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub frmFieldMatching_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try


            'add ctrl+Enter key for language files combined update processing
            If e.KeyCode = Keys.Enter Then
                ' Modifiers must equal Alt or Control alone, so Ctrl+Alt+Enter does nothing. The
                ' sequence ends in the same FinalRunAll that the Run button calls.
                If e.Modifiers = Keys.Alt Or e.Modifiers = Keys.Control Then
                    FillTextAsNull()
                    ReFillList()
                    AutoFill() ' do not move the place of this line; add support
                    FinalRunAll() ' run all
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End Try

    End Sub


#End Region

#Region "Main Task Functions - list management and text storing - loading the files"


    'Background: three exist tables we want to display in this version
    ' 1. tblLocation
    ' 2. tblLayer
    ' 3. tblLimits
    ' 4. tblValidValueList (to be added later) for example tBoringLog.Lithology... fields
    'we do not need the DataChecksField in the Tablestructure sheet so it should not be in DB 
    'but it is available if chosen NewTableStructure -> and been read in the property


#Region "Read in Example Source File Header"


    Private Sub OpenAccessFileToCollectHeader()

        Dim strConn As String
        Dim DataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim DataCon As System.Data.OleDb.OleDbConnection
        Dim DataSet1 As System.Data.DataSet
        Dim strSelectCommand As String
        Dim k As Integer

        Dim strCurrentFieldName As String
        Dim strCurentFieldType As String

        Dim aField As Eltatix.clsValidValueList



        g_objDbConnString.ConnectionFilePath = SelectedExampleFilePath
        strConn = g_objDbConnString.ConnectionString

        DataCon = New System.Data.OleDb.OleDbConnection(strConn)
        DataAdapter = New System.Data.OleDb.OleDbDataAdapter
        DataSet1 = New System.Data.DataSet


        ' The brackets let a table name contain spaces.
        strSelectCommand = "SELECT * FROM [" & SelectedExampleDataName & "]"
        Try


            DataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSelectCommand, DataCon)
            DataSet1.Clear()
            ' Here the Fill call creates the "TableHeadersOnly" table itself; the Excel and text
            ' paths add it first. At most one row is read, so a table with no rows still yields
            ' its column list.
            DataAdapter.Fill(DataSet1, 0, 1, "TableHeadersOnly")


            aFieldsNameReadFromInputFile.Clear()
            For k = 0 To DataSet1.Tables("TableHeadersOnly").Columns.Count - 1

                strCurrentFieldName = DataSet1.Tables("TableHeadersOnly").Columns(k).ColumnName
                strCurentFieldType = DataSet1.Tables("TableHeadersOnly").Columns(k).DataType.Name

                aField = New clsValidValueList
                aField.FieldTableName = "ExcelFile"
                aField.FieldName = strCurrentFieldName
                aField.FieldDataFormat = strCurentFieldType
                aField.FieldValidValue = strCurrentFieldName
                aField.FieldDescription = ""
                aField.FieldFlag = False

                aFieldsNameReadFromInputFile.Add(aField)
                lstFieldsFromInput.Items.Add(aField)
            Next

            DataCon.Close()

        Catch
            MessageBox.Show("Unable to open the database file." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Throw
        End Try

    End Sub


    Private Sub OpenExcelFileToCollectHeader()

        Dim strConn As String
        Dim DataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim DataCon As System.Data.OleDb.OleDbConnection
        Dim DataSet1 As System.Data.DataSet
        Dim strSelectCommand As String
        Dim j As Integer

        Dim strCurrentFieldName As String
        Dim strCurentFieldType As String
        Dim k As Integer

        Dim strToCheck As String
        Dim aField As Eltatix.clsValidValueList


        g_objDbConnString.ConnectionFilePath = SelectedExampleFilePath
        strConn = g_objDbConnString.ConnectionString & g_objDbConnString.SetupExcelExtendedProperties(False, True, False)


        DataCon = New System.Data.OleDb.OleDbConnection(strConn)
        DataAdapter = New System.Data.OleDb.OleDbDataAdapter
        DataSet1 = New System.Data.DataSet


        If SelectedRange = "" Then
            strSelectCommand = "SELECT * FROM ["
            ' The Excel provider addresses a worksheet as "name$", so SelectedExampleDataName must
            ' not already end in "$". An empty SelectedRange reads the whole used sheet. A range
            ' such as "A1:D20" on Sheet1 gives [Sheet1$A1:D20].
            strSelectCommand = strSelectCommand & SelectedExampleDataName & "$" & "]"
        Else
            strSelectCommand = "SELECT * FROM ["
            strSelectCommand = strSelectCommand & SelectedExampleDataName & "$" & SelectedRange & "]"
        End If



        Try


            DataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSelectCommand, DataCon)
            DataSet1.Clear()
            DataSet1.Tables.Add("TableHeadersOnly")
            ' Only one row is fetched, because the column names and types are all that is needed.
            ' The driver infers Excel column types from the rows it samples, so FieldDataFormat
            ' may differ from what a full load would see.
            DataAdapter.Fill(DataSet1, 0, 1, "TableHeadersOnly")

            aFieldsNameReadFromInputFile.Clear()
            For j = 0 To DataSet1.Tables("TableHeadersOnly").Columns.Count - 1
                strCurrentFieldName = DataSet1.Tables("TableHeadersOnly").Columns(j).ColumnName
                strCurentFieldType = DataSet1.Tables("TableHeadersOnly").Columns(j).DataType.Name

                aField = New clsValidValueList
                aField.FieldTableName = "ExcelFile" 'Used to track the table name 
                aField.FieldName = strCurrentFieldName
                aField.FieldDataFormat = strCurentFieldType
                aField.FieldValidValue = strCurrentFieldName
                aField.FieldDescription = ""
                aField.FieldFlag = False

                aFieldsNameReadFromInputFile.Add(aField)
                lstFieldsFromInput.Items.Add(aField)
            Next

            DataCon.Close()

            ' strToCheck starts empty and NameChecking is given every header in turn. Any text
            ' left in it afterwards is shown once as a single combined warning; the headers are
            ' still kept.
            If aFieldsNameReadFromInputFile.Count > 0 Then
                strToCheck = ""
                For k = 0 To aFieldsNameReadFromInputFile.Count - 1
                    NameChecking(aFieldsNameReadFromInputFile(k).FieldName, False, strToCheck)
                Next k

                If Len(strToCheck) > 0 Then
                    MessageBox.Show("Excel file may have invalid header name(s)." & vbNewLine & vbNewLine & strToCheck, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If


        Catch
            MessageBox.Show("Unable to open the database file as an Excel file." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Throw
        End Try

    End Sub


    Private Sub OpenTextFileToCollectHeader()

        Dim strConn As String
        Dim DataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim DataCon As System.Data.OleDb.OleDbConnection
        Dim DataSet1 As System.Data.DataSet
        Dim strSelectCommand As String
        Dim j As Integer

        Dim strCurrentFieldName As String
        Dim aField As Eltatix.clsValidValueList
        Dim strDirectory As String


        strDirectory = System.IO.Path.GetDirectoryName(SelectedExampleFilePath)
        g_objDbConnString.ConnectionFilePath = SelectedExampleFilePath
        ' The text driver opens the folder as the database, so only the directory goes into the
        ' connection string. The file itself is named as the table in the query below.
        ' ExtConnectionProperty follows the ";" and supplies the remaining driver settings.
        strConn = g_objDbConnString.ConnectionProviderString & strDirectory & ";" & ExtConnectionProperty

        DataCon = New System.Data.OleDb.OleDbConnection(strConn)
        DataAdapter = New System.Data.OleDb.OleDbDataAdapter
        DataSet1 = New System.Data.DataSet

        strSelectCommand = "SELECT * FROM ["
        strSelectCommand = strSelectCommand & SelectedExampleDataName & "]"

        Try

            DataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSelectCommand, DataCon)
            DataSet1.Clear()
            DataSet1.Tables.Add("TableHeadersOnly")
            DataAdapter.Fill(DataSet1, 0, 1, "TableHeadersOnly")


            aFieldsNameReadFromInputFile.Clear()
            For j = 0 To DataSet1.Tables("TableHeadersOnly").Columns.Count - 1
                strCurrentFieldName = DataSet1.Tables("TableHeadersOnly").Columns(j).ColumnName

                ' The OLE DB text driver reports dots in header names as "#", so a header it shows
                ' as "Depth#txt.1" is put back as "Depth.txt.1" here. Only the "#txt." pattern is
                ' restored; any other "#" is kept.
                If InStr(strCurrentFieldName, "#txt.", CompareMethod.Text) Then
                    strCurrentFieldName = strCurrentFieldName.Replace("#txt.", ".txt.")
                End If


                aField = New clsValidValueList
                aField.FieldTableName = "TextFile" 'Used to track the table name 
                aField.FieldName = strCurrentFieldName
                ' The text path records no data type, only the header name.
                aField.FieldDataFormat = ""
                aField.FieldValidValue = strCurrentFieldName
                aField.FieldDescription = ""
                aField.FieldFlag = False
                aFieldsNameReadFromInputFile.Add(aField)
                lstFieldsFromInput.Items.Add(aField)
            Next

            DataCon.Close()

        Catch
            MessageBox.Show("Unable to open the database file as a text file." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Throw
        End Try

    End Sub

#End Region

#End Region


#Region "User Interface Process Controls "

    'list and text is linked so that when one is moved the other one moves
    'when one text box is deleted all text boxes below it will be moved up
    'when all text boxes are deleted, the first text box should hold the first list item

    'when it support fixed length field, the textbox right can be filled, it can left all null
    'How to calculate the index?
    'only column from list to textbox is valid. if anyone try to move others, just give an error message 'this should not happen'
    'after column is updated, the list will need to be update too (re-read the whole list to make sure only new columns are hold)
    'field name and value need to be saved into aList for each table allocation 1 to 2, 2 to 3, 3 to 2


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' CloseAndBack stays False, so closing here does not return to the earlier window.
        Me.Close() 'Close this form directly
    End Sub

    Private Sub btnRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun.Click
        FinalRunAll()
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        ' Both flags are set before Close, so they are already in place when the caller resumes.
        Me.CloseAndBack = True
        g_blnUserRevisitedPreOpenWindow = True
        Me.Close() 'Close this form directly
    End Sub

#Region "The following are return step "


#End Region

#End Region


#Region "Final System Run and do all the rest work for goBack and other sub call Functions"

    ' 3 Functions Group -- Real Batch Process 'used to all table
    ' 1. check inputs, collect text fields names and arrange codes and save into the list 
    ' 2. DBCreation 
    '    MakeUserDefinedTable -> and clone internal DB
    ' 3. Open data file, pass values into table
    '    FinalRun -> will read one by one and call other sub
    ' 4. Move to user next step window -> 
    '    OpenNextReportWindow -> this is using user defined Define_Fields/internal DB
    '    OpenNextReportWindow2 -> this is using general template Define_Fields/internal DB

    Private Sub FinalRunAll()
        Try

            Dim strCheckThisTable As String
            Dim strToCheck As String
            Dim strTempTableName As String


            strFinalInternalDBPath = ""
            ' These steps run in a fixed order: check the inputs, copy the template database into
            ' strFinalInternalDBPath, build the table, load the data, then open the report. Each
            ' step stops the run if the one before it failed.
            If GeneralCheckComplete() = False Then
                Exit Sub
            End If

            ' strFinalInternalDBPath was reset to "" just above and is filled by this call, so a
            ' path from an earlier run is never reused.
            If CheckAndCopyTemplateDB(Me, strFinalInternalDBPath) = False Then
                Exit Sub
            End If
            InsertMessage("Temp file is saved at " & strFinalInternalDBPath, False)


            'GO through all steps instead
            ' convert data table
            ' do data modification

            Select Case Me.OutputTableType.ToUpper
                ' Option Compare Text already makes Select Case ignore case. The ToUpper calls
                ' keep the match case-insensitive even without that option.
                Case "tData".ToUpper, "tblData".ToUpper, "tblData_User".ToUpper, "Data".ToUpper
                    strTempTableName = "tblData_User"
                    strTempTableName = "tData"
                Case "tblLocation_User".ToUpper, "tblLocation".ToUpper, "Location".ToUpper
                    strTempTableName = "tblLocation_User"
                    strTempTableName = "tLocation"
                Case "tblLayer_User".ToUpper, "tblLayer".ToUpper, "tBoringLog".ToUpper, "Layer".ToUpper
                    strTempTableName = "tblLayer_User"
                Case "tblLimits_User".ToUpper, "tblLimits".ToUpper, "tLimits".ToUpper, "Limits".ToUpper
                    strTempTableName = "tblLimits_User"
                Case "tblValidValueList_User".ToUpper, "tblValidValueList".ToUpper, "ValidValueList".ToUpper
                    strTempTableName = "tblValidValueList_User"
                Case Else
                    strTempTableName = "tblOther_User"
            End Select

            'MakeUserDefinedTable ->tblOther_User or respected other table
            If Len(AttributeTemplatePath) = 0 Then
                strCheckThisTable = strTempTableName
            Else
                strCheckThisTable = OutputTableType
                '1. set up the table per template used for the output file
                InsertMessage("The table field definition template: " & AttributeTemplatePath & " (" & strCheckThisTable & ")", False) 'this is the output files
                If aFieldsNameInOutputFormat.Count = 0 Then
                    InsertMessage("The table field definition template is invalid: " & AttributeTemplatePath, True)
                    Exit Sub
                Else
                    If MakeUserDefinedTable(strFinalInternalDBPath, strCheckThisTable, aFieldsNameInOutputFormat) = False Then
                        InsertMessage("Could not build the table [" & strCheckThisTable & "] based on user Table Definition Template", True)
                        Exit Sub
                    End If
                End If
            End If

            'FinalRun -> all result will save in the tblData_User
            If FinalRun(strCheckThisTable) = False Then
                Exit Sub
            End If

            ' This second match picks the next window. An OutputTableType that matches none of
            ' these lists loads its data but opens no window.
            Select Case Me.OutputTableType.ToUpper
                Case "tData".ToUpper, "tblData".ToUpper, "tblData_User".ToUpper, "Data".ToUpper
                    OpenNextReportWindow(strCheckThisTable)
                Case "tblLocation_User".ToUpper, "tblLocation".ToUpper, "Location".ToUpper
                    strTempTableName = "LOC"
                    OpenNextReportWindow2(strCheckThisTable, strTempTableName)
                Case "tblLayer_User".ToUpper, "tblLayer".ToUpper, "tBoringLog".ToUpper, "Layer".ToUpper
                    strTempTableName = "Layer"
                    OpenNextReportWindow2(strCheckThisTable, strTempTableName)
                Case "tblLimits_User".ToUpper, "tblLimits".ToUpper, "tLimits".ToUpper, "Limits".ToUpper
                    strTempTableName = "Limits"
                    OpenNextReportWindow2(strCheckThisTable, strTempTableName)
                Case "tblValidValueList_User".ToUpper, "tblValidValueList".ToUpper, "ValidValueList".ToUpper
                    strTempTableName = "VVL"
                    OpenNextReportWindow2(strCheckThisTable, strTempTableName)
                Case "tblOther".ToUpper, "Other".ToUpper
                    strTempTableName = "Other"
                    OpenNextReportWindow2(strCheckThisTable, strTempTableName)
                ' Values that were mapped to "tblOther_User" above land here unless they are
                ' exactly "tblOther" or "Other".
                Case Else
            End Select


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs on every exit, including the early Exit Sub calls after a failed check,
            ' copy or build.
            System.GC.Collect()

            'Get me out of here says the starship captain...............!!!!
        End Try

    End Sub
#End Region


End Class
