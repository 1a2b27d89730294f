' Edits a list of news items kept in an XML file as rows of an EpiphinyWebNews table.
' LoadUpWebNews turns the rows into clsEpiphinyWebNews objects in aWebNews, intGlobalCurrentIndex
' picks the one shown, DisplayWebNews copies it into the controls and ReadNewsFromInput copies the
' controls back into an item. SaveWebNews rebuilds the table from the list and overwrites the file
' at g_strLocalWebNewsPath, which Load sets and Open can change. Edits on screen reach an item
' only through ReadNewsFromInput, so every save path calls it first. A ring of 20 status messages
' lets the user page back and forth through recent notices.
Option Compare Text
Option Explicit On

Imports System.IO
Imports System.Xml
Imports System.ComponentModel

Public Class frmCreateNews
    Inherits System.Windows.Forms.Form

#Region "Global Variables"

    ''' <summary>
    ''' Read in Load, Refresh, Open, OK and the two ID double-click handlers. It must be set before
    ''' the form loads for Load to disable Add, Remove and Save and hide Cancel; when True, OK
    ''' closes without saving and the ID cannot be regenerated.
    ''' </summary>
    Public Property OpenAsAppendOnly() As Boolean
        Get
            OpenAsAppendOnly = m_blnOpenAsAppendOnly
        End Get
        Set(ByVal Value As Boolean)
            m_blnOpenAsAppendOnly = Value
        End Set
    End Property

#End Region

    Private m_blnOpenAsAppendOnly As Boolean
    ''' <summary>
    ''' Ring of 20 recent status messages, slots 0 to 19; slots never written stay Nothing and stop
    ''' Back and Next paging.
    ''' </summary>
    Private strAllMsgs(19) As String     'StatusBar
    ''' <summary>
    ''' Counts error messages since the form opened and numbers their "Error (n)" prefix; nothing
    ''' here resets it.
    ''' </summary>
    Private intErrMsgCount As Integer     'StatusBar
    ''' <summary>
    ''' Slot InsertMessage writes next; it wraps from 20 back to 0.
    ''' </summary>
    Private intAllMsgCount As Integer    'StatusBar
    ''' <summary>
    ''' Slot currently shown in stpMessage, moved by the Back and Next panels.
    ''' </summary>
    Private intMsgIndex As Integer       'StatusBar

    ''' <summary>
    ''' Holds clsEpiphinyWebNews items, read late-bound through Item.
    ''' </summary>
    Private aWebNews As New ArrayList

    ''' <summary>
    ''' Index in aWebNews of the item shown in the controls, or -1 when none is selected; every
    ''' Item(intGlobalCurrentIndex) read relies on it being in range.
    ''' </summary>
    Private intGlobalCurrentIndex As Integer

    ''' <summary>
    ''' When False, closing skips the save prompt. It becomes True only at the end of a Load that
    ''' did not throw; Cancel, and OK after its save, clear it before closing.
    ''' </summary>
    Private blnAskBeforeQuit As Boolean

#Region "Form Event Block"
    Private Sub frmCreateNews_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set default system folder paths if necessary
        Try
            ' The news file is reset to WebNews.xml beside the executable each time the form
            ' loads, replacing any path set earlier through Open.
            g_strAppPath = Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath)
            g_strLocalWebNewsPath = g_strAppPath & "\WebNews.xml"

            'set default local folder path
            If System.IO.File.Exists(g_strLocalWebNewsPath) Then
                lblLocalPath.Text = g_strLocalWebNewsPath
            Else
                ' With no default file, LoadUpWebNews below reports the wrong path and returns
                ' False, leaving the list empty and no item selected.
                lblLocalPath.Text = ""
            End If

            intGlobalCurrentIndex = -1
            If LoadUpWebNews(g_strLocalWebNewsPath) Then
                ' Start on the last item, which is the last row in the file.
                intGlobalCurrentIndex = aWebNews.Count - 1
                DisplayWebNews()
            End If

            If Me.OpenAsAppendOnly = True Then
                btnAdd.Enabled = False
                btnRemove.Enabled = False
                btnSave.Enabled = False

                ' Without Cancel the form closes through OK, which saves nothing in this mode, or
                ' the window's close box, which still prompts.
                btnCancel.Visible = False
            End If

            blnAskBeforeQuit = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmCreateNews_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim MsgBoxResult As DialogResult
        Try

            If blnAskBeforeQuit = False Then
                Exit Sub
            End If

            ' Yes saves the shown item and the file, No closes without saving, Cancel keeps the
            ' form open.
            MsgBoxResult = MessageBox.Show("Save the changes before quit?", "Web News", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)    'Output as a MessageBox
            If MsgBoxResult = DialogResult.Cancel Then
                e.Cancel = True 'Stop this form from closing
                Exit Sub
            End If

            If MsgBoxResult = DialogResult.Yes Then
                ' The shown item must take the edits from the controls before the list is written,
                ' or they are lost.
                ReadNewsFromInput(aWebNews.Item(intGlobalCurrentIndex))
                SaveWebNews(g_strLocalWebNewsPath)
            End If

            e.Cancel = False
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the flag before Close makes Closing return at once, so pending edits are
        ' dropped with no prompt.
        blnAskBeforeQuit = False
        Me.Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' In append-only mode OK writes nothing and just closes.
            If Me.OpenAsAppendOnly = True Then

            Else
                ReadNewsFromInput(aWebNews.Item(intGlobalCurrentIndex))
                SaveWebNews(g_strLocalWebNewsPath)
            End If

            ' The save has already run, so the Closing prompt is skipped.
            blnAskBeforeQuit = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Database Settings and Operations"
    Private Function LoadUpWebNews(ByVal strGivenPath As String) As Boolean
        Dim objDs As DataSet
        Dim objDt As DataTable
        Dim objDr As DataRow
        Dim intRowIndex As Integer
        Dim objThisWebNews As clsEpiphinyWebNews

        'read the current settings
        Try
            ' A missing file, a missing EpiphinyWebNews table and a table with no rows each return
            ' False before aWebNews is cleared. The list already loaded then stays as it was.
            If System.IO.File.Exists(strGivenPath) = False Then
                MessageBox.Show("Wrong file path: " & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            objDs = New DataSet
            Dim objXmlStream As New XmlTextReader(strGivenPath)
            ' With no resolver, no external DTD or entity referenced by the file is fetched while
            ' reading.
            objXmlStream.XmlResolver = Nothing

            objDs.Clear()
            objDs.ReadXml(objXmlStream)  ' Reading the xml in to the Dataset 
            objDt = objDs.Tables("EpiphinyWebNews")
            objXmlStream.Close()

            If objDt Is Nothing Then
                MessageBox.Show("Invalid template format: " & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If objDt.Rows.Count = 0 Then
                MessageBox.Show("Empty template file: " & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' From here on a CDate or CBool that fails on a row, or a missing column, goes to the
            ' Catch. aWebNews is then emptied and no item is selected, so no part of the file is
            ' saved over it.
            aWebNews.Clear()
            intGlobalCurrentIndex = -1
            For intRowIndex = 0 To objDt.Rows.Count - 1
                objDr = objDt.Rows(intRowIndex)

                If objDr.Item("EpiphinyWebNewsID") Is Nothing Then
                    Continue For
                End If

                ' A DBNull ID gives an empty string from ToString, so rows without an ID are
                ' skipped along with blank ones.
                If Len(objDr.Item("EpiphinyWebNewsID").ToString) <> 0 Then
                    objThisWebNews = New clsEpiphinyWebNews(objDr.Item("EpiphinyWebNewsID").ToString)
                    objThisWebNews.NewsCategory = objDr.Item("NewsCategory").ToString
                    objThisWebNews.NewsSubjectName = objDr.Item("NewsSubjectName").ToString
                    ' CDate parses with the current culture; a value it cannot read throws and
                    ' ends the whole load.
                    objThisWebNews.NewsTime = CDate(objDr.Item("NewsTime").ToString)
                    objThisWebNews.NewsProvider = objDr.Item("NewsProvider").ToString
                    objThisWebNews.NewsTitle = objDr.Item("NewsTitle").ToString
                    objThisWebNews.NewsHeadLine = objDr.Item("NewsHeadLine").ToString
                    objThisWebNews.NewsLink = objDr.Item("NewsLink").ToString
                    objThisWebNews.NewsAsRedAlert = CBool(objDr.Item("NewsAsRedAlert").ToString)

                    aWebNews.Add(objThisWebNews)
                End If
            Next

            InsertMessage("WebNews file (" & strGivenPath & ") is loaded", False)
            Return True

        Catch ex As Exception
            ' The index is not -1 here only when the failure came before the list was cleared,
            ' such as unreadable XML during Refresh or Open; the loaded list and selection then
            ' survive.
            If intGlobalCurrentIndex = -1 Then aWebNews.Clear()
            MessageBox.Show(Err.Description, Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function


    Private Function DisplayWebNews() As Boolean
        Dim blnNotFindInList As Boolean
        Dim intIndex As Integer
        Dim strProvider As String
        ' Returns without touching the controls when the list is empty or the index is outside 0
        ' to Count-1, so the previous values stay on screen. No caller in this form uses the
        ' result.
        If aWebNews.Count < 1 Or intGlobalCurrentIndex = -1 Or aWebNews.Count - 1 < intGlobalCurrentIndex Then
            DisplayWebNews = False
            Exit Function
        End If

        '========================================
        lblObviroWebNewsID.Text = CStr(aWebNews.Item(intGlobalCurrentIndex).EpiphinyWebNewsID)
        txtNewsSubjectName.Text = CStr(aWebNews.Item(intGlobalCurrentIndex).NewsSubjectName)
        txtNewsTitle.Text = CStr(aWebNews.Item(intGlobalCurrentIndex).NewsTitle)
        rtfNewsHeadLine.Text = CStr(aWebNews.Item(intGlobalCurrentIndex).NewsHeadLine)
        txtNewsLink.Text = CStr(aWebNews.Item(intGlobalCurrentIndex).NewsLink)
        dtpNewsTime.Value = CDate(aWebNews.Item(intGlobalCurrentIndex).NewsTime)

        ' Category names map to fixed combo positions 1 to 3; any other name, such as "Weather",
        ' shows as position 0, and ReadNewsFromInput then writes it back as "Unknown".
        Select Case aWebNews.Item(intGlobalCurrentIndex).NewsCategory.ToString.ToUpper
            Case "SystemUpdates".ToUpper
                cboNewsCategory.SelectedIndex = 1
            Case "SystemInternal".ToUpper
                cboNewsCategory.SelectedIndex = 2
            Case "Project".ToUpper
                cboNewsCategory.SelectedIndex = 3
            Case Else
                cboNewsCategory.SelectedIndex = 0
        End Select

        strProvider = aWebNews.Item(intGlobalCurrentIndex).NewsProvider.ToString
        blnNotFindInList = False
        For intIndex = 0 To cboNewsProvider.Items.Count - 1
            ' Under Option Compare Text this match ignores case even without ToUpper.
            If strProvider.ToUpper = cboNewsProvider.Items(intIndex).ToString.ToUpper Then
                cboNewsProvider.SelectedIndex = intIndex
                blnNotFindInList = True
                Exit For
            End If
        Next
        If blnNotFindInList = False Then
            ' A provider not yet listed is appended and kept for the rest of the session, so the
            ' combo grows as new providers are shown.
            cboNewsProvider.Items.Add(strProvider)
            cboNewsProvider.SelectedIndex = cboNewsProvider.Items.Count - 1
        End If
        '===================================================================
        chkNewsAsRedAlert.Checked = CBool(aWebNews.Item(intGlobalCurrentIndex).NewsAsRedAlert)

        ' The position is shown 1-based: index 0 of 3 items reads "Showing No.1 of 3".
        InsertMessage("Showing No." & CStr(intGlobalCurrentIndex + 1) & " of " & aWebNews.Count.ToString, False)
    End Function

    ''' <summary>
    ''' Overwrites every field of the given item with the form's current values, including the ID
    ''' from lblObviroWebNewsID.
    ''' </summary>
    Private Function ReadNewsFromInput(ByRef objGivenWenNews As clsEpiphinyWebNews) As Boolean
        '========================================
        objGivenWenNews.EpiphinyWebNewsID = lblObviroWebNewsID.Text
        objGivenWenNews.NewsSubjectName = txtNewsSubjectName.Text
        objGivenWenNews.NewsTitle = txtNewsTitle.Text
        objGivenWenNews.NewsHeadLine = rtfNewsHeadLine.Text
        objGivenWenNews.NewsLink = txtNewsLink.Text
        ' SelectedIndex -1 (nothing chosen) and 0 both store "Unknown".
        Select Case cboNewsCategory.SelectedIndex
            Case 1
                objGivenWenNews.NewsCategory = "SystemUpdates"
            Case 2
                objGivenWenNews.NewsCategory = "SystemInternal"
            Case 3
                objGivenWenNews.NewsCategory = "Project"
            Case Else
                objGivenWenNews.NewsCategory = "Unknown"
        End Select
        ' Text is used, so whatever the combo shows is stored even if it is not one of its items.
        objGivenWenNews.NewsProvider = cboNewsProvider.Text
        objGivenWenNews.NewsTime = dtpNewsTime.Value
        '===================================================================
        objGivenWenNews.NewsAsRedAlert = chkNewsAsRedAlert.Checked
    End Function

    Private Function SaveWebNews(ByVal strGivenPath As String) As Boolean
        Dim objDs As DataSet
        Dim objDt As DataTable
        Dim objDr As DataRow
        Dim intRowIndex As Integer

        'read the current settings
        Try
            ' The file must already exist because its EpiphinyWebNews table supplies the columns;
            ' Save never creates a new file.
            If System.IO.File.Exists(strGivenPath) = False Then
                MessageBox.Show("Wrong file path: " & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If aWebNews.Count = 0 Then
                MessageBox.Show("Empty webNews.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            objDs = New DataSet
            Dim objXmlStream As New XmlTextReader(strGivenPath)
            objXmlStream.XmlResolver = Nothing

            objDs.Clear()
            ' The file is read again only to get the EpiphinyWebNews table with its columns. Other
            ' tables in the file stay in the DataSet and are written back unchanged.
            objDs.ReadXml(objXmlStream)  ' Reading the xml in to the Dataset 
            objDt = objDs.Tables("EpiphinyWebNews")
            objXmlStream.Close()

            If objDt Is Nothing Then
                MessageBox.Show("Invalid template format: " & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' All rows are replaced by the list in list order; items whose ID is Nothing or empty
            ' are left out of the file.
            objDt.Rows.Clear()
            For intRowIndex = 0 To aWebNews.Count - 1
                objDr = objDt.NewRow

                If aWebNews.Item(intRowIndex).EpiphinyWebNewsID Is Nothing Then
                    Continue For
                End If

                If Len(aWebNews.Item(intRowIndex).EpiphinyWebNewsID) <> 0 Then
                    ' A column missing from the file's table throws here; the Catch returns False
                    ' before WriteXml, so the file stays as it was.
                    objDr.Item("EpiphinyWebNewsID") = aWebNews.Item(intRowIndex).EpiphinyWebNewsID
                    objDr.Item("NewsCategory") = aWebNews.Item(intRowIndex).NewsCategory
                    objDr.Item("NewsSubjectName") = aWebNews.Item(intRowIndex).NewsSubjectName
                    objDr.Item("NewsTime") = aWebNews.Item(intRowIndex).NewsTime
                    objDr.Item("NewsProvider") = aWebNews.Item(intRowIndex).NewsProvider
                    objDr.Item("NewsTitle") = aWebNews.Item(intRowIndex).NewsTitle
                    objDr.Item("NewsHeadLine") = aWebNews.Item(intRowIndex).NewsHeadLine
                    objDr.Item("NewsLink") = aWebNews.Item(intRowIndex).NewsLink
                    objDr.Item("NewsAsRedAlert") = aWebNews.Item(intRowIndex).NewsAsRedAlert

                    objDt.Rows.Add(objDr)
                End If
            Next

            ' Overwrites the whole file with the rebuilt DataSet.
            objDs.WriteXml(strGivenPath)

            InsertMessage("WebNews file (" & strGivenPath & ") is saved.", False)
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

#End Region


#Region "WebNews Operations"
    ''' <summary>
    ''' Double-clicking either ID label gives the shown item a new ID from MakeStandardTime; it
    ''' reaches the item only when ReadNewsFromInput runs on Save, OK or the close prompt.
    ''' </summary>
    Private Sub lblObviroWebNewsIDTriger_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblObviroWebNewsIDTriger.DoubleClick
        If Me.OpenAsAppendOnly = True Then

        Else
            lblObviroWebNewsID.Text = MakeStandardTime()
        End If
    End Sub
    ''' <summary>
    ''' Same behaviour as the trigger label's double-click.
    ''' </summary>
    Private Sub lblObviroWebNewsID_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblObviroWebNewsID.DoubleClick
        If Me.OpenAsAppendOnly = True Then

        Else
            lblObviroWebNewsID.Text = MakeStandardTime()
        End If
    End Sub
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' Reloads from the current global path and shows the last item, dropping unsaved edits,
        ' additions and removals.
        If LoadUpWebNews(g_strLocalWebNewsPath) Then
            intGlobalCurrentIndex = aWebNews.Count - 1
            DisplayWebNews()
        End If

        If Me.OpenAsAppendOnly = True Then
            btnAdd.Enabled = False
            btnRemove.Enabled = False
            btnSave.Enabled = False
        End If

    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        With OpenFileDialog1
            ' Starts in the process's current directory, which need not be the executable's
            ' folder.
            .InitialDirectory = System.Environment.CurrentDirectory
            .Title = "Open ObviroWebNew"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = "*.xml"
        End With

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Once its news are loaded, the chosen path becomes the global path, so later Save,
            ' Refresh and the save on close all use this file. A file that fails to load leaves
            ' the path as it was.
            If LoadUpWebNews(Path.GetFullPath(OpenFileDialog1.FileName)) Then
                lblLocalPath.Text = Path.GetFullPath(OpenFileDialog1.FileName)
                g_strLocalWebNewsPath = lblLocalPath.Text
                intGlobalCurrentIndex = aWebNews.Count - 1
                DisplayWebNews()
            End If

            If Me.OpenAsAppendOnly = True Then
                btnAdd.Enabled = False
                btnRemove.Enabled = False
                btnSave.Enabled = False
            End If
        End If
    End Sub


    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Stores the form's edits in the current item before writing, otherwise they would not be
        ' saved. With no item selected (-1, the list is empty) SaveWebNews reports the empty list.
        ' Add and Remove are re-enabled only when the write succeeds.
        If intGlobalCurrentIndex <> -1 Then ReadNewsFromInput(aWebNews.Item(intGlobalCurrentIndex))
        If SaveWebNews(g_strLocalWebNewsPath) Then
            btnAdd.Enabled = True
            btnRemove.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Moving does not copy the controls into the item shown before, so edits not yet saved are
    ''' replaced by the next item's values.
    ''' </summary>
    Private Sub btnOptionsBackward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsBackward.Click
        If intGlobalCurrentIndex >= 1 Then
            intGlobalCurrentIndex = intGlobalCurrentIndex - 1
            DisplayWebNews()
        End If
    End Sub
    Private Sub btnOptionsForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsForward.Click
        ' With an empty list Count-1 is -1, so nothing moves.
        If intGlobalCurrentIndex < aWebNews.Count - 1 Then
            intGlobalCurrentIndex = intGlobalCurrentIndex + 1
            DisplayWebNews()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim oneWebNews As clsEpiphinyWebNews

        ' The new item takes a fresh ID and every other field from what the controls show now, so
        ' it starts as a copy of the screen; the item shown before is not updated from those
        ' controls.
        lblObviroWebNewsID.Text = MakeStandardTime()
        oneWebNews = New clsEpiphinyWebNews(lblObviroWebNewsID.Text)
        ReadNewsFromInput(oneWebNews)

        aWebNews.Add(oneWebNews)
        ' The new item goes at the end and becomes the shown item.
        intGlobalCurrentIndex = aWebNews.Count - 1
        DisplayWebNews()


        ' Add and Remove stay disabled until a Save succeeds, so at most one new item is pending
        ' between saves.
        btnAdd.Enabled = False
        btnRemove.Enabled = False
    End Sub
    ''' <summary>
    ''' Removes from the list only; the file changes when SaveWebNews next runs.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Try
            If intGlobalCurrentIndex = -1 Or aWebNews.Count = 0 Then
                Exit Sub
            End If

            ' Removing the last item selects the new last, or -1 when the list becomes empty,
            ' where DisplayWebNews leaves the old values on screen. Removing index 4 of 5 selects
            ' index 3.
            If intGlobalCurrentIndex = aWebNews.Count - 1 Then
                aWebNews.RemoveAt(intGlobalCurrentIndex)
                intGlobalCurrentIndex = aWebNews.Count - 1
                DisplayWebNews()
            Else
                ' Elsewhere the index stays, so it now shows the item that followed: removing
                ' index 2 of 5 shows the former index 3.
                aWebNews.RemoveAt(intGlobalCurrentIndex)
                DisplayWebNews()
            End If
        Catch ex As Exception
            InsertMessage("Failed to remove No." & CStr(intGlobalCurrentIndex + 1) & " of " & aWebNews.Count.ToString, True)
            MessageBox.Show(Err.Description, Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "StatusBar event and routine"
    ''' <summary>
    ''' DrawItem is raised only for panels with the OwnerDraw style; InsertMessage sets stpMessage
    ''' to Text, so after the first message this no longer sizes the progress bar.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) _
           Handles StatusBar1.DrawItem  'StatusBar
        ' This method draws text or a progress bar to the specified Panel object. 
        ' This allows you to draw the ProgressBar control on top of a StatusBarPanel. 

        Dim r As Rectangle

        If sbdevent.Panel Is stpMessage Then
            ' Set the size of the ProgressBar control and draw it to coincide with 
            ' the message panel, in this case, Panels(2). 

            r = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            Me.ProgressBar1.Bounds = r
        End If

    End Sub

    ''' <summary>
    ''' Only stpBack and stpNext act; clicks on the other panels do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, _
        ByVal e As StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick   'StatusBar

        ' For a status bar, each Panel has a click event for the status bar. 
        ' In the event handler, you check which StatusBarPanel is clicked. 

        '''''''''''''''''''''
        ' Check for stpBack being clicked. 
        If e.StatusBarPanel Is stpBack Then
            'show last error or exception
            ShowLastMessage()

        End If

        '''''''''''''''''''''
        ' Check for stpNext being clicked. 
        If e.StatusBarPanel Is stpNext Then
            'show next error or exception
            ShowNextMessage()

        End If

        '''''''''''''''''''''
        If e.StatusBarPanel Is stpOptions Then

        End If

        '''''''''''''''''''''
        If e.StatusBarPanel Is stpMessage Then

        End If

        '''''''''''''''''''''
        If e.StatusBarPanel Is stpFront Then

        End If
    End Sub



    ''' <summary>
    ''' Writes the message into ring slot intAllMsgCount, shows it and advances the slot.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)   'StatusBar
        'do some check
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Wraps once the slot passes 19: 20 Mod 19 is 1, minus 1 gives 0, so the next message
            ' overwrites slot 0, the oldest.
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If

        If blnIsItAError = True Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        ' Set the Style property to Text.
        Me.stpMessage.Style = StatusBarPanelStyle.Text

        'show the newest message on the screen
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' Paging with Back and Next starts from the newest message.
        intMsgIndex = intAllMsgCount

        intAllMsgCount = intAllMsgCount + 1
    End Sub


    Private Sub ShowLastMessage()   'StatusBar
        'show last error or exception
        Dim intIndex As Integer
        intIndex = intMsgIndex

        ' Steps back one slot, wrapping from 0 to 19. Before the ring has filled, slot 19 is
        ' Nothing, so with messages in slots 0 to 2, Back shows 1, then 0, then stays on 0.
        If intIndex = 0 Then
            intIndex = UBound(strAllMsgs)
        Else
            intIndex = intIndex - 1
        End If

        If strAllMsgs(intIndex) Is Nothing Then
            Exit Sub
        End If
        If Len(strAllMsgs(intIndex)) = 0 Then
            Exit Sub
        End If

        'show the selected message on the screen
        stpMessage.Text = strAllMsgs(intIndex)
        intMsgIndex = intIndex
    End Sub

    Private Sub ShowNextMessage()   'StatusBar
        'show next error or exception
        Dim intIndex As Integer
        intIndex = intMsgIndex

        ' Steps forward, wrapping from 19 to 0, and stops at a slot never written; after the ring
        ' has wrapped, Next from the newest shows the oldest surviving message.
        If intIndex = UBound(strAllMsgs) Then
            intIndex = 0
        Else
            intIndex = intIndex + 1
        End If

        If strAllMsgs(intIndex) Is Nothing Then
            Exit Sub
        End If
        If Len(strAllMsgs(intIndex)) = 0 Then
            Exit Sub
        End If

        'show the selected message on the screen
        stpMessage.Text = strAllMsgs(intIndex)
        intMsgIndex = intIndex
    End Sub

#End Region


End Class
