' Validates the axis choices of six sub-chart levels and lets the user rename subset legend
' labels. Each level keeps its last accepted state in control Tags: lstSubsetN.Tag holds the
' left/right group, cboAxisN.Tag holds the axis number and lblAxisN.Tag holds the combo index to
' roll back to. ExamAxisSetupsAtLevel5/6 compare a new choice with the highest axes used by lower
' levels, which FindMaxLeftAndRightAxisPosition finds. A rejected choice is reported through the
' ErrorProvider and undone by SetComboBoxToReservedPosition. Legend edits start from the context
' menu or from a chart subset hot spot, and both paths run the same steps. They rebuild
' aSubsetNameCollection from the six level list boxes and lstSubsetAll, resolve the shown text to
' a subset, validate the new label and write it back into that list box item.
Imports Gigasoft.ProEssentials.Enums
Imports EltaTix
Imports System.Runtime.InteropServices.Marshal

Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Accepts level 5's axis only if it is not below the highest axis already used on its own side
    ''' by levels 1–4, and only if it equals or is one more than the highest axis on both sides.
    ''' Example: lower levels use LEFT 1, LEFT 2 and RIGHT 1, so maxLeft is 2, maxRight is 1 and
    ''' only 2 or 3 pass; RIGHT(1) clears the side check but fails the range check.
    ''' </summary>
    Private Function ExamAxisSetupsAtLevel5() As Boolean
        Try
            ' These start values of 1 are what remain if reading the Tags inside
            ' FindMaxLeftAndRightAxisPosition throws before its results are reset to 0.
            Dim intMaxLeftAxis As Integer = 1
            Dim intMaxRightAxis As Integer = 1
            FindMaxLeftAndRightAxisPosition(5, intMaxLeftAxis, intMaxRightAxis)

            ' SelectedItem must not be Nothing and the Tags must hold integer text; otherwise the
            ' Catch below shows the error and the check returns False.
            Dim aAxisVariable As String = cboAxis5.SelectedItem.ToString
            Dim iSubset As Integer = CInt(lstSubset5.Tag.ToString)
            ' iSubset and iCurrentAxis start from the values of the last accepted choice and are
            ' handed to GetLeftRightPositionAxis before the checks below read them.
            Dim iCurrentAxis As Integer = CInt(cboAxis5.Tag.ToString)
            ' When the helper returns False, no rule is checked, the Tags stay as they were and
            ' the function still returns True.
            If GetLeftRightPositionAxis(aAxisVariable, iSubset, iCurrentAxis) = True Then
                ' Only the group equal to SubsetLeft is treated as left; every other group value
                ' is checked against the right-side maximum.
                If iSubset = enmSubsetGroup.SubsetLeft Then
                    If iCurrentAxis < intMaxLeftAxis Then
                        ErrorProvider1.SetError(cboAxis5, "The last left axis is set as LEFT(" & intMaxLeftAxis & "), " & _
                                               "sub-chart 5 can not be set as LEFT(" & iCurrentAxis & ")." & ControlChars.NewLine & _
                                               "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom.")

                        ' Reverts the combo box to the index saved in lblAxis5.Tag without
                        ' re-entering the change handler, while the error text stays visible.
                        SetComboBoxToReservedPosition(cboAxis5, lblAxis5)
                        Return False
                    End If
                Else
                    If iCurrentAxis < intMaxRightAxis Then
                        ErrorProvider1.SetError(cboAxis5, "The last right axis is set as RIGHT(" & intMaxRightAxis & "), " & _
                                               "sub-chart 5 can not be set as RIGHT(" & iCurrentAxis & ")." & ControlChars.NewLine & _
                                               "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom.")

                        SetComboBoxToReservedPosition(cboAxis5, lblAxis5)
                        Return False
                    End If
                End If

                ' Axis numbers must advance one at a time across both sides. With a combined
                ' maximum of 2, only 2 (sharing the last axis) or 3 (the next one) is allowed.
                If iCurrentAxis < Math.Max(intMaxLeftAxis, intMaxRightAxis) _
                    OrElse iCurrentAxis > Math.Max(intMaxLeftAxis, intMaxRightAxis) + 1 Then
                    ErrorProvider1.SetError(cboAxis5, "The last axis is set as (" & Math.Max(intMaxLeftAxis, intMaxRightAxis) & "), " & _
                                           "sub-chart 5 can not be set as (" & iCurrentAxis & ")." & ControlChars.NewLine & _
                                           "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom, one after another.")

                    SetComboBoxToReservedPosition(cboAxis5, lblAxis5)
                    Return False
                End If

                ' Only a choice that passed every check is stored. lblAxis5.Tag becomes the index
                ' that later rejections roll back to, and the empty error text hides the
                ' ErrorProvider icon.
                lstSubset5.Tag = iSubset
                cboAxis5.Tag = iCurrentAxis
                lblAxis5.Tag = cboAxis5.SelectedIndex
                ErrorProvider1.SetError(cboAxis5, "")
            End If

            Return True
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs only for user-driven changes; while blnReactNow is False, as during
    ''' SetComboBoxToReservedPosition, the event is ignored.
    ''' </summary>
    Private Sub cboAxis6_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAxis6.SelectedIndexChanged
        Try
            If blnReactNow = False Then
                Exit Sub
            End If

            ' Level 6 is the last level, so once its axis passes the checks all six axis combo
            ' boxes are disabled and the axis layout can no longer be changed here.
            If ExamAxisSetupsAtLevel6() = True Then

                cboAxis6.Enabled = False

                cboAxis5.Enabled = False
                cboAxis4.Enabled = False
                cboAxis3.Enabled = False
                cboAxis2.Enabled = False
                cboAxis1.Enabled = False
            End If
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same rules as level 5, but the maxima come from levels 1–5 and the state is kept
    ''' on cboAxis6, lstSubset6 and lblAxis6.
    ''' </summary>
    Private Function ExamAxisSetupsAtLevel6() As Boolean
        Try
            Dim intMaxLeftAxis As Integer = 1
            Dim intMaxRightAxis As Integer = 1
            ' Passing 6 makes FindMaxLeftAndRightAxisPosition scan levels 5 down to 1.
            FindMaxLeftAndRightAxisPosition(6, intMaxLeftAxis, intMaxRightAxis)

            Dim aAxisVariable As String = cboAxis6.SelectedItem.ToString
            Dim iSubset As Integer = CInt(lstSubset6.Tag.ToString)
            Dim iCurrentAxis As Integer = CInt(cboAxis6.Tag.ToString)
            If GetLeftRightPositionAxis(aAxisVariable, iSubset, iCurrentAxis) = True Then
                If iSubset = enmSubsetGroup.SubsetLeft Then
                    If iCurrentAxis < intMaxLeftAxis Then
                        ErrorProvider1.SetError(cboAxis6, "The last left axis is set as LEFT(" & intMaxLeftAxis & "), " & _
                                               "sub-chart 6 can not be set as LEFT(" & iCurrentAxis & ")." & ControlChars.NewLine & _
                                               "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom.")

                        SetComboBoxToReservedPosition(cboAxis6, lblAxis6)
                        Return False
                    End If
                Else
                    If iCurrentAxis < intMaxRightAxis Then
                        ErrorProvider1.SetError(cboAxis6, "The last right axis is set as RIGHT(" & intMaxRightAxis & "), " & _
                                               "sub-chart 6 can not be set as RIGHT(" & iCurrentAxis & ")." & ControlChars.NewLine & _
                                               "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom.")

                        SetComboBoxToReservedPosition(cboAxis6, lblAxis6)
                        Return False
                    End If
                End If

                ' This is the same one-step rule as at level 5. With lower maxima of LEFT 3 and
                ' RIGHT 2, only axis 3 or 4 is allowed.
                If iCurrentAxis < Math.Max(intMaxLeftAxis, intMaxRightAxis) _
                    OrElse iCurrentAxis > Math.Max(intMaxLeftAxis, intMaxRightAxis) + 1 Then
                    ErrorProvider1.SetError(cboAxis6, "The last axis is set as (" & Math.Max(intMaxLeftAxis, intMaxRightAxis) & "), " & _
                                           "sub-chart 6 can not be set as (" & iCurrentAxis & ")." & ControlChars.NewLine & _
                                           "Please follow the rules to set up the Axis properly:  from left to right, from top to bottom, one after another.")

                    SetComboBoxToReservedPosition(cboAxis6, lblAxis6)
                    Return False
                End If

                ' FindMaxLeftAndRightAxisPosition reads these Tags for every level, so they change
                ' only when a choice is accepted.
                lstSubset6.Tag = iSubset
                cboAxis6.Tag = iCurrentAxis
                lblAxis6.Tag = cboAxis6.SelectedIndex
                ErrorProvider1.SetError(cboAxis6, "")
            End If

            Return True
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns the highest left axis number and the highest right axis number used by the levels
    ''' below intGivenLevel, through the ByRef arguments. It reads the stored Tags, not the combo
    ''' boxes. For level 1 the loop is empty and both results are 0.
    ''' </summary>
    Private Sub FindMaxLeftAndRightAxisPosition(ByVal intGivenLevel As Integer, ByRef intReturnMaxLeft As Integer, ByRef intReturnMaxRight As Integer)
        Try
            ' The arrays run 0 to 6 so that each index equals a level number; slot 0 is not used.
            Dim aSubsetArray(6) As Integer
            Dim aAxisArray(6) As Integer
            ' The Tags of all six levels must hold integer text, including the levels the loop
            ' skips. One bad Tag jumps to the Catch before the results are reset.
            aSubsetArray(1) = CInt(lstSubset1.Tag.ToString)
            aAxisArray(1) = CInt(cboAxis1.Tag.ToString)
            aSubsetArray(2) = CInt(lstSubset2.Tag.ToString)
            aAxisArray(2) = CInt(cboAxis2.Tag.ToString)
            aSubsetArray(3) = CInt(lstSubset3.Tag.ToString)
            aAxisArray(3) = CInt(cboAxis3.Tag.ToString)
            aSubsetArray(4) = CInt(lstSubset4.Tag.ToString)
            aAxisArray(4) = CInt(cboAxis4.Tag.ToString)
            aSubsetArray(5) = CInt(lstSubset5.Tag.ToString)
            aAxisArray(5) = CInt(cboAxis5.Tag.ToString)
            aSubsetArray(6) = CInt(lstSubset6.Tag.ToString)
            aAxisArray(6) = CInt(cboAxis6.Tag.ToString)

            intReturnMaxLeft = 0
            intReturnMaxRight = 0
            ' Example for level 4 with levels 1–3 stored as LEFT 1, RIGHT 1 and LEFT 2: maxLeft
            ' ends at 2 and maxRight at 1.
            For iLevel As Integer = intGivenLevel - 1 To 1 Step -1
                ' Any group other than SubsetLeft counts toward the right maximum.
                If aSubsetArray(iLevel) = enmSubsetGroup.SubsetLeft Then
                    If aAxisArray(iLevel) > intReturnMaxLeft Then intReturnMaxLeft = aAxisArray(iLevel)
                Else
                    If aAxisArray(iLevel) > intReturnMaxRight Then intReturnMaxRight = aAxisArray(iLevel)
                End If
            Next

        Catch objException As Exception
            ' After the message the caller continues with whatever values the ByRef arguments hold
            ' at that point.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Puts the selection back to the index held in the axis label's Tag (the last accepted
    ''' choice) without running the change check.
    ''' </summary>
    Private Sub SetComboBoxToReservedPosition(ByRef objGivenCombox As ComboBox, ByVal lblGivenAxis As Label)
        Try
            blnReactNow = False

            ' The label Tag must hold a valid index of this combo box, or the assignment throws.
            objGivenCombox.SelectedIndex = CInt(lblGivenAxis.Tag.ToString)

            ' The flag is restored only after the assignment, so the SelectedIndexChanged it
            ' raises finds blnReactNow False.
            blnReactNow = True
        Catch objException As Exception
            ' The flag is also turned back on here, so a failed rollback does not leave later user
            ' selections unchecked.
            blnReactNow = True
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Edits the legend label of the subset named in the context menu's Tags: cmnuSubsetName holds
    ''' the subset, cmnuLegendName the current legend text and cmnuSubchartName the unit that
    ''' narrows the search. Only the list box item is updated on this path; the chart's labels are
    ''' not written.
    ''' </summary>
    Private Sub cmnuLegendName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuLegendName.Click

        Dim objChangeDialog As frmAskForUserTextInput_Advanced = Nothing

        Try
            Dim strSubsetName As String = cmnuSubsetName.Tag.ToString
            Dim strOldValue As String = cmnuLegendName.Tag.ToString
            Dim strUnitValue As String = cmnuSubchartName.Tag.ToString

            ' An empty legend Tag means there is nothing to rename. On success, SearchSubsetName
            ' replaces strSubsetName with the subset that owns the legend text.
            If Len(strOldValue) = 0 Then Exit Sub
            If SearchSubsetName(strOldValue, strSubsetName, strUnitValue) = False Then Exit Sub

            objChangeDialog = New frmAskForUserTextInput_Advanced
            objChangeDialog.UserPredefinedTitle = "Change Value"
            objChangeDialog.UserPredefinedLabel = "Please enter a new value to be used as the legend label."
            objChangeDialog.UserInputText = strOldValue
            objChangeDialog.UserPreferedText = strSubsetName
            ' The dialog receives the collection that SearchSubsetName has just rebuilt.
            objChangeDialog.UserPredefinedArrayList = aSubsetNameCollection
            objChangeDialog.ShowDialog()

            If objChangeDialog.UserCanceled = True Then Exit Sub

            Dim strNewValue As String = objChangeDialog.UserInputText
            ' An empty entry, or one identical to the old text, counts as no change.
            If Len(strNewValue) = 0 OrElse strOldValue = strNewValue Then Exit Sub

            ValidateLegendLabelAndSynchronizeWithListbox(strSubsetName, strNewValue, strUnitValue)

        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The dialog is disposed in Finally because every Exit Sub above still passes through
            ' it.
            If objChangeDialog IsNot Nothing Then objChangeDialog.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user rename a legend by clicking a subset hot spot on the chart. The clicked index
    ''' selects both the chart's current label and the unit in aCurrentSetups, so aCurrentSetups
    ''' must be in the same order as the chart subsets.
    ''' </summary>
    Private Sub Pesgo1_PeSubsetHotSpot(ByVal sender As Object, ByVal e As Gigasoft.ProEssentials.EventArg.SubsetHotSpotEventArgs) Handles Pesgo1.PeSubsetHotSpot

        Dim objChangeDialog As frmAskForUserTextInput_Advanced = Nothing

        Try
            Dim iSubsetIndex As Integer = e.SubsetIndex
            Dim strOldValue As String = CType(Pesgo1.PeString, Gigasoft.ProEssentials.TextItems).SubsetLabels(iSubsetIndex)
            Dim strSubsetName As String = ""
            Dim strUnitValue As String = aCurrentSetups(iSubsetIndex).UnitName.ToString

            ' strSubsetName starts empty and is filled only when the label is found for this unit.
            If SearchSubsetName(strOldValue, strSubsetName, strUnitValue) = False Then Exit Sub

            objChangeDialog = New frmAskForUserTextInput_Advanced
            objChangeDialog.UserPredefinedTitle = "Change Value"
            objChangeDialog.UserPredefinedLabel = "Please enter a new value to be used as the legend label."
            objChangeDialog.UserInputText = strOldValue
            objChangeDialog.UserPreferedText = strSubsetName
            objChangeDialog.UserPredefinedArrayList = aSubsetNameCollection
            objChangeDialog.ShowDialog()

            If objChangeDialog.UserCanceled = True Then Exit Sub

            Dim strNewValue As String = objChangeDialog.UserInputText
            If Len(strNewValue) = 0 OrElse strOldValue = strNewValue Then Exit Sub

            ' Unlike the context-menu path, a successful validation also writes the new text into
            ' the chart's subset label and redraws the chart; a failed validation leaves the chart
            ' unchanged.
            If ValidateLegendLabelAndSynchronizeWithListbox(strSubsetName, strNewValue, strUnitValue) = True Then
                'change legendlabel in pesgo
                CType(Pesgo1.PeString, Gigasoft.ProEssentials.TextItems).SubsetLabels(iSubsetIndex) = strNewValue
                Pesgo1.Refresh()
            End If

        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If objChangeDialog IsNot Nothing Then objChangeDialog.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Resolves a legend text to its subset name among the entries of the given unit, comparing
    ''' case-insensitively. A match on an entry's own name returns the given text; a match on a
    ''' non-empty display label returns that entry's name. Entries are scanned for levels 1–6 and
    ''' then lstSubsetAll, and the first match wins. Example: an entry with name Temp, label Inlet
    ''' and unit C turns ("inlet", "c") into Temp.
    ''' </summary>
    Private Function SearchSubsetName(ByVal strGivenValue As String, ByRef strReturnSubsetName As String, _
                                        ByVal strGivenUnitValue As String) As Boolean
        Dim iCount As Integer
        Try
            'Replace 1st for subset field name = field description
            CollectSubsetLabel()

            If aSubsetNameCollection.Count = 0 Then
                MessageBox.Show("Subset collection is empty.", "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            For iItem As Integer = 0 To aSubsetNameCollection.Count - 1
                ' Entries of another unit are skipped even when their name matches.
                If aSubsetNameCollection(iItem).FieldCategory.ToString.ToLower = strGivenUnitValue.ToLower Then
                    If aSubsetNameCollection(iItem).ToString.ToLower = strGivenValue.ToLower Then
                        strReturnSubsetName = strGivenValue
                        Return True
                    Else
                        If Len(aSubsetNameCollection(iItem).FieldDescription.ToString) > 0 AndAlso _
                            aSubsetNameCollection(iItem).FieldDescription.ToString.ToLower = strGivenValue.ToLower Then
                            strReturnSubsetName = aSubsetNameCollection(iItem).ToString
                            Return True
                        End If
                    End If
                End If
            Next iItem

            ' Reached when no entry of this unit matches by name or by label; the caller then
            ' stops without opening the dialog.
            MessageBox.Show("Could not find " & strGivenValue & " in the subsets collection.", "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Checks that a new legend is free to use for the subset, then stores it on the subset's list
    ''' box item. It reads aSubsetNameCollection as last built, so it depends on SearchSubsetName
    ''' having rebuilt it just before, as both callers do.
    ''' </summary>
    Private Function ValidateLegendLabelAndSynchronizeWithListbox(ByVal strGivenLabelValue As String, ByVal strGivenLegendValue As String, _
                                                                    ByVal strGivenUnitValue As String) As Boolean
        Dim bolFind As Boolean = False
        Dim iFound As Integer
        Dim iFieldIndexFound As Integer
        Dim iFieldTable As Integer
        Dim iFieldName As Integer
        Dim iFoundCount As Integer = 0
        Dim iCount As Integer
        Dim objListbox As ListBox
        Try
            'replace 1st for subset field name = field description
            If aSubsetNameCollection.Count = 0 Then
                MessageBox.Show("Subset collection is empty.", "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            iFieldTable = 0
            iFieldName = 0
            iFoundCount = 0
            iFieldIndexFound = 0
            ' The entry whose name and unit both match supplies the list box number and the item
            ' index; if several match, the last one wins. iFoundCount counts name matches of any
            ' unit.
            For iItem As Integer = 0 To aSubsetNameCollection.Count - 1
                'find field table & field name from the subset name...
                If aSubsetNameCollection(iItem).ToString.ToLower = strGivenLabelValue.ToLower Then
                    If aSubsetNameCollection(iItem).FieldCategory.ToString.ToLower = strGivenUnitValue.ToLower Then
                        iFieldTable = CInt(aSubsetNameCollection(iItem).FieldTableName.ToString)
                        iFieldName = CInt(aSubsetNameCollection(iItem).FieldName.ToString)
                        bolFind = True
                        iFieldIndexFound = iItem
                        iFoundCount += 1
                    Else
                        iFoundCount += 1
                    End If

                End If
            Next iItem


            If bolFind = False Then
                MessageBox.Show("Could not find the subset (" & strGivenLabelValue & ").", "Error", _
                                MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' The uniqueness check runs only when the subset name occurs once in the collection.
            ' When the same name is listed more than once, for example under two units, any new
            ' label is accepted.
            If iFoundCount = 1 Then 'always 3rd column (FieldValueValue) may not always identical to 1st column....
                For iItem As Integer = 0 To aSubsetNameCollection.Count - 1
                    ' A new legend is rejected if it equals another entry's name or any entry's
                    ' non-empty display label. The found entry's own name is allowed, so the
                    ' legend can be set back to the name.
                    If aSubsetNameCollection(iItem).ToString.ToLower = strGivenLegendValue.ToLower AndAlso iItem <> iFieldIndexFound Then
                        MessageBox.Show("New legend value is invalid." & ControlChars.NewLine & _
                        "Subset (" & aSubsetNameCollection(iItem).ToString & ") is using it as the default legend label.", "Error", _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return False
                    Else
                        If Len(aSubsetNameCollection(iItem).FieldDescription.ToString) > 0 AndAlso _
                            aSubsetNameCollection(iItem).FieldDescription.ToString.ToLower = strGivenLegendValue.ToLower Then
                            MessageBox.Show("New legend value is invalid." & ControlChars.NewLine & _
                            "Subset (" & aSubsetNameCollection(iItem).ToString & ") is using it as the modified legend label.", "Error", _
                            MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            Return False
                        End If
                    End If
                Next
            End If


            'synchronize with Listbox.items.SubsetLegendDisplayLable
            objListbox = Nothing
            ' iFieldTable is 1–6 for a level list box or 0 for an lstSubsetAll entry. iFieldName
            ' is the item index captured by CollectSubsetLabel, so the list boxes must not change
            ' between the rebuild and this write.
            FindListBoxBasedOnIndex(iFieldTable, objListbox, False)
            ' Setting the legend back to the subset name, in any letter case, stores an empty
            ' display label instead of a copy of the name.
            If strGivenLabelValue.ToLower = strGivenLegendValue.ToLower Then
                objListbox.Items(iFieldName).SetupLegendDisplayLabel("")
            Else
                objListbox.Items(iFieldName).SetupLegendDisplayLabel(strGivenLegendValue)
            End If

            Return True

        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Clears aSubsetNameCollection and refills it with one entry per list box item: levels 1–6 in
    ''' order, then lstSubsetAll as table 0. Each entry records its list box number and item index,
    ''' so ValidateLegendLabelAndSynchronizeWithListbox can find the item again.
    ''' </summary>
    Private Sub CollectSubsetLabel()
        Dim iSubsetIndex As Integer
        Dim objValidList As clsValidValueList
        Dim objListbox As ListBox
        Try
            'column1 = field table
            'column2 = field name
            'column3 = field value
            'column4 = field description "subset legend display lable"
            'column5 = field category (value=unit name)
            aSubsetNameCollection.Clear()

            For iLevel As Integer = 1 To 6
                objListbox = Nothing
                FindListBoxBasedOnIndex(iLevel, objListbox, False)
                If objListbox.Items.Count > 0 Then
                    For iSubsetIndex = 0 To objListbox.Items.Count - 1
                        objValidList = New clsValidValueList
                        objValidList.FieldTableName = iLevel
                        objValidList.FieldName = iSubsetIndex
                        ' The items are accessed late-bound. Each item must expose
                        ' SubsetLegendDisplayLable and UnitName, or the Catch fires and the
                        ' collection stays partly filled.
                        objValidList.FieldValidValue = objListbox.Items(iSubsetIndex).ToString
                        objValidList.FieldDescription = objListbox.Items(iSubsetIndex).SubsetLegendDisplayLable.ToString
                        objValidList.FieldCategory = objListbox.Items(iSubsetIndex).UnitName.ToString
                        aSubsetNameCollection.Add(objValidList)
                    Next
                End If
            Next iLevel

            If lstSubsetAll.Items.Count > 0 Then
                For iSubsetIndex = 0 To lstSubsetAll.Items.Count - 1
                    objValidList = New clsValidValueList
                    ' Table 0 marks the combined list box and keeps it apart from level numbers
                    ' 1–6.
                    objValidList.FieldTableName = 0
                    objValidList.FieldName = iSubsetIndex
                    objValidList.FieldValidValue = lstSubsetAll.Items(iSubsetIndex).ToString
                    objValidList.FieldDescription = lstSubsetAll.Items(iSubsetIndex).SubsetLegendDisplayLable.ToString
                    objValidList.FieldCategory = lstSubsetAll.Items(iSubsetIndex).UnitName.ToString
                    aSubsetNameCollection.Add(objValidList)
                Next
            End If

        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Orders objects by their lowercased string form, so "abc" sorts before "ABD" because "abc" is
    ''' compared with "abd". A Nothing argument throws.
    ''' </summary>
    Public Class clsSubsetComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
            Implements System.Collections.IComparer.Compare
            Dim strX As String
            Dim strY As String

            'Convert input to lowercase
            strX = LCase(x.ToString)
            strY = LCase(y.ToString)

            ' String.CompareTo applies culture-sensitive ordering to the lowercased texts.
            Return strX.CompareTo(strY)
        End Function
    End Class
End Class
End Namespace
