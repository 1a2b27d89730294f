Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' This dialog collects valid values, with optional flags and descriptions in parallel lists where
''' each index is one entry. When the form closes, it saves them as an XML group and adds that group
''' to the value-mapping metadata.
''' </summary>
Public Class frmClipBoard_VVL_Advanced

#Region "Private vars to store user settings"
    Private m_blnUserCancel As Boolean
    Private m_strPredefinedTableName As String = ""
    Private m_strPredefinedFieldName As String = ""
    Private m_blnPrefilledWithValues As Boolean = False
#End Region

#Region "Public properties accessible to outside this form"
    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Public Property PredefinedTableName() As String
        Get
            Return m_strPredefinedTableName
        End Get
        Set(ByVal value As String)
            m_strPredefinedTableName = value
        End Set
    End Property

    Public Property PredefinedFieldName() As String
        Get
            Return m_strPredefinedFieldName
        End Get
        Set(ByVal value As String)
            m_strPredefinedFieldName = value
        End Set
    End Property

    Public Property PrefilledWithValues() As Boolean
        Get
            Return m_blnPrefilledWithValues
        End Get
        Set(ByVal value As Boolean)
            m_blnPrefilledWithValues = value
        End Set
    End Property
#End Region

    Private Sub btnRUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRUN.Click
        'Need to call the sub for Valid Value List paste - auto create to single column listbox
        PasteToListBox_VVL()
    End Sub

    Private Sub btnPasteFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteFlag.Click
        'Need to call the sub for flag paste - paste to flag listbox as separate list
        PasteToListBox_Flag()
    End Sub

    Private Sub btnPasteDescription_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteDescription.Click
        'Need to call the sub for description paste - paste to description listbox as separate list
        PasteToListBox_Description()
    End Sub

    Private Sub PasteAllThree(ByVal strGivenTabedString() As String)
        '------------------------------------------------------------------
        'PURPOSE: Paste all three columns from clipboard into three listboxes
        'RECEIVE: All three columns stored in string from clipboard
        'RETURN:
        'EXCEPTIONS:
        '   1. Clipboard Paste errors
        'PRECONDITION:
        '   This is called when PasteToListBox_VVL() function is called, and all 3 columns are found.
        'POSTCONDITION:
        '   Valid value items are pasted into each column
        '------------------------------------------------------------------
        Dim intIncr As Integer
        Dim strVVL As String = ""
        Dim strSplitByTab() As String
        Try
            ' For text ending in a line break, the last element is the lone LF left after the
            ' final CR, and its blank first cell is skipped below.
            For intIncr = 0 To strGivenTabedString.Length - 1
                strSplitByTab = strGivenTabedString(intIncr).Split(vbTab)
                strVVL = strSplitByTab(0).Trim
                ' A row whose first cell is blank is skipped as a whole, so the three lists stay
                ' aligned.
                If Len(strVVL) > 0 Then
                    Me.lstPossibleItem.Items.Add(strVVL)
                    ' Every row needs at least three tab-separated cells. A shorter row throws,
                    ' the catch reports it, and rows already added stay in the lists.
                    Me.lstPossibleItemFlag.Items.Add(strSplitByTab(1).Trim)
                    Me.lstPossibleItemDescription.Items.Add(strSplitByTab(2).Trim)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PasteToListBox_VVL()
        '------------------------------------------------------------------
        'PURPOSE: Read multiple columns and multiple lines from clipboard to listbox
        'RECEIVE: none
        'RETURN:
        'EXCEPTIONS:
        '   1. Clipboard Paste errors
        'PRECONDITION:
        '   Called by the Paste button or by pressing Ctrl+V in the listbox
        'POSTCONDITION:
        '   Data read from clipboard and stored in array mirrowing the multiple columns in Excel
        '------------------------------------------------------------------
        Dim intRowIncre As Integer
        Dim intColIncre As Integer
        Dim strFromClipBoard As String
        Dim strSplitByCR() As String
        Dim strSplitByTab() As String
        Dim strValidValue As String
        Try
            ' Get the text stored on the clipboard
            If Clipboard.GetText Is Nothing Then    'Input check: If clipboard is empty, no need to even attempt a paste
                Exit Sub
            End If
            strFromClipBoard = Clipboard.GetText()
            If Len(strFromClipBoard) = 0 Then Exit Sub

            ' The vbCrLf string is converted to its first character here, so the text is split on
            ' CR only. Every line after the first keeps a leading LF, which the Trim calls below
            ' remove. Text that ends with a line break leaves a final element holding just the LF.
            strSplitByCR = strFromClipBoard.Split(vbCrLf)
            If strSplitByCR.Length = 0 Then Exit Sub

            strSplitByTab = strSplitByCR(0).Split(vbTab)
            ' Only the first row decides the layout. Exactly three cells sends every row to
            ' PasteAllThree as value, flag and description, and any other count pastes the cells
            ' as plain values.
            If strSplitByTab.Length = 3 Then
                PasteAllThree(strSplitByCR)
                Exit Sub
            End If

            strValidValue = ""
            ' Every nonempty cell of every row becomes its own valid value, in row order. For
            ' example, "a\tb\r\nc" gives a, b, c.
            For intRowIncre = 0 To strSplitByCR.Length - 1 'With CRLF as the delimiter, all sub seperated with vbTab character becomes one element of the array
                strSplitByTab = strSplitByCR(intRowIncre).Split(vbTab)
                For intColIncre = 0 To strSplitByTab.Length - 1   'With tab character as the delimiter, all texts from columns become an array
                    strValidValue = strSplitByTab(intColIncre).Trim
                    If Len(strValidValue) > 0 Then
                        lstPossibleItem.Items.Add(strValidValue)
                    End If
                Next
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PasteToListBox_Flag()
        '------------------------------------------------------------------
        'PURPOSE: Read multiple columns and multiple lines from clipboard to listbox
        'RECEIVE: none
        'RETURN:
        'EXCEPTIONS:
        '   1. Clipboard Paste errors
        'PRECONDITION:
        '   Called by the Paste button or by pressing Ctrl+V in the listbox
        'POSTCONDITION:
        '   Data read from clipboard and stored in array mirrowing the multiple columns in Excel
        '------------------------------------------------------------------
        Dim intRowIncre As Integer
        Dim intColIncre As Integer
        Dim strFromClipBoard As String
        Dim strSplitByCR() As String
        Dim lngRowCount As Integer
        Dim strCR As String
        Dim intFlagCount As Integer
        Dim strSplitByTab() As String
        Dim strValidValue As String
        Try
            ' Get the text stored on the clipboard
            If Clipboard.GetText Is Nothing Then    'Input check: If clipboard is empty, no need to even attempt a paste
                Exit Sub
            End If
            strFromClipBoard = Clipboard.GetText()
            If Len(strFromClipBoard) = 0 Then Exit Sub

            strSplitByCR = strFromClipBoard.Split(vbCrLf)
            If strSplitByCR.Length = 0 Then Exit Sub

            strValidValue = ""

            lngRowCount = strSplitByCR.Length
            ' A trailing line break leaves a last element of only the LF, length 1, and that
            ' element is not counted as a row. For example, "Y\r\nN\r\nY\r\n" splits into "Y",
            ' LF+"N", LF+"Y" and LF, which is four parts but three rows.
            strCR = strSplitByCR(strSplitByCR.Length - 1).ToString
            If Len(strCR) = 1 AndAlso strSplitByCR.Length > 1 Then      'indicates the last value is CR
                lngRowCount = lngRowCount - 1
            End If

            'Check if the given flag count matches with valid value count
            intFlagCount = Me.lstPossibleItemFlag.Items.Count + lngRowCount
            ' The check is skipped while the valid-value list is empty, so flags may be pasted
            ' before the values.
            If ((lstPossibleItem.Items.Count > 0) AndAlso intFlagCount <> Me.lstPossibleItem.Items.Count) Then
                MessageBox.Show("The Valid Value List count (" _
                                    & Me.lstPossibleItem.Items.Count() _
                                    & ") is different to the flag count (" _
                                    & intFlagCount & ").", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            For intRowIncre = 0 To lngRowCount - 1 'With CRLF as the delimiter, all sub seperated with vbTab character becomes one element of the array
                strSplitByTab = strSplitByCR(intRowIncre).Split(vbTab)
                For intColIncre = 0 To strSplitByTab.Length - 1   'With tab character as the delimiter, all texts from columns become an array
                    strValidValue = strSplitByTab(intColIncre).Trim
                    If Len(strValidValue) > 0 Then
                        Me.lstPossibleItemFlag.Items.Add(strValidValue)
                    Else
                        ' A blank cell still adds an empty entry, so each flag stays at the same
                        ' index as its valid value.
                        Me.lstPossibleItemFlag.Items.Add("")
                    End If
                Next
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub PasteToListBox_Description()
        '------------------------------------------------------------------
        'PURPOSE: Read multiple columns and multiple lines from clipboard to listbox
        'RECEIVE: none
        'RETURN:
        'EXCEPTIONS:
        '   1. Clipboard Paste errors
        'PRECONDITION:
        '   Called by the Paste button or by pressing Ctrl+V in the listbox
        'POSTCONDITION:
        '   Data read from clipboard and stored in array mirrowing the multiple columns in Excel
        '------------------------------------------------------------------
        Dim intRowIncre As Integer
        Dim intColIncre As Integer
        Dim strFromClipBoard As String
        Dim strSplitByCR() As String
        Dim strSplitByTab() As String
        Dim lngDescriptionCount As Integer
        Dim intRowCount As Integer
        Dim strValidValue As String
        Try
            ' Get the text stored on the clipboard
            If Clipboard.GetText Is Nothing Then    'Input check: If clipboard is empty, no need to even attempt a paste
                Exit Sub
            End If
            strFromClipBoard = Clipboard.GetText()
            If Len(strFromClipBoard) = 0 Then Exit Sub

            strSplitByCR = strFromClipBoard.Split(vbCrLf)
            If strSplitByCR.Length = 0 Then Exit Sub

            strValidValue = ""

            ' One part is subtracted when the last part is whitespace only, as a trailing line
            ' break leaves, as spreadsheet copies do. For example, "x\r\ny\r\n" splits into three
            ' parts and counts as two.
            lngDescriptionCount = strSplitByCR.Length + Me.lstPossibleItemDescription.Items.Count _
                - CInt(IIf(strSplitByCR(strSplitByCR.Length - 1).Trim.Length = 0, 1, 0))

            If ((lstPossibleItem.Items.Count > 0) AndAlso lngDescriptionCount <> Me.lstPossibleItem.Items.Count) Then
                MessageBox.Show("The Valid Value List count (" _
                                    & Me.lstPossibleItem.Items.Count() _
                                    & ") is different to the description count (" _
                                    & lngDescriptionCount & ").", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                Exit Sub
            End If

            intRowCount = strSplitByCR.Length
            ' Unlike the flag paste, this drops a last part that is whitespace only, not just a
            ' lone LF.
            If strSplitByCR(strSplitByCR.Length - 1).Trim.Length = 0 Then      'indicates the last value is CR
                intRowCount = intRowCount - 1
            End If

            For intRowIncre = 0 To intRowCount - 1 'With CRLF as the delimiter, all sub seperated with vbTab character becomes one element of the array
                strSplitByTab = strSplitByCR(intRowIncre).Split(vbTab)
                For intColIncre = 0 To strSplitByTab.Length - 1   'With tab character as the delimiter, all texts from columns become an array
                    strValidValue = strSplitByTab(intColIncre).Trim
                    If Len(strValidValue) > 0 Then
                        Me.lstPossibleItemDescription.Items.Add(strValidValue)
                    Else
                        ' A blank cell still adds an empty entry, so each description keeps the
                        ' index of its valid value.
                        Me.lstPossibleItemDescription.Items.Add("")
                    End If
                Next
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmClipBoard_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '------------------------------------------------------------------
        'PURPOSE: Save the VVL items as meta template file
        'RECEIVE: 
        'RETURN:
        'EXCEPTIONS:
        'PRECONDITION:
        'POSTCONDITION: 
        'EDITED:    Date, Edited by
        '   XX/XX/XXXX, Modification
        '------------------------------------------------------------------
        Dim myResultFromCleanUp As System.Windows.Forms.DialogResult
        Dim arlSaving As ArrayList
        Dim objValidValueList As clsValidValueList
        Dim lngItemCount As Integer
        Dim objCreatedGroupList As clsGeneralGroup
        Dim blnLastSaveSuccess As Boolean
        Dim strPath As String
        Dim strDefaultItemName As String = ""
        Dim strTableName As String = "N/A"
        Dim strFieldName As String = "N/A"
        Try
            ' UserCancel stays True from Load unless OK was clicked, so closing with the title bar
            ' also takes this path.
            If Me.UserCancel = True Then
                If Me.lstPossibleItem.Items.Count = 0 Then
                    'No more handling, no value added by user anyway
                    frmMyDataMain.CleanClipboardWindow(intClipBoardFormType.FromValueMapping, False)
                    Exit Sub
                ElseIf Me.lstPossibleItem.Items.Count > 0 Then
                    myResultFromCleanUp = MessageBox.Show("Do you want to quit without saving the group?", g_objPublic.EPI_PRODUCTNAME, _
                        MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    ' Cancel keeps the form open, Yes closes without saving, and No falls through
                    ' to the same save as OK.
                    If myResultFromCleanUp = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                        Exit Sub
                    ElseIf myResultFromCleanUp = Windows.Forms.DialogResult.Yes Then
                        frmMyDataMain.CleanClipboardWindow(intClipBoardFormType.FromValueMapping, False)
                        Exit Sub
                    Else
                        'Treat as same saving process
                    End If
                Else
                    'Treat as same saving process
                End If
            End If
            blnLastSaveSuccess = False
            If Len(Me.txtFieldName.Text) > 0 Then 'use field name as default save name
                strDefaultItemName = Me.txtFieldName.Text
            Else
                strDefaultItemName = ""
            End If
            ' An empty flag or description list is allowed. Otherwise its count must equal the
            ' valid-value count, because the loop below reads all three lists by the same index.
            ' Setting e.Cancel returns the user to the form.
            If (Me.lstPossibleItemFlag.Items.Count <> 0 _
                AndAlso Me.lstPossibleItem.Items.Count <> Me.lstPossibleItemFlag.Items.Count) Then
                'Alert user about the count difference, and returns to the form instead of the aciton of save
                myResultFromCleanUp = MessageBox.Show("Tht total count of valid value does not match with the flag count.", g_objPublic.EPI_PRODUCTNAME, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If
            If (Me.lstPossibleItemDescription.Items.Count <> 0 _
                AndAlso Me.lstPossibleItem.Items.Count <> Me.lstPossibleItemDescription.Items.Count) Then
                'Alert user about the count difference, and returns to the form instead of the aciton of save
                myResultFromCleanUp = MessageBox.Show("Tht total count of valid value does not match with the description count.", g_objPublic.EPI_PRODUCTNAME, _
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If

            'Let user specify the table name, and use it as the save file name as well
            With Me.SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save Valid Value List as XML template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = strDefaultItemName
            End With
            ' Cancelling the file dialog still lets the form close, and the entered list is not
            ' saved.
            If Me.SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then
                frmMyDataMain.CleanClipboardWindow(intClipBoardFormType.FromValueMapping, False)
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(Me.SaveFileDialog1.FileName, False)

            strPath = Me.SaveFileDialog1.FileName
            objCreatedGroupList = New clsGeneralGroup
            ' The file name without its extension names the group. For example, "Status.xml" gives
            ' "Status".
            objCreatedGroupList.GroupListName = System.IO.Path.GetFileNameWithoutExtension(strPath)
            objCreatedGroupList.GroupListPath = strPath
            objCreatedGroupList.GroupDescription = "Copied from system clipboard by user."
            objCreatedGroupList.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objCreatedGroupList.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName
            objCreatedGroupList.CreatedOn = Now
            objCreatedGroupList.LastModifiedOn = Now
            arlSaving = New ArrayList
            ' A blank table or field name is stored as "N/A" on every entry.
            strTableName = "N/A"
            strFieldName = "N/A"
            If Len(Me.txtTableName.Text) > 0 Then strTableName = Me.txtTableName.Text
            If Len(Me.txtFieldName.Text) > 0 Then strFieldName = Me.txtFieldName.Text
            For lngItemCount = 0 To Me.lstPossibleItem.Items.Count - 1
                objValidValueList = New clsValidValueList
                objValidValueList.FieldTableName = strTableName
                objValidValueList.FieldName = strFieldName
                objValidValueList.FieldValidValue = Me.lstPossibleItem.Items(lngItemCount)
                If Me.lstPossibleItemFlag.Items.Count > 0 Then
                    objValidValueList.FieldCategory = Me.lstPossibleItemFlag.Items(lngItemCount)
                End If
                If Me.lstPossibleItemDescription.Items.Count > 0 Then
                    objValidValueList.FieldDescription = Me.lstPossibleItemDescription.Items(lngItemCount)
                End If
                arlSaving.Add(objValidValueList)
            Next

            ' The group is added to the metadata only when this save succeeds.
            If SaveValidValueListCollection(arlSaving, True, strPath) Then            'Save as managed group XML
                frmMyDataMain.InsertMessage("Group saved as: " & strPath, False)

                ' Only this metadata insert sets the success flag that is passed to
                ' CleanClipboardWindow.
                If InsertAndSaveSingleGroupListToMeta("ValidValueListMeta", objCreatedGroupList, MyProject.MetaValidValueListTemplate) Then
                    blnLastSaveSuccess = True
                End If
            End If
            frmMyDataMain.CleanClipboardWindow(intClipBoardFormType.FromValueMapping, blnLastSaveSuccess)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Private Sub frmClipBoard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Only btnOK_Click sets this to False. FormClosing reads it to tell OK apart from
            ' every other way of closing.
            Me.UserCancel = True     'Given default value. Needs to be "False" when OK is clicked by user
            ' In prefilled mode the names are filled in and the clipboard is pasted straight away,
            ' with no button click.
            If Me.PrefilledWithValues = True Then
                Me.txtTableName.Text = Me.PredefinedTableName
                Me.txtFieldName.Text = Me.PredefinedFieldName
                'Auto paste from clipboard to the listbox
                PasteToListBox_VVL()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.UserCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    Private Sub lstPossibleItem_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPossibleItem.DoubleClick
        RemoveSelectedItems(Me.lstPossibleItem)
    End Sub

    Private Sub lstPossibleItemFlag_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPossibleItemFlag.DoubleClick
        RemoveSelectedItems(Me.lstPossibleItemFlag)
    End Sub

    Private Sub lstPossibleItemDescription_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPossibleItemDescription.DoubleClick
        RemoveSelectedItems(Me.lstPossibleItemDescription)
    End Sub

    Private Sub lstPossibleItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPossibleItem.KeyDown
        '------------------------------------------------------------------
        'PURPOSE: (1) Delete the row. (2) Paste in Ctrl+V
        'RECEIVE:
        '   1. sender - the object that called the function
        '   2. e - Key that is pressed
        'RETURN:
        'EXCEPTIONS:
        'PRECONDITION:
        'POSTCONDITION:
        'EDITED:    Date, Edited by
        '   XX/XX/XXXX, Modification
        '------------------------------------------------------------------
        Try
            ' Backspace removes the selected item as well as Delete.
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                RemoveSelectedItems(Me.lstPossibleItem)
            ElseIf e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then  'Paste
                ' Ctrl+V pastes only when Ctrl is the sole modifier, because Modifiers must equal
                ' Keys.Control exactly. Ctrl+Shift+V does nothing.
                PasteToListBox_VVL()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstPossibleItemFlag_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPossibleItemFlag.KeyDown
        '------------------------------------------------------------------
        'PURPOSE: (1) Delete the row. (2) Paste in Ctrl+V
        'RECEIVE:
        '   1. sender - the object that called the function
        '   2. e - Key that is pressed
        'RETURN:
        'EXCEPTIONS:
        'PRECONDITION:
        'POSTCONDITION:
        'EDITED:    Date, Edited by
        '   XX/XX/XXXX, Modification
        '------------------------------------------------------------------
        Try
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                RemoveSelectedItems(Me.lstPossibleItemFlag)
            ElseIf e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then  'Paste
                PasteToListBox_Flag()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstPossibleItemDescription_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPossibleItemDescription.KeyDown
        '------------------------------------------------------------------
        'PURPOSE: (1) Delete the row. (2) Paste in Ctrl+V
        'RECEIVE:
        '   1. sender - the object that called the function
        '   2. e - Key that is pressed
        'RETURN:
        'EXCEPTIONS:
        'PRECONDITION:
        'POSTCONDITION:
        'EDITED:    Date, Edited by
        '   XX/XX/XXXX, Modification
        '------------------------------------------------------------------
        Try
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                RemoveSelectedItems(Me.lstPossibleItemDescription)
            ElseIf e.KeyCode = Keys.V AndAlso e.Modifiers = Keys.Control Then  'Paste
                PasteToListBox_Description()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This removes only the one item at SelectedIndex from the given list. The other two lists are
    ''' untouched, so their counts can drift apart until the closing check stops the save.
    ''' </summary>
    Private Sub RemoveSelectedItems(ByRef lstGivenListBox As ListBox)
        '------------------------------------------------------------------
        'PURPOSE: Remove selected item(s) from the listbox
        'RECEIVE: 
        '   1. lstGivenListBox - List box that user selected items and wants to remove
        'RETURN:
        'EXCEPTIONS:
        'PRECONDITION:
        'POSTCONDITION: 
        'EDITED:    Date, Edited by
        '   XX/XX/XXXX, Modification
        '------------------------------------------------------------------
        Dim lngLastSelectedIndex As Integer
        Try
            ' Nothing is removed when no item is selected.
            If lstGivenListBox.SelectedIndex = -1 Then Exit Sub
            If lstGivenListBox.Items.Count = 0 Then Exit Sub
            lngLastSelectedIndex = lstGivenListBox.SelectedIndex
            lstGivenListBox.Items.RemoveAt(lngLastSelectedIndex)
            If lstGivenListBox.Items.Count = 0 Then
                lstGivenListBox.SelectedIndex = -1
                Exit Sub
            End If
            ' After the last item is removed, the new last item is selected; otherwise the same
            ' index stays selected, so pressing Delete repeatedly walks down the list. For
            ' example, with five items, removing index 4 leaves four and selects index 3.
            If lstGivenListBox.Items.Count = lngLastSelectedIndex Then
                lstGivenListBox.SelectedIndex = lngLastSelectedIndex - 1
            Else
                lstGivenListBox.SelectedIndex = lngLastSelectedIndex
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        Finally
        End Try
    End Sub

    Private Sub lnkClean_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClean.LinkClicked
        AutoClean()
    End Sub

    Private Sub cmnuClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClear.Click
        Try
            ' This clears only the valid values. Flags and descriptions remain.
            Me.lstPossibleItem.Items.Clear()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuClean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClean.Click
        AutoClean()
    End Sub

    ''' <summary>
    ''' Only the valid-value list is de-duplicated. Flags and descriptions keep their entries, so a
    ''' non-empty flag or description list no longer matches when the form closes.
    ''' </summary>
    Private Sub AutoClean()
        '------------------------------------------------------------------
        'PURPOSE: Auto clean - remove duplicated items from the listbox
        'RECEIVE:
        'RETURN:
        'EXCEPTIONS:
        'PRECONDITION:
        'POSTCONDITION: 
        'EDITED:    Date, Edited by
        '   XX/XX/XXXX, Modification
        '------------------------------------------------------------------
        Dim arlCollection As ArrayList
        Dim intItemNum As Integer
        Dim strCurrent As String = ""
        Try
            If Me.lstPossibleItem.Items.Count = 0 Then Exit Sub
            arlCollection = New ArrayList
            ' The loop walks backwards so that RemoveAt does not shift items still to be visited.
            ' The last occurrence of each value is kept, so A, B, A becomes B, A.
            For intItemNum = Me.lstPossibleItem.Items.Count - 1 To 0 Step -1
                strCurrent = Me.lstPossibleItem.Items(intItemNum)
                If FoundTextInReservedTextArrayList(strCurrent, arlCollection) Then     'Can be found in the collection, duplidated. remove it from listbox
                    'Remove item
                    Me.lstPossibleItem.Items.RemoveAt(intItemNum)
                Else
                    arlCollection.Add(strCurrent)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPaste.Click
        PasteToListBox_VVL()
    End Sub

    ''' <summary>
    ''' Clear and Auto Clean need at least one item, and Change also needs a selected item.
    ''' </summary>
    Private Sub cmsItem_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmsItem.Opening
        Try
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
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuChange.Click
        Dim strOriginalValue As String
        Dim strNewValue As String
        Dim lngListRow As Integer
        Dim arlCollection As ArrayList
        Dim objUserChange As frmAskForUserTextInput
        Try
            If lstPossibleItem.SelectedIndex = -1 Then Exit Sub
            strOriginalValue = lstPossibleItem.SelectedItem.ToString
            strNewValue = ""
            arlCollection = New ArrayList
            For lngListRow = 0 To Me.lstPossibleItem.Items.Count - 1
                arlCollection.Add(lstPossibleItem.Items(lngListRow).ToString)
            Next

            objUserChange = New frmAskForUserTextInput
            objUserChange.UserPredefinedTitle = "Change Value"
            objUserChange.UserPredefinedLabel = "Please enter a new value at the box."
            objUserChange.UserInputText = strOriginalValue
            objUserChange.UserPredefinedArrayList = arlCollection
            objUserChange.ShowDialog()
            If objUserChange.UserCanceled = True Then
                objUserChange.Dispose()
                Exit Sub
            End If
            strNewValue = objUserChange.UserInputText
            objUserChange.Dispose()
            ' Empty or unchanged input leaves the item as it was.
            If Len(strNewValue) = 0 OrElse strNewValue = strOriginalValue Then Exit Sub
            ' The value is replaced in place, so the item keeps its index and stays paired with
            ' its flag and description.
            lstPossibleItem.Items(lstPossibleItem.SelectedIndex) = strNewValue
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
