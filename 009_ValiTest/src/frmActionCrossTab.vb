Option Compare Text

Imports System.Data.OleDb
Imports System.IO
Imports System.Xml

''' <summary>
''' Previews the chosen sheet or text file and lets the user map the two header selections. It
''' flattens each to-do file into tData of a copied template database, saves a field list and opens
''' the report form.
''' </summary>
Public Class frmActionCrossTab

    ''' <summary>
    ''' Each array holds one value per column, taken from rows 0 and 1 of the example sheet. Every
    ''' appended file is read with these header values, so all files must share the example's column
    ''' layout.
    ''' </summary>
    Dim astrFirstRowHeards() As String
    Dim astrSecondRowHeards() As String

    Dim m_strExampleFilePath As String
    Dim m_strSelectedDataName As String
    Dim m_strSelectedFileType As String
    Dim m_blnSuccess As Boolean
    Dim m_blnRowsAsOne As Boolean
    Dim m_strSelection1 As String
    Dim m_strSelection2 As String
    Dim m_strSelection3 As String
    Dim m_strMemoToSave As String

    Dim m_strInternalDBpath As String
    Dim m_strSelectRange As String


#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

#Region "Property routines"
    Public Property SelectedExampleFilePath() As String
        Get
            Return m_strExampleFilePath
        End Get
        Set(ByVal Value As String)
            m_strExampleFilePath = Value
        End Set
    End Property
    Public Property SelectedDataName() As String
        Get
            Return m_strSelectedDataName
        End Get
        Set(ByVal Value As String)
            m_strSelectedDataName = Value
        End Set
    End Property
    Public Property SelectedFileType() As String
        Get
            Return m_strSelectedFileType
        End Get
        Set(ByVal Value As String)
            ' Value must not be Nothing, since ToUpper is called on it. Only "Excel", "Text" and
            ' "CSV" are handled by Load and the append loop. Access and XML files map to a type
            ' that gets the "Invalid file format" warning there.
            Select Case Value.ToUpper
                Case ".MDB", ".MDE", ".ACCDB"
                    m_strSelectedFileType = "Access"
                Case ".XLS", ".XLSX"
                    ' Excel 2003 and before support .XLS, 2007 and after support .XLSX as well
                    m_strSelectedFileType = "Excel"
                Case ".TXT" 'General text file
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
    Public Property OpenSuccessful() As Boolean
        Get
            Return m_blnSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccess = Value
        End Set
    End Property
    Public Property CrossTabOnOneRow() As Boolean
        Get
            Return m_blnRowsAsOne
        End Get
        Set(ByVal Value As Boolean)
            m_blnRowsAsOne = Value
        End Set
    End Property
    Public Property SelectionFirst() As String
        Get
            Return m_strSelection1
        End Get
        Set(ByVal Value As String)
            m_strSelection1 = Value
        End Set
    End Property
    Public Property SelectionSecond() As String
        Get
            Return m_strSelection2
        End Get
        Set(ByVal Value As String)
            m_strSelection2 = Value
        End Set
    End Property
    Public Property SelectionThird() As String
        Get
            Return m_strSelection3
        End Get
        Set(ByVal Value As String)
            m_strSelection3 = Value
        End Set
    End Property
    Public Property MemoToSaveAndPass() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property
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
#End Region

    ''' <summary>
    ''' Only Excel and text/CSV files are previewed. Other types get a warning and return with the
    ''' status text unset.
    ''' </summary>
    Private Sub frmCrossTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'initialize the database/table/field seleciton form
        Dim eB As Exception

        Try
            'Check the file type
            Select Case SelectedFileType
                Case "Excel"
                    OpenExcelFile()
                Case "Text", "CSV"
                    OpenTextFile()
                Case Else
                    MessageBox.Show("Invalid file format." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
            End Select

            'Replece the status bar with progress bar
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False

            StatusBarPanel0.Text = "Status: "
            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = "Please specify the three critical elements in the crosstab data: SampleDate, SampleLocation and Parameter"

        Catch eB
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If optTwoColumns.Checked Then
            ' Both selections must be present and different. Len(Nothing) is 0, so an empty combo
            ' fails here. Option Compare Text makes the equality test case-insensitive.
            If Len(cboColumnHearder1.SelectedItem) = 0 Or _
                Len(cboColumnHearder2.SelectedItem) = 0 Or _
                cboColumnHearder1.SelectedItem = cboColumnHearder2.SelectedItem Then
                MsgBox("Invliad selection")
                Exit Sub
            Else

                ' True means the two-column layout: one header row, with two key columns on the
                ' left.
                CrossTabOnOneRow = True
                SelectionFirst = cboColumnHearder1.SelectedItem
                SelectionSecond = cboColumnHearder2.SelectedItem
                AssignSelctionThird()
            End If
        Else
            If Len(cboRowHearder1.SelectedItem) = 0 Or _
                Len(cboRowHearder2.SelectedItem) = 0 Or _
                cboRowHearder1.SelectedItem = cboRowHearder2.SelectedItem Then
                MsgBox("Invliad selection")
                Exit Sub
            Else

                CrossTabOnOneRow = False
                SelectionFirst = cboRowHearder1.SelectedItem
                SelectionSecond = cboRowHearder2.SelectedItem
                AssignSelctionThird()
            End If
        End If
        StatusBarPanel0.Style = StatusBarPanelStyle.Text
        StatusBarPanel0.Text = "Progress"
        StatusBarPanel1.Text = ""
        ' DrawItem fires only for owner-drawn panels. Refresh forces that draw before the long
        ' append loop blocks the UI thread.
        StatusBarPanel1.Style = StatusBarPanelStyle.OwnerDraw
        StatusBar1.Refresh()
        ProgressBar1.Visible = True

        ' This runs synchronously and returns only after the report dialog is closed.
        ' OpenSuccessful is set there once the files have been appended.
        OpenSuccessful = False
        AppendCrossTabData()

        'Ready to open the new Validation test form
        Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' False tells the caller that no import ran.
        OpenSuccessful = False
        Close()
    End Sub
    ''' <summary>
    ''' Returns 1 or 2 when the value matches the first or second selection, and 3 for anything
    ''' else, so an unselected value counts as the derived third. Example: First=SampleLocation and
    ''' Second=SampleDate give Location 1, Date 2 and Parameter 3.
    ''' </summary>
    Private Function FindPosition(ByVal strGivenValue As String) As Integer
        If SelectionFirst = strGivenValue Then
            Return 1
        ElseIf SelectionSecond = strGivenValue Then
            Return 2
        Else
            Return 3
        End If
    End Function
    ''' <summary>
    ''' Sets SelectionThird to the one keyword not used by the first two selections. Slot 0 of the
    ''' array is unused. Example: First=SampleParameter and Second=SampleDate give SampleLocation.
    ''' If SelectionFirst matches no keyword, SelectionThird keeps its previous value, so callers
    ''' must validate first.
    ''' </summary>
    Private Sub AssignSelctionThird()
        Dim astrKeyWord(3) As String

        astrKeyWord(1) = "SampleDate"
        astrKeyWord(2) = "SampleLocation"
        astrKeyWord(3) = "SampleParameter"

        If SelectionFirst = astrKeyWord(1) Then
            If SelectionSecond = astrKeyWord(2) Then
                SelectionThird = astrKeyWord(3)
            Else
                SelectionThird = astrKeyWord(2)
            End If
        ElseIf SelectionFirst = astrKeyWord(2) Then
            If SelectionSecond = astrKeyWord(3) Then
                SelectionThird = astrKeyWord(1)
            Else
                SelectionThird = astrKeyWord(3)
            End If
        ElseIf SelectionFirst = astrKeyWord(3) Then
            If SelectionSecond = astrKeyWord(2) Then
                SelectionThird = astrKeyWord(1)
            Else
                SelectionThird = astrKeyWord(2)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Loads the preview grid and the header arrays from the example file chosen by the caller.
    ''' </summary>
    Private Sub OpenExcelFile()
        'use the example file to extract the first or second row headers

        Dim strExampleFile As String = SelectedExampleFilePath

        'use a new g_objDbConnString to open a the selected file
        g_objDbConnString.ConnectionFilePath = strExampleFile
        ' Append opens the same sheet with a different second argument to
        ' SetupExcelExtendedProperties. Column indexes must line up between that read and this
        ' one.
        Dim strCSBuilder As String = g_objDbConnString.ConnectionString & g_objDbConnString.SetupExcelExtendedProperties(False, False, False)

        ' Open a connection to the Excel file AS an Excel file
        Dim xlWorksheetOC As OleDbConnection
        xlWorksheetOC = New OleDbConnection(strCSBuilder)

        ' Prepare to get data from the worksheet using OleDbDataAdpter and DataSet
        Dim xlWorksheetOleDA As OleDbDataAdapter
        xlWorksheetOleDA = New OleDbDataAdapter()

        Dim xlWorksheetDSHeader As DataSet
        xlWorksheetDSHeader = New DataSet()
        Dim xlWorksheetDTHeader As DataTable
        xlWorksheetDTHeader = New DataTable()

        Dim strCommand As String
        ' An empty range selects the whole sheet as "[Name$]", otherwise the form is
        ' "[Name$A1:D20]". AppendCrossTabExcelFile builds the same statement, so both reads see
        ' the same columns.
        If SelectedRange = "" Then
            strCommand = "SELECT * FROM [" & SelectedDataName & "$]"
        Else
            strCommand = "SELECT * FROM [" & SelectedDataName & "$" & SelectedRange & "]"
        End If

        Dim intI, intD As Integer, eC As Exception
        Try
            ' Open the worksheet and extract the header information
            xlWorksheetOleDA.SelectCommand = New OleDbCommand(strCommand, xlWorksheetOC)
            'Extract the header information
            xlWorksheetDSHeader.Clear()
            xlWorksheetDSHeader.Tables.Add("TableHeadersOnly")
            ' Only the first 50 rows go to the "SampleData" table, which feeds the preview grid.
            ' "TableHeadersOnly" is added but left empty.
            xlWorksheetOleDA.Fill(xlWorksheetDSHeader, 0, 50, "SampleData")
            'Extract the info to the datagrid
            xlWorksheetOleDA.Fill(xlWorksheetDTHeader)

            'Display the records in the datagrid
            DataGrid1.DataSource = xlWorksheetDSHeader
            DataGrid1.DataMember = xlWorksheetDSHeader.Tables("SampleData").TableName

            'get column header information
            intD = xlWorksheetDTHeader.Columns.Count - 1
            ReDim astrFirstRowHeards(0 To intD)
            ReDim astrSecondRowHeards(0 To intD)

            For intI = 0 To intD Step 1
                'Load arrays
                astrFirstRowHeards(intI) = xlWorksheetDTHeader.Rows(0)(intI).ToString
                astrSecondRowHeards(intI) = xlWorksheetDTHeader.Rows(1)(intI).ToString
            Next

            ' release all objects
            xlWorksheetOC.Close()

        Catch eC

            MessageBox.Show("Unable to open the database file as an Excel file." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub
    Private Sub OpenTextFile()
        'use the example file to extract the first or second row headers
        Dim strExampleFile As String = SelectedExampleFilePath
        Dim strDirectoryPath As String = Path.GetDirectoryName(strExampleFile)

        'use a new g_objDbConnString to open a the selected file
        g_objDbConnString.ConnectionFilePath = strExampleFile
        ' The Jet text driver treats the folder as the database and the file name as the table.
        ' HDR=Yes makes the first line column names. This path fills only the grid and leaves the
        ' header arrays unset.
        Dim strCSBuilder As String = g_objDbConnString.ConnectionProviderString & strDirectoryPath & ";Extended Properties='text;HDR=Yes;FMT=Delimited'"

        ' Open a connection to the folder of the text file
        Dim objOleDbConnection As OleDbConnection
        objOleDbConnection = New OleDbConnection(strCSBuilder)

        ' Prepare to get data from the text file using OleDbDataAdpter and DataSet
        Dim objOleDbDataAdapter As OleDbDataAdapter ' Creating an OleDbDataAdapter
        objOleDbDataAdapter = New OleDbDataAdapter

        Dim dsHeaderDataSet As DataSet
        dsHeaderDataSet = New DataSet

        Dim strCommand As String = "SELECT * FROM [" & SelectedDataName & "]"

        Dim eC As Exception
        Try
            ' Open the text file and display the first 50 sample rows
            objOleDbDataAdapter.SelectCommand = New OleDbCommand(strCommand, objOleDbConnection)
            'Extract the sample data
            dsHeaderDataSet.Clear()
            dsHeaderDataSet.Tables.Add("TableHeadersOnly")
            objOleDbDataAdapter.Fill(dsHeaderDataSet, 0, 50, "TableHeadersOnly")

            'Display the records in the datagrid
            DataGrid1.DataSource = dsHeaderDataSet
            DataGrid1.DataMember = dsHeaderDataSet.Tables("TableHeadersOnly").TableName

            'Release the memory and disconnect
            objOleDbConnection.Close()

        Catch eC

            MessageBox.Show("Unable to open the database file as a text file." & vbNewLine & Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try

    End Sub
    Private Sub AppendCrossTabData()
        Dim intD, intI As Integer
        Dim aWrite2AccessDB As frmReport
        Dim strAccessPath As String = ""


        If Not CheckAndCopyTemplateDB(Me, strAccessPath) Then Exit Sub

        InternalDatabasePath = strAccessPath
        ' Loop through g_aAllToDoFiles to select the sample data 
        intD = g_aAllToDoFiles.Count
        ' One step per file, with Maximum one above the count. Example: 3 files give Maximum 4,
        ' and the bar stops at 3 of 4.
        ProgressBar1.Maximum = intD + 1
        ProgressBar1.Step = 1

        For intI = 0 To intD - 1
            ProgressBar1.PerformStep()
            Select Case SelectedFileType
                Case "Excel"
                    'Append each file to the current template database
                    AppendCrossTabExcelFile(g_aAllToDoFiles(intI).InputFilePath)
                Case "Text", "CSV"
                    'Append each file to the current template database
                    AppendCrossTabTextFile(g_aAllToDoFiles(intI).InputFilePath)
                Case Else
                    ' An unrecognised type leaves before the report form is created.
                    Exit Sub
            End Select

        Next

        OpenSuccessful = True

        'Open the databse file in the crosstab data
        aWrite2AccessDB = New frmReport

        ' Hidden rather than closed so the report shows alone. The form is closed after ShowDialog
        ' returns.
        Me.Hide()

        aWrite2AccessDB.CurrentWorkingOnDatabasePath = strAccessPath
        aWrite2AccessDB.InputDataTableName = "tData"
        aWrite2AccessDB.OriginalDataSourcePath = SelectedDataName & " of " & SelectedExampleFilePath


        ' Update schema information
        Dim strXMLTemplatepath As String = g_strApplPath & "\Templates\ValidValueListTemplate.xml"

        If File.Exists(strXMLTemplatepath) Then
            ' Drops the last four characters of the database path. Example: "C:\Out\Data.mdb"
            ' becomes "C:\Out\Data_Fields.xml".
            Dim strXMLPath As String = Mid(strAccessPath, 1, Len(strAccessPath) - 4) & "_Fields.xml"
            If (WriteBackXML(strXMLTemplatepath, strXMLPath)) Then
                MemoToSaveAndPass = "Column conversion (Crosstab) file was saved as " & strXMLPath
                aWrite2AccessDB.MemoToSave = MemoToSaveAndPass
            End If
        End If

        aWrite2AccessDB.ShowDialog()
        aWrite2AccessDB.Dispose()

        ' Closs current form

        Me.Close()

    End Sub
    ''' <summary>
    ''' Reads the existing _Fields.xml when present, otherwise the template. It replaces every row
    ''' of FieldsValidValueList with four rows: the three selections plus TextResult. Other tables
    ''' in the file are written back as read. Returns False after showing the message on any
    ''' exception.
    ''' </summary>
    Private Function WriteBackXML(ByVal strGivenTemplatepath As String, ByVal strGivenPath As String) As Boolean
        Dim xlSchema As DataSet = New DataSet
        Dim strXMLPath2Read As String
        Dim xltblFieldsDefault As DataTable = New DataTable

        ' Test if an external copy exists if not the write pointer to the existing copy with data and structure


        If Not File.Exists(strGivenPath) Then
            strXMLPath2Read = strGivenTemplatepath
        Else
            strXMLPath2Read = strGivenPath
        End If

        Try
            Dim xmlFilePath As XmlTextReader = New XmlTextReader(strXMLPath2Read)
            ' With no resolver, external DTDs and entities named in the XML file are not fetched.
            xmlFilePath.XmlResolver = Nothing
            xlSchema.Clear()
            Try
                xlSchema.ReadXml(xmlFilePath)
            Finally
                xmlFilePath.Close()
            End Try
            ' This is Nothing when the file has no FieldsValidValueList table. The next use then
            ' throws and the function returns False.
            xltblFieldsDefault = xlSchema.Tables("FieldsValidValueList")
            ' Clearing means the saved field list always describes only the current import and
            ' never accumulates.
            xltblFieldsDefault.Rows.Clear()

            Dim xlrowCrosstab As DataRow = xltblFieldsDefault.NewRow

            xlrowCrosstab("FieldTableName") = "tData_CrossTabTable"
            xlrowCrosstab("FieldName") = SelectionFirst
            xlrowCrosstab("FieldDataFormat") = "Text"
            xlrowCrosstab("FieldValidValue") = ""
            xlrowCrosstab("FieldDescription") = "CrossTabOnOneRow"
            xlrowCrosstab("FieldFlag") = CrossTabOnOneRow
            xltblFieldsDefault.Rows.Add(xlrowCrosstab)
            xlrowCrosstab = xltblFieldsDefault.NewRow
            xlrowCrosstab("FieldTableName") = "tData_CrossTabTable"
            xlrowCrosstab("FieldName") = SelectionSecond
            xlrowCrosstab("FieldDataFormat") = "Text"
            xlrowCrosstab("FieldValidValue") = ""
            xlrowCrosstab("FieldDescription") = "CrossTabOnOneRow"
            xlrowCrosstab("FieldFlag") = CrossTabOnOneRow
            xltblFieldsDefault.Rows.Add(xlrowCrosstab)
            xlrowCrosstab = xltblFieldsDefault.NewRow
            xlrowCrosstab("FieldTableName") = "tData_CrossTabTable"
            xlrowCrosstab("FieldName") = SelectionThird
            xlrowCrosstab("FieldDataFormat") = "Text"
            xlrowCrosstab("FieldValidValue") = ""
            xlrowCrosstab("FieldDescription") = "CrossTabOnOneRow"
            xlrowCrosstab("FieldFlag") = CrossTabOnOneRow
            xltblFieldsDefault.Rows.Add(xlrowCrosstab)
            xlrowCrosstab = xltblFieldsDefault.NewRow
            xlrowCrosstab("FieldTableName") = "tData_CrossTabTable"
            xlrowCrosstab("FieldName") = "TextResult"
            xlrowCrosstab("FieldDataFormat") = "Text"
            xlrowCrosstab("FieldValidValue") = ""
            xlrowCrosstab("FieldDescription") = "CrossTabOnOneRow"
            xlrowCrosstab("FieldFlag") = CrossTabOnOneRow
            xltblFieldsDefault.Rows.Add(xlrowCrosstab)

            xlSchema.WriteXml(strGivenPath)

            xltblFieldsDefault.AcceptChanges()
            xlSchema.AcceptChanges()
            xlSchema.Dispose()
            Return True

        Catch eB As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Appends one file's sheet or range to tData in the template copy. Each data cell becomes one
    ''' row holding date, location, parameter and the cell text as TextResult. Empty location,
    ''' parameter or result become "N/A", and an empty date becomes DBNull.
    ''' </summary>
    Private Sub AppendCrossTabExcelFile(ByVal strGivenFilePath As String)
        'Open the current template database
        'Open the first column of the excel file with a header as "SampleDate"
        ' The selection got from the form needs to be decided along with the selected range which will be sampled if necessary
        ' instead of just dump the original file to the temp Access database
        Dim intRows2Append, intColno, intRowno As Integer
        Dim intPosParam, intPosLoc, intPosDate As Integer

        Dim strFileName As String
        Dim intI As Integer
        Dim strTableName As String
        Dim strAccConnString As String, strXLSCOnnstring As String
        Dim aOC4AdoAccess As OleDbConnection
        Dim aOC4AdoXLS As OleDbConnection

        Dim aOleDbDA4Access As OleDbDataAdapter = New OleDbDataAdapter
        Dim aOleDbDA4XLS As OleDbDataAdapter = New OleDbDataAdapter
        Dim aOleDbCB4Access As OleDbCommandBuilder = New OleDbCommandBuilder
        Dim aDS As DataSet = New DataSet
        Dim aDT4XL As DataTable
        Dim aDT4Access As DataTable

        Dim strStmntHeader As String = "Select * From tData", strStmntRow As String
        Dim strTextResult As String
        Dim strSampleDate As String, strSampleLocation As String, strSampleParameter As String
        Dim nRow As DataRow
        Dim eB As Exception

        Try

            ' Open the excel file from using the Jet 4.0 Excel File IISAM to create a result table

            strFileName = System.IO.Path.GetFileNameWithoutExtension(strGivenFilePath)
            strFileName = strFileName.Replace(" ", "_")
            strTableName = SelectedDataName & "_" & strFileName

            If SelectedRange = "" Then
                strStmntRow = "SELECT * FROM [" & SelectedDataName & "$]"
            Else
                strStmntRow = "SELECT * FROM [" & SelectedDataName & "$" & SelectedRange & "]"
            End If

            g_objDbConnString.ConnectionFilePath = InternalDatabasePath
            strAccConnString = g_objDbConnString.ConnectionString

            aOC4AdoAccess = New OleDbConnection(strAccConnString)

            g_objDbConnString.ConnectionFilePath = strGivenFilePath
            strXLSCOnnstring = g_objDbConnString.ConnectionString & g_objDbConnString.SetupExcelExtendedProperties(False, True, False)
            aOC4AdoXLS = New OleDbConnection(strXLSCOnnstring)

            '   Execute ad_hoc queries directly through the DataAdapter

            aOleDbDA4Access.SelectCommand = New OleDbCommand(strStmntHeader, aOC4AdoAccess)
            aOleDbDA4XLS.SelectCommand = New OleDbCommand(strStmntRow, aOC4AdoXLS)

            ' The OleDbCommandBuilder provides the transact-SQL statements for inserts, by using the SelectCommand property of the provider.

            aOleDbCB4Access = New OleDbCommandBuilder(aOleDbDA4Access)

            ' The connection is opened explicitly so that Fill and Update share it. Fill would
            ' otherwise open and close it by itself.
            aOC4AdoAccess.Open()

            ' Create a table to store the data from the spreadsheet
            aDT4XL = New DataTable()
            aDT4XL.TableName = "DataFromExcel"

            aOleDbDA4XLS.Fill(aDT4XL)

            'Create a table to store the final data to be appended into the Access database
            aDT4Access = New DataTable
            aDT4Access.TableName = "DataFromAccess"
            ' Filling the whole of tData loads its existing rows unchanged. Update then inserts
            ' only rows added below, using the INSERT that the command builder derives from
            ' "Select * From tData".
            aOleDbDA4Access.Fill(aDT4Access)

            'Declare a row of data to write out to the Access table from the aDT4Access Datatable

            strSampleLocation = ""
            strSampleParameter = ""
            strSampleDate = ""
            strTextResult = ""


            ' Get the relatoinship which row will be the one taken the the SampleDate, SampleLocation, SampleParameter
            ' The first column will be the SampleLocation
            ' The second column will be the SampleParameter
            ' The third column will be the sampleDate. 
            ' Then add the sample data



            intRows2Append = aDT4XL.Rows.Count
            intColno = aDT4XL.Columns.Count

            If optTwoColumns.Checked Then
                '***********************************************************************************************   
                '           ** Handle the cases when column headers are locations and parameters **
                '***********************************************************************************************   

                'The first column is sample location and the first row is parameters
                For intI = 2 To intColno - 1
                    For intRowno = 0 To intRows2Append - 1

                        ' Establish the relationships among sample data
                        intPosParam = FindPosition("SampleParameter")
                        intPosLoc = FindPosition("SampleLocation")
                        intPosDate = FindPosition("SampleDate")

                        If intPosParam = 3 Then
                            ' The sample data, Sample Column and Column Header are parameters
                            strSampleLocation = aDT4XL.Rows(intRowno)(intPosLoc - 1).ToString
                            strSampleDate = aDT4XL.Rows(intRowno)(intPosDate - 1).ToString
                            strSampleParameter = astrFirstRowHeards(intI)
                        ElseIf intPosLoc = 3 Then
                            ' The sample data, Sample Column and Column Header are location
                            strSampleParameter = aDT4XL.Rows(intRowno)(intPosParam - 1).ToString
                            strSampleDate = aDT4XL.Rows(intRowno)(intPosDate - 1).ToString
                            strSampleLocation = astrFirstRowHeards(intI)
                        ElseIf intPosDate = 3 Then
                            ' The sample data, Sample Column and Column Header are at date format
                            strSampleLocation = aDT4XL.Rows(intRowno)(intPosLoc - 1).ToString
                            strSampleParameter = aDT4XL.Rows(intRowno)(intPosParam - 1).ToString
                            strSampleDate = astrFirstRowHeards(intI)
                        End If
                        strTextResult = aDT4XL.Rows(intRowno).Item(intI).ToString

                        nRow = aDT4Access.NewRow

                        If Len(strSampleDate) = 0 Then
                            nRow("SampleDate") = DBNull.Value
                        Else
                            ' Text that CDate cannot parse throws and jumps to the Catch before
                            ' Update runs, so none of this file's rows are inserted.
                            nRow("SampleDate") = CDate(strSampleDate)
                        End If

                        If Len(strSampleLocation) = 0 Then
                            nRow("SampleLocation") = "N/A"
                        Else
                            nRow("SampleLocation") = strSampleLocation
                        End If

                        If Len(strSampleParameter) = 0 Then
                            nRow("Parameter") = "N/A"
                        Else
                            nRow("Parameter") = strSampleParameter
                        End If

                        If Len(strTextResult) = 0 Then
                            nRow("TextResult") = "N/A"
                        Else
                            nRow("TextResult") = strTextResult
                        End If

                        ' Empty text or "Null", the designer default, in any case, leaves the
                        ' column unset. Only this two-column branch fills Medium, Units, Source
                        ' and LogDateTime.
                        If (Len(txt04Medium.Text) <> 0 And Not txt04Medium.Text.ToLower = "null") Then
                            nRow("Medium") = txt04Medium.Text
                        End If
                        If (Len(txt09Units.Text) <> 0 And Not txt09Units.Text.ToLower = "null") Then
                            nRow("Units") = txt09Units.Text
                        End If

                        If (Len(txt23Source.Text) <> 0 And Not txt23Source.Text.ToLower = "null") Then
                            nRow("Source") = txt23Source.Text
                        End If

                        ' The box's text is never stored. Any value other than empty or "null"
                        ' stamps the current time.
                        If Len(txt50LogDateTime.Text) <> 0 And Not txt50LogDateTime.Text.ToLower = "null" Then
                            nRow("LogDateTime") = Now()
                        End If

                        'Add a new record
                        aDT4Access.Rows.Add(nRow)

                    Next
                Next
            Else
                '***********************************************************************************************   
                '           ** Handle the cases when rows are locations and parameters **
                'Row Header			                                |Column Header
                'Sample 1		                                    |11/18/2004 00:00	12/23/2005
                'Sample 2		                        Sample Data	|12	19
                'Sample 3		                                    |15	20
                '***********************************************************************************************   
                'The first row is the date and the first column is the sample location and parameter

                For intI = 1 To intColno - 1
                    For intRowno = 1 To intRows2Append - 1

                        ' Establish the relationships among sample data
                        intPosParam = FindPosition("SampleParameter")
                        intPosLoc = FindPosition("SampleLocation")
                        intPosDate = FindPosition("SampleDate")

                        If intPosParam = 1 Then
                            ' The first header row is parameter
                            strSampleParameter = astrFirstRowHeards(intI)

                            ' Decide if the following is location or date

                            If intPosLoc = 2 Then
                                ' The second header row is sample location and the first column is sample date
                                strSampleLocation = astrSecondRowHeards(intI)
                                ' CDate's result is stored back in a String, so the date is
                                ' formatted and parsed again by the later CDate. Both conversions
                                ' depend on the current culture's date format.
                                strSampleDate = CDate(aDT4XL.Rows(intRowno)(0).ToString)
                            Else
                                ' The second header row is sample date and the first column is sample location
                                strSampleDate = CDate(astrSecondRowHeards(intI))
                                strSampleLocation = aDT4XL.Rows(intRowno)(0).ToString
                            End If
                        ElseIf intPosLoc = 1 Then
                            ' The first header row is sample location

                            strSampleLocation = astrFirstRowHeards(intI)

                            ' Decide if the second header row is date or parameter

                            If intPosParam = 2 Then
                                ' The second header row is parameter and the first column is sample date
                                strSampleParameter = astrSecondRowHeards(intI)
                                strSampleDate = CDate(aDT4XL.Rows(intRowno)(0).ToString)
                            Else
                                ' The second header row is sample date and the first column is parameter
                                strSampleDate = CDate(astrSecondRowHeards(intI))
                                strSampleParameter = aDT4XL.Rows(intRowno)(0).ToString
                            End If

                        ElseIf intPosDate = 1 Then
                            strSampleDate = CDate(astrFirstRowHeards(intI))

                            ' Decide if the second header row is location or parameter

                            If intPosLoc = 2 Then
                                ' The second header row is sample location and the first column is parameter
                                strSampleLocation = astrSecondRowHeards(intI)
                                strSampleParameter = aDT4XL.Rows(intRowno)(0).ToString
                            Else
                                ' The second header row is parameter and the first column is sample location
                                strSampleParameter = astrSecondRowHeards(intI)
                                strSampleLocation = aDT4XL.Rows(intRowno)(0).ToString
                            End If
                        End If

                        strTextResult = aDT4XL.Rows(intRowno).Item(intI).ToString

                        nRow = aDT4Access.NewRow

                        If Len(strSampleDate) = 0 Then
                            nRow("SampleDate") = DBNull.Value
                        Else
                            nRow("SampleDate") = CDate(strSampleDate)
                        End If

                        If Len(strSampleLocation) = 0 Then
                            nRow("SampleLocation") = "N/A"
                        Else
                            nRow("SampleLocation") = strSampleLocation
                        End If

                        If Len(strSampleParameter) = 0 Then
                            nRow("Parameter") = "N/A"
                        Else
                            nRow("Parameter") = strSampleParameter
                        End If

                        If Len(strTextResult) = 0 Then
                            nRow("TextResult") = "N/A"
                        Else
                            nRow("TextResult") = strTextResult
                        End If

                        'Add a new record
                        aDT4Access.Rows.Add(nRow)

                    Next
                Next
            End If


            ' Insert records

            aOleDbDA4Access.Update(aDT4Access)
            aOC4AdoAccess.Close()

        Catch eB

            ' Errors are reported per file. AppendCrossTabData keeps looping, so later files are
            ' still appended.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If aOC4AdoAccess IsNot Nothing Then aOC4AdoAccess.Close()
        End Try

    End Sub
    Private Sub AppendCrossTabTextFile(ByVal strGivenFilePath As String)

    End Sub

    ''' <summary>
    ''' Sizes the progress bar to the owner-drawn panel's bounds on every repaint.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' Make sure we were called for the Panel we are interested in.
        If (sbdevent.Panel Is StatusBarPanel1) Then
            ' drawing code for progress bar specific to porgQuery
            Dim rec As Rectangle = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ' Display the progress bar
            ProgressBar1.Bounds = rec
        End If
    End Sub

#Region " The subs for checking if the radio button can be selected "

    ''' <summary>
    ''' Picking from a row combo switches to the two-row option, so OK validates whichever group was
    ''' touched last.
    ''' </summary>
    Private Sub cboRowHearder1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRowHearder1.SelectedIndexChanged
        optTwoRows.Checked = True
        optTwoColumns.Checked = False
    End Sub

    Private Sub cboRowHearder2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRowHearder2.SelectedIndexChanged
        optTwoRows.Checked = True
        optTwoColumns.Checked = False
    End Sub

    ''' <summary>
    ''' Picking from a column combo switches to the two-column option, the mirror of the row
    ''' handlers.
    ''' </summary>
    Private Sub cboColumnHearder1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColumnHearder1.SelectedIndexChanged
        optTwoRows.Checked = False
        optTwoColumns.Checked = True
    End Sub

    Private Sub cboColumnHearder2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboColumnHearder2.SelectedIndexChanged
        optTwoRows.Checked = False
        optTwoColumns.Checked = True
    End Sub

#End Region


End Class
