Option Compare Text

''' <summary>
''' Wizard step 2: moves table fields into the column-heading list, orders them, previews a sample
''' grid and writes the choice to the step-2 template.
''' </summary>
Public Class frmSetupColumn_Step2

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region "Private Properties"

    Private m_strNextAction As String   'Place to keep button name that user clicked
    'used by frmAdmin to keep track what to do next

    Private m_blnStartAsNew As Boolean  'Catch the caller's instruction about this form starting state
    'True = start form's blank window | False = start to open pre-saved file

#Region "Sub Field Table - Validation List"
    'Setup the table to keep the fields and the valid values        8/24/06
    Private dtbFieldValidValueStep2 As New DataTable

#Region "DataGrid1 : Table Style "
    Private aCol1 As New DataGridTextBoxColumn
    Private aCol2 As New DataGridTextBoxColumn
    Private aCol3 As New DataGridTextBoxColumn
    Private aCol4 As New DataGridTextBoxColumn
    Private aCol5 As New DataGridTextBoxColumn
#End Region

#End Region

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' This form sets "CloseAll", "Next" or "Back". The caller reads the value after the form hides
    ''' or closes.
    ''' </summary>
    Public Property UserNextAction() As String
        Get
            Return m_strNextAction
        End Get
        Set(ByVal Value As String)
            m_strNextAction = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because it is read only in the Load handler.
    ''' </summary>
    Public Property StartAsNew() As Boolean
        Get
            Return m_blnStartAsNew
        End Get
        Set(ByVal Value As Boolean)
            m_blnStartAsNew = Value
        End Set
    End Property

#End Region

#Region "Private Procedures"

    Private Sub frmSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Under autopilot the editing buttons are off. AddField, RemoveField and Delete in
            ' lstAllFields also exit under autopilot, so double clicks and keys cannot change the
            ' lists either.
            If g_RunAutoPilot.Enabled Then
                'Comments: Auto Pilot skip the action of locating source table in the folder(s)
                'Keep the Add, Remove, Refresh, Undo, Up and Down buttons disabled
                btnAdd.Enabled = False
                btnRemove.Enabled = False
                btnRefresh.Enabled = False
                btnUndo.Enabled = False
                btnUp.Enabled = False
                btnDown.Enabled = False
            Else
                btnAdd.Enabled = True
                btnRemove.Enabled = True
                btnRefresh.Enabled = True
                btnUndo.Enabled = True
                btnUp.Enabled = True
                btnDown.Enabled = True
            End If

            ' This is set before anything else so that closing the window any other way reports
            ' CloseAll to the caller.
            UserNextAction = "CloseAll"

            ' With StartAsNew False nothing is loaded here, and the lists stay empty until Open or
            ' Refresh is used.
            If StartAsNew = True Then
                'The first window starts with a blank window
                'User has chosen not to open a saved file
                StartNewWindow()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub StartNewWindow()
        Try
            btnFinish.Enabled = False
            btnUndo.Enabled = False

            'Meaning of RunAutoPilot.Enabled and Step2AutoPilot:Enabled
            'is not True - The user is performing a normal operation without autopilot (use normal data from [FieldsSetup])
            'is True     - The user has performed the autopilot steps entered in the XML file.
            'Their choices have been automatically set based on what's in the XML file.  (use autopilot data from [FieldsSetup])

            If g_RunAutoPilot.Enabled = True Then
                'Comments: Auto Pilot perform the actions
                'Get Step 2's autopilot file path and open it for review
                If g_Step2AutoPilot.Enabled = True Then
                    'Auto Pilot start from step 2
                    If Not (IO.File.Exists(g_Step2AutoPilot.AutoPilotPath)) Then
                        ' A missing autopilot file ends the setup silently and leaves the lists
                        ' empty.
                        Exit Sub
                    End If
                    If OpenSavedSetup1File(g_Step2AutoPilot.AutoPilotPath) Then
                        'Refresh the sample data grid
                        RefreshGridStep2()
                    End If
                End If
            Else
                'The user has manually choosen to start from step 2 instead of the autopilot steps
                'User has choosen to start from step 2
                If OpenSavedSetup1File(g_strStep1Path) = False Then
                    'This should not happend since we already checked this before load
                    UserNextAction = "Back"
                    ' Back is set before Close so the caller returns to step 1.
                    Me.Close()
                    Exit Sub
                Else
                    'Everything is going to use g_strStep2Path from Step 2 from now on
                    'If the user had opened the g_strStep1Path it should have already copied and passed
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a saved template into the three lists and rebuilds the sample grid. Returns False on
    ''' an empty or unreadable file.
    ''' </summary>
    Private Function OpenSavedSetup1File(ByVal strGivenFilePath As String) As Boolean
        'Find the saved setup file from step 1
        Dim dstTemplate As New DataSet
        Dim ds_PriorTabletemp As DataTable = New DataTable
        Dim objValidValue As clsValidValueList_RR

        Dim aRow_PriorTable As DataRow
        Dim intLooper As Integer

        Try
            Using myReader = New Xml.XmlTextReader(strGivenFilePath)
            ' External references in the XML are not resolved during ReadXml.
            myReader.XmlResolver = Nothing
            dstTemplate.Clear()
            dstTemplate.ReadXml(myReader)
            ' If the file has no FieldsValidValueList table this is Nothing, and the Rows.Count
            ' check throws into the Catch.
            ds_PriorTabletemp = dstTemplate.Tables("FieldsValidValueList")
            myReader.Close()
            End Using

            If ds_PriorTabletemp.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            Else
                'Setup the listboxes
                lstAllFields.Items.Clear()
                ' The lists are cleared before the grid is set up, so if ShowSemiDummyTable fails
                ' they stay empty and False is returned.
                lstRowHeadings_Hidden.Items.Clear()
                lstColumnHeadings.Items.Clear()

                'Setup the DataGrid DataSource
                If ShowSemiDummyTable() = False Then
                    Return False
                End If

                'Setup the DataGrid content
                For intLooper = 0 To ds_PriorTabletemp.Rows.Count - 1

                    aRow_PriorTable = ds_PriorTabletemp.Rows(intLooper)
                    objValidValue = New clsValidValueList_RR
                    ' CStr and CBool throw on a missing or null column. The Catch then reports the
                    ' file as unopenable and returns False.
                    objValidValue.FieldTableName = CStr(aRow_PriorTable("FieldTableName"))
                    objValidValue.FieldName = CStr(aRow_PriorTable("FieldName"))
                    objValidValue.FieldDataFormat = CStr(aRow_PriorTable("FieldDataFormat"))
                    objValidValue.FieldValidValue = CStr(aRow_PriorTable("FieldValidValue"))
                    objValidValue.FieldCategory = CStr(aRow_PriorTable("FieldCategory"))
                    objValidValue.FieldDescription = CStr(aRow_PriorTable("FieldDescription"))
                    objValidValue.FieldFlag = CBool(aRow_PriorTable("FieldFlag"))

                    'Can not use ValueMember, there is only one and has to be DisplayMember
                    If objValidValue.FieldTableName.ToUpper = "FieldsSetup".ToUpper _
                        AndAlso objValidValue.FieldCategory.ToUpper = "AllFields".ToUpper Then
                        ' Only rows with FieldTableName FieldsSetup and FieldCategory AllFields
                        ' are loaded, compared without case, and all other rows are skipped.
                        ' FieldDescription then routes the field: RowData goes to the headings,
                        ' ColumnData to the hidden list, and anything else, including the
                        ' UnsetFields written on save, goes to lstAllFields. These labels must
                        ' stay in step with the ones WriteBackXML_Step2 writes.
                        If objValidValue.FieldDescription.ToUpper = "RowData".ToUpper Then
                            'This is to be used in the column headings
                            lstColumnHeadings.Items.Add(objValidValue)
                        ElseIf objValidValue.FieldDescription.ToUpper = "ColumnData".ToUpper Then
                            lstRowHeadings_Hidden.Items.Add(objValidValue)
                        Else
                            'All other fields go here
                            lstAllFields.Items.Add(objValidValue)
                        End If
                    End If
                    ' This runs once per row, so any non-empty template points the step-2
                    ' autopilot at this file, even when no row passes the filter.
                    g_Step2AutoPilot.Enabled = True
                    g_Step2AutoPilot.AutoPilotName = "Step2"
                    g_Step2AutoPilot.AutoPilotPath = strGivenFilePath
                Next
            End If
            Return True

        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Binds DataGrid1 to the DummyTable read from g_strDummyTableTemplatePath. Returns False if
    ''' that template check or the read fails.
    ''' </summary>
    Private Function ShowSemiDummyTable() As Boolean
        Try
            'Check if a dummy db exist to be used as data source
            If CheckLatestTemplate_DummyDbTemplate() = False Then
                Return False
            End If

            'Start formating this table's display style
            'Reuse the setting in Class: clsShowResult_RR
            'With adding the code to fix the HeaderStyle

            'A DataSet represent ONLY our control table
            Dim dstTemplate As New DataSet

            Using myReader = New Xml.XmlTextReader(g_strDummyTableTemplatePath)
            myReader.XmlResolver = Nothing
            dstTemplate.Clear()
            dstTemplate.ReadXml(myReader)
            dtbFieldValidValueStep2 = dstTemplate.Tables("DummyTable")
            myReader.Close()
            End Using

            'Start formating the grid
            Dim tsDefault As New DataGridTableStyle

            '(1) Connect this style to a table.
            tsDefault.MappingName = "DummyTable"     'to connect to a dataSource (dtbPriorTable)

            '(V) Add columns. It will contain the Column Headings and RowData number order
            With aCol1
                ' Each MappingName must match a DummyTable column name exactly as spelled,
                ' FiledName1 to FiledName5, and the style itself only binds to a table named
                ' DummyTable. The widths, 80 + 4 × 110 = 520, fit inside the grid's 541-pixel
                ' width.
                .MappingName = "FiledName1"   '<==This has to match the dtbFieldValidValue(column.Name)
                .Width = 80
                .HeaderText = ""    'User Value selected
            End With
            With aCol2
                .MappingName = "FiledName2"
                .Width = 110
                .HeaderText = ""
            End With
            With aCol3
                .MappingName = "FiledName3"
                .Width = 110
                .HeaderText = ""    'Column without name must turn this off
            End With
            With aCol4
                .MappingName = "FiledName4"
                .Width = 110
                .HeaderText = ""    'Column without name must turn this off
            End With
            With aCol5
                .MappingName = "FiledName5"
                .Width = 110
                .HeaderText = ""
            End With


            With tsDefault.GridColumnStyles
                .Add(aCol1)
                .Add(aCol2)
                .Add(aCol3)
                .Add(aCol4)
                .Add(aCol5)
            End With

            '(2) Set the mode of behaviors
            tsDefault.AllowSorting = False
            tsDefault.ReadOnly = True

            '(3) Prepare the dummy table with empty variables
            tsDefault.RowHeadersVisible = False
            tsDefault.ColumnHeadersVisible = False
            tsDefault.HeaderFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            tsDefault.PreferredColumnWidth = 105
            tsDefault.PreferredRowHeight = 18

            'Fill in the dummy table with spaces
            Dim i As Integer
            Dim j As Integer
            ' This expects DummyTable to hold at least four rows and five columns. With fewer, the
            ' assignment throws and the function shows the error and returns False.
            For j = 0 To 3  '<=== Add ColumnData row
                For i = 0 To 4
                    dtbFieldValidValueStep2.Rows(j).Item(i) = ""
                Next
                'Fill the first cell with "ColumnData"
                dtbFieldValidValueStep2.Rows(j).Item(0) = "[ColumnData]"
            Next


            '(4) Display it on screen with no data

            'Step 1: Connect style to the DataGrid
            DataGrid1.TableStyles.Clear()                '<== Clear old styles
            DataGrid1.TableStyles.Add(tsDefault)

            'Setup the grid datasource
            Dim dvSelectedData As DataView = dstTemplate.Tables("DummyTable").DefaultView
            ' The view sits over the same table object as dtbFieldValidValueStep2, so changes made
            ' in RefreshGridStep2 show after DataGrid1.Refresh without rebinding.
            DataGrid1.DataSource = dvSelectedData

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            UserNextAction = "CloseAll"
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            ' At least one column heading is required before moving on.
            If lstColumnHeadings.Items.Count = 0 Then
                MessageBox.Show("The crosstab report setup is not complete." & vbCrLf & _
                    "Column Headings can not be empty", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If WriteBackXML_Step2(g_strStep2Path) Then
                'Next Screen
                UserNextAction = "Next"
                ' A closed modal dialog stays alive for the caller to read UserNextAction.
                ' When the write fails, UserNextAction keeps its earlier value, CloseAll unless
                ' something changed it.
                Me.Close()
            Else
                'Stay on the same screen
                'Do nothing, the caller would look at the action
            End If

        Catch ex As Exception
            'Stay on the same screen
            'Do nothing, the caller would look at the action
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        UserNextAction = "Back"
        Me.Close()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            With OpenFileDialog1
                .FileName = ""
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the ColumnHeadings template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                Dim strTempFullFilePath As String = IO.Path.GetFullPath(OpenFileDialog1.FileName)
                If Not (IO.File.Exists(strTempFullFilePath)) Then
                    Exit Sub
                End If

                ' Paths are compared without case. The step-1 file itself loads without
                ' comparison, while any other file must first pass CompareTwoSavedTemplates.
                If strTempFullFilePath.ToLower <> g_strStep1Path.ToLower Then

                    If CompareTwoSavedTemplates(g_strStep1Path, strTempFullFilePath, 2) = False Then
                        'The difference is already noted to the user
                        'Stop the action of loading any file
                        Exit Sub
                    End If
                End If


                If OpenSavedSetup1File(strTempFullFilePath) Then
                    'Refresh the sample data grid
                    RefreshGridStep2()
                End If

            End If
        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'Save the state of the template

        With SaveFileDialog1
            .FileName = ""
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the ColumnHeadings setup As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
        End With

        Try
            'Get the file name in general
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then

                'Save a record of where the user last read/viewed a package file.
                'so that the next time the user wants to read/view a package file.
                'this program will default to that directory.
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                'Create the template with actual real data
                Dim strTempFullFilePath As String = IO.Path.GetFullPath(SaveFileDialog1.FileName)
                If WriteBackXML_Step2(strTempFullFilePath) Then
                    MessageBox.Show("Template file was saved successfully.", "Save Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    'The user had tried to write back to the same file by mistake
                    'Do nothing
                End If
            Else
                'The user chooses to cancel. Do nothing
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes all three lists to strGivenFilePath in the FieldsValidValueList layout and points the
    ''' step-2 autopilot at that file.
    ''' </summary>
    Private Function WriteBackXML_Step2(ByVal strGivenFilePath As String) As Boolean
        Try
            'Make the connection to the new file
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenFilePath) = False Then
                ' Callers treat False as "stay on this screen" and show no message of their own.
                Return False
            End If
            Dim dstTemplate As New DataSet
            Dim dtbTemplate As New DataTable

            'From now on, we will be working on the destination file
            Try
                Using myReader = New Xml.XmlTextReader(g_strValidValueTemplatePath)
                myReader.XmlResolver = Nothing
                dstTemplate.Clear()
                dstTemplate.ReadXml(myReader)
                dtbTemplate = dstTemplate.Tables("FieldsValidValueList")
                myReader.Close()
                End Using
            Catch ex As Exception
                MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try

            ' The table read from g_strValidValueTemplatePath only supplies the schema. All of its
            ' rows are replaced by the current contents of the three lists.
            Try
                'Clear everything and start with a fresh table
                dtbTemplate.Rows.Clear()

                Dim aRow As DataRow
                Dim intLooper As Integer
                ' Rows are written as unset fields, then ColumnData, then RowData, each in list
                ' order. The reader adds items in file order, so the heading priority survives a
                ' save and reload.
                For intLooper = 0 To lstAllFields.Items.Count - 1
                    aRow = dtbTemplate.NewRow
                    ' Table name and category are fixed so that every saved row passes the filter
                    ' in OpenSavedSetup1File.
                    aRow("FieldTableName") = "FieldsSetup"
                    ' Items are late bound, so each one must expose FieldName, FieldDataFormat and
                    ' FieldValidValue.
                    aRow("FieldName") = lstAllFields.Items(intLooper).FieldName.ToString
                    aRow("FieldDataFormat") = lstAllFields.Items(intLooper).FieldDataFormat.ToString
                    aRow("FieldValidValue") = lstAllFields.Items(intLooper).FieldValidValue.ToString
                    aRow("FieldCategory") = "AllFields"
                    aRow("FieldDescription") = "UnsetFields"
                    aRow("FieldFlag") = True

                    'Add row to the datatable
                    dtbTemplate.Rows.Add(aRow)
                Next

                For intLooper = 0 To lstRowHeadings_Hidden.Items.Count - 1
                    aRow = dtbTemplate.NewRow
                    aRow("FieldTableName") = "FieldsSetup"
                    aRow("FieldName") = lstRowHeadings_Hidden.Items(intLooper).FieldName.ToString
                    aRow("FieldDataFormat") = lstRowHeadings_Hidden.Items(intLooper).FieldDataFormat.ToString
                    aRow("FieldValidValue") = lstRowHeadings_Hidden.Items(intLooper).FieldValidValue.ToString
                    aRow("FieldCategory") = "AllFields"
                    aRow("FieldDescription") = "ColumnData"
                    aRow("FieldFlag") = True

                    'Add row to the datatable
                    dtbTemplate.Rows.Add(aRow)
                Next

                For intLooper = 0 To lstColumnHeadings.Items.Count - 1
                    aRow = dtbTemplate.NewRow
                    aRow("FieldTableName") = "FieldsSetup"
                    aRow("FieldName") = lstColumnHeadings.Items(intLooper).FieldName.ToString
                    aRow("FieldDataFormat") = lstColumnHeadings.Items(intLooper).FieldDataFormat.ToString
                    aRow("FieldValidValue") = lstColumnHeadings.Items(intLooper).FieldValidValue.ToString
                    aRow("FieldCategory") = "AllFields"
                    aRow("FieldDescription") = "RowData"
                    aRow("FieldFlag") = True

                    'Add row to the datatable
                    dtbTemplate.Rows.Add(aRow)
                Next

                dstTemplate.WriteXml(strGivenFilePath)
                ' The autopilot is repointed only after WriteXml returns, so a failed write leaves
                ' the earlier path in place.
                dtbTemplate.AcceptChanges()
                dstTemplate.AcceptChanges()

                'Set the value for auto pilot
                g_Step2AutoPilot.Enabled = True
                g_Step2AutoPilot.AutoPilotName = "Step2"
                g_Step2AutoPilot.AutoPilotPath = strGivenFilePath
                dstTemplate.Dispose()

                Return True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    Private Sub lstAllFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAllFields.KeyDown
        Try
            'For future Autopilot use
            If g_RunAutoPilot.Enabled Then Exit Sub

            If lstAllFields.SelectedIndex = -1 Or lstAllFields.Items.Count = 0 Then
                Exit Sub
            End If

            ' A deleted field goes to no list, so the next save drops it from the template.
            ' Refresh reloads it from the step-1 file.
            If e.KeyCode = Keys.Delete Then
                'Remove the name from the list and update the screen
                Dim intTempIndex As Integer = lstAllFields.SelectedIndex

                'Remove the selected item from the list
                If intTempIndex = lstAllFields.Items.Count - 1 Then
                    ' Removing the last item selects the new last one, which is -1 once the list
                    ' is empty. Otherwise the same index selects the item that slid up.
                    lstAllFields.Items.RemoveAt(intTempIndex)
                    lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
                Else
                    lstAllFields.Items.RemoveAt(intTempIndex)
                    lstAllFields.SelectedIndex = intTempIndex
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub lstAllFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFields.DoubleClick
        Try
            If lstAllFields.Items.Count = 0 Then Exit Sub

            If lstAllFields.SelectedIndex = -1 Then Exit Sub

            'Search for the number of ValiValue with 03xx From SortCode
            AddField()

            'Refresh the sample data grid
            RefreshGridStep2()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If lstAllFields.Items.Count = 0 Then Exit Sub

            If lstAllFields.SelectedIndex = -1 Then Exit Sub

            AddField()

            'Refresh the sample data grid
            RefreshGridStep2()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub AddField()
        Try
            If g_RunAutoPilot.Enabled = True Then
                Exit Sub
            End If

            'Add the selected field to the RowHeadings listbox
            lstColumnHeadings.Items.Add(lstAllFields.SelectedItem)
            lstColumnHeadings.ValueMember = CStr(lstAllFields.SelectedItem.FieldValidValue)
            lstColumnHeadings.DisplayMember = CStr(lstAllFields.SelectedItem.FieldName)

            'Remove the row from the list and update the screen as required

            Dim intTempIndex As Integer = lstAllFields.SelectedIndex

            'Remove the selected item from the list
            If intTempIndex = lstAllFields.Items.Count - 1 Then
                lstAllFields.Items.RemoveAt(intTempIndex)
                lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
            Else
                lstAllFields.Items.RemoveAt(intTempIndex)
                lstAllFields.SelectedIndex = intTempIndex
            End If

            'Update the screen
            If lstColumnHeadings.Items.Count <> 0 Then
                btnUndo.Enabled = True
                ' The newest heading is selected so that Up, Down and Remove act on it next.
                lstColumnHeadings.SelectedIndex = lstColumnHeadings.Items.Count - 1
            Else
                btnUndo.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub lstColumnHeadings_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstColumnHeadings.KeyDown
        Try
            If (lstColumnHeadings.SelectedIndex = -1) Or (lstColumnHeadings.Items.Count = 0) Then
                Exit Sub
            End If
            If e.KeyCode = Keys.Delete Then
                Call RemoveField()

                'Refresh the sample data grid
                RefreshGridStep2()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub lstColumnHeadings_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstColumnHeadings.DoubleClick
        If lstColumnHeadings.Items.Count = 0 Then Exit Sub

        If lstColumnHeadings.SelectedIndex = -1 Then Exit Sub

        Call RemoveField()

        'Refresh the sample data grid
        RefreshGridStep2()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If lstColumnHeadings.Items.Count = 0 Then Exit Sub

            If lstColumnHeadings.SelectedIndex = -1 Then Exit Sub

            RemoveField()

            'Refresh the sample data grid
            RefreshGridStep2()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub RemoveField()
        Try
            If g_RunAutoPilot.Enabled = True Then
                Exit Sub
            End If

            'Insert the row back to the first listbox
            Dim intOriginalPos As Integer = FindOriginalPosition(CType(lstColumnHeadings.Items(lstColumnHeadings.SelectedIndex).FieldValidValue, Integer))

            ' The item is put back into lstAllFields before it is removed from the headings, while
            ' SelectedIndex still points at it.
            lstAllFields.Items.Insert(intOriginalPos, lstColumnHeadings.Items(lstColumnHeadings.SelectedIndex))
            lstAllFields.SelectedIndex = intOriginalPos

            Dim intTempIndex As Integer = lstColumnHeadings.SelectedIndex

            'Remove the selected item from the list
            If intTempIndex = lstColumnHeadings.Items.Count - 1 Then
                lstColumnHeadings.Items.RemoveAt(intTempIndex)
                lstColumnHeadings.SelectedIndex = lstColumnHeadings.Items.Count - 1
            Else
                lstColumnHeadings.Items.RemoveAt(intTempIndex)
                lstColumnHeadings.SelectedIndex = intTempIndex
            End If

            'Update the screen
            If lstColumnHeadings.Items.Count <> 0 Then
                btnUndo.Enabled = True
            Else
                btnUndo.Enabled = False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try
    End Sub


    Private Function FindOriginalPosition(ByVal intGivenPos As Integer) As Integer
        Try
            If lstAllFields.Items.Count = 0 Then
                Return 0
            End If
            For intLooper As Integer = 0 To lstAllFields.Items.Count - 1
                'The listbox is not sorted !
                'Given Pos may be 1,2,4,5, the missing 3 is sroted already
                Dim intTempVal As Integer = CType(lstAllFields.Items(intLooper).FieldValidValue, Integer)
                ' Returns the first index whose FieldValidValue is at least the given one, so a
                ' field goes back to its ordered slot when lstAllFields is ordered by that value.
                ' With values 1,2,4,5 and 3 given, the result is 2. With no value that large it is
                ' Count, and with an empty list it is 0. A FieldValidValue that does not convert
                ' to Integer lands in the Catch and also gives 0.
                If intTempVal >= intGivenPos Then
                    Return intLooper
                End If
            Next
            Return lstAllFields.Items.Count
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            If lstColumnHeadings.SelectedIndex = -1 Or lstColumnHeadings.Items.Count = 0 Then
                Exit Sub
            End If

            ' Undo always takes the last heading, which is the most recent add unless Up or Down
            ' moved it. A selection is still required by the check above.
            lstColumnHeadings.SelectedIndex = lstColumnHeadings.Items.Count - 1
            Call RemoveField()

            'Refresh the sample data grid
            RefreshGridStep2()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Refresh discards all current heading choices and reloads every field from g_strStep1Path.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        'Fill the lstAllFields with all fields
        'Clear before filling it. Also clears the listboxes
        Try
            'Refresh fields from the current active step1's file
            If OpenSavedSetup1File(g_strStep1Path) Then
                'Refresh the sample data grid
                RefreshGridStep2()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub RefreshGridStep2()
        Try
            'Find the location by checking the dtbFieldValidValue
            Dim nextrow As DataRow
            Dim i, j, intASCII, intGeneral, intRowCounter As Integer
            Dim strHeaderName() As String       'Will keep the Column headings name

            'Define some variable
            intGeneral = lstColumnHeadings.Items.Count

            'Start with a new row, the row count should match the numbers
            'of the used column headings NO matter if we are updating or clearing the data setup
            'It will be used to validate that we have the right data source when open the file

            dtbFieldValidValueStep2.Rows.Clear()
            ' Builds intGeneral + 4 rows, so two headings give rows 0 to 5. Rows past the headings
            ' keep "[ColumnData]" in the first cell as the sample's filler.
            For j = 0 To intGeneral + 3         ' <=== 3 items always on screen in a semi-dummy table
                nextrow = dtbFieldValidValueStep2.NewRow
                dtbFieldValidValueStep2.Rows.Add(nextrow)
            Next


            'The grid table for column data must always be the [			] (9 spaces)
            'The grid table for column heading has three parts
            ' the value from Page (15) + the column number from [ a_From_FieldName ]

            ReDim strHeaderName(intGeneral)

            'Both impact the DataGrid
            intRowCounter = dtbFieldValidValueStep2.Rows.Count

            'Fill in the missing with spaces
            For j = 0 To intRowCounter - 1

                For i = 0 To 4
                    dtbFieldValidValueStep2.Rows(j).Item(i) = ""
                Next
                'Fill the first cell with "ColumnData"
                dtbFieldValidValueStep2.Rows(j).Item(0) = "[ColumnData]"

            Next

            ' The first intGeneral rows show the headings in list order, so the grid's row order
            ' matches the heading priority.
            If intGeneral > 0 Then
                For j = 0 To intGeneral - 1
                    'Process the first row with the column name
                    strHeaderName(j) = lstColumnHeadings.Items(j).FieldName.ToString
                    'Reset the row headings display as empty
                    dtbFieldValidValueStep2.Rows(j).Item(0) = ""
                    'Fill the column 2 with "(" & r # & ")"
                    dtbFieldValidValueStep2.Rows(j).Item(1) = "(" & lstColumnHeadings.Items(j).FieldName.ToString & ")"
                Next
            End If

            If intGeneral > 0 Then
                For j = 0 To intGeneral - 1
                    intASCII = 1
                    ' For each heading, the last three cells hold the name plus 1, 2 and 3. A
                    ' heading "Region" shows blank, "(Region)", "Region1", "Region2", "Region3"
                    ' across columns 0 to 4.
                    For i = 2 To 4
                        'Turn it to string
                        dtbFieldValidValueStep2.Rows(j).Item(i) = strHeaderName(j) & CStr(intASCII)
                        intASCII = intASCII + 1
                    Next
                Next
            End If

            'Find out how many rows is used in both rowHeadings and columnheadings

            'The lstRowHeadings_Hidden will serve as a temporary storage only
            'No display will be available, unless changed in the future
            'Mean:          <ColumnData>        [           ]

            DataGrid1.Refresh()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        'Priority Up
        'Refresh the sample data grid

        Try
            If lstColumnHeadings.Items.Count = 0 Then Exit Sub
            If (lstColumnHeadings.SelectedIndex = -1) Or (lstColumnHeadings.SelectedIndex = 0) Then Exit Sub
            Dim intTempIndex As Integer
            Dim objItem As New clsValidValueList_RR

            intTempIndex = lstColumnHeadings.SelectedIndex
            objItem = lstColumnHeadings.SelectedItem
            ' Inserting the copy above shifts the original down by one, so it is removed at
            ' intTempIndex + 1. For A,B,C with C selected (index 2), inserting at 1 gives A,C,B,C
            ' and removing index 3 gives A,C,B.
            lstColumnHeadings.Items.Insert(intTempIndex - 1, lstColumnHeadings.SelectedItem)
            lstColumnHeadings.Refresh()
            lstColumnHeadings.Items.RemoveAt(intTempIndex + 1)
            lstColumnHeadings.Refresh()

            lstColumnHeadings.SelectedIndex = intTempIndex - 1

            RefreshGridStep2()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        'Priority Down
        'Refresh the sample data grid
        Try
            If lstColumnHeadings.Items.Count = 0 Then Exit Sub
            If (lstColumnHeadings.SelectedIndex = -1) Or (lstColumnHeadings.SelectedIndex = lstColumnHeadings.Items.Count - 1) Then Exit Sub
            Dim intTempIndex As Integer
            Dim objItem As New clsValidValueList_RR

            'Add the selected row back at the array position+2
            intTempIndex = lstColumnHeadings.SelectedIndex
            objItem = lstColumnHeadings.SelectedItem
            ' The copy goes two places on so it lands after the next item, and removing
            ' intTempIndex then closes the gap. For A,B,C with A selected, inserting at 2 gives
            ' A,B,A,C, removing 0 gives B,A,C, and the selection becomes 1. The last item is
            ' excluded above, so intTempIndex + 2 never passes Count.
            lstColumnHeadings.Items.Insert(intTempIndex + 2, lstColumnHeadings.SelectedItem)
            lstColumnHeadings.Refresh()
            'Remove the selected item from the list
            lstColumnHeadings.Items.RemoveAt(intTempIndex)
            lstColumnHeadings.Refresh()

            lstColumnHeadings.SelectedIndex = intTempIndex + 1

            RefreshGridStep2()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub

    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles _
                lstColumnHeadings.MouseDown, lstAllFields.MouseDown
        Try
            'Code from KB
            'http://support.microsoft.com/kb/200346
            sender.Focus()
            ' IndexFromPoint gives -1 below the last item, and the last item is then selected so a
            ' click in empty space still leaves a selection. sender is late bound and must be a
            ' ListBox.
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If ((sender.SelectedIndex = -1) AndAlso (sender.Items.Count > 0)) Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch
        End Try
    End Sub

#End Region

End Class
