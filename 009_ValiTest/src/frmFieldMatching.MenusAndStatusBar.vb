' Holds the menu, context-menu and status-bar handlers of the field matching form, plus loading of
' the XML field dictionary. Every template reload follows the same pattern: clear the fields with
' FillTextAsNull and ReFillList, call LoadUpPropertyFile, and on success store
' AttributeTemplatePath and clear blnAiDictionaryLoaded so OpenAiDictionary runs again later.
' Loads that show a wait cursor also clear blnStartReact, and their Finally blocks restore both
' even when an Exit Sub leaves early. Status messages go into the strAllMsgs ring through
' InsertMessage, and intMsgIndex marks the one shown so the back and next panels can step through
' the history.
Option Compare Text

Imports System
Imports System.Xml
Imports System.IO
Imports Microsoft.Office.Interop

Imports System.Data.OleDb
Imports EltaTix


Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

#Region "Dictionary"

    '====================================================================
    '	Description:
    'Load and open the AI field dictionary Xml file
    '====================================================================
    Private Function OpenAiDictionary() As Boolean
        Dim aDS As DataSet
        Dim aTable As DataTable
        Dim aWorkRow As DataRow
        Dim aValidValueItem As EltaTix.clsValidValueList
        Dim intRow As Integer
        Dim intI As Integer
        Dim blnIsIt As Boolean

        ' The dictionary path comes from slot 3 of g_strINIOriginals. When the file is missing,
        ' the function returns False without touching blnAiDictionaryLoaded, so that flag keeps
        ' its previous value.
        Dim strPreDefinedDictionaryFilePath As String = g_strINIOriginals(3)
        If File.Exists(strPreDefinedDictionaryFilePath) = False Then
            Call InsertMessage("Invalid file path: " & strPreDefinedDictionaryFilePath, True)
            OpenAiDictionary = False
            Exit Function
        End If

        aDS = New DataSet
        aTable = New DataTable

        Dim xrTextRead As XmlTextReader = Nothing
        Try
            xrTextRead = New XmlTextReader(strPreDefinedDictionaryFilePath)

            aDS.Clear()
            ' ReadXml infers the tables from the file. Only the table named FieldsValidValueList
            ' is used, and if the file has no such table the result is Nothing, which the check
            ' below reports as a format error.
            aDS.ReadXml(xrTextRead)
            aTable = aDS.Tables("FieldsValidValueList")
            xrTextRead.Close()
            If aTable Is Nothing Then
                Call InsertMessage("Invalid file format: " & strPreDefinedDictionaryFilePath, True)
                blnAiDictionaryLoaded = False
                OpenAiDictionary = False
                ' Exit Function inside the Try still runs the Finally block, so the reader is
                ' closed on every early return as well.
                Exit Function
            End If

            If (aTable.Rows.Count = 0) Then
                MessageBox.Show("Your dictionary is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                blnAiDictionaryLoaded = False
                OpenAiDictionary = False
                Exit Function
            Else
                ' Both lists are cleared only once the file has parsed and has rows. An empty or
                ' malformed dictionary therefore returns False but leaves the lists from the
                ' previous load in place.
                blnIsIt = False
                aPredefinedItem.Clear()
                aDictionaryItem.Clear()
                For intRow = 0 To aTable.Rows.Count - 1
                    aWorkRow = aTable.Rows(intRow)
                    aValidValueItem = New EltaTix.clsValidValueList
                    ' Each cell is assigned straight to the item. A missing column, or a cell
                    ' value the property cannot take, raises an exception that ends the whole load
                    ' in the Catch below, so one bad row rejects the entire dictionary.
                    aValidValueItem.FieldTableName = aWorkRow("FieldTableName")
                    aValidValueItem.FieldName = aWorkRow("FieldName")
                    aValidValueItem.FieldDataFormat = aWorkRow("FieldDataFormat")
                    aValidValueItem.FieldValidValue = aWorkRow("FieldValidValue")
                    aValidValueItem.FieldDescription = aWorkRow("FieldDescription")
                    aValidValueItem.FieldFlag = aWorkRow("FieldFlag")

                    blnIsIt = False
                    ' A row counts only if its FieldName matches the Tag of some control on
                    ' pnlLabel, compared without regard to case. Rows for fields the form does not
                    ' display are dropped.
                    For intI = 0 To pnlLabel.Controls.Count - 1
                        If aValidValueItem.FieldName.ToUpper = pnlLabel.Controls(intI).Tag.ToString.ToUpper Then
                            blnIsIt = True
                            Exit For
                        End If
                    Next intI
                    If blnIsIt = True Then
                        ' The description text decides the list. Rows described as the predefined
                        ' dictionary go to aPredefinedItem on the label match alone, while
                        ' matching-dictionary rows need the extra input-file check below.
                        If aValidValueItem.FieldDescription.ToUpper = "Predefined Fields Dictionary".ToUpper Then
                            aPredefinedItem.Add(aValidValueItem)
                        End If

                        blnIsIt = False
                        ' Here FieldValidValue, not FieldName, is compared with the field names
                        ' read from the input file. For example, a row with FieldName for a shown
                        ' label and FieldValidValue equal to an input column name, described as
                        ' the matching dictionary, lands in aDictionaryItem.
                        For intI = 0 To aFieldsNameReadFromInputFile.Count - 1
                            If aValidValueItem.FieldValidValue.ToUpper = aFieldsNameReadFromInputFile(intI).FieldName.ToString.ToUpper Then
                                blnIsIt = True
                                Exit For
                            End If
                        Next intI

                        If blnIsIt = True Then
                            If aValidValueItem.FieldDescription.ToUpper = "Matching Fields Dictionary".ToUpper Then
                                aDictionaryItem.Add(aValidValueItem)
                            End If
                        End If
                    End If
                Next intRow
            End If

            blnAiDictionaryLoaded = True
            OpenAiDictionary = True
        Catch ex As Exception
            ' Err.Description and Err.Number are filled from the caught exception, so the dialog
            ' shows the same failure the Catch received.
            MessageBox.Show("Fail to open the file: " & vbNewLine & _
                            strPreDefinedDictionaryFilePath & vbNewLine & vbNewLine & _
                             Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnAiDictionaryLoaded = False
            OpenAiDictionary = False
        Finally
            If xrTextRead IsNot Nothing Then xrTextRead.Close()
        End Try

    End Function
#End Region

    Private Sub cmnuOpenAttributeTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpenAttributeTemplate.Click
        Try
            Dim strTmpAttributeTemplatePath1 As String

            With OpenFileDialog1
                ' The dialog opens in the folder that g_objAiFolder supplies, and
                ' ResetCurrentDirectory_AfterFileReturned is called after a file is chosen.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the data setup template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                strTmpAttributeTemplatePath1 = Path.GetFullPath(OpenFileDialog1.FileName)
                If Not File.Exists(strTmpAttributeTemplatePath1) Then
                    Exit Sub
                End If

                Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                Me.Cursor = Cursors.WaitCursor
                blnStartReact = False

                strSinglePrimaryKeyField = ""
                ' Unlike the other reload paths, this one loads the template before clearing the
                ' fields. A failed load therefore exits with the current path, fields and lists
                ' untouched, and the Finally still restores the cursor and blnStartReact.
                If LoadUpPropertyFile(strTmpAttributeTemplatePath1, strSinglePrimaryKeyField) = False Then
                    Exit Sub
                End If
                AttributeTemplatePath = strTmpAttributeTemplatePath1
                blnAiDictionaryLoaded = False
                Call FillTextAsNull()
                Call ReFillList()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            blnStartReact = True
        End Try

    End Sub

    Private Sub cmnuSaveCurrentFieldMatchingAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveCurrentFieldMatchingAs.Click
        Call SaveCurrentFieldMatchingAsXMLTemplate()
    End Sub

    Private Sub cmnuRefreshInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefreshInput.Click
        Try
            Call FillTextAsNull()
            Call ReFillList()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuResetAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetAll.Click
        Try
            Dim strTemplateFile1 As String
            ' The table type picks one of the bundled templates under the application folder and
            ' the g_strTemplatePath slot it is stored in. For example, tblLocation_User selects
            ' EPIPHINY_LOC.xml and slot 1. Case Else exits with nothing changed.
            Select Case OutputTableType.ToUpper

                ' Each Case compares upper-cased text. Under Option Compare Text the match is
                ' case-insensitive anyway.
                Case "tData".ToUpper, "tblData".ToUpper, "tblData_User".ToUpper, "Data".ToUpper
                    strTemplateFile1 = g_strApplPath & "\" & "Templates\EPIPHINY\EPIPHINY_DATA.xml"
                    ' The slot in g_strTemplatePath is updated only when
                    ' ProofReadingFieldDefinationTemplate accepts the file; otherwise the handler
                    ' leaves before anything is cleared.
                    If ProofReadingFieldDefinationTemplate(strTemplateFile1, OutputTableType, False) = False Then
                        Exit Sub
                    End If
                    g_strTemplatePath(0) = strTemplateFile1

                Case "tblLocation".ToUpper, "tblLocation_User".ToUpper, "Location".ToUpper
                    strTemplateFile1 = g_strApplPath & "\" & "Templates\EPIPHINY\EPIPHINY_LOC.xml"
                    If ProofReadingFieldDefinationTemplate(strTemplateFile1, OutputTableType, False) = False Then
                        Exit Sub
                    End If
                    g_strTemplatePath(1) = strTemplateFile1

                Case "Layer".ToUpper
                    strTemplateFile1 = g_strApplPath & "\" & "Templates\EPIPHINY\EPIPHINY_LAYER.xml"
                    If ProofReadingFieldDefinationTemplate(strTemplateFile1, OutputTableType, False) = False Then
                        Exit Sub
                    End If
                    g_strTemplatePath(2) = strTemplateFile1

                Case "Limits".ToUpper
                    strTemplateFile1 = g_strApplPath & "\" & "Templates\EPIPHINY\EPIPHINY_LIMITS.xml"
                    If ProofReadingFieldDefinationTemplate(strTemplateFile1, OutputTableType, False) = False Then
                        Exit Sub
                    End If
                    g_strTemplatePath(3) = strTemplateFile1

                Case "ValidValueList".ToUpper, "tValidValueList".ToUpper
                    strTemplateFile1 = g_strApplPath & "\" & "Templates\EPIPHINY\EPIPHINY_VVL.xml"
                    If ProofReadingFieldDefinationTemplate(strTemplateFile1, OutputTableType, False) = False Then
                        Exit Sub
                    End If
                    g_strTemplatePath(4) = strTemplateFile1

                Case Else
                    Exit Sub
            End Select

            ' The fields are cleared before LoadUpPropertyFile runs. If the load then fails, the
            ' form is left cleared while AttributeTemplatePath still names the old template.
            Call FillTextAsNull()
            Call ReFillList()

            strSinglePrimaryKeyField = ""
            If LoadUpPropertyFile(strTemplateFile1, strSinglePrimaryKeyField) = True Then
                AttributeTemplatePath = strTemplateFile1
                blnAiDictionaryLoaded = False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenOutputTable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenOutputTable.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open Access Table"
                .Filter = "Access file (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            Dim frmOpenDBtable As New frmOpenDBSelectTable
            frmOpenDBtable.extDatabasePath = OpenFileDialog1.FileName
            frmOpenDBtable.EditingTableType = OutputTableType
            ' frmOpenDBSelectTable is shown modally with the chosen database and the current table
            ' type. Its properties are read after it closes to decide whether to continue.
            frmOpenDBtable.ShowDialog()

            If frmOpenDBtable.UserCanceled = True Then Exit Sub
            ' Both the table name and the definition template path must be non-empty. Or evaluates
            ' both lengths, and either empty value cancels the reload.
            If Len(frmOpenDBtable.SelectedTableName) = 0 Or Len(frmOpenDBtable.TableFieldDefinitionTemplatePath) = 0 Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            blnStartReact = False

            Call FillTextAsNull()
            Call ReFillList()

            strSinglePrimaryKeyField = ""
            If LoadUpPropertyFile(frmOpenDBtable.TableFieldDefinitionTemplatePath, strSinglePrimaryKeyField) = True Then

                AttributeTemplatePath = frmOpenDBtable.TableFieldDefinitionTemplatePath
                blnAiDictionaryLoaded = False
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            blnStartReact = True
        End Try
    End Sub

    Private Sub cmnuEditTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditTemplate.Click
        Try
            If Len(AttributeTemplatePath) = 0 Then
                MessageBox.Show("Table Definition Template is not selected.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim newFieldTemplateEditor As New frmFieldEditor

            newFieldTemplateEditor.UpdatedChanges = False
            newFieldTemplateEditor.WorkingTemplatePath = AttributeTemplatePath
            newFieldTemplateEditor.EditingTableType = OutputTableType
            ' The editor is opened with OpenAsReadOnly set. The form reloads only when the editor
            ' reports UpdatedChanges, and then it reloads from the same AttributeTemplatePath.
            newFieldTemplateEditor.OpenAsReadOnly = True

            newFieldTemplateEditor.ShowDialog()
            If newFieldTemplateEditor.UpdatedChanges = True Then
                Call FillTextAsNull()
                Call ReFillList()

                strSinglePrimaryKeyField = ""
                If LoadUpPropertyFile(AttributeTemplatePath, strSinglePrimaryKeyField) = True Then

                    AttributeTemplatePath = AttributeTemplatePath
                    blnAiDictionaryLoaded = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Try
            ' DrawItem is raised for owner-drawn panels. Each time the message panel is drawn,
            ' ProgressBar1 is moved onto that panel's bounds, so the bar follows the panel when
            ' the status bar is resized.
            If (sbdevent.Panel Is stpMessage) Then

                Dim bounds As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                ProgressBar1.Bounds = bounds
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Try
            Call SendAllMessagesToClipboard()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub SendAllMessagesToClipboard()
        Try
            Dim intI As Integer
            Dim strMsg As String

            strMsg = ""
            ' The loop walks the array in slot order, not in the order messages arrived, so after
            ' the ring wraps, newer messages come before older ones. Empty and unused slots are
            ' skipped, and each kept message is preceded by a line break.
            For intI = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(intI)) > 0 Then
                    strMsg = strMsg & vbNewLine & strAllMsgs(intI)
                End If
            Next intI
            Clipboard.SetDataObject(strMsg)

        Catch ex As Exception

        End Try

    End Sub

    Private Sub OpenTempFolder()
        Try
            ' The folder of InternalDatabasePath takes precedence. The user temp folder is used
            ' only when that path is empty, not when its folder is missing. Process.Start on a
            ' directory opens it in the shell.
            If Len(InternalDatabasePath) > 0 Then
                Dim strTmpFolder As String = Path.GetDirectoryName(InternalDatabasePath)

                If Directory.Exists(strTmpFolder) = True Then
                    System.Diagnostics.Process.Start(strTmpFolder)
                End If
            Else
                If Directory.Exists(g_strUserTempFolder) = True Then
                    System.Diagnostics.Process.Start(g_strUserTempFolder)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub
    Private Sub cmnuOpenTempFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenTempFolder.Click
        Try
            Call OpenTempFolder()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmnuOpenSourceFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenSourceFolder.Click
        Try
            ' Nothing happens when no example file has been selected or its folder no longer
            ' exists.
            If Len(SelectedExampleFilePath) > 0 Then
                Dim strTmpFolder As String = Path.GetDirectoryName(SelectedExampleFilePath)

                If Directory.Exists(strTmpFolder) = True Then
                    System.Diagnostics.Process.Start(strTmpFolder)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                Call ShowLastMessage()

            ElseIf e.StatusBarPanel Is stpNext Then
                Call ShowNextMessage()

            ElseIf e.StatusBarPanel Is stpOptions Then
                Me.ctxStatusBar.Show(Me.StatusBar1, New System.Drawing.Point(e.X, e.Y))

            ElseIf e.StatusBarPanel Is stpMessage Then
                ' A double-click copies the whole history. A right-button click then copies only
                ' the current text, so a double right-click ends with the single message on the
                ' clipboard.
                If e.Clicks = 2 Then
                    Call SendAllMessagesToClipboard()
                End If

                If e.Button = System.Windows.Forms.MouseButtons.Right Then
                    Clipboard.SetDataObject(stpMessage.Text)
                End If

            ElseIf e.StatusBarPanel Is stpFront Then
                Call OpenTempFolder()

            End If
        Catch ex As Exception

        End Try

    End Sub


#Region "StatusBar Messages"

    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            ' intAllMsgCount is always the next slot to write and only ever grows by one, so it
            ' can pass the upper bound by at most one. Mod binds tighter than minus, so with an
            ' upper bound of 99 a count of 100 becomes 100 Mod 99 - 1 = 0 and writing restarts at
            ' the first slot.
            If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1

            If blnIsItAError = True Then
                ' Errors get a running number that is never reset here, so error numbering keeps
                ' counting after older entries are overwritten.
                intErrMsgCount = intErrMsgCount + 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If

            ' Setting Style to Text makes the panel show the message itself instead of raising
            ' DrawItem, so the progress bar is no longer repositioned over it.
            stpMessage.Style = StatusBarPanelStyle.Text
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            intMsgIndex = intAllMsgCount
            intAllMsgCount = intAllMsgCount + 1

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ShowLastMessage()
        Try
            Dim intTmp = intMsgIndex
            ' Stepping back from slot 0 wraps to the last slot. If that slot or any earlier one is
            ' empty or Nothing, the step is ignored and intMsgIndex stays put, so browsing stops
            ' at the oldest stored message until the ring has filled.
            If intTmp = 0 Then
                intTmp = UBound(strAllMsgs)
            Else
                intTmp = intTmp - 1
            End If

            If strAllMsgs(intTmp) Is Nothing Then Exit Sub
            If Len(strAllMsgs(intTmp)) = 0 Then Exit Sub
            stpMessage.Text = strAllMsgs(intTmp)
            intMsgIndex = intTmp

        Catch ex As Exception

        End Try
    End Sub

    Private Sub ShowNextMessage()
        Try
            Dim intTmp = intMsgIndex
            ' Forward stepping wraps from the last slot to 0. An empty next slot means the current
            ' message is the newest, so the index and text stay unchanged.
            If intTmp = UBound(strAllMsgs) Then
                intTmp = 0
            Else
                intTmp = intTmp + 1
            End If

            If strAllMsgs(intTmp) Is Nothing Then Exit Sub
            If Len(strAllMsgs(intTmp)) = 0 Then Exit Sub
            stpMessage.Text = strAllMsgs(intTmp)
            intMsgIndex = intTmp

        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
