' Pre-open dialog where the user picks what to import from the shared g_aAllFiles collection
' (tables, worksheets or text files), optionally describes a cell range or a set of crosstab
' ranges, and chooses an output table type with its field definition template. Ticks in the table
' list are written into the shared file objects through SetItemSelected as the user clicks. OK, or
' the generic crosstab path, then turns those ticks into g_aAllToDoFiles through
' MakeFinalToDoList. The caller must set SelectedFilePath and SelectedFileType before showing the
' form, because Load rejects an empty path and lays out the controls by file type; after the form
' closes the caller reads OpenSuccessful, the range properties, MemoToSaveAndPass and
' AttributeTemplatePath. Range setups go to and from XML through aValidValueList. Option Compare
' Text makes every = and Select Case string test in this file case-insensitive.
Option Compare Text
Option Explicit On

Imports EltaTix

Public Class frmPreOpen
    Inherits System.Windows.Forms.Form

#Region "Member Variables"

    ' Path of the field definition template for the selected output
    Private m_strAttributeTemplatePath As String

    ' True if user wants to open the file
    Private m_blnSuccess As Boolean

    ' True if open file as crosstab data
    Private m_blnCrossTab As Boolean

    ' True if open file with a data range
    Private m_blnWithRange As Boolean

    ' File selected to open
    Private m_strSelectedFile As String

    ' Attribute name of selected data
    Private m_strSelectedDataName As String

    ' Selected data range
    Private m_strSelectRange As String

    ' Selected file type(access / excel / text)
    Private m_strSelectedFileType As String

    ' data range for columns
    Private m_strSelectRangeC As String

    ' data range for rows
    Private m_strSelectRangeR As String

    ' data range for data
    Private m_strSelectRangeD As String

    ' connection string
    Private m_strExtConnectionProperty As String

    ' message to pass to sub form
    Private m_strMemoToSave As String

    ' Valid Value List Collection
    Private aValidValueList As New ArrayList

    ''' <summary>
    ''' Gate for cboAllFiles_SelectedIndexChanged. While it is False, changing the combo index
    ''' during Load does not rebuild the table checklist. Load sets it False on entry and True once
    ''' the controls are laid out.
    ''' </summary>
    Private blnStartReact As Boolean

    ' Enhanced 08/31/2011, responses to the new generic crosstab data interpreter
    Private blnOpebGenericCrossTabInterpreter As Boolean = False


#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Property"
    ''' <summary>
    ''' Maps the checked output radio button to the name of its user table, for example optLimits
    ''' gives "tblLimits_User". It returns an empty string when no option is checked. btnOK_Click
    ''' and btnAI_Click copy the result into MemoToSaveAndPass, and the field editor receives it as
    ''' EditingTableType.
    ''' </summary>
    ReadOnly Property OutputTableType() As String
        Get
            If optData.Checked Then
                OutputTableType = "tblData_User"
            ElseIf optLocation.Checked Then
                OutputTableType = "tblLocation_User"
            ElseIf optLayer.Checked Then
                OutputTableType = "tblLayer_User"
            ElseIf optLimits.Checked Then
                OutputTableType = "tblLimits_User"
            ElseIf optValidValueList.Checked Then
                OutputTableType = "tblValidValueList"
            ElseIf optAllOther.Checked Then
                OutputTableType = "tblOther"
            Else
                OutputTableType = ""
            End If

        End Get
    End Property


    ''' <summary>
    ''' Same radio buttons as OutputTableType, returned as an index into g_strTemplatePath in the
    ''' same order (optData 0 through optAllOther 5). It returns -1 when none is checked.
    ''' optTemplate_Click relies on this order when it chooses which template path to show for
    ''' indices 0 to 4.
    ''' </summary>
    ReadOnly Property OutputTableTypeIndex() As Integer
        Get
            If optData.Checked Then
                OutputTableTypeIndex = 0
            ElseIf optLocation.Checked Then
                OutputTableTypeIndex = 1
            ElseIf optLayer.Checked Then
                OutputTableTypeIndex = 2
            ElseIf optLimits.Checked Then
                OutputTableTypeIndex = 3
            ElseIf optValidValueList.Checked Then
                OutputTableTypeIndex = 4
            ElseIf optAllOther.Checked Then
                OutputTableTypeIndex = 5
            Else
                OutputTableTypeIndex = -1
            End If

        End Get
    End Property

    Property AttributeTemplatePath() As String
        Get
            AttributeTemplatePath = m_strAttributeTemplatePath
        End Get
        Set(ByVal Value As String)
            m_strAttributeTemplatePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True only by btnOK_Click and by a successful generic crosstab run. frmPreOpen_Closing
    ''' builds the to-do list only while this is True, and sets it back to False if that build
    ''' fails.
    ''' </summary>
    Property OpenSuccessful() As Boolean
        Get
            OpenSuccessful = m_blnSuccess
        End Get
        Set(ByVal Value As Boolean)
            m_blnSuccess = Value
        End Set
    End Property


    Property OpenAsCrossTabData() As Boolean
        Get
            OpenAsCrossTabData = m_blnCrossTab
        End Get
        Set(ByVal Value As Boolean)
            m_blnCrossTab = Value
        End Set
    End Property

    Property OpenWithRange() As Boolean
        Get
            OpenWithRange = m_blnWithRange
        End Get
        Set(ByVal Value As Boolean)
            m_blnWithRange = Value
        End Set
    End Property

    Property SelectedFilePath() As String
        Get
            SelectedFilePath = m_strSelectedFile
        End Get
        Set(ByVal Value As String)
            m_strSelectedFile = Value
        End Set
    End Property

    Property SelectedDataName() As String
        Get
            SelectedDataName = m_strSelectedDataName
        End Get
        Set(ByVal Value As String)
            m_strSelectedDataName = Value
        End Set
    End Property

    ''' <summary>
    ''' In range mode this holds the two cleaned cells joined by a colon, for example "A1:D20". In
    ''' every other mode it is an empty string.
    ''' </summary>
    Property SelectedRange() As String
        Get
            SelectedRange = m_strSelectRange                                            ' string
        End Get
        Set(ByVal Value As String)
            m_strSelectRange = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter expects a file extension with its leading dot and stores a category name, so
    ''' ".xlsx" or ".XLS" both become "Excel". An extension without the dot, such as "xls", falls to
    ''' "Unknown". The getter returns that category, which Load and the list handlers compare
    ''' against.
    ''' </summary>
    Property SelectedFileType() As String
        Get
            SelectedFileType = m_strSelectedFileType                               ' string
        End Get
        Set(ByVal Value As String)
            Select Case Value.ToUpper                                                   ' Change to upper case
                Case ".MDB", ".MDE", ".ACCDB"                                           ' Access
                    m_strSelectedFileType = "Access"
                Case ".XLS", ".XLSX"                                                 ' Excel.
                    m_strSelectedFileType = "Excel"
                Case ".TXT"                                                             ' Text.
                    m_strSelectedFileType = "Text"
                Case ".CSV"                                                             ' CSV.
                    m_strSelectedFileType = "CSV"
                Case ".XML"
                    m_strSelectedFileType = "XML"
                Case Else                                                               ' Format unknown.
                    m_strSelectedFileType = "Unknown"
            End Select
        End Set
    End Property

    ' Column range
    Property SelectedRangeColumn() As String
        Get
            SelectedRangeColumn = m_strSelectRangeC
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeC = Value
        End Set
    End Property

    ' Row range
    Property SelectedRangeRow() As String
        Get
            SelectedRangeRow = m_strSelectRangeR
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeR = Value
        End Set
    End Property


    ' Pivot data range
    Property SelectedRangeData() As String
        Get
            SelectedRangeData = m_strSelectRangeD
        End Get
        Set(ByVal Value As String)
            m_strSelectRangeD = Value
        End Set
    End Property

    ''' <summary>
    ''' Stays empty unless MakeFinalToDoList runs while the CSV/Text tab is enabled. In that case it
    ''' becomes an Extended Properties fragment for a delimited text connection, with HDR set from
    ''' chkHeader.
    ''' </summary>
    Property ExtConnectionProperty() As String
        Get
            ExtConnectionProperty = m_strExtConnectionProperty
        End Get
        Set(ByVal Value As String)
            m_strExtConnectionProperty = Value
        End Set
    End Property

    ''' <summary>
    ''' After a successful open this holds the OutputTableType name, which is passed on to the
    ''' caller.
    ''' </summary>
    Property MemoToSaveAndPass() As String
        Get
            MemoToSaveAndPass = m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Lays out the dialog for the file type, fills the file combo or the table checklist, and
    ''' preselects the first item on a first visit. When the range autopilot is on, it then reloads
    ''' the saved range setup. blnStartReact stays False until the end, so combo changes made here
    ''' do not trigger list rebuilds except where it is set True on purpose.
    ''' </summary>
    Private Sub frmPreOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            blnStartReact = False
            ' Both conditions are checked, so an empty path and an empty g_aAllFiles each produce
            ' the same warning.
            If Len(SelectedFilePath) = 0 Or g_aAllFiles.Count = 0 Then
                MessageBox.Show("The file you selected is invalid.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            Else
                StatusBarPanel2.Text = "Example file: " & SelectedFilePath                  'Message in status bar.
            End If

            TabControl1.SelectedIndex = 0                                                   'Set data tab to be active.
            OpenWithRange = False
            ExtConnectionProperty = "" ' initialize
            ' Slot 0 of g_strTemplatePath matches optData, so the labels show the default data
            ' template until another output option is clicked.
            lblTemplatePath.Text = g_strTemplatePath(0)
            lblSelectedTemplateName.Text = "Selected Output Data As tData"
            lblMsg.Text = g_strTemplatePath(0)

            Select Case SelectedFileType              'Set the status bar according to file type.
                Case "Access"                                                               'If access file then.
                    cboAllFiles.Enabled = True                                     'Enable table picker.
                    tabExcel.Enabled = False                                                'Disable excel tab.
                    tabHeader.Enabled = False                                               'Disable CSV tab.
                    lblTableName.Text = "Table name:"                                       'Change label above file link.
                Case "Excel"                                                                'If Excel file then.
                    cboAllFiles.Enabled = True                                     'Enable worksheet picker.
                    tabHeader.Enabled = False                                               'Disable header tab.
                    SelectedRange = ""
                    lblTableName.Text = "Work sheet name:"                                  'Change label above file link.
                Case "Text", "CSV"                                                                 'If text file then.
                    cboAllFiles.Enabled = False
                    tabExcel.Enabled = False
                    tabHeader.Enabled = True
                    lblTableName.Text = "Text/CSV File name:"
                Case "XML"
                    lblTableName.Text = "XML file name:"
                    tabExcel.Enabled = False
                    tabHeader.Enabled = False
                Case Else
                    lblTableName.Text = "Format Invalid"
            End Select

            ' For Excel and Access, the combo lists the files and the checklist lists the tables
            ' or worksheets of the chosen file.
            If SelectedFileType = "Excel" Or SelectedFileType = "Access" Then                           ' if can be look over the itemized browsering
                If PopulateAllFiles() Then                            ' try to populate
                    If g_blnUserRevisitedPreOpenWindow Then                                                 ' if the back button is clicked
                        ' The two global indices are -1 unless an earlier MakeFinalToDoList found
                        ' a selected item. Only in that case is the remembered file index
                        ' restored.
                        If g_SelectedIndex1 = -1 Or g_SelectedIndex2 = -1 Then

                        Else
                            cboAllFiles.SelectedIndex = g_SelectedIndex1                           ' try to auto select
                        End If
                    Else
                        ' The first item of the first file is marked selected before the combo
                        ' index is set. This order matters: with blnStartReact now True, the index
                        ' change rebuilds the checklist, and that rebuild reads ItemSelected, so
                        ' the first row appears ticked.
                        blnStartReact = True                                                               ' react to the job selection now
                        g_aAllFiles.Item(0).SetItemSelected(0, True)                           ' first item in first job is selected
                        cboAllFiles.SelectedIndex = 0
                    End If
                End If
            End If

            ' For Text and CSV, each file is one row of the checklist. Its only item, index 0,
            ' carries the selection, which is why row n is always paired with g_aAllFiles.Item(n)
            ' and item 0.
            If SelectedFileType = "Text" Or SelectedFileType = "CSV" Then
                cboAllFiles.Items.Clear()
                chklstTables.Items.Clear()
                For I As Integer = 0 To g_aAllFiles.Count - 1
                    chklstTables.Items.Add(g_aAllFiles.Item(I))
                    cboAllFiles.Items.Add(g_aAllFiles.Item(I))
                Next
                If g_blnUserRevisitedPreOpenWindow Then

                Else
                    If g_aAllFiles.Count >= 1 Then
                        chklstTables.SetItemChecked(0, True)
                        chklstTables.SelectedIndex = 0
                        g_aAllFiles.Item(0).SetItemSelected(0, True)
                    End If
                End If
            End If

            If SelectedFileType = "XML" Then
                MessageBox.Show("Not ready yet")
                Exit Sub
            End If

            If SelectedFileType = "Unknown" Then
                MessageBox.Show("Invalid format")
                Exit Sub
            End If

            ' Collapses the second column of TableLayoutPanel1 so the help picture is hidden. The
            ' HelpRequested handlers widen it to 168 again.
            TableLayoutPanel1.ColumnStyles.Item(1).Width = 0
            lblHelp.Text = "Notice: " & vbCrLf & _
            "The Data Range feature is only necessary when your file does not have the column/field names in the first row of the file. If you are importing multiple files, please make sure that the files you selected have the same format and structure or that the column/field names are in the first row. If the column/field names are not in the first row, please import them individually and fill out the Data Range." & vbCrLf & vbCrLf & _
            "Please select the checkbox if the file contains cross tab data. If the row header contains Date/Time info, please make sure the format is correct."
            Me.SelectedDataName = ""

            ' Autopilot path. Reloading the saved range file fills the range boxes through
            ' ApplySetup. Their TextChanged and CheckedChanged handlers then tick the matching
            ' mode. The temp copy written by btnOK_Click is then compared with the boxes, and any
            ' entry that differs is flagged.
            If g_RunAutoPilot.Enabled Then
                If g_RangeAutoPilot.Enabled Then

                    ' A missing autopilot file ends Load here, so blnStartReact is not set True at
                    ' the end of this method.
                    If Not IO.File.Exists(g_RangeAutoPilot.AutoPilotPath) Then
                        Exit Sub
                    End If

                    If OpenSetup(g_RangeAutoPilot.AutoPilotPath) Then
                        ' change the tables check boxes
                        ApplySetup()
                    End If

                    ' test if temp directory is ready
                    If Not GetTempDirectoryReady() Then Exit Sub

                    ' This is the same path that btnOK_Click writes when either range mode is
                    ' checked. The comparison therefore runs only after at least one earlier OK
                    ' with a range set.
                    Dim strRangePath As String = g_strUserTempFolder & "\" & "_Range.xml"
                    If Not System.IO.File.Exists(strRangePath) Then

                    Else
                        CompareToLastSetup(strRangePath)
                    End If

                End If
            End If

            ' control point to react the user selection or not
            blnStartReact = True
        Catch eError As Exception
            ' Err.Description and Err.Number still reflect the caught exception, because Visual
            ' Basic fills the Err object whenever a Catch block runs.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every close. It turns the per-item ticks into the to-do list only for a successful
    ''' non-generic open. If that fails, it cancels the close so the user can fix the selection and
    ''' try again.
    ''' </summary>
    Private Sub frmPreOpen_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' If use generic cross tab data interpreter, then ...
        If blnOpebGenericCrossTabInterpreter Then Exit Sub

        If g_aAllFiles.Count = 0 Or Not OpenSuccessful Then
            Exit Sub
        End If

        ' add the selected file into todo list
        If MakeFinalToDoList() Then

        Else
            OpenSuccessful = False
            ' Cancelling keeps the dialog open and resets OpenSuccessful, so a later Cancel or
            ' window close exits through the early return above.
            e.Cancel = True
        End If

        ' chkCrossTab is copied here, after the list check, so a cancelled close leaves
        ' OpenAsCrossTabData unchanged.
        OpenAsCrossTabData = chkCrossTab.Checked

    End Sub

    ''' <summary>
    ''' Makes two passes over every file and item. The first pass records one selected item as the
    ''' "current" selection, in SelectedFilePath, SelectedDataName and the two global indices. The
    ''' second pass rebuilds g_aAllToDoFiles with every selected item in file order. It returns
    ''' False, after a message, when nothing is selected or an error occurs.
    ''' </summary>
    Private Function MakeFinalToDoList() As Boolean
        Try
            ' Resetting to -1 first means Load, when the user revisits the dialog, restores
            ' nothing if no item turns out to be selected.
            g_SelectedIndex1 = -1
            g_SelectedIndex2 = -1

            For i As Integer = 0 To g_aAllFiles.Count - 1
                If g_aAllFiles.Item(i).InputTotalItemNumber > 0 Then
                    For l As Integer = 0 To g_aAllFiles.Item(i).InputTotalItemNumber - 1
                        If g_aAllFiles.Item(i).InputItems(l).ItemSelected Then
                            Me.SelectedFilePath = g_aAllFiles.Item(i).InputFilePath
                            Me.SelectedDataName = g_aAllFiles.Item(i).InputItems(l).ItemName
                            g_SelectedIndex1 = i
                            g_SelectedIndex2 = l
                            ' Exit For leaves only the inner loop, so each file overwrites the
                            ' result with its own first selected item. Example: file 0 has A
                            ' ticked, and file 1 has B unticked with C and D ticked. The result is
                            ' file 1, item C, indices (1, 1).
                            Exit For
                        End If
                    Next
                End If
            Next

            ' The shared to-do list is cleared and rebuilt from scratch, so items unticked since
            ' the last build drop out.
            g_aAllToDoFiles.Clear()

            For i As Integer = 0 To g_aAllFiles.Count - 1
                If g_aAllFiles.Item(i).InputTotalItemNumber > 0 Then
                    For l As Integer = 0 To g_aAllFiles.Item(i).InputTotalItemNumber - 1
                        If g_aAllFiles.Item(i).InputItems(l).ItemSelected Then
                            Dim MyToDO As New clsValiTestToDoList
                            MyToDO.InputFilePath = g_aAllFiles.Item(i).InputFilePath
                            MyToDO.InputItemName = g_aAllFiles.Item(i).InputItems(l).ItemName
                            g_aAllToDoFiles.Add(MyToDO)
                        End If
                    Next
                End If
            Next
            If g_aAllToDoFiles.Count = 0 Then
                MessageBox.Show("ToDoList is empty", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' tabHeader is enabled only for Text and CSV in Load. For Access, Excel and XML the
            ' property keeps the empty string set in Load.
            If Me.tabHeader.Enabled Then                        ' if the file has header
                If Me.chkHeader.Checked Then
                    Me.ExtConnectionProperty = "Extended Properties=""text;HDR=Yes;FMT=Delimited"""
                Else
                    Me.ExtConnectionProperty = "Extended Properties=""text;HDR=NO;FMT=Delimited"""
                End If
            End If
            Return True
        Catch eError As Exception
            MessageBox.Show(Err.Description, "Error: " & vbCrLf & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Reads a range setup XML file into a DataSet and walks its FieldsValidValueList table. For
    ''' each of the eight known descriptions it compares the saved value with the matching text box,
    ''' ignoring case, so "a1" and "A1" match. A mismatch puts an ErrorProvider mark on that box and
    ''' on lblHide. Each box's TextChanged clears its own mark, and opening tab index 1 clears
    ''' lblHide.
    ''' </summary>
    Private Sub CompareToLastSetup(ByVal strGivenPath As String)
        Dim O_DataSet As New DataSet                ' data set to store data
        Dim O_DataTable As New DataTable            ' data table to browse
        Dim aDataRow As DataRow                       ' current row
        Dim clsVVL As clsValidValueList
        Dim MyReader As System.Xml.XmlTextReader = Nothing
        Try

            MyReader = New System.Xml.XmlTextReader(strGivenPath)
            MyReader.XmlResolver = Nothing                    'Do not resolve external entities
            O_DataSet.Clear()                                 'Make sure the dataset is empty
            O_DataSet.ReadXml(MyReader)                     'Read in file info
            ' If the file has no FieldsValidValueList table, O_DataTable becomes Nothing. The Rows
            ' access below then throws, and the Catch reports that the file could not be opened.
            O_DataTable = O_DataSet.Tables("FieldsValidValueList")     ' try to open table
            MyReader.Close()

            If O_DataTable.Rows.Count = 0 Then                       ' no rows in this table
                Exit Sub
            End If

            For iRow As Integer = 0 To O_DataTable.Rows.Count - 1               ' scan each row
                aDataRow = O_DataTable.Rows(iRow)
                clsVVL = New clsValidValueList
                ' CStr throws on a DBNull cell, and the row indexer throws on a missing column.
                ' Either way, one bad row ends the whole comparison through the Catch, and rows
                ' after it are not checked.
                clsVVL.FieldTableName = CStr(aDataRow("FieldTableName"))
                clsVVL.FieldName = CStr(aDataRow("FieldName"))
                clsVVL.FieldDataFormat = CStr(aDataRow("FieldDataFormat"))
                clsVVL.FieldValidValue = CStr(aDataRow("FieldValidValue"))
                clsVVL.FieldDescription = CStr(aDataRow("FieldDescription"))

                If clsVVL.FieldDescription.ToUpper = "Range1".ToUpper AndAlso Me.txtRange1.Text.ToUpper <> clsVVL.FieldValidValue.ToUpper Then
                    ErrorProvider1.SetError(Me.txtRange1, "The value is changed since last time.")
                    ErrorProvider1.SetError(Me.lblHide, "You may need to change some setups here.")
                End If
                If clsVVL.FieldDescription.ToUpper = "Range2".ToUpper AndAlso Me.txtRange2.Text.ToUpper <> clsVVL.FieldValidValue.ToUpper Then
                    ErrorProvider1.SetError(Me.txtRange2, "The value is changed since last time.")
                    ErrorProvider1.SetError(Me.lblHide, "You may need to change some setups here.")
                End If
                If clsVVL.FieldDescription.ToUpper = "Row1".ToUpper AndAlso Me.txtR1.Text.ToUpper <> clsVVL.FieldValidValue.ToUpper Then
                    ErrorProvider1.SetError(Me.txtR1, "The value is changed since last time.")
                    ErrorProvider1.SetError(Me.lblHide, "You may need to change some setups here.")
                End If
                If clsVVL.FieldDescription.ToUpper = "Row2".ToUpper AndAlso Me.txtR2.Text.ToUpper <> clsVVL.FieldValidValue.ToUpper Then
                    ErrorProvider1.SetError(Me.txtR2, "The value is changed since last time.")
                    ErrorProvider1.SetError(Me.lblHide, "You may need to change some setups here.")
                End If
                If clsVVL.FieldDescription.ToUpper = "Column1".ToUpper AndAlso Me.txtC1.Text.ToUpper <> clsVVL.FieldValidValue.ToUpper Then
                    ErrorProvider1.SetError(Me.txtC1, "The value is changed since last time.")
                    ErrorProvider1.SetError(Me.lblHide, "You may need to change some setups here.")
                End If
                If clsVVL.FieldDescription.ToUpper = "Column2".ToUpper AndAlso Me.txtC2.Text.ToUpper <> clsVVL.FieldValidValue.ToUpper Then
                    ErrorProvider1.SetError(Me.txtC2, "The value is changed since last time.")
                    ErrorProvider1.SetError(Me.lblHide, "You may need to change some setups here.")
                End If
                If clsVVL.FieldDescription.ToUpper = "PivotData1".ToUpper AndAlso Me.txtD1.Text.ToUpper <> clsVVL.FieldValidValue.ToUpper Then
                    ErrorProvider1.SetError(Me.txtD1, "The value is changed since last time.")
                    ErrorProvider1.SetError(Me.lblHide, "You may need to change some setups here.")
                End If
                If clsVVL.FieldDescription.ToUpper = "PivotData2".ToUpper AndAlso Me.txtD2.Text.ToUpper <> clsVVL.FieldValidValue.ToUpper Then
                    ErrorProvider1.SetError(Me.txtD2, "The value is changed since last time.")
                    ErrorProvider1.SetError(Me.lblHide, "You may need to change some setups here.")
                End If

            Next
        Catch eX As Exception
            If MyReader IsNot Nothing Then MyReader.Close()
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ' Count the selected items of all files
    Private Function CheckSelection() As Integer
        Dim intCount As Integer = 0
        For i As Integer = 0 To g_aAllFiles.Count - 1
            If g_aAllFiles.Item(i).InputTotalItemNumber > 0 Then
                For l As Integer = 0 To g_aAllFiles.Item(i).InputTotalItemNumber - 1
                    If g_aAllFiles.Item(i).InputItems(l).ItemSelected Then
                        intCount += 1
                    End If
                Next
            End If
        Next
        Return intCount
    End Function


    ''' <summary>
    ''' Validates the chosen range mode, stores the cleaned range strings, saves a temp copy of the
    ''' setup, sets the output memo and template path, and closes the form. Closing then builds the
    ''' to-do list. Any validation failure shows a message and leaves the dialog open with
    ''' OpenSuccessful unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim blnSuccess1, blnSuccess2 As Boolean                 ' success flags returned by the range parser
        Dim FR, FC, TC, TR, strExtra As String                  ' start cell, parsed parts and end cell of a range


        If g_aAllFiles.Count = 0 Then
            OpenSuccessful = False
            Exit Sub
        End If

        If CheckSelection() = 0 Then                        ' no selection for the whole project
            MessageBox.Show("Please select your data first.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        FR = ""
        TR = ""
        FC = ""
        strExtra = ""
        TC = ""

        Try
            ' The two check boxes untick each other in their CheckedChanged handlers, so this
            ' branch guards the state in which both are still ticked.
            If chkRange.Checked And chkCrossTab.Checked Then                                     ' Both range and crosstab check boxes were clicked
                MessageBox.Show("Please check your data if it contains Crosstab data.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)     ' Warning message.
                Exit Sub
            ElseIf Not chkRange.Checked And Not chkCrossTab.Checked Then                         ' Neither check box is checked
                SelectedRange = ""
                OpenWithRange = False

            ElseIf chkRange.Checked And Not chkCrossTab.Checked Then                             ' Only range is selected

                ' Both the start and the end cell are required in range mode. An empty box stops
                ' here, before any parsing.
                If Len(txtRange1.Text) = 0 Or Len(txtRange2.Text) = 0 Then
                    MessageBox.Show("Please set up the range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                    Exit Sub
                Else
                    FR = txtRange1.Text
                    TR = txtRange2.Text

                    ' Get the range for parameter 1
                    If AdvancedExtractNumerical(FR, FC, strExtra, TC, blnSuccess1, blnSuccess2) Then

                        If Len(FC) = 0 Or Len(TC) = 0 Or blnSuccess1 = False Or blnSuccess2 = False Then
                            MessageBox.Show("Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show("Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                        Exit Sub
                    End If

                    ' Get the range for parameter 2
                    If AdvancedExtractNumerical(TR, FC, strExtra, TC, blnSuccess1, blnSuccess2) Then

                        If Len(FC) = 0 Or Len(TC) = 0 Or blnSuccess1 = False Or blnSuccess2 = False Then
                            MessageBox.Show("Please set up the ending range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                            Exit Sub
                        End If

                    Else
                        MessageBox.Show("Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                        Exit Sub
                    End If


                    ' Spaces are stripped before joining, so "A 1" and "D 20" become "A1:D20".
                    SelectedRange = FR.Replace(" ", "") & ":" & TR.Replace(" ", "")                     ' construct the final clean string
                    OpenWithRange = True
                End If

            ElseIf Not chkRange.Checked And chkCrossTab.Checked Then                             ' Only crosstab is selected

                SelectedRange = ""

                ' A crosstab with all six boxes empty is allowed and opens without any range. Once
                ' any box has text, all three pairs (columns, rows and pivot data) must be
                ' complete. For example, filling only the column pair fails at the row check.
                If Len(txtC1.Text) = 0 And Len(txtC2.Text) = 0 And Len(txtR1.Text) = 0 And Len(txtR2.Text) = 0 And Len(txtD1.Text) = 0 And Len(txtD2.Text) = 0 Then
                    OpenWithRange = False
                Else
                    ' check out the columns
                    If Len(txtC1.Text) = 0 Or Len(txtC2.Text) = 0 Then
                        MessageBox.Show("Crosstab Range Column" & vbCrLf & "Please set up the range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                        Exit Sub
                    Else
                        FR = txtC1.Text
                        TR = txtC2.Text

                        ' Get the range for parameter 1
                        If AdvancedExtractNumerical(FR, FC, strExtra, TC, blnSuccess1, blnSuccess2) Then

                            If Len(FC) = 0 Or Len(TC) = 0 Or blnSuccess1 = False Or blnSuccess2 = False Then
                                MessageBox.Show("Crosstab Range Column1" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                                Exit Sub
                            End If

                        Else
                            MessageBox.Show("Crosstab Range Column1" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                            Exit Sub
                        End If

                        ' Get the range for parameter 2
                        If AdvancedExtractNumerical(TR, FC, strExtra, TC, blnSuccess1, blnSuccess2) Then

                            If Len(FC) = 0 Or Len(TC) = 0 Or blnSuccess1 = False Or blnSuccess2 = False Then
                                MessageBox.Show("Crosstab Range Column2" & vbCrLf & "Please set up the ending range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                                Exit Sub
                            End If

                        Else
                            MessageBox.Show("Crosstab Range Column2" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                            Exit Sub
                        End If

                        ' Each pair's property is assigned as soon as that pair passes. A later
                        ' failure therefore leaves the earlier crosstab properties set, even
                        ' though the dialog stays open.
                        SelectedRangeColumn = FR.Replace(" ", "") & ":" & TR.Replace(" ", "")                     ' construct the final clean string

                    End If

                    ' check out the rows
                    If Len(txtR1.Text) = 0 Or Len(txtR2.Text) = 0 Then
                        MessageBox.Show("Crosstab Range Row" & vbCrLf & "Please set up the range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                        Exit Sub
                    Else
                        FR = txtR1.Text
                        TR = txtR2.Text

                        ' Get the range for parameter 1
                        If AdvancedExtractNumerical(FR, FC, strExtra, TC, blnSuccess1, blnSuccess2) Then

                            If Len(FC) = 0 Or Len(TC) = 0 Or blnSuccess1 = False Or blnSuccess2 = False Then
                                MessageBox.Show("Crosstab Range Row1" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                                Exit Sub
                            End If

                        Else
                            MessageBox.Show("Crosstab Range Row1" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                            Exit Sub
                        End If

                        ' Get the range for parameter 2
                        If AdvancedExtractNumerical(TR, FC, strExtra, TC, blnSuccess1, blnSuccess2) Then

                            If Len(FC) = 0 Or Len(TC) = 0 Or blnSuccess1 = False Or blnSuccess2 = False Then
                                MessageBox.Show("Crosstab Range Row2" & vbCrLf & "Please set up the ending range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                                Exit Sub
                            End If

                        Else
                            MessageBox.Show("Crosstab Range Row2" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                            Exit Sub
                        End If

                        SelectedRangeRow = FR.Replace(" ", "") & ":" & TR.Replace(" ", "")                     ' construct the final clean string

                    End If

                    ' check out the pivot data
                    If Len(txtD1.Text) = 0 Or Len(txtD2.Text) = 0 Then
                        MessageBox.Show("Crosstab Range Pivot data" & vbCrLf & "Please set up the range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                        Exit Sub
                    Else
                        FR = txtD1.Text
                        TR = txtD2.Text

                        ' Get the range for parameter 1
                        If AdvancedExtractNumerical(FR, FC, strExtra, TC, blnSuccess1, blnSuccess2) Then

                            If Len(FC) = 0 Or Len(TC) = 0 Or blnSuccess1 = False Or blnSuccess2 = False Then
                                MessageBox.Show("Crosstab Range Pivot data 1" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                                Exit Sub
                            End If

                        Else
                            MessageBox.Show("Crosstab Range Pivot data 1" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                            Exit Sub
                        End If

                        ' Get the range for parameter 2
                        If AdvancedExtractNumerical(TR, FC, strExtra, TC, blnSuccess1, blnSuccess2) Then

                            If Len(FC) = 0 Or Len(TC) = 0 Or blnSuccess1 = False Or blnSuccess2 = False Then
                                MessageBox.Show("Crosstab Range Pivot data 2" & vbCrLf & "Please set up the ending range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                                Exit Sub
                            End If

                        Else
                            MessageBox.Show("Crosstab Range Pivot data 2" & vbCrLf & "Please set up the starting range with valid format.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)    ' Warning message.
                            Exit Sub
                        End If

                        SelectedRangeData = FR.Replace(" ", "") & ":" & TR.Replace(" ", "")                     ' construct the final clean string

                    End If


                    OpenWithRange = True
                End If

            End If

        Catch eError As Exception
            ' An unexpected error closes the dialog as a failed open. Closing sees OpenSuccessful
            ' False and skips building the to-do list.
            OpenSuccessful = False
            MessageBox.Show("Can not open the selected file" & vbCrLf & Err.Description, "Error: " & vbCrLf & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)      'Message to user that their file is invalid.
            Me.Close() ' close the window
            Exit Sub
        End Try

        'Save column range setup parameters to table
        Try
            ' The setup is written to the temp file that Load compares against on a later
            ' autopilot open. Any failure while saving is ignored, and the open goes ahead anyway.
            If Me.chkRange.Checked Or Me.chkCrossTab.Checked Then
                If Not GetTempDirectoryReady() Then
                    Exit Try
                End If

                Dim strTempPath As String                                                            ' range setup path
                Dim strTempTemplate As String                                                            ' xml template path
                strTempPath = g_strUserTempFolder & "\" & "_Range.xml"
                strTempTemplate = g_strApplPath & "\Templates\ValidValueListTemplate.xml"

                ' ScanSetup must run first, because it refills aValidValueList from the current
                ' boxes. Otherwise the list would still hold whatever was last loaded by
                ' OpenSetup.
                ScanSetup()

                If SaveValidValueListCollection(aValidValueList, True, strTempPath) Then
                    StatusBarPanel2.Text = "Range setup was saved as " & strTempPath
                End If

            End If
        Catch eX As Exception

        End Try

        ' From here the close is treated as a success. Closing still has to build a non-empty
        ' to-do list, or it cancels the close and resets this flag.
        OpenSuccessful = True

        ' write the memo
        Me.MemoToSaveAndPass = Me.OutputTableType
        ' The template path comes from the global slot of the checked output option. That slot may
        ' have been replaced through btnChangeTemplate_Click.
        Me.AttributeTemplatePath = g_strTemplatePath(Me.OutputTableTypeIndex)

        Me.Close()
    End Sub

    ''' <summary>
    ''' Closing sees OpenSuccessful False and returns without touching the to-do list.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        OpenSuccessful = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the combo with the file objects themselves, so the combo text is each object's
    ''' ToString, and the combo index equals the g_aAllFiles index.
    ''' </summary>
    Private Function PopulateAllFiles() As Boolean
        Try

            cboAllFiles.Items.Clear()                                  ' clear the history
            For n As Integer = 0 To g_aAllFiles.Count - 1
                cboAllFiles.Items.Add(g_aAllFiles.Item(n))    ' populate
            Next
            Return True
        Catch eError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' For Excel and Access, rebuilds the checklist from the chosen file's items, with each tick
    ''' mirroring ItemSelected. It does nothing while blnStartReact is False, when no item is
    ''' chosen, when the item's text is empty, or for Text and CSV, whose checklist lists whole
    ''' files and is built once in Load.
    ''' </summary>
    Private Sub cboAllFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAllFiles.SelectedIndexChanged
        Try
            Dim n, m As Integer
            If blnStartReact = False Or cboAllFiles.SelectedIndex = -1 Then
            Else
                If Len(cboAllFiles.SelectedItem.ToString) = 0 Then

                Else
                    n = (cboAllFiles.SelectedIndex)
                    If SelectedFileType = "Text" Or SelectedFileType = "CSV" Then Exit Sub

                    chklstTables.Items.Clear()
                    For m = 0 To g_aAllFiles.Item(n).InputTotalItemNumber - 1          ' add all files
                        chklstTables.Items.Add(g_aAllFiles.Item(n).InputItems(m).ItemName, g_aAllFiles.Item(n).InputItems(m).ItemSelected)
                    Next
                    StatusBarPanel2.Text = g_aAllFiles(n).ToString          ' message in the message bar
                End If
            End If

        Catch eError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Typing in a range box ticks chkRange, which in turn unticks chkCrossTab and clears the six
    ''' crosstab boxes. Clearing this box's ErrorProvider mark removes the "changed since last time"
    ''' flag set by CompareToLastSetup.
    ''' </summary>
    Private Sub txtRange1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRange1.TextChanged
        If (Len(txtRange1.Text) <> 0) And (chkRange.Checked = False) Then chkRange.Checked = True       'If valued typed then make chkrange true.
        ErrorProvider1.SetError(Me.txtRange1, "")
    End Sub

    Private Sub txtRange2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRange2.TextChanged
        If (Len(txtRange2.Text) <> 0) And (chkRange.Checked = False) Then chkRange.Checked = True   'If valued typed then make chkrange true.
        ErrorProvider1.SetError(Me.txtRange2, "")
    End Sub
    ''' <summary>
    ''' Typing in any crosstab box ticks chkCrossTab, which unticks chkRange and clears both range
    ''' boxes. When ApplySetup loads a file that holds values of both kinds, the crosstab values are
    ''' applied after the range values, so only the crosstab values remain.
    ''' </summary>
    Private Sub txtR1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtR1.TextChanged
        If (Len(txtR1.Text) <> 0) And (chkCrossTab.Checked = False) Then chkCrossTab.Checked = True  'If valued typed then make chkCrossTab true.
        ErrorProvider1.SetError(Me.txtR1, "")
    End Sub
    Private Sub txtR2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtR2.TextChanged
        If (Len(txtR2.Text) <> 0) And (chkCrossTab.Checked = False) Then chkCrossTab.Checked = True    'If valued typed then make chkCrossTab true.
        ErrorProvider1.SetError(Me.txtR2, "")
    End Sub
    Private Sub txtC1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtC1.TextChanged
        If (Len(txtC1.Text) <> 0) And (chkCrossTab.Checked = False) Then chkCrossTab.Checked = True    'If valued typed then make chkCrossTab true.
        ErrorProvider1.SetError(Me.txtC1, "")
    End Sub
    Private Sub txtC2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtC2.TextChanged
        If (Len(txtC2.Text) <> 0) And (chkCrossTab.Checked = False) Then chkCrossTab.Checked = True    'If valued typed then make chkCrossTab true.
        ErrorProvider1.SetError(Me.txtC2, "")
    End Sub
    Private Sub txtD1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD1.TextChanged
        If (Len(txtD1.Text) <> 0) And (chkCrossTab.Checked = False) Then chkCrossTab.Checked = True    'If valued typed then make chkCrossTab true.
        ErrorProvider1.SetError(Me.txtD1, "")
    End Sub
    Private Sub txtD2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD2.TextChanged
        If (Len(txtD2.Text) <> 0) And (chkCrossTab.Checked = False) Then chkCrossTab.Checked = True    'If valued typed then make chkCrossTab true.
        ErrorProvider1.SetError(Me.txtD2, "")
    End Sub
    ''' <summary>
    ''' Keeps the two modes exclusive. Clearing the boxes fires their TextChanged handlers, but with
    ''' empty text they do not tick the box again.
    ''' </summary>
    Private Sub chkRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRange.CheckedChanged
        If chkRange.Checked = False Then                                        'If range is unchecked...
            txtRange1.Text = "" 'Reset both range text boxes
            txtRange2.Text = ""
        Else
            chkCrossTab.Checked = False                                ' Crosstab can only be on one at a time
        End If
    End Sub
    ''' <summary>
    ''' Clears the six crosstab boxes on untick. Ticking it unticks chkRange, whose handler then
    ''' empties the two range boxes.
    ''' </summary>
    Private Sub chkCrossTab_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCrossTab.CheckedChanged

        If chkCrossTab.Checked = False Then                                        'If crosstab is unchecked...
            txtC1.Text = "" 'Reset all crosstab range text boxes
            txtC2.Text = ""
            txtD1.Text = ""
            txtD2.Text = ""
            txtR1.Text = ""
            txtR2.Text = ""
        Else
            chkRange.Checked = False                                ' range
        End If
    End Sub
    ''' <summary>
    ''' Lets the user load a saved range setup file and apply it to the boxes. A successful load
    ''' also becomes the autopilot file for later opens.
    ''' </summary>
    Private Sub btnOpenSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSetup.Click
        With OpenFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open the Range Setup file"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            Dim strPath As String
            strPath = IO.Path.GetFullPath(OpenFileDialog1.FileName)

            ' Do any addtional pre-open proofing here.
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)           ' reset the current directory

            If Not IO.File.Exists(strPath) Then
                Exit Sub
            End If

            If OpenSetup(strPath) Then
                ApplySetup()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Fills aValidValueList from the given XML file. Only on success does it record the path in
    ''' g_RangeAutoPilot, which frmPreOpen_Load reads when the autopilot runs. It returns False on
    ''' failure or error, and the boxes are left unchanged.
    ''' </summary>
    Private Function OpenSetup(ByVal strGivenPath As String) As Boolean
        Try
            If OpenValidValueListTemplate(strGivenPath, aValidValueList, False) Then
                g_RangeAutoPilot.Enabled = True
                g_RangeAutoPilot.AutoPilotName = "Range"
                g_RangeAutoPilot.AutoPilotPath = strGivenPath
                Return True
            Else
                Return False
            End If

        Catch eX As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies loaded values into the eight boxes by matching FieldDescription. Entries with any
    ''' other description are ignored. If a description appears twice, the later entry wins. Setting
    ''' the boxes fires their TextChanged handlers, so the matching mode box becomes ticked as a
    ''' side effect.
    ''' </summary>
    Private Sub ApplySetup()
        If aValidValueList.Count = 0 Then Exit Sub
        For I As Integer = 0 To aValidValueList.Count - 1
            If aValidValueList(I).FieldDescription = "Range1" Then
                txtRange1.Text = CStr(aValidValueList(I).FieldValidValue)
            End If
            If aValidValueList(I).FieldDescription = "Range2" Then
                txtRange2.Text = CStr(aValidValueList(I).FieldValidValue)
            End If
            If aValidValueList(I).FieldDescription = "Row1" Then
                txtR1.Text = CStr(aValidValueList(I).FieldValidValue)
            End If
            If aValidValueList(I).FieldDescription = "Row2" Then
                txtR2.Text = CStr(aValidValueList(I).FieldValidValue)
            End If
            If aValidValueList(I).FieldDescription = "Column1" Then
                txtC1.Text = CStr(aValidValueList(I).FieldValidValue)
            End If
            If aValidValueList(I).FieldDescription = "Column2" Then
                txtC2.Text = CStr(aValidValueList(I).FieldValidValue)
            End If
            If aValidValueList(I).FieldDescription = "PivotData1" Then
                txtD1.Text = CStr(aValidValueList(I).FieldValidValue)
            End If
            If aValidValueList(I).FieldDescription = "PivotData2" Then
                txtD2.Text = CStr(aValidValueList(I).FieldValidValue)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Rebuilds aValidValueList with exactly eight entries, one per box, in a fixed order,
    ''' including boxes that are empty. The descriptions Range1 through PivotData2 are the keys that
    ''' ApplySetup and CompareToLastSetup match on.
    ''' </summary>
    Private Sub ScanSetup()

        aValidValueList.Clear()
        Dim clsVVL As New clsValidValueList("ExcelFileRange", "RangeType", "Text", "", "", False)
        clsVVL.FieldValidValue = txtRange1.Text
        clsVVL.FieldDescription = "Range1"
        aValidValueList.Add(clsVVL)

        clsVVL = New clsValidValueList("ExcelFileRange", "RangeType", "Text", "", "", False)
        clsVVL.FieldValidValue = txtRange2.Text
        clsVVL.FieldDescription = "Range2"
        aValidValueList.Add(clsVVL)

        clsVVL = New clsValidValueList("ExcelFileRange", "RangeType", "Text", "", "", False)
        clsVVL.FieldValidValue = txtR1.Text
        clsVVL.FieldDescription = "Row1"
        aValidValueList.Add(clsVVL)

        clsVVL = New clsValidValueList("ExcelFileRange", "RangeType", "Text", "", "", False)
        clsVVL.FieldValidValue = txtR2.Text
        clsVVL.FieldDescription = "Row2"
        aValidValueList.Add(clsVVL)

        clsVVL = New clsValidValueList("ExcelFileRange", "RangeType", "Text", "", "", False)
        clsVVL.FieldValidValue = txtC1.Text
        clsVVL.FieldDescription = "Column1"
        aValidValueList.Add(clsVVL)

        clsVVL = New clsValidValueList("ExcelFileRange", "RangeType", "Text", "", "", False)
        clsVVL.FieldValidValue = txtC2.Text
        clsVVL.FieldDescription = "Column2"
        aValidValueList.Add(clsVVL)

        clsVVL = New clsValidValueList("ExcelFileRange", "RangeType", "Text", "", "", False)
        clsVVL.FieldValidValue = txtD1.Text
        clsVVL.FieldDescription = "PivotData1"
        aValidValueList.Add(clsVVL)

        clsVVL = New clsValidValueList("ExcelFileRange", "RangeType", "Text", "", "", False)
        clsVVL.FieldValidValue = txtD2.Text
        clsVVL.FieldDescription = "PivotData2"
        aValidValueList.Add(clsVVL)

    End Sub

    ''' <summary>
    ''' Saves the current boxes as a named range setup file and makes it the autopilot file. The
    ''' emptiness checks apply only to the ticked mode, so with neither box ticked a setup of eight
    ''' empty values can still be saved.
    ''' </summary>
    Private Sub btnSaveSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSetup.Click
        If chkCrossTab.Checked Then
            If Len(txtC1.Text) = 0 And Len(txtC2.Text) = 0 And Len(txtR1.Text) = 0 And Len(txtR2.Text) = 0 And Len(txtD1.Text) = 0 And Len(txtD2.Text) = 0 Then
                MessageBox.Show("The current CrossTab Range Setup is empty.", "Error: ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        If chkRange.Checked Then
            If Len(txtRange1.Text) = 0 And Len(txtRange2.Text) = 0 Then
                MessageBox.Show("The current Range Setup is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        With SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the current Range Setup As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With

        Try
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim strPath As String
                strPath = IO.Path.GetFullPath(SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)           ' reset the current directory

                ScanSetup()

                ' The autopilot fields are updated only after a successful save, so a failed save
                ' keeps the previous autopilot file.
                If SaveValidValueListCollection(aValidValueList, True, strPath) Then

                    MessageBox.Show("Current Range setup was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    StatusBarPanel2.Text = "Range setup was saved as " & strPath

                    g_RangeAutoPilot.Enabled = True
                    g_RangeAutoPilot.AutoPilotName = "Range"
                    g_RangeAutoPilot.AutoPilotPath = strPath

                End If
            Else
                Exit Sub
            End If

        Catch eX As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Index 1 is the Excel Data Range tab in the designer's tab order (Data, Excel Data Range,
        ' CSV/Text Format, Output Data Configuration, Tips).
        If TabControl1.SelectedIndex = 1 Then
            ErrorProvider1.SetError(Me.lblHide, "")
        End If
    End Sub

    ''' <summary>
    ''' Writes the tick of the highlighted row back into the shared file objects. For Excel and
    ''' Access, the row index is an item index of the file chosen in the combo, and the name check
    ''' skips the write when the row and the item do not line up. For Text and CSV, the row index is
    ''' a file index, and item 0 of that file carries the tick. Any error is ignored.
    ''' </summary>
    Private Sub chklstTables_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chklstTables.SelectedValueChanged
        Try
            If chklstTables.SelectedIndex = -1 Then Exit Sub

            If SelectedFileType = "Excel" Or SelectedFileType = "Access" Then
                If g_aAllFiles.Item(cboAllFiles.SelectedIndex).InputItems(chklstTables.SelectedIndex).ItemName = chklstTables.SelectedItem.ToString Then
                    g_aAllFiles.Item(cboAllFiles.SelectedIndex).SetItemSelected(chklstTables.SelectedIndex, chklstTables.GetItemChecked(chklstTables.SelectedIndex))
                End If
            End If
            If SelectedFileType = "Text" Or SelectedFileType = "CSV" Then
                g_aAllFiles.Item(chklstTables.SelectedIndex).SetItemSelected(0, chklstTables.GetItemChecked(chklstTables.SelectedIndex))
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' For Excel and Access only: Delete unticks and Enter ticks the highlighted row, updating both
    ''' the list and the file object. Space flips only the list's tick.
    ''' </summary>
    Private Sub chklstTables_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles chklstTables.KeyDown
        Try
            If chklstTables.SelectedIndex = -1 Then Exit Sub
            If SelectedFileType = "Excel" Or SelectedFileType = "Access" Then
                If e.KeyCode = Keys.Delete Then
                    If g_aAllFiles.Item(cboAllFiles.SelectedIndex).InputItems(chklstTables.SelectedIndex).ItemName = chklstTables.SelectedItem.ToString Then
                        g_aAllFiles.Item(cboAllFiles.SelectedIndex).SetItemSelected(chklstTables.SelectedIndex, False)
                        chklstTables.SetItemChecked(chklstTables.SelectedIndex, False)
                    End If
                End If

                If e.KeyCode = Keys.Enter Then
                    If g_aAllFiles.Item(cboAllFiles.SelectedIndex).InputItems(chklstTables.SelectedIndex).ItemName = chklstTables.SelectedItem.ToString Then
                        g_aAllFiles.Item(cboAllFiles.SelectedIndex).SetItemSelected(chklstTables.SelectedIndex, True)
                        chklstTables.SetItemChecked(chklstTables.SelectedIndex, True)
                    End If
                End If
                If e.KeyCode = Keys.Space Then
                    If g_aAllFiles.Item(cboAllFiles.SelectedIndex).InputItems(chklstTables.SelectedIndex).ItemName = chklstTables.SelectedItem.ToString Then
                        chklstTables.SetItemChecked(chklstTables.SelectedIndex, Not chklstTables.GetItemChecked(chklstTables.SelectedIndex))
                    End If
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Row n maps to item n of the combo's file for Excel and Access, and to item 0 of file n for
    ''' Text and CSV. Both the list and the model are updated row by row. An error stops the loop
    ''' partway, and it is ignored.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Try
            For n As Integer = 0 To chklstTables.Items.Count - 1
                chklstTables.SetItemChecked(n, True)
                If SelectedFileType = "Excel" Or SelectedFileType = "Access" Then
                    g_aAllFiles.Item(cboAllFiles.SelectedIndex).SetItemSelected(n, True)
                End If
                If SelectedFileType = "Text" Or SelectedFileType = "CSV" Then
                    g_aAllFiles.Item(n).SetItemSelected(0, True)
                End If
            Next
        Catch

        End Try
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        Try
            For n As Integer = 0 To chklstTables.Items.Count - 1
                chklstTables.SetItemChecked(n, False)
                If SelectedFileType = "Excel" Or SelectedFileType = "Access" Then
                    g_aAllFiles.Item(cboAllFiles.SelectedIndex).SetItemSelected(n, False)
                End If
                If SelectedFileType = "Text" Or SelectedFileType = "CSV" Then
                    g_aAllFiles.Item(n).SetItemSelected(0, False)
                End If
            Next
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Flips every row. Each flip is mirrored into the model with the same row-to-item mapping as
    ''' btnSelectAll_Click.
    ''' </summary>
    Private Sub btnSelectInverse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click
        Try
            For n As Integer = 0 To chklstTables.Items.Count - 1
                If chklstTables.GetItemChecked(n) = True Then
                    chklstTables.SetItemChecked(n, False)
                    If SelectedFileType = "Excel" Or SelectedFileType = "Access" Then
                        g_aAllFiles.Item(cboAllFiles.SelectedIndex).SetItemSelected(n, False)
                    End If
                    If SelectedFileType = "Text" Or SelectedFileType = "CSV" Then
                        g_aAllFiles.Item(n).SetItemSelected(0, False)
                    End If
                Else
                    chklstTables.SetItemChecked(n, True)
                    If SelectedFileType = "Excel" Or SelectedFileType = "Access" Then
                        g_aAllFiles.Item(cboAllFiles.SelectedIndex).SetItemSelected(n, True)
                    End If
                    If SelectedFileType = "Text" Or SelectedFileType = "CSV" Then
                        g_aAllFiles.Item(n).SetItemSelected(0, True)
                    End If
                End If
            Next
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Opens the highlighted source file with the program the shell associates with it. The path is
    ''' the ToString of the file object, taken from the combo for Excel and Access and from the
    ''' checklist row for other types. Nothing happens if no row is chosen, the path does not exist,
    ''' or the launch fails.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim strFilePath As String
            ' If the file type is either Excel or Access
            If SelectedFileType = "Excel" Or SelectedFileType = "Access" Then
                If Me.cboAllFiles.SelectedIndex = -1 Then
                    Exit Sub
                End If
                strFilePath = Me.cboAllFiles.SelectedItem.ToString
            Else
                If Me.chklstTables.SelectedIndex = -1 OrElse Me.chklstTables.Items.Count = 0 Then
                    Exit Sub
                End If
                strFilePath = g_aAllFiles.Item(chklstTables.SelectedIndex).ToString
            End If
            If IO.File.Exists(strFilePath) Then
                System.Diagnostics.Process.Start(strFilePath)
            End If
        Catch eX As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Shows the template linked to the clicked output option. lngIndex follows the same order as
    ''' OutputTableTypeIndex, so the label shows the same g_strTemplatePath slot that btnOK_Click
    ''' later uses. optAllOther is not wired to this handler.
    ''' </summary>
    Private Sub optTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLayer.Click, optData.Click, optLimits.Click, optLocation.Click, optValidValueList.Click
        Try
            Dim strName As String = ""
            Dim strTarget, strTemplateType As String
            Dim lngIndex As Integer
            'Get the selected option button
            strName = sender.name.ToLower
            Select Case strName
                Case "optData".ToLower
                    strTarget = "Data"
                    lngIndex = 0
                Case "optLocation".ToLower
                    strTarget = "Data"
                    lngIndex = 1
                Case "optLayer".ToLower
                    strTarget = "Data"
                    lngIndex = 2
                Case "optLimits".ToLower
                    strTarget = "Data"
                    lngIndex = 3
                Case "optValidValueList".ToLower
                    strTarget = "Data"
                    lngIndex = 4
                Case Else
                    Exit Sub
            End Select

            'Change the strings forming the label displaying template that is used.
            strTemplateType = Mid(sender.name, 4)
            lblSelectedTemplateName.Text = "Selected Output Data As " & strTemplateType
            lblTemplatePath.Text = g_strTemplatePath(lngIndex)
            lblMsg.Text = strTemplateType & vbCrLf & g_strTemplatePath(lngIndex)
        Catch eError As Exception 'Error message.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user pick another field definition template. Only a file accepted by
    ''' ProofReadingGeneralFieldDefinationTemplate is stored, and it replaces the global
    ''' g_strTemplatePath slot of the checked output option, so the new path also holds beyond this
    ''' dialog.
    ''' </summary>
    Private Sub btnChangeTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeTemplate.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the Field Definition Template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)           ' reset the current directory
                If ProofReadingGeneralFieldDefinationTemplate(OpenFileDialog1.FileName) Then
                    lblTemplatePath.Text = OpenFileDialog1.FileName
                    g_strTemplatePath(Me.OutputTableTypeIndex) = lblTemplatePath.Text
                    lblMsg.Text = lblTemplatePath.Text
                End If
            End If


        Catch eX As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the current template in the field editor in read-only mode, for the checked output
    ''' table type. It refuses when the label is empty or the file is missing.
    ''' </summary>
    Private Sub lblTemplatePath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblTemplatePath.DoubleClick
        Try
            If Len(lblTemplatePath.Text) = 0 Then
                MessageBox.Show("Field definition template file is not selected.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If Not System.IO.File.Exists(lblTemplatePath.Text) Then
                MessageBox.Show("Field definition template file is missing.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            Dim MyFieldEditor As New frmFieldEditor
            MyFieldEditor.WorkingTemplatePath = lblTemplatePath.Text
            MyFieldEditor.EditingTableType = Me.OutputTableType
            MyFieldEditor.OpenAsReadOnly = True
            MyFieldEditor.ShowDialog()
        Catch eX As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hands the crosstab ranges to frmGenericCrossTab instead of closing with OK. Only the
    ''' upper-left cell of each range is required. An empty second box still yields a string such as
    ''' "B1:", for example when txtC1 is "B1" and txtC2 is empty.
    ''' </summary>
    Private Sub btnAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAI.Click
        Try
            If g_aAllFiles.Count = 0 Then
                OpenSuccessful = False
                Exit Sub
            End If

            If CheckSelection() = 0 Then                        ' no selection for the whole project
                MessageBox.Show("Please select your data first.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            If Len(txtC1.Text) = 0 Then
                MessageBox.Show("Please set up the data range of column data properly." & vbCrLf & "The position of the upper left cell is required.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Len(txtR1.Text) = 0 Then
                MessageBox.Show("Please set up the data range of row data properly." & vbCrLf & "The position of the upper left cell is required.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
            If Len(txtD1.Text) = 0 Then
                MessageBox.Show("Please set up the data range of pivot data properly." & vbCrLf & "The position of the upper left cell is required.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Make the final to-do list
            If MakeFinalToDoList() Then

            Else
                Exit Sub
            End If

            ' Make a new window
            Dim MySub As New frmGenericCrossTab
            MySub.SelectedRangeColumn = txtC1.Text & ":" & txtC2.Text
            MySub.SelectedRangeRow = txtR1.Text & ":" & txtR2.Text
            MySub.SelectedRangeData = txtD1.Text & ":" & txtD2.Text
            MySub.AttributeTemplatePath = g_strTemplatePath(Me.OutputTableTypeIndex)
            MySub.ExcelPath = Me.SelectedFilePath
            MySub.ExcelWorkSheetName = Me.SelectedDataName
            MySub.ShowDialog()

            If MySub.ProcessedSuccessfully Then
                OpenSuccessful = True
                ' write the memo
                Me.MemoToSaveAndPass = Me.OutputTableType
                Me.AttributeTemplatePath = g_strTemplatePath(OutputTableTypeIndex)
                ' This flag makes frmPreOpen_Closing return at once, so the to-do list is not
                ' rebuilt and chkCrossTab is not copied over the False set on the next line.
                blnOpebGenericCrossTabInterpreter = True
                Me.OpenAsCrossTabData = False

                ' After processing, the reported file and item become the first to-do entry. This
                ' can differ from what was passed to the sub form, which was the first ticked item
                ' of the last file that had any ticked item.
                Me.SelectedFilePath = g_aAllToDoFiles.Item(0).InputFilePath
                Me.SelectedDataName = g_aAllToDoFiles.Item(0).InputItemName

                Me.Close()                              ' close this dialog
            End If

        Catch eError As Exception
            MessageBox.Show("Can not open the selected file" & vbCrLf & Err.Description, "Error: " & vbCrLf & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Switches to the general tab and widens the help column to 168 so the row-range picture,
    ''' PictureBox2, is visible, with the matching help text.
    ''' </summary>
    Private Sub lblRow_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles lblRow.HelpRequested
        Try
            Me.TabControl1.SelectedTab = Me.tabGeneral
            TableLayoutPanel1.ColumnStyles.Item(1).Width = 168
            Me.PictureBox2.Visible = True
            Me.PictureBox1.Visible = False
            lblHelp.Text = "Row Data Range: " & vbCrLf & vbCrLf & _
            "Please set up the range that is the area has data values only, don't include any headers."
        Catch eUnexpected As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same as the row help, but shows PictureBox1 for the column range and hides PictureBox2.
    ''' </summary>
    Private Sub lblColumn_HelpRequested(ByVal sender As Object, ByVal hlpevent As System.Windows.Forms.HelpEventArgs) Handles lblColumn.HelpRequested
        Try
            Me.TabControl1.SelectedTab = Me.tabGeneral
            TableLayoutPanel1.ColumnStyles.Item(1).Width = 168
            Me.PictureBox1.Visible = True
            Me.PictureBox2.Visible = False
            lblHelp.Text = "Column Data Range: " & vbCrLf & vbCrLf & _
            "Please set up the range that is the area has data values only, don't include any headers."
        Catch eUnexpected As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
