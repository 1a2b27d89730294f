' Hosts a project window whose central panel shows one of five child forms at a time, chosen
' through link labels grouped under three tabs. Each child form is created once with the window
' and kept for its whole life. Each link click swaps the panel's content and records a selection
' string for its tab. A tab change reads that string back to restore the panel. Closing only hides
' the window, so the children and their state survive. The status bar keeps a 20-slot ring of
' recent messages that its Back and Next panels step through.
Option Strict Off
Option Explicit On

#Region "Imports"
Imports ADODB
#End Region

Namespace EPIPHINY
Public Class frmProjectMain
    Inherits System.Windows.Forms.Form

#Region "Class elements"
    ''' <summary>
    ''' The five child forms are built once, together with this window. The handlers below only swap
    ''' them in and out of pnlProject, so whatever each one has loaded or typed stays in place
    ''' between switches.
    ''' </summary>
    Dim frmMyProjectGeneral As New frmProjectPanelGeneral
    Dim frmMyContacts As New frmProjectPanelContacts
    Dim frmMyFileSystem As New frmProjectPanelFileSystem
    Dim frmMyLog As New frmProjectPaneLog
    Dim frmMyEmpty As New frmProjectPanelEmpty

    ''' <summary>
    ''' Each tab has its own selection string, in the form "tab name.link number", set by that tab's
    ''' link handlers. TabControl1_SelectedIndexChanged reads it back. An empty string means nothing
    ''' has been picked since load or since RefreshDBtab.
    ''' </summary>
    Public strInternalIndexofTab0 As String = ""
    Public strInternalIndexofTab1 As String = ""
    Public strInternalIndexofTab2 As String = ""

    ''' <summary>
    ''' Holds the window's state for outside callers: NotLoaded from the constructor, and
    ''' LoadedandHide once the window has been closed and hidden.
    ''' </summary>
    Private m_stauts As clsWindowsStatus.WindowsStatus

    Private strProjectPortalURL As String = "https://www.teamsite.example/"
#End Region

#Region "Properties"
    '-----------------------------------------------------------------
    'Get the sub window -Project
    '-----------------------------------------------------------------
    Public ReadOnly Property SubFormProjectGeneral() As frmProjectPanelGeneral
        Get
            ' Gives callers the live General child form, not a copy, so they can act on the panel
            ' this window shows.
            SubFormProjectGeneral = frmMyProjectGeneral
        End Get
    End Property

    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            MyStatus = m_stauts
        End Get
        Set(ByVal Value As clsWindowsStatus.WindowsStatus)
            m_stauts = Value
        End Set
    End Property
#End Region

#Region "Constructor and Destructor"

    Public Sub New()

        ' The status is set after InitializeComponent, so the form starts as NotLoaded until the
        ' close handler changes it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Set up initial stauts
        MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded

    End Sub

#End Region

#Region "Project Event Handlers"
    Private Sub frmProject_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the expiration check returns False, End stops the whole application at once. No other
        ' form is shown and no Closing handlers run.
        Try
            'Check expiration info
            If SystemExpirationCheck("", False, False, True) = False Then
                End
            End If

            'Open the log file
            InitializeEpiLog()

            'Sub form - General project
            Me.frmMyProjectGeneral.TopLevel = False
            ' A Form must have TopLevel set to False before it can be added to another control's
            ' Controls collection; otherwise Windows Forms throws. Dock Fill then sizes the child
            ' to the panel. The same two steps are repeated for every child.
            Me.frmMyProjectGeneral.Dock = DockStyle.Fill

            Me.frmMyContacts.TopLevel = False
            Me.frmMyContacts.Dock = DockStyle.Fill

            Me.frmMyFileSystem.TopLevel = False
            Me.frmMyFileSystem.Dock = DockStyle.Fill

            Me.frmMyLog.TopLevel = False
            Me.frmMyLog.Dock = DockStyle.Fill

            Me.frmMyEmpty.TopLevel = False
            Me.frmMyEmpty.Dock = DockStyle.Fill

            ' Clearing only detaches the previous child from the panel; it stays alive in its
            ' field and can be added back later. The General form is the starting view, so the DB
            ' tab's string is set to match.
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyProjectGeneral)

            Me.strInternalIndexofTab0 = "tabDB.0"
            ' Children start hidden, so Show is needed after adding one to the panel or the panel
            ' stays blank. Every swap below repeats the pattern Clear, Add, Show.
            frmMyProjectGeneral.Show()

            'Show the project template
            Me.InsertMessage(modSystem.MyProject.ProjectTemplatePath, False)
        Catch ex As Exception
            ' Inside a Catch block the VB Err object reflects the caught exception, so its
            ' description and number describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The window is never really closed. Cancelling the close and hiding it keeps the child forms
    ''' and the message ring for the next time the window is shown.
    ''' </summary>
    Private Sub frmProject_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            Dim bolIsTheProjectChanged As Boolean = False
            If bolIsTheProjectChanged Then
                Dim dlgResponse As DialogResult = MessageBox.Show("The project properties has been changed, do you want to save the change?", _
                        g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlgResponse = DialogResult.Yes Then
                    MessageBox.Show("Setups has been updated.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    'Don't save
                End If
            End If

            'Hide the project window
            e.Cancel = True
            Me.Hide()
            ' The status is set to LoadedandHide before SetMainFormBackgroundImage, so that call
            ' already sees the window as hidden.
            Me.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandHide
            SetMainFormBackgroundImage()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Pannel Event Handlers - Tab A"
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' This goes through frmProject_Closing, so the button hides the window rather than
        ' disposing it.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Link A.0 goes back to the General child form. Marking the link visited changes its colour
    ''' and nothing else.
    ''' </summary>
    Private Sub lnklblAllDBs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblAllDBs.LinkClicked
        Try
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyProjectGeneral)
            Me.frmMyProjectGeneral.Show()
            Me.strInternalIndexofTab0 = "tabDB.0"

            Me.lnklblAllDBs.LinkVisited = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Link A.1 shows the placeholder child in the panel and sends the portal to the shared help
    ''' window. The help window gets a clickable link plus a page rendered from strProjectPortalURL,
    ''' and is then brought to the front.
    ''' </summary>
    Private Sub lnklblProjectPortal_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblProjectPortal.LinkClicked
        Try
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyEmpty)
            Me.frmMyEmpty.Show()
            Me.strInternalIndexofTab0 = "tabDB.1"

            Me.lnklblProjectPortal.LinkVisited = True


            g_frmMyInstantHelp.Show()
            g_frmMyInstantHelp.InsertClickableURL("www.teamsite.example/login.aspx", "Project_Portal")
            g_frmMyInstantHelp.DisplayHtml(strProjectPortalURL)
            g_frmMyInstantHelp.Focus()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Link A.2 only shows the placeholder child and records it for the DB tab.
    ''' </summary>
    Private Sub lnklblUserOnline_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblUserOnline.LinkClicked
        Try
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyEmpty)
            Me.frmMyEmpty.Show()
            Me.strInternalIndexofTab0 = "tabDB.2"

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Pannel Event Handlers - Tab B"
    ''' <summary>
    ''' Link B.0 shows the placeholder child for the Project tab.
    ''' </summary>
    Private Sub lnkFacility_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFacility.LinkClicked
        Try
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyEmpty)
            Me.frmMyEmpty.Show()
            Me.strInternalIndexofTab1 = "tabProject.0"
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Link B.1 points the contacts child at Contact.xml in the project's metadata UI directory.
    ''' The path is set on every click, so a project whose directory has changed is read from the
    ''' new place.
    ''' </summary>
    Private Sub lnkWho_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWho.LinkClicked
        Try
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyContacts)

            'Read the project contact XML list
            Me.frmMyContacts.ContactListPath = modSystem.MyProject.DirectoryOfMetaUI & "\Contact.xml"

            Me.frmMyContacts.Show()
            Me.strInternalIndexofTab1 = "tabProject.1"

            Me.lnkWho.LinkVisited = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Link B.2 shows the log child; any failure is reported in a message box, unlike the silent
    ''' handlers above.
    ''' </summary>
    Private Sub lnklblLog_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblLog.LinkClicked
        Try
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyLog)
            Me.frmMyLog.Show()
            Me.strInternalIndexofTab1 = "tabProject.2"

            Me.lnklblLog.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Pannel Event Handlers - Tab C"
    ''' <summary>
    ''' Link C.0 is the only File tab link, and it shows the file-system child. The tabFileSystem.1
    ''' and .2 cases in the tab handler are never reached through these handlers.
    ''' </summary>
    Private Sub lnkFileSystem_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFileSystem.LinkClicked
        Try
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyFileSystem)
            Me.frmMyFileSystem.Show()
            Me.strInternalIndexofTab2 = "tabFileSystem.0"

            Me.lnkFileSystem.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Pannel Event Handlers - Moule A1"
    ''' <summary>
    ''' Opens a modal web-exchange dialog for the template type chosen in cboTemplate. If nothing is
    ''' selected, SelectedItem is Nothing and ToString throws; the outer Catch reports that. A value
    ''' outside the six cases does nothing.
    ''' </summary>
    Private Sub lnklblFTP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnklblFTP.LinkClicked
        Try
            'Select case the template we see now
            Select Case Me.cboTemplate.SelectedItem.ToString()
                Case "Project"
                    ' Dispose is called by hand because a form shown with ShowDialog is not
                    ' disposed when it closes. Each inner Try turns a failure into a warning that
                    ' names the template type.
                    Dim frmProjectWebMg As New frmProjectWebMg
                    Try
                        frmProjectWebMg.ShowDialog()
                        frmProjectWebMg.Dispose()
                    Catch exDialog As Exception
                        MessageBox.Show("Can't open Project Template web exchange window.", _
                        "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                Case "Dataset"
                    Try
                        Dim frmDataWebMg As New frmDataWebMg
                        frmDataWebMg.ShowDialog()
                        frmDataWebMg.Dispose()
                    Catch exDialog As Exception
                        MessageBox.Show("Can't open Dataset Template web exchange window.", _
                       "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                Case "Query"
                    Dim frmQueryWebMg As New frmQueryWebMg
                    Try
                        frmQueryWebMg.ShowDialog()
                        frmQueryWebMg.Dispose()
                    Catch exDialog As Exception
                        MessageBox.Show("Can't open Query Template web exchange window.", _
                        "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                Case "Graph"
                    Dim frmGraphWebMg As New frmGraphWebMg
                    Try
                        frmGraphWebMg.ShowDialog()
                        frmGraphWebMg.Dispose()
                    Catch exDialog As Exception
                        MessageBox.Show("Can't open Graph Template web exchange window.", _
                        "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                Case "Report"
                    Dim frmReportWebMg As New frmReportWebMg
                    Try
                        frmReportWebMg.ShowDialog()
                        frmReportWebMg.Dispose()
                    Catch exDialog As Exception
                        MessageBox.Show("Can't open Report Template web exchange window.", _
                        "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
                Case "Module"
                    Dim frmModuleWebMg As New frmModuleWebMg
                    Try
                        frmModuleWebMg.ShowDialog()
                        frmModuleWebMg.Dispose()
                    Catch exDialog As Exception
                        MessageBox.Show("Can't open Module Template web exchange window.", _
                        "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End Try
            End Select
            Exit Sub
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "TabControl1 - Implementation"
    ''' <summary>
    ''' Rebuilds the panel from the selection string of the tab now in front. Example: with
    ''' strInternalIndexofTab1 = "tabProject.1", moving to the Project tab shows the contacts child
    ''' and reloads its list path. If the string is empty, as after RefreshDBtab, the DB and File
    ''' tabs match no case and leave the panel as it was. The Project tab falls to Case Else and
    ''' shows the placeholder.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If Me.TabControl1.SelectedTab Is Me.tabDB Then
            Select Case Me.strInternalIndexofTab0
                Case "tabDB.0"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyProjectGeneral)
                    Me.frmMyProjectGeneral.Show()
                Case "tabDB.1"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyEmpty)
                    Me.frmMyEmpty.Show()
                Case "tabDB.2"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyEmpty)
                    Me.frmMyEmpty.Show()
            End Select
        ElseIf Me.TabControl1.SelectedTab Is Me.tabProject Then
            Select Case Me.strInternalIndexofTab1
                Case "tabProject.0"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyEmpty)
                    Me.frmMyEmpty.Show()
                Case "tabProject.1"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyContacts)
                    Me.frmMyContacts.ContactListPath = modSystem.MyProject.DirectoryOfMetaUI & "\Contact.xml"
                    Me.frmMyContacts.Show()
                Case "tabProject.2"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyLog)
                    Me.frmMyLog.Show()
                Case Else
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyEmpty)
                    Me.frmMyEmpty.Show()
            End Select
        ElseIf Me.TabControl1.SelectedTab Is Me.tabFile Then
            Select Case Me.strInternalIndexofTab2
                Case "tabFileSystem.0"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyFileSystem)
                    Me.frmMyFileSystem.Show()
                Case "tabFileSystem.1"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyEmpty)
                    Me.frmMyEmpty.Show()
                Case "tabFileSystem.2"
                    Me.pnlProject.Controls.Clear()
                    Me.pnlProject.Controls.Add(Me.frmMyEmpty)
                    Me.frmMyEmpty.Show()
            End Select
        End If
    End Sub

#End Region

#Region "Refresh Dataset"

    ''' <summary>
    ''' Brings the window back to the General view on the first tab and clears all three selection
    ''' strings. The tree is then rebuilt from the metadata dataset and the loaded dataset is
    ''' checked against GlobalCurrentDataTable.
    ''' </summary>
    Public Sub RefreshDBtab()
        Try
            ' If the index actually changes, this assignment runs TabControl1_SelectedIndexChanged
            ' with the old strings. That is harmless, because the next lines set the panel to
            ' General anyway.
            Me.TabControl1.SelectedIndex = 0
            Me.pnlProject.Controls.Clear()
            Me.pnlProject.Controls.Add(Me.frmMyProjectGeneral)
            Me.frmMyProjectGeneral.Show()

            Me.strInternalIndexofTab0 = ""
            Me.strInternalIndexofTab1 = ""
            Me.strInternalIndexofTab2 = ""

            'Let's refresh the database tree
            Me.frmMyProjectGeneral.ReadMetaDataSetInfoAndPopulateTreeView()

            ' This runs after the tree is refreshed, with this form passed in. The Finally block
            ' then restores the default cursor even when a step fails.
            ExamDatasetAndLoadupData(True, False, True, True, GlobalCurrentDataTable, Me) 'Exam the loaded Metadata Dataset
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#Region "Status Bar"
    ''' <summary>
    ''' Back and Next move through the message ring. Clicking the message panel opens the help
    ''' window with the project template path as a clickable file path. The End and Front panels do
    ''' nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then

                Me.ShowLastMessage()

            ElseIf e.StatusBarPanel Is stpNext Then

                Me.ShowNextMessage()

            ElseIf e.StatusBarPanel Is stpEnd Then

                'Do nothing, waiting to take your command

            ElseIf e.StatusBarPanel Is stpMessage Then

                g_frmMyInstantHelp.Show()
                g_frmMyInstantHelp.InsertClickableFilePath(modSystem.MyProject.ProjectTemplatePath)

                g_frmMyInstantHelp.Focus()

            ElseIf e.StatusBarPanel Is stpFront Then

            End If
        Catch ex As Exception
        End Try
    End Sub

    '***********************************************************************************
    'Procedure: InsertMessage()
    'Purpose: Insert a message
    'Creation Date: 03/98
    'Modified:
    '***********************************************************************************
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Writes a message into the next ring slot, shows it in stpMessage, and makes it the
        ' current slot for Back and Next. Error messages get a numbered "Error (n): " prefix from
        ' intErrMsgCount.
        Dim strMsg As String
        Try

            'Update the index
            If intAllMsgCount > UBound(strAllMsgs) Then
                'make sure that we don't overflow  
                intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
            End If

            If blnIsItAError = True Then
                intErrMsgCount += 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If
            Me.stpMessage.Text = strAllMsgs(intAllMsgCount)
            intMsgIndex = intAllMsgCount
            intAllMsgCount += 1 'update the index

        Catch ex As Exception
        End Try
    End Sub

    '***********************************************************************************
    'Procedure: ShowLastMessage()
    'Purpose: Show last message
    'Creation Date: 03/98
    'Modified:
    '***********************************************************************************
    Private Sub ShowLastMessage()
        ' Steps back one slot and wraps from 0 to 19. A slot that is Nothing or empty is skipped
        ' and intMsgIndex is left as it was. Example: after three messages in slots 0 to 2, Back
        ' from 0 looks at empty slot 19 and changes nothing.
        Dim intNewIndex As Integer
        Try
            intNewIndex = intMsgIndex
            If intNewIndex = 0 Then
                intNewIndex = UBound(strAllMsgs)
            Else
                intNewIndex = intNewIndex - 1
            End If
            If Not strAllMsgs(intNewIndex) Is Nothing AndAlso Len(strAllMsgs(intNewIndex)) <> 0 Then
                Me.stpMessage.Text = strAllMsgs(intNewIndex)
                intMsgIndex = intNewIndex
            End If

        Catch ex As Exception
        End Try
    End Sub

    '***********************************************************************************
    'Procedure: ShowNextMessage()
    'Purpose: Show next message
    'Creation Date: 03/98
    'Modified:
    '***********************************************************************************
    Private Sub ShowNextMessage()
        ' Steps forward one slot and wraps from 19 to 0, with the same empty-slot rule. Until the
        ' ring has wrapped once, Next from the newest message lands on an empty slot and stays
        ' put.
        Dim intNewIndex As Integer
        Try
            intNewIndex = intMsgIndex
            If intNewIndex = UBound(strAllMsgs) Then
                intNewIndex = 0
            Else
                intNewIndex = intNewIndex + 1
            End If
            If Not strAllMsgs(intNewIndex) Is Nothing AndAlso Len(strAllMsgs(intNewIndex)) <> 0 Then
                Me.stpMessage.Text = strAllMsgs(intNewIndex)
                intMsgIndex = intNewIndex
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Utilities"
    ''' <summary>
    ''' Shows the ErrorProvider icon beside the status bar with the given text as its tooltip.
    ''' Passing an empty string removes the icon.
    ''' </summary>
    Public Sub FlashErrorIcon(ByVal strGivenMsg As String)
        Try
            Me.ErrorProvider1.SetError(Me.StatusBar1, strGivenMsg)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Variables"
    Private strMsg As String
    Private strTitle As String
    Private diaResponse As DialogResult
    ''' <summary>
    ''' The array's upper bound is 19, giving 20 slots, 0 through 19. InsertMessage, ShowLastMessage
    ''' and ShowNextMessage all wrap against UBound, so resizing the array keeps them consistent.
    ''' </summary>
    Private strAllMsgs(19) As String

    ' Error message count for locating error messages in log file
    Private intErrMsgCount As Integer

    ''' <summary>
    ''' intAllMsgCount is the slot the next InsertMessage will write. intMsgIndex is the slot
    ''' currently shown, and Back and Next move only that one.
    ''' </summary>
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer
#End Region

End Class
End Namespace
