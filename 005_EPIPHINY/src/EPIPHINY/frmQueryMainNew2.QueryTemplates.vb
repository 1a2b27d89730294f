' Manages the query window's saved UI templates: it loads the list of known templates from a meta
' XML file into aUIMetaCollection, opens and saves individual template files, and keeps the
' template combo box and its list file in step through context-menu handlers. Template entries are
' matched by full file path, compared case-insensitively, so a file that is already listed is
' never offered for adding a second time. The default and removal handlers rebuild an ArrayList
' from cboQueryTemplate in combo order and pass it to SaveMetaQueryUICollection, so the combo's
' item order is the order written to the list file. Adds, saves, default settings and removals are
' recorded through InsertLogItem with the "User Interface" log type.
Imports System.Data.SqlClient
Imports ADODB
Imports System.IO
Imports System.Xml

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Restores the parameter group selection from the first unflagged aUICollection entry named
    ''' ParameterGroup, compared case-insensitively; that entry's FieldValidValue holds a group list
    ''' path. The entry is flagged before anything else is checked, so a later call moves on to the
    ''' next unflagged entry even when this one fails to match. Only one entry is handled per call,
    ''' because every branch after the name match leaves the method.
    ''' </summary>
    Private Sub TryToFixGroupInfo_Parameter()
        Try
            Dim i As Integer
            Dim j As Integer

            Dim strGroupNamePass As String
            Dim strGroupPathPass As String

            ' With no groups loaded there is nothing to select, and the entry stays unflagged for
            ' a later call.
            If cboParameterGroup.Items.Count = 0 Then
                Exit Sub
            End If

            For i = 0 To aUICollection.Count - 1
                If aUICollection.Item(i).FieldFlag = False Then
                    If aUICollection.Item(i).FieldName.ToString.ToUpper = "ParameterGroup".ToUpper Then
                        aUICollection.Item(i).FieldFlag = True
                        strGroupNamePass = aUICollection.Item(i).FieldDescription
                        strGroupPathPass = aUICollection.Item(i).FieldValidValue


                        ' A missing group file leaves the combo's current selection unchanged.
                        If Not File.Exists(strGroupPathPass) Then
                            'default
                            Exit Sub
                        End If

                        For j = 0 To cboParameterGroup.Items.Count - 1
                            ' Items are read late-bound, so each one must expose GroupListPath.
                            ' Comparing upper-cased strings lets C:\Grp\A.xml match c:\grp\a.XML.
                            If cboParameterGroup.Items.Item(j).GroupListPath.ToString.ToUpper = strGroupPathPass.ToUpper Then
                                cboParameterGroup.SelectedIndex = j
                                ' Clearing the ErrorProvider text removes any error icon beside
                                ' the combo once a valid group has been chosen.
                                Me.ErrorProvider1.SetError(Me.cboParameterGroup, "")
                                Exit Sub
                            End If
                        Next

                        ' No combo item matched the saved path, so the selection is left as it
                        ' was.
                        Exit Sub

                    End If
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same steps as the parameter version, applied to LocationGroup entries and
    ''' cboLocationGroup; if either method changes, the two need to stay in step.
    ''' </summary>
    Private Sub TryToFixGroupInfo_Location()
        Try
            Dim i As Integer
            Dim j As Integer

            Dim strGroupNamePass As String
            Dim strGroupPathPass As String

            If cboLocationGroup.Items.Count = 0 Then
                Exit Sub
            End If

            For i = 0 To aUICollection.Count - 1
                If aUICollection.Item(i).FieldFlag = False Then
                    If aUICollection.Item(i).FieldName.ToString.ToUpper = "LocationGroup".ToUpper Then
                        aUICollection.Item(i).FieldFlag = True
                        strGroupNamePass = aUICollection.Item(i).FieldDescription
                        strGroupPathPass = aUICollection.Item(i).FieldValidValue


                        If Not File.Exists(strGroupPathPass) Then
                            'default
                            Exit Sub
                        End If

                        For j = 0 To cboLocationGroup.Items.Count - 1
                            If cboLocationGroup.Items.Item(j).GroupListPath.ToString.ToUpper = strGroupPathPass.ToUpper Then
                                cboLocationGroup.SelectedIndex = j
                                Me.ErrorProvider1.SetError(Me.cboLocationGroup, "")
                                Exit Sub
                            End If
                        Next

                        Exit Sub

                    End If
                End If

            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Loads the list of available query UI templates from the meta XML file into aUIMetaCollection
    ''' and returns True on success. The path, file and format checks all run before the collection
    ''' is cleared, so a False result from them leaves the previous entries in place. An exception
    ''' inside the row loop is caught and returns False, leaving the collection partly rebuilt.
    ''' </summary>
    Public Function ReadMetaUI_query(ByVal strGivenMetaTemplatePath As String) As Boolean
        Try

            ' Nothing and an empty string are both treated as no path.
            If strGivenMetaTemplatePath Is Nothing Or Len(strGivenMetaTemplatePath) = 0 Then
                MessageBox.Show("Invalid Query UI Meta Template path: " & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Not File.Exists(strGivenMetaTemplatePath) Then
                MessageBox.Show("Invalid Query UI Meta Template path: " & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If


            Dim myDS As System.Data.DataSet = New System.Data.DataSet
            Dim myDT As New System.Data.DataTable
            Dim myDR As DataRow
            Dim xmlText As XmlTextReader


            xmlText = New XmlTextReader(strGivenMetaTemplatePath)
            Try
                ' With no resolver set, the reader does not fetch external DTDs or entities that
                ' the file references.
                xmlText.XmlResolver = Nothing
                myDS.Clear()
                ' ReadXml infers its tables from element names, so the template rows are expected
                ' under UITemplateList elements.
                myDS.ReadXml(xmlText)
                myDT = myDS.Tables("UITemplateList")
            Finally
                ' Closing the reader in Finally releases the file handle even when parsing throws.
                xmlText.Close()
            End Try

            ' DataSet.Tables returns Nothing when no UITemplateList table was read.
            If myDT Is Nothing Then
                MessageBox.Show("Format error." & vbCrLf & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If myDT.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." & vbCrLf & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            aUIMetaCollection.Clear()
            Dim i As Integer

            For i = 0 To myDT.Rows.Count - 1
                Dim aMetaUITemplate As New clsMetaQueryUITemplate
                myDR = myDT.Rows.Item(i)
                aMetaUITemplate.UIType = myDR.Item("UIType").ToString
                aMetaUITemplate.UIName = myDR.Item("UIName").ToString
                aMetaUITemplate.UITemplatePath = myDR.Item("UITemplatePath").ToString

                ' Rows that lack a type or a template path are skipped silently rather than
                ' failing the whole load.
                If Len(aMetaUITemplate.UIType) = 0 Or Len(aMetaUITemplate.UITemplatePath) = 0 Then
                    Continue For
                End If

                ' SelfCheckAvailable sets UITemplateAvailable; only rows marked available have
                ' their remaining columns read and get added.
                aMetaUITemplate.SelfCheckAvailable()

                If aMetaUITemplate.UITemplateAvailable = True Then
                    aMetaUITemplate.UIMetaParameterPath = myDR.Item("UIMetaParameterPath").ToString
                    ' The flag columns are assigned as raw objects and converted to the property
                    ' types on assignment. A missing column or a value that cannot be converted
                    ' throws and ends the load through the outer Catch.
                    aMetaUITemplate.UIUsingCustomerParameter = myDR.Item("UIUsingCustomerParameter")
                    aMetaUITemplate.UIMetaLocationPath = myDR.Item("UIMetaLocationPath").ToString
                    aMetaUITemplate.UIUsingCustomerLocation = myDR.Item("UIUsingCustomerLocation")
                    aMetaUITemplate.UIMetaSampleDatePath = myDR.Item("UIMetaSampleDatePath").ToString
                    aMetaUITemplate.UIUsingCustomerSampleDate = myDR.Item("UIUsingCustomerSampleDate")

                    aMetaUITemplate.UITemplateAsDefault = myDR.Item("UITemplateAsDefault")
                    aMetaUITemplate.UISystemFlag = myDR.Item("UISystemFlag")

                    aUIMetaCollection.Add(aMetaUITemplate)
                End If
            Next

            myDT.Dispose()
            myDS.Dispose()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Lets the user pick a template XML file and loads it into the window through
    ''' ReadUITemplate_Query. It then optionally registers the file in the template list and applies
    ''' it with AppllyUITemplate_Query.
    ''' </summary>
    Private Sub OpenQueryTemplate()
        Try

            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Open saved Query UI Template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim strFilePath As String
            Dim bolFlag As Boolean

            ' The full path is used both for the duplicate check and in any new entry, so relative
            ' and absolute forms of the same file are treated as one file.
            strFilePath = Path.GetFullPath(OpenFileDialog1.FileName)

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            ' If the file cannot be read, nothing is added or applied.
            If Not ReadUITemplate_Query(strFilePath) Then
                Exit Sub
            End If


            bolFlag = True

            ' A file already in the combo, matched by case-insensitive path, is applied without
            ' being offered for adding again.
            For i As Integer = 0 To cboQueryTemplate.Items.Count - 1
                If cboQueryTemplate.Items(i).UITemplatePath.ToUpper = strFilePath.ToUpper Then
                    bolFlag = False
                    Exit For
                End If
            Next

            If bolFlag = True Then
                If MessageBox.Show("Do you want to add the new selected template to current Template list? " & vbCrLf & strFilePath, "Query templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim strTemplateTemplateName As String
                    strTemplateTemplateName = IO.Path.GetFileNameWithoutExtension(strFilePath)

                    Dim strUserConfirmedName As String
                    strUserConfirmedName = ""

                    Dim aList As New ArrayList
                    ' The existing display names are passed to the name dialog through
                    ' UserPredefinedArrayList.
                    For i As Integer = 0 To cboQueryTemplate.Items.Count - 1
                        aList.Add(cboQueryTemplate.Items.Item(i).ToString)
                    Next

                    Dim aForm As New frmAskForUserTextInput
                    aForm.UserPredefinedTitle = "Add Query Template"
                    aForm.UserPredefinedLabel = "Please enter a meaningful name of this query template."
                    aForm.UserInputText = strTemplateTemplateName
                    aForm.UserPredefinedArrayList = aList
                    aForm.ShowDialog()

                    ' Cancelling the name dialog leaves the method before the template is applied,
                    ' whereas answering No to the add question still applies it.
                    If aForm.UserCanceled Then
                        Exit Sub
                    Else
                        strUserConfirmedName = aForm.UserInputText
                    End If

                    ' This inner Try swallows its own failures, so a failed or refused
                    ' registration still reaches the apply step below.
                    Try
                        ' Exit Try skips only the registration; control still continues to
                        ' AppllyUITemplate_Query.
                        If Len(strUserConfirmedName) = 0 Then
                            MessageBox.Show("Query Template name can not be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Try
                        End If

                        Dim aTemplate As New clsMetaQueryUITemplate
                        aTemplate.UIType = "QueryWindow"
                        aTemplate.UIName = strUserConfirmedName
                        aTemplate.UITemplatePath = strFilePath
                        ' The new entry takes the project's current meta paths and the window's
                        ' partial-group flags, not values read from the opened file.
                        aTemplate.UIMetaLocationPath = MyProject.MetaLocationTemplate
                        aTemplate.UIUsingCustomerLocation = UsingPartialLocationGroup
                        aTemplate.UIMetaParameterPath = MyProject.MetaParameterTemplate
                        aTemplate.UIUsingCustomerParameter = UsingPartialParameterGroup
                        aTemplate.UIMetaSampleDatePath = MyProject.MetaSampleDateTemplate
                        aTemplate.UIUsingCustomerSampleDate = False

                        ' The sample-date flag is set only when the first option is selected and
                        ' its text is exactly User Defined Duration.
                        If cboDateSelect.SelectedIndex = 0 AndAlso cboDateSelect.SelectedItem.ToString = "User Defined Duration" Then
                            aTemplate.UIUsingCustomerSampleDate = True
                        End If

                        aTemplate.UITemplateAsDefault = False
                        aTemplate.UISystemFlag = False

                        ' The entry is shown in the combo and logged only if it was saved to the
                        ' list file.
                        If InsertAndSaveMetaQueryUICollection(aTemplate, MyProject.MetaUIQueryTemplate) Then
                            cboQueryTemplate.Items.Add(aTemplate)

                            Dim aLogItem As New clsLogItem
                            aLogItem.LogType = "User Interface"
                            aLogItem.LogEvent = "Query Template was added: " & strFilePath
                            InsertLogItem(aLogItem)
                        End If
                    Catch ex As Exception

                    End Try
                End If
            End If

            AppllyUITemplate_Query()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Saves the current window state as a template XML file, including the schedule index chosen
    ''' in frmSaveQueryTemplate, and then offers to register the file in the template list.
    ''' </summary>
    Private Sub SaveQueryTemplate()

        Dim bolFlag As Boolean
        Dim i As Integer
        Try

            Dim intScheduleIndex As Integer = -1

            Dim strTemplateName As String
            ' The selected template's display name seeds the dialog; with nothing selected, the
            ' name Query Template is used instead.
            If cboQueryTemplate.SelectedIndex = -1 Or cboQueryTemplate.Items.Count = 0 Then
                strTemplateName = "Query Template"
            Else
                strTemplateName = cboQueryTemplate.SelectedItem.ToString
            End If

            Dim aForm As New frmSaveQueryTemplate
            aForm.TemplateName = strTemplateName
            aForm.ShowDialog()

            If aForm.UserCanceled Then
                Exit Sub
            Else
                strTemplateName = aForm.TemplateName
                intScheduleIndex = aForm.ScheduleIndex
            End If


            With SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Save the user interface As"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' The chosen name becomes the suggested file name, so a template named Weekly QC
                ' is offered as Weekly QC.xml.
                .FileName = strTemplateName & ".xml"
            End With

            If Not SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            Dim strFilePath As String
            strFilePath = Path.GetFullPath(SaveFileDialog1.FileName)

            ResetCurrentDirectory_AfterFileReturned(strFilePath, False)

            'Collect all UI information
            If Not CollectUIInfo_Query() Then
                ' If collecting the UI state returns False, the save ends before any file is
                ' written.
                Exit Sub
            End If

            ' The schedule index is appended as one more entry after the control values are
            ' collected, so it is written into the same file. For index 3, the entry's
            ' FieldValidValue is the string 3.
            Dim aValidV As New EltaTix.clsValidValueList
            aValidV.FieldTableName = "QueryWindow"
            aValidV.FieldName = "ScheduleIndex"
            aValidV.FieldValidValue = CStr(intScheduleIndex)
            aValidV.FieldDataFormat = "SimpleWindowsControl"
            aValidV.FieldDescription = ""
            aValidV.FieldFlag = True

            aUICollection.Add(aValidV)


            ' When the save fails, nothing is logged and no list entry is offered.
            If Not SaveValidValueListCollection(aUICollection, False, strFilePath) Then
                Exit Sub
            End If

            Dim aLogItem As New clsLogItem
            aLogItem.LogType = "User Interface"
            aLogItem.LogEvent = "Query Template was saved as: " & strFilePath
            InsertLogItem(aLogItem)


            InsertMessage("Query Template " & strFilePath & " was saved successfully.", False)

            ' MemoToSaveAndPass gains one line per save, with later saves joined by a CrLf, so two
            ' saves produce two lines.
            If Len(MemoToSaveAndPass) = 0 Then
                MemoToSaveAndPass = "Query Template was saved as " & strFilePath
            Else
                MemoToSaveAndPass = MemoToSaveAndPass & vbCrLf & "Query Template was saved as " & strFilePath
            End If


            bolFlag = True

            ' This uses the same case-insensitive path check as opening, so overwriting a listed
            ' file does not add a second entry.
            For i = 0 To cboQueryTemplate.Items.Count - 1
                If cboQueryTemplate.Items(i).UITemplatePath.ToUpper = strFilePath.ToUpper Then
                    bolFlag = False
                    Exit For
                End If
            Next

            If bolFlag = True Then
                If MessageBox.Show("Do you want to add the new selected template to current Template list? " & vbCrLf & strFilePath, "Query templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ' The entry is built as in OpenQueryTemplate, but it is named from the save
                    ' dialog and there is no separate name prompt.
                    Dim aForm2 As New clsMetaQueryUITemplate
                    aForm2.UIType = "QueryWindow"
                    aForm2.UIName = strTemplateName
                    aForm2.UITemplatePath = strFilePath
                    aForm2.UIMetaLocationPath = MyProject.MetaLocationTemplate
                    aForm2.UIUsingCustomerLocation = UsingPartialLocationGroup
                    aForm2.UIMetaParameterPath = MyProject.MetaParameterTemplate
                    aForm2.UIUsingCustomerParameter = UsingPartialParameterGroup
                    aForm2.UIMetaSampleDatePath = MyProject.MetaSampleDateTemplate
                    aForm2.UIUsingCustomerSampleDate = False
                    If cboDateSelect.SelectedIndex = 0 AndAlso cboDateSelect.SelectedItem.ToString = "User Defined Duration" Then
                        aForm2.UIUsingCustomerSampleDate = True
                    End If
                    aForm2.UITemplateAsDefault = False
                    aForm2.UISystemFlag = False
                    If InsertAndSaveMetaQueryUICollection(aForm2, MyProject.MetaUIQueryTemplate) Then
                        cboQueryTemplate.Items.Add(aForm2)
                        Dim aLogItem2 As New clsLogItem
                        aLogItem2.LogType = "User Interface"
                        aLogItem2.LogEvent = "Query Template was added: " & strFilePath
                        InsertLogItem(aLogItem2)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The path submenu is rebuilt on each popup so that it shows the currently selected template's
    ''' file; with no selection it stays empty.
    ''' </summary>
    Private Sub ctxTemplate_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxTemplate.Popup
        Try

            cmnuShowTemplatePath.MenuItems.Clear()

            If cboQueryTemplate.SelectedIndex = -1 Then
                Exit Sub
            End If

            Dim strTemplatePath As String
            strTemplatePath = cboQueryTemplate.Items(cboQueryTemplate.SelectedIndex).UITemplatePath.ToString

            Dim MI As New MenuItem(strTemplatePath)
            MI.Text = strTemplatePath
            cmnuShowTemplatePath.MenuItems.Add(MI)
            ' Clicking the menu item opens the file through cmnuTemplateFullPath_Click, the same
            ' handler that the label double-click uses.
            AddHandler MI.Click, AddressOf cmnuTemplateFullPath_Click

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuTemplateFullPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblTemplateUI_Query.DoubleClick
        Try
            Dim strFullPath As String
            strFullPath = "File://" & cboQueryTemplate.Items(cboQueryTemplate.SelectedIndex).UITemplatePath.ToString

            System.Diagnostics.Process.Start(strFullPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuTemplateEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTemplateEdit.Click
        Try

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Clears the default flag on every listed template, writes the list back in combo order and
    ''' deselects the combo; this change is not logged.
    ''' </summary>
    Private Sub cmnuClearDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClearDefault.Click
        If cboQueryTemplate.Items.Count = 0 Then
            Exit Sub
        End If

        Try
            Dim i As Integer
            Dim aUITemplateCollection As New ArrayList
            Dim aMetaUITemplate As clsMetaQueryUITemplate

            aUITemplateCollection.Clear()

            For i = 0 To cboQueryTemplate.Items.Count - 1
                aMetaUITemplate = cboQueryTemplate.Items.Item(i)
                aMetaUITemplate.UITemplateAsDefault = False
                aUITemplateCollection.Add(aMetaUITemplate)
            Next

            SaveMetaQueryUICollection(aUITemplateCollection, False, MyProject.MetaUIQueryTemplate)
            cboQueryTemplate.SelectedIndex = -1

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Marks the selected template as the only default and writes the whole list back.
    ''' </summary>
    Private Sub cmnuTemplateSetAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTemplateSetAsDefault.Click
        If cboQueryTemplate.Items.Count = 0 Or cboQueryTemplate.SelectedIndex = -1 Then
            Exit Sub
        End If

        Try
            Dim i As Integer
            Dim aUITemplateCollection As New ArrayList
            Dim aMetaUITemplate As clsMetaQueryUITemplate

            aUITemplateCollection.Clear()

            For i = 0 To cboQueryTemplate.Items.Count - 1
                aMetaUITemplate = cboQueryTemplate.Items.Item(i)
                aMetaUITemplate.UITemplateAsDefault = False
                aUITemplateCollection.Add(aMetaUITemplate)
            Next

            ' The ArrayList was filled in combo order, so the combo's selected index picks the
            ' same entry. With three items and index 1 selected, the flags become False, True,
            ' False.
            aUITemplateCollection.Item(cboQueryTemplate.SelectedIndex).UITemplateAsDefault = True

            SaveMetaQueryUICollection(aUITemplateCollection, False, MyProject.MetaUIQueryTemplate)

            Dim strDefaultTemplate As String
            ' The log entry is written whatever SaveMetaQueryUICollection returns.
            strDefaultTemplate = cboQueryTemplate.Items(cboQueryTemplate.SelectedIndex).UITemplatePath

            Dim aLogItem As New clsLogItem
            aLogItem.LogType = "User Interface"
            aLogItem.LogEvent = "Query Template was set as default: " & strDefaultTemplate
            InsertLogItem(aLogItem)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuAddTemplateAsXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAddTemplateAsXML.Click
        Call OpenQueryTemplate()
    End Sub

    Private Sub cmnuSaveCurrentAsTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveCurrentAsTemplate.Click
        Call SaveQueryTemplate()
    End Sub


    ''' <summary>
    ''' Removes the selected template from the combo and rewrites the list file from the remaining
    ''' items.
    ''' </summary>
    Private Sub cmnuTemplateDeleteFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTemplateDeleteFromList.Click
        If cboQueryTemplate.Items.Count = 0 Or cboQueryTemplate.SelectedIndex = -1 Then Exit Sub

        Dim strRemoveTemplate As String
        ' The path is captured before removal so that the log can still name it.
        strRemoveTemplate = cboQueryTemplate.Items(cboQueryTemplate.SelectedIndex).UITemplatePath

        ' When the only entry is selected, it is not removed.
        ' MakeCopyFromLatestTemplate_MetaQueryUI is called with the list file path instead, and
        ' the combo keeps its item.
        If cboQueryTemplate.Items.Count = 1 And cboQueryTemplate.SelectedIndex = 0 Then
            MakeCopyFromLatestTemplate_MetaQueryUI(MyProject.MetaUIQueryTemplate)

            Dim aLogItem As New clsLogItem
            aLogItem.LogType = "User Interface"
            aLogItem.LogEvent = "Query Template was removed: " & strRemoveTemplate
            InsertLogItem(aLogItem)

            Exit Sub
        End If

        Try
            Dim i As Integer
            Dim aUITemplateCollection As ArrayList
            Dim aMetaUITemplate As clsMetaQueryUITemplate

            cboQueryTemplate.Items.RemoveAt(cboQueryTemplate.SelectedIndex)
            ' Setting the index to -1 leaves no template selected after the removal.
            cboQueryTemplate.SelectedIndex = -1

            aUITemplateCollection = New ArrayList
            aUITemplateCollection.Clear()

            ' The remaining items are written in their combo order.
            For i = 0 To cboQueryTemplate.Items.Count - 1
                aMetaUITemplate = cboQueryTemplate.Items.Item(i)
                aUITemplateCollection.Add(aMetaUITemplate)
            Next

            SaveMetaQueryUICollection(aUITemplateCollection, False, MyProject.MetaUIQueryTemplate)

            Dim aLogItem As New clsLogItem
            aLogItem.LogType = "User Interface"
            aLogItem.LogEvent = "Query Template was removed: " & strRemoveTemplate
            InsertLogItem(aLogItem)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
End Namespace
