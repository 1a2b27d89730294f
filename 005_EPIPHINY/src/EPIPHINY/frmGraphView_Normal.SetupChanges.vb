' Decides when the graph must be rebuilt after the user edits subset, axis, text or line settings.
' When the overall tab control returns to its first page, the handler syncs the annotation lines,
' gathers the subsets of the six subset lists into aCurrentSetups, and compares them and the text
' setup with saved baselines. The graph is refreshed only on a difference, and the tab reverts if
' that refresh fails. The control's Tag keeps the last selected tab index, and blnReactNow stops
' programmatic tab changes from re-running the logic. A further function turns the per-level list
' and axis Tags into left/right and axis-placement arrays.
Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

    'things for storing graphing setups

#Region "Axis Setups"
    ''' <summary>
    ''' Does its work only when the user switches to tab 0; leaving tab 0 just disables saving. In
    ''' every case it records the new index in the Tag for the next call.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl_OverAll.SelectedIndexChanged
        Dim intPrevious As Integer
        Try
            ' When blnReactNow is False the whole block is skipped, but the Tag at the end is
            ' still updated.
            If blnReactNow Then
                'keep the current style (color-char-style of the subsets) when it is sticky
                If chkStyleSticky.Checked Then
                    ' aCurrentSetups holds the list items themselves (see WrapUpTheCurrentSetups),
                    ' so writing the plot's style back here makes it survive the next rebuild.
                    ' Entry i must line up with plot subset i.
                    If aCurrentSetups.Count > 0 Then
                        For i As Integer = 0 To aCurrentSetups.Count - 1
                            aCurrentSetups(i).SubsetColors = Pesgo1.PePlot.SubsetColors(i).ToArgb()
                            aCurrentSetups(i).SubsetLineTypes = Pesgo1.PePlot.SubsetLineTypes(i)
                            aCurrentSetups(i).SubsetPointTypes = Pesgo1.PePlot.SubsetPointTypes(i)
                        Next
                    End If
                End If
                ' Tag holds the index of the tab shown before this change; the last line of the
                ' handler writes it.
                intPrevious = TabControl_OverAll.Tag.ToString
                If TabControl_OverAll.SelectedIndex = 0 Then
                    'Make sure the Lines collection were drawn
                    If CheckIfLineCollectionChanged() Then
                        DrawLines()
                    End If
                    ' Must start False, because ExamineGraphingSetupChanges only ever sets the
                    ' flag to True.
                    Dim blnSetupNowChanged As Boolean = False

                    ' True means the check finished. Whether anything changed comes back in the
                    ' flag, so bad offset text or an empty setup skips the refresh.
                    If ExamineGraphingSetupChanges(blnSetupNowChanged) Then

                        If blnSetupNowChanged Then
                            If BasedOnCurrentSetupRefreshTheGraph() = False Then
                                'set the tab back the old tab.
                                blnReactNow = False
                                TabControl_OverAll.SelectedIndex = intPrevious
                                blnReactNow = True
                            End If
                        End If
                    End If
                    ' Saving to file is allowed only while tab 0 is shown.
                    btnSaveToFile.Enabled = True
                Else
                    btnSaveToFile.Enabled = False
                End If
            End If
            TabControl_OverAll.Tag = TabControl_OverAll.SelectedIndex
        Catch ex As Exception
            ' Err is filled from the caught exception, so its description and number describe that
            ' failure.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Rebuilds aCurrentSetups from the lists and compares them by position with aPreviousSetups.
    ''' On any difference the baseline is replaced, so the next call compares against what is now
    ''' drawn.
    ''' </summary>
    Private Function ExamineGraphingSetupChanges(Optional ByRef blnReturnSetupChanged As Boolean = False) As Boolean
        Dim i As Integer
        Try
            ' Spaces are stripped before the numeric test, e.g. " 1.5 " becomes "1.5".
            txtOffsetValue.Text = txtOffsetValue.Text.Replace("  ", "") : txtOffsetValue.Text = txtOffsetValue.Text.Replace(" ", "")
            If Not IsNumeric(txtOffsetValue.Text) Then
                MessageBox.Show("NullDataValue is invalid: " & txtOffsetValue.Text, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Returns before the setups are rebuilt or the baseline is touched.
                Return False
            End If

            ReadFromUserCurrrentTextSetup()
            ' A text-setup difference raises the flag but does not update objSavedTextSetups here.
            If objCurrentTextSetups.AsSameAsOthers(objSavedTextSetups) = False Then blnReturnSetupChanged = True

            ' Must run before the comparison below, which reads aCurrentSetups.
            WrapUpTheCurrentSetups()  'based on the current setup, make a current Setups which are all well established.
            'start comparing the setups and fiure out if changed occured
            'First if they have different ndumber of subsets
            If aPreviousSetups.Count = 0 And aCurrentSetups.Count = 0 Then Return False

            ' Both lists being empty has already returned False, even if the text setup differed.
            ' A different count needs no item-by-item check.
            If aPreviousSetups.Count <> aCurrentSetups.Count Then
                DumpCurrentSetupsToPrevious()
                blnReturnSetupChanged = True
            Else
                'compare each of them
                For i = 0 To aPreviousSetups.Count - 1
                    ' The comparison is positional, so moving a subset to another list or
                    ' reordering the lists counts as a change.
                    If aPreviousSetups(i).EpiSetUpAsSameAs(aCurrentSetups(i)) = False OrElse aPreviousSetups(i).StyleAsSameAsOthers(aCurrentSetups(i)) = False Then
                        DumpCurrentSetupsToPrevious()
                        blnReturnSetupChanged = True
                        Exit For
                    End If

                Next

            End If
            ' The lists were compared, whether or not anything changed.
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Syncs aCurrentLinesCollection with aTempLinesCollection. It returns True only when they
    ''' differed, after clearing the plot's line annotations so the caller's DrawLines starts fresh.
    ''' </summary>
    Private Function CheckIfLineCollectionChanged() As Boolean
        Dim blnFound, blnDifferentFound As Boolean
        Dim i, j As Integer
        Try
            ' Nothing and empty are treated alike: no lines on either side means no change.
            If (aCurrentLinesCollection Is Nothing OrElse aCurrentLinesCollection.Count = 0) AndAlso (aTempLinesCollection Is Nothing OrElse aTempLinesCollection.Count = 0) Then Return False
            blnFound = False
            blnDifferentFound = False

            If aCurrentLinesCollection.Count <> 0 OrElse aTempLinesCollection.Count <> 0 Then
                If aCurrentLinesCollection.Count <> aTempLinesCollection.Count Then
                    blnDifferentFound = True
                Else
                    'compare each of them
                    For i = 0 To aCurrentLinesCollection.Count - 1
                        blnFound = False
                        For j = 0 To aTempLinesCollection.Count - 1
                            ' Matching is by membership, not position. Each current line only
                            ' needs some SameAs match in the temp list, so a reorder alone is not
                            ' a change.
                            If aCurrentLinesCollection(i).SameAs(aTempLinesCollection(j)) Then
                                blnFound = True
                                Exit For
                            End If
                        Next
                        If blnFound = False Then
                            blnDifferentFound = True
                            Exit For
                        End If
                    Next
                End If

                ' The plot's X and Y annotation lines are cleared so that redrawing does not stack
                ' on the old ones.
                If blnDifferentFound Then
                    Pesgo1.PeAnnotation.Line.YAxis.Clear()
                    Pesgo1.PeAnnotation.Line.XAxis.Clear()
                    aCurrentLinesCollection.Clear()
                    If aTempLinesCollection.Count > 0 Then
                        For i = 0 To aTempLinesCollection.Count - 1
                            ' The current collection receives the same line objects the temp
                            ' collection holds.
                            aCurrentLinesCollection.Add(aTempLinesCollection(i))
                        Next
                    End If
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function



    ''' <summary>
    ''' Stores new clsGraphSubset objects rather than the current entries. WrapUpTheCurrentSetups
    ''' changes the list items in place, and that would otherwise change the baseline too.
    ''' </summary>
    Private Sub DumpCurrentSetupsToPrevious()
        aPreviousSetups.Clear()
        For i As Integer = 0 To aCurrentSetups.Count - 1
            Dim objSetupTemp As New clsGraphSubset
            objSetupTemp.CopyFromOtherSubset(aCurrentSetups(i))
            aPreviousSetups.Add(objSetupTemp)
        Next
    End Sub

    ''' <summary>
    ''' Flattens subset lists 1, 2, … in order into aCurrentSetups. Each item is stamped with its
    ''' zero-based chart index, its left/right Tag and its axis-level Tag.
    ''' </summary>
    Private Sub WrapUpTheCurrentSetups()
        Dim i, j As Integer
        aCurrentSetups.Clear()
        ' If this returns 3, only lists 1 and 2 are gathered: their items get SubChartIndex 0 and
        ' 1.
        Dim intEmptyIndex As Integer = FindTheFirstEmptyList()

        ' An empty first list leaves aCurrentSetups empty.
        If intEmptyIndex = 1 Then Exit Sub
        ' Every subset starts unassigned (-1); only items found in the used lists below get a real
        ' chart index.
        For i = 0 To lstSubsetAll.Items.Count - 1
            lstSubsetAll.Items(i).SubChartIndex = -1
        Next

        ' Appending goes list by list, and that order is what the positional comparison and the
        ' sticky style copy depend on.
        For j = 1 To intEmptyIndex - 1

            Select Case j
                Case 1
                    For i = 0 To lstSubset1.Items.Count - 1
                        lstSubset1.Items(i).SubChartIndex = 0
                        ' Each list's Tag and its matching axis combo's Tag must hold an integer,
                        ' or CInt throws.
                        lstSubset1.Items(i).SubChartAxisLeft = CInt(lstSubset1.Tag.ToString)
                        lstSubset1.Items(i).SubChartAxisLevelIndex = CInt(cboAxis1.Tag.ToString)
                        aCurrentSetups.Add(lstSubset1.Items(i))
                    Next
                Case 2
                    For i = 0 To lstSubset2.Items.Count - 1
                        lstSubset2.Items(i).SubChartIndex = 1 'You will find that this causes a problem because the sequence in whch you add the various levels and left right corresponds to the 
                        'secquence in which you click on the list boxes
                        lstSubset2.Items(i).SubChartAxisLeft = CInt(lstSubset2.Tag.ToString)
                        lstSubset2.Items(i).SubChartAxisLevelIndex = CInt(cboAxis2.Tag.ToString)
                        aCurrentSetups.Add(lstSubset2.Items(i))
                    Next
                Case 3
                    For i = 0 To lstSubset3.Items.Count - 1
                        lstSubset3.Items(i).SubChartIndex = 2
                        lstSubset3.Items(i).SubChartAxisLeft = CInt(lstSubset3.Tag.ToString)
                        lstSubset3.Items(i).SubChartAxisLevelIndex = CInt(cboAxis3.Tag.ToString)
                        aCurrentSetups.Add(lstSubset3.Items(i))
                    Next
                Case 4
                    For i = 0 To lstSubset4.Items.Count - 1
                        lstSubset4.Items(i).SubChartIndex = 3
                        lstSubset4.Items(i).SubChartAxisLeft = CInt(lstSubset4.Tag.ToString)
                        lstSubset4.Items(i).SubChartAxisLevelIndex = CInt(cboAxis4.Tag.ToString)
                        aCurrentSetups.Add(lstSubset4.Items(i))
                    Next
                Case 5
                    For i = 0 To lstSubset5.Items.Count - 1
                        lstSubset5.Items(i).SubChartIndex = 4
                        lstSubset5.Items(i).SubChartAxisLeft = CInt(lstSubset5.Tag.ToString)
                        lstSubset5.Items(i).SubChartAxisLevelIndex = CInt(cboAxis5.Tag.ToString)
                        aCurrentSetups.Add(lstSubset5.Items(i))
                    Next
                Case 6
                    For i = 0 To lstSubset6.Items.Count - 1
                        lstSubset6.Items(i).SubChartIndex = 5
                        lstSubset6.Items(i).SubChartAxisLeft = CInt(lstSubset6.Tag.ToString)
                        lstSubset6.Items(i).SubChartAxisLevelIndex = CInt(cboAxis6.Tag.ToString)
                        aCurrentSetups.Add(lstSubset6.Items(i))
                    Next
                ' There are only six lists, so a larger index ends the gathering.
                Case Else
                    Exit For
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Fills the 1-based arrays with each used level's left/right Tag and axis Tag. It sets
    ''' blnReturnSpecialAxis when any used level has Left = 1 or an axis Tag other than its own
    ''' level number. The flag is never reset here.
    ''' </summary>
    Private Function FinalAxisLeftOrRightGroupOrExtraCheck(ByVal intGivenTotalNumberOfAxis As Integer, ByRef intReturnLeft() As Integer, ByRef intReturnAxisAsExtra() As Integer, ByRef blnReturnSpecialAxis As Boolean) As Boolean
        Dim intLeft1, intLeft2, intLeft3, intLeft4, intLeft5, intLeft6 As Integer
        Dim intAxis1, intAxis2, intAxis3, intAxis4, intAxis5, intAxis6 As Integer

        Try
            ' Only 1 to 6 axis levels exist; anything else fails at once.
            If intGivenTotalNumberOfAxis < 1 Or intGivenTotalNumberOfAxis > 6 Then Return False

            ' All six pairs of Tags are read whatever the axis count, so each must convert to an
            ' integer, or the function reports the error and returns False.
            intLeft1 = lstSubset1.Tag.ToString : intAxis1 = cboAxis1.Tag.ToString
            intLeft2 = lstSubset2.Tag.ToString : intAxis2 = cboAxis2.Tag.ToString
            intLeft3 = lstSubset3.Tag.ToString : intAxis3 = cboAxis3.Tag.ToString
            intLeft4 = lstSubset4.Tag.ToString : intAxis4 = cboAxis4.Tag.ToString
            intLeft5 = lstSubset5.Tag.ToString : intAxis5 = cboAxis5.Tag.ToString
            intLeft6 = lstSubset6.Tag.ToString : intAxis6 = cboAxis6.Tag.ToString

            If intGivenTotalNumberOfAxis >= 1 Then
                ' The arrays are indexed from 1, so the caller must size them to at least the axis
                ' count plus one.
                intReturnLeft(1) = intLeft1 : intReturnAxisAsExtra(1) = intAxis1
                ' Example: with one level, Left Tag 0 and axis Tag 1 is the plain layout; Left Tag
                ' 1 or axis Tag 2 makes it special.
                If intLeft1 = 1 OrElse intAxis1 <> 1 Then blnReturnSpecialAxis = True
            End If

            If intGivenTotalNumberOfAxis >= 2 Then
                intReturnLeft(2) = intLeft2 : intReturnAxisAsExtra(2) = intAxis2
                If intLeft1 = 1 OrElse intLeft2 = 1 OrElse _
                    intAxis1 <> 1 OrElse intAxis2 <> 2 Then
                    blnReturnSpecialAxis = True
                End If
            End If

            If intGivenTotalNumberOfAxis >= 3 Then
                intReturnLeft(3) = intLeft3 : intReturnAxisAsExtra(3) = intAxis3
                ' Levels 3 to 6 also need their own layout check to pass; levels 1 and 2 have
                ' none.
                If ExamAxisSetupsAtLevel3() = False Then Return False
                If intLeft1 = 1 OrElse intLeft2 = 1 OrElse intLeft3 = 1 OrElse _
                    intAxis1 <> 1 OrElse intAxis2 <> 2 OrElse intAxis3 <> 3 Then
                    blnReturnSpecialAxis = True
                End If
            End If

            If intGivenTotalNumberOfAxis >= 4 Then
                intReturnLeft(4) = intLeft4 : intReturnAxisAsExtra(4) = intAxis4
                If ExamAxisSetupsAtLevel4() = False Then Return False
                If intLeft1 = 1 OrElse intLeft2 = 1 OrElse intLeft3 = 1 OrElse intLeft4 = 1 OrElse _
                    intAxis1 <> 1 OrElse intAxis2 <> 2 OrElse intAxis3 <> 3 OrElse intAxis4 <> 4 Then
                    blnReturnSpecialAxis = True
                End If
            End If

            If intGivenTotalNumberOfAxis >= 5 Then
                intReturnLeft(5) = intLeft5 : intReturnAxisAsExtra(5) = intAxis5
                If ExamAxisSetupsAtLevel5() = False Then Return False
                If intLeft1 = 1 OrElse intLeft2 = 1 OrElse intLeft3 = 1 OrElse intLeft4 = 1 OrElse intLeft5 = 1 OrElse _
                    intAxis1 <> 1 OrElse intAxis2 <> 2 OrElse intAxis3 <> 3 OrElse intAxis4 <> 4 OrElse intAxis5 <> 5 Then
                    blnReturnSpecialAxis = True
                End If
            End If

            If intGivenTotalNumberOfAxis >= 6 Then
                intReturnLeft(6) = intLeft6 : intReturnAxisAsExtra(6) = intAxis6
                If ExamAxisSetupsAtLevel6() = False Then Return False
                If intLeft1 = 1 OrElse intLeft2 = 1 OrElse intLeft3 = 1 OrElse intLeft4 = 1 OrElse intLeft5 = 1 OrElse intLeft6 = 1 OrElse _
                    intAxis1 <> 1 OrElse intAxis2 <> 2 OrElse intAxis3 <> 3 OrElse intAxis4 <> 4 OrElse intAxis5 <> 5 OrElse intAxis6 <> 6 Then
                    blnReturnSpecialAxis = True
                End If
            End If

            ' Success means every requested level was read and passed its check.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

End Class
End Namespace
