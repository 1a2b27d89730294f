' Loads a saved field list from XML into five list boxes, lets the user move one field from the
' available list into the pivot list and further fields into the other-pivot list, previews the
' result in a 5x5 grid, and writes the arrangement back to XML. The list boxes hold the working
' state: each field item moves between them unchanged and is read back late-bound through
' FieldName, FieldDataFormat and FieldValidValue. OpenSavedSetup2File rebuilds the lists and,
' through ShowSemiDummyTable, the grid's backing table, which has to exist before RefreshGridStep3
' can write into it. StartAsNew is read during load, while UserNextAction, TotalOtherPivot and
' UsingFirstReturn are set before the form closes. g_Step3AutoPilot is pointed at the last file
' read or written.
Option Compare Text
Option Explicit On

Imports System.IO

Public Class frmSetupData_Step3
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Backs UserNextAction. It holds "CloseAll", "Back" or "Next" depending on how the form was
    ''' left.
    ''' </summary>
    Private m_strNextAction As String
    Private m_blnStartAsNew As Boolean
    ''' <summary>
    ''' Number of other-pivot fields, set only after Next has saved the setup.
    ''' </summary>
    Private m_intTotalOtherPivot As Integer
    ''' <summary>
    ''' Whether the first option was checked, set only after Next has saved the setup.
    ''' </summary>
    Private m_blnUsingFirstReturn As Boolean
    ''' <summary>
    ''' Backing table for the preview grid. It stays empty until ShowSemiDummyTable replaces it with
    ''' the "DummyTable" table read from the template file, and RefreshGridStep3 then rewrites its
    ''' first five rows and columns.
    ''' </summary>
    Private dtbFieldValidValueStep3 As New System.Data.DataTable
    ''' <summary>
    ''' Column styles for the five preview columns. They are kept at form level and configured in
    ''' ShowSemiDummyTable, which binds them to the columns named FiledName1 to FiledName5.
    ''' </summary>
    Private aCol1 As New System.Windows.Forms.DataGridTextBoxColumn
    Private aCol2 As New System.Windows.Forms.DataGridTextBoxColumn
    Private aCol3 As New System.Windows.Forms.DataGridTextBoxColumn
    Private aCol4 As New System.Windows.Forms.DataGridTextBoxColumn
    Private aCol5 As New System.Windows.Forms.DataGridTextBoxColumn

    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub

    Public Property UserNextAction() As String
        Get
            Return m_strNextAction
        End Get
        Set(ByVal Value As String)
            m_strNextAction = Value
        End Set
    End Property

    Public Property StartAsNew() As Boolean
        Get
            Return m_blnStartAsNew
        End Get
        Set(ByVal Value As Boolean)
            m_blnStartAsNew = Value
        End Set
    End Property

    Public Property TotalOtherPivot() As Integer
        Get
            Return m_intTotalOtherPivot
        End Get
        Set(ByVal Value As Integer)
            m_intTotalOtherPivot = Value
        End Set
    End Property

    Public Property UsingFirstReturn() As Boolean
        Get
            Return m_blnUsingFirstReturn
        End Get
        Set(ByVal Value As Boolean)
            m_blnUsingFirstReturn = Value
        End Set
    End Property

    ''' <summary>
    ''' In autopilot mode the editing buttons and the first/last options are disabled, so the loaded
    ''' setup is shown but cannot be rearranged; otherwise they are all enabled.
    ''' </summary>
    Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If g_RunAutoPilot.Enabled Then
                btnAdd.Enabled = False
                btnRemove.Enabled = False
                btnRefresh.Enabled = False
                btnUndo.Enabled = False

                optFirst.Enabled = False
                optLast.Enabled = False
            Else
                btnAdd.Enabled = True
                btnRemove.Enabled = True
                btnRefresh.Enabled = True
                btnUndo.Enabled = True

                optFirst.Enabled = True
                optLast.Enabled = True
            End If
            ' Default result. Only Next and Back replace it, so closing the form by any other
            ' route reports "CloseAll".
            Me.UserNextAction = "CloseAll"
            ' A file is loaded only on a new start; otherwise the lists keep whatever they already
            ' hold.
            If Me.StartAsNew = True Then
                StartNewWindow()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' btnFinish stays disabled on this step. In autopilot mode the previously saved step 3 file is
    ''' reloaded and previewed if it still exists; otherwise the step 2 output is loaded, and a
    ''' failure sends the user back.
    ''' </summary>
    Private Sub StartNewWindow()
        Try
            btnFinish.Enabled = False
            btnUndo.Enabled = False

            If g_RunAutoPilot.Enabled Then
                If g_Step3AutoPilot.Enabled Then
                    ' A missing autopilot file is not reported: the form stays open with empty
                    ' lists.
                    If Not File.Exists(g_Step3AutoPilot.AutoPilotPath) Then Exit Sub
                    If OpenSavedSetup2File(g_Step3AutoPilot.AutoPilotPath) Then
                        RefreshGridStep3()
                    End If
                End If
            Else
                ' Without a readable step 2 file there is nothing to arrange here, so the form
                ' closes with "Back".
                If Not OpenSavedSetup2File(g_strStep2Path) Then
                    Me.UserNextAction = "Back"
                    Me.Close()
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds all five list boxes, the first/last option and the preview table from the
    ''' "FieldsValidValueList" table of the given file. It returns False after a message when the
    ''' file cannot be read, the table is missing (Tables.Item gives Nothing and the row access
    ''' throws) or empty, a cell is null (CStr throws), or the grid template fails. An empty table
    ''' is caught before anything is cleared, so the current arrangement survives it; later failures
    ''' leave the lists cleared.
    ''' </summary>
    Private Function OpenSavedSetup2File(ByVal strGivenFilePath As String) As Boolean
        Dim objDataSet As New System.Data.DataSet
        Dim dtbFieldValidValue As New System.Data.DataTable

        Dim objSelectedField As clsValidValueList_RR
        Dim blnFieldFlag As Boolean
        Dim drCurrent As System.Data.DataRow
        Dim I As Integer

        Try
            Dim XmlReader1 As Xml.XmlTextReader = New Xml.XmlTextReader(strGivenFilePath)
            ' With no resolver, the reader does not fetch external resources such as DTDs that the
            ' file refers to.
            XmlReader1.XmlResolver = Nothing
            'Clear the dataset to remove, if existed
            objDataSet.Clear()


            ' The inner Finally closes the file even when ReadXml throws; the outer Catch then
            ' reports the error.
            Try
                objDataSet.ReadXml(XmlReader1)
            Finally
                XmlReader1.Close()
            End Try
            dtbFieldValidValue = objDataSet.Tables.Item("FieldsValidValueList")
            XmlReader1.Close()

            If dtbFieldValidValue.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                OpenSavedSetup2File = False
                Exit Function
            End If

            lstAllFields.Items.Clear()
            lstRowHeadings.Items.Clear()
            lstColumnHeadings.Items.Clear()
            lstOtherPivotData.Items.Clear()
            lstPivotData.Items.Clear()
            ' Defaults to the last option; a "PivotOrder" row later in the table overrides this.
            optFirst.Checked = False
            optLast.Checked = True

            ' The grid's backing table is rebuilt on every load, because RefreshGridStep3 writes
            ' into its rows and fails if they do not exist.
            If Not ShowSemiDummyTable() Then
                OpenSavedSetup2File = False
                Exit Function
            End If

            'add values of group category
            For I = 0 To dtbFieldValidValue.Rows.Count - 1
                ' Each row becomes a new item object. Only rows whose FieldTableName is
                ' "FieldsSetup" are routed; all other rows are read but placed nowhere.
                ' Comparisons go through ToUpper, so letter case in the file does not matter.
                drCurrent = dtbFieldValidValue.Rows(I)
                objSelectedField = New clsValidValueList_RR
                objSelectedField.FieldTableName = CStr(drCurrent.Item("FieldTableName"))
                objSelectedField.FieldName = CStr(drCurrent.Item("FieldName"))
                objSelectedField.FieldDataFormat = CStr(drCurrent.Item("FieldDataFormat"))
                objSelectedField.FieldValidValue = CStr(drCurrent.Item("FieldValidValue"))
                objSelectedField.FieldCategory = CStr(drCurrent.Item("FieldCategory"))
                objSelectedField.FieldDescription = CStr(drCurrent.Item("FieldDescription"))
                objSelectedField.FieldFlag = CBool(drCurrent.Item("FieldFlag"))


                If objSelectedField.FieldTableName.ToUpper = "FieldsSetup".ToUpper Then
                    'fill in the name
                    If objSelectedField.FieldCategory.ToUpper = "AllFields".ToUpper Then
                        ' "RowData" goes to lstColumnHeadings and "ColumnData" to lstRowHeadings.
                        ' This mirrors the crossed mapping used in WriteBackXML_Step3, so a save
                        ' followed by a reload returns each field to the same box. Any other
                        ' description, such as "UnsetFields", lands in lstAllFields.
                        If objSelectedField.FieldDescription.ToUpper = "RowData".ToUpper Then
                            lstColumnHeadings.Items.Add(objSelectedField)
                        ElseIf objSelectedField.FieldDescription.ToUpper = "ColumnData".ToUpper Then
                            lstRowHeadings.Items.Add(objSelectedField)
                        ElseIf objSelectedField.FieldDescription.ToUpper = "PivotData".ToUpper Then
                            lstPivotData.Items.Add(objSelectedField)
                        ElseIf objSelectedField.FieldDescription.ToUpper = "OtherPivotData".ToUpper Then
                            lstOtherPivotData.Items.Add(objSelectedField)
                        Else
                            lstAllFields.Items.Add(objSelectedField)
                        End If
                    ElseIf objSelectedField.FieldCategory.ToUpper = "PivotOrder".ToUpper Then
                        ' Only a "UsingFirstAsPivot" row sets the option: FieldFlag True checks
                        ' first and False checks last.
                        If objSelectedField.FieldDescription.ToUpper = "UsingFirstAsPivot".ToUpper Then
                            optFirst.Checked = objSelectedField.FieldFlag
                            optLast.Checked = Not (objSelectedField.FieldFlag)
                        End If
                    End If
                End If
                ' Records this file as the step 3 autopilot source so that StartNewWindow reloads
                ' it in autopilot mode. It runs once per row, and it is never reached for an empty
                ' table.
                g_Step3AutoPilot.Enabled = True
                g_Step3AutoPilot.AutoPilotName = "Step3"
                g_Step3AutoPilot.AutoPilotPath = strGivenFilePath
            Next

            OpenSavedSetup2File = True
        Catch excError As Exception
            ' Any failure in reading or routing ends here, so the caller treats the file as not
            ' loaded.
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "System Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
            OpenSavedSetup2File = False
        End Try
    End Function

    ''' <summary>
    ''' Loads the "DummyTable" table from g_strDummyTableTemplatePath into dtbFieldValidValueStep3,
    ''' styles the grid as a headerless, read-only 5x5 preview and binds it. It returns False when
    ''' CheckLatestTemplate_DummyDbTemplate fails, because Exit Function leaves the default value.
    ''' It also returns False when reading or filling the table throws.
    ''' </summary>
    Private Function ShowSemiDummyTable() As Boolean
        'ensure that dummy table template is updated
        If Not CheckLatestTemplate_DummyDbTemplate() Then Exit Function

        Dim dsFieldValidValue As System.Data.DataSet
        Dim drFirstRow As System.Data.DataRow
        Dim objStyle As System.Windows.Forms.DataGridTableStyle
        Dim intCol As Integer
        Dim intRow As Integer
        Dim dvFieldValidValue As System.Data.DataView

        Try
            Dim XmlReader1 As Xml.XmlTextReader = New Xml.XmlTextReader(g_strDummyTableTemplatePath)
            XmlReader1.XmlResolver = Nothing


            'Clear the dataset to remove, if existed
            dsFieldValidValue = New System.Data.DataSet
            dsFieldValidValue.Clear()
            Try
                dsFieldValidValue.ReadXml(XmlReader1)
            Finally
                XmlReader1.Close()
            End Try
            ' The template table must supply at least four rows and five columns. One row is
            ' appended below, rows 0 to 4 and columns 0 to 4 are then written, and any index past
            ' the table's size throws into the Catch.
            dtbFieldValidValueStep3 = dsFieldValidValue.Tables.Item("DummyTable")
            XmlReader1.Close()

            '[v1.1] - Create the Column Style for DataGrig1
            objStyle = New DataGridTableStyle
            ' This matches the table name, so the grid applies the style to the bound view.
            objStyle.MappingName = "DummyTable"

            ' The first column is 80 wide and the rest are 110. Headers stay blank because the row
            ' and column labels are written into the cells themselves.
            With aCol1
                .MappingName = "FiledName1"
                .Width = 80
                .HeaderText = ""
            End With
            With aCol2
                .MappingName = "FiledName2"
                .Width = 110
                .HeaderText = ""
            End With
            With aCol3
                .MappingName = "FiledName3"
                .Width = 110
                .HeaderText = ""
            End With
            With aCol4
                .MappingName = "FiledName4"
                .Width = 110
                .HeaderText = ""
            End With
            With aCol5
                .MappingName = "FiledName5"
                .Width = 110
                .HeaderText = ""
            End With

            With objStyle.GridColumnStyles
                .Add(aCol1)
                .Add(aCol2)
                .Add(aCol3)
                .Add(aCol4)
                .Add(aCol5)
            End With

            ' Sorting, editing and headers are all off, so the grid only displays what
            ' RefreshGridStep3 writes.
            objStyle.AllowSorting = False
            objStyle.ReadOnly = True
            objStyle.RowHeadersVisible = False
            objStyle.ColumnHeadersVisible = False

            objStyle.HeaderFont = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            objStyle.PreferredColumnWidth = 105
            objStyle.PreferredRowHeight = 18

            'c) new row
            drFirstRow = dtbFieldValidValueStep3.NewRow()
            ' The appended row adds to the rows already in the template, which together must reach
            ' index 4.
            dtbFieldValidValueStep3.Rows.Add(drFirstRow)

            ' Each pass blanks row intRow and relabels all of row 0. When the loop ends, row 0
            ' holds "[RowData]" in columns 1 to 4, column 0 holds "[ColumnData]" in rows 1 to 4,
            ' and every other cell is blank.
            For intRow = 0 To 4
                For intCol = 0 To 4
                    dtbFieldValidValueStep3.Rows(intRow).Item(intCol) = ""
                    dtbFieldValidValueStep3.Rows(0).Item(intCol) = "[RowData]"
                Next
                dtbFieldValidValueStep3.Rows(intRow).Item(0) = "[ColumnData]"
            Next

            ' The last pass leaves "[RowData]" in the top-left corner, so that corner is blanked
            ' here.
            dtbFieldValidValueStep3.Rows(0).Item(0) = ""

            ' Clearing first means the grid uses only the style built here.
            DataGrid1.TableStyles.Clear()
            DataGrid1.TableStyles.Add(objStyle)

            ' This view sits on the same table object as dtbFieldValidValueStep3, so later cell
            ' writes in RefreshGridStep3 appear in the grid.
            dvFieldValidValue = dsFieldValidValue.Tables("DummyTable").DefaultView
            DataGrid1.DataSource = dvFieldValidValue

            ShowSemiDummyTable = True
            Exit Function
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ShowSemiDummyTable = False
            Exit Function
        End Try

    End Function

#Region " Step 3 button actions "

    ''' <summary>
    ''' Next requires a pivot field and then saves to g_strStep3Path. The results for the next step
    ''' are set and the form closes only after the save succeeds.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            If lstPivotData.Items.Count = 0 Then
                MessageBox.Show("The crosstab report setup is not complete." & vbCrLf & _
                "PivotData can not be empty", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            ' On a failed save the form stays open; WriteBackXML_Step3 has already shown the
            ' error.
            If Not WriteBackXML_Step3(g_strStep3Path) Then Exit Sub
            Me.UserNextAction = "Next"
            ' Recorded for the following step together with the first/last choice.
            Me.TotalOtherPivot = lstOtherPivotData.Items.Count
            Me.UsingFirstReturn = optFirst.Checked
            Me.Close()
            Exit Sub
        Catch exError As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Leaves without saving.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.UserNextAction = "Back"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Leaves without saving and reports "CloseAll".
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserNextAction = "CloseAll"
        Me.Close()
    End Sub

    ''' <summary>
    ''' Loads a step 3 file chosen by the user. A file other than the step 2 file is first checked
    ''' against that file by CompareTwoSavedTemplates, and nothing is loaded if the check returns
    ''' False.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim strGivenFilePath As String


        Try
            With OpenFileDialog1
                .FileName = ""
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the PivotData template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With


            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            Else
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                strGivenFilePath = Path.GetFullPath(OpenFileDialog1.FileName)

                If Not File.Exists(strGivenFilePath) Then Exit Sub
                ' Paths are compared case-insensitively, so the step 2 file itself skips the
                ' comparison.
                If strGivenFilePath.ToLower <> g_strStep2Path.ToLower Then
                    If Not CompareTwoSavedTemplates(g_strStep2Path, strGivenFilePath, 3) Then
                        Exit Sub
                    End If
                End If

                ' The preview is refreshed only after a successful load, once the grid table has
                ' been rebuilt.
                If OpenSavedSetup2File(strGivenFilePath) Then
                    RefreshGridStep3()
                End If
                Exit Sub
            End If

        Catch excError As Exception
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "System Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current arrangement to a chosen file. Through WriteBackXML_Step3, that file also
    ''' becomes the autopilot source.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strFilePath As String
        With SaveFileDialog1
            .FileName = ""
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the PivotData setup As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
        End With

        Try
            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                strFilePath = Path.GetFullPath(SaveFileDialog1.FileName)

                '4) write the checklist back to XML file 
                If WriteBackXML_Step3(strFilePath) Then
                    MessageBox.Show("Template file was saved successfully.", "Save Template", _
                            Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                End If
            Else
                Exit Sub
            End If
        Catch excError As Exception
            MessageBox.Show(Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the arrangement to the given path. MakeCopyFromLatestTemplate_ValiValueList runs
    ''' first; the "FieldsValidValueList" table read from g_strValidValueTemplatePath then supplies
    ''' the schema. Its rows are replaced by one row per list item plus a PivotOrder row, and the
    ''' dataset is written to the path, replacing any existing file. It returns False after showing
    ''' a message on any failure.
    ''' </summary>
    Private Function WriteBackXML_Step3(ByVal strGivenFilePath As String) As Boolean
        Dim dsChecklist As System.Data.DataSet
        Dim dtbCurrent As New System.Data.DataTable
        Dim XmlTextReader1 As Xml.XmlTextReader
        Dim drNewRow As System.Data.DataRow
        Dim I As Integer

        Try
            If Not MakeCopyFromLatestTemplate_ValiValueList(strGivenFilePath) Then
                WriteBackXML_Step3 = False
                Exit Function
            End If

            dsChecklist = New System.Data.DataSet
            Try
                ' Only the schema of this template is used; its rows are discarded below.
                XmlTextReader1 = New Xml.XmlTextReader(g_strValidValueTemplatePath)
                XmlTextReader1.XmlResolver = Nothing
                dsChecklist.Clear()
                Try
                    dsChecklist.ReadXml(XmlTextReader1)
                Finally
                    XmlTextReader1.Close()
                End Try
                dtbCurrent = dsChecklist.Tables.Item("FieldsValidValueList")
                XmlTextReader1.Close()
            Catch excError As Exception
                MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "System error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                WriteBackXML_Step3 = False
                Exit Function
            End Try


            'ready to write the dtbGroupCategory to file, step 2
            Try
                ' The rows are cleared but the columns stay, so the rows added below keep the
                ' template's column layout.
                dtbCurrent.Rows.Clear()
                ' Rows are written in list order: available, lstRowHeadings, lstColumnHeadings,
                ' pivot, then other pivot, so a reload keeps each list's order. FieldName,
                ' FieldDataFormat and FieldValidValue come from the item, and the other columns
                ' are fixed. Available fields are saved as "UnsetFields", which the loader sends
                ' back to lstAllFields.
                For I = 0 To lstAllFields.Items.Count - 1
                    drNewRow = dtbCurrent.NewRow()
                    drNewRow.Item("FieldTableName") = "FieldsSetup"
                    drNewRow.Item("FieldName") = CType(lstAllFields.Items(I), Object).FieldName.ToString
                    drNewRow.Item("FieldDataFormat") = CType(lstAllFields.Items(I), Object).FieldDataFormat.ToString
                    drNewRow.Item("FieldValidValue") = CType(lstAllFields.Items(I), Object).FieldValidValue.ToString
                    drNewRow.Item("FieldCategory") = "AllFields"
                    drNewRow.Item("FieldDescription") = "UnsetFields"
                    drNewRow.Item("FieldFlag") = True
                    dtbCurrent.Rows.Add(drNewRow)
                Next
                ' Saved as "ColumnData", which OpenSavedSetup2File routes back into
                ' lstRowHeadings.
                For I = 0 To lstRowHeadings.Items.Count - 1
                    drNewRow = dtbCurrent.NewRow()
                    drNewRow.Item("FieldTableName") = "FieldsSetup"
                    drNewRow.Item("FieldName") = CType(lstRowHeadings.Items(I), Object).FieldName.ToString
                    drNewRow.Item("FieldDataFormat") = CType(lstRowHeadings.Items(I), Object).FieldDataFormat.ToString
                    drNewRow.Item("FieldValidValue") = CType(lstRowHeadings.Items(I), Object).FieldValidValue.ToString
                    drNewRow.Item("FieldCategory") = "AllFields"
                    drNewRow.Item("FieldDescription") = "ColumnData"
                    drNewRow.Item("FieldFlag") = True
                    dtbCurrent.Rows.Add(drNewRow)
                Next
                ' Saved as "RowData", which OpenSavedSetup2File routes back into
                ' lstColumnHeadings.
                For I = 0 To lstColumnHeadings.Items.Count - 1
                    drNewRow = dtbCurrent.NewRow()
                    drNewRow.Item("FieldTableName") = "FieldsSetup"
                    drNewRow.Item("FieldName") = CType(lstColumnHeadings.Items(I), Object).FieldName.ToString
                    drNewRow.Item("FieldDataFormat") = CType(lstColumnHeadings.Items(I), Object).FieldDataFormat.ToString
                    drNewRow.Item("FieldValidValue") = CType(lstColumnHeadings.Items(I), Object).FieldValidValue.ToString
                    drNewRow.Item("FieldCategory") = "AllFields"
                    drNewRow.Item("FieldDescription") = "RowData"
                    drNewRow.Item("FieldFlag") = True
                    dtbCurrent.Rows.Add(drNewRow)
                Next

                ' Saved as "PivotData". btnNext guarantees at least one row when saving through
                ' Next, but Save does not check.
                For I = 0 To lstPivotData.Items.Count - 1
                    drNewRow = dtbCurrent.NewRow()
                    drNewRow.Item("FieldTableName") = "FieldsSetup"
                    drNewRow.Item("FieldName") = CType(lstPivotData.Items(I), Object).FieldName.ToString
                    drNewRow.Item("FieldDataFormat") = CType(lstPivotData.Items(I), Object).FieldDataFormat.ToString
                    drNewRow.Item("FieldValidValue") = CType(lstPivotData.Items(I), Object).FieldValidValue.ToString
                    drNewRow.Item("FieldCategory") = "AllFields"
                    drNewRow.Item("FieldDescription") = "PivotData"
                    drNewRow.Item("FieldFlag") = True
                    dtbCurrent.Rows.Add(drNewRow)
                Next
                For I = 0 To lstOtherPivotData.Items.Count - 1
                    drNewRow = dtbCurrent.NewRow()
                    drNewRow.Item("FieldTableName") = "FieldsSetup"
                    drNewRow.Item("FieldName") = CType(lstOtherPivotData.Items(I), Object).FieldName.ToString
                    drNewRow.Item("FieldDataFormat") = CType(lstOtherPivotData.Items(I), Object).FieldDataFormat.ToString
                    drNewRow.Item("FieldValidValue") = CType(lstOtherPivotData.Items(I), Object).FieldValidValue.ToString
                    drNewRow.Item("FieldCategory") = "AllFields"
                    drNewRow.Item("FieldDescription") = "OtherPivotData"
                    drNewRow.Item("FieldFlag") = True
                    dtbCurrent.Rows.Add(drNewRow)
                Next

                'Add the First/Last of Latterst Period for Pivot
                drNewRow = dtbCurrent.NewRow()
                ' This extra row stores the first/last option in FieldFlag; the loader reads it
                ' through "PivotOrder" and "UsingFirstAsPivot".
                drNewRow.Item("FieldTableName") = "FieldsSetup"
                drNewRow.Item("FieldName") = "PivotOptions"
                drNewRow.Item("FieldDataFormat") = ""
                drNewRow.Item("FieldValidValue") = ""
                drNewRow.Item("FieldCategory") = "PivotOrder"
                drNewRow.Item("FieldDescription") = "UsingFirstAsPivot"
                drNewRow.Item("FieldFlag") = optFirst.Checked
                dtbCurrent.Rows.Add(drNewRow)

                ' WriteXml writes every table in the dataset, so any other tables read from the
                ' template file go into the output as well.
                dsChecklist.WriteXml(strGivenFilePath)

                dtbCurrent.AcceptChanges()
                dsChecklist.AcceptChanges()

                ' The saved file becomes the step 3 autopilot source.
                g_Step3AutoPilot.Enabled = True
                g_Step3AutoPilot.AutoPilotName = "Step3"
                g_Step3AutoPilot.AutoPilotPath = strGivenFilePath
            Catch excError As Exception
                MessageBox.Show(Err.Description, "System error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                WriteBackXML_Step3 = False
                Exit Function
            End Try

            dsChecklist.Dispose()
            WriteBackXML_Step3 = True
            Exit Function
        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            WriteBackXML_Step3 = False
            Exit Function
        End Try
    End Function

#End Region

#Region " Fields list behaviours for Step 3"

    ''' <summary>
    ''' Delete drops the selected available field from every list, so the next save omits it;
    ''' Refresh restores it from the step 2 file. Nothing happens in autopilot mode.
    ''' </summary>
    Private Sub lstAllFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAllFields.KeyDown
        Dim intCurrentIndex As Integer
        Try
            If g_RunAutoPilot.Enabled Then Exit Sub

            If lstAllFields.SelectedIndex = -1 Or lstAllFields.Items.Count = 0 Then
                Exit Sub
            End If
            If e.KeyCode = Keys.Delete Then
                intCurrentIndex = lstAllFields.SelectedIndex
                ' The selection follows the removal. Removing the last item selects the new last
                ' one, or nothing if the list is now empty; otherwise the item that slid into the
                ' removed index is selected. Example: with 3 items, deleting index 2 selects index
                ' 1, and deleting index 0 selects the former index 1, now at 0.
                If intCurrentIndex = lstAllFields.Items.Count - 1 Then
                    lstAllFields.Items.RemoveAt(intCurrentIndex)
                    lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
                Else
                    lstAllFields.Items.RemoveAt(intCurrentIndex)
                    lstAllFields.SelectedIndex = intCurrentIndex
                End If
            End If
        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub lstAllFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFields.DoubleClick
        AddFieldNow()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        AddFieldNow()
    End Sub

    ''' <summary>
    ''' The first field added becomes the pivot and every later one goes to the other-pivot list, so
    ''' this path only adds to lstPivotData while that list is empty.
    ''' </summary>
    Private Sub AddFieldNow()
        Try
            If lstAllFields.Items.Count = 0 Then Exit Sub
            If lstAllFields.SelectedIndex = -1 Then Exit Sub
            If g_RunAutoPilot.Enabled Then Exit Sub

            If lstPivotData.Items.Count = 0 Then
                AddToPivotData()
            Else
                AddToOtherPivotData()
            End If

            RefreshGridStep3()


        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected available item into the pivot list, selects it there and enables Undo.
    ''' </summary>
    Private Sub AddToPivotData()
        Dim intCurrentIndex As Integer
        Try
            lstPivotData.Items.Add(lstAllFields.SelectedItem)
            lstPivotData.ValueMember = lstAllFields.SelectedItem.FieldValidValue
            lstPivotData.DisplayMember = lstAllFields.SelectedItem.FieldName

            ' Uses the same selection rule as lstAllFields_KeyDown.
            intCurrentIndex = lstAllFields.SelectedIndex
            If intCurrentIndex = lstAllFields.Items.Count - 1 Then
                lstAllFields.Items.RemoveAt(intCurrentIndex)
                lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
            Else
                lstAllFields.Items.RemoveAt(intCurrentIndex)
                lstAllFields.SelectedIndex = intCurrentIndex
            End If


            If lstPivotData.Items.Count = 0 Then
                btnUndo.Enabled = False
            Else
                btnUndo.Enabled = True
                lstPivotData.SelectedIndex = 0
            End If
        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Appends the selected available item to the other-pivot list and selects the new last item,
    ''' so Undo and Remove act on it first.
    ''' </summary>
    Private Sub AddToOtherPivotData()
        Dim intCurrentIndex As Integer
        Try
            lstOtherPivotData.Items.Add(lstAllFields.SelectedItem)
            lstOtherPivotData.ValueMember = lstAllFields.SelectedItem.FieldValidValue
            lstOtherPivotData.DisplayMember = lstAllFields.SelectedItem.FieldName

            intCurrentIndex = lstAllFields.SelectedIndex
            If intCurrentIndex = lstAllFields.Items.Count - 1 Then
                lstAllFields.Items.RemoveAt(intCurrentIndex)
                lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
            Else
                lstAllFields.Items.RemoveAt(intCurrentIndex)
                lstAllFields.SelectedIndex = intCurrentIndex
            End If

            ' The first condition can hold only when the list is empty, which cannot happen right
            ' after an Add.
            If lstPivotData.Items.Count = 0 And lstOtherPivotData.Items.Count = 0 Then
                btnUndo.Enabled = False
            Else
                btnUndo.Enabled = True
                lstOtherPivotData.SelectedIndex = lstOtherPivotData.Items.Count - 1
            End If
        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Delete returns the pivot field to the available list. RemoveField itself ignores the request
    ''' in autopilot mode.
    ''' </summary>
    Private Sub lstPivotData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPivotData.KeyDown
        If lstPivotData.SelectedIndex = -1 Or lstPivotData.Items.Count = 0 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Delete Then
            RemoveField(1)
            RefreshGridStep3()
        End If
    End Sub

    Private Sub lstOtherPivotData_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstOtherPivotData.KeyDown
        If lstOtherPivotData.SelectedIndex = -1 Or lstOtherPivotData.Items.Count = 0 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Delete Then
            RemoveField(2)
            RefreshGridStep3()
        End If
    End Sub

    ''' <summary>
    ''' This always returns item 0, wherever the double-click landed.
    ''' </summary>
    Private Sub lstPivotData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPivotData.DoubleClick
        If lstPivotData.Items.Count = 0 Then Exit Sub
        RemoveField(1)
        RefreshGridStep3()
    End Sub

    ''' <summary>
    ''' Returns the selected other-pivot field.
    ''' </summary>
    Private Sub lstOtherPivotData_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstOtherPivotData.DoubleClick
        If lstOtherPivotData.SelectedIndex = -1 Then Exit Sub
        RemoveField(2)
        RefreshGridStep3()
    End Sub

    ''' <summary>
    ''' When both lists have a selection, the other-pivot field is removed first. One field moves
    ''' per click.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If lstPivotData.Items.Count = 0 And lstOtherPivotData.Items.Count = 0 Then
                Exit Sub
            End If
            If lstPivotData.SelectedIndex = -1 And lstOtherPivotData.SelectedIndex = -1 Then
                Exit Sub
            End If
            If lstOtherPivotData.Items.Count > 0 And lstOtherPivotData.SelectedIndex <> -1 Then
                RemoveField(2)
                RefreshGridStep3()
                Exit Sub
            End If
            If lstPivotData.Items.Count > 0 And lstPivotData.SelectedIndex <> -1 Then
                RemoveField(1)
                RefreshGridStep3()
                Exit Sub
            End If

        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Returns one field to lstAllFields at the index from FindOriginalPosition. Argument 1 takes
    ''' item 0 of the pivot list and clears that list; argument 2 takes the selected other-pivot
    ''' item. Any other value does nothing, as does autopilot mode.
    ''' </summary>
    Private Sub RemoveField(ByVal intGivenListBox As Integer)
        Dim intOriginalPos As Integer
        Dim I As Integer
        Try
            If g_RunAutoPilot.Enabled Then Exit Sub

            Select Case intGivenListBox
                Case 1
                    ' The field's FieldValidValue is converted to Integer for
                    ' FindOriginalPosition; a conversion failure is caught below.
                    intOriginalPos = FindOriginalPosition(CType(lstPivotData.Items(0), Object).FieldValidValue)
                    lstAllFields.Items.Insert(intOriginalPos, lstPivotData.Items(0))
                    lstAllFields.SelectedIndex = intOriginalPos
                    lstPivotData.Items.Clear()
                    btnUndo.Enabled = False
                Case 2
                    intOriginalPos = FindOriginalPosition(CType(lstOtherPivotData.Items(lstOtherPivotData.SelectedIndex), Object).FieldValidValue)
                    lstAllFields.Items.Insert(intOriginalPos, lstOtherPivotData.Items(lstOtherPivotData.SelectedIndex))
                    lstAllFields.SelectedIndex = intOriginalPos

                    I = lstOtherPivotData.SelectedIndex
                    ' Uses the same selection rule as lstAllFields_KeyDown.
                    If I = lstOtherPivotData.Items.Count - 1 Then
                        lstOtherPivotData.Items.RemoveAt(I)
                        lstOtherPivotData.SelectedIndex = lstOtherPivotData.Items.Count - 1
                    Else
                        lstOtherPivotData.Items.RemoveAt(I)
                        lstOtherPivotData.SelectedIndex = I
                    End If
                    ' When fields remain, the selection jumps to the last other-pivot item,
                    ' overriding the one just set. Undo relies on this to work from the end. If
                    ' only the pivot remains, the index is -1 and the selection is cleared.
                    If lstPivotData.Items.Count = 0 And lstOtherPivotData.Items.Count = 0 Then
                        btnUndo.Enabled = False
                    Else
                        btnUndo.Enabled = True
                        lstOtherPivotData.SelectedIndex = lstOtherPivotData.Items.Count - 1
                    End If
                Case Else
                    Exit Sub
            End Select

            ' A field has returned to the available list, so adding is possible again.
            btnAdd.Enabled = True

        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Finds the insertion index that keeps lstAllFields ordered by FieldValidValue as an integer:
    ''' the first item whose value is at least the given one. Example: with values 2, 5, 9, a given
    ''' 7 returns 2, placing it before 9, and a given 10 returns 3, the end. An empty list returns
    ''' 0. A list value that does not convert also returns 0.
    ''' </summary>
    Private Function FindOriginalPosition(ByVal intGivenPos As Integer) As Integer
        Dim I As Integer
        Dim intCheckedPos As Integer
        Try
            If lstAllFields.Items.Count = 0 Then
                FindOriginalPosition = 0
                Exit Function
            End If

            For I = 0 To lstAllFields.Items.Count - 1
                intCheckedPos = CType(lstAllFields.Items(I), Object).FieldValidValue
                If intCheckedPos >= intGivenPos Then
                    FindOriginalPosition = I
                    Exit Function
                End If
            Next
            FindOriginalPosition = lstAllFields.Items.Count
        Catch excError As Exception
            FindOriginalPosition = 0
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Undo returns the most recently added field: the last other-pivot item first, then the pivot
    ''' once no others remain. Either list must have a selection, which AddToOtherPivotData and
    ''' RemoveField keep in place.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            If lstPivotData.Items.Count = 0 And lstOtherPivotData.Items.Count = 0 Then
                Exit Sub
            End If
            If lstPivotData.SelectedIndex = -1 And lstOtherPivotData.SelectedIndex = -1 Then
                Exit Sub
            End If
            If lstOtherPivotData.Items.Count > 0 And lstOtherPivotData.SelectedIndex <> -1 Then
                lstOtherPivotData.SelectedIndex = lstOtherPivotData.Items.Count - 1
                RemoveField(2)
                RefreshGridStep3()
                Exit Sub
            End If
            If lstPivotData.Items.Count > 0 And lstPivotData.SelectedIndex <> -1 Then
                lstPivotData.SelectedIndex = lstPivotData.Items.Count - 1
                RemoveField(1)
                RefreshGridStep3()
                Exit Sub
            End If
        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the step 2 file, discarding the current arrangement and any fields deleted from the
    ''' available list.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            If OpenSavedSetup2File(g_strStep2Path) Then
                RefreshGridStep3()
            End If

        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Relabels the grid and, if a pivot exists, fills the inner 4x4 cells row by row with its
    ''' FieldName and a number from 1 to 16. Example: pivot "Sales" puts Sales-1 to Sales-4 in row 1
    ''' and Sales-16 at row 4, column 4. ShowSemiDummyTable must have filled the table first;
    ''' otherwise the row access throws and the error is shown.
    ''' </summary>
    Private Sub RefreshGridStep3()
        Dim intCol As Integer
        Dim intRow As Integer
        Dim intCounter As Integer
        Dim strPivotName As String
        Try
            For intRow = 0 To 4
                For intCol = 0 To 4
                    dtbFieldValidValueStep3.Rows(intRow).Item(intCol) = ""
                    dtbFieldValidValueStep3.Rows(0).Item(intCol) = "[RowData]"
                Next
                dtbFieldValidValueStep3.Rows(intRow).Item(0) = "[ColumnData]"
            Next
            dtbFieldValidValueStep3.Rows(0).Item(0) = ""

            ' With no pivot only the labels remain, which wipes any earlier preview.
            If lstPivotData.Items.Count = 0 Then Exit Sub

            strPivotName = lstPivotData.Items(0).FieldName.ToString
            intCounter = 1

            For intRow = 1 To 4
                For intCol = 1 To 4
                    dtbFieldValidValueStep3.Rows(intRow).Item(intCol) = strPivotName & "-" & CStr(intCounter)
                    intCounter = intCounter + 1
                Next
            Next

            ' The grid is bound to the same table, so a repaint shows the new cells.
            DataGrid1.Refresh()
        Catch excError As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Shared by three list boxes through late binding on sender. It focuses the list and selects
    ''' the item under the pointer. A click below the last item (IndexFromPoint gives -1) selects
    ''' the last item instead, so Add, Remove and Undo act on an item. Errors are ignored.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllFields.MouseDown, lstPivotData.MouseDown, lstOtherPivotData.MouseDown
        Try
            sender.Focus()
            'get the selection of the current item first
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))

            'then compare with the last index of listbox
            If sender.SelectedIndex = -1 _
                                    AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If

        Catch
        End Try
    End Sub
End Class
