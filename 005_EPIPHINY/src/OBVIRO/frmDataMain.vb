' Hosts a data management window whose tabs and link labels swap a set of pre-created child forms
' in and out of one panel, pnlData, and keeps a short rotating message log on its status bar. The
' child forms are built once as fields, turned into docked non-top-level controls in Load, and
' then reused. Each tab remembers, in a string field, which child was last shown, so reselecting
' the tab restores it. Other code calls the public Refresh methods, which either update a visible
' child at once or leave a marker in its Tag so the next visit refreshes it. Closing only hides
' the form, so all this state survives reopening; a QA/QC link opens a report window and logs it,
' and the combo box with its Go button opens one of several checking dialogs.
Option Strict Off
Option Explicit On
Imports ValiTest
Imports EltaTix
Namespace EPIPHINY
Public Class frmDataMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lifecycle state of this window: the constructor sets NotLoaded and closing sets
    ''' LoadedandHide. The Refresh methods act immediately only when it is LoadedandActive.
    ''' </summary>
    Private m_stauts As clsWindowsStatus.WindowsStatus
    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            Return m_stauts
        End Get
        Set(ByVal Value As clsWindowsStatus.WindowsStatus)
            m_stauts = Value
        End Set
    End Property
    ''' <summary>
    ''' Path of the module shortcut template read by PreLoadShortCut; an empty value or a path to a
    ''' missing file makes it run the template check first.
    ''' </summary>
    Private m_strParameterShortcutTemplatePath As String
    Public Property SelectedShortcutTemplatePath() As String
        Get
            Return m_strParameterShortcutTemplatePath
        End Get
        Set(ByVal Value As String)
            m_strParameterShortcutTemplatePath = Value
        End Set
    End Property

    ' All windows form will be here : 
    Private frmMyProjectGeneral As frmProjectPanelGeneral = New frmProjectPanelGeneral
    ''' <summary>
    ''' Each child form in these fields is created once with this window and reused; Load turns them
    ''' into docked child controls, and the handlers place them in pnlData one at a time.
    ''' </summary>
    Private frmMyFileSystem As frmProjectPanelFileSystem = New frmProjectPanelFileSystem

    Private frmMyDataGeneral As frmPanelGeneral = New frmPanelGeneral

    Private frmMyPanelParameter As frmPanelParameter = New frmPanelParameter
    Private frmMyParameterProperty As frmPanelParameterProperties = New frmPanelParameterProperties

    Private frmMyPanelLocation As frmPanelLocation = New frmPanelLocation
    Private frmMyLocationProperty As frmPanelSampleLocationProperties = New frmPanelSampleLocationProperties

    Private frmMyMakeGroupDate As frmPanelDate = New frmPanelDate

    Private frmMyViewTable As frmPanelViewTable = New frmPanelViewTable
    Private frmMyViewQuery As frmPanelViewQueries = New frmPanelViewQueries

    Private frmMyPanelLimits As frmPanelLimits = New frmPanelLimits
    Private frmMyPanelVVL As frmPanelValidValueList = New frmPanelValidValueList

    ''' <summary>
    ''' Unsaved-changes flag read by CheckUpdate when the window closes; the code in this class only
    ''' ever resets it to False.
    ''' </summary>
    Private blnDataSetupChanged As Boolean

    Private strMsg As String
    Private strTitle As String
    Private diaResponse As System.Windows.Forms.DialogResult

    ' message queue related variable : 
    Private strAllMsgs(19) As String
    ''' <summary>
    ''' Counts error messages over the window's lifetime. Only InsertMessage increments it, and the
    ''' number is embedded in the error text, so numbering keeps growing after the message buffer
    ''' wraps.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Next slot of strAllMsgs that InsertMessage will write; it wraps back once it passes the last
    ''' index, 19.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot currently shown in stpMessage; Back and Next move it one step, and InsertMessage resets
    ''' it to the newest slot.
    ''' </summary>
    Private intMsgIndex As Integer
    ''' <summary>
    ''' Filled by PreLoadShortCut from the shortcut template; it is public, so other code can read
    ''' the loaded modules.
    ''' </summary>
    Public aModuleArray As New ArrayList

    ''' <summary>
    ''' Per-tab memory of the last sub-panel opened, in the form "tabName.n". The link handlers
    ''' write these and TabControl1_SelectedIndexChanged matches the exact strings to restore that
    ''' panel; an empty value makes the tab show the general information panel instead.
    ''' </summary>
    Private strInternalIndexofTabParameter As String = ""
    Private strInternalIndexofTabLocation As String = ""
    Private strInternalIndexofTabSample As String = ""
    Private strInternalIndexoftabTime As String = ""
    Private strInternalIndexofTabView As String = ""
    Private strInternalIndexofTabIO As String = ""
    Private strInternalIndexofTabOthers As String = ""
    Private strInternalIndexofTabTemplate As String = ""
    ''' <summary>
    ''' Marker text placed in a child form's Tag to request a deferred refresh; it stays empty until
    ''' Load assigns it.
    ''' </summary>
    Private strEPI_NeedRefresh As String = ""

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Starting as NotLoaded means Refresh calls made before the window is active only mark
        ' panels for a later refresh.
        MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded
    End Sub


#Region " General routine zone "

    ''' <summary>
    ''' Prepares every child form to live inside pnlData: TopLevel False lets a Form be added to
    ''' another control's Controls collection, Dock Fill sizes it to the panel, and an empty Tag
    ''' means no refresh is pending. The refresh marker is assigned only after all Tags are cleared,
    ''' so no child starts out flagged. Any exception ends the setup silently and skips the
    ''' remaining steps.
    ''' </summary>
    Private Sub frmDataMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            blnDataSetupChanged = False
            ' The same text goes to this window's status bar and to the main window's message
            ' area.
            InsertMessage("Project " & MyProject.ProjectName & " is selected and current dataset is " & vbCrLf & _
            MyProject.ProjectCurrentSelectedDB, False)
            ' insert desktop introduction to make a project successfully. 
            frmMyMainWindow.InsertMessageToMainWindow("Project " & MyProject.ProjectName & " is selected and current dataset is " & vbCrLf & _
            MyProject.ProjectCurrentSelectedDB, False)

            frmMyProjectGeneral.TopLevel = False
            frmMyProjectGeneral.Dock = DockStyle.Fill
            frmMyProjectGeneral.Tag = ""

            ' initialize file system windows : 
            frmMyFileSystem.TopLevel = False
            frmMyFileSystem.Dock = DockStyle.Fill
            frmMyFileSystem.Tag = ""

            '' prelocate all the windows into this data management window : 
            frmMyDataGeneral.TopLevel = False
            frmMyDataGeneral.Dock = DockStyle.Fill
            frmMyDataGeneral.Tag = ""

            '' prelocate all the windows into this data management window : 
            frmMyParameterProperty.TopLevel = False
            frmMyParameterProperty.Dock = DockStyle.Fill
            frmMyParameterProperty.Tag = ""

            frmMyPanelParameter.TopLevel = False
            frmMyPanelParameter.Dock = DockStyle.Fill
            frmMyPanelParameter.Tag = ""

            '' prelocate all the windows into this data management window : 
            frmMyLocationProperty.TopLevel = False
            frmMyLocationProperty.Dock = DockStyle.Fill
            frmMyLocationProperty.Tag = ""

            frmMyPanelLocation.TopLevel = False
            frmMyPanelLocation.Dock = DockStyle.Fill
            frmMyPanelLocation.Tag = ""

            '' prelocate all the windows into this data management window : 
            frmMyMakeGroupDate.TopLevel = False
            frmMyMakeGroupDate.Dock = DockStyle.Fill
            frmMyMakeGroupDate.Tag = ""

            '' prelocate all the windows into this data management window : 
            frmMyViewTable.TopLevel = False
            frmMyViewTable.Dock = DockStyle.Fill
            frmMyViewTable.Tag = ""

            frmMyViewQuery.TopLevel = False
            frmMyViewQuery.Dock = DockStyle.Fill
            frmMyViewQuery.Tag = ""


            '''' prelocate all the windows into this data management window : 
            frmMyPanelLimits.TopLevel = False
            frmMyPanelLimits.Dock = DockStyle.Fill
            frmMyPanelLimits.Tag = ""


            frmMyPanelVVL.TopLevel = False
            frmMyPanelVVL.Dock = DockStyle.Fill
            frmMyPanelVVL.Tag = ""
            ' add all the tag variable here not to deal with goofy behavior of the panel control : 
            strEPI_NeedRefresh = "Need Refresh"


            ' The module list is loaded before the combo box is filled. PreLoadShortCut reports
            ' its own errors in a message box, so a failure there does not stop ModDataQA.
            PreLoadShortCut()

            ModDataQA()

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Closing never destroys the window: e.Cancel is set on every path, whether or not anything
    ''' changed or was saved. The instance, its child forms and the remembered tab state therefore
    ''' stay alive, and the window is hidden so it can be shown again as it was.
    ''' </summary>
    Private Sub frmDataMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' need to add the unsaved change saving logic when this window is closing : 
            ' make sure everything is updated without users interactions
            Dim blnNeedSave As Boolean = CheckUpdate()
            If blnNeedSave Then
                Dim intResponse As DialogResult = MessageBox.Show("The graph properties has been changed, do you want to save the change?", _
                g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' Yes only clears the change flag and confirms the save. No leaves the flag set,
                ' so the question comes back at the next close.
                If intResponse = DialogResult.Yes Then

                    ' save all the settings here
                    blnDataSetupChanged = False
                    MessageBox.Show("Setups has been updated.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
            e.Cancel = True
            Me.Hide()
            MyStatus = clsWindowsStatus.WindowsStatus.LoadedandHide

            ' Runs after hiding, so the main form's background is updated once this window is out
            ' of view.
            SetMainFormBackgroundImage()
        Catch ex As System.Exception

        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub



    ''' <summary>
    ''' Makes sure a usable template path exists, then fills aModuleArray from it. Len of Nothing is
    ''' 0 and File.Exists returns False for an empty or missing path, so both tests are harmless
    ''' even though Or evaluates both. When CheckModuleTemplate returns False the method returns
    ''' without populating the list.
    ''' </summary>
    Private Sub PreLoadShortCut()
        Try
            If Len(SelectedShortcutTemplatePath) = 0 Or Not System.IO.File.Exists(SelectedShortcutTemplatePath) Then
                ' correct the template path in the project at the first time
                If Not CheckModuleTemplate(SelectedShortcutTemplatePath, aModuleArray, False) Then Exit Sub
            End If

            PopulateModuleArrayList(SelectedShortcutTemplatePath, aModuleArray)
            Exit Sub

        Catch ex As System.Exception
            ' Err.Description and Err.Number report the caught exception through the Visual Basic
            ' Err object.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The order of these six entries is the index order btnGoDataQA_Click tests, 0 through 5, so
    ''' inserting or reordering an item must be matched there. Index 3, Well Information, is
    ''' preselected.
    ''' </summary>
    Private Sub ModDataQA()

        cboDataQA.Items.Add("Boring Log Entry Form")
        cboDataQA.Items.Add("Lithology Query")
        cboDataQA.Items.Add("Add a New Sample Location")
        cboDataQA.Items.Add("Well Information")
        cboDataQA.Items.Add("Sample Location Information")
        cboDataQA.Items.Add("Boring Log Information")
        cboDataQA.SelectedIndex = 3
    End Sub


#End Region


#Region " Group Information level "


#Region "View Zone"

    ' Parameter Properties 
    Private Sub lnkWhat_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWhat.LinkClicked
        ' Each link handler follows the same pattern: wait cursor, empty pnlData, add one child
        ' form, show it, then record which sub-panel of its tab is open so reselecting the tab
        ' shows it again. Finally restores the cursor whether or not an error occurred.
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyParameterProperty)
            frmMyParameterProperty.Show()

            ' Sub-panel 0 of the parameter tab; TabControl1_SelectedIndexChanged compares against
            ' this exact string.
            strInternalIndexofTabParameter = "tabParameter.0"
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub


    ' User Defined Parameter Groups 
    Private Sub lnkParameter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkParameter.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyPanelParameter)
            frmMyPanelParameter.Show()

            ' Deferred refresh: RefreshMetaParameter marks the Tag when it cannot rebuild the tree
            ' on the spot. Replacing the marker with the current time before rebuilding clears the
            ' request, so later clicks skip the rebuild until the next mark. With Option Strict
            ' Off this compares the Object Tag to the string late-bound.
            If frmMyPanelParameter.Tag = strEPI_NeedRefresh Then
                frmMyPanelParameter.Tag = Now.ToString
                frmMyPanelParameter.RefreshParameterTreeNode(False, True)
            End If
            strInternalIndexofTabParameter = "tabParameter.1"
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub


    ' Box Sample Location Groups 
    Private Sub lnkWhere_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWhere.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyLocationProperty)
            frmMyLocationProperty.Show()

            strInternalIndexofTabLocation = "tabLocation.0"
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ' Box User Defined Locations 
    Private Sub lnkLocation_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLocation.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyPanelLocation)
            frmMyPanelLocation.Show()

            ' Same deferred refresh as the parameter panel, driven by RefreshMetaLocation.
            If frmMyPanelLocation.Tag = strEPI_NeedRefresh Then
                frmMyPanelLocation.Tag = Now.ToString
                frmMyPanelLocation.RefreshLocationTreeNode(False, True)
            End If
            strInternalIndexofTabLocation = "tabLocation.1"
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ' Box User Defined Time Groups 
    Private Sub lnkTime_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTime.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyMakeGroupDate)
            frmMyMakeGroupDate.Show()

            ' The time tab has only sub-panel 1; any other remembered value makes the tab show the
            ' general panel.
            strInternalIndexoftabTime = "tabTime.1"
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub


    ' Internal Table Selector Button 
    Private Sub lnkViewTables_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkViewTables.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyViewTable)
            frmMyViewTable.Show()
            ' When no marker is present, the table view is shown as it was left, without
            ' reloading.
            If frmMyViewTable.Tag = strEPI_NeedRefresh Then
                frmMyViewTable.Tag = Now.ToString
                frmMyViewTable.RefreshWhenDBChanged()
            End If
            strInternalIndexofTabView = "tabView.0"
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ' Stored Queries Button 
    Private Sub lnkViewQueries_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkViewQueries.LinkClicked
        ' Unlike the other links, this one uses no wait cursor and ignores any exception without a
        ' message.
        Try
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyViewQuery)
            frmMyViewQuery.Show()
            strInternalIndexofTabView = "tabView.1"

        Catch ex As Exception

        End Try
    End Sub


#End Region

#Region "OthersTab"

    ''' <summary>
    ''' Returns the unsaved-changes flag; the closing handler uses it to decide whether to ask about
    ''' saving.
    ''' </summary>
    Private Function CheckUpdate() As Boolean
        If blnDataSetupChanged Then
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Runs the database QA/QC. It asks whether the database changed (Cancel aborts, No skips the
    ''' database scan, Yes scans), builds a timestamped log path, prepares the settings and the
    ''' report window, shows it, and records a log item that points at the log file.
    ''' </summary>
    Private Sub lnkQATest_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQATest.LinkClicked
        Try

            Dim blnSkipScanDB As Boolean = False

            ' Introduce the metalog creation 
            Dim intAskDecision As DialogResult = MessageBox.Show("Has the database been changed since last time it was opened?" _
            , g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If intAskDecision = DialogResult.Cancel Then
                Exit Sub
            ElseIf intAskDecision = DialogResult.No Then
                blnSkipScanDB = True
            End If

            Dim strCurrentDateTime As String = FormatNowAsYYYYMMDD_HHMM()
            ' Example: project "Site" with the stamp from FormatNowAsYYYYMMDD_HHMM gives
            ' DirectoryOfMetaLog\Site_<stamp>_QAQC.log. The same path goes into the settings and
            ' into the log item, so both refer to one file.
            Dim strLogFileName As String = MyProject.DirectoryOfMetaLog & "\" & MyProject.ProjectName & "_" & strCurrentDateTime & "_QAQC.log"

            Me.Cursor = Cursors.WaitCursor

            ' auto create the tblData's Fields and RequestTaskBit
            FieldExistsInAccessTableWithAction(MyProject.ProjectCurrentSelectedDB, gTDATA, "systemFlag", "")
            FieldExistsInAccessTableWithAction(MyProject.ProjectCurrentSelectedDB, gTDATA, "QAFlag", "")

            Dim frmReportQAQC As New frmReport(Me)

            ' directly call the DLL function : 
            Dim clsValiTestPublicVariables As New clsPublicVariables
            ' Settings for the QA/QC run: it opens in DLL and QA mode, SkipScanDB carries the
            ' user's answer, and OutsidePredefinedLogFilePath fixes where the log is written.
            With clsValiTestPublicVariables
                .SystemUserName = g_objEpiphinyConfig.DefaultUserName
                .UserSetProjectName = MyProject.ProjectName
                .ApplicationPath = g_strApplPath
                .MyDocumentFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder
                .SystemTempFolder = g_objEpiphinyConfig.DefaultTempFolder
                .ProjectFixedWorkingPath = g_objEpiphinyConfig.DefaultWorkingOnFolder
                .AiFolder = g_objAiFolder
                ' controling the behavior of the valitest
                .OpenAsDll = True
                .OpenAsQA = True
                .ValiTestSimpleReg = EpiphinyReg.SimpleReg
                .OutsideCallerConfigurationTemplate = ""
                .SkipScanDB = blnSkipScanDB
                .LibraryParameterTemplatePath = GetParameterLibrary()
                .LibraryLocationTemplatePath = GetLocationLibrary()
                .WorkLogFolder = MyProject.DirectoryOfMetaLog
                ' new code to control the creation of log file
                .OutsidePredefinedLogFilePath = strLogFileName
            End With

            With frmReportQAQC
                .CurrentWorkingOnDatabasePath = MyProject.ProjectCurrentSelectedDB
                .InputDataTableName = gTDATA
                .KeeptDataExtraFields = False

                ' Type index 0 means a database reached through CurrentWorkingOnDatabasePath
                ' alone; any higher index also needs SelectedDataset filled from the project.
                If MyProject.ProjectCurrentSelectedDBTypeIndex > 0 Then
                    ' EPI-BASED DB, need to re-initialize PATH:
                    InitializeEpiDatasetByEpiProject(.SelectedDataset, MyProject)
                End If

                ' Initialization comes after the path, table and dataset are set. Show is
                ' modeless, so the code below runs right away.
                .OutSideCallToInitializeAll("")
                .Show()
                strInternalIndexofTabOthers = "tabOthers.0"
            End With

            ' The log item is written as soon as the report window is open, not when the QA/QC run
            ' ends.
            Dim objMyLogItem As New clsLogItem
            objMyLogItem.LogType = "Database QA/QC"
            objMyLogItem.LogEvent = "Database QA/QC was performed."
            objMyLogItem.LogLink = "Database QA/QC Log file was saved at: " & strLogFileName
            InsertLogItem(objMyLogItem)
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit, including the early Cancel return, so the cursor is always
            ' restored.
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Shows the limits panel and records it as sub-panel 2 of the Others tab.
    ''' </summary>
    Private Sub lnkLimits_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLimits.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyPanelLimits)
            frmMyPanelLimits.Show()

            strInternalIndexofTabOthers = "tabOthers.2"

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Shows the valid value list panel as sub-panel 1 of the Others tab. Sub-panel 0 is the QA/QC
    ''' report, which opens in its own window, so reselecting Others after it falls through to the
    ''' general panel.
    ''' </summary>
    Private Sub lnkVVL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkVVL.LinkClicked
        Try
            Me.Cursor = Cursors.WaitCursor
            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyPanelVVL)
            frmMyPanelVVL.Show()

            strInternalIndexofTabOthers = "tabOthers.1"

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Treats each new text in txtDataMainTodo as a request. Empty text is ignored, and the Tag
    ''' keeps the last handled text, so setting the same text again does not repeat the work.
    ''' </summary>
    Private Sub txtDataMainTodo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDataMainTodo.TextChanged
        Try
            If Len(txtDataMainTodo.Text) = 0 Then
                Exit Sub
            End If

            If txtDataMainTodo.Tag Is Nothing OrElse txtDataMainTodo.Text <> txtDataMainTodo.Tag.ToString Then
                txtDataMainTodo.Tag = txtDataMainTodo.Text
            Else
                Exit Sub
            End If
            QaWindowRequestTasks()


        Catch ex As System.Exception

        End Try

    End Sub

    ''' <summary>
    ''' Echoes the request to this window's status bar and to the query criteria window. If the text
    ''' contains "ValiTest QA/QC updated", it then reloads the current data and signals that the
    ''' database changed.
    ''' </summary>
    Public Sub QaWindowRequestTasks()
        InsertMessage(txtDataMainTodo.Text)
        ' push all message into query window too : 
        frmMyQueryCriteria.InsertMessage(txtDataMainTodo.Text, False)

        ' InStr returns a 1-based position, or 0 when the text is absent; CompareMethod.Text makes
        ' the match case-insensitive.
        If InStr(txtDataMainTodo.Text, "ValiTest QA/QC updated", CompareMethod.Text) > 0 Then
            ExamDatasetAndLoadupData(True, False, True, True, GlobalCurrentDataTable, Me)
            ' clean the query window
            SendSignal_WhenCurrentDBChanged()
        End If

    End Sub


#End Region


#End Region

#Region " Tab Zone "

    ''' <summary>
    ''' Restores the right child for the newly selected tab. Database and file system always show
    ''' their fixed form; the other tabs switch on the remembered sub-panel string and fall back to
    ''' frmMyDataGeneral with a tab-specific label when nothing has been opened there yet.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try
            If TabControl1.SelectedTab Is tabDatabase Then
                pnlData.Controls.Clear()
                pnlData.Controls.Add(frmMyProjectGeneral)
                frmMyProjectGeneral.Show()
                Exit Sub
            ElseIf TabControl1.SelectedTab Is tabFileSystem Then
                pnlData.Controls.Clear()
                pnlData.Controls.Add(frmMyFileSystem)
                frmMyFileSystem.Show()
                Exit Sub
            End If

            If TabControl1.SelectedTab Is tabParameter Then

                Select Case strInternalIndexofTabParameter

                    Case "tabParameter.0"
                        '' prelocate all the windows into this data management window : 
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyParameterProperty)
                        frmMyParameterProperty.Show()

                    Case "tabParameter.1"
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyPanelParameter)
                        frmMyPanelParameter.Show()
                        ' Pending refresh requests are also honoured when the tab is reselected,
                        ' not only on link clicks.
                        If frmMyPanelParameter.Tag = strEPI_NeedRefresh Then
                            frmMyPanelParameter.Tag = Now.ToString
                            frmMyPanelParameter.RefreshParameterTreeNode(False, True)
                        End If
                    Case Else

                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyDataGeneral)
                        frmMyDataGeneral.GeneralInfo = "Parameter" & vbCrLf & " Group properties changes" & _
                        " are not undoable"
                        frmMyDataGeneral.Show()
                        ' forget about the rest of the functions 
                End Select

                Exit Sub
            ElseIf TabControl1.SelectedTab Is tabLocation Then
                Select Case strInternalIndexofTabLocation
                    Case "tabLocation.0"
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyLocationProperty)
                        frmMyLocationProperty.Show()
                    Case "tabLocation.1"
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyPanelLocation)
                        frmMyPanelLocation.Show()
                        If frmMyPanelLocation.Tag = strEPI_NeedRefresh Then
                            frmMyPanelLocation.Tag = Now.ToString
                            frmMyPanelLocation.RefreshLocationTreeNode(False, True)
                        End If

                    Case Else
                        ' general data info : 

                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyDataGeneral)
                        frmMyDataGeneral.GeneralInfo = "Location"
                        frmMyDataGeneral.Show()

                        ' forget about the rest of the functions 
                End Select

                Exit Sub
            ElseIf TabControl1.SelectedTab Is tabTime Then
                Select Case strInternalIndexoftabTime
                    Case "tabTime.1"
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyMakeGroupDate)
                        frmMyMakeGroupDate.Show()


                    Case Else
                        ' general data info : 

                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyDataGeneral)
                        frmMyDataGeneral.GeneralInfo = "Time Group"
                        frmMyDataGeneral.Show()

                        ' forget about the rest of the functions 
                End Select


                Exit Sub
            ElseIf TabControl1.SelectedTab Is tabView Then
                Select Case strInternalIndexofTabView
                    Case "tabView.0"
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyViewTable)
                        frmMyViewTable.Show()


                    Case "tabView.1"
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyViewQuery)
                        frmMyViewQuery.Show()

                    ' tabView.2 leaves pnlData untouched, so whatever the previous tab displayed
                    ' stays visible.
                    Case "tabView.2"

                        ' forget about the rest of the functions 

                    Case Else
                        ' general data info : 

                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyDataGeneral)
                        frmMyDataGeneral.GeneralInfo = "Data View"
                        frmMyDataGeneral.Show()


                End Select


                Exit Sub
            ElseIf TabControl1.SelectedTab Is tabOthers Then
                Select Case strInternalIndexofTabOthers
                    Case "tabOthers.1"
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyPanelVVL)
                        frmMyPanelVVL.Show()

                    Case "tabOthers.2"
                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyPanelLimits)
                        frmMyPanelLimits.Show()

                    Case Else
                        ' general data info : 

                        pnlData.Controls.Clear()
                        pnlData.Controls.Add(frmMyDataGeneral)
                        frmMyDataGeneral.GeneralInfo = "Others"
                        frmMyDataGeneral.Show()

                        ' forget about the rest of the functions 
                End Select


                Exit Sub
            End If

        Catch ex As System.Exception

        End Try
    End Sub

#End Region


#Region " Status Bar Zone "


    ' handle the followings call
    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        CopyAllMesgs()
    End Sub


    ''' <summary>
    ''' Joins all non-empty slots in array order, slot 0 to 19, which after wrapping is not
    ''' oldest-first, each preceded by a line break. The text is copied to the clipboard, then
    ''' written to tempInsLog.txt in the metalog directory and opened with the file's associated
    ''' program.
    ''' </summary>
    Private Sub CopyAllMesgs()
        Try
            Dim intCounter As Integer
            Dim strTempMSg As String = ""

            For intCounter = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(intCounter)) > 0 Then
                    strTempMSg = strTempMSg & vbCrLf & strAllMsgs(intCounter)
                End If
            Next intCounter
            ' copy the message to system clip board
            Clipboard.SetDataObject(strTempMSg)

            Dim strTempFile As String = MyProject.DirectoryOfMetaLog & "\tempInsLog.txt"
            ' File errors are swallowed here, so the clipboard copy above still stands if writing
            ' or opening the file fails.
            Try
                If System.IO.File.Exists(strTempFile) Then
                    System.IO.File.Delete(strTempFile)
                End If
                ' False overwrites, and the Delete above has already removed any old copy;
                ' Encoding.Unicode writes the text as UTF-16.
                Dim swriter As New System.IO.StreamWriter(strTempFile, False, System.Text.Encoding.Unicode)
                swriter.Write(strTempMSg)
                swriter.Close()
                System.Diagnostics.Process.Start(strTempFile)
            Catch ex As System.Exception

            End Try

        Catch ex As System.Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub


    ''' <summary>
    ''' Status bar clicks: Back and Next step through the buffer, the end and front panels open the
    ''' context menu at the click point, and the message panel steps according to which half of the
    ''' bar was clicked.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try

            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then

                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then

                ' Example: on a 400-pixel bar, X = 250 is past 200 and shows the next message,
                ' while X = 150 shows the previous one.
                If e.X > StatusBar1.Width / 2 Then
                    ShowNextMessage()
                Else
                    ShowLastMessage()
                End If

                ' A double click also copies the whole buffer, after the step above has already
                ' run.
                If e.Clicks = 2 Then
                    CopyAllMesgs()
                End If

                ' A right click copies only the message currently shown.
                If e.Button = MouseButtons.Right Then
                    ' need to copy the message to clip board then : 
                    ' enable the copy function 
                    Clipboard.SetDataObject(stpMessage.Text)

                End If
            ElseIf e.StatusBarPanel Is stpFront Then

                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
            End If

        Catch ex As System.Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes a message into the 20-slot ring strAllMsgs, shows it on stpMessage and makes it the
    ''' current slot for Back and Next. Errors get a running "Error (n): " prefix; any exception is
    ''' ignored.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, Optional ByVal blnIsItAError As Boolean = False)

        Try
            If intAllMsgCount > UBound(strAllMsgs) Then

                ' Wrap once the count passes 19: count 20 becomes 20 Mod 19 - 1 = 1 - 1 = 0, so
                ' writing restarts at slot 0 and overwrites the oldest entry.
                intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
            End If
            If blnIsItAError Then
                intErrMsgCount = intErrMsgCount + 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If

            ' update the message 
            stpMessage.Text = strAllMsgs(intAllMsgCount)

            ' update message index too
            intMsgIndex = intAllMsgCount

            intAllMsgCount = intAllMsgCount + 1

        Catch ex As System.Exception
        End Try
    End Sub


    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 19. An empty or Nothing slot stops the move, so
    ''' before 20 messages exist, stepping back from slot 0 does nothing; the current index changes
    ''' only when a message is shown.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try

            Dim intTempIndex As Integer = intMsgIndex
            If intTempIndex = 0 Then
                intTempIndex = UBound(strAllMsgs)
            Else
                intTempIndex = intTempIndex - 1
            End If

            If strAllMsgs(intTempIndex) Is Nothing OrElse Len(strAllMsgs(intTempIndex)) = 0 Then
                Exit Sub
            Else
                stpMessage.Text() = strAllMsgs(intTempIndex)
                intMsgIndex = intTempIndex
            End If

        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Steps forward one slot, wrapping from 19 to 0. Like ShowLastMessage it stays put when the
    ''' target slot is empty, which holds it at the newest message until the ring has filled.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try

            Dim intTempIndex As Integer = intMsgIndex
            If intTempIndex = UBound(strAllMsgs) Then
                intTempIndex = 0
            Else
                intTempIndex = intTempIndex + 1
            End If

            If strAllMsgs(intTempIndex) Is Nothing OrElse Len(strAllMsgs(intTempIndex)) = 0 Then
                Exit Sub
            Else
                stpMessage.Text() = strAllMsgs(intTempIndex)
                intMsgIndex = intTempIndex
            End If


        Catch ex As System.Exception
        End Try
    End Sub

#End Region

#Region " Public Subroutine Zone "

    ''' <summary>
    ''' Called when location metadata changes. The tree is rebuilt at once only when this window is
    ''' active, on the location tab, with the user-defined locations panel open; otherwise the
    ''' panel's Tag gets the marker and the rebuild happens on the next visit through lnkLocation or
    ''' the tab.
    ''' </summary>
    Public Sub RefreshMetaLocation()
        Try

            ' need to reload the pane as well : 
            If MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive AndAlso TabControl1.SelectedTab Is tabLocation _
            AndAlso strInternalIndexofTabLocation = "tabLocation.1" Then
                pnlData.Controls.Clear()
                pnlData.Controls.Add(frmMyPanelLocation)
                frmMyPanelLocation.Show()
                frmMyPanelLocation.RefreshLocationTreeNode(False, True)
            Else
                frmMyPanelLocation.Tag = strEPI_NeedRefresh
            End If
        Catch ex As System.Exception

        End Try
    End Sub



    ''' <summary>
    ''' Parameter counterpart of RefreshMetaLocation, with the same immediate-or-deferred rule for
    ''' the parameter tree.
    ''' </summary>
    Public Sub RefreshMetaParameter()
        ' TabParameter
        Try

            ' need to reload the pane as well : 
            If MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive AndAlso TabControl1.SelectedTab Is tabParameter _
            AndAlso strInternalIndexofTabParameter = "tabParameter.1" Then
                pnlData.Controls.Clear()
                pnlData.Controls.Add(frmMyPanelParameter)
                frmMyPanelParameter.Show()
                frmMyPanelParameter.RefreshParameterTreeNode(False, True)
            Else
                frmMyPanelParameter.Tag = strEPI_NeedRefresh
            End If
        Catch ex As System.Exception

        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the table view only when it is visible on the view tab; unlike the two methods
    ''' above, it sets no refresh marker otherwise.
    ''' </summary>
    Public Sub RefreshDBView()
        Try
            If MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive AndAlso TabControl1.SelectedTab Is tabView _
            AndAlso strInternalIndexofTabView = "tabView.0" Then
                pnlData.Controls.Clear()
                pnlData.Controls.Add(frmMyViewTable)
                frmMyViewTable.Show()
                frmMyViewTable.RefreshWhenDBChanged()
            End If

        Catch ex As System.Exception

        End Try
    End Sub


    ' future changes, if user is working with metalocation for instance, and whenever user is making changes to hte DB, need to inform all parameters windows to cancel their node selection. 
    Public Sub CleanClipboardWindow(ByVal intGivenCallerIndex As Integer, ByVal blnGivenUserRequestRefresh As Boolean)
        ' Routes a reset request to the child that owns the clipboard window: 0 for parameters, 1
        ' for locations, 2 for the valid value list's first reset, and any other value, negative
        ' included, for its other reset. The flag is passed through unchanged.
        Try
            Select Case intGivenCallerIndex
                Case 0
                    ' clean all the option in parameter window 
                    frmMyPanelParameter.ResetClipboardWindows(blnGivenUserRequestRefresh)

                Case 1
                    ' clean up the location window 
                    frmMyPanelLocation.ResetClipboardWindows(blnGivenUserRequestRefresh)

                Case 2
                    ' reset the clipboard window here
                    frmMyPanelVVL.ResetClipboardWindows1(blnGivenUserRequestRefresh)
                Case Else
                    ' reset the clipboard window here
                    frmMyPanelVVL.ResetClipboardWindowsN(blnGivenUserRequestRefresh)
            End Select
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


#Region " Database Tab Zone "
    ''' <summary>
    ''' Shows the project general form and marks the link visited; errors are ignored silently.
    ''' </summary>
    Private Sub lnklblAllDBs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblAllDBs.LinkClicked
        Try

            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyProjectGeneral)
            frmMyProjectGeneral.Show()
            lnklblAllDBs.LinkVisited = True

        Catch ex As System.Exception

        End Try
    End Sub
#End Region

#Region " FileSystem Tab Zone "
    ''' <summary>
    ''' Shows the file system form, the same one the file system tab shows, and marks the link
    ''' visited.
    ''' </summary>
    Private Sub lnkFileSystem_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFileSystem.LinkClicked
        Try


            pnlData.Controls.Clear()
            pnlData.Controls.Add(frmMyFileSystem)
            frmMyFileSystem.Show()
            lnkFileSystem.LinkVisited = True

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a modal dialog for the combo selection. Indexes 0 to 2 open dedicated forms and return
    ''' before any dataset is built. Indexes 3 to 5 open frmGenericDataChecker on one table with its
    ''' key field, passing the database path for type index 0 and the project dataset otherwise. Any
    ''' other index, such as -1 with nothing selected, opens no dialog.
    ''' </summary>
    Private Sub btnGoDataQA_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGoDataQA.Click
        Try
            If cboDataQA.SelectedIndex = 0 Then
                Dim frmLocal As New frmGemsGeology
                frmLocal.ShowDialog()
                Exit Sub
            End If
            If cboDataQA.SelectedIndex = 1 Then
                Dim frmLocal As New frmGemsLithologyQuery
                frmLocal.ShowDialog()
                Exit Sub
            End If
            If cboDataQA.SelectedIndex = 2 Then
                Dim frmLocal As New frmGemsAddNewLocation
                frmLocal.ShowDialog()
                Exit Sub
            End If
            ' Built for every index from 3 on, but handed to the checker only when the project's
            ' database type index is not 0.
            Dim objEpiDataset1 As New clsEpiphinyDataset
            InitializeEpiDatasetByEpiProject(objEpiDataset1, MyProject)

            If cboDataQA.SelectedIndex = 3 Then
                Dim frmLocal As New frmGenericDataChecker
                If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
                    frmLocal.CurrentWorkingOnDatabasePath = MyProject.ProjectCurrentSelectedDB
                Else
                    ' need to create a new variable to temporary assigned to this dataset
                    frmLocal.SelectedDataset = objEpiDataset1
                End If

                ' Well information: table tWell keyed by SiteID.
                frmLocal.InputDataTableName = "tWell"
                frmLocal.FieldAsPrimaryKey = "SiteID"
                frmLocal.MemoToSave = ""
                frmLocal.ShowDialog()
                Exit Sub
            End If


            If cboDataQA.SelectedIndex = 4 Then

                Dim frmLocal As New frmGenericDataChecker
                If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
                    frmLocal.CurrentWorkingOnDatabasePath = MyProject.ProjectCurrentSelectedDB
                Else
                    ' need to create a new variable to temporary assigned to this dataset
                    frmLocal.SelectedDataset = objEpiDataset1
                End If
                frmLocal.InputDataTableName = gTLOCATION
                ' The key field is element 1 of the translated reserved location field names.
                frmLocal.FieldAsPrimaryKey = astrReservedFieldTranslated_tblLocation(1)
                frmLocal.MemoToSave = ""
                frmLocal.ShowDialog()
                Exit Sub
            End If


            If cboDataQA.SelectedIndex = 5 Then
                Dim frmLocal As New frmGenericDataChecker

                If MyProject.ProjectCurrentSelectedDBTypeIndex = 0 Then
                    frmLocal.CurrentWorkingOnDatabasePath = MyProject.ProjectCurrentSelectedDB
                Else
                    frmLocal.SelectedDataset = objEpiDataset1

                End If
                frmLocal.InputDataTableName = gTLAYER
                ' This assignment replaces gTLAYER from the line above, so the checker opens
                ' tBoringLog.
                frmLocal.InputDataTableName = "tBoringLog"
                frmLocal.FieldAsPrimaryKey = astrReservedFieldTranslated_tblLayer(1)
                frmLocal.MemoToSave = ""
                frmLocal.ShowDialog()
                Exit Sub

            End If


        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
End Namespace
