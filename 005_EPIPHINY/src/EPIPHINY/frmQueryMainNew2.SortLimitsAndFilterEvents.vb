' Handles the query form's controls for sample date groups, sort order, depth and limits input,
' and the final filter panel. A new sample date group is added to the shared aSampleDateList
' before its edit dialog opens. It is removed again if the dialog is not saved, and it reaches
' cboDateSelect only after SaveSampleDateMeta succeeds. Sort labels share the counter intOrderNow.
' The paired filter and flag checkboxes keep each other opposite and do nothing while
' blnAllControlStartReactNow is False. Validating handlers only show or clear ErrorProvider1 icons
' and never set e.Cancel, so focus can still leave a field with bad input.
Option Strict Off
Option Explicit On

Imports ADODB
Imports Gigasoft.ProEssentials.Enums
Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a new group whose ID is one more than the largest EventID in the list, with a floor
    ''' of 1. For IDs 3 and 7 the new ID is "8", and an empty list gives "2". The user edits it in
    ''' frmEditDateItem, and it is persisted and shown in the combo only if the dialog reports a
    ''' save.
    ''' </summary>
    Private Sub CreateNewSampleDateGroup()
        Try
            Dim objNewItem As frmEditDateItem
            Dim intMaxID, intIndex, intNewItemIndex As Integer
            Dim objNewEvent As clsEvent
            Dim strNewID As String


            intMaxID = 1
            intNewItemIndex = aSampleDateList.Count - 1

            For intIndex = 0 To aSampleDateList.Count - 1
                If aSampleDateList(intIndex).EventID > intMaxID Then intMaxID = aSampleDateList(intIndex).EventID
            Next
            strNewID = (intMaxID + 1).ToString
            ' The new group starts with whatever range the start and end pickers currently hold.
            objNewEvent = New clsEvent("New Group", strNewID, dtpStart.Value, dtpEnd.Value, False)
            objNewEvent.Comments = "New added, please update."
            ' Appended before the dialog opens so that MyEventList contains it and PositionInList
            ' (Count - 1) points at it.
            aSampleDateList.Add(objNewEvent)
            objNewItem = New frmEditDateItem
            objNewItem.MyEventList = aSampleDateList
            ' The dialog edits its own objSelectedEvent filled from the new event, so the list
            ' entry changes only when the edits are copied back after a save.
            objNewItem.objSelectedEvent.copyAnEventFrom(objNewEvent)
            objNewItem.PositionInList = aSampleDateList.Count - 1
            objNewItem.ShowDialog()

            ' With Count taken after the append, Count - 1 is the new item's index, as long as the
            ' dialog left the list length alone. For example, 4 groups before adding gives Count 5
            ' and index 4.
            intNewItemIndex = aSampleDateList.Count
            If objNewItem.SaveUpdatedSampleDate = True Then
                'the following code is to make sure only one AsDefault item is marked in the list.
                aSampleDateList.Item(intNewItemIndex - 1).copyAnEventFrom(objNewItem.objSelectedEvent)
                ' Only a default entry that is not an event clears the other defaults. The loop
                ' runs to intNewItemIndex - 2, so it visits every earlier entry but never the new
                ' one. With 5 entries it checks indexes 0 to 3.
                If aSampleDateList.Item(intNewItemIndex - 1).AsDefault And (aSampleDateList.Item(intNewItemIndex - 1).AsEvent = False) Then  'mark an default
                    For intIndex = 0 To intNewItemIndex - 2
                        If aSampleDateList.Item(intIndex).AsDefault = True Then aSampleDateList.Item(intIndex).AsDefault = False
                    Next
                End If
            Else
                ' Dropping the placeholder on cancel keeps aSampleDateList matching what was last
                ' saved, so a later save does not persist an unconfirmed group.
                aSampleDateList.RemoveAt(intNewItemIndex - 1)
                Exit Sub 'if saveUpdtedSampleDate method returns false, we shall exit with out saving anything.
            End If
            'we must save it only after save if succeeded
            If SaveSampleDateMeta(aSampleDateList, True, myProject.MetaSampleDateTemplate) = True Then
                ' Reached only when SaveSampleDateMeta returns True. On a False return the group
                ' stays in aSampleDateList but is not added to cboDateSelect.
                cboDateSelect.Items.Add(aSampleDateList.Item(intNewItemIndex - 1))
            End If

        Catch ex As Exception
            ' Err.Description and Err.Number reflect the exception caught here, so the message
            ' shows that failure's text and code.
            MessageBox.Show("Add New SampleDate Group failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads the list from its source and refills the combo, discarding any unsaved in-memory
    ''' changes to aSampleDateList.
    ''' </summary>
    Private Sub cmnuRefreshSampleDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRefreshSampleDate.Click

        LoadSampleDateListAndPopulateSampleDateComboBox()

    End Sub

    ''' <summary>
    ''' A right-click bolds the end label and picker and un-bolds the start pair, showing which date
    ''' the context menu will act on.
    ''' </summary>
    Private Sub dtpEnd_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtpEnd.MouseDown
        Try
            If e.Button = MouseButtons.Right Then
                lblSampleDateSatrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                lblSampleDateEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                dtpStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                dtpEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If
            ' Set on every mouse-down, not only right-clicks, so ctxSampleDate.Tag always names
            ' the picker pressed last even if the fonts were not switched.
            ctxSampleDate.Tag = "dtpEnd"

        Catch ex As Exception


        End Try

    End Sub

    ''' <summary>
    ''' Mirror of the end-picker handler: it bolds the start pair and tags the context menu with
    ''' "dtpStart".
    ''' </summary>
    Private Sub dtpStart_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dtpStart.MouseDown
        Try
            If e.Button = MouseButtons.Right Then
                lblSampleDateSatrt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                lblSampleDateEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                dtpStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
                dtpEnd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            End If
            ctxSampleDate.Tag = "dtpStart"

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblItem.Click
        ClearOrderItem()
    End Sub

    Private Sub lblOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOrder.Click
        ClearOrder()
    End Sub

    Private Sub lblSequence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSequence.Click
        ClearOrderSequence()
    End Sub


    ''' <summary>
    ''' Shared by the five direction labels. Any text other than "ASC", including empty, becomes
    ''' "ASC", so an empty label starts ascending. sender is late-bound through Option Strict Off.
    ''' </summary>
    Private Sub LabelOrderSeq_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblAD1.Click, lblAD2.Click, lblAD3.Click, lblAD4.Click, lblAD5.Click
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
    ''' Only an empty label takes a number: the next sort position, from intOrderNow. If intOrderNow
    ''' is 2, the clicked label shows "3". Once five positions are used, clicking an empty label
    ''' leaves it empty, and labels that already hold a number are never renumbered here.
    ''' </summary>
    Private Sub LabelOrderValue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblO1.Click, lblO2.Click, lblO3.Click, lblO4.Click, lblO5.Click

        Try
            Dim strNew As String = ""
            If Len(sender.Text) = 0 Then
                If intOrderNow < 5 Then
                    intOrderNow = intOrderNow + 1
                    ' The integer is turned into text by implicit conversion under Option Strict
                    ' Off.
                    strNew = intOrderNow
                End If
                sender.Text = strNew
            End If
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Only field 2 carries the duplicate error, so changing field 1 can set or clear the error
    ''' shown on field 2. A cleared field 1 (-1) leaves both icons as they were.
    ''' </summary>
    Private Sub cboSortItem1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSortItem1.SelectedIndexChanged
        If cboSortItem1.SelectedIndex <> -1 Then
            ErrorProvider1.SetError(cboSortItem1, "")
            If cboSortItem1.SelectedIndex <> cboSortItem2.SelectedIndex Then
                ErrorProvider1.SetError(cboSortItem2, "")
            Else
                ErrorProvider1.SetError(cboSortItem2, "Sort field 2 is the same as field 1")
            End If
        End If

    End Sub

    ''' <summary>
    ''' The -1 guard keeps two empty combos from being reported as the same field.
    ''' </summary>
    Private Sub cboSortItem2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSortItem2.SelectedIndexChanged
        If cboSortItem2.SelectedIndex <> -1 Then
            ErrorProvider1.SetError(cboSortItem2, "")
            If cboSortItem1.SelectedIndex = cboSortItem2.SelectedIndex Then
                ErrorProvider1.SetError(cboSortItem2, "Sort field 2 is the same as field 1")
            End If
        End If

    End Sub

    ''' <summary>
    ''' CDbl serves only as a parse test and its result is discarded. Any text CDbl cannot convert
    ''' shows the icon, and empty input counts as valid.
    ''' </summary>
    Private Sub txtDepthTop_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDepthTop.Validating
        ErrorProvider1.SetError(txtDepthTop, "")
        If Len(txtDepthTop.Text) <> 0 Then
            Try

                Dim intI As Double = CDbl(txtDepthTop.Text)
            Catch ex As Exception
                ErrorProvider1.SetError(txtDepthTop, "Depth (Top) input is invalid")
            End Try
        Else
            ErrorProvider1.SetError(txtDepthTop, "")

        End If
    End Sub

    ''' <summary>
    ''' Same parse test as the top depth field, applied to the bottom depth.
    ''' </summary>
    Private Sub txtDepthBottom_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDepthBottom.Validating
        ErrorProvider1.SetError(txtDepthBottom, "")
        If Len(txtDepthBottom.Text) <> 0 Then
            Try

                Dim intI As Double = CDbl(txtDepthBottom.Text)
            Catch ex As Exception
                ErrorProvider1.SetError(txtDepthBottom, "Depth (Bottom) input is invalid")
            End Try
        Else
            ErrorProvider1.SetError(txtDepthBottom, "")

        End If
    End Sub

    ''' <summary>
    ''' Unchecking clears the weight text as well as hiding it, so a hidden value cannot remain in
    ''' the box.
    ''' </summary>
    Private Sub chkLimitsWeight_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLimitsWeight.CheckedChanged
        Try
            ErrorProvider1.SetError(txtLimitsWeight, "")
            If chkLimitsWeight.Checked = True Then
                txtLimitsWeight.Visible = True
            Else
                txtLimitsWeight.Text = ""
                txtLimitsWeight.Visible = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unchecking chkLimitsWeight here fires its handler, which clears and hides the weight box
    ''' whenever the option changes.
    ''' </summary>
    Private Sub optLimitsPotential_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLimitsPotential.CheckedChanged
        Try
            ErrorProvider1.SetError(txtLimitsWeight, "")
            chkLimitsWeight.Checked = False
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same reset as the potential option, so switching between the two always starts with no
    ''' weight entered.
    ''' </summary>
    Private Sub optLimitsActual_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLimitsActual.CheckedChanged
        Try
            ErrorProvider1.SetError(txtLimitsWeight, "")
            chkLimitsWeight.Checked = False
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the medium list from the selected late-bound item. MajorMedium goes first, then
    ''' AllMediumValues 0 to AllOtherMediumsTotal - 1. An item with 2 other mediums gives a list of
    ''' 3 entries.
    ''' </summary>
    Private Sub cboLimitsName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLimitsName.SelectedIndexChanged
        Try
            Dim intI As Integer

            Try
                If cboLimitsName.SelectedIndex = -1 Then
                    cboLimitsMedium.Enabled = False
                    ' With no name selected, the medium combo is disabled and cleared, and its
                    ' handler sees -1 and does nothing.
                    cboLimitsMedium.SelectedIndex = -1
                    Exit Sub
                Else
                    cboLimitsMedium.Enabled = True
                    cboLimitsMedium.Items.Clear()
                    cboLimitsMedium.Items.Add(cboLimitsName.SelectedItem.MajorMedium.ToString)
                    If cboLimitsName.SelectedItem.AllOtherMediumsTotal > 0 Then
                        For intI = 0 To cboLimitsName.SelectedItem.AllOtherMediumsTotal - 1
                            cboLimitsMedium.Items.Add(cboLimitsName.SelectedItem.AllMediumValues(intI).ToString)
                        Next
                    End If
                    ' Selecting the first entry fires cboLimitsMedium_SelectedIndexChanged, which
                    ' can move cboMedium to match the major medium.
                    cboLimitsMedium.SelectedIndex = 0
                    ErrorProvider1.SetError(cboLimitsName, "")

                End If
            Catch ex As Exception
            End Try
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Moves cboMedium to the first entry whose text matches the chosen medium, ignoring case, so
    ''' "water" matches "WATER". The sync runs only while cboMedium sits at index 0. After a match
    ''' at a later index, later medium choices leave cboMedium unchanged.
    ''' </summary>
    Private Sub cboLimitsMedium_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLimitsMedium.SelectedIndexChanged
        Dim intI As Integer
        Dim strUniversalMedium As String

        Try
            If cboLimitsMedium.SelectedIndex <> -1 Then
                ErrorProvider1.SetError(cboLimitsMedium, "")
                strUniversalMedium = cboLimitsMedium.SelectedItem.ToString
                If cboMedium.SelectedIndex = 0 Then ' use validation table from UserMedium
                    For intI = 0 To cboMedium.Items.Count - 1
                        If cboMedium.Items.Item(intI).ToString.ToUpper = strUniversalMedium.ToUpper Then
                            cboMedium.SelectedIndex = intI
                            Exit For 'Found 

                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' IsNumeric decides validity and empty input clears the error. Nothing blocks focus from
    ''' leaving the field.
    ''' </summary>
    Private Sub txtLimitsWeight_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtLimitsWeight.Validating
        Try

            If Len(txtLimitsWeight.Text) <> 0 Then
                If IsNumeric(txtLimitsWeight.Text) = True Then
                    ErrorProvider1.SetError(txtLimitsWeight, "")
                Else
                    ErrorProvider1.SetError(txtLimitsWeight, "Please input a valid numeric number")
                End If
            Else
                ErrorProvider1.SetError(txtLimitsWeight, "")
            End If
        Catch ex As Exception
        End Try
    End Sub

#Region "Final Filter Panel Events" ' handlers for panel events here

    ''' <summary>
    ''' Each filter checkbox is paired with a flag checkbox, and the two are kept opposite. Setting
    ''' the partner fires its handler, which sets this box to a value it already has, so no further
    ''' change event follows. Checking Filter sets Flag False, and Flag's handler then sets Filter
    ''' True, which it already is. The handlers do nothing while blnAllControlStartReactNow is
    ''' False, so controls can be set in code without the pairs reacting.
    ''' </summary>
    Private Sub chkFilterModifier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterModifier.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ' Clears any error shown on the null checkbox of the same group whenever the pairing
            ' changes.
            ErrorProvider1.SetError(chkNullModifier, "")
            If chkFilterModifier.Checked = False Then
                chkFlagModifier.Checked = True
            Else
                chkFlagModifier.Checked = False
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Partner of chkFilterModifier, with the same opposite-value rule and the same error clearing
    ''' on chkNullModifier.
    ''' </summary>
    Private Sub chkFlagModifier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlagModifier.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullModifier, "")
            If chkFlagModifier.Checked = False Then
                chkFilterModifier.Checked = True
            Else
                chkFilterModifier.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Qualifier pair, same mutual rule as the modifier pair; errors are cleared on
    ''' chkNullQualifier.
    ''' </summary>
    Private Sub chkFilterQualifier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterQualifier.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullQualifier, "")
            If chkFilterQualifier.Checked = False Then
                chkFlagQualifier.Checked = True
            Else
                chkFlagQualifier.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Partner of chkFilterQualifier; the one-bounce reasoning given for the modifier pair applies
    ''' here too.
    ''' </summary>
    Private Sub chkFlagQualifier_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlagQualifier.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullQualifier, "")
            If chkFlagQualifier.Checked = False Then
                chkFilterQualifier.Checked = True
            Else
                chkFilterQualifier.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Source pair, kept opposite like the others; errors are cleared on chkNullSource.
    ''' </summary>
    Private Sub chkFilterSource_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterSource.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullSource, "")
            If chkFilterSource.Checked = False Then
                chkFlagSource.Checked = True
            Else
                chkFlagSource.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Partner of chkFilterSource.
    ''' </summary>
    Private Sub chkFlagSource_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlagSource.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullSource, "")
            If chkFlagSource.Checked = False Then
                chkFilterSource.Checked = True
            Else
                chkFilterSource.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Custom flag pair, following the same opposite-value rule; errors are cleared on
    ''' chkNullCustomFlag.
    ''' </summary>
    Private Sub chkFilterCustomFlag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterCustomFlag.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullCustomFlag, "")
            If chkFilterCustomFlag.Checked = False Then
                chkFlagCustomFlag.Checked = True
            Else
                chkFlagCustomFlag.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Partner of chkFilterCustomFlag.
    ''' </summary>
    Private Sub chkFlagCustomFlag_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlagCustomFlag.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullCustomFlag, "")
            If chkFlagCustomFlag.Checked = False Then
                chkFilterCustomFlag.Checked = True
            Else
                chkFilterCustomFlag.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' First user-chosen field pair; its checkboxes stay disabled by
    ''' cboFFFieldName1_SelectedIndexChanged and are not enabled in this file.
    ''' </summary>
    Private Sub chkFilterField1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterField1.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullField1, "")
            If chkFilterField1.Checked = False Then
                chkFlagField1.Checked = True
            Else
                chkFlagField1.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Partner of chkFilterField1.
    ''' </summary>
    Private Sub chkFlagField1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlagField1.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullField1, "")
            If chkFlagField1.Checked = False Then
                chkFilterField1.Checked = True
            Else
                chkFilterField1.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Second user-chosen field pair, matching the first.
    ''' </summary>
    Private Sub chkFilterField2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilterField2.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullField2, "")
            If chkFilterField2.Checked = False Then
                chkFlagField2.Checked = True
            Else
                chkFlagField2.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Partner of chkFilterField2.
    ''' </summary>
    Private Sub chkFlagField2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFlagField2.CheckedChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If
        Try
            ErrorProvider1.SetError(chkNullField2, "")
            If chkFlagField2.Checked = False Then
                chkFilterField2.Checked = True
            Else
                chkFilterField2.Checked = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Any name change resets the value choice and disables the three checkboxes, and clearing the
    ''' name also disables the value combo. Exit Sub inside Try still runs Finally, so the wait
    ''' cursor is reset on that path too. Unlike most handlers here, errors are reported to the user
    ''' rather than swallowed.
    ''' </summary>
    Private Sub cboFFFieldName1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFFFieldName1.SelectedIndexChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If

        Try
            ErrorProvider1.SetError(chkNullField1, "")
            ErrorProvider1.SetError(cboFFFieldValue1, "")
            Me.Cursor = Cursors.WaitCursor

            If cboFFFieldName1.SelectedIndex = -1 Then
                cboFFFieldValue1.SelectedIndex = -1
                cboFFFieldValue1.Enabled = False
                chkFlagField1.Enabled = False
                chkFilterField1.Enabled = False
                chkNullField1.Enabled = False
                Exit Sub
            End If
            cboFFFieldValue1.SelectedIndex = -1
            cboFFFieldValue1.Enabled = True
            chkFlagField1.Enabled = False
            chkFilterField1.Enabled = False
            chkNullField1.Enabled = False

            'need to update the cboFFFieldValue1 to see if there is a medium related field
            ComboxMediumCheck(cboFFFieldName1)
            PopulateFilterFieldValue1()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' Mirror of cboFFFieldName1_SelectedIndexChanged for the second filter field, with the same
    ''' reset, medium check order and cursor handling.
    ''' </summary>
    Private Sub cboFFFieldName2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFFFieldName2.SelectedIndexChanged
        If blnAllControlStartReactNow = False Then
            Exit Sub
        End If

        Try
            ErrorProvider1.SetError(chkNullField2, "")
            ErrorProvider1.SetError(cboFFFieldValue2, "")
            Me.Cursor = Cursors.WaitCursor

            If cboFFFieldName2.SelectedIndex = -1 Then
                cboFFFieldValue2.SelectedIndex = -1
                cboFFFieldValue2.Enabled = False
                chkFlagField2.Enabled = False
                chkFilterField2.Enabled = False
                chkNullField2.Enabled = False
                Exit Sub
            End If
            cboFFFieldValue2.SelectedIndex = -1
            cboFFFieldValue2.Enabled = True
            chkFlagField2.Enabled = False
            chkFilterField2.Enabled = False
            chkNullField2.Enabled = False
            'need to update the cboFFFieldValue2 to see if there is a medium related field
            ComboxMediumCheck(cboFFFieldName2)
            PopulateFilterFieldValue2()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

#End Region 'Final Panel Event handlers

End Class
End Namespace
