' Collects a list of text values in a list box and hands it back to the caller after the form
' closes. Load fills the list from preset text or, when that is empty, from a preset list. The
' user can then add values from the clipboard, replace them with values read from a chosen file,
' remove items or drop duplicates. UserCancel starts True and only OK sets it False. FormClosing
' uses that flag to decide whether to prompt or to copy the list box into the final list read
' through UserFinalTextArrayList.
Imports System.Windows.Forms
Imports System.IO


Namespace EPIPHINY
Public Class frmClipBoardAndFileReader

    'this form will only be paste value into the group attribute value list box

    Private m_blnUserCancel As Boolean
    ''' <summary>
    ''' Preset text; when non-empty at load it takes precedence over the preset list, which is then
    ''' ignored.
    ''' </summary>
    Private m_strPreCopied As String = ""
    ''' <summary>
    ''' Used at load only when the preset text is empty.
    ''' </summary>
    Private m_astrPredefinedTextArrayList As New ArrayList
    ''' <summary>
    ''' Filled in FormClosing and read by the caller after the form has closed.
    ''' </summary>
    Private m_astrFinalTextArrayList As New ArrayList

    ''' <summary>
    ''' True from Load until OK is clicked, so closing by Cancel or by the window's close box both
    ''' count as a cancel.
    ''' </summary>
    Public Property UserCancel() As Boolean
        Get
            UserCancel = m_blnUserCancel
        End Get
        Set(ByVal blnUserCancel As Boolean)
            m_blnUserCancel = blnUserCancel
        End Set
    End Property
    Public Property UserPreDefinedText() As String
        Get
            UserPreDefinedText = m_strPreCopied
        End Get
        Set(ByVal strPreCopied As String)
            m_strPreCopied = strPreCopied
        End Set
    End Property
    ''' <summary>
    ''' The setter keeps the caller's list object itself rather than a copy, and Load reads from it.
    ''' </summary>
    Public Property UserPredefinedTextArrayList() As ArrayList
        Get
            UserPredefinedTextArrayList = m_astrPredefinedTextArrayList
        End Get
        Set(ByVal arrUserPredefinedTextArrayList As ArrayList)
            m_astrPredefinedTextArrayList = arrUserPredefinedTextArrayList
        End Set
    End Property
    ''' <summary>
    ''' Returns the form's own list object; its contents are cleared and refilled on each close that
    ''' gets past the cancel prompt.
    ''' </summary>
    Public ReadOnly Property UserFinalTextArrayList() As ArrayList
        Get
            Return m_astrFinalTextArrayList
        End Get
    End Property
    Private Sub btnRUN_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnRUN.Click
        PasteToListBox()

    End Sub
    ''' <summary>
    ''' Appends to the current items without clearing them or checking for duplicates, so pasting
    ''' twice repeats values.
    ''' </summary>
    Private Sub PasteToListBox()
        'assume:
        'only paste the system clipboard into the list box based on
        'User intended

        Try
            Dim i As Integer, j As Integer
            Dim astrResult() As String
            Dim strParseText As String
            Dim strResult, strTemp() As String

            ' A Nothing or empty clipboard text ends the paste and leaves the list unchanged.
            If (System.Windows.Forms.Clipboard.GetText Is Nothing) Then Exit Sub
            strParseText = System.Windows.Forms.Clipboard.GetText
            If Len(strParseText) = 0 Then
                Exit Sub
            End If
            ' Each line is then split on tabs, so copied spreadsheet rows and columns become one
            ' item per cell. Trimming removes any line feed or spaces left around a cell. For
            ' example, "a<tab>b" and " c " on two lines give a, b and c, and blank cells are
            ' skipped.
            astrResult = strParseText.Split(vbCrLf)
            If astrResult.Length = 0 Then Exit Sub
            strResult = ""
            For i = 0 To astrResult.Length - 1
                strTemp = astrResult(i).Split(vbTab)
                For j = 0 To strTemp.Length - 1
                    strResult = strTemp(j).Trim
                    If Len(strResult) > 0 Then
                        Me.lstPossibleItem.Items.Add(strResult)
                    End If
                Next
            Next

        Catch ex As Exception
            ' In a VB Catch block, Err.Description and Err.Number describe the caught exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmClipBoard_FormClosing(ByVal sender As System.Object, _
                                                                 ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim intIndex As Integer
            Dim objResult As DialogResult
            ' The prompt appears only for a cancel while items remain. Answering No keeps the form
            ' open. Either way the final list keeps its previous contents, because the exit comes
            ' before the copy.
            If Me.UserCancel AndAlso Me.lstPossibleItem.Items.Count > 0 Then
                objResult = MessageBox.Show("Do you want to close the window without selecting values from the list?", _
                                            g_objPublic.EPI_PRODUCTNAME, _
                                            MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If objResult = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
                Exit Sub
            End If
            ' Reached after OK, or after a cancel with an empty list box, which leaves the final
            ' list empty.
            m_astrFinalTextArrayList.Clear()

            For intIndex = 0 To Me.lstPossibleItem.Items.Count - 1
                m_astrFinalTextArrayList.Add(Me.lstPossibleItem.Items(intIndex).ToString)
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally

        End Try
    End Sub
   
    ''' <summary>
    ''' Matches only Ctrl+V with no other modifier, because Modifiers must equal Control exactly.
    ''' Errors here are dropped without a message.
    ''' </summary>
    Private Sub frmClipBoard_KeyDown(ByVal sender As System.Object, _
                                     ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then
                Call PasteToListBox()
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sets UserCancel to True before filling, so a close without OK is treated as a cancel.
    ''' </summary>
    Private Sub frmClipBoard_Load(ByVal sender As System.Object, _
                                                        ByVal e As System.EventArgs) Handles MyBase.Load

        
        Dim strResult() As String
        Dim i, j As Integer
        Dim strParseText As String
        Dim astrResult() As String

        Try
            Me.UserCancel = True
            ' Preset text is parsed the same way as clipboard text: lines, then tab cells,
            ' trimmed, with empty cells skipped.
            If Len(Me.UserPreDefinedText) > 0 Then
                strResult = Me.UserPreDefinedText.Split(vbCrLf)
                If strResult.Length = 0 Then Exit Sub
                strParseText = ""
                For i = 0 To strResult.Length - 1
                    astrResult = strResult(i).Split(vbTab)

                    For j = 0 To astrResult.Length - 1
                        strParseText = astrResult(j).Trim
                        If Len(strParseText) > 0 Then
                            Me.lstPossibleItem.Items.Add(strParseText)
                        End If
                    Next
                Next
            Else
                ' A preset list replaces the items, and each entry is stored as its ToString text.
                If Me.UserPredefinedTextArrayList.Count > 0 Then
                    Me.lstPossibleItem.Items.Clear()
                    For i = 0 To Me.UserPredefinedTextArrayList.Count - 1
                        Me.lstPossibleItem.Items.Add(Me.UserPredefinedTextArrayList(i).ToString)
                    Next


                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Must be set before Close, because FormClosing reads it to choose between prompting and
        ' copying the list.
        Me.UserCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    Private Sub lstPossibleItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPossibleItem.DoubleClick
        Call RemoveSelectedItems()
    End Sub
    Private Sub lstPossibleItem_KeyDown(ByVal sender As System.Object, _
                                                           ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPossibleItem.KeyDown
        Try
            ' Delete and Backspace remove the selected item; Exit Sub keeps these keys away from
            ' the paste check.
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                Call RemoveSelectedItems()
                Exit Sub
            End If
            If e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then
                Call PasteToListBox()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the item at SelectedIndex, then moves the selection to the item that took its place,
    ''' or to the new last item. Example: with three items, removing index 2 leaves a count of 2,
    ''' which equals the old index, so index 1 is selected. Removing the only item sets the index to
    ''' -1, which clears the selection.
    ''' </summary>
    Private Sub RemoveSelectedItems()
        Try

            Dim intResult As Integer
            If Me.lstPossibleItem.SelectedIndex = -1 OrElse Me.lstPossibleItem.Items.Count = 0 Then Exit Sub
            intResult = Me.lstPossibleItem.SelectedIndex
            Me.lstPossibleItem.Items.RemoveAt(Me.lstPossibleItem.SelectedIndex)
            If intResult = Me.lstPossibleItem.Items.Count Then
                Me.lstPossibleItem.SelectedIndex = intResult - 1
            Else
                Me.lstPossibleItem.SelectedIndex = intResult
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkClean_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClean.LinkClicked
        Call AutoClean()
    End Sub

    Private Sub cmnuClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuClear.Click
        Try
            Me.lstPossibleItem.Items.Clear()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuClean_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuClean.Click
        Call AutoClean()
    End Sub
    ''' <summary>
    ''' Walks from the last item to the first, so RemoveAt never shifts an index not yet visited.
    ''' Each value is checked against the values already kept. For example, a, b, a becomes b, a:
    ''' the last occurrence survives and earlier repeats are removed.
    ''' </summary>
    Private Sub AutoClean()
        Try
            If Me.lstPossibleItem.Items.Count = 0 Then Exit Sub
            Dim astrTemp As New ArrayList
            Dim i As Integer
            Dim strTemp As String = ""
            For i = Me.lstPossibleItem.Items.Count - 1 To 0 Step -1
                ' Every add path in this form stores strings, so CStr only unwraps the item.
                strTemp = CStr(Me.lstPossibleItem.Items.Item(i))
                If FoundTextInReservedTextArrayList(strTemp, astrTemp) Then
                    Me.lstPossibleItem.Items.RemoveAt(i)
                Else
                    astrTemp.Add(strTemp)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuPaste.Click
        Call PasteToListBox()
    End Sub

    ''' <summary>
    ''' Opens the file dialog in the folder supplied by g_objAiFolder.SelectFolder. Cancelling the
    ''' dialog leaves the list untouched.
    ''' </summary>
    Private Sub cmnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFile.Click
        Dim strFile As String
        Dim objArrayList As ArrayList
        Dim intIndex As Integer
        Try
            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder

                .Title = "Open saved group or VVL template files"
                .Filter = "Template Files (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            strFile = ""
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                strFile = Path.GetFullPath(OpenFileDialog1.FileName)
                ' Called with the full path before the file is read.
                Call ResetCurrentDirectory_AfterFileReturned(strFile, False)
                objArrayList = New ArrayList
                ' The list box is replaced only when the reader returns True. On failure the
                ' current items stay as they were.
                If OpenGroupFileOrValidValueListFile(strFile, objArrayList) Then
                    Me.lstPossibleItem.Items.Clear()
                    For intIndex = 0 To objArrayList.Count - 1
                        Me.lstPossibleItem.Items.Add(objArrayList.Item(intIndex).ToString)
                    Next
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
End Namespace
