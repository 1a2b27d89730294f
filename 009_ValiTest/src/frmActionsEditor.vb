Option Compare Text
Imports System.IO
Imports EltaTix


Public Class frmActionsEditor
    Private m_strMetaFilePath As String 'full file path to the ValueList template
    Private m_blnAllowUserChangeMetaFile As Boolean = True 'allow user to browse/change value list template
    Private m_blnUserCancel As Boolean = False
    Private m_blnUserNeedRefresh As Boolean = False
    ''' <summary>
    ''' Every action read from the open template. The group combo and the action list are always
    ''' derived from this list.
    ''' </summary>
    Private aActionsReadFromMetaFile As New ArrayList
    ''' <summary>
    ''' Distinct group names, rebuilt by SetupUserInterface on each load.
    ''' </summary>
    Private aGroupNames As New ArrayList
    'whether the object can react to the value change event
    Private blnStartReact As Boolean = False
    'to mark whether the overall file has been changed
    Private blnOverAllHasBeenChanged As Boolean = False

#Region "Routine for Properities --- 1"
    ''' <summary>
    ''' Property: Form can set/get the MetaFilePath (its the full path of File)
    ''' </summary>
    ''' <value>strFilePath -- full path to the valuelist(action template) file needs to be read/writen</value>
    ''' <returns>the full path to the Path(i.e. C:\Program Files\ValiTest\SystemMetaFiles\ValiValueList-Template.xml</returns>
    ''' <remarks>the user set value will over ride the default system value</remarks>
    Public Property UserSetMetaFilePath() As String
        Get
            Return m_strMetaFilePath
        End Get
        Set(ByVal Value As String)

            ' Load checks this value. If it is empty or the file does not exist, the system
            ' default is used instead.
            m_strMetaFilePath = Value
        End Set
    End Property
    ''' <summary>
    ''' Property: User can allow user to change the MetaFilePath (the user defined name of file)
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>Boolean</returns>
    ''' <remarks> if false, then the form will set the MetaFilePath to the System_settings value
    ''' </remarks>
    Public Property UserAllowChangeMetaFilePath() As Boolean
        Get
            Return m_blnAllowUserChangeMetaFile
        End Get
        Set(ByVal Value As Boolean)
            ' Read only in Load, where it enables or disables btnOpen.
            m_blnAllowUserChangeMetaFile = Value
        End Set
    End Property

    ''' <summary>
    ''' Property: Form can know whether the user has canceled, when it closes/quits
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>the system can act according to user's requirement when it closes</returns>
    ''' <remarks>This allows the user to accidentally quits the form and lose the changes</remarks>
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' Property: Form can let other form know the system need Refresh
    ''' </summary>
    ''' <value>Boolean</value>
    ''' <returns>whether the user has modified the meta file </returns>
    ''' <remarks>if the user has modified, then it needs to reload the 
    ''' action items when quit the form </remarks>
    Public Property UserNeedRefresh() As Boolean
        Get
            Return m_blnUserNeedRefresh
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserNeedRefresh = Value
        End Set
    End Property
#End Region


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Setting False before Close makes FormClosing skip the unsaved-changes prompt.
        UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting True makes FormClosing ask before the form closes.
        UserCanceled = True
        Me.Close()
    End Sub

    'make sure the user has no accidently changes on the data
    Private Sub frmActionsEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            'Check that the form is valid before closing
            If UserCanceled Then
                'user just click the form's closing button to close the form
                'do nothing if no change made
                If Not blnStartReact Then Exit Sub
                ' The prompt appears only when UserCanceled is True, which only btnCancel sets.
                ' Once Load has finished, blnStartReact is True, so the prompt then shows whether
                ' or not anything changed. Cancel keeps the form open. Yes closes it with
                ' UserCanceled still True. No clears UserCanceled, so the caller sees the close as
                ' not cancelled.
                Dim _result As DialogResult = _
            MessageBox.Show("Close the window without saving the changes?", EPI_ProductName_VT, _
            MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                'if user wants to save current change, do it
                If _result = DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
                If _result = DialogResult.Yes Then
                    Exit Sub
                End If
                UserCanceled = False

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        End Try

    End Sub

    Private Sub frmActionsEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'whether need to load the file first?
            'check existence
            If Len(UserSetMetaFilePath) = 0 OrElse Not IO.File.Exists(UserSetMetaFilePath) Then
                'user set one maybe invalid, so replace it with system
                'allow user to create/change the user set file if necessary
                MessageBox.Show("User defined file is invalid, will use system default instead.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Entry 6 of g_strINIOriginals is the system default template path. If it is empty
                ' or missing, a copy is made from the latest template.
                If Len(g_strINIOriginals(6)) = 0 OrElse File.Exists(g_strINIOriginals(6)) = False Then
                    'may need to make one
                    If MakeCopyFromLatestTemplate_ValiValueList(g_strINIOriginals(6)) = False Then
                        'failed to make one
                        Me.Close()
                    Else
                        UserSetMetaFilePath = g_strINIOriginals(6)
                    End If
                Else
                    'just use the system setting
                    UserSetMetaFilePath = g_strINIOriginals(6)

                End If
            End If
            txtActionFilePath.Text = UserSetMetaFilePath
            ' When reading fails, the group and action lists stay empty and nothing is selected
            ' below.
            If OpenValidValueListTemplate(UserSetMetaFilePath, aActionsReadFromMetaFile, False) Then
                'fill the group names
                SetupUserInterface()
            End If
            ' Must be True before the selections below. Setting cboGroups.SelectedIndex runs
            ' cboGroups_SelectedIndexChanged, which fills lstItems, so the lstItems count check
            ' only sees items because of that order.
            blnStartReact = True
            'select the first action group/element groups and show items
            If cboGroups.Items.Count > 0 Then
                cboGroups.SelectedIndex = 0
                If lstItems.Items.Count > 0 Then
                    lstItems.SelectedIndex = 0
                End If
            End If
            ' Reset after the initial selections, so setting up the view does not count as a
            ' change.
            blnOverAllHasBeenChanged = False 'set no change at the start time
            If UserAllowChangeMetaFilePath Then
                btnOpen.Enabled = True
            Else
                btnOpen.Enabled = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        End Try
    End Sub

    Private Sub SetupUserInterface()
        Try
            ' Clearing first means a second load (from btnOpen) replaces the groups instead of
            ' appending duplicates.
            CleanAllControls()
            aGroupNames.Clear()
            'get the group names firstly
            Dim _strFieldTableName As String = ""
            Dim _blnAlreadyExist As Boolean = False
            Dim _iFieldsIndex As Integer
            Dim _iGroupsIndex As Integer
            ' Builds the distinct group names in order of first appearance, ignoring case. The
            ' first spelling seen is kept. For example, "Orders", "orders", "Items" gives
            ' "Orders", "Items".
            For _iFieldsIndex = 0 To aActionsReadFromMetaFile.Count - 1
                _strFieldTableName = aActionsReadFromMetaFile(_iFieldsIndex).FieldTableName.ToString
                _blnAlreadyExist = False
                ' Scanning backwards finds the same match as scanning forwards; only whether a
                ' match exists matters here.
                For _iGroupsIndex = aGroupNames.Count - 1 To 0 Step -1
                    If _strFieldTableName.ToLower = aGroupNames(_iGroupsIndex).ToString.ToLower Then
                        _blnAlreadyExist = True
                        Exit For
                    End If
                Next
                If Not _blnAlreadyExist Then
                    aGroupNames.Add(_strFieldTableName)
                End If
            Next
            'Add group items into combox 
            For _iFieldsIndex = 0 To aGroupNames.Count - 1
                cboGroups.Items.Add(aGroupNames(_iFieldsIndex))
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        End Try
    End Sub

    Private Sub CleanAllControls()
        Try
            CleanTexts()

            lstItems.Items.Clear()

            cboGroups.Items.Clear()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        End Try
    End Sub

    Private Sub CleanTexts()
        Try
            txtGroupName.Text = ""
            txtActionName.Text = ""
            txtSingleItemFilePath.Text = ""
            txtFieldDescription.Text = ""
            rtbDetails.Text = ""
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        End Try
    End Sub

    Private Sub cboGroups_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGroups.SelectedIndexChanged
        Try
            ' Exits while the controls are being rebuilt or when nothing is selected, for example
            ' after Items.Clear.
            If Not blnStartReact OrElse cboGroups.SelectedIndex = -1 Then Exit Sub
            Dim _iFieldIndex As Integer, _strGroupText As String
            _strGroupText = cboGroups.Items(cboGroups.SelectedIndex).ToString
            'clean the item list
            lstItems.Items.Clear()
            'avoid recursive callings
            blnStartReact = False
            For _iFieldIndex = 0 To aActionsReadFromMetaFile.Count - 1
                ' Matching ignores case, the same way the group names were made distinct.
                If aActionsReadFromMetaFile(_iFieldIndex).FieldTableName.ToString.ToLower = _strGroupText.ToLower Then
                    lstItems.Items.Add(aActionsReadFromMetaFile(_iFieldIndex).FieldName.ToString)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        Finally
            ' Finally also runs on the early Exit Sub above. Any call therefore leaves
            ' blnStartReact True, even one made while it was False.
            blnStartReact = True

        End Try

    End Sub

    Private Sub lstItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstItems.SelectedIndexChanged
        Try
            ' Same guard as for the groups: ignore events during rebuilds and when nothing is
            ' selected.
            If Not blnStartReact OrElse lstItems.SelectedIndex = -1 Then Exit Sub

            'read the selected group and action names
            Dim _Groupstr As String, _strFieldName As String
            ' A group is always selected here, because lstItems is only filled from
            ' cboGroups_SelectedIndexChanged.
            _Groupstr = cboGroups.Items(cboGroups.SelectedIndex).ToString
            _strFieldName = lstItems.Items(lstItems.SelectedIndex).ToString
            'check the item for this group
            CleanTexts()
            Dim _SettingItem As New clsValidValueList
            ' Field mapping: FieldCategory fills the action file box, FieldValidValue the
            ' Operation box, and FieldDescription the details box. If no match is found, the boxes
            ' stay empty after CleanTexts.
            If SearchActionByGroupAndActionName(_Groupstr, _strFieldName, aActionsReadFromMetaFile, _SettingItem) Then
                txtGroupName.Text = _SettingItem.FieldTableName.ToString
                txtActionName.Text = _SettingItem.FieldName.ToString
                txtSingleItemFilePath.Text = _SettingItem.FieldCategory.ToString
                txtFieldDescription.Text = _SettingItem.FieldValidValue.ToString
                rtbDetails.Text = _SettingItem.FieldDescription.ToString
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        Finally
            ' This runs even on the early Exit Sub, so blnStartReact is always True after this
            ' handler.
            blnStartReact = True

        End Try
    End Sub

    Private Sub SaveAsFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveAsFileToolStripMenuItem.Click
        'save a single item to file
        SaveCurrentAs(False)
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        'delete the selected item in the listbox
        Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        End Try

    End Sub

    Private Sub AddFromFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFromFileToolStripMenuItem.Click
        'add a single file to current list
        Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim _strFileName As String
            _strFileName = txtActionFilePath.Text
            'keep original
            txtActionFilePath.Tag = _strFileName
            'save the current ones
            If blnOverAllHasBeenChanged = True Then
                Dim _Result As System.Windows.Forms.DialogResult = _
                 MessageBox.Show("Do you want to save the changes?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                'if user wants to save current change, do it
                If _Result = Windows.Forms.DialogResult.Cancel Then Exit Sub
                If _Result = Windows.Forms.DialogResult.Yes Then SaveTheCurrentFile(_strFileName)
            End If

            'start in the default folder
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a saved action template or a action group template file"
                .Filter = "Action Group Template File(*.act)|*.act|Action Template File(*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' Cleared so that the dialog does not preselect an earlier choice.
                .FileName = ""
            End With
            'pops out file selection box
            If OpenFileDialog1.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub 'do nothing if no file name to check
            _strFileName = OpenFileDialog1.FileName
            txtActionFilePath.Text = _strFileName
            'need to reset the current directory
            ResetCurrentDirectory_AfterFileReturned(_strFileName, False)
            'start read in the file 
            blnStartReact = False
            ' Clearing makes the opened file replace the current actions instead of being added to
            ' them.
            aActionsReadFromMetaFile.Clear()
            If OpenValidValueListTemplate(_strFileName, aActionsReadFromMetaFile, False) Then
                'fill the group names
                SetupUserInterface()
            Else
                CleanAllControls()
            End If
            ' Same order as in Load: re-enable the handlers first so selecting group 0 fills
            ' lstItems before its count is checked.
            blnStartReact = True
            'select the first action group/element groups and show items
            If cboGroups.Items.Count > 0 Then
                cboGroups.SelectedIndex = 0
                If lstItems.Items.Count > 0 Then
                    lstItems.SelectedIndex = 0
                End If
            End If
            blnOverAllHasBeenChanged = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        'save all current items to a file
        SaveCurrentAs(False)
    End Sub

#Region " SAVE - show Save file dialog if GivenTheSameFile = False"
    ''' <summary>
    ''' With True, the shown path is saved again without a dialog. Both callers here pass False.
    ''' </summary>
    Private Sub SaveCurrentAs(Optional ByVal blnGivenTheSameFile As Boolean = True)
        Try
            Dim _strFileName As String
            _strFileName = txtActionFilePath.Text
            If Not blnGivenTheSameFile Then 'need to enter a new file for saving
                With SaveFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Save the current Action Template As"
                    .Filter = "Action Group Template File(*.act)|*.act|Action Template File(*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If SaveFileDialog1.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                ' Stored as a full path so the shown path does not depend on the current
                ' directory.
                _strFileName = Path.GetFullPath(SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            End If
            ' The flag and the shown path change only when the save reports success.
            If SaveTheCurrentFile(_strFileName) Then
                'clean the flag
                blnOverAllHasBeenChanged = False
                'tag the original open file
                txtActionFilePath.Tag = txtActionFilePath.Text
                'show the current saved filename
                txtActionFilePath.Text = _strFileName
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
            Exit Sub
        End Try

    End Sub


    Private Function SaveTheCurrentFile(ByVal strGivenFilePath As String) As Boolean
        Try

            SaveTheCurrentFile = SaveValidValueListCollection(aActionsReadFromMetaFile, True, strGivenFilePath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) 'give the user a form level error msg
            SaveTheCurrentFile = False
        End Try
    End Function
#End Region


End Class
