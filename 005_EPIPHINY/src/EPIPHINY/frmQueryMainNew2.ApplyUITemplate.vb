' Restores a saved query layout onto this query form by copying entries of the shared
' aUICollection into the matching controls. Each entry's FieldName names a control, and its
' FieldValidValue holds a checked state, text, list index or date. Its FieldDescription holds
' either extra text or the item text expected at a saved index, and FieldFlag marks entries still
' waiting to be applied. AppllyUITemplate_Query first clears FieldFlag on every entry outside the
' QueryWindow/SimpleWindowsControl set. It then runs one search per control, each consuming the
' first still-flagged entry with that control's name. Combo box problems are reported through
' ErrorProvider1 without stopping the run, and blnAllControlStartReactNow is held False during the
' run and set True in the Finally block.
Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

#Region "Add UI Template to this module"

    ''' <summary>
    ''' Returns True once every section has run, and False when aUICollection is empty or when an
    ''' exception escapes the sections that have no Try of their own. The combo lists should already
    ''' hold their items, because saved indices are checked against Items.Count and SelectedItem
    ''' text. Names are compared upper-cased on both sides, so an entry named TXTSETNUMMAX still
    ''' lands on txtSetNumMax.
    ''' </summary>
    Public Function AppllyUITemplate_Query() As Boolean
        ' J is the scan index shared by every search loop below; each loop restarts it at zero,
        ' and Exit For leaves it on the matched entry.
        Dim J As Integer

        ' Every section up to the cboFFValueModifier block runs under this outer Try only. A
        ' FieldValidValue that cannot convert for a check box or text box therefore jumps to the
        ' Catch at the end, shows a message and returns False. The controls already set stay
        ' changed and all later sections are skipped.
        Try 'Apply Template
            ' The default cursor comes back in the Finally block on every exit, including the
            ' early Return False and the error path.
            Me.Cursor = Cursors.WaitCursor
            ' Kept False while values are pushed into controls. Only the two cboFFFieldName
            ' assignments raise it briefly, and Finally sets it True whatever the outcome, so code
            ' reading it after this method returns sees True.
            blnAllControlStartReactNow = False
            'local var to ensure reset all control choice react

            If aUICollection.Count = 0 Then Return False
            '--Filter Section--
            'Criteria A (Filter)
            'Location Area [Crit A]
            'First of all, filter away all control in criteria A, B, and C-- 20130301
            For J = 0 To aUICollection.Count - 1 '20090730 make sure all not currently selected, unless flag is true set control to false
                ' An entry keeps its flag only when its table name is QueryWindow and its data
                ' format is SimpleWindowsControl, both compared upper-cased. For example, an entry
                ' with table QueryWindow but another format gets FieldFlag False and no later
                ' search can match it. The empty Then branch leaves a surviving entry's flag as it
                ' arrived, so an entry already False stays skipped too.
                If aUICollection(J).FieldTableName.ToString.ToUpper = "QueryWindow".ToUpper _
                    And aUICollection(J).FieldDataFormat.ToString.ToUpper = "SimpleWindowsControl".ToUpper _
                    Then
                Else
                    ' From here on FieldFlag means "still to be applied". Every later search tests
                    ' the flag before the name, so cleared entries are never used again.
                    aUICollection(J).FieldFlag = False ''20110603, 20110620
                End If
            Next

            'default select the first one.. 
            'A & B option 1..
            For J = 0 To aUICollection.Count - 1
                ' This is the pattern every section below follows: scan from index 0, take the
                ' first entry that is still flagged and carries this control's name, clear its
                ' flag so it counts as applied, copy its value, then Exit For. With two flagged
                ' entries named optLimitsActual, only the first is used and the second stays
                ' flagged for the rest of the method.
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "optLimitsActual".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' FieldValidValue is assigned straight to Checked through late-bound
                    ' conversion. True or a nonzero number checks the control; False or 0 clears
                    ' it.
                    optLimitsActual.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'A & B option 2..
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "optLimitsPotential".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' Applied after optLimitsActual from a separate entry, so when both entries
                    ' are flagged this option is the one set last.
                    optLimitsPotential.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            'A & B & C
            'A & B & C & D & E
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkLimitsWeight".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' One entry drives two controls here: its value sets the check box and its
                    ' FieldDescription becomes the weight text. In this section the description is
                    ' data to show, not the expected item label it is in the combo sections.
                    chkLimitsWeight.Checked = aUICollection(J).FieldValidValue
                    txtLimitsWeight.Text = aUICollection(J).FieldDescription
                    Exit For
                End If
            Next

            'txtSetNumMax
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "txtSetNumMax".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' Text boxes take FieldValidValue as their text unchanged. No numeric or range
                    ' test happens, so whatever the template stored is shown as is.
                    txtSetNumMax.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'txtSetNumMin
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "txtSetNumMin".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' Minimum and maximum are restored from independent entries; nothing here
                    ' checks that the minimum stays below the maximum.
                    txtSetNumMin.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'txtSetGrapMax
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "txtSetGrapMax".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' The graph limits follow the same rule as the set-number limits: raw text, no
                    ' ordering check between max and min.
                    txtSetGrapMax.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'txtSetGrapMin
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "txtSetGrapMin".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' If the template has no flagged txtSetGrapMin entry the loop ends without a
                    ' match and the box keeps its current text.
                    txtSetGrapMin.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            'optDepthWhole
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "optDepthWhole".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' The depth options come from two separate entries, so the final state depends
                    ' on both saved values, with the partial entry applied second.
                    optDepthWhole.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'optDepthPartial
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "optDepthPartial".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    optDepthPartial.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'txtDepthTop
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "txtDepthTop".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' Top and bottom depths are restored as raw text and are not compared, so a
                    ' template may restore a top greater than the bottom.
                    txtDepthTop.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'txtDepthBottom
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "txtDepthBottom".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    txtDepthBottom.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            'lblO1
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblO1".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' The captions lblO1 to lblO5 come from FieldValidValue, not FieldDescription,
                    ' so the template stores the caption text itself as the value.
                    lblO1.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'lblO2
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblO2".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    lblO2.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'lblO3
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblO3".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    lblO3.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'lblO4
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblO4".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    lblO4.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'lblO5
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblO5".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    lblO5.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            'lblAD1
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblAD1".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' The lblAD1 to lblAD5 captions follow the same rule; a label with no flagged
                    ' entry keeps its current caption.
                    lblAD1.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'lblAD2
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblAD2".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    lblAD2.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'lblAD3
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblAD3".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    lblAD3.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'lblAD4
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblAD4".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    lblAD4.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            'lblAD5
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "lblAD5".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    lblAD5.Text = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next


            'Filter
            'default select the first one..
            'F1 option 1..
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFilterModifier".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' The filter check boxes come in triples of Filter, Flag and Null for
                    ' Modifier, Qualifier, Source, CustomFlag, Field1 and Field2. Each box is
                    ' looked up on its own, so a template may set some boxes of a triple and leave
                    ' the others as they were.
                    chkFilterModifier.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFlagModifier".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' A conversion failure here still reaches the outer Catch and aborts the
                    ' remaining sections, because the per-control Try blocks only begin with the
                    ' combo boxes.
                    chkFlagModifier.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkNullModifier".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' Null boxes, like the others, take their checked state only from
                    ' FieldValidValue; their FieldDescription is ignored.
                    chkNullModifier.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next


            'F1 option 2..
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFilterQualifier".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' Qualifier triple, same lookup and consumption rule as the modifier triple
                    ' above.
                    chkFilterQualifier.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFlagQualifier".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkFlagQualifier.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next


            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkNullQualifier".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkNullQualifier.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            'F2 option 1..
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFilterSource".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' Source triple: each of the three boxes is restored only if its own flagged
                    ' entry exists.
                    chkFilterSource.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFlagSource".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkFlagSource.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next
            
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkNullSource".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkNullSource.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            'F2 option 2..
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFilterCustomFlag".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' CustomFlag triple, restored in the same Filter, Flag, Null order.
                    chkFilterCustomFlag.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFlagCustomFlag".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkFlagCustomFlag.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkNullCustomFlag".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkNullCustomFlag.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            'F3 option 1..
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFilterField1".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    ' Field1 and Field2 triples close the unguarded part of the method.
                    chkFilterField1.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFlagField1".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkFlagField1.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkNullField1".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkNullField1.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            'F3 option 2..
            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFilterField2".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkFilterField2.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkFlagField2".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkFlagField2.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next

            For J = 0 To aUICollection.Count - 1
                If aUICollection(J).FieldFlag = True _
                    AndAlso aUICollection(J).FieldName.ToString.ToUpper = "chkNullField2".ToUpper Then
                    aUICollection(J).FieldFlag = False
                    chkNullField2.Checked = aUICollection(J).FieldValidValue
                    Exit For
                End If
            Next


            ' From here on each control has its own Try. A bad saved value only marks that control
            ' with ErrorProvider1, and the method carries on with the next section instead of
            ' aborting.
            Try
                'Filter value modifier
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboFFValueModifier".ToUpper Then
                        ' The warning icon is cleared first so that a marker left by an earlier
                        ' apply does not linger when this template applies cleanly.
                        ErrorProvider1.SetError(cboFFValueModifier, "")
                        aUICollection(J).FieldFlag = False

                        ' Upper-bound check before selecting. With 4 items (indices 0 to 3), a
                        ' saved value of 5 fails 5 <= 3 and only sets the warning, while 2 passes.
                        ' A value below -1 passes this test but makes the SelectedIndex setter
                        ' throw, and a non-numeric value makes CInt throw; both land in the Catch.
                        If CInt(aUICollection(J).FieldValidValue) <= cboFFValueModifier.Items.Count - 1 Then
                            cboFFValueModifier.SelectedIndex = aUICollection(J).FieldValidValue
                            ' An index of -1 clears the selection and leaves SelectedItem empty,
                            ' so the text comparison is skipped and no warning is set.
                            If cboFFValueModifier.SelectedIndex = -1 Then Exit For
                            ' FieldDescription holds the item text expected at that index. If the
                            ' list order has changed, for example index 1 now shows MIN while the
                            ' description says max, the index is still applied and only the
                            ' warning icon marks the difference.
                            If cboFFValueModifier.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                                ErrorProvider1.SetError(cboFFValueModifier, "May have errors here.")
                            End If
                        Else
                            ErrorProvider1.SetError(cboFFValueModifier, "May have errors here.")
                        End If

                        ' Exit For is reached with the flag already cleared, so any later flagged
                        ' entry with the same name stays unapplied.
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Any exception in this section, such as CInt failing or an out-of-range index,
                ' becomes the same warning on the combo and does not stop the method.
                ErrorProvider1.SetError(cboFFValueModifier, "May have errors here.")
            End Try

            Try
                'Filter value qualifier
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboFFValueQualifier".ToUpper Then
                        ErrorProvider1.SetError(cboFFValueQualifier, "")
                        aUICollection(J).FieldFlag = False

                        ' Same upper-bound check and mismatch warning as the modifier combo.
                        If CInt(aUICollection(J).FieldValidValue) <= cboFFValueQualifier.Items.Count - 1 Then
                            cboFFValueQualifier.SelectedIndex = aUICollection(J).FieldValidValue
                            If cboFFValueQualifier.SelectedIndex = -1 Then Exit For
                            If cboFFValueQualifier.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                                ErrorProvider1.SetError(cboFFValueQualifier, "May have errors here.")
                            End If
                        Else
                            ErrorProvider1.SetError(cboFFValueQualifier, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboFFValueQualifier, "May have errors here.")
            End Try

            Try
                'Filter value source
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboFFValueSource".ToUpper Then
                        ErrorProvider1.SetError(cboFFValueSource, "")
                        aUICollection(J).FieldFlag = False
                        ' Unlike the modifier and qualifier combos, there is no Items.Count check
                        ' here. An out-of-range index throws from the SelectedIndex setter, and
                        ' the Catch turns it into the warning.
                        cboFFValueSource.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboFFValueSource.SelectedIndex = -1 Then Exit For
                        If cboFFValueSource.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboFFValueSource, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboFFValueSource, "May have errors here.")
            End Try

            Try
                'Filter value flag
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboFFValueCustomFlag".ToUpper Then
                        ErrorProvider1.SetError(cboFFValueCustomFlag, "")
                        aUICollection(J).FieldFlag = False
                        ' Same direct assignment without a count check; for example, a saved index
                        ' of 7 in a 3-item list goes straight to the Catch.
                        cboFFValueCustomFlag.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboFFValueCustomFlag.SelectedIndex = -1 Then Exit For
                        If cboFFValueCustomFlag.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboFFValueCustomFlag, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboFFValueCustomFlag, "May have errors here.")
            End Try

            Try
                'Filter field 1
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboFFFieldName1".ToUpper Then
                        ErrorProvider1.SetError(cboFFFieldName1, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' Raised only around this assignment, so any code that reads
                        ' blnAllControlStartReactNow during this selection change sees True. It
                        ' drops back to False right after, before the value combos are restored.
                        blnAllControlStartReactNow = True
                        cboFFFieldName1.SelectedIndex = aUICollection(J).FieldValidValue
                        blnAllControlStartReactNow = False

                        If cboFFFieldName1.SelectedIndex = -1 Then Exit For
                        ' This check compares the selected item's late-bound FieldValidValue
                        ' property instead of its display text, so the template's FieldDescription
                        ' must match that property, upper-cased. An item without such a property
                        ' throws here and the Catch sets the warning.
                        If cboFFFieldName1.Items(cboFFFieldName1.SelectedIndex).FieldValidValue.ToString.ToUpper _
                            <> aUICollection(J).FieldDescription.ToString.ToUpper Then '20090730
                            ErrorProvider1.SetError(cboFFFieldName1, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboFFFieldName1, "May have errors here.")
            End Try

            Try
                'Filter field 2
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboFFFieldName2".ToUpper Then
                        ErrorProvider1.SetError(cboFFFieldName2, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' Same temporary raise as for field 1, but the check below compares the
                        ' SelectedItem text rather than a property of the item.
                        blnAllControlStartReactNow = True
                        cboFFFieldName2.SelectedIndex = aUICollection(J).FieldValidValue
                        blnAllControlStartReactNow = False

                        If cboFFFieldName2.SelectedIndex = -1 Then Exit For
                        If cboFFFieldName2.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboFFFieldName2, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboFFFieldName2, "May have errors here.")
            End Try

            Try
                'Filter field value 1
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboFFFieldValue1".ToUpper Then
                        ErrorProvider1.SetError(cboFFFieldValue1, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' The value combos are restored after both field-name combos, so the saved
                        ' index is applied to whatever list cboFFFieldValue1 holds at that point.
                        cboFFFieldValue1.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboFFFieldValue1.SelectedIndex = -1 Then Exit For
                        If cboFFFieldValue1.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboFFFieldValue1, "May have errors here.")
                        End If

                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboFFFieldValue1, "May have errors here.")
            End Try

            Try
                'Filter field value 2
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboFFFieldValue2".ToUpper Then
                        ErrorProvider1.SetError(cboFFFieldValue2, "")
                        aUICollection(J).FieldFlag = False
                        ' Same order rule: the index applies to the list present after
                        ' cboFFFieldName2 was set.
                        cboFFFieldValue2.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboFFFieldValue2.SelectedIndex = -1 Then Exit For
                        If cboFFFieldValue2.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboFFFieldValue2, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboFFFieldValue2, "May have errors here.")
            End Try


            'Sort Item
            Try
                'Sort item 1
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboSortItem1".ToUpper Then
                        ErrorProvider1.SetError(cboSortItem1, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' The sort, limits and medium combos use this same pattern without an
                        ' Items.Count pre-check; a bad index is caught and shown as the warning.
                        cboSortItem1.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboSortItem1.SelectedIndex = -1 Then Exit For
                        If cboSortItem1.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboSortItem1, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboSortItem1, "May have errors here.")
            End Try

            Try
                'Sort item 2
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboSortItem2".ToUpper Then
                        ErrorProvider1.SetError(cboSortItem2, "") '20090730
                        aUICollection(J).FieldFlag = False
                        cboSortItem2.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboSortItem2.SelectedIndex = -1 Then Exit For
                        If cboSortItem2.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboSortItem2, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboSortItem2, "May have errors here.")
            End Try

            Try
                'Limits Name
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboLimitsName".ToUpper Then
                        ErrorProvider1.SetError(cboLimitsName, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' The limits name combo follows the same pattern; a -1 saved index simply
                        ' clears the selection with no warning.
                        cboLimitsName.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboLimitsName.SelectedIndex = -1 Then Exit For
                        If cboLimitsName.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboLimitsName, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboLimitsName, "May have errors here.")
            End Try

            Try
                'Limit
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboLimitsMedium".ToUpper Then
                        ErrorProvider1.SetError(cboLimitsMedium, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' The mismatch test compares upper-cased text, so a difference only in
                        ' letter case is not reported.
                        cboLimitsMedium.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboLimitsMedium.SelectedIndex = -1 Then Exit For
                        If cboLimitsMedium.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboLimitsMedium, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboLimitsMedium, "May have errors here.")
            End Try

            Try
                'Medium
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboMedium".ToUpper Then
                        ErrorProvider1.SetError(cboMedium, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' The medium combo is the last one restored before the date section.
                        cboMedium.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboMedium.SelectedIndex = -1 Then Exit For
                        If cboMedium.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboMedium, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboMedium, "May have errors here.")
            End Try


            'Date Option, 20090619
            ErrorProvider1.SetError(cboYear, "") '20090730
            ' Both year combos have their warnings cleared on every apply, although no entry sets
            ' them in this method, so old markers on them always disappear.
            ErrorProvider1.SetError(cboYear2, "") '20090730
            Try
                'cboDateSelect
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboDateSelect".ToUpper Then
                        ErrorProvider1.SetError(cboDateSelect, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' Date choice combo, same index-then-text check as the sort combos.
                        cboDateSelect.SelectedIndex = aUICollection(J).FieldValidValue
                        If cboDateSelect.SelectedIndex = -1 Then Exit For
                        If cboDateSelect.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                            ErrorProvider1.SetError(cboDateSelect, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboDateSelect, "May have errors here.")
            End Try


            Try
                'dtpStart
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "dtpStart".ToUpper Then
                        aUICollection(J).FieldFlag = False
                        Try
                            ' Direct assignment works when the value is already a Date or text the
                            ' current culture can convert. If it throws, the text is parsed again
                            ' with modSystem.g_myFixedCultureAsENUS, so a template written in that
                            ' fixed culture still loads under another regional date format.
                            dtpStart.Value = aUICollection(J).FieldValidValue
                        Catch exS1Y5 As Exception
                            ' If this parse also fails, or the date lies outside the picker's
                            ' range, the outer Catch swallows the error with no warning icon and
                            ' the picker keeps its previous date.
                            dtpStart.Value = Date.Parse(aUICollection(J).FieldValidValue.ToString, modSystem.g_myFixedCultureAsENUS)
                        End Try

                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try


            Try
                'dtpEnd
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "dtpEnd".ToUpper Then
                        aUICollection(J).FieldFlag = False
                        Try
                            ' Same two-step conversion as dtpStart. Start and end are not
                            ' compared, so a template can restore an end date earlier than the
                            ' start.
                            dtpEnd.Value = aUICollection(J).FieldValidValue
                        Catch exS1Y5 As Exception
                            dtpEnd.Value = Date.Parse(aUICollection(J).FieldValidValue.ToString, modSystem.g_myFixedCultureAsENUS)
                        End Try
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                'ScheduleIndex 
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True _
                        AndAlso aUICollection(J).FieldName.ToString.ToUpper = "ScheduleIndex".ToUpper Then
                        ' The flag is cleared so this entry counts as applied, like every other
                        ' matched entry.
                        aUICollection(J).FieldFlag = False
                        Select Case aUICollection(J).FieldValidValue
                            Case 2
                            Case 3
                                'Forward 2 Year
                            Case 4
                                ' 3 Year Backward
                            Case 5
                        End Select
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            'LocationGroup
            Try
                'Location Group
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True AndAlso aUICollection(J).FieldName.ToString.ToUpper = "optLocationGroup".ToUpper Then
                        aUICollection(J).FieldFlag = False
                        ' The location options sit in Try blocks with empty Catches, so a value
                        ' that cannot convert leaves the option unchanged without any warning
                        ' icon.
                        optLocationGroup.Checked = aUICollection(J).FieldValidValue
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                'Location
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True AndAlso aUICollection(J).FieldName.ToString.ToUpper = "optLocation".ToUpper Then
                        aUICollection(J).FieldFlag = False
                        optLocation.Checked = aUICollection(J).FieldValidValue
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                'Location Group
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboLocationGroup".ToUpper Then
                        ErrorProvider1.SetError(cboLocationGroup, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' Same upper-bound check as the modifier combo. Here, though, both a
                        ' failed check and a text mismatch also call TryToFixGroupInfo_Location
                        ' after setting the warning.
                        If CInt(aUICollection(J).FieldValidValue) <= cboLocationGroup.Items.Count - 1 Then
                            cboLocationGroup.SelectedIndex = aUICollection(J).FieldValidValue

                            If cboLocationGroup.SelectedIndex = -1 Then Exit For
                            If cboLocationGroup.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                                ErrorProvider1.SetError(cboLocationGroup, "May have errors here.")
                                ' Reached when the index was valid but the list shows different
                                ' text at that position, e.g. a group list that was reordered
                                ' since the template was saved.
                                TryToFixGroupInfo_Location()
                            End If
                        Else
                            ' This message adds the saved FieldDescription so the user can see
                            ' which group the template expected. For example, with 3 groups and a
                            ' saved index of 6, the warning ends with that group's name.
                            ErrorProvider1.SetError(cboLocationGroup, "May have errors here. Predefined location group is " & aUICollection(J).FieldDescription)
                            TryToFixGroupInfo_Location()
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ' Any exception here, including one raised inside TryToFixGroupInfo_Location, is
                ' reported with the plain warning only.
                ErrorProvider1.SetError(cboLocationGroup, "May have errors here.")
            End Try

            Try
                'Location ID
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboLocation".ToUpper Then
                        ErrorProvider1.SetError(cboLocation, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' Applied after the group section, so Items.Count here is whatever the
                        ' list holds after the group selection and any TryToFixGroupInfo_Location
                        ' call.
                        If CInt(aUICollection(J).FieldValidValue) <= cboLocation.Items.Count - 1 Then
                            cboLocation.SelectedIndex = aUICollection(J).FieldValidValue
                            If cboLocation.SelectedIndex = -1 Then Exit For
                            If cboLocation.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                                ErrorProvider1.SetError(cboLocation, "May have errors here.")
                            End If
                        Else
                            ErrorProvider1.SetError(cboLocation, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboLocation, "May have errors here.")
            End Try

            'Parameter Group
            Try
                'Parameter Group
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True AndAlso aUICollection(J).FieldName.ToString.ToUpper = "optParameterGroup".ToUpper Then
                        aUICollection(J).FieldFlag = False
                        ' The parameter options mirror the location options: empty Catches, so a
                        ' bad value changes nothing and shows nothing.
                        optParameterGroup.Checked = aUICollection(J).FieldValidValue
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try

            Try
                'Parameter
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True AndAlso aUICollection(J).FieldName.ToString.ToUpper = "optParameter".ToUpper Then
                        aUICollection(J).FieldFlag = False
                        optParameter.Checked = aUICollection(J).FieldValidValue
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try


            Try
                'Parameter Group
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboParameterGroup".ToUpper Then
                        ErrorProvider1.SetError(cboParameterGroup, "") '20090730
                        aUICollection(J).FieldFlag = False
                        ' Parameter group uses the same check, warning and
                        ' TryToFixGroupInfo_Parameter call as the location group section.
                        If CInt(aUICollection(J).FieldValidValue) <= cboParameterGroup.Items.Count - 1 Then
                            cboParameterGroup.SelectedIndex = aUICollection(J).FieldValidValue

                            If cboParameterGroup.SelectedIndex = -1 Then Exit For
                            If cboParameterGroup.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                                ErrorProvider1.SetError(cboParameterGroup, "May have errors here.")
                                ' Mismatch path: the index stays applied and the warning is set
                                ' before TryToFixGroupInfo_Parameter runs.
                                TryToFixGroupInfo_Parameter()
                            End If
                        Else
                            ErrorProvider1.SetError(cboParameterGroup, "May have errors here.")
                            ' Out-of-range path: no index is applied, and
                            ' TryToFixGroupInfo_Parameter is called after the warning.
                            TryToFixGroupInfo_Parameter()
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboParameterGroup, "May have errors here.")
            End Try

            Try
                'Parameter ID
                For J = 0 To aUICollection.Count - 1
                    If aUICollection(J).FieldFlag = True AndAlso aUICollection(J).FieldName.ToString.ToUpper = "cboParameter".ToUpper Then
                        ErrorProvider1.SetError(cboParameter, "") '20090730
                        aUICollection(J).FieldFlag = False
                        If CInt(aUICollection(J).FieldValidValue) <= cboParameter.Items.Count - 1 Then
                            ' Restored after the parameter group, so the saved index is checked
                            ' against the list present after that group step.
                            cboParameter.SelectedIndex = aUICollection(J).FieldValidValue
                            If cboParameter.SelectedIndex = -1 Then Exit For
                            If cboParameter.SelectedItem.ToString.ToUpper <> aUICollection(J).FieldDescription.ToString.ToUpper Then
                                ErrorProvider1.SetError(cboParameter, "May have errors here.")
                            End If
                        Else
                            ErrorProvider1.SetError(cboParameter, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider1.SetError(cboParameter, "May have errors here.")
            End Try

            ' True does not mean every value was applied. Combo warnings and silently failed date
            ' or option entries still return True, so partial restores show only as error icons.
            Return True

        Catch ex As Exception
            ' Err.Description and Err.Number describe the exception caught here. The user sees a
            ' message box, and the method returns False with any controls already set left as they
            ' are.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Runs on every exit, including the early Return False for an empty collection, so
            ' blnAllControlStartReactNow is always True once this method returns.
            Me.blnAllControlStartReactNow = True 'return local var value
            Me.Cursor = Cursors.Default
        End Try

    End Function

#End Region

End Class
End Namespace
