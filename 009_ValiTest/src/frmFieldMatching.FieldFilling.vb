Option Compare Text

Imports System.Xml
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO
Imports EltaTix

Imports VB = Microsoft.VisualBasic
Imports System.Collections

Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

    'OutputTableTypeReceived: {"Locations", "DailyAverage", "HourlyAverage", "Analytes", "Events", "Project", "TidalTrimTimes"}

#Region "Variables to store data pass in"

#End Region

#Region "UI react"


    ''' <summary>
    ''' The column is moved to lstHide, so MakeFieldList will not write it as an Original Field row.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        'When we get raw data frome, we need to see what kind of info and how many types can be extracted.
        'If we don't have some of them, we remove it, so that the table will not be shown int the ready
        'to import form. Just like in the EPAs example, we don't have a column for Duplicate_ID. NO Duplicate.
        'So we remove it.
        Try

            Dim aDialogResult As DialogResult 'it holds the result of concfirming whether remove or not
            Dim strInfo, strTitle As String

            strTitle = "fields Setup"
            ' With nothing selected there is no prompt and no change.
            If lstFieldsFromInput.SelectedIndex = -1 Then Exit Sub
            strInfo = "Do you want to remove this column " _
                    & "[" & lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex).FieldName.ToString & "]" _
                    & " from the import list?"
            aDialogResult = MessageBox.Show(strInfo, strTitle, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If aDialogResult = Windows.Forms.DialogResult.Yes Then
                ' Insert into lstHide before removing. Once the item is removed, SelectedItem and
                ' SelectedIndex no longer refer to it.
                lstHide.Items.Insert(0, lstFieldsFromInput.SelectedItem)
                lstFieldsFromInput.Items.RemoveAt(lstFieldsFromInput.SelectedIndex)
            End If


        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf _
                        & Err.Description, _
                        "Error: " & Err.Number.ToString, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Call SaveCurrentFieldMatchingAsXMLTemplate()
    End Sub

    Private Sub SaveCurrentFieldMatchingAsXMLTemplate()

        Dim strSaveToPath As String         'it is the path which user save data to

        Try

            With SaveFileDialog1  'jumping to the default dictionary folder of the program

                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the columns conversion As"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                strSaveToPath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

                Call ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                ' Rebuilds aFleldsNamesAsUserEntered from the boxes as they are now, so the file
                ' reflects the current screen.
                Call MakeFieldList()

                ' The template holds a Converted Field row for each filled box and an Original
                ' Field row for each column left in lstFieldsFromInput.
                If SaveValidValueListCollection(aFleldsNamesAsUserEntered, True, strSaveToPath) Then
                    MessageBox.Show("Field matching file was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    'sent out message of what has been put in to Coordiantor class
                    If Len(MemoToSaveAndPass) = 0 Then
                        MemoToSaveAndPass = "Field matching file was saved as " & strSaveToPath
                    Else
                        MemoToSaveAndPass = MemoToSaveAndPass & vbCrLf & "Field matching file was saved as " & strSaveToPath
                    End If

                    ' The autopilot points at the file just written, and only after a successful
                    ' save.
                    g_FieldAutoPilot.Enabled = True
                    g_FieldAutoPilot.AutoPilotName = "Field"

                    g_FieldAutoPilot.AutoPilotPath = strSaveToPath

                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf _
                        & Err.Description, _
                        "Error: " & Err.Number.ToString, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Suppresses AllTextBox_TextChanged while boxes are reset in bulk, so the marks it
            ' would clear stay in place. Finally turns it back on even after an error.
            blnStartReact = False       'stop texchage eventing reacting

            Call FillTextAsNull()
            Call ReFillList()

        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf _
                            & Err.Description, _
                            "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            blnStartReact = True        ' start textchange eventing reacting

        End Try
    End Sub

    Private Sub btnAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAI.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            blnStartReact = False       'stop texchage eventing reacting

            ' Reset first and restore all input columns, then run AutoFill, which moves matched
            ' names out of the list. AIFill runs last because it fills only boxes still empty.
            Call FillTextAsNull()
            Call ReFillList()

            Call AutoFill()
            Call AIFill()
        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf _
                            & Err.Description, _
                            "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            blnStartReact = True        ' start textchange eventing reacting

        End Try
    End Sub

    Private Sub btnAutoFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoFill.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            blnStartReact = False       'stop texchage eventing reacting

            Call FillTextAsNull()
            Call ReFillList()

            Call AutoFill()
        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf _
                            & Err.Description, _
                            "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            blnStartReact = True        ' start textchange eventing reacting

        End Try
    End Sub

    Private Sub OpenFieleMatchingTemplate()
        'get oppend a fields setup file and load them in to the list box and textbox
        Dim strPath As String

        Try
            With OpenFileDialog1  'jumping to the default dictionary folder of the program

                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the field matching (columns conversion) template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                strPath = Path.GetFullPath(OpenFileDialog1.FileName)

                ' A path that does not exist is ignored without a message.
                If Not File.Exists(strPath) Then Exit Sub

                Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                Call OpenFieldsSetupTemplate(strPath)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

    'while the dictionary changed more than fields setu, then the original user made value might be different
    'with the original one there, then we remind them of verifying it by puting color out and text out to show
    'what the defference is made.

    Private Sub CompareToLastSetup_tabTData(ByVal strGivenPath As String)
        'while the strGivenPath is not empty, find any difference between the file and what user did last time
        'to point out differences to users for verifing if they need to be modified again. 
        'not empty, and show diffrent color to highlize the unnormal fields
        'do default value if there is no shut file information there 
        'By table data version
        '********we need remember the original AI generated fields type and AI generated fields

        Dim ValidListTable As New DataSet
        Dim aDataTable As New DataTable

        Try
            Dim drValidList As DataRow
            Dim aValidValueRowReaded As clsValidValueList
            Dim intGroop As Integer
            Dim intJ As Integer
            Dim aReader As XmlTextReader

            aReader = New XmlTextReader(strGivenPath)
            Try
                ' External resources named in the file are not resolved while reading.
                aReader.XmlResolver = Nothing

                ValidListTable.Clear()
                ValidListTable.ReadXml(aReader)
                aDataTable = ValidListTable.Tables("FieldsValidValueList")
            Finally
                aReader.Close()
            End Try

            ' A template with no FieldsValidValueList table, or an empty one, marks nothing.
            If aDataTable Is Nothing Then Exit Sub
            If aDataTable.Rows.Count = 0 Then Exit Sub

            'prepare for each group, which include five field which can be accure more than one time. [HourlyAverage,HourlyStats], for example
            For intGroop = 0 To aDataTable.Rows.Count - 1

                drValidList = aDataTable.Rows(intGroop)

                aValidValueRowReaded = New clsValidValueList

                aValidValueRowReaded.FieldTableName = CStr(drValidList("FieldTableName"))
                aValidValueRowReaded.FieldName = drValidList("FieldName")
                aValidValueRowReaded.FieldDataFormat = drValidList("FieldDataFormat")
                aValidValueRowReaded.FieldValidValue = drValidList("FieldValidValue")
                aValidValueRowReaded.FieldDescription = drValidList("FieldDescription")
                ' Option Compare Text makes this test case-insensitive, so "converted field" also
                ' matches. Only rows written by MakeFieldList for filled boxes are compared.
                If aValidValueRowReaded.FieldDescription = "Converted Field" Then
                    For intJ = 0 To pnlLabel.Controls.Count - 1
                        If aValidValueRowReaded.FieldName.ToUpper = pnlLabel.Controls(intJ).Tag.ToString.ToUpper Then
                            ' pnlText.Controls(intJ) is paired with pnlLabel.Controls(intJ) by
                            ' position, so both panels must keep the same count and order. The
                            ' stored value counts as unchanged if it equals the box text,
                            ' case-insensitively, either bare or wrapped in double quotes. For
                            ' example, a stored "[SiteID]" with quotes still matches a box holding
                            ' [SiteID].
                            If aValidValueRowReaded.FieldValidValue.ToUpper <> pnlText.Controls(intJ).Text.ToUpper AndAlso _
                                aValidValueRowReaded.FieldValidValue.ToUpper <> """" & pnlText.Controls(intJ).Text.ToUpper & """" _
                                Then
                                ErrorProvider1.SetError(pnlText.Controls(intJ), "You changed this value in the last time when you used Autopilot, very likely you need to modify it again.")
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next

        Catch ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf _
                        & Err.Description, _
                        "Error: " & Err.Number.ToString, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False after showing the error. The list is cleared first, so a failed build leaves
    ''' it partial.
    ''' </summary>
    Private Function MakeFieldList() As Boolean
        Dim intI As Integer       'used as a looper object
        Dim strFieldName As String
        Dim strFieldContent As String           'it holds the value user entered into txt01,txt02,...
        Dim strFormat As String
        Dim aValidValueReadIn As clsValidValueList

        Try
            aFleldsNamesAsUserEntered.Clear()

            'txt01,txt02,... named textbox in the panel which holds our stucture. to capture its value
            'first we need to check if its text is foo
            For intI = 0 To pnlText.Controls.Count - 1

                strFieldContent = pnlText.Controls(intI).Text

                ' Empty boxes and boxes holding "Null" in any case (Option Compare Text) produce
                ' no row in the saved template.
                If Len(strFieldContent) = 0 Or strFieldContent = "Null" Then Continue For
                ' The label Tag gives the target field name and the text box Tag gives the stored
                ' format. Both panels must hold the same controls in the same order.
                strFieldName = pnlLabel.Controls(intI).Tag.ToString
                strFormat = pnlText.Controls(intI).Tag.ToString

                aValidValueReadIn = New clsValidValueList
                aValidValueReadIn.FieldTableName = OutputTableType
                aValidValueReadIn.FieldName = strFieldName
                aValidValueReadIn.FieldDataFormat = strFormat
                aValidValueReadIn.FieldValidValue = strFieldContent
                aValidValueReadIn.FieldDescription = "Converted Field"
                ' Converted fields are always flagged. Leftover original fields are flagged only
                ' when chkKeepTheRest is checked.
                aValidValueReadIn.FieldFlag = True

                aFleldsNamesAsUserEntered.Add(aValidValueReadIn)
            Next

            'the last thing left is the origina field name, which we need trim or skip
            If lstFieldsFromInput.Items.Count > 0 Then
                For intI = 0 To lstFieldsFromInput.Items.Count - 1

                    aValidValueReadIn = New clsValidValueList
                    aValidValueReadIn.FieldTableName = OutputTableType
                    aValidValueReadIn.FieldName = lstFieldsFromInput.Items(intI).FieldName.ToString
                    aValidValueReadIn.FieldDataFormat = ""
                    aValidValueReadIn.FieldValidValue = lstFieldsFromInput.Items(intI).FieldName.ToString
                    aValidValueReadIn.FieldDescription = "Original Field"
                    If chkKeepTheRest.Checked Then
                        aValidValueReadIn.FieldFlag = True
                    Else
                        aValidValueReadIn.FieldFlag = False
                    End If

                    aFleldsNamesAsUserEntered.Add(aValidValueReadIn)
                Next

            End If

            'happyly go home
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error:  " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#Region "fill in codes"
    Private Sub CleanAdditionalTextBoxAndLables()
        'remove those which are more than 20 textboxes and labels sit in the pnlText and label
        Dim intI As Integer      'as looper variable
        Try
            ' Counts downward so removals never shift controls not yet visited. The first
            ' intDefaultTextBoxNum controls are always kept, and nothing runs if the panel holds
            ' no more than that.
            For intI = pnlLabel.Controls.Count - 1 To intDefaultTextBoxNum Step -1

                If pnlLabel.Controls(intI) Is Nothing Then Continue For

                If pnlLabel.Controls(intI).GetType.FullName.ToUpper = "System.Windows.Forms.Label".ToUpper Then
                    pnlLabel.Controls.Remove(pnlLabel.Controls(intI))
                End If
            Next

            For intI = pnlText.Controls.Count - 1 To intDefaultTextBoxNum Step -1

                If pnlText.Controls(intI) Is Nothing Then Continue For

                If pnlText.Controls(intI).GetType.FullName.ToUpper = "System.Windows.Forms.TextBox".ToUpper Then
                    pnlText.Controls.Remove(pnlText.Controls(intI))
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears text and tooltips only. The Tags are left as they are, because the fill and save
    ''' routines read field names and formats from them.
    ''' </summary>
    Private Sub FillTextAsNull()
        'make all controlers' text as null, and their tag as null too.
        Dim intI As Integer     'as looper variable

        For intI = 0 To pnlText.Controls.Count - 1
            pnlText.Controls(intI).Text = ""
            Me.ToolTip1.SetToolTip(pnlText.Controls(intI), "")
        Next
    End Sub

    Private Sub ReFillList()
        Dim intJ As Integer     'as looper variable
        Try
            'while the array is not empty, refil the list to lstFieldsFromInput
            If aFieldsNameReadFromInputFile.Count > 0 Then
                lstFieldsFromInput.Items.Clear()
                lstHide.Items.Clear()
                For intJ = 0 To aFieldsNameReadFromInputFile.Count - 1
                    lstFieldsFromInput.Items.Add(aFieldsNameReadFromInputFile.Item(intJ))
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Fill in to text box"
    Private Sub AutoFill()
        Dim intJ, intI As Integer
        Dim strFlds(), strFieldsInPanelText, strInstantItem, strFieldsInPanelLabel As String
        Try

            ' lstHide is rebuilt from the columns matched in this pass.
            lstHide.Items.Clear()

            ' Exact pass: a box matches an input column whose name equals either its text box Tag
            ' or its label Tag, ignoring case. The box then gets "[name]".
            For intJ = 0 To pnlText.Controls.Count - 1
                strFieldsInPanelText = pnlText.Controls(intJ).Tag.ToString
                strFieldsInPanelLabel = pnlLabel.Controls(intJ).Tag.ToString

                If lstFieldsFromInput.Items.Count >= 1 Then
                    For intI = 0 To lstFieldsFromInput.Items.Count - 1
                        strInstantItem = lstFieldsFromInput.Items(intI).FieldName.ToString
                        If strFieldsInPanelText.ToUpper = strInstantItem.ToUpper _
                            Or strFieldsInPanelLabel.ToUpper = strInstantItem.ToUpper Then

                            pnlText.Controls(intJ).Text = "[" & strInstantItem & "]"
                            ' The entry is copied to lstHide before RemoveAt. After removal the
                            ' index points at a different item.
                            lstHide.Items.Insert(0, lstFieldsFromInput.Items(intI))
                            ' Exit For is required: the loop's upper bound was fixed on entry, so
                            ' after RemoveAt the later indices shift and the last one would no
                            ' longer exist. Only the first matching input column is taken for each
                            ' box.
                            lstFieldsFromInput.Items.RemoveAt(intI)
                            Exit For
                        End If
                    Next
                End If
            Next

            'if there are more matching pair then please append your Case here.
            strFlds = New String() {"units", "unit"}
            Call FuzyMatchFields(strFlds)

            strFlds = New String() {"AnalysisDate", "AnalDate", "Analysis Date", "Analysis_Date"}
            Call FuzyMatchFields(strFlds)

            strFlds = New String() {"SampleLocation", "SampleID", _
                                    "SiteID", "Site ID", "Sample ID", "Sample_ID", "Sample_ID", "LocationID", "Sample Location", "Sample_Location", _
                                    "Location"}
            Call FuzyMatchFields(strFlds)

            strFlds = New String() {"Parameter", "ParameterName", "Chemical", "Compound", "Composite", "ANALYTE"}
            Call FuzyMatchFields(strFlds)

            strFlds = New String() {"CAS", _
                      "CAS Number", _
                      "CASNUMBER", _
                      "ChemNum"}
            Call FuzyMatchFields(strFlds)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub FuzyMatchFields(ByVal strGivenInstantTextPool() As String)

        Dim intJ, intI As Integer
        Dim strPossibleLabel, strPossibleText, strInstantItem As String
        Try


            'find any label in labels have the same value with those of the "strGivenInstantTextPool" array
            For intJ = 0 To pnlText.Controls.Count - 1
                ' Only visible, still-empty boxes are considered, so exact matches and earlier
                ' groups are never overwritten.
                If pnlLabel.Controls(intJ).Visible AndAlso Len(pnlText.Controls(intJ).Text) = 0 Then
                    'only operate the visible controls and its related txt is 0 字节

                    strPossibleLabel = pnlText.Controls(intJ).Tag.ToString
                    strInstantItem = pnlLabel.Controls(intJ).Tag.ToString

                    If FindGivenTextInTextArray(strPossibleLabel, strGivenInstantTextPool) _
                            OrElse FindGivenTextInTextArray(strInstantItem, strGivenInstantTextPool) _
                            Then
                        'find any value in list box has the same as those in object array one by one

                        If lstFieldsFromInput.Items.Count >= 1 Then
                            For intI = 0 To lstFieldsFromInput.Items.Count - 1
                                strPossibleText = lstFieldsFromInput.Items(intI).FieldName.ToString
                                If FindGivenTextInTextArray(strPossibleText, strGivenInstantTextPool) Then

                                    'add text in to the text box
                                    pnlText.Controls(intJ).Text = "[" & strPossibleText & "]"
                                    lstHide.Items.Insert(0, lstFieldsFromInput.Items(intI))
                                    ' Same rule as in AutoFill: after RemoveAt the fixed loop
                                    ' bound is stale, so the loop must end here.
                                    lstFieldsFromInput.Items.RemoveAt(intI)
                                    Exit For
                                End If
                            Next
                        End If

                    End If
                End If
            Next

        Catch ex As Exception

        End Try
    End Sub
#End Region
#End Region

#Region "Assistance functions for filling in the text boxs"
    Private Sub AIFill()
        Dim strXmlFilePath As String
        Dim ValidListTable As New DataSet
        Dim aDataTable As New DataTable


        ' The dictionary file path is taken from this entry. A missing file is reported and
        ' nothing is filled.
        strXmlFilePath = g_strINIOriginals(3)
        If Not System.IO.File.Exists(strXmlFilePath) Then
            Call InsertMessage("Invalid file path: " & strXmlFilePath, True)
            Exit Sub
        End If

        Try
            Dim blnContainsValue As Boolean
            Dim drValidList As DataRow
            Dim aValidValueRowReaded As clsValidValueList
            Dim intGroop As Integer
            Dim intFld, intI As Integer
            Dim aReader As XmlTextReader

            aReader = New XmlTextReader(strXmlFilePath)
            Try
                aReader.XmlResolver = Nothing

                ValidListTable.Clear()
                ValidListTable.ReadXml(aReader)
                aDataTable = ValidListTable.Tables("FieldsValidValueList")
            Finally
                aReader.Close()
            End Try

            If aDataTable Is Nothing Then
                Call InsertMessage("Invalid file format: " & strXmlFilePath, True)
                Exit Sub
            End If

            'reading all from dictionary, and matching label and and value according to it.
            If aDataTable.Rows.Count = 0 Then
                MessageBox.Show("Your dictionary is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            'prepare for each group, which include five field which can be accure more than one time. [HourlyAverage,HourlyStats], for example
            blnContainsValue = False
            For intGroop = 0 To aDataTable.Rows.Count - 1

                drValidList = aDataTable.Rows(intGroop)

                aValidValueRowReaded = New clsValidValueList

                aValidValueRowReaded.FieldTableName = CStr(drValidList("FieldTableName"))
                aValidValueRowReaded.FieldName = drValidList("FieldName")
                aValidValueRowReaded.FieldDataFormat = drValidList("FieldDataFormat")
                aValidValueRowReaded.FieldValidValue = drValidList("FieldValidValue")
                aValidValueRowReaded.FieldDescription = drValidList("FieldDescription")
                ' Unlike CompareToLastSetup_tabTData, this reads FieldFlag, so a dictionary
                ' without that column raises an error and stops the fill.
                aValidValueRowReaded.FieldFlag = drValidList("FieldFlag")

                blnContainsValue = False
                ' Only rows described as "Matching Fields Dictionary" are used: FieldName is the
                ' target field and FieldValidValue the raw column name.
                If aValidValueRowReaded.FieldDescription.ToUpper = "Matching Fields Dictionary".ToUpper Then

                    'fields named value from dictionary compare to original which extracted from the header of original file
                    For intFld = 0 To aFieldsNameReadFromInputFile.Count - 1
                        If aValidValueRowReaded.FieldValidValue.ToUpper = aFieldsNameReadFromInputFile(intFld).ToString.ToUpper Then
                            blnContainsValue = True
                            Exit For
                        End If
                    Next

                    ' The box gets the dictionary's spelling. For example, if the header has "stn"
                    ' and the dictionary row is FieldName SampleLocation with FieldValidValue STN,
                    ' the first empty SampleLocation box becomes [STN]. Matched names are not
                    ' moved to lstHide here.
                    If blnContainsValue Then
                        For intI = 0 To pnlText.Controls.Count - 1
                            If aValidValueRowReaded.FieldName.ToUpper = pnlLabel.Controls(intI).Tag.ToString.ToUpper _
                                AndAlso Len(pnlText.Controls(intI).Text) = 0 Then
                                pnlText.Controls(intI).Text = "[" & aValidValueRowReaded.FieldValidValue & "]"
                                Exit For
                            End If
                        Next
                    End If

                End If
            Next

        Catch ex As Exception
            MessageBox.Show("Fail to open the file: " & vbCrLf & strXmlFilePath & vbCrLf & vbCrLf _
                            & Err.Description, _
                            "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region
#Region "Drag and drop functions"
    Private Sub AllTextBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Editing a box clears the "changed last time" mark set by
            ' CompareToLastSetup_tabTData, but not during bulk fills.
            If Not blnStartReact Then Exit Sub

            ErrorProvider1.SetError(sender, "")

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub AllTextBox_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Dim strItem As String       'it holds the original value inside the textbox before users drag field into it

        Try
            If sender.Text Is Nothing Then Exit Sub
            strItem = sender.Text
            ' An empty or "null" box is replaced, otherwise the dropped name is appended. For
            ' example, "[Date]" plus a dropped Time gives "[Date] [Time]".
            If strItem.ToUpper = "null".ToUpper Or Len(strItem) = 0 Then
                sender.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
            Else
                sender.Text = strItem & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
            End If
            ' The result goes to the clipboard so a double-click can paste it into another box.
            Clipboard.SetDataObject(sender.Text)

            'Remove dropped item from lstBox
            lstHide.Items.Insert(0, lstFieldsFromInput.Items(intListIndex))
            lstFieldsFromInput.Items.RemoveAt(intListIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AllTextBox_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag is accepted as a move, whatever its data format.
        e.Effect = DragDropEffects.Move
    End Sub

    'copy cliboard content to the control if it ia a textbox
    Private Sub First20UserText_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles txt01.DoubleClick, txt02.DoubleClick, txt03.DoubleClick, _
                txt04.DoubleClick, txt05.DoubleClick, txt06.DoubleClick, _
                txt07.DoubleClick, txt08.DoubleClick, txt09.DoubleClick, txt10.DoubleClick, _
                txt11.DoubleClick, txt12.DoubleClick, txt13.DoubleClick, txt14.DoubleClick, _
                txt15.DoubleClick, txt16.DoubleClick, txt17.DoubleClick, txt18.DoubleClick, _
                txt19.DoubleClick, txt20.DoubleClick

        Dim strInput As String      'hold cliboard content
        Try
            ' GetText returns an empty string, not Nothing, when the clipboard holds no text, so
            ' the box is cleared in that case.
            If Clipboard.GetText Is Nothing Then Exit Sub
            strInput = Clipboard.GetText
            sender.Text = strInput

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Has no Handles clause; it runs only for controls it is attached to at run time.
    ''' </summary>
    Private Sub AllTextBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strInput As String      'hold cliboard content
        Try
            If Clipboard.GetText Is Nothing Then Exit Sub
            strInput = Clipboard.GetText
            sender.Text = strInput

        Catch ex As Exception
        End Try

    End Sub

#End Region

End Class
