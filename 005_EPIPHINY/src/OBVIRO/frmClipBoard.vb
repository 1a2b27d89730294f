' Gathers text items from the system clipboard or from preset text into a list box, lets the user
' prune them, and on close saves them as a parameter or location group in an XML file. Load, the
' paste button, the paste menu and Ctrl+V all split text into lines on carriage returns and each
' line on tabs, adding each non-empty trimmed cell as one item. FormClosing does the saving: it
' reads UserCancel, which stays True unless OK was pressed, may confirm discarding, asks for a
' file name, builds a clsGeneralGroup and hands the items to the save routine chosen by
' PanelCallerIndex. Callers set PanelCallerIndex, OpenAsDialog and, if wanted, UserPreDefinedText
' before showing the form. A modeless form reports back through
' frmMyDataMain.CleanClipboardWindow, a dialog through FormClosedAndRequestUpdates.
Imports EltaTix

Namespace EPIPHINY
Public Class frmClipBoard
    ''' <summary>
    ''' Chooses what the items become on close: 0 builds parameters, 1 builds locations; any other
    ''' value saves no group.
    ''' </summary>
    Private m_intCallerIndex As Integer              ' identify the caller for output
    Private m_blnUserCancel As Boolean
    Private m_blnOpenAsDialog As Boolean = False
    ''' <summary>
    ''' Set True on every non-cancelled close of a dialog-mode form, including when the save
    ''' routines return False, so the caller can refresh after ShowDialog returns.
    ''' </summary>
    Private m_blnFormClosedAndRequestUpdates As Boolean = False
    ''' <summary>
    ''' Read only in Load, so it must be assigned before the form is shown to have any effect.
    ''' </summary>
    Private m_strPreCopied As String = ""

    Property PanelCallerIndex() As Integer
        Get
            Return m_intCallerIndex
        End Get
        Set(value As Integer)
            m_intCallerIndex = value
        End Set
    End Property


    Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Property OpenAsDialog() As Boolean
        Get
            Return m_blnOpenAsDialog
        End Get
        Set(value As Boolean)
            m_blnOpenAsDialog = value
        End Set
    End Property

    Property FormClosedAndRequestUpdates() As Boolean
        Get
            Return m_blnFormClosedAndRequestUpdates
        End Get
        Set(value As Boolean)
            m_blnFormClosedAndRequestUpdates = value
        End Set
    End Property

    Property UserPreDefinedText() As String
        Get
            Return m_strPreCopied
        End Get
        Set(value As String)
            m_strPreCopied = value
        End Set
    End Property

    Private Sub btnRUN_Click(sender As System.Object, e As System.EventArgs) Handles btnRUN.Click
        Call PasteToListBox()
    End Sub

    ''' <summary>
    ''' The Cr split leaves the Lf of a CrLf line break at the start of the next line, and Trim
    ''' removes it, e.g. "A" Tab "B" CrLf "C" gives the lines "A" Tab "B" and Lf "C", then the items
    ''' A, B and C. Empty cells from doubled tabs or blank lines are skipped. Items are appended to
    ''' what is already listed, so pasting twice duplicates entries until AutoClean runs.
    ''' </summary>
    Private Sub PasteToListBox()

        Dim intLine As Integer                          ' to identify the line of the file being read
        Dim intCell As Integer                          ' to identify the sub string of the line being read
        Dim fileClipBoardContense As String             ' to hold the content retreived from the system clipboard
        Dim arrayTableLines() As String                 ' to hold the table lines
        Dim strTableItem As String = ""                 ' to hold the item being added to the list 
        Dim arrayItems() As String                      ' to hold the items

        Try
            If Clipboard.GetText() Is Nothing Then Exit Sub

            fileClipBoardContense = Clipboard.GetText()
            If Len(fileClipBoardContense) = 0 Then Exit Sub

            arrayTableLines = fileClipBoardContense.Split(ControlChars.Cr) ' split into lines first
            If arrayTableLines.Length = 0 Then Exit Sub

            strTableItem = ""

            For intLine = 0 To arrayTableLines.Length - 1
                arrayItems = arrayTableLines(intLine).Split(ControlChars.Tab) ' then split each line into table items
                For intCell = 0 To arrayItems.Length - 1
                    strTableItem = arrayItems(intCell).Trim

                    If Len(strTableItem) > 0 Then
                        lstPossibleItem.Items.Add(strTableItem)
                    End If
                Next
            Next
        Catch ew As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any close other than OK (the Cancel button or the window's close box) arrives with
    ''' UserCancel True, because Load sets it and only btnOK clears it.
    ''' </summary>
    Private Sub frmClipBoard_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim objGroup As clsGeneralGroup
        Dim arrayList As ArrayList
        Dim intListBoxIndex As Integer
        Dim objParameter As clsParameter
        Dim objLocation As clsLocation
        Dim blnLastGroupSaved As Boolean
        Dim msgResult As DialogResult
        Dim strGroupPath As String


        Try
            ' quick quit
            If UserCancel = True AndAlso lstPossibleItem.Items.Count = 0 Then
                If OpenAsDialog = False Then
                    Call frmMyDataMain.CleanClipboardWindow(PanelCallerIndex, False)
                End If
                Exit Sub
            ElseIf UserCancel = True AndAlso lstPossibleItem.Items.Count > 0 Then
                ' Yes discards the items. No falls through to the save steps below. Cancel keeps
                ' the form open.
                msgResult = MessageBox.Show("Do you want to quit without saving the group?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' get exit
                If msgResult = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                ElseIf msgResult = Windows.Forms.DialogResult.Yes Then
                    If OpenAsDialog = False Then
                        Call frmMyDataMain.CleanClipboardWindow(PanelCallerIndex, False)
                    End If
                    Exit Sub
                End If
            End If

            ' ok to continue save group, get filename from user
            blnLastGroupSaved = False
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save group as XML template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Dismissing the file dialog closes the form without saving, even after the user chose
            ' No above.
            If Not SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                If OpenAsDialog = False Then
                    Call frmMyDataMain.CleanClipboardWindow(PanelCallerIndex, False)
                End If
                Exit Sub
            End If

            Call ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            ' The group's name is the chosen file name without its extension, e.g. a path ending
            ' in Rivers.xml gives the name Rivers.
            strGroupPath = SaveFileDialog1.FileName

            objGroup = New clsGeneralGroup
            objGroup.GroupListName = System.IO.Path.GetFileNameWithoutExtension(strGroupPath)
            objGroup.GroupListPath = strGroupPath
            objGroup.GroupDescription = "Copied from system clipboard by user."
            objGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            objGroup.CreatedOn = Now()
            objGroup.LastModifiedOn = Now()

            ' create group with these fields
            arrayList = New ArrayList
            ' Each list entry becomes one object whose name is the entry text. An OK close with an
            ' empty list still reaches this point and saves a group with no members.
            Select Case PanelCallerIndex
                Case 0
                    For intListBoxIndex = 0 To lstPossibleItem.Items.Count - 1
                        objParameter = New clsParameter

                        objParameter.ParameterName = lstPossibleItem.Items.Item(intListBoxIndex)
                        Call arrayList.Add(objParameter)
                    Next

                    If SaveParameterGroupSingle(arrayList, True, strGroupPath, objGroup, False) Then
                        Call frmMyDataMain.InsertMessage("Group saved as: " & strGroupPath, False)

                        ' The group is added to the group list only when its file was written.
                        If InsertAndSaveSingleGroupListToMeta("ParameterListMeta", objGroup, MyProject.MetaParameterTemplate) = True Then blnLastGroupSaved = True
                    End If
                Case 1

                    For intListBoxIndex = 0 To lstPossibleItem.Items.Count - 1
                        objLocation = New clsLocation
                        objLocation.LocationName = lstPossibleItem.Items.Item(intListBoxIndex)
                        Call arrayList.Add(objLocation)
                    Next

                    If SaveLocationGroupSingle(arrayList, True, strGroupPath, objGroup, False) Then
                        Call frmMyDataMain.InsertMessage("Group saved as: " & strGroupPath, False)
                        If InsertAndSaveSingleGroupListToMeta("LocationListMeta", objGroup, MyProject.MetaLocationTemplate) = True Then blnLastGroupSaved = True
                    End If
            End Select

            ' In dialog mode the caller is told to refresh whether or not the save succeeded.
            ' Otherwise the main window receives the caller index and the save result.
            If OpenAsDialog Then
                FormClosedAndRequestUpdates = True
            Else
                Call frmMyDataMain.CleanClipboardWindow(PanelCallerIndex, blnLastGroupSaved)
            End If
        Catch ew As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub

    Private Sub frmClipBoard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Try
            ' Matches only when Control is the sole modifier, so Ctrl+Shift+V does not paste.
            If e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then
                ' let check if there is anytihg useful from clipboard
                ' attemp to paste
                Call PasteToListBox()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmClipBoard_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Dim intLine As Integer                          ' to identify the line of the file being read
        Dim intCell As Integer                          ' to identify the sub string of the line being read
        Dim arrayTableLines() As String                 ' to hold the table lines
        Dim strTableItem As String = ""                 ' to hold the item being added to the list 
        Dim arrayItems() As String                      ' to hold the items

        Try
            ' Set first so that closing by any route except OK counts as a cancel in FormClosing.
            UserCancel = True

            ' Uses the same line and tab splitting as PasteToListBox, applied to
            ' UserPreDefinedText instead of the clipboard.
            If Len(UserPreDefinedText) = 0 Then Exit Sub

            arrayTableLines = UserPreDefinedText.Split(ControlChars.Cr) ' split into lines first
            If arrayTableLines.Length = 0 Then Exit Sub

            strTableItem = ""

            For intLine = 0 To arrayTableLines.Length - 1
                arrayItems = arrayTableLines(intLine).Split(ControlChars.Tab) ' then split each line into table items
                For intCell = 0 To arrayItems.Length - 1
                    strTableItem = arrayItems(intCell).Trim

                    If Len(strTableItem) > 0 Then
                        lstPossibleItem.Items.Add(strTableItem)
                    End If
                Next
            Next

        Catch eu As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Clearing the flag before Close makes FormClosing go straight to the save steps without
        ' asking.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        UserCancel = True
        Me.Close()
    End Sub


    Private Sub lstPossibleItem_DoubleClick(sender As System.Object, e As System.EventArgs) Handles lstPossibleItem.DoubleClick
        ' remove the seelctedIndex
        Call RemoveSelectedItems()
    End Sub

    ''' <summary>
    ''' Delete and Backspace remove the selected entry, one per key press. Ctrl+V is handled here
    ''' too so pasting works while the list has focus.
    ''' </summary>
    Private Sub lstPossibleItem_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles lstPossibleItem.KeyDown

        Try
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                ' remove the selected items
                Call RemoveSelectedItems()
            ElseIf e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then
                ' let check if there is anytihg useful from clipboard
                ' attemp to paste
                Call PasteToListBox()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes only the entry at SelectedIndex, so at most one item goes per call. The guard avoids
    ''' RemoveAt with -1 when nothing is selected.
    ''' </summary>
    Private Sub RemoveSelectedItems()
        Try
            If lstPossibleItem.SelectedIndex = -1 OrElse lstPossibleItem.Items.Count = 0 Then Exit Sub
            lstPossibleItem.Items.RemoveAt(lstPossibleItem.SelectedIndex)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkClean_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClean.LinkClicked
        Call AutoClean()
    End Sub

    Private Sub cmnuClear_Click(sender As System.Object, e As System.EventArgs) Handles cmnuClear.Click
        Try
            lstPossibleItem.Items.Clear()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmnuClean_Click(sender As System.Object, e As System.EventArgs) Handles cmnuClean.Click
        Call AutoClean()
    End Sub

    ''' <summary>
    ''' Removes duplicate entries, keeping the occurrence nearest the end of the list. The loop runs
    ''' from the last index down so each RemoveAt shifts only entries already visited. For the list
    ''' A, B, A: index 2 adds A to the seen list, index 1 adds B, and index 0 finds A already seen
    ''' and removes it, leaving B, A. Whether two entries count as equal is decided by
    ''' FoundTextInReservedTextArrayList.
    ''' </summary>
    Private Sub AutoClean()
        Dim intIndex As Integer
        Dim arrayList As ArrayList
        Dim strDeclaration As String = ""
        Try
            If lstPossibleItem.Items.Count = 0 Then Exit Sub
            arrayList = New ArrayList()

            For intIndex = lstPossibleItem.Items.Count - 1 To 0 Step -1
                strDeclaration = lstPossibleItem.Items(intIndex)

                If FoundTextInReservedTextArrayList(strDeclaration, arrayList) Then
                    lstPossibleItem.Items.RemoveAt(intIndex)
                Else
                    ' OK to add
                    arrayList.Add(strDeclaration)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuPaste_Click(sender As System.Object, e As System.EventArgs) Handles cmnuPaste.Click
        Call PasteToListBox()
    End Sub
End Class 'frmClipBoard
End Namespace
