' Runs the first step of a crosstab report setup: it reads the column names of a database table
' into an all-fields list, lets the user move fields into an ordered row-heading list, and
' previews the chosen headings in a grid bound to a placeholder table. Setups are saved to and
' reloaded from XML through WriteBackXML_Step1 and OpenSavedSetup, and the loaded template is
' compared with the table's columns before it is accepted. Callers set StartAsNew before the form
' loads to run the initial fill, and read UserNextAction after it closes to learn which button
' closed it. While g_RunAutoPilot is enabled the editing buttons are disabled, AddField and
' RemoveField do nothing, and the last saved Step 1 file is reloaded on start. Option Compare Text
' makes the = string comparisons in this file case-insensitive.
Option Compare Text

Public Class frmSetupRow_Step1
    ''' <summary>
    ''' Backing field for UserNextAction; this form sets it to "CloseAll", "Back" or "Next".
    ''' </summary>
    Dim m_strNextAction As String
    ''' <summary>
    ''' Backing field for StartAsNew; it is read only in the Load handler, so it must be set before
    ''' the form is shown.
    ''' </summary>
    Dim m_blnStartAsNew As Boolean


    ''' <summary>
    ''' Placeholder table behind the preview grid, replaced each time ShowDummyTable runs.
    ''' RefreshGrid writes into rows 0 to 3 and columns 0 to 9, so it depends on the placeholder
    ''' template having at least that many rows and columns.
    ''' </summary>
    Dim dtbFieldValidValue As New DataTable
    ''' <summary>
    ''' One clsValidValueList_RR per column of the database table, in column order, as filled by
    ''' RefreshWhenTableChanged. OpenSavedSetup checks a loaded template against this list in both
    ''' directions.
    ''' </summary>
    Dim astrOriginalFields As New ArrayList

    ''' <summary>
    ''' Grid column styles are kept as fields so RefreshGrid can change their headers and widths
    ''' after ShowDummyTable has attached them to the grid. aCol1 to aCol10 are mapped to FiledName1
    ''' to FiledName10.
    ''' </summary>
    Dim aCol1 As New DataGridTextBoxColumn
    Dim aCol2 As New DataGridTextBoxColumn
    Dim aCol3 As New DataGridTextBoxColumn
    Dim aCol4 As New DataGridTextBoxColumn
    Dim aCol5 As New DataGridTextBoxColumn
    Dim aCol6 As New DataGridTextBoxColumn
    Dim aCol7 As New DataGridTextBoxColumn
    Dim aCol8 As New DataGridTextBoxColumn
    Dim aCol9 As New DataGridTextBoxColumn
    Dim aCol10 As New DataGridTextBoxColumn
    Dim aCol11 As New DataGridTextBoxColumn
    Dim aCol12 As New DataGridTextBoxColumn


    ''' <summary>
    ''' Tells the caller how the form closed: "Next" after a successful save, "Back", or "CloseAll"
    ''' for Cancel and for any other way of closing.
    ''' </summary>
    Public Property UserNextAction() As String
        Get
            Return m_strNextAction
        End Get
        Set(ByVal strGivenAction As String)
            m_strNextAction = strGivenAction
        End Set
    End Property

    Public Property StartAsNew() As Boolean
        Get
            Return m_blnStartAsNew
        End Get
        Set(ByVal blnParaStartAsNew As Boolean)
            m_blnStartAsNew = blnParaStartAsNew
        End Set
    End Property


    ''' <summary>
    ''' In autopilot mode the buttons that edit the row headings are disabled, so the saved setup is
    ''' shown without being changed. Otherwise they are all enabled.
    ''' </summary>
    Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If g_RunAutoPilot.Enabled Then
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

        ' Default result, so closing with the window's close box counts as "CloseAll" unless Next
        ' or Back sets something else first.
        UserNextAction = "CloseAll"
        If StartAsNew = True Then
            StartNewWindow()
        End If

    End Sub

    ''' <summary>
    ''' The order matters. RefreshWhenTableChanged fills lstAllFields and astrOriginalFields from
    ''' the table before ShowDummyTable binds the preview, and only after both can a saved setup be
    ''' laid over them.
    ''' </summary>
    Private Sub StartNewWindow()
        Try
            RefreshWhenTableChanged()
            If ShowDummyTable() = False Then
                Me.Close()
            End If


            ' No row headings exist yet, so Finish and Undo start disabled. AddField enables Undo
            ' later.
            btnFinish.Enabled = False
            btnUndo.Enabled = False


            ' Autopilot reload of the last Step 1 file. If the file is gone, the lists stay as
            ' read from the table. If OpenSavedSetup fails or the user declines its prompt, the
            ' lists may already have been cleared, so they are rebuilt from the table.
            If g_RunAutoPilot.Enabled = True Then
                If g_Step1AutoPilot.Enabled = True Then
                    If System.IO.File.Exists(g_Step1AutoPilot.AutoPilotPath) = False Then
                        Exit Sub
                    Else
                        If OpenSavedSetup(g_Step1AutoPilot.AutoPilotPath) Then
                            RefreshGrid()
                        Else
                            RefreshWhenTableChanged()
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            ' In a Catch block, Err.Description and Err.Number describe the exception that was
            ' just caught.
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try


    End Sub

    ''' <summary>
    ''' Returns False without touching the grid when CheckLatestTemplate_DummyDbTemplate fails.
    ''' Otherwise it reloads the placeholder table from g_strDummyTableTemplatePath, rebuilds the
    ''' single table style and rebinds DataGrid1. It is called again by OpenSavedSetup and
    ''' btnRefresh, so it also resets every column header and hides columns 6 to 10.
    ''' </summary>
    Private Function ShowDummyTable() As Boolean
        If CheckLatestTemplate_DummyDbTemplate() = False Then
            Return False
        End If

        Try
            Dim dstDummyTable As New DataSet
            Dim xmlReaderDummyTable As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(g_strDummyTableTemplatePath)
            ' With no resolver, the reader does not fetch external resources such as DTDs
            ' referenced by the file.
            xmlReaderDummyTable.XmlResolver = Nothing
            dstDummyTable.Clear()
            Try
                dstDummyTable.ReadXml(xmlReaderDummyTable)
            Finally
                xmlReaderDummyTable.Close()
            End Try
            ' The form-level dtbFieldValidValue now points to the table that the grid's view is
            ' built on. Later edits in RefreshGrid therefore appear in the grid.
            dtbFieldValidValue = dstDummyTable.Tables("DummyTable")
            xmlReaderDummyTable.Close()


            Dim aStyle As New DataGridTableStyle
            ' A DataGrid applies a table style only when its MappingName equals the name of the
            ' bound table, here "DummyTable".
            aStyle.MappingName = "DummyTable"

            With aCol1
                ' Each MappingName must match a column name in the placeholder template exactly.
                ' Columns 1 to 5 start visible at width 105 with blank headers.
                .MappingName = "FiledName1"
                .Width = 105
                .HeaderText = ""
            End With
            With aCol2
                .MappingName = "FiledName2"
                .Width = 105
                .HeaderText = ""
            End With
            With aCol3
                .MappingName = "FiledName3"
                .Width = 105
                .HeaderText = ""
            End With
            With aCol4
                .MappingName = "FiledName4"
                .Width = 105
                .HeaderText = ""
            End With
            With aCol5
                .MappingName = "FiledName5"
                .Width = 105
                .HeaderText = ""
            End With
            With aCol6
                ' Width 0 hides columns 6 to 10 until RefreshGrid widens them once that many row
                ' headings exist.
                .MappingName = "FiledName6"
                .Width = 0
                .HeaderText = ""
            End With
            With aCol7
                .MappingName = "FiledName7"
                .Width = 0
                .HeaderText = ""
            End With
            With aCol8
                .MappingName = "FiledName8"
                .Width = 0
                .HeaderText = ""
            End With
            With aCol9
                .MappingName = "FiledName9"
                .Width = 0
                .HeaderText = ""
            End With
            With aCol10
                .MappingName = "FiledName10"
                .Width = 0
                .HeaderText = ""
            End With

            ' The order of Add sets the left-to-right display order of the grid columns.
            With aStyle.GridColumnStyles
                .Add(aCol1)
                .Add(aCol2)
                .Add(aCol3)
                .Add(aCol4)
                .Add(aCol5)
                .Add(aCol6)
                .Add(aCol7)
                .Add(aCol8)
                .Add(aCol9)
                .Add(aCol10)
                .Add(aCol11)
                .Add(aCol12)
            End With

            aStyle.AllowSorting = False
            aStyle.ReadOnly = True
            aStyle.RowHeadersVisible = False
            aStyle.ColumnHeadersVisible = True
            aStyle.HeaderFont = New Font("Verdana", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
            aStyle.PreferredColumnWidth = 105
            aStyle.PreferredRowHeight = 18

            ' Clearing first keeps repeated calls from stacking a second style for the same table.
            DataGrid1.TableStyles.Clear()
            DataGrid1.TableStyles.Add(aStyle)

            ' Binding the table's DefaultView lets DataGrid1.Refresh in RefreshGrid show the
            ' values written into dtbFieldValidValue.
            Dim aView As DataView = dstDummyTable.Tables("DummyTable").DefaultView
            Me.DataGrid1.DataSource = aView

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserNextAction = "CloseAll"
        Me.Close()
    End Sub


    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        UserNextAction = "Back"
        Me.Close()

    End Sub

    ''' <summary>
    ''' At least one row heading is required. The setup is written to g_strStep1Path, and the form
    ''' closes with "Next" only if that write succeeds; otherwise it stays open after
    ''' WriteBackXML_Step1 has shown its own message.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            If lstRowHeadings.Items.Count = 0 Then
                MessageBox.Show("The crosstab report setup is not complete." & ControlChars.CrLf & _
                    "Row Header can not be empty", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If WriteBackXML_Step1(g_strStep1Path) = True Then
                UserNextAction = "Next"
                Me.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            With OpenFileDialog1
                .FileName = ""
                ' The dialog opens in the folder given by g_objAiFolder.SelectFolder.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the RowHeadings template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                ' An absolute path is used because OpenSavedSetup stores it in
                ' g_Step1AutoPilot.AutoPilotPath for later autopilot runs, so it must not depend
                ' on the current directory.
                Dim strAbsoluteFilePath As String = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                If System.IO.File.Exists(strAbsoluteFilePath) = False Then
                    Exit Sub
                End If

                ' If loading fails or the user declines a mismatch prompt, the lists may have been
                ' cleared, so they are rebuilt from the table. The row headings then start empty.
                If OpenSavedSetup(strAbsoluteFilePath) Then
                    RefreshGrid()
                Else
                    RefreshWhenTableChanged()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Could not open the file" & ControlChars.CrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a saved row-heading setup into both list boxes and checks it against
    ''' astrOriginalFields. It warns and asks to continue first on a different field count, then on
    ''' any field name missing from either side. It returns True when the template is accepted, even
    ''' if it does not match the table. Once the list boxes have been cleared, a False return leaves
    ''' them empty or partly filled, so callers rebuild them with RefreshWhenTableChanged.
    ''' </summary>
    Private Function OpenSavedSetup(ByVal strGivenFilePath As String) As Boolean
        Dim dstRowHeadingsTemplate As New DataSet

        Dim dtbFieldValidValueList As New DataTable
        Dim aValidValue As clsValidValueList_RR
        Dim blnFound As Boolean
        Dim blnMatchAll As Boolean
        Dim drFieldsList As DataRow
        Dim ix As Integer
        Dim iz As Integer
        Dim im As Integer

        Dim strTep As String
        Dim reply As DialogResult
        Dim strMessage As String
        Dim astrOriginalFieldsinLstRHeaders() As String
        Dim astrOriginalFieldsinLstAllFields() As String
        Dim intNumanstrOriginalFieldsinLstRHeaders As Integer
        Dim intNumanstrOriginalFieldsinLstAllFields As Integer
        Dim strOriginalFieldinLstRHeaders As String
        Dim strOriginalFieldinLstAllFields As String

        Try
            'step 1: read templte from give file path and update dtbFieldValidValueList
            Dim xmlReader1 As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(strGivenFilePath)
            Try
                xmlReader1.XmlResolver = Nothing
                dstRowHeadingsTemplate.Clear()
                dstRowHeadingsTemplate.ReadXml(xmlReader1)
                ' If the file has no FieldsValidValueList table, this yields Nothing, and the next
                ' line throws into the outer Catch, which shows "Could not open the file".
                dtbFieldValidValueList = dstRowHeadingsTemplate.Tables("FieldsValidValueList")
            Finally
                xmlReader1.Close()
            End Try
            If dtbFieldValidValueList.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            ' The previous lists are discarded before ShowDummyTable resets the preview, so the
            ' grid starts from blank headers.
            lstAllFields.Items.Clear()
            lstRowHeadings.Items.Clear()
            If ShowDummyTable() = False Then
                Return False
            End If

            'Step 2: fill the list boxes from dtbFieldValidValueList
            For ix = 0 To dtbFieldValidValueList.Rows.Count - 1
                ' Only rows with FieldTableName "FieldsSetup", FieldCategory "AllFields" and a
                ' true FieldFlag are listed, in file order. A FieldDescription of "ColumnData"
                ' marks a row heading, and any other description sends the field to the all-fields
                ' list.
                drFieldsList = dtbFieldValidValueList.Rows(ix)

                aValidValue = New clsValidValueList_RR
                aValidValue.FieldTableName = drFieldsList.Item("FieldTableName")
                aValidValue.FieldName = drFieldsList.Item("FieldName")
                aValidValue.FieldDataFormat = drFieldsList.Item("FieldDataFormat")
                aValidValue.FieldValidValue = drFieldsList.Item("FieldValidValue")
                aValidValue.FieldCategory = drFieldsList.Item("FieldCategory")
                aValidValue.FieldDescription = drFieldsList.Item("FieldDescription")
                aValidValue.FieldFlag = drFieldsList.Item("FieldFlag")
                If aValidValue.FieldTableName.ToUpper = "FieldsSetup".ToUpper Then
                    If aValidValue.FieldCategory.ToUpper = "AllFields".ToUpper Then
                        If aValidValue.FieldFlag = True Then
                            ' The upper-cased value compared with the mixed-case literal still
                            ' matches "ColumnData" because Option Compare Text ignores case.
                            If aValidValue.FieldDescription.ToUpper = "ColumnData" Then
                                lstRowHeadings.Items.Add(aValidValue)
                            Else
                                lstAllFields.Items.Add(aValidValue)
                            End If
                        End If
                    End If
                End If

                ' The path is registered for autopilot as soon as any row is read, so it stays
                ' registered even if the user later answers No to a mismatch prompt.
                g_Step1AutoPilot.Enabled = True
                g_Step1AutoPilot.AutoPilotName = "Step1"
                g_Step1AutoPilot.AutoPilotPath = strGivenFilePath
            Next ix

            'Check the table field list match the template 
            If astrOriginalFields.Count <> (lstRowHeadings.Items.Count + lstAllFields.Items.Count) Then
                strMessage = "The total fields number in the saved template (" & CType(lstRowHeadings.Items.Count + lstAllFields.Items.Count, String) & _
                                ") is different to total fields number (" & CType(astrOriginalFields.Count, String) & ") loaded from Access table. " & _
                                ControlChars.CrLf & "Do you still want to continue?"
                reply = MessageBox.Show(strMessage, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If reply = Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If

            ' astrOriginalFieldsinLstRHeaders, sized to the template's field count and indexed by
            ' intNumanstrOriginalFieldsinLstAllFields, collects template fields missing from the
            ' table. astrOriginalFieldsinLstAllFields, sized to the table's column count and
            ' indexed by intNumanstrOriginalFieldsinLstRHeaders, collects table columns missing
            ' from the template.
            ReDim astrOriginalFieldsinLstRHeaders(lstAllFields.Items.Count + lstRowHeadings.Items.Count - 1)
            ReDim astrOriginalFieldsinLstAllFields(astrOriginalFields.Count - 1)
            intNumanstrOriginalFieldsinLstRHeaders = 0
            intNumanstrOriginalFieldsinLstAllFields = 0
            blnMatchAll = True

            'if we need to reorganise each field inside the RHeader and allfields
            'checking 1
            For ix = 0 To lstAllFields.Items.Count - 1
                strOriginalFieldinLstAllFields = lstAllFields.Items(ix).fieldName
                blnFound = False
                If lstAllFields.Items(ix).FieldCategory.ToUpper = "AllFields".ToUpper Then
                    For im = 0 To astrOriginalFields.Count - 1
                        If astrOriginalFields(im).FieldName.ToUpper = strOriginalFieldinLstAllFields.ToUpper Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                End If

                If blnFound = False Then
                    blnMatchAll = False
                    astrOriginalFieldsinLstRHeaders(intNumanstrOriginalFieldsinLstAllFields) = strOriginalFieldinLstAllFields
                    intNumanstrOriginalFieldsinLstAllFields = intNumanstrOriginalFieldsinLstAllFields + 1
                End If
            Next ix

            'checking 2
            For ix = 0 To lstRowHeadings.Items.Count - 1     'seach in lstRowheder
                strOriginalFieldinLstRHeaders = lstRowHeadings.Items(ix).fieldName
                blnFound = False
                If lstRowHeadings.Items(ix).FieldCategory.ToUpper = "AllFields".ToUpper Then
                    For im = 0 To astrOriginalFields.Count - 1
                        If astrOriginalFields(im).FieldName.ToUpper = strOriginalFieldinLstRHeaders.ToUpper Then
                            blnFound = True
                            Exit For
                        End If
                    Next
                End If

                If blnFound = False Then
                    blnMatchAll = False
                    astrOriginalFieldsinLstRHeaders(intNumanstrOriginalFieldsinLstAllFields) = strOriginalFieldinLstRHeaders
                    intNumanstrOriginalFieldsinLstAllFields = intNumanstrOriginalFieldsinLstAllFields + 1
                End If
            Next ix

            'checking 3 
            Dim strComparedField As String
            ' The reverse check: each table column is looked up in both list boxes, and any column
            ' found in neither is recorded as a table-side mismatch.
            For ix = 0 To astrOriginalFields.Count - 1
                strComparedField = astrOriginalFields(ix).fieldName
                blnFound = False
                'search in allfield
                For iz = 0 To lstAllFields.Items.Count - 1
                    If lstAllFields.Items(iz).FieldCategory.ToUpper = "AllFields".ToUpper Then
                        If lstAllFields.Items(iz).FieldName.ToUpper = strComparedField.ToUpper Then
                            blnFound = True
                            Exit For
                        End If
                    End If
                Next
                'search in rowheadings
                For iz = 0 To lstRowHeadings.Items.Count - 1
                    If lstRowHeadings.Items(iz).FieldCategory.ToUpper = "AllFields".ToUpper Then
                        If lstRowHeadings.Items(iz).FieldName.ToUpper = strComparedField.ToUpper Then
                            blnFound = True
                            Exit For
                        End If
                    End If
                Next

                If blnFound = False Then
                    blnMatchAll = False
                    astrOriginalFieldsinLstAllFields(intNumanstrOriginalFieldsinLstRHeaders) = strComparedField
                    intNumanstrOriginalFieldsinLstRHeaders = intNumanstrOriginalFieldsinLstRHeaders + 1
                End If
            Next

            ' Each name is prepended, so the message lists names in reverse order of discovery.
            ' For example, unmatched A and then B gives "[B]" on the first line and "[A]" on the
            ' second.
            If blnMatchAll = False Then
                strTep = ""
                Dim strTep1 As String = ""
                Dim strUnmatched As String
                If intNumanstrOriginalFieldsinLstAllFields > 0 Then
                    For ix = 0 To intNumanstrOriginalFieldsinLstAllFields - 1
                        strTep = "[" & astrOriginalFieldsinLstRHeaders(ix) & "]" & ControlChars.CrLf & strTep
                    Next
                End If
                If intNumanstrOriginalFieldsinLstRHeaders > 0 Then
                    For ix = 0 To intNumanstrOriginalFieldsinLstRHeaders - 1
                        strTep1 = "[" & astrOriginalFieldsinLstAllFields(ix) & "]" & ControlChars.CrLf & strTep1
                    Next

                End If
                strUnmatched = "Unmacthed fields: " & ControlChars.CrLf
                If intNumanstrOriginalFieldsinLstAllFields > 0 Or intNumanstrOriginalFieldsinLstRHeaders > 0 Then
                    If intNumanstrOriginalFieldsinLstAllFields > 0 Then
                        strUnmatched = strUnmatched & " -- Found unmatched fields in the saved template: " & ControlChars.CrLf & strTep
                    End If
                    If intNumanstrOriginalFieldsinLstRHeaders > 0 Then
                        strUnmatched = strUnmatched & " -- Found unmatched fields in the table: " & ControlChars.CrLf & strTep1
                    End If
                End If
                strMessage = "The fields in the saved template and the fields read from Access table are different. " & ControlChars.CrLf & ControlChars.CrLf & _
                              strUnmatched & ControlChars.CrLf & ControlChars.CrLf & _
                                "Do you still want to continue?" & ControlChars.CrLf & _
                                "Click 'Yes' means showing the setups of template and you may have to make some changes to make it works on your table."
                reply = MessageBox.Show(strMessage, "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If reply = Windows.Forms.DialogResult.No Then
                    Return False
                End If
            End If
            ' On True the list boxes hold the template's arrangement, including any fields the
            ' table lacks. The caller then runs RefreshGrid to show it.
            Return True
        Catch ex As Exception
            MessageBox.Show("Could not open the file" & ControlChars.CrLf & Err.Description, "System Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Cancelling the dialog does nothing. Otherwise the current lists are written to the chosen
    ''' file, and that file becomes the autopilot path.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With SaveFileDialog1
            .FileName = ""
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the RowHeadings setup As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
        End With

        Try
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                Dim strAbsoluteFilePath As String = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                If WriteBackXML_Step1(strAbsoluteFilePath) = True Then
                    MessageBox.Show("Template file was saved successfully.", "Save Template", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Writes the two list boxes to strGivenFilePath as a FieldsValidValueList table. It uses the
    ''' XML at g_strValidValueTemplatePath only for its structure and first requires
    ''' MakeCopyFromLatestTemplate_ValiValueList to succeed for the same path. Each failure shows a
    ''' message and returns False, and a success also registers the file for autopilot.
    ''' </summary>
    Private Function WriteBackXML_Step1(ByVal strGivenFilePath As String) As Boolean
        Try
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenFilePath) = False Then
                Return False
            End If


            Dim ds As New DataSet
            ' This local table shadows the form-level dtbFieldValidValue, so writing a setup never
            ' touches the preview grid's table.
            Dim dtbFieldValidValue As New DataTable
            Try
                Dim xmlReader1 As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(g_strValidValueTemplatePath)
                xmlReader1.XmlResolver = Nothing
                ds.Clear()
                Try
                    ds.ReadXml(xmlReader1)
                Finally
                    xmlReader1.Close()
                End Try
                dtbFieldValidValue = ds.Tables("FieldsValidValueList")
                xmlReader1.Close()
            Catch ex As Exception
                MessageBox.Show("XML file handler failed." & ControlChars.CrLf & Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try

            Try
                ' Only the template's columns are kept, and every row is rebuilt from the list
                ' boxes.
                dtbFieldValidValue.Rows.Clear()
                Dim dr As DataRow
                Dim ix As Integer
                ' All-fields items are written first, each tagged "UnsetFields". Row headings
                ' follow, tagged "ColumnData", which is the tag OpenSavedSetup uses to split them
                ' again. List order is kept, so the order of row headings survives a save and
                ' reload.
                For ix = 0 To lstAllFields.Items.Count - 1
                    dr = dtbFieldValidValue.NewRow
                    dr.Item("FieldTableName") = "FieldsSetup"
                    dr.Item("FieldName") = lstAllFields.Items(ix).FieldName.ToString
                    dr.Item("FieldDataFormat") = lstAllFields.Items(ix).FieldDataFormat.ToString
                    dr.Item("FieldValidValue") = lstAllFields.Items(ix).FieldValidValue.ToString
                    dr.Item("FieldCategory") = "AllFields"
                    dr.Item("FieldDescription") = "UnsetFields"
                    dr.Item("FieldFlag") = True
                    dtbFieldValidValue.Rows.Add(dr)
                Next ix

                For ix = 0 To lstRowHeadings.Items.Count - 1
                    dr = dtbFieldValidValue.NewRow
                    dr.Item("FieldTableName") = "FieldsSetup"
                    dr.Item("FieldName") = lstRowHeadings.Items(ix).FieldName.ToString
                    dr.Item("FieldDataFormat") = lstRowHeadings.Items(ix).FieldDataFormat.ToString
                    dr.Item("FieldValidValue") = lstRowHeadings.Items(ix).FieldValidValue.ToString
                    dr.Item("FieldCategory") = "AllFields"
                    dr.Item("FieldDescription") = "ColumnData"
                    dr.Item("FieldFlag") = True
                    dtbFieldValidValue.Rows.Add(dr)
                Next ix

                ' WriteXml writes the whole dataset, so any other tables in the template file are
                ' carried into the saved file unchanged.
                ds.WriteXml(strGivenFilePath)
                dtbFieldValidValue.AcceptChanges()
                ds.AcceptChanges()

                g_Step1AutoPilot.Enabled = True
                g_Step1AutoPilot.AutoPilotName = "Step1"
                g_Step1AutoPilot.AutoPilotPath = strGivenFilePath
            Catch ex As Exception
                MessageBox.Show(Err.Description, "System error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End Try

            ds.Dispose()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Rebuilds lstAllFields and astrOriginalFields from the columns of g_strDbTableNameOriginal in
    ''' the database at g_strCurrentWorkingDBPath, and empties lstRowHeadings. If the database file
    ''' is missing, it returns False without a message and leaves the lists as they were.
    ''' </summary>
    Private Function RefreshWhenTableChanged() As Boolean
        'step 0: check the db file
        Dim strCurrentDbFullPath As String = g_strCurrentWorkingDBPath
        If System.IO.File.Exists(strCurrentDbFullPath) = False Then
            Return False
        Else
            g_objDbConnString.ConnectionFilePath = strCurrentDbFullPath
        End If

        'step 1: get the connection string
        Dim connString As String
        connString = g_objDbConnString.ConnectionString


        'step 2: refresh the allfileds list box based on the latest table from selected dbname
        Dim cn As New OleDb.OleDbConnection(connString)
        Dim da As New OleDb.OleDbDataAdapter
        Dim ds As DataSet = New DataSet
        ' The table name is bracket-quoted with any "]" doubled, so names containing spaces or
        ' brackets still parse. For example, a]b becomes [a]]b].
        Dim aSql As String = "SELECT * FROM [" & Replace(g_strDbTableNameOriginal, "]", "]]") & "]"


        Try
            'step 2.1: create new allfields based on latest table
            da.SelectCommand = New OleDb.OleDbCommand(aSql, cn)
            ds.Clear()
            ' At most one row is fetched, because only the column names and types are needed. The
            ' DataAdapter opens the closed connection itself for the fill.
            da.Fill(ds, 0, 1, "TableHeadersOnly")

            Dim ix As Integer
            lstAllFields.Items.Clear()
            lstRowHeadings.Items.Clear()
            astrOriginalFields.Clear()
            For ix = 0 To ds.Tables("TableHeadersOnly").Columns.Count - 1
                Dim astrFieldName As String
                Dim astrFieldDataFormat As String
                astrFieldName = ds.Tables("TableHeadersOnly").Columns(ix).ColumnName.ToString
                astrFieldDataFormat = ds.Tables("TableHeadersOnly").Columns(ix).DataType.ToString
                ' Each column becomes an item with its name, its .NET type name (for example
                ' System.String) and its column index ix. RemoveField later reads FieldValidValue
                ' as an integer position to put a field back in this order.
                Dim aValidValue As New clsValidValueList_RR("FieldsSetup", astrFieldName, astrFieldDataFormat, "AllFields", ix, "UnsetFields", True)
                lstAllFields.Items.Add(aValidValue)
                ' The same object is added to both collections. astrOriginalFields keeps the full
                ' column set after items move between the list boxes.
                astrOriginalFields.Add(aValidValue)
            Next ix
            cn.Close()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    Private Sub lstAllFields_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllFields.DoubleClick
        Try
            If lstAllFields.Items.Count = 0 Then Exit Sub
            If lstAllFields.SelectedIndex = -1 Then Exit Sub

            AddField()
            RefreshGrid()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            If lstAllFields.Items.Count = 0 Then Exit Sub
            If lstAllFields.SelectedIndex = -1 Then Exit Sub

            AddField()
            RefreshGrid()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected all-fields item to the end of the row headings. The all-fields selection
    ''' stays at the same index, so repeated adds take the following fields in turn; if the last
    ''' item was taken, the new last item is selected, or nothing when the list becomes empty. It
    ''' does nothing in autopilot mode.
    ''' </summary>
    Private Sub AddField()
        Try
            If g_RunAutoPilot.Enabled = True Then Exit Sub
            lstRowHeadings.Items.Add(lstAllFields.SelectedItem)

            Dim intOriginalCurrentPos As Integer = lstAllFields.SelectedIndex
            If intOriginalCurrentPos = lstAllFields.Items.Count - 1 Then
                lstAllFields.Items.RemoveAt(intOriginalCurrentPos)
                lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
            Else
                lstAllFields.Items.RemoveAt(intOriginalCurrentPos)
                lstAllFields.SelectedIndex = intOriginalCurrentPos
            End If

            ' Undo is enabled only while there is a row heading to take back, and the newest
            ' heading is selected so Undo and Remove act on it.
            If lstRowHeadings.Items.Count = 0 Then
                btnUndo.Enabled = False
            Else
                btnUndo.Enabled = True
                lstRowHeadings.SelectedIndex = lstRowHeadings.Items.Count - 1
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


    ''' <summary>
    ''' Writes the current row headings into the preview. Each heading gets one grid column whose
    ''' header is the field name and whose four rows read the name followed by 1 to 4.
    ''' </summary>
    Private Sub RefreshGrid()
        Try
            ' With 10 or more headings the warning is shown and the grid is left as it was, while
            ' the field stays in the row-heading list.
            If lstRowHeadings.Items.Count >= 10 Then
                MessageBox.Show("The maximum Row Headings is 9, please refine your setups.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim iy As Integer
            Dim iz As Integer
            Dim intTotalRowHeadingFields As Integer
            intTotalRowHeadingFields = lstRowHeadings.Items.Count
            ' A VB array declared with bound n holds n + 1 elements, so there is always room for
            ' every heading label.
            Dim astrColumnDataLabel(intTotalRowHeadingFields) As String

            ' Rows 0 to 3 and columns 0 to 9 are cleared first, so columns freed by a removal or a
            ' move show blanks.
            For iz = 0 To 3
                For iy = 0 To 9
                    dtbFieldValidValue.Rows(iz).Item(iy) = ""
                Next
            Next

            If intTotalRowHeadingFields > 0 Then
                For iy = 0 To intTotalRowHeadingFields - 1
                    astrColumnDataLabel(iy) = lstRowHeadings.Items(iy).FieldName.ToString
                    For iz = 0 To 3
                        ' Example: a heading named Region fills column 0 with Region1, Region2,
                        ' Region3 and Region4.
                        dtbFieldValidValue.Rows(iz).Item(iy) = lstRowHeadings.Items(iy).FieldName.ToString & (iz + 1)
                    Next
                Next
            End If


            ' Columns 1 to 5 are always 105 wide and only get a header when used. Columns 6 to 10
            ' are widened to 105 only when that many headings exist and are otherwise hidden at
            ' width 0, which also hides any header left over from an earlier layout.
            Select Case intTotalRowHeadingFields
                Case Is = 0
                    aCol1.HeaderText = ""
                    aCol2.HeaderText = ""
                    aCol3.HeaderText = ""
                    aCol4.HeaderText = ""
                    aCol5.HeaderText = ""
                    aCol6.Width = 0
                    aCol7.Width = 0
                    aCol8.Width = 0
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 1
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = ""
                    aCol3.HeaderText = ""
                    aCol4.HeaderText = ""
                    aCol5.HeaderText = ""
                    aCol6.Width = 0
                    aCol7.Width = 0
                    aCol8.Width = 0
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 2
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = ""
                    aCol4.HeaderText = ""
                    aCol5.HeaderText = ""
                    aCol6.Width = 0
                    aCol7.Width = 0
                    aCol8.Width = 0
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 3
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = astrColumnDataLabel(2)
                    aCol4.HeaderText = ""
                    aCol5.HeaderText = ""
                    aCol6.Width = 0
                    aCol7.Width = 0
                    aCol8.Width = 0
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 4
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = astrColumnDataLabel(2)
                    aCol4.HeaderText = astrColumnDataLabel(3)
                    aCol5.HeaderText = ""
                    aCol6.Width = 0
                    aCol7.Width = 0
                    aCol8.Width = 0
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 5
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = astrColumnDataLabel(2)
                    aCol4.HeaderText = astrColumnDataLabel(3)
                    aCol5.HeaderText = astrColumnDataLabel(4)
                    aCol6.Width = 0
                    aCol7.Width = 0
                    aCol8.Width = 0
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 6
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = astrColumnDataLabel(2)
                    aCol4.HeaderText = astrColumnDataLabel(3)
                    aCol5.HeaderText = astrColumnDataLabel(4)
                    aCol6.HeaderText = astrColumnDataLabel(5)
                    aCol6.Width = 105
                    aCol7.Width = 0
                    aCol8.Width = 0
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 7
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = astrColumnDataLabel(2)
                    aCol4.HeaderText = astrColumnDataLabel(3)
                    aCol5.HeaderText = astrColumnDataLabel(4)
                    aCol6.HeaderText = astrColumnDataLabel(5)
                    aCol6.Width = 105
                    aCol7.HeaderText = astrColumnDataLabel(6)
                    aCol7.Width = 105
                    aCol8.Width = 0
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 8
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = astrColumnDataLabel(2)
                    aCol4.HeaderText = astrColumnDataLabel(3)
                    aCol5.HeaderText = astrColumnDataLabel(4)
                    aCol6.HeaderText = astrColumnDataLabel(5)
                    aCol6.Width = 105
                    aCol7.HeaderText = astrColumnDataLabel(6)
                    aCol7.Width = 105
                    aCol8.HeaderText = astrColumnDataLabel(7)
                    aCol8.Width = 105
                    aCol9.Width = 0
                    aCol10.Width = 0
                Case Is = 9
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = astrColumnDataLabel(2)
                    aCol4.HeaderText = astrColumnDataLabel(3)
                    aCol5.HeaderText = astrColumnDataLabel(4)
                    aCol6.HeaderText = astrColumnDataLabel(5)
                    aCol6.Width = 105
                    aCol7.HeaderText = astrColumnDataLabel(6)
                    aCol7.Width = 105
                    aCol8.HeaderText = astrColumnDataLabel(7)
                    aCol8.Width = 105
                    aCol9.HeaderText = astrColumnDataLabel(8)
                    aCol9.Width = 105
                    aCol10.Width = 0
                Case Is = 10
                    aCol1.HeaderText = astrColumnDataLabel(0)
                    aCol2.HeaderText = astrColumnDataLabel(1)
                    aCol3.HeaderText = astrColumnDataLabel(2)
                    aCol4.HeaderText = astrColumnDataLabel(3)
                    aCol5.HeaderText = astrColumnDataLabel(4)
                    aCol6.HeaderText = astrColumnDataLabel(5)
                    aCol6.Width = 105
                    aCol7.HeaderText = astrColumnDataLabel(6)
                    aCol7.Width = 105
                    aCol8.HeaderText = astrColumnDataLabel(7)
                    aCol8.Width = 105
                    aCol9.HeaderText = astrColumnDataLabel(8)
                    aCol9.Width = 105
                    aCol10.HeaderText = astrColumnDataLabel(9)
                    aCol10.Width = 105
            End Select


            ' Redraws the grid so the new headers, widths and cell values show.
            DataGrid1.Refresh()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ''' <summary>
    ''' Delete removes the selected field from the all-fields list without adding it to the row
    ''' headings. It stays in astrOriginalFields and comes back only when the lists are rebuilt by
    ''' Refresh or by reloading a setup. The selection rule is the same as in AddField.
    ''' </summary>
    Private Sub lstAllFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAllFields.KeyDown
        Try
            If g_RunAutoPilot.Enabled Then Exit Sub
            If lstAllFields.SelectedIndex = -1 Or lstAllFields.Items.Count = 0 Then
                Exit Sub
            End If
            If e.KeyCode = Keys.Delete Then
                Dim intOriginalCurrentPos As Integer = lstAllFields.SelectedIndex
                If intOriginalCurrentPos = lstAllFields.Items.Count - 1 Then
                    lstAllFields.Items.RemoveAt(intOriginalCurrentPos)
                    lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
                Else
                    lstAllFields.Items.RemoveAt(intOriginalCurrentPos)
                    lstAllFields.SelectedIndex = intOriginalCurrentPos
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Delete in the row-heading list sends the selected heading back to the all-fields list and
    ''' redraws the preview.
    ''' </summary>
    Private Sub lstRowHeaders_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRowHeadings.KeyDown
        Try
            If lstRowHeadings.SelectedIndex = -1 Or lstRowHeadings.Items.Count = 0 Then
                Exit Sub
            End If

            If e.KeyCode = Keys.Delete Then
                RemoveField()
                RefreshGrid()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
    Private Sub lstRowHeaders_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstRowHeadings.DoubleClick
        If lstRowHeadings.SelectedIndex = -1 Then Exit Sub

        RemoveField()
        RefreshGrid()
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If lstRowHeadings.Items.Count = 0 Then Exit Sub
            If lstRowHeadings.SelectedIndex = -1 Then Exit Sub

            RemoveField()
            RefreshGrid()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the selected row heading to lstAllFields at its original column position, then
    ''' removes it from the row headings. The row-heading selection stays at the same index, or
    ''' moves to the new last item. It does nothing in autopilot mode.
    ''' </summary>
    Private Sub RemoveField()
        Try
            If g_RunAutoPilot.Enabled Then Exit Sub

            'find the original position in allfield list. 
            Dim intOriginalCurrentPos As Integer
            Dim intInsertionPos As Integer
            ' FieldValidValue holds the field's column ordinal. If it cannot be converted, the
            ' exception is caught here and nothing moves.
            intInsertionPos = FindOriginalPosition(CInt(lstRowHeadings.Items.Item(lstRowHeadings.SelectedIndex).FieldValidValue))
            ' The item is inserted before it is removed from lstRowHeadings, while SelectedIndex
            ' still points to it.
            lstAllFields.Items.Insert(intInsertionPos, lstRowHeadings.Items(lstRowHeadings.SelectedIndex))
            lstAllFields.SelectedIndex = intInsertionPos 'begins from 0. 


            intOriginalCurrentPos = lstRowHeadings.SelectedIndex
            If intOriginalCurrentPos = lstRowHeadings.Items.Count - 1 Then
                lstRowHeadings.Items.RemoveAt(intOriginalCurrentPos)
                lstRowHeadings.SelectedIndex = lstRowHeadings.Items.Count - 1
            Else
                lstRowHeadings.Items.RemoveAt(intOriginalCurrentPos)
                lstRowHeadings.SelectedIndex = intOriginalCurrentPos
            End If

            If lstRowHeadings.Items.Count = 0 Then
                btnUndo.Enabled = False
            Else
                btnUndo.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the index of the first all-fields item whose ordinal is greater than or equal to
    ''' intGivenPos. It returns Count when no item qualifies, 0 when the list is empty, and 0 when
    ''' any conversion fails. Example: ordinals 0, 1, 4, 5 and a given 3 return 2, so the field goes
    ''' back before ordinal 4. The result is only correct while lstAllFields stays in ascending
    ''' ordinal order.
    ''' </summary>
    Private Function FindOriginalPosition(ByVal intGivenPos As Integer) As Integer
        Try
            Dim ix As Integer
            Dim intTep As Integer
            If lstAllFields.Items.Count = 0 Then
                Return 0
            End If

            For ix = 0 To lstAllFields.Items.Count - 1
                intTep = CInt(lstAllFields.Items.Item(ix).FieldValidValue)
                If intTep >= intGivenPos Then
                    Return ix
                End If

            Next
            Return lstAllFields.Items.Count
        Catch
            Return 0
        End Try

    End Function
    ''' <summary>
    ''' Undo always takes back the last row heading, whatever is selected, but only when some
    ''' heading is selected.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            If lstRowHeadings.SelectedIndex = -1 Or lstRowHeadings.Items.Count = 0 Then
                Exit Sub
            End If
            lstRowHeadings.SelectedIndex = lstRowHeadings.Items.Count - 1
            RemoveField()
            RefreshGrid()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Discards all row headings, reloads the column list from the table and resets the preview.
    ''' The form closes if the placeholder grid cannot be loaded.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            lstRowHeadings.Items.Clear()
            RefreshWhenTableChanged()
            If ShowDummyTable() = False Then
                Me.Close()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected heading one place up. Example: with A, B, C and C selected at 2,
    ''' inserting at 1 gives A, C, B, C; removing index 3 gives A, C, B; index 1 is then selected.
    ''' The new order is then shown in the grid.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If lstRowHeadings.Items.Count = 0 Then Exit Sub
            If lstRowHeadings.SelectedIndex = -1 Or lstRowHeadings.SelectedIndex = 0 Then Exit Sub
            Dim intOriginalCurrentPos As Integer
            Dim aItemBeMved As New clsValidValueList_RR

            intOriginalCurrentPos = lstRowHeadings.SelectedIndex
            aItemBeMved = lstRowHeadings.SelectedItem

            lstRowHeadings.Items.Insert(intOriginalCurrentPos - 1, lstRowHeadings.SelectedItem)
            lstRowHeadings.Refresh()
            lstRowHeadings.Items.RemoveAt(intOriginalCurrentPos + 1)
            lstRowHeadings.Refresh()
            lstRowHeadings.SelectedIndex = intOriginalCurrentPos - 1
            RefreshGrid()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected heading one place down. Example: with A, B, C and A selected at 0,
    ''' inserting at 2 gives A, B, A, C; removing index 0 gives B, A, C; index 1 is then selected.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If lstRowHeadings.Items.Count = 0 Then Exit Sub
            If lstRowHeadings.SelectedIndex = -1 Or lstRowHeadings.SelectedIndex = lstRowHeadings.Items.Count - 1 Then
                Exit Sub
            End If

            Dim intOriginalCurrentPos As Integer
            Dim aItemBeMved As New clsValidValueList_RR

            intOriginalCurrentPos = lstRowHeadings.SelectedIndex
            aItemBeMved = lstRowHeadings.SelectedItem

            lstRowHeadings.Items.Insert(intOriginalCurrentPos + 2, lstRowHeadings.SelectedItem)
            lstRowHeadings.Refresh()
            lstRowHeadings.Items.RemoveAt(intOriginalCurrentPos)
            lstRowHeadings.Refresh()
            lstRowHeadings.SelectedIndex = intOriginalCurrentPos + 1
            RefreshGrid()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both list boxes through late binding on sender. It selects the item under the
    ''' pointer and takes focus, so a following Delete key goes to this list. A click below the last
    ''' item selects the last item rather than clearing the selection.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstRowHeadings.MouseDown, lstAllFields.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
