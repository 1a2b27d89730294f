' Collects candidate values from clipboard text into a list box, lets the user edit them, and on
' close saves them as a valid value list XML file registered as a new group. Every paste route
' (Run button, Ctrl+V on the form or list, context menu) goes through PasteToListBox, which only
' appends. UserCancel is the shared state: Load sets it True, and only the OK button sets it False
' before closing. FormClosing reads it to choose between discarding, prompting, or saving. Each
' path that finishes closing calls frmMyDataMain.CleanClipboardWindow with 2 and a success flag.
Imports System.IO
Imports System.IO.Path
Imports System.Xml
Imports EltaTix
Namespace EPIPHINY
Public Class frmClipBoard_VVL_Simple

    ''' <summary>
    ''' Backing field for UserCancel; FormClosing reads it to decide whether to skip saving.
    ''' </summary>
    Private m_blnUserCancel As Boolean

    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Private Sub btnRUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRUN.Click
        PasteToListBox()
    End Sub

    ''' <summary>
    ''' Turns a block of copied text into one list item per non-empty cell, so a copied grid of rows
    ''' and tab-separated columns flattens row by row. Items are appended to whatever is already
    ''' listed and are not checked for duplicates; AutoClean removes those.
    ''' </summary>
    Private Sub PasteToListBox()
        Dim l_strAllText As String
        Dim l_strArray1() As String
        Dim l_strArray2() As String
        Dim l_strAItem As String
        Dim i, j As Integer
        Try
            If Clipboard.GetText Is Nothing Then ' nothing in the clipboard
                Exit Sub
            End If

            l_strAllText = Clipboard.GetText()
            ' Empty clipboard text adds nothing and leaves the list unchanged.
            If Len(l_strAllText) = 0 Then
                Exit Sub
            End If

            ' Splits on CR only, so with CRLF text each later row starts with a LF; the Trim below
            ' removes it. Example: "A" & vbTab & "B" & vbCrLf & "C" yields rows "A<tab>B" and
            ' "<LF>C", giving items A, B and C.
            l_strArray1 = l_strAllText.Split(New [Char]() {CType(vbCr, Char)})
            If l_strArray1.Length = 0 Then
                Exit Sub
            End If

            l_strAItem = ""
            For i = 0 To l_strArray1.Length - 1
                l_strArray2 = l_strArray1(i).Split(New [Char]() {CType(vbTab, Char)})
                For j = 0 To l_strArray2.Length - 1
                    l_strAItem = l_strArray2(j).Trim
                    ' Skips empty or whitespace-only cells, such as the empty cell after a
                    ' trailing tab or an empty last row.
                    If Len(l_strAItem) > 0 Then
                        lstPossibleItem.Items.Add(l_strAItem)
                    End If
                Next 'j
            Next 'i
        Catch excThrown As Exception
            ' Err.Description and Err.Number describe the caught exception, because VB fills Err
            ' when a Catch block runs.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Chooses one of three outcomes from UserCancel and the list contents: close without saving,
    ''' prompt first, or save. OK with an empty list still goes on to the save dialog and writes a
    ''' list with no values.
    ''' </summary>
    Private Sub frmClipBoard_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim l_strSaveFileName As String
            Dim i As Integer
            Dim l_objNewValidValueGroup As EltaTix.clsGeneralGroup
            Dim l_strDBTable As String
            Dim l_strDBField As String
            Dim l_objNewValidValueList As EltaTix.clsValidValueList
            Dim l_arrValidValueList As ArrayList
            Dim l_blnStatus As Boolean
            Dim l_Answer As System.Windows.Forms.DialogResult
            '''' cancel
            If Me.UserCancel = True AndAlso lstPossibleItem.Items.Count = 0 Then
                frmMyDataMain.CleanClipboardWindow(2, False)
                Exit Sub
            End If

            '''' cancel

            If Me.UserCancel = True AndAlso lstPossibleItem.Items.Count > 0 Then 'item is not empty; define a new group; user doesn't want to save.
                ' Yes discards the items, Cancel keeps the form open, and No falls through to the
                ' same save path that OK uses.
                l_Answer = MessageBox.Show("Do you want to quit without saving the group?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If l_Answer = Windows.Forms.DialogResult.Cancel Then
                    ' Setting e.Cancel stops the close. CleanClipboardWindow is not called, so the
                    ' form stays up with its items.
                    e.Cancel = True
                    Exit Sub
                End If
                If l_Answer = Windows.Forms.DialogResult.Yes Then
                    frmMyDataMain.CleanClipboardWindow(2, False)
                    Exit Sub
                End If
            End If : '''' cancel


            '''' create new group
            l_blnStatus = False
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save Valid Value List as XML template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Declining the save dialog ends the close without saving, even after the user
            ' answered No to the discard prompt.
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then
                frmMyDataMain.CleanClipboardWindow(2, False)
                Exit Sub
            End If

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
            l_strSaveFileName = SaveFileDialog1.FileName
            l_objNewValidValueGroup = New EltaTix.clsGeneralGroup
            ' The group name is the chosen file name without folder or extension; for example
            ' "...\Cities.xml" gives "Cities".
            l_objNewValidValueGroup.GroupListName = Path.GetFileNameWithoutExtension(l_strSaveFileName)
            l_objNewValidValueGroup.GroupListPath = l_strSaveFileName
            l_objNewValidValueGroup.GroupDescription = "Copied from system clipboard by user."
            l_objNewValidValueGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            l_objNewValidValueGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            l_objNewValidValueGroup.CreatedOn = Now
            l_objNewValidValueGroup.LastModifiedOn = Now
            '''' create new group

            '''' update group
            l_arrValidValueList = New ArrayList
            ' "N/A" is used when the table or field box is left blank.
            l_strDBTable = "N/A"
            l_strDBField = "N/A"
            If Len(txtTableName.Text) > 0 Then
                l_strDBTable = txtTableName.Text
            End If
            If Len(txtFieldName.Text) > 0 Then
                l_strDBField = txtFieldName.Text
            End If

            ' Builds one value entry per list item, in list order. All entries share the same
            ' table and field names.
            For i = 0 To lstPossibleItem.Items.Count - 1
                l_objNewValidValueList = New EltaTix.clsValidValueList
                l_objNewValidValueList.FieldTableName = l_strDBTable
                l_objNewValidValueList.FieldName = l_strDBField
                l_objNewValidValueList.FieldValidValue = CStr(lstPossibleItem.Items(i))
                l_arrValidValueList.Add(l_objNewValidValueList)
            Next
            ' The XML file is written first. If writing fails, the group is never added to the
            ' meta table and the window is cleaned up with a False status.
            If modGroup.SaveValidValueListCollection(l_arrValidValueList, True, l_strSaveFileName) = True Then
                frmMyDataMain.InsertMessage("Group saved as: " & l_strSaveFileName, False)
            Else
                frmMyDataMain.CleanClipboardWindow(2, False)
                Exit Sub
            End If
            '''' update group

            '''' insert the group to the meta table and save changes in the file
            If modGroup.InsertAndSaveSingleGroupListToMeta("ValidValueListMeta", l_objNewValidValueGroup, modSystem.MyProject.MetaValidValueListTemplate) = True Then
                ' The status is True only when both the file save and the meta insert succeed; it
                ' is passed on below.
                l_blnStatus = True
            End If
            '''' insert the group to the meta table and save changes in the file

            frmMyDataMain.CleanClipboardWindow(2, l_blnStatus)

        Catch excThrown As Exception
            ' An exception in any step ends up here. CleanClipboardWindow is not called on this
            ' path.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Private Sub frmClipBoard_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Modifiers must equal Control exactly, so Ctrl+Shift+V does not paste. Exceptions in
            ' this handler are swallowed without a message.
            If e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then
                PasteToListBox()
            End If
        Catch excThrown As Exception
        End Try
    End Sub

    Private Sub frmClipBoard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starting as True means that closing by any route other than OK, such as the
            ' title-bar close box, is handled like Cancel.
            Me.UserCancel = True
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Must be set before Close, because Close raises FormClosing, which reads this flag.
        Me.UserCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    Private Sub lstPossibleItem_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPossibleItem.DoubleClick
        RemoveSelectedItems()
    End Sub

    Private Sub lstPossibleItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPossibleItem.KeyDown
        Try
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                RemoveSelectedItems()
            ElseIf (e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control) Then
                PasteToListBox()
            End If
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes only the item at SelectedIndex, then reselects a neighbour so repeated Delete
    ''' presses walk through the list. Example with three items: removing index 2 leaves a count of
    ''' 2, which equals the old index, so index 1 is selected. Removing index 0 selects the item
    ''' that has moved into index 0.
    ''' </summary>
    Private Sub RemoveSelectedItems()
        Try
            Dim l_iItemIndex As Integer
            ' Nothing happens when no item is selected or the list is empty.
            If lstPossibleItem.SelectedIndex = -1 OrElse lstPossibleItem.Items.Count = 0 Then
                Exit Sub
            End If
            l_iItemIndex = lstPossibleItem.SelectedIndex

            lstPossibleItem.Items.RemoveAt(l_iItemIndex)

            If lstPossibleItem.Items.Count = 0 Then
                lstPossibleItem.SelectedIndex = -1
            ElseIf lstPossibleItem.Items.Count = l_iItemIndex Then
                lstPossibleItem.SelectedIndex = l_iItemIndex - 1
            Else
                lstPossibleItem.SelectedIndex = l_iItemIndex
            End If
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkClean_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClean.LinkClicked
        AutoClean()
    End Sub

    Private Sub cmnuClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClear.Click
        Try
            lstPossibleItem.Items.Clear()
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClean.Click
        AutoClean()
    End Sub
    ''' <summary>
    ''' Removes duplicate entries and keeps one of each value.
    ''' </summary>
    Private Sub AutoClean()
        Try
            If lstPossibleItem.Items.Count = 0 Then Exit Sub
            Dim l_arrList As New ArrayList
            Dim l_strItem As String
            Dim i As Integer
            l_strItem = ""
            ' Walks backward so that RemoveAt only shifts items that have already been visited.
            ' The first copy met from the end is kept, so the last occurrence survives. Example:
            ' [A, B, A] keeps A at index 2 and B, then removes A at index 0, giving [B, A].
            For i = lstPossibleItem.Items.Count - 1 To 0 Step -1
                l_strItem = CStr(lstPossibleItem.Items(i))
                ' An item is dropped when the helper reports its text is already among the values
                ' kept so far. Otherwise it is added to that kept list.
                If FoundTextInReservedTextArrayList(l_strItem, l_arrList) = True Then
                    lstPossibleItem.Items.RemoveAt(i)
                Else
                    l_arrList.Add(l_strItem)
                End If

            Next
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPaste.Click
        PasteToListBox()
    End Sub

    Private Sub cmsItem_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsItem.Opening
        Try
            ' Clear and Clean need at least one item; Change also needs a selected item.
            If lstPossibleItem.Items.Count = 0 Then
                cmnuClear.Enabled = False
                cmnuClean.Enabled = False
                cmnuChange.Enabled = False
            Else
                cmnuClear.Enabled = True
                cmnuClean.Enabled = True
                If lstPossibleItem.SelectedIndex = -1 Then
                    cmnuChange.Enabled = False
                Else
                    cmnuChange.Enabled = True
                End If
            End If
        Catch excThrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the selected item through a text prompt that starts with the current value. The prompt
    ''' also gets a list of all current values as strings.
    ''' </summary>
    Private Sub cmnuChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuChange.Click
        Try
            ' Without a selection there is nothing to change.
            If lstPossibleItem.SelectedIndex = -1 Then Exit Sub
            Dim l_NewItemValue As frmAskForUserTextInput
            Dim l_strNewValue As String
            Dim l_strOldValue As String
            Dim l_arrPresentValues As ArrayList
            Dim l_index As Integer

            l_strOldValue = lstPossibleItem.SelectedItem.ToString
            l_strNewValue = ""
            l_arrPresentValues = New ArrayList
            For l_index = 0 To lstPossibleItem.Items.Count - 1
                l_arrPresentValues.Add(lstPossibleItem.Items.Item(l_index).ToString)
            Next

            l_NewItemValue = New frmAskForUserTextInput
            l_NewItemValue.UserPredefinedTitle = "Change Value"
            l_NewItemValue.UserPredefinedLabel = "Please enter a new value at the box."
            l_NewItemValue.UserInputText = l_strOldValue
            l_NewItemValue.UserPredefinedArrayList = l_arrPresentValues
            l_NewItemValue.ShowDialog()

            If l_NewItemValue.UserCanceled = True Then
                ' The dialog is disposed on both the cancel path and the accept path, after its
                ' text has been read.
                l_NewItemValue.Dispose()
                Exit Sub
            End If

            l_strNewValue = l_NewItemValue.UserInputText
            l_NewItemValue.Dispose()

            ' Empty input or an unchanged value leaves the list as it was.
            If Len(l_strNewValue) = 0 OrElse l_strNewValue = l_strOldValue Then
                Exit Sub
            End If

            ' Replaces the item in place, so its position in the list is kept.
            lstPossibleItem.Items(lstPossibleItem.SelectedIndex) = l_strNewValue
        Catch excthrown As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
