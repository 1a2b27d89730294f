' Runs a dialog that saves the currently selected operation as a named action, either appended to
' an existing template file or written as a new single-action template, and records it in a meta
' file. Load reads the meta file's entries into aReadFromFile, and
' populateAutoCompleteListAndRefreshTextbox fills the group and action auto-complete lists from
' them. The save happens in FormClosing, not in the OK handler: OK clears UserCanceled and closes,
' and FormClosing then validates, writes the template, appends a new entry to aReadFromFile and
' saves the whole list back. blnStartReact stays False until Load finishes, so the closing prompt
' and the option-switching text handlers do nothing during setup. With Option Compare Text, "="
' between strings ignores case, including the Mid space checks below.
Option Compare Text
Imports EltaTix
Public Class frmSaveTemplate

    Private m_blnUserCancel As Boolean = False
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    ''' <summary>
    ''' Stays -1 until FormClosing takes a save branch; it becomes 0 for append and 1 for a new
    ''' file.
    ''' </summary>
    Private m_intUserSaveOptionIndex As Integer = -1
    Public Property UserSaveOptionIndex() As Integer
        Get
            Return m_intUserSaveOptionIndex
        End Get
        Set(ByVal value As Integer)
            m_intUserSaveOptionIndex = value
        End Set
    End Property

    Private m_strUserFilePath As String = ""
    Public Property UserFinalFilePath() As String
        Get
            Return m_strUserFilePath
        End Get
        Set(ByVal value As String)
            m_strUserFilePath = value
        End Set
    End Property

    Private m_strUserGroupNameh As String = ""
    Public Property UserFinalGroupName() As String
        Get
            Return m_strUserGroupNameh
        End Get
        Set(ByVal value As String)
            m_strUserGroupNameh = value
        End Set
    End Property
    Private m_strUserActionNameh As String = ""
    Public Property UserFinalActionName() As String
        Get
            Return m_strUserActionNameh
        End Get
        Set(ByVal value As String)
            m_strUserActionNameh = value
        End Set
    End Property


    ''' <summary>
    ''' The setter passes the incoming list to CopyFrom on this field's own instance rather than
    ''' replacing the reference, so the property always returns the object created here.
    ''' </summary>
    Private m_objOperationAsVVL As New clsValidValueList
    Public Property UserSelectedOperationAsVVL() As clsValidValueList
        Get
            Return m_objOperationAsVVL
        End Get
        Set(ByVal value As clsValidValueList)
            m_objOperationAsVVL.CopyFrom(value)
        End Set
    End Property

    ''' <summary>
    ''' False during Load, and also if Load closes the form early, so FormClosing then lets the
    ''' window close with no prompt and the TextChanged handlers leave the option buttons alone.
    ''' </summary>
    Private blnStartReact As Boolean = False

    Private strColl_group As New AutoCompleteStringCollection
    Private strColl_item As New AutoCompleteStringCollection
    ''' <summary>
    ''' Holds the meta file's entries. The duplicate check reads it, and FormClosing appends the new
    ''' entry and saves the whole list back.
    ''' </summary>
    Private aReadFromFile As New ArrayList
    Private aGroupNames As New ArrayList
    Private aItemNames As New ArrayList

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Clearing the flag sends FormClosing straight to validation and saving; a failed
        ' validation keeps the dialog open.
        UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' With the flag set, FormClosing asks for confirmation once setup has finished.
        UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows a message for the first rule that fails and returns False; FormClosing then cancels
    ''' the close so the user can correct the input.
    ''' </summary>
    Private Function UserInputValidation() As Boolean
        Try

            ' The path box that goes with the checked option must be non-empty.
            If (optAppend.Checked = True AndAlso Len(txtAppendTo.Text) = 0) OrElse (optAppend.Checked = False AndAlso Len(txtSaveAsPath.Text) = 0) Then
                MessageBox.Show("File path is invalid.", "User input Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Len(txtGroupName.Text) = 0 Then
                MessageBox.Show("Group Name is invalid.", "User input Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If Len(txtActionName.Text) = 0 Then
                MessageBox.Show("Action Name is invalid.", "User input Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Both names are known to be non-empty here, so Mid(s, Len(s), 1) is a real last
            ' character. For example "Main " has Len 5 and Mid(s, 5, 1) = " ", so it is rejected.
            Dim strGivenGroupName As String = Me.txtGroupName.Text
            Dim strGivenActionName As String = Me.txtActionName.Text
            Dim blnDuplicateFound As Boolean = False
            If Mid(strGivenGroupName, 1, 1) = " " OrElse Mid(strGivenGroupName, Len(strGivenGroupName), 1) = " " Then
                MessageBox.Show("Group Name is invalid: ->" & strGivenGroupName & "<- " & vbNewLine & "Please remove any empty spaces at the end or the front of the value you have entered.", "User input Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If Mid(strGivenActionName, 1, 1) = " " OrElse Mid(strGivenActionName, Len(strGivenActionName), 1) = " " Then
                MessageBox.Show("Action Name is invalid: ->" & strGivenActionName & "<- " & vbNewLine & "Please remove any empty spaces at the end or the front of the value you have entered.", "User input Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' The duplicate check only runs when the meta file gave at least one entry.
            If aReadFromFile.Count > 0 Then
                ' Matching ignores case on both parts: group "Main" with action "Login" clashes
                ' with a stored pair "main"/"LOGIN", but "Main"/"Logout" does not.
                For i As Integer = 0 To aReadFromFile.Count - 1
                    If strGivenGroupName.ToLower = aReadFromFile.Item(i).FieldTableName.ToString.ToLower AndAlso _
                    strGivenActionName.ToLower = aReadFromFile.Item(i).FieldName.ToString.ToLower Then
                        blnDuplicateFound = True
                        Exit For
                    End If
                Next
                If blnDuplicateFound = True Then
                    MessageBox.Show("Group Name and Action Name pair should be unique within one saved template file.", "User input Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub frmSaveTemplate_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Reached through Cancel, the window's close box (Load leaves UserCanceled True) or a
            ' Me.Close call from Load.
            If Me.UserCanceled = True Then
                If blnStartReact = False Then Exit Sub
                ' Cancel keeps the form open and Yes lets it close unsaved. No falls through,
                ' clears the flag and carries on as if OK had been pressed, so the entry is
                ' validated and saved.
                Dim result As Windows.Forms.DialogResult = MessageBox.Show("Close the window?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If result = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                ElseIf result = Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
                Me.UserCanceled = False
            End If

            ' Runs before anything is written, so a rejected entry leaves both the template file
            ' and the meta file untouched.
            If UserInputValidation() = False Then
                e.Cancel = True
                Exit Sub
            End If

            Me.UserFinalGroupName = Me.txtGroupName.Text
            Me.UserFinalActionName = Me.txtActionName.Text

            If Me.optAppend.Checked = True Then
                Me.UserSaveOptionIndex = 0 'A template to be appended to
                Me.UserFinalFilePath = Me.txtAppendTo.Text
                ' On a failed write the flag marks the result as cancelled; e.Cancel is not set,
                ' so the form still closes.
                If AppendToSimpleActionsFile(Me.UserFinalFilePath, Me.UserSelectedOperationAsVVL) = False Then
                    Me.UserCanceled = True
                    Exit Sub
                End If
            Else
                Me.UserSaveOptionIndex = 1 'A new template file containing only one saved action.
                Me.UserFinalFilePath = Me.txtSaveAsPath.Text
                If SaveAsNewTemplate(Me.UserFinalFilePath, Me.UserSelectedOperationAsVVL) = False Then
                    Me.UserCanceled = True
                    Exit Sub
                End If
            End If

            ' The new meta entry stores the saved file path in FieldCategory, the group in
            ' FieldTableName and the action in FieldName, which are the same two fields the
            ' duplicate check compares.
            Dim tmpVVL As New clsValidValueList
            tmpVVL.FieldValidValue = Me.UserSelectedOperationAsVVL.FieldValidValue
            tmpVVL.FieldDescription = Me.UserSelectedOperationAsVVL.FieldDescription
            tmpVVL.FieldDataFormat = "SavedAction"
            tmpVVL.FieldCategory = Me.UserFinalFilePath
            tmpVVL.FieldTableName = Me.UserFinalGroupName
            tmpVVL.FieldName = Me.UserFinalActionName
            aReadFromFile.Add(tmpVVL)

            ' Writes the complete list, old entries plus the new one, to the path in
            ' g_strINIOriginals(6); a double-click on txtMetaFile may have changed that path
            ' earlier.
            If SaveValidValueListCollection(aReadFromFile, True, g_strINIOriginals(6)) = False Then
                Me.UserCanceled = True
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub frmSaveTemplate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            blnStartReact = False
            ' txtMetaFile is only filled when this path exists, and
            ' populateAutoCompleteListAndRefreshTextbox reads its entries from txtMetaFile.Text.
            Dim strDefault As String = g_strINIOriginals(6)

            If System.IO.File.Exists(strDefault) = True Then
                txtMetaFile.Text = strDefault
            End If

            Dim strErr As String = ""
            Dim blnError As Boolean = False
            ' A False result closes the form at once; blnStartReact is still False, so FormClosing
            ' lets it close without a prompt.
            If ProofReadingValidValueListAsActFileFormat(strDefault, blnError, aReadFromFile, strErr, "") = False Then
                MessageBox.Show("The given defualt file is invalid: " & vbNewLine & strDefault & vbNewLine & strErr, "User input Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.UserCanceled = True
                Me.Close()
                Exit Sub
            End If
            If blnError = False Then
                MessageBox.Show("The given defualt file is invalid: " & vbNewLine & strDefault & vbNewLine & strErr, "User input Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.UserCanceled = True
                Me.Close()
                Exit Sub
            End If

            ' Clears aReadFromFile and reloads it from txtMetaFile.Text, so the list the duplicate
            ' check uses comes from that call.
            populateAutoCompleteListAndRefreshTextbox()

            ' Left True so closing by the window's close box goes through the confirmation prompt;
            ' only the OK button clears it.
            Me.UserCanceled = True


            ' Set last so the TextChanged handlers and the closing prompt react only to user
            ' actions after setup.
            blnStartReact = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub populateAutoCompleteListAndRefreshTextbox()
        Try
            Dim strFilePath As String = txtMetaFile.Text
            ' All three lists are emptied first, so a repeated call after the meta file changes
            ' starts again from the new file's entries.
            aReadFromFile.Clear()
            aGroupNames.Clear()
            aItemNames.Clear()

            OpenValidValueListTemplate(strFilePath, aReadFromFile, True)

            Dim strValue As String = ""
            Dim blnIsListed As Boolean = False

            ' Builds a list of distinct group names. Matching ignores case and the first spelling
            ' seen is kept: table names "A", "a", "B" give {"A", "B"}.
            For i As Integer = 0 To aReadFromFile.Count - 1
                strValue = aReadFromFile.Item(i).FieldTableName.ToString
                blnIsListed = False
                For k As Integer = aGroupNames.Count - 1 To 0 Step -1 'Start the loop from the last node.
                    If strValue.ToLower = aGroupNames.Item(k).ToString.ToLower Then
                        blnIsListed = True
                        Exit For
                    End If
                Next
                If blnIsListed = False Then
                    aGroupNames.Add(strValue)
                End If
            Next

            ' Does the same for action names, kept separate from the group names.
            For i As Integer = 0 To aReadFromFile.Count - 1
                strValue = aReadFromFile.Item(i).FieldName.ToString
                blnIsListed = False
                For k As Integer = aItemNames.Count - 1 To 0 Step -1 'Start the loop from the last node.
                    If strValue.ToLower = aItemNames.Item(k).ToString.ToLower Then
                        blnIsListed = True
                        Exit For
                    End If
                Next
                If blnIsListed = False Then
                    aItemNames.Add(strValue)
                End If
            Next

            If aGroupNames IsNot Nothing AndAlso aGroupNames.Count > 0 Then
                'Make it to a real string list.
                For i As Integer = 0 To aGroupNames.Count - 1
                    strColl_group.Add(aGroupNames.Item(i).ToString)
                Next
                txtGroupName.AutoCompleteCustomSource = strColl_group
                ' The first distinct group becomes the default entry. With no entries the group
                ' falls back to g_strProjectName and the action to an empty string.
                txtGroupName.Text = aGroupNames.Item(0).ToString
            Else
                txtGroupName.AutoCompleteCustomSource.Clear()
                txtGroupName.Text = g_strProjectName
            End If

            If aItemNames IsNot Nothing AndAlso aItemNames.Count > 0 Then
                'Make it to a real string list.
                For i As Integer = 0 To aItemNames.Count - 1
                    strColl_item.Add(aItemNames.Item(i).ToString)
                Next
                txtActionName.AutoCompleteCustomSource = strColl_item
                txtActionName.Text = aItemNames.Item(0).ToString
            Else
                txtActionName.AutoCompleteCustomSource.Clear()
                txtActionName.Text = ""
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub txtMetaFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMetaFile.DoubleClick
        Try
            ' The editor runs modally, and the path it ends with replaces both the text box and
            ' g_strINIOriginals(6), so the later save in FormClosing writes to the same file.
            Dim tmpForm As New frmActionsEditor
            tmpForm.UserSetMetaFilePath = txtMetaFile.Text
            tmpForm.ShowDialog()

            txtMetaFile.Text = tmpForm.UserSetMetaFilePath
            g_strINIOriginals(6) = tmpForm.UserSetMetaFilePath
            tmpForm.Dispose()
            ' The names typed so far stay; only the entries the duplicate check uses are reloaded.
            Dim strGroupName As String = txtGroupName.Text, strActionName As String = txtActionName.Text
            ' The refill overwrites both name boxes with defaults, so the user's typed names are
            ' put back straight after it.
            populateAutoCompleteListAndRefreshTextbox()
            txtGroupName.Text = strGroupName
            txtActionName.Text = strActionName
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub txtAppendTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAppendTo.TextChanged
        ' Typing or picking a path selects the matching option, so the checked option always goes
        ' with the path box last edited.
        If blnStartReact = False Then Exit Sub
        If optAppend.Checked = False Then
            optAppend.Checked = True
        End If
    End Sub

    Private Sub txtSaveAsPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaveAsPath.TextChanged
        If blnStartReact = False Then Exit Sub
        If optSaveAs.Checked = False Then
            optSaveAs.Checked = True
        End If
    End Sub

    Private Sub btnOpenAppendFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenAppendFile.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Append to a saved template file"
                .Filter = "Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtAppendTo.Text = OpenFileDialog1.FileName
                ' The text box is set before the directory reset runs here; the save-as handler
                ' below does these steps the other way round.
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    Private Sub brnSaveAsFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles brnSaveAsFile.Click
        Try
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save Data Checker Operation"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Leaves txtSaveAsPath unchanged when the dialog is dismissed.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            txtSaveAsPath.Text = SaveFileDialog1.FileName

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the single operation in a one-item list and saves it with the same routine used for
    ''' the meta file, returning that routine's result so FormClosing can tell whether the write
    ''' worked.
    ''' </summary>
    Private Function SaveAsNewTemplate(ByVal strGivenTemplateFile As String, ByVal objGivenOperation As clsValidValueList) As Boolean
        Try
            Dim aToBeSaved As New ArrayList
            aToBeSaved.Clear()
            aToBeSaved.Add(objGivenOperation)

            Return SaveValidValueListCollection(aToBeSaved, True, strGivenTemplateFile)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


End Class
