' Handles the user's work on the field-matching form: typing into or dropping input field names
' onto the twenty target text boxes, double-clicking or right-clicking their labels, and choosing
' context-menu checks. A drop wraps the dragged field name in brackets, appends it to the box's
' expression and moves the field from lstFieldsFromInput to lstHide. A right-click on a label
' records the field name and the label's position in intGroupItemIndex. The numeric, rounding and
' date menu handlers then use that index to wrap the matching text box's expression. The date and
' time items build or update entries in the shared aFiledAndAction list, hand it to the
' frmCheckTime dialog, and keep, clear or restore it depending on how the dialog closes. Option
' Compare Text makes every "=" string comparison here case-insensitive.
Option Compare Text

Imports System.Environment
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Drawing.Bitmap

Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region "first 20 add for each field text edit box"
    ' when user key in a value in textbox, clear error if exists
    Private Sub First20TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt05.TextChanged, txt04.TextChanged, txt03.TextChanged, txt02.TextChanged, txt01.TextChanged, txt06.TextChanged, txt07.TextChanged, txt08.TextChanged, txt09.TextChanged, txt10.TextChanged, txt11.TextChanged, txt12.TextChanged, txt13.TextChanged, txt14.TextChanged, txt15.TextChanged, txt16.TextChanged, txt17.TextChanged, txt18.TextChanged, txt19.TextChanged, txt20.TextChanged
        Try

            ' Until blnStartReact is set, edits leave any error mark on the box in place.
            If Not (blnStartReact) Then
                Exit Sub
            End If

            ' sender is the text box that raised the event, and an empty message removes the
            ' ErrorProvider icon from it.
            ErrorProvider1.SetError(sender, "")

        Catch ex As Exception
            ' Err.Description and Err.Number describe the exception just caught, through Visual
            ' Basic's Err object; the same pattern ends every handler below.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub First20TextBox_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txt05.DragDrop, txt04.DragDrop, txt03.DragDrop, txt02.DragDrop, txt01.DragDrop, txt06.DragDrop, txt07.DragDrop, txt08.DragDrop, txt09.DragDrop, txt10.DragDrop, txt11.DragDrop, txt12.DragDrop, txt13.DragDrop, txt14.DragDrop, txt15.DragDrop, txt16.DragDrop, txt17.DragDrop, txt18.DragDrop, txt19.DragDrop, txt20.DragDrop
        Try

            ' sender is typed Object, so Text is resolved late-bound at run time.
            If sender.Text Is Nothing Then
                Exit Sub
            End If

            Dim strValue As String = sender.Text

            ' The box counts as empty when it has no text or holds "null" in any case, and is then
            ' replaced. For example, dropping "Qty" gives "[Qty]" in an empty box, but "[Price]
            ' [Qty]" in a box that already holds "[Price]".
            If strValue.ToUpper = "null".ToUpper Or Len(strValue) = 0 Then '//no existing text value in the text box
                sender.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
            Else
                sender.Text = strValue & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
            End If


            ' The whole resulting expression, not just the dropped name, is placed on the
            ' clipboard.
            Clipboard.SetDataObject(sender.Text)



            ' intListIndex must already index the dragged item in lstFieldsFromInput. The item is
            ' copied to the top of lstHide before it is removed, because removal shifts the
            ' indexes that intListIndex relies on.
            lstHide.Items.Insert(0, Me.lstFieldsFromInput.Items(intListIndex))
            lstFieldsFromInput.Items.RemoveAt(intListIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    '// to hide the little white circile when user drag drop
    Private Sub First20TextBox_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txt05.DragEnter, txt04.DragEnter, txt03.DragEnter, txt02.DragEnter, txt01.DragEnter, txt06.DragEnter, txt07.DragEnter, txt08.DragEnter, txt09.DragEnter, txt10.DragEnter, txt11.DragEnter, txt12.DragEnter, txt13.DragEnter, txt14.DragEnter, txt15.DragEnter, txt16.DragEnter, txt17.DragEnter, txt18.DragEnter, txt19.DragEnter, txt20.DragEnter
        ' DragDrop is raised only when DragEnter sets an effect other than None, so every drag
        ' over these boxes is accepted as a move, whatever its data format.
        e.Effect = DragDropEffects.Move
    End Sub
#End Region

#Region "datetime related"
    '2004-9-28 introduce time and datetime checking if selected fields are a date or datetime type

    '// pre-checking of date for the selected field
    Private Sub cmnuDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDate.Click
        Try
            '// preset the value of that selected field is time to open the form for editing
            Dim strSelectedField As String = lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex).FieldName.ToString
            '// preset relevent values
            Dim aItemToHandle As New EltaTix.clsValidValueList("DateTimeItem", "Date", "", strSelectedField, "", False)
            ' HasNewItemAdded stays False unless a new entry is appended below, which tells the
            ' dialog whether the selected item is new.
            frmCheckTime.HasNewItemAdded = False
            ' aTmp receives a CopyFrom copy of each entry before anything is changed, and is the
            ' backup restored if the dialog is cancelled.
            Dim aTmp As New ArrayList
            If Me.aFiledAndAction.Count > 0 Then

                Dim blnAdd As Boolean = True
                Dim i As Integer
                Dim aItem As EltaTix.clsValidValueList
                For i = 0 To aFiledAndAction.Count - 1
                    aItem = New EltaTix.clsValidValueList
                    aItem.CopyFrom(CType(aFiledAndAction.Item(i), EltaTix.clsValidValueList))
                    aTmp.Add(aItem)
                    ' An existing entry whose FieldValidValue matches the selected field, ignoring
                    ' case, is re-tagged "Date" in place instead of a second entry being added.
                    If aFiledAndAction.Item(i).FieldValidValue.ToString.ToUpper = strSelectedField.ToUpper Then
                        aFiledAndAction.Item(i).FieldName = "Date"
                        blnAdd = False

                    End If

                Next
                If blnAdd Then
                    aFiledAndAction.Add(aItemToHandle)
                    frmCheckTime.HasNewItemAdded = True
                End If
            Else
                aFiledAndAction.Add(aItemToHandle)
                frmCheckTime.HasNewItemAdded = True
            End If
            ' The dialog is given the live list along with the item to edit, and ShowDialog blocks
            ' until it closes.
            frmCheckTime.DateTimeAction = aFiledAndAction

            frmCheckTime.SelectedDateTimeItem = aItemToHandle
            frmCheckTime.ShowDialog()
            ' There are three outcomes. An update with a valid setup adopts the dialog's list and
            ' turns on RequestDateTimeChecking. An update without one clears every entry.
            ' Cancelling rebuilds the list from the aTmp copies.
            If frmCheckTime.UserRequestUpdate Then
                If frmCheckTime.HasValidSetupResult Then
                    Me.RequestDateTimeChecking = True
                    aFiledAndAction = frmCheckTime.DateTimeAction()
                Else
                    frmCheckTime.HasValidSetupResult = False
                    aFiledAndAction.Clear()
                End If

            Else
                ' Each backup entry is copied again, so aTmp entries are not shared with the
                ' restored list.
                aFiledAndAction.Clear()
                Dim i As Integer
                For i = 0 To aTmp.Count - 1
                    Dim aItem As New EltaTix.clsValidValueList
                    aItem.CopyFrom(CType(aTmp.Item(i), EltaTix.clsValidValueList))
                    aFiledAndAction.Add(aItem)

                Next

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '// pre-checking of time for the selected field
    Private Sub cmnuTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTime.Click
        Try
            '// preset the value of that selected field is time to open the form for editing
            Dim strSelectedField As String = lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex).FieldName.ToString
            '// preset relevent values
            Dim aItemToHandle As New EltaTix.clsValidValueList("DateTimeItem", "Time", "", strSelectedField, "", False)
            ' Follows the same flow as the Date item, but a matched or new entry is tagged "Time".
            frmCheckTime.HasNewItemAdded = False
            Dim aTmp As New ArrayList
            If Me.aFiledAndAction.Count > 0 Then

                Dim blnAdd As Boolean = True
                Dim i As Integer
                Dim aItem As EltaTix.clsValidValueList
                For i = 0 To aFiledAndAction.Count - 1
                    aItem = New EltaTix.clsValidValueList
                    aItem.CopyFrom(CType(aFiledAndAction.Item(i), EltaTix.clsValidValueList))
                    aTmp.Add(aItem)
                    ' A match here re-tags the existing entry as "Time", so one field has a single
                    ' entry, whichever of Date or Time was chosen last.
                    If aFiledAndAction.Item(i).FieldValidValue.ToString.ToUpper = strSelectedField.ToUpper Then
                        aFiledAndAction.Item(i).FieldName = "Time"
                        blnAdd = False

                    End If

                Next
                If blnAdd Then
                    aFiledAndAction.Add(aItemToHandle)
                    frmCheckTime.HasNewItemAdded = True
                End If
            Else
                aFiledAndAction.Add(aItemToHandle)
                frmCheckTime.HasNewItemAdded = True
            End If
            frmCheckTime.DateTimeAction = aFiledAndAction

            frmCheckTime.SelectedDateTimeItem = aItemToHandle
            frmCheckTime.ShowDialog()
            ' On update, the dialog's list is adopted only when its setup is valid; otherwise the
            ' list is emptied.
            If frmCheckTime.UserRequestUpdate Then  '//if user want to update?
                If frmCheckTime.HasValidSetupResult Then
                    Me.RequestDateTimeChecking = True
                    aFiledAndAction = frmCheckTime.DateTimeAction

                Else
                    frmCheckTime.HasValidSetupResult = False
                    aFiledAndAction.Clear()
                End If
            Else
                ' Cancelling puts back the copies taken before any entry was re-tagged or added.
                aFiledAndAction.Clear()
                '//restore form backup value
                Dim i As Integer
                For i = 0 To aTmp.Count - 1
                    Dim aItem As New EltaTix.clsValidValueList
                    aItem.CopyFrom(CType(aTmp.Item(i), EltaTix.clsValidValueList))
                    aFiledAndAction.Add(aItem)
                Next

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '// open datetime checing form
    Private Sub cmnuOpenDateTimeHandlingForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenDateTimeHandlingForm.Click
        Try
            '// preset the value of that selected field is time to open the form for editing
            Dim strSelectedField As String = lstFieldsFromInput.Items(lstFieldsFromInput.SelectedIndex).FieldName.ToString
            '// preset relevent values
            Dim aItemToHandle As New EltaTix.clsValidValueList("DateTimeItem", "Date", "", strSelectedField, "", False)
            frmCheckTime.HasNewItemAdded = False
            Dim aTmp As New ArrayList
            frmCheckTime.HasNewItemAdded = False
            If Me.aFiledAndAction.Count > 0 Then

                ' With existing entries, the dialog opens on a copy of the last one rather than on
                ' a new Date item. No entry is ever appended here, so HasNewItemAdded stays False.
                ' With an empty list, the fresh Date item is selected but not added.
                aItemToHandle.CopyFrom(CType(aFiledAndAction.Item(aFiledAndAction.Count - 1), EltaTix.clsValidValueList))

                Dim i As Integer
                Dim aItem As EltaTix.clsValidValueList
                ' Takes the same per-entry backup as the Date and Time handlers, for restoring on
                ' cancel.
                For i = 0 To aFiledAndAction.Count - 1
                    aItem = New EltaTix.clsValidValueList
                    aItem.CopyFrom(CType(aFiledAndAction.Item(i), EltaTix.clsValidValueList))
                    aTmp.Add(aItem)


                Next
            End If
            frmCheckTime.DateTimeAction = aFiledAndAction


            frmCheckTime.SelectedDateTimeItem = aItemToHandle
            frmCheckTime.ShowDialog()
            ' Uses the same keep, clear or restore outcome as the Date and Time handlers.
            If frmCheckTime.UserRequestUpdate Then  '//if user want to update?
                If frmCheckTime.HasValidSetupResult Then
                    Me.RequestDateTimeChecking = True
                    aFiledAndAction = frmCheckTime.DateTimeAction
                Else
                    frmCheckTime.HasValidSetupResult = False
                    aFiledAndAction.Clear()
                End If

            Else
                aFiledAndAction.Clear()
                Dim i As Integer

                For i = 0 To aTmp.Count - 1
                    Dim aItem As New EltaTix.clsValidValueList
                    aItem.CopyFrom(CType(aTmp.Item(i), EltaTix.clsValidValueList))
                    aFiledAndAction.Add(aItem)
                Next


            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ctxDataFormatChecking_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxDataFormatChecking.Popup
        Try

            ' For an "Access" source (compared case-insensitively), all three date/time menu items
            ' are disabled before the menu shows.
            If SelectedFileType = "Access" Then
                cmnuDate.Enabled = False
                cmnuTime.Enabled = False
                cmnuOpenDateTimeHandlingForm.Enabled = False

            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "control value for validity checking"
    '//validity check for numeric value
    Private Sub cmnuNumericValueHandling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuNumericValueHandling.Click
        Try
            ' intGroupItemIndex comes from the last right-clicked label and indexes both
            ' aFieldsNameInOutputFormat and pnlText.Controls, so both must be in label order.
            ' Non-numeric output fields are left untouched.
            If IsNumericField(aFieldsNameInOutputFormat.Item(intGroupItemIndex)) = False Then Exit Sub
            Dim strValue As String


            If Len(pnlText.Controls(intGroupItemIndex).Text) = 0 Then
                ' An empty box gets the template with blank arguments for the user to fill in.
                pnlText.Controls(intGroupItemIndex).Text = "iif(IsNumeric(), cDbl(cStr()), Null)"
            Else
                strValue = pnlText.Controls(intGroupItemIndex).Text
                ' Wraps the current expression, so "[Qty]" becomes "iif(IsNumeric([Qty]),
                ' cDbl(cStr([Qty])), Null)". Choosing the item again nests another wrapper.
                pnlText.Controls(intGroupItemIndex).Text = "iif(IsNumeric(" & strValue & "), cDbl(cStr(" & strValue & ")), Null)"

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '//validity check for numeric value rounding
    Private Sub cmnuNumericValueRounding_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuNumericValueRounding.Click
        Try

            If IsNumericField(aFieldsNameInOutputFormat.Item(intGroupItemIndex)) = False Then Exit Sub
            Dim strValue As String


            If Len(pnlText.Controls(intGroupItemIndex).Text) = 0 Then
                ' An empty box gets a template with a blank first argument and two decimal places.
                pnlText.Controls(intGroupItemIndex).Text = "Round( , 2)"
            Else
                strValue = pnlText.Controls(intGroupItemIndex).Text
                ' "[Price]" becomes "Round([Price], 2)".
                pnlText.Controls(intGroupItemIndex).Text = "Round(" & strValue & ", 2)"
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    '//validity check for datetime value 
    Private Sub cmnuDateTimeValueHandling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDateTimeValueHandling.Click
        Try

            ' The box is changed only when the output field at intGroupItemIndex is a date/time
            ' field.
            If IsDateTimeField(aFieldsNameInOutputFormat.Item(intGroupItemIndex)) = False Then Exit Sub
            Dim strValue As String

            '//if nothing in text box
            If Len(pnlText.Controls(intGroupItemIndex).Text) = 0 Then
                pnlText.Controls(intGroupItemIndex).Text = "iif(IsDate(), cDate(cStr()), Null)"
            Else    '//if data in textbox
                strValue = pnlText.Controls(intGroupItemIndex).Text
                ' "[Dt]" becomes "iif(IsDate([Dt]), cDate(cStr([Dt])), Null)", so values that are
                ' not dates become Null.
                pnlText.Controls(intGroupItemIndex).Text = "iif(IsDate(" & strValue & "), cDate(cStr(" & strValue & ")), Null)"
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "copy predefined value"
    '// add the fieldname of datedelivered and timedelivered text values into the textbox when the label double clicked
    Private Sub First20LableIndividual_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl01.DoubleClick, lbl02.DoubleClick, lbl03.DoubleClick, lbl04.DoubleClick, lbl05.DoubleClick, lbl06.DoubleClick, lbl07.DoubleClick, lbl08.DoubleClick, lbl09.DoubleClick, lbl10.DoubleClick, lbl11.DoubleClick, lbl12.DoubleClick, lbl13.DoubleClick, lbl14.DoubleClick, lbl15.DoubleClick, lbl16.DoubleClick, lbl17.DoubleClick, lbl18.DoubleClick, lbl19.DoubleClick, lbl20.DoubleClick
        Try

            Dim intPosition As Integer = 0

            ' The label caption is tested for "date" and then for "source", in any case. Both
            ' tests run, so a caption containing both words ends with "$SourceFileName".
            If sender.text.ToString.ToLower.Contains("date") Then
                ' The position comes from the label name after its first three characters: "lbl07"
                ' gives 7, which becomes index 6 in pnlText.Controls.
                intPosition = CInt(Mid(sender.name.ToString, 4)) - 1    '// extract the position number from the textlable's name
                pnlText.Controls.Item(intPosition).Text = "Now()"
            End If

            If sender.text.ToString.ToLower.Contains("source") Then
                intPosition = CInt(Mid(sender.name.ToString, 4)) - 1    '// extract the position number from the textlable's name
                pnlText.Controls.Item(intPosition).Text = "$SourceFileName"
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' There is no Handles clause, so this runs only for labels attached to it with AddHandler.
    ''' Those labels need the same three-character prefix followed by a number in their names.
    ''' </summary>
    Private Sub AllLableIndividual_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            Dim intPosition As Integer = 0

            If sender.text.ToString.ToLower.Contains("date") Then
                intPosition = CInt(Mid(sender.name.ToString, 4)) - 1    '// extract the position number from the textlable's name
                pnlText.Controls.Item(intPosition).Text = "Now()"
            End If

            If sender.text.ToString.ToLower.Contains("source") Then
                intPosition = CInt(Mid(sender.name.ToString, 4)) - 1    '// extract the position number from the textlable's name
                pnlText.Controls.Item(intPosition).Text = "$SourceFileName"
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "test AI dictionary"


    Private Sub First20LableIndividual_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl01.MouseDown, lbl02.MouseDown, lbl03.MouseDown, lbl04.MouseDown, lbl05.MouseDown, lbl06.MouseDown, lbl07.MouseDown, lbl08.MouseDown, lbl09.MouseDown, lbl10.MouseDown, lbl11.MouseDown, lbl12.MouseDown, lbl13.MouseDown, lbl14.MouseDown, lbl15.MouseDown, lbl16.MouseDown, lbl17.MouseDown, lbl18.MouseDown, lbl19.MouseDown, lbl20.MouseDown
        Try
            ' Only the right button acts; other clicks are ignored.
            If e.Button = MouseButtons.Right Then
                ' The label's Tag holds the field name. A label without a Tag makes ToString fail,
                ' and the error box appears instead.
                cmnuPreCheck.Text = "Pre-Check field [" & sender.tag.ToString & "]"
                strSelectedFieldName = sender.tag.ToString
                '// determine which label clicked
                If Me.pnlLabel.Contains(sender) Then
                    Dim i As Integer
                    For i = 0 To pnlLabel.Controls.Count - 1
                        If pnlLabel.Controls(i).Name = sender.name Then
                            intGroupItemIndex = i
                            Exit For
                        End If
                    Next
                End If
                ' The AI dictionary is opened only while blnAiDictionaryLoaded is False. A failed
                ' open stops here, after the caption and selected field name have already been
                ' updated.
                If blnAiDictionaryLoaded = False Then '//may exclude this is allow user to re-open the dictionary for editing
                    If Not OpenAiDictionary() Then
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Mirrors the fixed-label handler for labels attached at run time, since it has no Handles
    ''' clause.
    ''' </summary>
    Private Sub AllLableIndividual_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Try
            If e.Button = MouseButtons.Right Then
                cmnuPreCheck.Text = "Pre-Check field [" & sender.tag.ToString & "]"
                strSelectedFieldName = sender.tag.ToString
                '// determine which label clicked
                If Me.pnlLabel.Contains(sender) Then
                    Dim i As Integer
                    For i = 0 To pnlLabel.Controls.Count - 1
                        If pnlLabel.Controls(i).Name = sender.name Then
                            intGroupItemIndex = i
                            Exit For
                        End If
                    Next
                End If
                ' Shares the blnAiDictionaryLoaded flag with the fixed-label handler, so the
                ' dictionary is opened once for both kinds of label.
                If blnAiDictionaryLoaded = False Then '//may exclude this is allow user to re-open the dictionary for editing
                    If Not OpenAiDictionary() Then
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
