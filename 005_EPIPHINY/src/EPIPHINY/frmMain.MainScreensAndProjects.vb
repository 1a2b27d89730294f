Namespace EPIPHINY
''' <summary>
''' The rest of the main window: the eight Open*Main screens its buttons send to, the background
''' image switch, the button and task-link setup read from the main UI template, the recent-projects
''' menu and the switch from the current project to another one.
''' </summary>
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Open the main screens"
    ''' <summary>
    ''' Shows one of the kept module windows inside the main window. The windows hide themselves on
    ''' closing (LoadedandHide), so the same instance comes back with its state.
    ''' </summary>
    Private Sub ShowModuleWindow(ByVal frmGiven As Object)
        If frmGiven.MdiParent Is Nothing Then frmGiven.MdiParent = Me
        frmGiven.Show()
        frmGiven.WindowState = FormWindowState.Normal
        frmGiven.BringToFront()
        frmGiven.Activate()
        frmGiven.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive
        SetMainFormBackgroundImage()
    End Sub

    Public Sub OpenProjectMain()
        ShowModuleWindow(frmMyProject)
    End Sub

    Public Sub OpenImportMain()
        ShowModuleWindow(frmMyImportMain)
    End Sub

    Public Sub OpenDatasetMain()
        ShowModuleWindow(frmMyDataMain)
    End Sub

    Public Sub OpenQueryMain()
        ShowModuleWindow(frmMyQueryCriteria)
    End Sub

    Public Sub OpenGraphMain()
        ShowModuleWindow(frmMyGraphMain)
    End Sub

    Public Sub OpenReportMain()
        ShowModuleWindow(frmMyReportMain)
    End Sub

    ''' <summary>
    ''' The export window has no kept instance, so a new one opens each time.
    ''' </summary>
    Public Sub OpenExportMain()
        Dim frmExport As New frmExportMain
        frmExport.MdiParent = Me
        frmExport.Show()
        frmExport.BringToFront()
    End Sub

    Public Sub OpenModuleMain()
        ShowModuleWindow(frmMyModuleMain)
    End Sub
#End Region

#Region "Background image"
    ''' <summary>
    ''' imgBackGround holds the designer's image, saved by frmMain_Load before it is first turned
    ''' off.
    ''' </summary>
    Public Sub TurnOnMainWindowBackgroundImage()
        Me.BackgroundImage = imgBackGround
    End Sub

    Public Sub TurnOffMainWindowBackgroundImage()
        Me.BackgroundImage = Nothing
    End Sub
#End Region

#Region "Buttons and task links from the main UI template"
    ''' <summary>
    ''' Reads the main UI template (DefaultUserInterfaceTemplate) and gives the buttons and task
    ''' links their command names (Tag) and captions. MajorButtons with FieldFlag True are shown, in
    ''' FieldDataFormat order, from the top button down. MajorTasks with FieldFlag True fill the
    ''' seven task links; the rest, and selected tasks beyond seven, go to the "More" menu.
    ''' </summary>
    Public Sub AssignFunctionNameToLableTag()
        Try
            Dim aUIList As New ArrayList
            Dim aButtons As New ArrayList
            Dim aLinks() As LinkLabel = {lnkTask1, lnkTask2, lnkTask3, lnkTask4, lnkTask5, lnkTask6, lnkTask7}
            Dim objItem As EltaTix.clsValidValueList

            AssignDefaultButtonAndTaskTags()
            If Not PopulateUISelectionArrayList(g_objEpiphinyConfig.DefaultUserInterfaceTemplate, aUIList) Then Exit Sub

            aButtonList.Clear()
            aButtonList.AddRange(New Button() {btnAction0, btnAction1, btnAction2, btnAction3, btnAction4, btnAction5, btnAction6, btnAction7})
            aSelectedLinkList.Clear()
            aUnselectedLinkList.Clear()
            For Each objItem In aUIList
                If objItem.FieldTableName Is Nothing Then Continue For
                If objItem.FieldTableName.ToUpper = "MajorButtons".ToUpper Then
                    If objItem.FieldFlag Then aButtons.Add(objItem)
                ElseIf objItem.FieldTableName.ToUpper = "MajorTasks".ToUpper Then
                    If objItem.FieldFlag Then
                        aSelectedLinkList.Add(objItem)
                    Else
                        aUnselectedLinkList.Add(objItem)
                    End If
                End If
            Next
            aButtons.Sort(New clsUIOrderComparer)
            aSelectedLinkList.Sort(New clsUIOrderComparer)
            aUnselectedLinkList.Sort(New clsUIOrderComparer)

            TurnAllButtonsOff()
            For i As Integer = 0 To Math.Min(aButtons.Count, aButtonList.Count) - 1
                objItem = aButtons(i)
                With CType(aButtonList(i), Button)
                    .Tag = objItem.FieldName
                    .Text = objItem.FieldValidValue
                    ToolTip1.SetToolTip(aButtonList(i), objItem.FieldDescription)
                    .Visible = True
                End With
            Next

            TurnAllLinksOff()
            ctxMoreShoucuts.MenuItems.Clear()
            For i As Integer = 0 To aSelectedLinkList.Count - 1
                objItem = aSelectedLinkList(i)
                If i < aLinks.Length Then
                    aLinks(i).Tag = objItem.FieldName
                    aLinks(i).Text = objItem.FieldValidValue
                    aLinks(i).Visible = True
                Else
                    ctxMoreShoucuts.MenuItems.Add(objItem.FieldValidValue, AddressOf cmnuMoreShortcuts_Click)
                End If
            Next
            For Each objItem In aUnselectedLinkList
                ctxMoreShoucuts.MenuItems.Add(objItem.FieldValidValue, AddressOf cmnuMoreShortcuts_Click)
            Next
            lnkTaskMore.Visible = ctxMoreShoucuts.MenuItems.Count > 0
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Orders template entries by the position number kept in FieldDataFormat.
    ''' </summary>
    Private Class clsUIOrderComparer
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Return Val(x.FieldDataFormat).CompareTo(Val(y.FieldDataFormat))
        End Function
    End Class
#End Region

#Region "Status messages"
    ''' <summary>
    ''' Copies every kept status message, one per line in slot order, to the system clipboard.
    ''' </summary>
    Public Sub CopyAllMessageToClipboard()
        Try
            Dim strTempMSg As String = ""
            For intCounter As Integer = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(intCounter)) > 0 Then
                    strTempMSg = strTempMSg & strAllMsgs(intCounter) & vbCrLf
                End If
            Next intCounter
            If Len(strTempMSg) > 0 Then Clipboard.SetDataObject(strTempMSg, True)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Projects"
    ''' <summary>
    ''' Fills "Recent Projects" with the configuration's recent list, one item per project path;
    ''' mnuRecentProjectList_Click opens the clicked one.
    ''' </summary>
    Public Sub RefreshRecentProjectMenu()
        Try
            mnuPList.MenuItems.Clear()
            For i As Integer = 1 To g_objEpiphinyConfig.RecentProjectTotal
                If Len(g_objEpiphinyConfig.RecentProjectList(i)) <> 0 Then
                    mnuPList.MenuItems.Add(g_objEpiphinyConfig.RecentProjectList(i), AddressOf mnuRecentProjectList_Click)
                End If
            Next
            mnuPList.Enabled = mnuPList.MenuItems.Count > 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Closes the current project (its screens are hidden and its lock released) and opens the given
    ''' one from its .epi file: recent list, configuration, working folders and the data library are
    ''' brought up to date. On failure the current project is read back in.
    ''' </summary>
    Public Function CheckCurrentProjectAndOpenAnother(ByVal objGivenProject As clsEpiphinyProject) As Boolean
        Dim strCurrentEpi As String = MyProject.ProjectTemplatePath
        Dim intErrorLevel As Integer
        Try
            Me.Cursor = Cursors.WaitCursor
            If Len(MyProject.ProjectName) > 0 Then
                If MessageBox.Show("Project " & MyProject.ProjectName & " is still open, do you want to close it and open " & objGivenProject.ProjectName & "?", _
                    g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Return False
            End If
            CloseAllModuleWindows()
            If Len(strCurrentEpi) > 0 Then MyProject.RemoveEpiFromLockList(strCurrentEpi)

            Dim objProject As New clsEpiphinyProject
            If Not objProject.ReadFromEpiFile(objGivenProject.ProjectTemplatePath, intErrorLevel) Then
                If Len(strCurrentEpi) > 0 Then MyProject.InsertEpiToLockList(strCurrentEpi)
                Return False
            End If
            MyProject = objProject
            MyProject.ProjectLastTimeOpenedBy = g_objEpiphinyConfig.DefaultUserName
            g_objEpiphinyConfig.AddNewRecentProject(MyProject.ProjectTemplatePath)
            WriteEpiphinyConfigurationTemplateFile()
            ReSetGlobalAiFolderObject()
            RefreshRecentProjectMenu()
            Call modGroup.ExamDatasetAndLoadupData(True, True, True, True, GlobalCurrentDataTable, Me)
            Call InsertMessageToMainWindow(" -- Project " & MyProject.ProjectName & " is selected and current dataset is " & vbCrLf & MyProject.ProjectCurrentSelectedDB, False)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Hides every module window that is showing; each one's own closing handler keeps it loaded.
    ''' </summary>
    Private Sub CloseAllModuleWindows()
        For Each frmChild As Form In Me.MdiChildren
            If frmChild Is g_frmMyInstantHelp Then Continue For
            frmChild.Close()
        Next
    End Sub
#End Region

End Class
End Namespace
