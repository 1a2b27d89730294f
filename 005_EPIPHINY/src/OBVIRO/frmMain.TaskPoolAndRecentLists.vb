' Routes user choices from task links, shortcut menu items and the main action buttons to the
' routines that open windows or start external programs. A shortcut item's displayed text is
' looked up in two link lists to get an internal command name, which SendCommendToTaskPool matches
' without regard to case. The main buttons carry the exact, case-sensitive tags that
' SendCommendToMainButtonsPool expects, and AssignDefaultButtonAndTaskTags sets those tags. The
' external-program launchers work out an executable path through FindDefaultExePath, and when the
' user picks a different path they save it in the shared configuration before starting the
' process. Each handler catches its exceptions and reports them in a message box.
Option Strict Off
Option Explicit On

Namespace EPIPHINY
Partial Public Class frmMain
	Inherits Form


    ''' <summary>
    ''' Converts the clicked shortcut's display text into the internal command name, comparing
    ''' upper-cased text so "review sql" matches "Review SQL". The unselected list is searched even
    ''' after a match is found in the selected list, so a match in the unselected list replaces the
    ''' earlier one.
    ''' </summary>
    Private Sub cmnuMoreShortcuts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nindex As Integer
        Dim strSelectLinkName As String
        Dim strTrueLinkName As String
        Dim strTemp As String
        Try
            strTemp = ""
            strTrueLinkName = ""
            ' With Option Strict Off, sender.text is resolved at run time; a sender without a Text
            ' member throws, and the Catch below reports it.
            strSelectLinkName = sender.text
            For nindex = 0 To aSelectedLinkList.Count - 1
                strTemp = aSelectedLinkList.Item(nindex).FieldValidValue
                If strSelectLinkName.ToUpper = strTemp.ToUpper Then
                    strTrueLinkName = aSelectedLinkList.Item(nindex).FieldName
                    Exit For
                End If
            Next nindex

            For nindex = 0 To aUnselectedLinkList.Count - 1
                strTemp = aUnselectedLinkList.Item(nindex).FieldValidValue
                If strSelectLinkName.ToUpper = strTemp.ToUpper Then
                    strTrueLinkName = aUnselectedLinkList.Item(nindex).FieldName
                    Exit For
                End If
            Next nindex

            ' If neither list matches, the name stays empty and no command is sent.
            If Len(strTrueLinkName) > 0 Then
                SendCommendToTaskPool(strTrueLinkName)
            End If
        Catch ex As Exception
            ' Err.Description and Err.Number describe the exception just caught, because VB fills
            ' the Err object when it enters a Catch block.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The button tags are the exact keys that SendCommendToMainButtonsPool compares against,
    ''' including case. The non-empty link tags match cases in SendCommendToTaskPool, and an empty
    ''' tag makes that function return False.
    ''' </summary>
    Public Sub AssignDefaultButtonAndTaskTags()
        btnAction0.Tag = "Project"
        btnAction1.Tag = "Import"
        btnAction2.Tag = "Data"
        btnAction3.Tag = "Query"
        btnAction4.Tag = "Graph"
        btnAction5.Tag = "Report"
        btnAction6.Tag = "Export"
        btnAction7.Tag = "Module"
        lnkTask1.LinkVisited = False
        lnkTask2.LinkVisited = False
        lnkTask3.LinkVisited = False
        lnkTask4.LinkVisited = False
        lnkTask5.LinkVisited = False
        lnkTask6.LinkVisited = False
        lnkTask7.LinkVisited = False
        lnkTask1.Tag = ""
        lnkTask2.Tag = "Define a Query"
        lnkTask3.Tag = ""
        lnkTask4.Tag = ""
        lnkTask5.Tag = ""
        lnkTask6.Tag = "Check for Updates"
        lnkTask7.Tag = "Change System Preferences"
        lnkTaskMore.LinkVisited = False
    End Sub
    ''' <summary>
    ''' Hides every task link, including the "more" link, and clears its visited state so it draws
    ''' as unvisited when shown again.
    ''' </summary>
    Private Sub TurnAllLinksOff()
        lnkTask1.Visible = False
        lnkTask1.LinkVisited = False
        lnkTask2.Visible = False
        lnkTask2.LinkVisited = False
        lnkTask3.Visible = False
        lnkTask3.LinkVisited = False
        lnkTask4.Visible = False
        lnkTask4.LinkVisited = False
        lnkTask5.Visible = False
        lnkTask5.LinkVisited = False
        lnkTask6.Visible = False
        lnkTask6.LinkVisited = False
        lnkTask7.Visible = False
        lnkTask7.LinkVisited = False
        lnkTaskMore.Visible = False
        lnkTaskMore.LinkVisited = False
    End Sub
    Private Sub TurnAllButtonsOff()
        btnAction0.Visible = False
        btnAction1.Visible = False
        btnAction2.Visible = False
        btnAction3.Visible = False
        btnAction4.Visible = False
        btnAction5.Visible = False
        btnAction6.Visible = False
        btnAction7.Visible = False
    End Sub
    ''' <summary>
    ''' Returns True when the command was carried out, and False for an empty, unknown or failed
    ''' command. When an exception is caught, no Return runs, so the function returns the Boolean
    ''' default, False.
    ''' </summary>
    Public Function SendCommendToTaskPool(ByVal strUserChoice As String) As Boolean
        Try
            ' Both sides are upper-cased, so matching ignores case: "define a query" becomes
            ' "DEFINE A QUERY" and matches UCase("Define a Query"). A Nothing argument throws here
            ' and ends up returning False.
            Select Case strUserChoice.ToUpper
                Case ""
                    Return False
                Case UCase("Check for Updates")
                    Dim dlgAbout As New frmAbout 'Open frmAbout to check for software updates
                    dlgAbout.Show()
                    ' The window is shown before the check runs. It is closed only when
                    ' CheckUpdates returns True; otherwise it stays open and the result is False.
                    If dlgAbout.CheckUpdates(False) Then
                        dlgAbout.Close()
                        Return True
                    End If
                    Return False
                Case UCase("Change System Preferences")
                    Dim dlgPreference As New frmPreference
                    ' Modal; the command counts as done whatever the dialog returns.
                    dlgPreference.ShowDialog()
                    Return True
                Case UCase("Define a Query")
                    OpenQueryMain()
                    Return True
                Case UCase("Graph Query Result")
                    OpenGraphMain()
                    Return True
                Case UCase("Make Report on Query Result")
                    OpenReportMain()
                    Return True
                Case UCase("Query Results Management")
                    frmAllResultForms.Show()
                    Return True
                ' The query window's own menu items, on the query window's current criteria and
                ' group lists.
                Case UCase("Review SQL")
                    ' The query window is opened before its SQL review is called.
                    OpenQueryMain()
                    frmMyQueryCriteria.ReviewSQLWindow()
                    Return True
                Case UCase("Create a New Parameter Group")
                    OpenQueryMain()
                    ' PerformClick runs the menu item's Click handler as if the user had clicked
                    ' it.
                    frmMyQueryCriteria.cmnuCreateNewGroupOfParameter.PerformClick()
                    Return True
                Case UCase("Import GEMS V6 Dataset")
                    Dim dlgGEMSimport As New frmModule_OldGEMS_Start
                    dlgGEMSimport.ShowDialog()
                    Return True
                Case UCase("Open Valid Value List Editor")
                    Dim dlgFiledVV As New frmDataTableFiledValidValueEditor
                    Dim objAllValidValueTemplate As EltaTix.clsVVLTemplateFile
                    objAllValidValueTemplate = New EltaTix.clsVVLTemplateFile
                    ' The template is always the fixed file name inside the current project's
                    ' meta-UI directory.
                    objAllValidValueTemplate.TemplatePath = MyProject.DirectoryOfMetaUI & "\AllValidValueList.xml"
                    dlgFiledVV.InitilialSelection = objAllValidValueTemplate
                    dlgFiledVV.ShowDialog()
                    Return True
                Case UCase("Launch SampleOptimizer™")
                    ' The external-program cases pass on the launcher's own success value.
                    Return RunSamplingOptimizer()
                Case UCase("Launch Aqua TrueVue")
                    Return RunRealFlow()
                Case UCase("Launch Sensor Data Fast Lane")
                    ' This case runs the in-process form through RunTDFL_Dll, not the
                    ' process-starting RunTDFL.
                    Return RunTDFL_Dll()
                Case UCase("Print Log")
                    ' MakePrintableLog is given empty title and content strings.
                    Dim Title As String = ""
                    Dim Content As String = ""
                    Return MakePrintableLog(Title, Content)
                Case Else
                    Return False
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Compares the tag exactly, so "query" opens nothing. The wait cursor goes on first, and
    ''' Finally restores it on every path, including the Exit Sub taken for an empty choice.
    ''' </summary>
    Public Sub SendCommendToMainButtonsPool(ByVal strUserChoice As String)
        Try
            Me.Cursor = Cursors.WaitCursor
            Select Case strUserChoice
                Case ""
                    Exit Sub
                Case "Project"
                    OpenProjectMain()
                Case "Import"
                    OpenImportMain()
                Case "Data"
                    OpenDatasetMain()
                Case "Query"
                    OpenQueryMain()
                Case "Graph"
                    OpenGraphMain()
                Case "Report"
                    OpenReportMain()
                Case "Export"
                    OpenExportMain()
                Case "Module"
                    OpenModuleMain()
            End Select
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The default path is the configured path if one is set; otherwise it is a fixed subfolder of
    ''' the install directory. FindDefaultExePath is handed the default and fills strFinalExePath
    ''' with the path to use; when it returns False, nothing starts.
    ''' </summary>
    Public Function RunSamplingOptimizer() As Boolean
        Try

            Dim aProcess As System.Diagnostics.Process
            Dim strFinalExePath As String
            Dim strExeName As String
            Dim strDefaultExePath As String

            Dim strDefaultKey As String
            Dim strTitle As String

            strDefaultKey = ""
            strFinalExePath = ""
            strDefaultExePath = ""

            strDefaultKey = "SamplingOptimizer"

            ' GetParent takes the folder above the application path; for example, C:\App\Bin gives
            ' an install directory of C:\App.
            Dim InstallDirectory As String = System.IO.Directory.GetParent(g_strApplPath).FullName
            If Len(g_objEpiphinyConfig.ExeSamplingOptimizer) = 0 Then
                strDefaultExePath = InstallDirectory & "\Monitoring Tools\SamplingOptimizer.exe"
            Else
                strDefaultExePath = g_objEpiphinyConfig.ExeSamplingOptimizer
            End If
            strExeName = "SampleOptimizer™"
            strTitle = strExeName & " is a special OBVIRO module, please contact OBVIRO for purchase information."

            If Not modGeneralDatabase.FindDefaultExePath(strDefaultKey, strFinalExePath, strDefaultExePath, strExeName, strTitle) Then Return False

            ' Compares without regard to case and rewrites the configuration only when the chosen
            ' path differs. For example, if the default is ...\SamplingOptimizer.exe and
            ' D:\Tools\SO.exe is chosen, D:\Tools\SO.exe is saved and becomes the default on the
            ' next call.
            If strFinalExePath.ToLower <> strDefaultExePath.ToLower Then
                g_objEpiphinyConfig.ExeSamplingOptimizer = strFinalExePath
                WriteEpiphinyConfigurationTemplateFile()
            End If
            aProcess = New System.Diagnostics.Process()
            aProcess.StartInfo.FileName = strFinalExePath
            aProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            ' Starts the program and returns at once without waiting for it to exit.
            aProcess.Start()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Follows the same resolve, save and start sequence as RunSamplingOptimizer; the key also
    ''' serves as the display name in the prompt.
    ''' </summary>
    Public Function RunRealFlow() As Boolean
        Try

            Dim aProcess As System.Diagnostics.Process
            Dim strFinalExePath As String
            Dim strExeName As String
            Dim strDefaultExePath As String

            Dim strDefaultKey As String = "Aqua TrueVue"
            Dim strTitle As String

            strFinalExePath = ""
            strExeName = strDefaultKey
            strTitle = strExeName & " is a special OBVIRO module, please contact OBVIRO for purchase information."
            Dim InstallDirectory As String = System.IO.Directory.GetParent(g_strApplPath).FullName
            If Len(g_objEpiphinyConfig.ExeAquaTrueVue) = 0 Then
                strDefaultExePath = InstallDirectory & "\AquaTrueVue\AquaTrueVue.exe"
            Else
                strDefaultExePath = g_objEpiphinyConfig.ExeAquaTrueVue
            End If

            If Not modGeneralDatabase.FindDefaultExePath(strDefaultKey, strFinalExePath, strDefaultExePath, strExeName, strTitle) Then Return False

            If strFinalExePath.ToLower <> strDefaultExePath.ToLower Then
                g_objEpiphinyConfig.ExeAquaTrueVue = strFinalExePath
                WriteEpiphinyConfigurationTemplateFile()
            End If
            aProcess = New System.Diagnostics.Process()
            aProcess.StartInfo.FileName = strFinalExePath
            aProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            aProcess.Start()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs the sensor module as a form in this process. The current g_objAiFolder contents are
    ''' copied into the form's AiFolder before Show, so the form starts with the same folder
    ''' settings.
    ''' </summary>
    Public Function RunTDFL_Dll() As Boolean
        Try

            Dim aSDFL_Obj As SensorDataFastLane.frmMain_TDFL
            aSDFL_Obj = New SensorDataFastLane.frmMain_TDFL
            aSDFL_Obj.AiFolder.CopyAllFrom(g_objAiFolder)
            ' Show is modeless, so True only means the form opened.
            aSDFL_Obj.Show()

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Process-starting version of the sensor module, using the same path resolution as the other
    ''' launchers.
    ''' </summary>
    Public Function RunTDFL() As Boolean
        Try

            Dim aProcess As System.Diagnostics.Process
            Dim strFinalExePath As String
            Dim strExeName As String
            Dim strDefaultExePath As String

            Dim strDefaultKey As String = "Sensor Data Fast Lane"
            Dim strTitle As String

            strFinalExePath = ""
            strExeName = strDefaultKey
            strTitle = strExeName & " is a special OBVIRO module, please contact OBVIRO for purchase information."
            Dim InstallDirectory As String = System.IO.Directory.GetParent(g_strApplPath).FullName
            If Len(g_objEpiphinyConfig.ExeSensorDataFastLane) = 0 Then
                strDefaultExePath = InstallDirectory & "\Sensor Data Fast Lane\SensorDataFastLane.exe"
            Else
                strDefaultExePath = g_objEpiphinyConfig.ExeSensorDataFastLane
            End If

            If Not modGeneralDatabase.FindDefaultExePath(strDefaultKey, strFinalExePath, strDefaultExePath, strExeName, strTitle) Then Return False

            If strFinalExePath.ToLower <> strDefaultExePath.ToLower Then
                g_objEpiphinyConfig.ExeSensorDataFastLane = strFinalExePath
                WriteEpiphinyConfigurationTemplateFile()
            End If
            aProcess = New System.Diagnostics.Process()
            aProcess.StartInfo.FileName = strFinalExePath
            aProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            aProcess.Start()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The menu item's text is the project template path.
    ''' </summary>
    Private Sub mnuRecentProjectList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim nindex As Integer
            Dim objSelectedProject As clsEpiphinyProject
            objSelectedProject = New clsEpiphinyProject
            nindex = 0
            ' Ignores items with no text.
            If sender.text Is Nothing OrElse Len(sender.text) = 0 Then Exit Sub
            Dim selectProjectPath As String = sender.text
            ' Reselecting the project that is already open, compared without regard to case, does
            ' nothing.
            If MyProject.ProjectTemplatePath.ToUpper = selectProjectPath.ToUpper Then Exit Sub

            ' The lock check runs before any project object is filled, so a blocked path changes
            ' nothing.
            If Not SimpleEpiLockStatusValidationCheck(selectProjectPath) Then Exit Sub
            ' The project name is the last part of the path, for example "Site.epi" from
            ' C:\Data\Site.epi.
            objSelectedProject.ProjectName = System.IO.Path.GetFileName(selectProjectPath)
            objSelectedProject.ProjectTemplatePath = selectProjectPath

            ' The new project object is passed on, and the current project is dealt with before
            ' the selected one opens.
            CheckCurrentProjectAndOpenAnother(objSelectedProject)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Exit Sub
    End Sub

    Private Sub mnuRecentChartList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Exit Sub
    End Sub

    Private Sub mnuRecentReportList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Exit Sub
    End Sub

    Private Sub mnuRecentMapList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Exit Sub
    End Sub

    ''' <summary>
    ''' Re-adds the task tab only when exactly one page is left, so a tab control that still shows
    ''' the task tab is left unchanged.
    ''' </summary>
    Public Sub UserAddTaskTabBack()
        Try
            If TabControl1.TabPages.Count = 1 Then
                TabControl1.TabPages.Add(tabTaskHide)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
