' Runs one step of a wizard that imports groups from an Access-style database file over OLE DB. On
' load it lists the file's tables and fills three checklists: parameter groups, location groups
' and limits. Every entry in them starts checked. When Next is pressed it works out an optional
' name prefix and, depending on the flags, registers, copies or appends the dataset. It then
' imports each checked entry under its prefixed name, runs the automatic group builders and
' signals the change. Finally it either closes or hides itself behind an end form. The caller must
' set SelectedDatasetPath, OpenDirectly, WorkingTabIndex and the dataset flags before the form
' loads, because Load reads them straight away.
#Region " Import the namespace. "
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Data
Imports System
#End Region

Namespace EPIPHINY
Public Class frmModule_OldGEMS_Step1
    Inherits EPIPHINY.SYS_frmModuleWizardStepFrame

#Region " Public Property of the Form "
    ''' <summary>
    ''' A confirmed close or a finished wizard sets this to True, while Back and Load leave it
    ''' False, so its value after the form closes tells those outcomes apart.
    ''' </summary>
    Public Property CloseParent() As Boolean
        Get
            Return m_blnCloseParent
        End Get
        Set(ByVal Value As Boolean)
            m_blnCloseParent = Value
        End Set
    End Property
    Private m_blnCloseParent As Boolean

    ''' <summary>
    ''' When True, the Closing handler asks the user to confirm. Load and Cancel set it True, while
    ''' Back and a finished import set it False so that those closes pass without a prompt.
    ''' </summary>
    Public Property AskBeforeClose() As Boolean
        Get
            Return m_blnAskBeforeClose
        End Get
        Set(ByVal Value As Boolean)
            m_blnAskBeforeClose = Value
        End Set
    End Property
    Private m_blnAskBeforeClose As Boolean

    ''' <summary>
    ''' When True, Next passes SelectedDatasetPath and the project's current database to
    ''' modGroup.AppendTable_TDATA_Around_Access, and the value is also forwarded to the end form.
    ''' </summary>
    Public Property AppendDataSet() As Boolean
        Get
            Return m_blnAppendDataSet
        End Get
        Set(ByVal Value As Boolean)
            m_blnAppendDataSet = Value
        End Set
    End Property
    Private m_blnAppendDataSet As Boolean

    ''' <summary>
    ''' When True, Next copies the selected file into the project's meta-dataset directory under the
    ''' same file name, registers the copy and makes it the current database.
    ''' </summary>
    Public Property CopyAsNewDataSet() As Boolean
        Get
            Return m_blnCopyAsNewDataSet
        End Get
        Set(ByVal Value As Boolean)
            m_blnCopyAsNewDataSet = Value
        End Set
    End Property
    Private m_blnCopyAsNewDataSet As Boolean

    ''' <summary>
    ''' When True, Next registers the selected file in place rather than a copy and makes it the
    ''' current database.
    ''' </summary>
    Public Property LinkAsNewDataSet() As Boolean
        Get
            Return m_blnAddbyLink
        End Get
        Set(ByVal Value As Boolean)
            m_blnAddbyLink = Value
        End Set
    End Property
    Private m_blnAddbyLink As Boolean

    ''' <summary>
    ''' When True, Load hides Back, retitles the form and keeps only the tab named by
    ''' WorkingTabIndex, and Next makes the selected file current and closes instead of showing the
    ''' end form.
    ''' </summary>
    Public Property OpenDirectly() As Boolean
        Get
            Return m_blnOpenDirectly
        End Get
        Set(ByVal Value As Boolean)
            m_blnOpenDirectly = Value
        End Set
    End Property
    Private m_blnOpenDirectly As Boolean

    ''' <summary>
    ''' When False, Next runs the automatic parameter and location group builders, and together with
    ''' OpenDirectly also merges site tables and builds the layer table.
    ''' </summary>
    Public Property SkipMakingAutoGroupFromTDATA() As Boolean
        Get
            Return m_blnSkipAutoGroupFromTDATA
        End Get
        Set(ByVal Value As Boolean)
            m_blnSkipAutoGroupFromTDATA = Value
        End Set
    End Property
    Private m_blnSkipAutoGroupFromTDATA As Boolean


    ''' <summary>
    ''' The value -1 loads all three lists, while 0, 1 and 2 load only the parameter, location or
    ''' limits list. The same value picks which change signal Next sends when not opening directly.
    ''' </summary>
    Public Property WorkingTabIndex() As Integer
        Get
            Return m_intWorkingTabIndex
        End Get
        Set(ByVal Value As Integer)
            m_intWorkingTabIndex = Value
        End Set
    End Property
    Private m_intWorkingTabIndex As Integer = -1


    ''' <summary>
    ''' Path of the source database file; it builds the connection string, supplies the prefix base
    ''' name, is the copy source and is the source passed to every per-group import.
    ''' </summary>
    Public Property SelectedDatasetPath() As String
        Get
            Return m_strDBName
        End Get
        Set(ByVal Value As String)
            m_strDBName = Value
        End Set
    End Property
    Private m_strDBName As String


    ''' <summary>
    ''' Resolved in Next from the prefix options and then joined in front of every imported name.
    ''' </summary>
    Public Property Prefix() As String
        Get
            Return m_strPrefix
        End Get
        Set(ByVal Value As String)
            m_strPrefix = Value
        End Set
    End Property
    Private m_strPrefix As String

#End Region

#Region " Private constant"
    ''' <summary>
    ''' Kept after Load so the table viewer can reuse it; if it is still empty, double-clicking a
    ''' table does nothing.
    ''' </summary>
    Dim strConnection As String
    ''' <summary>
    ''' Opened in Load only long enough to read the schema and fill the lists, then closed.
    ''' </summary>
    Dim cnnGemsDb As OleDbConnection
    Dim dstGEMSDataset As New DataSet
    ''' <summary>
    ''' Table names read from the schema, bound as the data source of lstGemsTablesList.
    ''' </summary>
    Dim OldDBTableNames As New ArrayList

    ''' <summary>
    ''' Next warns when this is still False; a tab switch sets it, and so does opening directly.
    ''' </summary>
    Dim blnUserChangedTab As Boolean = False
#End Region

#Region " Initialize the Database "

#Region " Sub InitializeDb()"
    ''' <summary>
    ''' Uses two separate Try blocks so that a failure while trimming tabs still lets the connection
    ''' and list loading run. For example, OpenDirectly with WorkingTabIndex = 1 removes the
    ''' parameter and limits tabs and fills only the location list.
    ''' </summary>
    Private Sub frmModuleWizardStep02_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If OpenDirectly = True Then
                btnBack.Visible = False
                Me.Text = "Link GEMS to EPIPHINY"
                If WorkingTabIndex = 0 Then
                    TabControl1.TabPages.Remove(tabWell)
                    TabControl1.TabPages.Remove(tabLimits)
                End If
                If WorkingTabIndex = 1 Then
                    TabControl1.TabPages.Remove(tabParameter)
                    TabControl1.TabPages.Remove(tabLimits)
                End If
                If WorkingTabIndex = 2 Then
                    TabControl1.TabPages.Remove(tabParameter)
                    TabControl1.TabPages.Remove(tabWell)
                End If

                ' With a single tab left the user cannot switch tabs, so the form counts the
                ' options as visited up front; otherwise Next would always warn.
                blnUserChangedTab = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Try
            Me.CloseParent = False
            Me.AskBeforeClose = True
            Cursor = (Windows.Forms.Cursors.WaitCursor)

            ' The connection string is derived by the shared connection object from the file path,
            ' so SelectedDatasetPath must already be set here.
            g_objConnString.ConnectionFilePath = SelectedDatasetPath
            strConnection = g_objConnString.ConnectionString

            cnnGemsDb = New OleDbConnection(strConnection)
            cnnGemsDb.Open()

            ' Table names and prefix captions are prepared first, and the prefix box starts hidden
            ' until chkUsePrefix is ticked.
            PrepareTheUI(cnnGemsDb)
            HideUI(False)

            ' Each list is filled and then fully checked, so the default is to import everything.
            ' The share checkbox state passed in is whatever it holds at load time.
            If WorkingTabIndex = -1 Or WorkingTabIndex = 0 Then
                modGroup.ExtractParameterGroupsFromTSystem(cnnGemsDb, SelectedDatasetPath, chkShareParameter.Checked, chklstParameterGroup, rtfNotice)
                chkImportAllParameterGroup_CheckedAll()
            End If
            If WorkingTabIndex = -1 Or WorkingTabIndex = 1 Then
                modGroup.ExtractLocationGroupsFromTSystem(cnnGemsDb, SelectedDatasetPath, chkShareLocation.Checked, chklstLocationGroup, rtfNotice)
                chkImportAllLocationGroup_CheckedAll()
            End If

            If WorkingTabIndex = -1 Or WorkingTabIndex = 2 Then
                modGroup.ExtractLimitsFromGEMS(cnnGemsDb, chklstLimits)
                chkImportAllLimits_CheckedAll()
            End If

            ' Closing here and again in Finally is harmless, because Close on a closed
            ' OleDbConnection does nothing. The Nothing test covers a constructor that failed
            ' before assignment.
            cnnGemsDb.Close()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If Not cnnGemsDb Is Nothing Then cnnGemsDb.Close()
            Cursor = (Windows.Forms.Cursors.Default)
        End Try

    End Sub
#End Region

#Region " Private Sub HideUI "
    ''' <summary>
    ''' Despite its name, passing True shows the prefix group and False hides it.
    ''' </summary>
    Private Sub HideUI(ByVal blnGivenShowPrefix As Boolean)
        With grpPrefix
            If blnGivenShowPrefix = True Then
                .Visible = True
            Else
                .Visible = False
            End If
        End With
    End Sub
#End Region

#Region " Private Sub PrepareTheUI"
    ''' <summary>
    ''' The restriction array is ordered catalog, schema, table name, table type, so the "TABLE"
    ''' filter leaves out views and system tables. A failure shows a message and leaves the lists as
    ''' they were.
    ''' </summary>
    Private Sub PrepareTheUI(ByVal cnnGivenDB As OleDbConnection)
        Dim i, intNumTable As Integer
        Dim sourceTable As DataTable
        Dim strBaseName As String
        Dim strCurrentDate As String
        Try

            ' Read Table names from GEMS
            sourceTable = cnnGivenDB.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                                                            New Object() {Nothing, Nothing, Nothing, "TABLE"})
            OldDBTableNames.Clear()
            For i = 0 To (sourceTable.Rows.Count - 1)
                OldDBTableNames.Add(sourceTable.Rows(i)("TABLE_NAME").ToString())
            Next

            ' Clearing DataSource first makes the list rebind to the same ArrayList instance after
            ' it has been refilled.
            lstGemsTablesList.DataSource = Nothing
            lstGemsTablesList.DataSource = OldDBTableNames

            ' Decide what to use for building a prefix
            strBaseName = System.IO.Path.GetFileNameWithoutExtension(SelectedDatasetPath)

            optUserName.Text = g_objEpiphinyConfig.DefaultUserName

            strCurrentDate = FormatNowAsYYYYMMDD()
            OptDate.Text = strCurrentDate

            optDatabase.Text = strBaseName

            ' The user-name option is the default. The free-text box is pre-filled with user name,
            ' underscore and base name, but it stays hidden until the user-defined option is
            ' chosen.
            optUserName.Checked = True
            txtPrefixInput.Text = g_objEpiphinyConfig.DefaultUserName & "_" & strBaseName
            txtPrefixInput.Enabled = False
            txtPrefixInput.Visible = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Private Sub Form_Closing"
    ''' <summary>
    ''' Prompts only while AskBeforeClose is True. Yes marks the parent for closing, and No cancels
    ''' the close.
    ''' </summary>
    Private Sub frmModule_OldGEMS_02_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If AskBeforeClose = True Then
            Dim msg As DialogResult = MessageBox.Show( _
                "Are you sure you want to close the window now?", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msg = DialogResult.Yes Then
                Me.CloseParent = True
                e.Cancel = False
            Else
                e.Cancel = True
            End If
        End If
    End Sub

#End Region

#End Region

#Region " Private sub btnCancel_Click"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.AskBeforeClose = True
        Me.Close()
    End Sub
#End Region

#Region " Private btnNext_Click "
    ''' <summary>
    ''' The steps run in a fixed order: warn, resolve the prefix, register or copy the dataset,
    ''' append, set the current database, import each list, build groups automatically, signal, then
    ''' close or open the end form. The append and auto-build steps rely on ProjectCurrentSelectedDB
    ''' having been updated by the earlier steps.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim frmModuleWizardStep03 As frmModule_OldGEMS_End
        Dim i As Integer
        Dim li As clsLogItem

        Dim strOriginalGroupName As String
        Dim strNewGroupName As String

        Try

            If blnUserChangedTab = False Then
                Dim msg As DialogResult = MessageBox.Show( _
                "You did not go through all the options tabs, are you sure you want to continue?", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If msg = DialogResult.No Then
                    Exit Sub
                End If
            End If

            Cursor = (Windows.Forms.Cursors.WaitCursor)

            ' The options are tested in the order user-defined, database, date, user name, so if
            ' more than one were checked the last match would win. An Exit Sub inside Try still
            ' runs Finally, which resets the cursor.
            If chkUsePrefix.Checked Then
                If optUserDefined.Checked Then
                    If Len(txtPrefixInput.Text) = 0 Then
                        MessageBox.Show("The prefix is not valid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    Else
                        Me.Prefix = txtPrefixInput.Text
                    End If
                End If
                If optDatabase.Checked Then
                    Me.Prefix = optDatabase.Text
                End If

                If OptDate.Checked Then
                    Me.Prefix = OptDate.Text
                End If

                If optUserName.Checked Then
                    Me.Prefix = optUserName.Text
                End If

                ' Makes a non-empty prefix end in exactly one underscore. For example, "Site1"
                ' becomes "Site1_", while "Site1_" is left as it is. An empty prefix stays empty.
                ' The group loops below then join it straight onto the group name.
                If Len(Me.Prefix) > 0 AndAlso Mid(Me.Prefix, Len(Me.Prefix), 1) <> "_" Then
                    Me.Prefix = Me.Prefix & "_"
                End If

            Else
                ' With no prefix, names are imported unchanged, except that a leading underscore
                ' is still removed.
                Me.Prefix = ""
            End If

            ' File.Copy is called without overwrite, so an existing file of the same name raises
            ' an exception, which the Catch reports before anything is imported. The copy becomes
            ' current only if the format check and the meta insert both succeed.
            If Me.CopyAsNewDataSet Then
                Dim strNewDbPathFinal As String = MyProject.DirectoryOfMetaDataset & "\" & System.IO.Path.GetFileName(SelectedDatasetPath)
                System.IO.File.Copy(SelectedDatasetPath, strNewDbPathFinal)
                Dim objDataset As New clsDataset(System.IO.Path.GetFileNameWithoutExtension(strNewDbPathFinal), strNewDbPathFinal)
                objDataset.SelfCheckAvailable()
                objDataset.DatasetAsDefault = True
                objDataset.CreatedBy = g_objEpiphinyConfig.DefaultUserName
                objDataset.LastTimeModifiedBy = g_objEpiphinyConfig.DefaultUserName
                If CheckEpiphinyTableFormat_Access(strNewDbPathFinal) = True Then
                    If InsertAndSaveDatasetMeta(objDataset, MyProject.MetaDatasetTemplate) = True Then
                        MyProject.ProjectCurrentSelectedDB = strNewDbPathFinal
                        MyProject.SaveEpiphinyProjectTemplate()
                    End If
                End If
            End If

            ' Same registration as the copy branch, but it points at the original file rather than
            ' a duplicate.
            If Me.LinkAsNewDataSet Then
                Dim objDataset As New clsDataset(System.IO.Path.GetFileNameWithoutExtension(SelectedDatasetPath), SelectedDatasetPath)
                objDataset.SelfCheckAvailable()
                objDataset.DatasetAsDefault = True
                objDataset.CreatedBy = g_objEpiphinyConfig.DefaultUserName
                objDataset.LastTimeModifiedBy = g_objEpiphinyConfig.DefaultUserName
                If CheckEpiphinyTableFormat_Access(SelectedDatasetPath) = True Then
                    If InsertAndSaveDatasetMeta(objDataset, MyProject.MetaDatasetTemplate) = True Then
                        MyProject.ProjectCurrentSelectedDB = SelectedDatasetPath
                        MyProject.SaveEpiphinyProjectTemplate()
                    End If
                End If
            End If

            ' Appends into whichever database is current at this point, which the copy or link
            ' branch may just have changed.
            If Me.AppendDataSet Then
                modGroup.AppendTable_TDATA_Around_Access(SelectedDatasetPath, MyProject.ProjectCurrentSelectedDB)
            End If

            ' Opening directly normally makes the source file itself the current database, but not
            ' when automatic grouping is skipped.
            If Me.OpenDirectly And Me.SkipMakingAutoGroupFromTDATA = False Then MyProject.ProjectCurrentSelectedDB = SelectedDatasetPath

            ' ===== Parameter
            For i = 0 To chklstParameterGroup.Items.Count - 1
                If chklstParameterGroup.GetItemChecked(i) = True Then
                    strOriginalGroupName = chklstParameterGroup.Items(i).ToString
                    If InStr(strOriginalGroupName, "_", CompareMethod.Text) = 1 Then
                        strNewGroupName = Me.Prefix & Mid(strOriginalGroupName, 2)
                    Else
                        strNewGroupName = Me.Prefix & strOriginalGroupName
                    End If
                    ' For flagged items the new name still comes from the displayed text, but the
                    ' name looked up in the source becomes TempText.
                    If chklstParameterGroup.Items(i).TempFlag Then strOriginalGroupName = chklstParameterGroup.Items(i).TempText.ToString
                    modGroup.ExtractParameterGroupsFromTSystemByName(SelectedDatasetPath, chkShareParameter.Checked, strOriginalGroupName, strNewGroupName)
                End If
            Next
            ' =============== auto create group
            If Me.SkipMakingAutoGroupFromTDATA = False Then
                ' Builds groups in the current database after the explicit imports, using the
                ' project's parameter template.
                modGroup.AutoCreateParameterGroupFromTDataInAccess(MyProject.ProjectCurrentSelectedDB, chkShareParameter.Checked, MyProject.MetaParameterTemplate)
            End If

            ' ===== Location
            For i = 0 To chklstLocationGroup.Items.Count - 1
                If chklstLocationGroup.GetItemChecked(i) = True Then
                    strOriginalGroupName = chklstLocationGroup.Items(i).ToString
                    If InStr(strOriginalGroupName, "_", CompareMethod.Text) = 1 Then
                        strNewGroupName = Me.Prefix & Mid(strOriginalGroupName, 2)
                    Else
                        strNewGroupName = Me.Prefix & strOriginalGroupName
                    End If

                    ' Same TempText substitution as for parameters, with the location share
                    ' checkbox passed on.
                    If chklstLocationGroup.Items(i).TempFlag Then strOriginalGroupName = chklstLocationGroup.Items(i).TempText.ToString
                    modGroup.ExtractLocationGroupsFromTSystemByName(SelectedDatasetPath, chkShareLocation.Checked, strOriginalGroupName, strNewGroupName)
                End If
            Next
            ' =============== auto create group
            If Me.SkipMakingAutoGroupFromTDATA = False Then
                modGroup.AutoCreateLocationGroupFromTDataInAccess(MyProject.ProjectCurrentSelectedDB, chkShareLocation.Checked, MyProject.MetaLocationTemplate)
            End If

            ' ===== Limits
            For i = 0 To chklstLimits.Items.Count - 1
                If chklstLimits.GetItemChecked(i) = True Then
                    strOriginalGroupName = chklstLimits.Items(i).ToString
                    If InStr(strOriginalGroupName, "_", CompareMethod.Text) = 1 Then
                        strNewGroupName = Me.Prefix & Mid(strOriginalGroupName, 2)
                    Else
                        strNewGroupName = Me.Prefix & strOriginalGroupName
                    End If
                    ' Limits get the same renaming but no TempText substitution and no share flag.
                    modGroup.ExtractLimitsByNameFromGEMS(SelectedDatasetPath, strOriginalGroupName, strNewGroupName)
                End If
            Next
            ' =============== auto create group
            If Me.OpenDirectly AndAlso Me.SkipMakingAutoGroupFromTDATA = False Then
                modGroup.MergeTwoSiteTables(SelectedDatasetPath)
                modGroup.MakeTableForLayers(SelectedDatasetPath)
                SendSignal_WhenCurrentDBChanged()
            Else
                If Me.WorkingTabIndex = 0 Then SendSignal_WhenParameterChanges()
                If Me.WorkingTabIndex = 1 Then SendSignal_WhenLocationChanges()
                If Me.WorkingTabIndex = 2 Then SendSignalToQueryWindowWithLimitsChanged()

            End If

            ' If a project loader calls me...just close. Otherwise call the end form.

            If Me.OpenDirectly Then

                ' Turning off the prompt lets the form close silently after the import.
                Me.AskBeforeClose = False
                Me.Close()

            Else


                ' The project window is signalled before the end form opens.
                SendSignalToProjectWindowAsCurrentDBChanged()

                ' The end form receives the same source path and dataset flags so it can report
                ' what was done.
                frmModuleWizardStep03 = New frmModule_OldGEMS_End()
                frmModuleWizardStep03.SelectedDatasetPath = SelectedDatasetPath

                frmModuleWizardStep03.AppendDataSet = Me.AppendDataSet

                frmModuleWizardStep03.CopyAsNewDataSet = Me.CopyAsNewDataSet

                frmModuleWizardStep03.LinkAsNewDataSet = Me.LinkAsNewDataSet

                'Log the change of working tables.
                li = New clsLogItem
                'prepare log info
                With li
                    ' Records the dataset link in the log before the end form is shown.
                    .LogType = "Dataset Reset"
                    .LogEvent = "Linked Dataset: " & SelectedDatasetPath
                End With

                'Logging table change. 
                InsertLogItem(li)

                ' This form is hidden while the modal end form runs. Afterwards it closes without
                ' a prompt and marks the parent for closing.
                Me.Visible = False
                Me.ShowInTaskbar = False

                frmModuleWizardStep03.ShowDialog()
                Me.CloseParent = True
                Me.AskBeforeClose = False
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = (Windows.Forms.Cursors.Default)
        End Try

    End Sub
#End Region

#Region " Private sub btnBack_Click "
    ''' <summary>
    ''' Leaves CloseParent False, so the caller can tell a step back from a finished or abandoned
    ''' wizard.
    ''' </summary>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.AskBeforeClose = False
        Me.CloseParent = False
        Me.Close()
    End Sub
#End Region

#Region " Private sub ChkImportAllGroup_CheckedAll()"
    ''' <summary>
    ''' Called right after each list is filled so that every loaded entry starts checked.
    ''' </summary>
    Private Sub chkImportAllParameterGroup_CheckedAll()
        If (Me.chklstParameterGroup.Items.Count >= 1) Then
            For intRowindex As Integer = 0 To Me.chklstParameterGroup.Items.Count - 1 Step 1
                Me.chklstParameterGroup.SetItemChecked(intRowindex, True)
            Next
        End If
    End Sub

    Private Sub chkImportAllLocationGroup_CheckedAll()
        If (Me.chklstLocationGroup.Items.Count >= 1) Then
            For intRowindex As Integer = 0 To Me.chklstLocationGroup.Items.Count - 1 Step 1
                Me.chklstLocationGroup.SetItemChecked(intRowindex, True)
            Next
        End If
    End Sub

    Private Sub chkImportAllLimits_CheckedAll()
        If (Me.chklstLimits.Items.Count >= 1) Then
            For intRowindex As Integer = 0 To Me.chklstLimits.Items.Count - 1 Step 1
                Me.chklstLimits.SetItemChecked(intRowindex, True)
            Next
        End If
    End Sub
#End Region

#Region " Private Sub lstGemsTablesList_DoubleClick"
    ''' <summary>
    ''' A missing selection gives a length of 0, and an empty connection string means Load never
    ''' built one; either case exits. The viewer is modal and is disposed explicitly, because a form
    ''' closed after ShowDialog is not disposed automatically.
    ''' </summary>
    Private Sub lstGemsTablesList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGemsTablesList.DoubleClick
        Dim strSelectedTalbeName As String
        strSelectedTalbeName = lstGemsTablesList.SelectedItem
        If Len(strSelectedTalbeName) = 0 Or Len(strConnection) = 0 Then Exit Sub

        Try
            Cursor = (Windows.Forms.Cursors.WaitCursor)

            Dim frm As New frmModuleTableView
            frm.strCNN = strConnection
            frm.strTableSelectedName = strSelectedTalbeName
            frm.Text = "Table View of: " & strSelectedTalbeName & " (Read Only)"
            frm.lblStatus.Text = "Database: " & SelectedDatasetPath

            frm.ShowDialog()
            frm.Dispose()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = (Windows.Forms.Cursors.Default)
        End Try
    End Sub
#End Region

#Region " Private sub optUserDefined_CheckedChanged"
    ''' <summary>
    ''' Unchecking clears Prefix, but Next resolves the prefix again anyway.
    ''' </summary>
    Private Sub optUserDefined_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optUserDefined.CheckedChanged
        If optUserDefined.Checked = True Then
            txtPrefixInput.Enabled = True
            txtPrefixInput.Visible = True
        Else
            txtPrefixInput.Enabled = False
            txtPrefixInput.Visible = False
            Prefix = ""
        End If
    End Sub
#End Region

#Region " Private sub chkUsePrefix_CheckedChanged"
    ''' <summary>
    ''' The prefix options are visible only while prefixing is switched on.
    ''' </summary>
    Private Sub chkUsePrefix_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUsePrefix.CheckedChanged
        HideUI(chkUsePrefix.Checked)
    End Sub
#End Region

#Region " Private sub btnAll_Click "
    ''' <summary>
    ''' Acts on the list whose tab is selected, matched by tab name; tabs removed in Load can never
    ''' match. An empty list exits without changes.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim i As Integer

        Try
            Select Case TabControl1.SelectedTab.Name
                Case tabParameter.Name
                    If chklstParameterGroup.Items.Count > 0 Then
                        For i = 0 To chklstParameterGroup.Items.Count - 1
                            chklstParameterGroup.SetItemChecked(i, True)
                        Next
                    Else
                        Exit Sub
                    End If
                Case tabWell.Name
                    If chklstLocationGroup.Items.Count > 0 Then
                        For i = 0 To chklstLocationGroup.Items.Count - 1
                            chklstLocationGroup.SetItemChecked(i, True)
                        Next
                    Else
                        Exit Sub
                    End If
                Case tabLimits.Name
                    If chklstLimits.Items.Count > 0 Then
                        For i = 0 To chklstLimits.Items.Count - 1
                            chklstLimits.SetItemChecked(i, True)
                        Next
                    Else
                        Exit Sub
                    End If
                Case Else
                    'nothing for now 
                    Exit Sub
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Private sub btnNone_Click"
    ''' <summary>
    ''' Unchecks every entry of the list on the selected tab, using the same tab matching as btnAll.
    ''' </summary>
    Private Sub btnNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Dim i As Integer

        Try
            Select Case TabControl1.SelectedTab.Name
                Case tabParameter.Name
                    If chklstParameterGroup.Items.Count > 0 Then
                        For i = 0 To chklstParameterGroup.Items.Count - 1
                            chklstParameterGroup.SetItemChecked(i, False)
                        Next
                    Else
                        Exit Sub
                    End If
                Case tabWell.Name
                    If chklstLocationGroup.Items.Count > 0 Then
                        For i = 0 To chklstLocationGroup.Items.Count - 1
                            chklstLocationGroup.SetItemChecked(i, False)
                        Next
                    Else
                        Exit Sub
                    End If
                Case tabLimits.Name
                    If chklstLimits.Items.Count > 0 Then
                        For i = 0 To chklstLimits.Items.Count - 1
                            chklstLimits.SetItemChecked(i, False)
                        Next
                    Else
                        Exit Sub
                    End If
                Case Else
                    'nothing for now 
                    Exit Sub
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " Private sub btnReverse_Click"
    ''' <summary>
    ''' Flips each entry's checked state on the selected tab; for example, checked, unchecked,
    ''' checked becomes unchecked, checked, unchecked.
    ''' </summary>
    Private Sub btnReverse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReverse.Click
        Dim i As Integer

        Try
            Select Case TabControl1.SelectedTab.Name
                Case tabParameter.Name
                    If chklstParameterGroup.Items.Count > 0 Then
                        For i = 0 To chklstParameterGroup.Items.Count - 1
                            If chklstParameterGroup.GetItemChecked(i) Then
                                chklstParameterGroup.SetItemChecked(i, False)
                            Else
                                chklstParameterGroup.SetItemChecked(i, True)
                            End If
                        Next
                    Else
                        Exit Sub
                    End If
                Case tabWell.Name
                    If chklstLocationGroup.Items.Count > 0 Then
                        For i = 0 To chklstLocationGroup.Items.Count - 1
                            If chklstLocationGroup.GetItemChecked(i) Then
                                chklstLocationGroup.SetItemChecked(i, False)
                            Else
                                chklstLocationGroup.SetItemChecked(i, True)
                            End If
                        Next
                    Else
                        Exit Sub
                    End If
                Case tabLimits.Name
                    If chklstLimits.Items.Count > 0 Then
                        For i = 0 To chklstLimits.Items.Count - 1
                            If chklstLimits.GetItemChecked(i) Then
                                chklstLimits.SetItemChecked(i, False)
                            Else
                                chklstLimits.SetItemChecked(i, True)
                            End If
                        Next
                    Else
                        Exit Sub
                    End If
                Case Else
                    'nothing for now 
                    Exit Sub
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region " private sub TabControl1_SelectedIndexChanged"
    ''' <summary>
    ''' Any tab switch counts as visiting the options, which stops Next from warning.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        blnUserChangedTab = True
    End Sub
#End Region

End Class
End Namespace
