' Lets the user choose, order and rename fields for a dBase export from a list the caller
' supplies, and returns a validated selection. The caller fills UserPreSetFieldsList and the
' option properties before showing the form. Load calls StartUpByItself, which may shorten the
' names, fills the checked list box from the preset items and their FieldFlag values, and sets
' UserCanceled to True. OK clears UserCanceled and closes, so the Closing handler runs
' WrapupFinalSelection. That method copies the checked non-memo items into UserFinalFieldsList and
' cancels the close for an empty, oversized or duplicate-named selection, or for one lacking the
' coordinates when UserAskExtraCheck is set; any other close asks for confirmation. A 20-slot ring
' of status messages sits behind the status bar and is browsed with its back and next panels.
#Region "Imports"

Imports EltaTix

#End Region

Namespace EPIPHINY
Public Class frmSimpleLogicFieldsSelectorWithRestriction

#Region "Properties"

    ''' <summary>
    ''' When True, PopulateListBox maps the coordinate fields onto the plain EASTCOORDINATE and
    ''' NORTHCOORDINATE names, and WrapupFinalSelection refuses any selection lacking either one.
    ''' </summary>
    Private m_blnUserAskExtraCheck As Boolean = False
    Public Property UserAskExtraCheck() As Boolean
        Get
            Return m_blnUserAskExtraCheck
        End Get

        Set(ByVal value As Boolean)
            m_blnUserAskExtraCheck = value
        End Set
    End Property

    ''' <summary>
    ''' When True, PopulateListBox runs MakeShortFieldNameForDBF over the preset list before filling
    ''' the list box and reports the count in the status bar; it must be set before Load.
    ''' </summary>
    Private m_blnShortName As Boolean
    Public Property UserSetShortFieldName As Boolean
        Get
            Return m_blnShortName
        End Get
        Set(ByVal value As Boolean)
            m_blnShortName = value
        End Set
    End Property

    ''' <summary>
    ''' Read by the Closing handler to choose between the confirmation prompt (True) and validation
    ''' (False). StartUpByItself sets it to True, btnOK sets it to False, and a failed validation
    ''' sets it back to True, so the final list is validated only when this is False after the form
    ''' closes.
    ''' </summary>
    Private m_blnQuit As Boolean
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnQuit
        End Get

        Set(ByVal value As Boolean)
            m_blnQuit = value
        End Set
    End Property

    ''' <summary>
    ''' Output list, cleared and refilled with new clsValidValueList copies on every OK attempt; the
    ''' property is read-only but its contents change.
    ''' </summary>
    Private m_aFieldList As New ArrayList
    Public ReadOnly Property UserFinalFieldsList() As System.Collections.ArrayList
        Get
            Return m_aFieldList
        End Get
    End Property

    ''' <summary>
    ''' Input list supplied by the caller. Its items are shown directly in the list box, and each
    ''' must expose FieldFlag, FieldValidValue, FieldName, FieldDataFormat, FieldDescription and
    ''' FieldCategory, which the code reaches by late binding. An empty list makes the form close
    ''' during load.
    ''' </summary>
    Private m_aOriginalFieldList As New ArrayList
    Public Property UserPreSetFieldsList() As System.Collections.ArrayList
        Get
            Return m_aOriginalFieldList
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            m_aOriginalFieldList = value
        End Set
    End Property

    ''' <summary>
    ''' Only controls whether lnkUseDefault is shown; StartUpByItself hides the link when this is
    ''' False.
    ''' </summary>
    Private m_blnUsingDefault As Boolean = False
    Public Property UsingUserDefault() As Boolean
        Get
            Return m_blnUsingDefault
        End Get
        Set(ByVal value As Boolean)
            m_blnUsingDefault = value
        End Set
    End Property

    ''' <summary>
    ''' Optional text pushed into the status bar message ring at startup; an empty string adds
    ''' nothing.
    ''' </summary>
    Private m_strMsg As String = ""
    Public Property UserMessage() As String
        Get
            Return m_strMsg
        End Get
        Set(ByVal value As String)
            m_strMsg = value
        End Set
    End Property

#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        'We have to check if data received from user is valid
        'Then, keep the selected data. 

        UserCanceled = False
        ' UserCanceled is set to False before Close so that Closing runs the validation. If
        ' validation fails, the close is cancelled and the form stays open with UserCanceled set
        ' back to True.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Setting UserCanceled first sends the Closing handler down the confirmation branch, where
    ''' answering No keeps the form open.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        UserCanceled = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' StartUpByItself already catches its own errors, so this handler reports only what escapes
    ''' it.
    ''' </summary>
    Private Sub frmQueryFieldsSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            StartUpByItself()

        Catch ex As Exception

            ' Err.Description and Err.Number describe the exception just caught, because Visual
            ' Basic fills the Err object when a Catch block is entered.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' The order matters here: the caller's message is inserted first, then the list is filled
    ''' (which may add the truncation message), and UserCanceled becomes True only after a
    ''' successful fill.
    ''' </summary>
    Public Sub StartUpByItself()

        Try

            If Len(UserMessage) > 0 Then
                InsertMessage(UserMessage, False)
            End If

            If Me.UsingUserDefault = False Then
                lnkUseDefault.Visible = False
            End If

            'Get the field list
            If PopulateListBox() = False Then
                ' An empty preset list or a failure while filling closes the form at once.
                Me.Close()
            End If

            ' Set only once the list box has been filled.
            blnStartReact = True

            ' From here on, every close except through OK counts as a cancel and asks for
            ' confirmation.
            Me.UserCanceled = True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Decides whether the form may close. In the cancel case the user must confirm; in the OK case
    ''' WrapupFinalSelection must succeed. Setting e.Cancel keeps the form open.
    ''' </summary>
    Private Sub frmQueryFieldsSelector_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        Try

            Dim strRes As String
            Dim strCaption As String

            If Me.UserCanceled = True Then

                strCaption = "Select fields"
                strRes = "Close the window?"

                Dim result As DialogResult = MessageBox.Show(strRes, strCaption,
                                     MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If result = DialogResult.No Then
                    e.Cancel = True 'Cancel the close event.
                End If

            Else

                If WrapupFinalSelection() = False Then
                    e.Cancel = True
                    ' Reverting to True means a later close from the window box asks for
                    ' confirmation instead of validating again.
                    Me.UserCanceled = True
                    Exit Sub
                End If

            End If

        Catch ex As Exception

            ' An exception here leaves e.Cancel as it was, so the form normally still closes.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Returns False, which makes StartUpByItself close the form, when the preset list is empty or
    ''' any step throws.
    ''' </summary>
    Private Function PopulateListBox() As Boolean

        Dim intField As Integer     'index of filed type and filed count
        Dim intFieldOrder, intDummy As Integer

        Try

            'This list box must have something to display. 
            If Me.UserPreSetFieldsList.Count = 0 Then
                Return False
            End If

            ' intFieldOrder starts at zero and is reported in the status message as the number of
            ' truncated fields; intDummy receives the index of each match below.
            intFieldOrder = 0
            intDummy = -1

            'Should I  make all names of the fields shorter?
            If Me.UserSetShortFieldName = True Then

                'Needs this step to make users understand their input is modified.
                'This step is not necessary for the actual work. 
                MakeShortFieldNameForDBF(Me.UserPreSetFieldsList, intFieldOrder)
                ' Example: if 3 of 10 names were cut, the status bar reads "3 of 10 fields have
                ' been truncated...".
                InsertMessage(CStr(intFieldOrder) & " of " & CStr(Me.UserPreSetFieldsList.Count) & " fields have been truncated to follow dDase formats.", False)

                'If the user asks to add some check after shortening the name,
                'they set the UserAskExtraCheck to be True.
                If UserAskExtraCheck = True Then

                    'Sensor data has two north and east fields. Need to be changed or there would be
                    'naming conflicts. 
                    If AdvancedFoundTextInReservedTextArrayList("EASTCOORDINATE", Me.UserPreSetFieldsList, True, intDummy) Then
                        ' The matched item keeps its place, but its FieldValidValue becomes the
                        ' plain coordinate name that the extra check in WrapupFinalSelection looks
                        ' for.
                        Me.UserPreSetFieldsList.Item(intDummy).FieldValidValue = "EASTCOORDINATE"
                    End If

                    If AdvancedFoundTextInReservedTextArrayList("NORTHCOORDINATE", Me.UserPreSetFieldsList, True, intDummy) Then
                        Me.UserPreSetFieldsList.Item(intDummy).FieldValidValue = "NORTHCOORDINATE"
                    End If

                    ' The form prefixed with gTLOCATION maps to the same plain name, so either
                    ' source field supplies that coordinate.
                    If AdvancedFoundTextInReservedTextArrayList(gTLOCATION & "_" & "EASTCOORDINATE", Me.UserPreSetFieldsList, True, intDummy) Then
                        Me.UserPreSetFieldsList.Item(intDummy).FieldValidValue = "EASTCOORDINATE"
                    End If

                    If AdvancedFoundTextInReservedTextArrayList(gTLOCATION & "_" & "NORTHCOORDINATE", Me.UserPreSetFieldsList, True, intDummy) Then
                        Me.UserPreSetFieldsList.Item(intDummy).FieldValidValue = "NORTHCOORDINATE"
                    End If

                End If

            End If

            ' Clearing first lets the fill run more than once without duplicating entries.
            Me.chklstFields.Items.Clear()

            'Fill in the listbox.
            For intField = 0 To Me.UserPreSetFieldsList.Count - 1

                ' Each preset object becomes the list item itself, and its FieldFlag sets the
                ' initial check mark.
                Me.chklstFields.Items.Add(Me.UserPreSetFieldsList(intField), Me.UserPreSetFieldsList(intField).FieldFlag)

                'Continue to put name and value into listbox
            Next

            Return True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds UserFinalFieldsList from the checked items and validates it. The checks run in order:
    ''' memo filtering, empty selection, total text length, duplicate names, then the optional
    ''' coordinate requirement. Each failing check shows a message and returns False at once, which
    ''' keeps the form open.
    ''' </summary>
    Function WrapupFinalSelection() As Boolean

        Dim intIndex As Integer
        Dim strTemp1 As String
        Dim intIndex2 As Integer
        Dim objTempField As clsValidValueList
        Dim TotalSizeOfAllTextFields As Integer
        Dim intTotalSize As Integer
        Dim strMaxFieldTextName As String

        Try

            UserFinalFieldsList.Clear()
            TotalSizeOfAllTextFields = 0
            ' Record-length budget for text fields, in the same units as FieldCategory; above 80%
            ' of it the user is warned, but the selection still passes.
            intTotalSize = 4000
            strMaxFieldTextName = ""

            'Copying valid fields that are selected to the final fieldlist.
            For intIndex = 0 To Me.chklstFields.Items.Count - 1

                'Is it selected?
                If Me.chklstFields.GetItemCheckState(intIndex) Then

                    ' GetItemCheckState is converted to Boolean, so Checked and Indeterminate both
                    ' count as selected. The new copy keeps the list item itself out of the final
                    ' list and records its check state in FieldFlag.
                    objTempField = New clsValidValueList
                    objTempField.CopyFrom(Me.chklstFields.Items(intIndex))
                    objTempField.FieldFlag = Me.chklstFields.GetItemCheckState(intIndex)

                    'Checking record length: text field counts? 
                    If Me.chklstFields.Items(intIndex).FieldDataFormat.ToString.ToUpper = "system.string".ToUpper _
                        AndAlso Me.chklstFields.Items(intIndex).FieldDescription.ToString.ToUpper <> "MEMO" Then
                        ' For non-memo string fields, FieldCategory holds the text length, which
                        ' is summed here.
                        TotalSizeOfAllTextFields = TotalSizeOfAllTextFields + CInt(Me.chklstFields.Items(intIndex).FieldCategory.ToString)

                        ' Fields of exactly 255 are named in the size message.
                        If CInt(Me.chklstFields.Items(intIndex).FieldCategory.ToString) = 255 Then

                            'Keep track of field length
                            If Len(strMaxFieldTextName) = 0 Then
                                ' Names build up as "A, B, C".
                                strMaxFieldTextName = objTempField.ToString
                            Else
                                strMaxFieldTextName = strMaxFieldTextName & ", " & objTempField.ToString
                            End If

                        End If

                    End If


                    ' Memo fields are dropped here. Their length is not added to the text total
                    ' above.
                    If Me.chklstFields.Items(intIndex).FieldDescription.ToString.ToUpper = "MEMO" Then
                        'Filtered out memo field.
                        MessageBox.Show("Invalid field selection: " & Me.chklstFields.Items(intIndex).ToString & " is a memo field, will not be exported.", g_objPublic.EPI_PRODUCTNAME, _
                                       MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ' Only non-memo fields reach the final list; the memo message appears once
                        ' for each checked memo field.
                        Me.UserFinalFieldsList.Add(objTempField)
                    End If


                End If

            Next

            ' Also reached when every checked field was a memo field.
            If Me.UserFinalFieldsList.Count = 0 Then
                MessageBox.Show("Invalid selection: empty", g_objPublic.EPI_PRODUCTNAME, _
                                          MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' Example: 16 fields of 255 total 4080 and are rejected; 13 fields total 3315, which
            ' exceeds 3200, so the same text shows as a warning and validation goes on.
            If TotalSizeOfAllTextFields > intTotalSize Then
                MessageBox.Show("Invalid selection: you select too many text fields which may exceed the maximum record length, " & vbCrLf & _
                                       "especially when the default text field size is 255." & vbCrLf & _
                                       "Max size text field: " & strMaxFieldTextName, g_objPublic.EPI_PRODUCTNAME, _
                                       MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            ElseIf TotalSizeOfAllTextFields > intTotalSize * 0.8 Then

                MessageBox.Show("Invalid selection: you select too many text fields which may exceed the maximum record length, " & vbCrLf & _
                                     "especially when the default text field size is 255." & vbCrLf & _
                                     "Max size text field: " & strMaxFieldTextName, g_objPublic.EPI_PRODUCTNAME, _
                                     MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If

            'Now check for duplicate names
            For intIndex = 0 To Me.UserFinalFieldsList.Count - 1

                ' Names are compared by ToString, ignoring case, so "Depth" and "DEPTH" clash.
                ' Every pair is checked in both orders, and the first clash ends the method.
                strTemp1 = Me.UserFinalFieldsList(intIndex).ToString

                For intIndex2 = 0 To Me.UserFinalFieldsList.Count - 1
                    If intIndex <> intIndex2 Then
                        If strTemp1.ToLower = Me.UserFinalFieldsList(intIndex2).ToString.ToLower Then
                            MessageBox.Show("Invalid selection: two fields have the same name: " & strTemp1, g_objPublic.EPI_PRODUCTNAME, _
                                       MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        End If
                    End If
                Next

            Next

            'Now check for extra check of east and north fields
            If UserAskExtraCheck = True Then

                ' Passing False and -1 only asks whether the name exists in the final list. Both
                ' names must be present, and either one missing gives the same message.
                If AdvancedFoundTextInReservedTextArrayList("EASTCOORDINATE", Me.UserFinalFieldsList, False, -1) = True Then
                    If AdvancedFoundTextInReservedTextArrayList("NORTHCOORDINATE", Me.UserFinalFieldsList, False, -1) = True Then
                    Else
                        MessageBox.Show("Field " & "EASTCOORDINATE" & " and/or " & "NORTHCOORDINATE" & " is required.", g_objPublic.EPI_PRODUCTNAME, _
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                Else
                    MessageBox.Show("Field " & "EASTCOORDINATE" & " and/or " & "NORTHCOORDINATE" & " is required.", g_objPublic.EPI_PRODUCTNAME, _
                   MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

            End If

            ' True lets the Closing handler finish the close with UserCanceled still False.
            Return True

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                            MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Any exception counts as a failed validation and keeps the form open.
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Checks every entry and leaves order and names as they are.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim intIndex, intIndex2 As Integer

        Try

            For intIndex = 0 To Me.chklstFields.Items.Count - 1
                Me.chklstFields.SetItemChecked(intIndex, True)
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Dim intIndex As Integer

        Try

            For intIndex = 0 To Me.chklstFields.Items.Count - 1
                Me.chklstFields.SetItemChecked(intIndex, False)
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Indeterminate entries count as unchecked here, so they become checked.
    ''' </summary>
    Private Sub btnInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Dim intIndex As Integer

        Try

            For intIndex = 0 To Me.chklstFields.Items.Count - 1
                If Me.chklstFields.GetItemCheckState(intIndex) = CheckState.Checked Then
                    Me.chklstFields.SetItemChecked(intIndex, False)
                Else
                    Me.chklstFields.SetItemChecked(intIndex, True)
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves the selected entry up one place, keeping its check mark and selection. The guards
    ''' leave the list unchanged when it is empty, nothing is selected, or the entry is already
    ''' first.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click

        If Me.chklstFields.Items.Count = 0 Then Return
        If Me.chklstFields.SelectedIndex = -1 Or Me.chklstFields.SelectedIndex = 0 Then Return

        Try

            ' Inserting the same item at intIndex - 1 shifts the original to intIndex + 1, which
            ' is why the removal uses that index. Example: with entry 3 selected, the copy goes in
            ' at 2, the original at 4 is removed, and 2 is selected.
            Dim intIndex As Integer
            Dim objTmp As New clsTableField
            Dim blnHighlight As Boolean

            'Get the index of the currently selected item.
            intIndex = Me.chklstFields.SelectedIndex

            'Hold the value of the currently selected item in a temporary variable.
            objTmp = Me.chklstFields.SelectedItem
            ' Indeterminate is stored as True, so that entry comes back checked.
            blnHighlight = Me.chklstFields.GetItemCheckState(intIndex)

            'Insert the selected item back into it's original position
            'less one. Refresh the control to display the item in the new position

            Me.chklstFields.Items.Insert(intIndex - 1, Me.chklstFields.SelectedItem)
            Me.chklstFields.Refresh()

            'Remove the originaly selected item from the list.

            Me.chklstFields.Items.RemoveAt(intIndex + 1)
            Me.chklstFields.Refresh()

            'Select the originaly selected item at it's new position in the list.

            Me.chklstFields.SelectedIndex = intIndex - 1
            ' The inserted entry does not carry the old check state, so it is set again here.
            Me.chklstFields.SetItemChecked(intIndex - 1, blnHighlight)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Moves the selected entry down one place; the guards cover an empty list, no selection and
    ''' the last entry.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click

        If Me.chklstFields.Items.Count = 0 Then Return
        If Me.chklstFields.SelectedIndex = -1 Or Me.chklstFields.SelectedIndex = Me.chklstFields.Items.Count - 1 Then Return

        Try

            ' Inserting at intIndex + 2 places a copy just after the next entry, and removing the
            ' original at intIndex shifts it to intIndex + 1. Example: with entry 3 selected,
            ' insert at 5, remove 3, select 4.
            Dim intIndex As Integer
            Dim objTmp As New clsTableField
            Dim blnHighlight As Boolean

            'Get the index of the currently selected item.
            intIndex = Me.chklstFields.SelectedIndex

            'Hold the value of the currently selected item in a temporary variable.
            objTmp = Me.chklstFields.SelectedItem
            blnHighlight = Me.chklstFields.GetItemCheckState(intIndex)

            'Insert the selected item back into it's original position
            'plus two. Refresh the control to display the item in the new position

            Me.chklstFields.Items.Insert(intIndex + 2, Me.chklstFields.SelectedItem)
            Me.chklstFields.Refresh()

            'Remove the originaly selected item from the list.

            Me.chklstFields.Items.RemoveAt(intIndex)
            Me.chklstFields.Refresh()

            'Select the originaly selected item at it's new position in the list.

            Me.chklstFields.SelectedIndex = intIndex + 1
            ' Reapplies the saved check state to the moved entry.
            Me.chklstFields.SetItemChecked(intIndex + 1, blnHighlight)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only the back and next panels act; clicks on the other panels do nothing, and errors here
    ''' are ignored silently.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        Try

            If e.StatusBarPanel Is Me.stpBack Then

                ShowLastMessage()

            ElseIf e.StatusBarPanel Is Me.stpNext Then

                ShowNextMessage()

            ElseIf e.StatusBarPanel Is Me.stpEnd Then

            ElseIf e.StatusBarPanel Is Me.stpMessage Then

            ElseIf e.StatusBarPanel Is Me.stpFront Then

            End If

        Catch ex As Exception

        End Try

    End Sub

#Region "Deal with Status Bar"

    ''' <summary>
    ''' Ring of 20 status messages (indexes 0 to 19). intAllMsgCount is the next slot to write,
    ''' intMsgIndex the slot being shown, and intErrMsgCount numbers error messages for the life of
    ''' the form.
    ''' </summary>
    Dim strAllMsgs(19) As String
    Dim intErrMsgCount As Integer
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer

    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Wraps the write slot: the count only goes past 19 when it reaches 20, and 20 Mod 19 - 1
        ' gives 0, so the oldest message is overwritten next.
        If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            ' Errors are numbered; the second one reads "Error (2): ...".
            strAllMsgs(intAllMsgCount) = "Error" & " (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        Me.stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' Writing a message also moves the browse position to it, so back then steps to the one
        ' before.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Steps to the previous slot, wrapping from 0 to 19. An empty or unset slot leaves the display
    ''' and position unchanged, so before the ring has filled, going back from slot 0 stops.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim tempIdx As Integer
        tempIdx = intMsgIndex
        If tempIdx = 0 Then
            tempIdx = UBound(strAllMsgs)
        Else
            tempIdx = tempIdx - 1
        End If
        If strAllMsgs(tempIdx) Is Nothing OrElse Len(strAllMsgs(tempIdx)) = 0 Then
        Else
            Me.stpMessage.Text = strAllMsgs(tempIdx)
            intMsgIndex = tempIdx
        End If
    End Sub

    ''' <summary>
    ''' Same stepping forward, wrapping from 19 to 0. Unset slots stop movement, so next from the
    ''' newest message does nothing until the ring has been filled.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim tempIdx As Integer
        tempIdx = intMsgIndex
        If tempIdx = UBound(strAllMsgs) Then
            tempIdx = 0
        Else
            tempIdx = tempIdx + 1
        End If
        If strAllMsgs(tempIdx) Is Nothing OrElse Len(strAllMsgs(tempIdx)) = 0 Then
        Else
            Me.stpMessage.Text = strAllMsgs(tempIdx)
            intMsgIndex = tempIdx
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Set by StartUpByItself after the list is filled.
    ''' </summary>
    Private blnStartReact As Boolean = False

    ''' <summary>
    ''' Renames the selected entry by setting its FieldValidValue to text from an input dialog.
    ''' Nothing changes when no entry is selected, the dialog is cancelled, the text is empty or
    ''' identical (case-sensitive), or FieldNameCheckingForDBF rejects it. Duplicates are not tested
    ''' here; WrapupFinalSelection catches them on OK.
    ''' </summary>
    Private Sub ChangeFieldNameToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeFieldNameToolStripMenuItem.Click

        Dim objInput As frmAskForUserTextInput_Advanced
        Dim strOldFieldName As String
        Dim strNewFieldName As String

        Try

            If Me.chklstFields.SelectedIndex = -1 Then Exit Sub
            If Me.chklstFields.Items.Count = 0 Then Exit Sub

            ' The displayed text, not FieldName, seeds the dialog and is what the new name is
            ' compared against.
            strOldFieldName = Me.chklstFields.Items(Me.chklstFields.SelectedIndex).ToString

            objInput = New frmAskForUserTextInput_Advanced

            objInput.UserPredefinedTitle = "Change Field Name"
            objInput.UserPredefinedLabel = "Please enter a new value to be used as the field name in dBase."

            objInput.UserInputText = strOldFieldName

            If Len(Me.chklstFields.Items(Me.chklstFields.SelectedIndex).FieldName.ToString) = 0 Then
                objInput.UserPreferedText = ""
            Else
                objInput.UserPreferedText = Me.chklstFields.Items(Me.chklstFields.SelectedIndex).FieldName.ToString
            End If

            ' The dialog receives the whole preset list.
            objInput.UserPredefinedArrayList = Me.UserPreSetFieldsList

            objInput.ShowDialog()

            If objInput.UserCanceled = True Then
                Exit Sub
            End If

            strNewFieldName = objInput.UserInputText

            If Len(strNewFieldName) = 0 Then Exit Sub

            If strOldFieldName = strNewFieldName Then
                Exit Sub
            End If

            If Not FieldNameCheckingForDBF(strNewFieldName) Then
                Exit Sub
            End If

            Me.chklstFields.Items(Me.chklstFields.SelectedIndex).FieldValidValue = strNewFieldName

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list box from the preset objects and their FieldFlag values, dropping any
    ''' reordering and check changes made since load; truncation is not run again.
    ''' </summary>
    Private Sub lnkUseDefault_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkUseDefault.LinkClicked

        Dim intField As Integer

        Try

            Me.chklstFields.Items.Clear()

            For intField = 0 To Me.UserPreSetFieldsList.Count - 1

                Me.chklstFields.Items.Add(Me.UserPreSetFieldsList(intField), Me.UserPreSetFieldsList(intField).FieldFlag)

                'Continue to put name and value into listbox
            Next


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try


    End Sub

    ''' <summary>
    ''' Sets cmnuFieldName's text to the selected entry's FieldName, or to "Field Name" when nothing
    ''' is selected.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        Dim strTemp As String

        Try

            If Me.chklstFields.SelectedIndex = -1 Then
                Me.cmnuFieldName.Text = "Field Name"
                Exit Sub
            End If

            strTemp = Me.chklstFields.Items(Me.chklstFields.SelectedIndex).FieldName.ToString
            Me.cmnuFieldName.Text = strTemp

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Any mouse button selects the entry under the pointer before the context menu opens, so a
    ''' right-click acts on that entry. IndexFromPoint gives -1 over empty space, which clears the
    ''' selection and the tooltip.
    ''' </summary>
    Private Sub chklstFields_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles chklstFields.MouseDown


        Dim intIndex As Integer
        Dim strTemp As String

        Try

            intIndex = -1

            intIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))

            Me.chklstFields.SelectedIndex = intIndex

            strTemp = ""
            If intIndex <> -1 Then
                ' The tooltip shows the entry's FieldName.
                strTemp = Me.chklstFields.Items(Me.chklstFields.SelectedIndex).FieldName.ToString
            End If

            Me.ToolTip1.SetToolTip(Me.chklstFields, strTemp)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                         MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
End Namespace
