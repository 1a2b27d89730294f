' Runs three parts of the checker form: a ring of status-bar messages browsed with Back and Next
' panels, a four-row sort-order panel, and four advanced-filter rows. Each filter row is a
' field-name combo, a value combo and three check boxes, picked by a row number 1 to 4 through
' Select Case. Choosing a field fills its value list, choosing a value enables the check boxes,
' and the context menu can open a multi-value dialog for a row. The flag blnStartReact mutes the
' selection handlers during bulk resets, and aPreviousSelection1 to 4 carry each row's dialog
' choices between openings.
Option Explicit On

Imports System.Data.OleDb
Imports System.Math
Imports System.IO
Imports System.String
Imports System.Drawing.Drawing2D
Imports System.Security
Imports Microsoft.Win32
Imports Microsoft.VisualBasic
Imports EltaTix.clsIO

Namespace EPIPHINY
Partial Public Class frmGenericDataCheckerWithGroup
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Routes a click on a status-bar panel: Back and Next walk the message ring, Options and Front
    ''' open the same context menu at the click point, and the message panel copies all messages;
    ''' any exception is swallowed.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try

            If e.StatusBarPanel Is stpBack Then

                ShowLastMessage()

            ElseIf e.StatusBarPanel Is stpNext Then

                ShowNextMessage()

            ElseIf e.StatusBarPanel Is stpOptions Then

                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))

            ElseIf e.StatusBarPanel Is stpFront Then

                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))

            ElseIf e.StatusBarPanel Is stpMessage Then

                CopyAllMesgs()

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes a message into the ring strAllMsgs at intAllMsgCount, shows it, and advances the
    ''' count; error messages get a running "Error (n): " prefix.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)

        ' Wraps the write position once it passes the array's upper bound. With UBound 9 and a
        ' count of 10, 10 Mod 9 is 1, minus 1 gives slot 0, so the oldest message is overwritten
        ' next.
        If intAllMsgCount > UBound(strAllMsgs) Then

            intAllMsgCount = (intAllMsgCount Mod (UBound(strAllMsgs))) - 1

        End If

        If blnIsItAError Then

            ' intErrMsgCount is never wrapped, so error numbers keep rising even as their text is
            ' overwritten in the ring.
            intErrMsgCount += 1

            strAllMsgs(intAllMsgCount) = "Error (" & CStr(intErrMsgCount) & "): " & strGivenMessage

        Else

            strAllMsgs(intAllMsgCount) = strGivenMessage

        End If

        stpMessage.Style = StatusBarPanelStyle.Text

        stpMessage.Text = strAllMsgs(intAllMsgCount)

        ' intMsgIndex marks the message on screen, which is where ShowLastMessage and
        ' ShowNextMessage start stepping from.
        intMsgIndex = intAllMsgCount

        intAllMsgCount += 1

    End Sub

    ''' <summary>
    ''' Steps one slot back, wrapping from 0 to the array's upper bound, and shows that message only
    ''' if the slot holds text; otherwise the display and intMsgIndex stay where they were.
    ''' </summary>
    Private Sub ShowLastMessage()

        Dim intPointIndex As Integer = intMsgIndex

        If intPointIndex = 0 Then

            intPointIndex = UBound(strAllMsgs)

        Else

            intPointIndex -= 1

        End If

        If Not strAllMsgs(intPointIndex) Is Nothing Then

            ' Len returns a number used as a Boolean here, so any non-zero length counts as True;
            ' before the ring has wrapped, stepping back from slot 0 lands on an empty slot and
            ' nothing changes.
            If Len(strAllMsgs(intPointIndex)) Then

                stpMessage.Text = strAllMsgs(intPointIndex)

                intMsgIndex = intPointIndex

            End If

        End If

    End Sub

    ''' <summary>
    ''' Mirror of ShowLastMessage: steps one slot forward, wrapping from the upper bound to 0, and
    ''' moves only onto a slot with text, so Next stops at the newest message.
    ''' </summary>
    Private Sub ShowNextMessage()

        Dim intPointIndex As Integer = intMsgIndex

        If intPointIndex = UBound(strAllMsgs) Then

            intPointIndex = 0

        Else

            intPointIndex += 1

        End If

        If Not strAllMsgs(intPointIndex) Is Nothing Then

            If Len(strAllMsgs(intPointIndex)) Then

                stpMessage.Text = strAllMsgs(intPointIndex)

                intMsgIndex = intPointIndex

            End If

        End If

    End Sub

    '''''''''''''''''''''''''''''''''''''''''''ORDER'In Select Group Condition
    'Reset order items
    Private Sub lblItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblItem.Click
        ' Clears the four sort-field combos and both label sets.
        ResetOrderItem()
    End Sub

    'Clear order list
    Private Sub lblOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblOrder.Click
        ClearOrder()
    End Sub

    'Clear order sequence list
    Private Sub lblSequence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSequence.Click
        ClearOrderSequence()
    End Sub

    ''' <summary>
    ''' Unselects all four sort combos and clears their error marks, then resets the order numbers
    ''' and directions. blnStartReact is held False so cboSortItems_SelectedIndexChanged ignores the
    ''' index changes this causes, and Finally sets it back to True even if a step fails.
    ''' </summary>
    Private Sub ResetOrderItem()
        Try
            blnStartReact = False
            ErrorProvider1.SetError(cboSortItem1, "")
            ErrorProvider1.SetError(cboSortItem2, "")
            ErrorProvider1.SetError(cboSortItem3, "")
            ErrorProvider1.SetError(cboSortItem4, "")
            cboSortItem1.SelectedIndex = -1
            cboSortItem2.SelectedIndex = -1
            cboSortItem3.SelectedIndex = -1
            cboSortItem4.SelectedIndex = -1
            ClearOrder()
            ClearOrderSequence()
        Catch ex As Exception

        Finally
            blnStartReact = True
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the four order labels and sets intOrderNow to 0, so the next order label clicked is
    ''' numbered 1.
    ''' </summary>
    Private Sub ClearOrder()
        Try

            lblO1.Text = ""
            lblO2.Text = ""
            lblO3.Text = ""
            lblO4.Text = ""
            intOrderNow = 0
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets all four direction labels back to the default "ASC".
    ''' </summary>
    Private Sub ClearOrderSequence()

        Try

            lblAD1.Text = "ASC"
            lblAD2.Text = "ASC"
            lblAD3.Text = "ASC"
            lblAD4.Text = "ASC"
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Numbers order labels in the sequence they are clicked: the first empty label clicked gets 1,
    ''' the next gets 2, and so on. A label that already has a number is left alone until ClearOrder
    ''' blanks it. Once intOrderNow has reached 5, strNewOrder stays "" and the label stays empty.
    ''' </summary>
    Private Sub LabelOrderValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblO1.Click, lblO2.Click, lblO3.Click, lblO4.Click
        Dim strNewOrder As String = ""
        Try


            If Len(sender.Text) = 0 Then
                If intOrderNow < 5 Then
                    intOrderNow += 1
                    strNewOrder = intOrderNow
                End If
                sender.Text = strNewOrder
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Flips a direction label between ASC and DESC; any text other than "ASC" becomes "ASC".
    ''' </summary>
    Private Sub LabelOrderSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAD1.Click, lblAD2.Click, lblAD3.Click, lblAD4.Click
        Try

            If sender.Text = "ASC" Then

                sender.Text = "DESC"

            Else

                sender.Text = "ASC"

            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Marks duplicate sort fields across the combos in TableLayoutPanel1, telling the boxes apart
    ''' by their Tag text. For example, if box 1 and box 3 both select index 2, box 3 gets "Sort
    ''' field 3 is the same as field 1". Setting a box to no selection (-1) changes no marks.
    ''' </summary>
    Private Sub cboSortItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSortItem1.SelectedIndexChanged, cboSortItem2.SelectedIndexChanged, cboSortItem3.SelectedIndexChanged, cboSortItem4.SelectedIndexChanged
        Dim strSenderTag As String
        Dim strCurrentTag As String = ""

        Try
            ' Skips the check while ResetOrderItem is clearing the boxes.
            If Not blnStartReact Then

                Exit Sub

            End If

            If sender.SelectedIndex <> -1 Then

                ErrorProvider1.SetError(sender, "")


                ' Every ComboBox in TableLayoutPanel1 needs a Tag; a missing Tag throws here or
                ' below, and the silent catch ends the check part-way.
                strSenderTag = sender.Tag.ToString
                For Each ctlWorkControl As Control In TableLayoutPanel1.Controls

                    If TypeOf ctlWorkControl Is ComboBox Then

                        Dim cboWorkComboBox As ComboBox

                        cboWorkComboBox = CType(ctlWorkControl, ComboBox)

                        strCurrentTag = cboWorkComboBox.Tag.ToString

                        If strSenderTag <> strCurrentTag Then
                            ' Duplicates are judged by SelectedIndex, not by item text. The error
                            ' goes on the other box, which keeps it while it still matches any
                            ' box, and the sender's own mark is cleared.
                            If sender.SelectedIndex <> cboWorkComboBox.SelectedIndex Then
                                ' An error mark is cleared only when the box no longer matches any
                                ' other box, so a duplicate with a third box keeps its mark.
                                If Not SortFieldHasDuplicate(cboWorkComboBox) Then ErrorProvider1.SetError(cboWorkComboBox, "")
                            Else
                                ErrorProvider1.SetError(cboWorkComboBox, "Sort field " + strCurrentTag + " is the same as field " + strSenderTag)
                            End If
                        End If
                    End If
                Next
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when another ComboBox in TableLayoutPanel1 has the same SelectedIndex as
    ''' cboGiven; a box with no selection is never counted as a duplicate.
    ''' </summary>
    Private Function SortFieldHasDuplicate(ByVal cboGiven As ComboBox) As Boolean
        If cboGiven.SelectedIndex = -1 Then Return False
        For Each ctlOther As Control In TableLayoutPanel1.Controls
            If TypeOf ctlOther Is ComboBox AndAlso ctlOther IsNot cboGiven Then
                If CType(ctlOther, ComboBox).SelectedIndex = cboGiven.SelectedIndex Then Return True
            End If
        Next
        Return False
    End Function



    ''' <summary>
    ''' Before the field menu opens, labels and enables the four "Multiple" items from the field
    ''' selected in each row, using the item's late-bound FieldValidValue. It then fills the Set
    ''' Condition and Reset Field items from the control that opened the menu.
    ''' </summary>
    Private Sub ctxSelectFFField_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxSelectFFField.Popup
        Try
            'Populate MultipleField Menu
            If Me.cboFFFieldName1.SelectedIndex = -1 Then

                cmnuMField1.Enabled = False
                cmnuMField1.Text = "Multiple Field1"

            Else

                cmnuMField1.Enabled = True
                ' Items in the field-name combos are objects with FieldValidValue and
                ' FieldDataFormat members, read late-bound; the displayed text of an item is not
                ' used here.
                cmnuMField1.Text = "Multiple " & cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString

            End If

            If Me.cboFFFieldName2.SelectedIndex = -1 Then

                cmnuMField2.Enabled = False
                cmnuMField2.Text = "Multiple Field2"

            Else

                cmnuMField2.Enabled = True
                cmnuMField2.Text = "Multiple " & cboFFFieldName2.Items(cboFFFieldName2.SelectedIndex).FieldValidValue.ToString
            End If

            If Me.cboFFFieldName3.SelectedIndex = -1 Then

                cmnuMField3.Enabled = False
                cmnuMField3.Text = "Multiple Field3"

            Else

                cmnuMField3.Enabled = True
                cmnuMField3.Text = "Multiple " & cboFFFieldName3.Items(cboFFFieldName3.SelectedIndex).FieldValidValue.ToString

            End If

            If Me.cboFFFieldName4.SelectedIndex = -1 Then

                cmnuMField4.Enabled = False
                cmnuMField4.Text = "Multiple Field4"

            Else

                cmnuMField4.Enabled = True
                cmnuMField4.Text = "Multiple " & cboFFFieldName4.Items(cboFFFieldName4.SelectedIndex).FieldValidValue.ToString

            End If

            'Populate Select of setcondition
            Dim cboSourceControl As ComboBox = CType(sender.sourcecontrol, ComboBox)
            Dim strSouceTag As String

            ' The source combo's Tag is kept on the menu so later menu handlers know which row
            ' opened it.
            ctxSelectFFField.Tag = cboSourceControl.Tag.ToString

            ' When the menu is opened over a control that is not a ComboBox, the cast above throws
            ' and the catch leaves these items as they were. With no field selected, the exit also
            ' leaves the Reset Field text from the last opening.
            If cboSourceControl.SelectedIndex = -1 Then

                cmnuSetConditions.Text = "Set Condition"
                cmnuSetConditions.Enabled = False

                Exit Sub

            Else

                strSouceTag = cboSourceControl.Items(cboSourceControl.SelectedIndex).FieldValidValue.ToString

            End If

            cmnuSetConditions.Text = "Set Condition of [" & strSouceTag & "]"

            cmnuSetConditions.Enabled = True

            cmnuResetSingleField.Text = "Reset Field [" & strSouceTag & "]"

        Catch ex As Exception

        End Try
    End Sub


    Private Sub lblVVLItem_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblVVLItem.MouseDown
        ' Opens the field menu at the mouse position within the label.
        ctxSelectFFField.Show(lblVVLItem, New Point(e.X, e.Y))
    End Sub

    'The nice way to go is to assign same earlier code for each menu click, right now I am too close to release data entry validation software
    'and I want to make a correct and clever solution, so I only have to code 4 routines even though it is more code, I am certain that it is correct to me.
    Private Sub cmnuMField1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField1.Click
        ' Each Multiple Field menu item passes its row number to SelectMultipleField.
        SelectMultipleField(1)

    End Sub
    Private Sub cmnuMField2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField2.Click
        SelectMultipleField(2)

    End Sub
    Private Sub cmnuMField3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField3.Click

        SelectMultipleField(3)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuMField4.Click
        SelectMultipleField(4)
    End Sub


    ''' <summary>
    ''' Opens the multi-value dialog for one filter row and turns the result into a choice in that
    ''' row's value combo. The value combo's items are laid out by PopulateFilterFieldValue: 0
    ''' "All", 1 "None", 2 "----" (or "Multiple Selection" once inserted), then the values, then a
    ''' closing "----" when the list has at least two values.
    ''' </summary>
    Private Sub SelectMultipleField(ByVal intGivenFieldIndex As Integer)
        '    ' File "frmQueryAdvancedFilterFlag.vb" has to be add before running this code.

        Try

            Dim ChkFilterField As CheckBox
            Dim ChkFlagField As CheckBox
            Dim chkNull As CheckBox
            Dim cboFieldName As ComboBox
            Dim cboFieldValue As ComboBox

            'this sub put several controls together into one controls so the same thing can run for different fields.

            Dim intX As Integer
            Dim intNumVVL As Integer
            Dim strFieldName As String

            Me.Cursor = Cursors.WaitCursor

            ' Case Else sends any row number other than 1 to 3 to row 4.
            Select Case intGivenFieldIndex
                Case 1
                    ChkFilterField = Me.chkFilterField1
                    ChkFlagField = Me.chkFlagField1
                    chkNull = Me.chkNullField1
                    cboFieldName = Me.cboFFFieldName1
                    cboFieldValue = Me.cboFFFieldValue1
                Case 2
                    ChkFilterField = Me.chkFilterField2
                    ChkFlagField = Me.chkFlagField2
                    chkNull = Me.chkNullField2
                    cboFieldName = Me.cboFFFieldName2
                    cboFieldValue = Me.cboFFFieldValue2
                Case 3
                    ChkFilterField = Me.chkFilterField3
                    ChkFlagField = Me.chkFlagField3
                    chkNull = Me.chkNullField3
                    cboFieldName = Me.cboFFFieldName3
                    cboFieldValue = Me.cboFFFieldValue3
                Case Else
                    ChkFilterField = Me.chkFilterField4
                    ChkFlagField = Me.chkFlagField4
                    chkNull = Me.chkNullField4
                    cboFieldName = Me.cboFFFieldName4
                    cboFieldValue = Me.cboFFFieldValue4

            End Select


            'reset the error provider 
            ErrorProvider1.SetError(chkNull, "")

            If cboFieldName.SelectedIndex = -1 Then

                InsertMessage("Please select a valid field", True)

                Exit Sub

            Else

                ' A disabled value combo means no field-name change has filled it since the last
                ' reset.
                If cboFieldValue.Enabled = False Then

                    InsertMessage("Valid value list is unavailable", True)

                    Exit Sub

                End If

                intNumVVL = cboFieldValue.Items.Count

                strFieldName = cboFieldName.Items(cboFieldName.SelectedIndex).FieldValidValue

                ' A count of 3 means only the fixed "All", "None" and "----" items exist, so the
                ' field has no values to offer.
                If intNumVVL = 3 Then

                    InsertMessage("Valid value list for field [" & strFieldName & "] is empty", True)

                    Exit Sub

                End If

                ' Using disposes the dialog on every exit path, including the Exit Sub lines
                ' inside the block.
                Using frmNewFilterForm As New frmQueryAdvancedFilterFlag

                frmNewFilterForm.SelectedTableName = InputDataTableName

                frmNewFilterForm.SelectedFieldName = strFieldName

                frmNewFilterForm.SelectedFieldFormat = CStr(cboFieldName.Items(cboFieldName.SelectedIndex).FieldDataFormat)

                ' The dialog opens with the row's last multi-selection already ticked;
                ' PopulateFilterFieldValue empties this list whenever the row's field changes.
                Select Case intGivenFieldIndex
                    Case 1
                        frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelection1
                    Case 2
                        frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelection2
                    Case 3
                        frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelection3
                    Case Else
                        frmNewFilterForm.UserPreSelectedValidValueListCollection = aPreviousSelection4
                End Select

                ' ShowDialog blocks until the dialog closes; a cancel leaves the row exactly as it
                ' was.
                frmNewFilterForm.ShowDialog()

                If frmNewFilterForm.UserCanceled Then

                    Exit Sub

                End If


                If frmNewFilterForm.SelectedMutipleValuesTotalNumbers > 0 Then

                    If frmNewFilterForm.SelectedMutipleValuesTotalNumbers = 1 Then

                        ' A single chosen value is matched against the combo items by text; if no
                        ' item matches, the selection is left unchanged.
                        For intX = 0 To intNumVVL - 1

                            If frmNewFilterForm.SelectedSingleFieldValue = cboFieldValue.Items(intX).ToString Then

                                cboFieldValue.SelectedIndex = intX

                                Exit Sub

                            End If

                        Next

                        Exit Sub

                    Else

                        'the only way to tell what fields is if field value has "(Multiple Selection)"

                        If cboFieldValue.Items(2).ToString = "Multiple Selection" Then

                            intNumVVL = intNumVVL - 5

                        Else

                            intNumVVL = intNumVVL - 4

                        End If

                        ' Choosing every value is shown as "All" at index 0, with no SQL stored.
                        If frmNewFilterForm.SelectedMutipleValuesTotalNumbers = intNumVVL Then

                            cboFieldValue.SelectedIndex = 0

                            Exit Sub

                        Else

                            If cboFieldValue.Items(2).ToString <> "Multiple Selection" Then

                                ' Inserted at most once, replacing nothing: the old "----" moves
                                ' down to index 3.
                                cboFieldValue.Items.Insert(2, "Multiple Selection")

                            End If

                            ' The value combo's Tag carries the dialog's SQL for the multi-value
                            ' condition; only this branch sets it.
                            cboFieldValue.Tag = frmNewFilterForm.SelectedFieldSQL.ToString

                            cboFieldValue.SelectedIndex = 2

                            'Keep previous user selection

                            Select Case intGivenFieldIndex

                                Case 1
                                    Me.aPreviousSelection1 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                                Case 2
                                    Me.aPreviousSelection2 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                                Case 3
                                    Me.aPreviousSelection3 = frmNewFilterForm.UserFinalSelectedValidValueListCollection
                                Case Else
                                    Me.aPreviousSelection4 = frmNewFilterForm.UserFinalSelectedValidValueListCollection

                            End Select

                        End If

                    End If

                Else

                    ' Selecting no values maps to "None" at index 1.
                    cboFieldValue.SelectedIndex = 1

                End If

                End Using

            End If

        Catch ex As Exception

            ' The VB Err object is filled from the caught exception, so its description and number
            ' describe that failure; Finally restores the cursor either way.
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub cmnuResetAllFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetAllFilters.Click
        ' Clears every filter row.
        ResetFilter()
    End Sub

    ''' <summary>
    ''' Resets every control in TableLayoutPanel7: all check boxes are disabled and unmarked, and
    ''' all combos are unmarked and unselected. Only combos whose names begin with
    ''' "cboFFFieldValue", compared without case over the first 15 characters, are disabled, so the
    ''' field-name combos stay usable. blnStartReact is not cleared here, so each unselection also
    ''' runs the field and value handlers.
    ''' </summary>
    Private Sub ResetFilter()

        Try
            Dim intCounter As Integer
            Dim ChkActiveBox As CheckBox
            Dim cboFieldSelection As ComboBox

            For intCounter = 0 To Me.TableLayoutPanel7.Controls.Count - 1

                If TypeOf Me.TableLayoutPanel7.Controls.Item(intCounter) Is System.Windows.Forms.CheckBox Then
                    ChkActiveBox = CType(Me.TableLayoutPanel7.Controls.Item(intCounter), CheckBox)
                    ChkActiveBox.Enabled = False
                    ErrorProvider1.SetError(ChkActiveBox, "")

                End If

                If TypeOf Me.TableLayoutPanel7.Controls.Item(intCounter) Is System.Windows.Forms.ComboBox Then
                    cboFieldSelection = CType(Me.TableLayoutPanel7.Controls.Item(intCounter), ComboBox)
                    ErrorProvider1.SetError(cboFieldSelection, "")
                    cboFieldSelection.SelectedIndex = -1

                    If Mid(cboFieldSelection.Name, 1, 15).ToUpper = "cboFFFieldValue".ToUpper Then
                        Me.TableLayoutPanel7.Controls.Item(intCounter).Enabled = False

                    End If

                End If

            Next
        Catch ex As Exception

        End Try


    End Sub


    ''' <summary>
    ''' When a row's field changes, unselects its value combo, disables the row's three check boxes,
    ''' and refills the value list when a field is selected; the value combo stays disabled when no
    ''' field is selected.
    ''' </summary>
    Private Sub cboFFFieldName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFFFieldName1.SelectedIndexChanged, cboFFFieldName2.SelectedIndexChanged, cboFFFieldName3.SelectedIndexChanged, cboFFFieldName4.SelectedIndexChanged

        Dim ChkFilterField As CheckBox
        Dim ChkFlagField As CheckBox
        Dim chkIsNull As CheckBox
        Dim cboFieldName As ComboBox
        Dim cboFieldValue As ComboBox
        Dim intSenderTag As Integer

        If blnStartReact = False Then

            Exit Sub

        End If

        Try
            ' The sender's Tag must convert to an Integer; anything other than 1, 2 or 3 falls to
            ' row 4, and a non-numeric Tag throws into the message box below.
            intSenderTag = CType(sender.tag.ToString, Integer)

            Select Case intSenderTag

                Case 1
                    ChkFilterField = Me.chkFilterField1
                    ChkFlagField = Me.chkFlagField1
                    chkIsNull = Me.chkNullField1
                    cboFieldValue = Me.cboFFFieldValue1
                    cboFieldName = Me.cboFFFieldName1
                Case 2
                    ChkFilterField = Me.chkFilterField2
                    ChkFlagField = Me.chkFlagField2
                    chkIsNull = Me.chkNullField2
                    cboFieldValue = Me.cboFFFieldValue2
                    cboFieldName = Me.cboFFFieldName2
                Case 3
                    ChkFilterField = Me.chkFilterField3
                    ChkFlagField = Me.chkFlagField3
                    chkIsNull = Me.chkNullField3
                    cboFieldValue = Me.cboFFFieldValue3
                    cboFieldName = Me.cboFFFieldName3

                Case Else
                    ChkFilterField = Me.chkFilterField4
                    ChkFlagField = Me.chkFlagField4
                    chkIsNull = Me.chkNullField4
                    cboFieldValue = Me.cboFFFieldValue4
                    cboFieldName = Me.cboFFFieldName4

            End Select

            ErrorProvider1.SetError(chkIsNull, "")
            ErrorProvider1.SetError(cboFieldValue, "")

            Me.Cursor = Cursors.WaitCursor

            If sender.SelectedIndex = -1 Then

                ' Unselecting the value combo also runs its handler, which disables the same check
                ' boxes.
                cboFieldValue.SelectedIndex = -1
                cboFieldValue.Enabled = False

                ChkFlagField.Enabled = False
                ChkFilterField.Enabled = False
                chkIsNull.Enabled = False

            Else

                ' Check boxes stay disabled until a value is picked, which re-enables them in
                ' cboFFFieldValue1_SelectedIndexChanged.
                cboFieldValue.SelectedIndex = -1
                cboFieldValue.Enabled = True

                ChkFlagField.Enabled = False
                ChkFilterField.Enabled = False
                chkIsNull.Enabled = False

                Call PopulateFilterFieldValue(intSenderTag)

            End If

        Catch ex As Exception

            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Enables a row's three check boxes when its value combo has any item selected, including
    ''' "All", "None" or a separator, and disables them when the selection is cleared.
    ''' </summary>
    Private Sub cboFFFieldValue1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFFFieldValue1.SelectedIndexChanged, cboFFFieldValue2.SelectedIndexChanged, cboFFFieldValue3.SelectedIndexChanged, cboFFFieldValue4.SelectedIndexChanged
        Dim ChkFilterField As CheckBox
        Dim ChkFlagField As CheckBox
        Dim chkIsNull As CheckBox
        Dim intCounter As Integer
        Dim strSenderTag As String
        Dim strSenderName As String

        If blnStartReact = False Then

            Exit Sub

        End If

        Try
            strSenderTag = sender.tag.ToString
            strSenderName = sender.name.ToString

            ' The row number comes from a numeric Tag, or else from the last character of the
            ' control name, so "cboFFFieldValue3" gives 3; a name that does not end in a digit
            ' throws and the catch ignores it.
            If IsNumeric(strSenderTag) Then

                intCounter = CType(sender.tag.ToString, Integer)

            Else

                intCounter = CInt(Mid(strSenderName, Len(strSenderName), 1))

            End If

            ErrorProvider1.SetError(sender, "")

            Select Case intCounter

                Case 1
                    ChkFilterField = Me.chkFilterField1
                    ChkFlagField = Me.chkFlagField1
                    chkIsNull = Me.chkNullField1
                Case 2
                    ChkFilterField = Me.chkFilterField2
                    ChkFlagField = Me.chkFlagField2
                    chkIsNull = Me.chkNullField2
                Case 3
                    ChkFilterField = Me.chkFilterField3
                    ChkFlagField = Me.chkFlagField3
                    chkIsNull = Me.chkNullField3
                Case Else
                    ChkFilterField = Me.chkFilterField4
                    ChkFlagField = Me.chkFlagField4
                    chkIsNull = Me.chkNullField4


            End Select

            If sender.SelectedIndex <> -1 Then

                ChkFilterField.Enabled = True
                ChkFlagField.Enabled = True

                chkIsNull.Enabled = True

            Else

                ChkFilterField.Enabled = False
                ChkFlagField.Enabled = False
                chkIsNull.Enabled = False

            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds one row's value list for the selected field, fetching values from
    ''' InputDataTableName through PopulateVVLArrayListFromDB. The row's saved multi-selection is
    ''' cleared first, even when no field is selected.
    ''' </summary>
    Private Sub PopulateFilterFieldValue(ByVal intGivenUserSelectionIndex As Integer)
        Dim cboFieldName As ComboBox
        Dim cboFieldValue As ComboBox
        Dim ArrVVL As New ArrayList
        Dim strFieldNameInUserSelection As String = ""

        Select Case intGivenUserSelectionIndex

            Case 1
                cboFieldName = Me.cboFFFieldName1
                cboFieldValue = Me.cboFFFieldValue1
                aPreviousSelection1.Clear()

            Case 2
                cboFieldName = Me.cboFFFieldName2
                cboFieldValue = Me.cboFFFieldValue2
                aPreviousSelection2.Clear()

            Case 3
                cboFieldName = Me.cboFFFieldName3
                cboFieldValue = Me.cboFFFieldValue3
                aPreviousSelection3.Clear()

            Case Else
                cboFieldName = Me.cboFFFieldName4
                cboFieldValue = Me.cboFFFieldValue4
                aPreviousSelection4.Clear()

        End Select

        If cboFieldName.SelectedIndex = -1 Then

            Exit Sub

        End If

        Me.Cursor = Cursors.WaitCursor

        Try
            Dim intX As Integer
            strFieldNameInUserSelection = CType(cboFieldName.Items(cboFieldName.SelectedIndex).FieldValidValue, String)
            ' The list is cleared only after the fetch returns, so a failed fetch leaves the old
            ' items in place.
            PopulateVVLArrayListFromDB(InputDataTableName, strFieldNameInUserSelection, ArrVVL, True)
            cboFieldValue.Items.Clear()
            ' These three fixed items give SelectMultipleField its index 0 "All", index 1 "None"
            ' and index 2 separator.
            cboFieldValue.Items.Add("All")
            cboFieldValue.Items.Add("None")
            cboFieldValue.Items.Add("----")

            If ArrVVL.Count = 0 Then

                ' With no distinct values, only the three fixed items remain. The error mark from
                ' an earlier field is cleared.
                ErrorProvider1.SetError(cboFieldName, "")
                Exit Sub

            End If

            For intX = 0 To ArrVVL.Count - 1

                cboFieldValue.Items.Add(ArrVVL.Item(intX))

            Next

            ' At or above g_objPublic.UI_BigNumber values the field gets a warning mark, but the
            ' values are still listed.
            If ArrVVL.Count >= g_objPublic.UI_BigNumber Then
                ErrorProvider1.SetError(cboFieldName, "Unique value for field [" & _
                                        strFieldNameInUserSelection & _
                                        "] is greater than " & CStr(g_objPublic.UI_BigNumber) & ", please use other way to define your query condition.")
            Else
                ErrorProvider1.SetError(cboFieldName, "")
            End If

            ' More than 4 items means at least two values, so a closing separator is added. With
            ' one value the list has 4 items and no closing "----", and a list of 5 items ends
            ' with 6.
            If cboFieldValue.Items.Count > 4 Then
                cboFieldValue.Items.Add("----")
            End If


        Catch ex As Exception

            ' The field name is shown with the error; the Exit Sub still runs Finally, which
            ' restores the cursor.
            MessageBox.Show("Field: " + strFieldNameInUserSelection & vbCrLf + Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub

        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
End Namespace
