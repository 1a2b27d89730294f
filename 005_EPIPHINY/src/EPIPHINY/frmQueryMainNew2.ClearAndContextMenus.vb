Imports System.Data.OleDb
Imports EltaTix

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

    ''' <summary>The database type index of MyProject.ProjectCurrentSelectedDBTypeIndex (3 Oracle).</summary>
    Private Enum DBTYPE
        ACCESSDATABASE = 0
        SQLDATABASE = 1
        MYSQLDATABASE = 2
        ORACLEDATABASE = 3
    End Enum

#Region "Reload"
    ''' <summary>
    ''' Fills every list of the window from the current dataset and the project's group, limits,
    ''' sample date and template files.
    ''' </summary>
    Private Sub ReloadAll()
        ' Medium and limits load first. The parameter and location lists are then reloaded with
        ' the group paths held in SelectedParameterGroupPathCurrent and
        ' SelectedLocationGroupPathCurrent, so a refresh passes the same groups back in.
        LoadMedium()
        LoadLimits()
        LoadParameterListWithPreferredGroup(SelectedParameterGroupPathCurrent)
        LoadLocationListWithPreferredGroup(SelectedLocationGroupPathCurrent)
        LoadSampleDateListAndPopulateSampleDateComboBox()
        LoadupFieldNameAndFilter()
        LoadupTemplate()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' The flag is off while the lists refill, so handlers that check it skip the selection
            ' changes the loads make. Finally sets it to True on every path, even after a failed
            ' load, unlike ClearFilters, which restores the value it found.
            blnAllControlStartReactNow = False
            ReloadAll()
            Call ClearBothCurrentAndPreviousQuery()
            InsertMessage("All lists were reloaded.", False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            blnAllControlStartReactNow = True
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region

#Region "Clear query setups"
    ''' <summary>Time, location and parameter (the Basic tab).</summary>
    Private Sub ClearBasicQuerySection()
        ClearTime()
        ClearLocation()
        ClearParameter()
    End Sub

    ''' <summary>Sort order, filters, limits, others and depth (the Options and More Options tabs).</summary>
    Private Sub ClearAdvancedQuerySection()
        ClearOrderItem()
        ClearOrder()
        ClearOrderSequence()
        ClearFilters()
        ClearLimits()
        ClearOthers()
        ClearDepth()
    End Sub

    Private Sub ClearAllQuerySection()
        ClearBasicQuerySection()
        ClearAdvancedQuerySection()
    End Sub

    Private Sub ClearTime()
        ErrorProvider1.SetError(dtpStart, "")
        ErrorProvider1.SetError(dtpEnd, "")
        ' "Select All"
        If cboDateSelect.Items.Count > 1 Then cboDateSelect.SelectedIndex = 1
    End Sub

    Private Sub ClearLocation()
        ErrorProvider1.SetError(cboLocation, "")
        ErrorProvider1.SetError(cboLocationGroup, "")
        ' -1 removes the choice but keeps the items. The group combo keeps its selection; only its
        ' error mark is cleared.
        cboLocation.SelectedIndex = -1
    End Sub

    Private Sub ClearParameter()
        ErrorProvider1.SetError(cboParameter, "")
        ErrorProvider1.SetError(cboParameterGroup, "")
        cboParameter.SelectedIndex = -1
        ' Medium goes back to its first entry instead of being blanked. An empty medium list is
        ' left alone.
        If cboMedium.Items.Count > 0 Then cboMedium.SelectedIndex = 0
    End Sub

    Private Sub ClearOrderItem()
        ErrorProvider1.SetError(cboSortItem1, "")
        ErrorProvider1.SetError(cboSortItem2, "")
        cboSortItem1.SelectedIndex = -1
        cboSortItem2.SelectedIndex = -1
    End Sub

    Private Sub ClearOrder()
        lblO1.Text = ""
        lblO2.Text = ""
        lblO3.Text = ""
        lblO4.Text = ""
        lblO5.Text = ""
        ' The counter is reset together with the five order labels, so numbering of sort steps
        ' starts again from zero.
        intOrderNow = 0
    End Sub

    Private Sub ClearOrderSequence()
        ' All five sort steps go back to ascending, whether or not they currently hold a field.
        lblAD1.Text = "ASC"
        lblAD2.Text = "ASC"
        lblAD3.Text = "ASC"
        lblAD4.Text = "ASC"
        lblAD5.Text = "ASC"
    End Sub

    ''' <summary>
    ''' Every include/exclude, flag and null choice off, the fixed fields back to "(Please Select)"
    ''' and no flexible field chosen. The multiple selections kept for the next dialog are dropped.
    ''' </summary>
    Private Sub ClearFilters()
        Dim chk As CheckBox
        ' The boxes are unchecked with the flag off, so the Filter/Flag pair handlers do not check
        ' the partner box again.
        Dim blnNowState As Boolean = blnAllControlStartReactNow
        blnAllControlStartReactNow = False
        For Each chk In New CheckBox() {chkFilterModifier, chkFilterQualifier, chkFilterSource, chkFilterCustomFlag, chkFilterField1, chkFilterField2, _
                                        chkFlagModifier, chkFlagQualifier, chkFlagSource, chkFlagCustomFlag, chkFlagField1, chkFlagField2, _
                                        chkNullModifier, chkNullQualifier, chkNullSource, chkNullCustomFlag, chkNullField1, chkNullField2}
            chk.Checked = False
        Next
        ' The saved value is restored rather than forcing True. If ClearFilters is called while
        ' the flag is already off, as during a refresh, it stays off.
        blnAllControlStartReactNow = blnNowState
        Dim cbo As ComboBox
        ' Fixed-field combos return to their first entry. The two flexible name/value pairs lose
        ' their selection entirely.
        For Each cbo In New ComboBox() {cboFFValueModifier, cboFFValueQualifier, cboFFValueSource, cboFFValueCustomFlag}
            ResetFixedField(cbo)
        Next
        ClearFlexibleField(cboFFFieldName1, cboFFFieldValue1)
        ClearFlexibleField(cboFFFieldName2, cboFFFieldValue2)
        ' The six saved selections match the six fields numbered 1 to 6 in ctxSelectFFField.Tag,
        ' so after this no dialog opens with earlier choices.
        aPreviousSelectionFixed1.Clear()
        aPreviousSelectionFixed2.Clear()
        aPreviousSelectionFixed3.Clear()
        aPreviousSelectionFixed4.Clear()
        aPreviousSelectionFlexible1.Clear()
        aPreviousSelectionFlexible2.Clear()
    End Sub

    ''' <summary>
    ''' Only selection and error marks are cleared; the items of both combos stay loaded.
    ''' </summary>
    Private Sub ClearFlexibleField(ByVal cboName As ComboBox, ByVal cboValue As ComboBox)
        ErrorProvider1.SetError(cboName, "")
        ErrorProvider1.SetError(cboValue, "")
        cboName.SelectedIndex = -1
        cboValue.SelectedIndex = -1
    End Sub

    Private Sub ClearLimits()
        ErrorProvider1.SetError(txtLimitsWeight, "")
        ' Name and medium go to no selection and weighting is unchecked.
        cboLimitsName.SelectedIndex = -1
        cboLimitsMedium.SelectedIndex = -1
        chkLimitsWeight.Checked = False
    End Sub

    Private Sub ClearOthers()
        ' Empty text is accepted by txtSetNumbers_Validating, so blank means no bound. The error
        ' marks are cleared here because setting Text does not raise Validating.
        txtSetNumMax.Text = ""
        txtSetNumMin.Text = ""
        txtSetGrapMax.Text = ""
        txtSetGrapMin.Text = ""
        ErrorProvider1.SetError(txtSetNumMax, "")
        ErrorProvider1.SetError(txtSetNumMin, "")
        ErrorProvider1.SetError(txtSetGrapMax, "")
        ErrorProvider1.SetError(txtSetGrapMin, "")
    End Sub

    Private Sub ClearDepth()
        txtDepthTop.Text = ""
        txtDepthBottom.Text = ""
        ErrorProvider1.SetError(txtDepthTop, "")
        ErrorProvider1.SetError(txtDepthBottom, "")
    End Sub

    ''' <summary>A double click on a group box clears the setups of that group.</summary>
    Private Sub grpTime_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpTime.DoubleClick
        ClearTime()
    End Sub

    Private Sub grpLocation_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpLocation.DoubleClick
        ClearLocation()
    End Sub

    Private Sub grpParameter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpParameter.DoubleClick
        ClearParameter()
    End Sub

    Private Sub grpSortOrder_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpSortOrder.DoubleClick
        ' The sort group has three parts, and all three are cleared together: chosen items, order
        ' labels with their counter, and directions.
        ClearOrderItem()
        ClearOrder()
        ClearOrderSequence()
    End Sub

    Private Sub grpFilter_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpFilter.DoubleClick
        ClearFilters()
    End Sub

    Private Sub grpLimits_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpLimits.DoubleClick
        ClearLimits()
    End Sub

    Private Sub grpOthers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpOthers.DoubleClick
        ClearOthers()
    End Sub

    Private Sub grpDepth_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grpDepth.DoubleClick
        ClearDepth()
    End Sub
#End Region

#Region "Filter field menu"
    ''' <summary>
    ''' ctxSelectFFField.Tag holds the Tag of the label or combo the menu was opened on: 1 to 4 the
    ''' fixed fields (modifier, qualifier, source, custom flag), 5 and 6 the two flexible fields.
    ''' </summary>
    Private Sub cmnuSetConditions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSetConditions.Click
        ' A Tag outside "1" to "6", including one never set, matches no case, and the click does
        ' nothing.
        Select Case CStr(ctxSelectFFField.Tag)
            Case "1" : cmnuMModifier_Click(sender, e)
            Case "2" : cmnuMQualifier_Click(sender, e)
            Case "3" : cmnuMSource_Click(sender, e)
            Case "4" : cmnuMCustomFlag_Click(sender, e)
            Case "5" : SelectMultipleField1()
            Case "6" : SelectMultipleField2()
        End Select
    End Sub

    Private Sub cmnuResetSingleField_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuResetSingleField.Click
        Select Case CStr(ctxSelectFFField.Tag)
            ' Each reset also drops the matching saved selection, so the next dialog for that
            ' field opens without the old choices.
            Case "1" : ResetFixedField(cboFFValueModifier) : aPreviousSelectionFixed1.Clear()
            Case "2" : ResetFixedField(cboFFValueQualifier) : aPreviousSelectionFixed2.Clear()
            Case "3" : ResetFixedField(cboFFValueSource) : aPreviousSelectionFixed3.Clear()
            Case "4" : ResetFixedField(cboFFValueCustomFlag) : aPreviousSelectionFixed4.Clear()
            Case "5" : ClearFlexibleField(cboFFFieldName1, cboFFFieldValue1) : aPreviousSelectionFlexible1.Clear()
            Case "6" : ClearFlexibleField(cboFFFieldName2, cboFFFieldValue2) : aPreviousSelectionFlexible2.Clear()
        End Select
    End Sub

    Private Sub ResetFixedField(ByVal cbo As ComboBox)
        ErrorProvider1.SetError(cbo, "")
        ' For a non-empty combo, index 0 is the fixed field's default entry. An empty combo only
        ' loses its error mark.
        If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
    End Sub
#End Region

#Region "Graph options (X, Y and location fields of the graph)"
    Private Sub cmnuSampleDate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDate.Click
        ' Sample date and Other Field X act as one choice for the X axis.
        cmnuSampleDate.Checked = True
        cmnuOtherFieldX.Checked = False
    End Sub

    Private Sub cmnuGraphicResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuGraphicResult.Click
        ' Graphic result, numeric result and Other Field Y form one three-way choice. Picking a
        ' built-in one restores the plain Other Field caption. The Tag keeps the last field name,
        ' but it is read only while Other Field Y is checked.
        cmnuGraphicResult.Checked = True
        cmnuNumericResult.Checked = False
        cmnuOtherFieldY.Checked = False
        cmnuOtherFieldY.Text = "Other Field"
    End Sub

    Private Sub cmnuNumericResult_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuNumericResult.Click
        cmnuGraphicResult.Checked = False
        cmnuNumericResult.Checked = True
        cmnuOtherFieldY.Checked = False
        cmnuOtherFieldY.Text = "Other Field"
    End Sub

    Private Sub cmnuSampleLocation_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleLocation.Click
        ' Sample location and Other Field L form one two-way choice for the location field.
        cmnuSampleLocation.Checked = True
        cmnuOtherFieldL.Checked = False
    End Sub

    Private Sub cmnuOtherFieldX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOtherFieldX.Click
        Dim frm As frmSimpleNumericFieldsSelector
        Try
            frm = New frmSimpleNumericFieldsSelector
            ' Date-time fields are offered for X but not for Y.
            frm.UserPredefinedIncludeDT = True
            frm.AllFieldsList = GlobalCurrentDataTable.FieldsArrayList
            ' The dialog opens on the current X choice. The sample date field is reserved name 1.
            ' A stored other field is checked second, so it wins if both items are checked.
            If cmnuSampleDate.Checked = True Then
                frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(1)
            End If
            If cmnuOtherFieldX.Checked = True AndAlso Len(cmnuOtherFieldX.Tag.ToString) > 0 Then
                frm.UserSelectedFieldName = cmnuOtherFieldX.Tag.ToString
            End If
            frm.ShowDialog()
            ' Cancelling or returning no name leaves all X menu items unchanged.
            If frm.UserCanceled = True OrElse Len(frm.UserSelectedFieldName) = 0 Then Exit Sub

            cmnuSampleDate.Checked = False
            cmnuOtherFieldX.Checked = True
            cmnuOtherFieldX.Text = "Other Field (" & frm.UserSelectedFieldName & ")"
            cmnuOtherFieldX.Tag = frm.UserSelectedFieldName
            ' SaveTheResultTableAndViewTheGraph reads this Tag to know whether X is a date-time field.
            If frm.UserSelectedFieldIsDT = True Then
                cmnuSampleDate.Tag = "DateTime"
            Else
                cmnuSampleDate.Tag = ""
            End If
        Catch ex As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs after the Exit Sub on cancel, so the dialog is disposed on every
            ' path once it has been created.
            If frm IsNot Nothing Then frm.Dispose()
        End Try
    End Sub

    Private Sub cmnuOtherFieldY_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOtherFieldY.Click
        Dim frm As frmSimpleNumericFieldsSelector
        Try
            frm = New frmSimpleNumericFieldsSelector
            frm.UserPredefinedIncludeDT = False
            frm.AllFieldsList = GlobalCurrentDataTable.FieldsArrayList
            If cmnuGraphicResult.Checked = True Then
                ' Reserved names 9 and 10 are the fields the two built-in Y items stand for, as
                ' the matching after the dialog shows.
                frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(9)
            End If
            If cmnuNumericResult.Checked = True Then
                frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(10)
            End If
            If cmnuOtherFieldY.Checked = True AndAlso Len(cmnuOtherFieldY.Tag.ToString) > 0 Then
                frm.UserSelectedFieldName = cmnuOtherFieldY.Tag.ToString
            End If
            frm.ShowDialog()
            If frm.UserCanceled = True OrElse Len(frm.UserSelectedFieldName) = 0 Then Exit Sub

            ' Picking one of those two reserved fields in the dialog checks the built-in item
            ' instead of Other Field, so each Y field is shown by only one menu item.
            If frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(9) Then
                cmnuGraphicResult_Click(sender, e)
            ElseIf frm.UserSelectedFieldName = astrReservedFieldTranslated_tData(10) Then
                cmnuNumericResult_Click(sender, e)
            Else
                cmnuGraphicResult.Checked = False
                cmnuNumericResult.Checked = False
                cmnuOtherFieldY.Checked = True
                cmnuOtherFieldY.Text = "Other Field (" & frm.UserSelectedFieldName & ")"
                cmnuOtherFieldY.Tag = frm.UserSelectedFieldName
            End If
        Catch ex As Exception
            InsertMessage(Err.Description, True)
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If frm IsNot Nothing Then frm.Dispose()
        End Try
    End Sub
#End Region

#Region "Parameter menus"
    Private Sub ctxGroupOptions_Parameter_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxGroupOptions_Parameter.Popup
        Try
            ' With no group selected, both menu items keep the text from the previous popup.
            If (Me.cboParameterGroup.SelectedIndex = -1) Or (Me.cboParameterGroup.Items.Count = 0) Then
                Exit Sub
            End If
            Me.cmnuShowPath.Text = Me.cboParameterGroup.SelectedItem.GroupListName & " Path"
            ' cmnuParameterGroupPath_Click reads the path back from this text.
            Me.cmnuParameterGroupPath.Text = Me.cboParameterGroup.SelectedItem.GroupListPath
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmnuParameterGroupPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuParameterGroupPath.Click
        Try
            Dim parameterGroupPath As String = Me.cmnuParameterGroupPath.Text
            If System.IO.File.Exists(parameterGroupPath) Then
                ' Opens the folder that holds the group file. Nothing happens if the item's text
                ' does not name an existing file, for example before any popup has filled it.
                Process.Start(System.IO.Path.GetDirectoryName(parameterGroupPath))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Other names and CAS numbers of the selected parameter.</summary>
    Private Sub ctxShowMoreParameterInfo_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreParameterInfo.Popup
        Try
            If Me.cboParameter.SelectedIndex = -1 Then
                ' With no parameter chosen, the menu is switched off and returns before its items
                ' are rebuilt.
                TurnContextMenuOnOff(False, Me.ctxShowMoreParameterInfo)
                Exit Sub
            End If
            TurnContextMenuOnOff(True, Me.ctxShowMoreParameterInfo)

            Dim objParameter As Object = Me.cboParameter.SelectedItem
            Dim i As Integer
            Me.mnuOtherNames.Text = objParameter.ParameterName
            ' Both submenus are emptied before refilling, so repeated popups do not stack entries.
            ' AltNamesTotal and AltCasNumsTotal bound the loops.
            Me.mnuOtherNames.MenuItems.Clear()
            For i = 0 To objParameter.AltNamesTotal - 1
                Me.mnuOtherNames.MenuItems.Add(objParameter.AltNames(i))
            Next

            If Len(objParameter.CasNum) = 0 Then
                ' A parameter without a CAS number gets a generic caption. Its alternate numbers
                ' are still listed below.
                Me.mnuCAS.Text = "CAS Number"
            Else
                Me.mnuCAS.Text = "CAS: " & objParameter.CasNum
            End If
            Me.mnuCAS.MenuItems.Clear()
            For i = 0 To objParameter.AltCasNumsTotal - 1
                Me.mnuCAS.MenuItems.Add(objParameter.AltCasNums(i))
            Next
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "Sample date"
    ''' <summary>
    ''' Sets the start and end date to the first and last sample date of the selected location
    ''' and/or parameter in the current dataset.
    ''' </summary>
    Private Function SetSampleDateRange(ByVal blnByParameter As Boolean, ByVal blnByLocation As Boolean) As Boolean
        Dim objConn As OleDbConnection = Nothing
        Try
            ' Field and table names go in square brackets. The finished statement then passes
            ' through TableAndFieldNameHandler with the project's database type index before it is
            ' run.
            Dim strDate As String = astrReservedFieldTranslated_tData(tData.TIME)
            Dim strSQL As String = "SELECT MIN([" & strDate & "]), MAX([" & strDate & "]) FROM [" & gTDATA & "]"
            Dim strWhere As String = ""
            objConn = New OleDbConnection(GetConnectionString(MyProject))
            Dim objCmd As New OleDbCommand()
            objCmd.Connection = objConn
            If blnByParameter Then
                If cboParameter.SelectedIndex = -1 Then Return False
                ' OleDb placeholders are positional, so the parameter is added before the location
                ' to match their order in the text. With both criteria, WHERE reads [parameter] =
                ' ? AND [location] = ?.
                strWhere = "[" & astrReservedFieldTranslated_tData(tData.ParameterName) & "] = ?"
                objCmd.Parameters.AddWithValue("@p", cboParameter.SelectedItem.ParameterName.ToString)
            End If
            If blnByLocation Then
                ' A missing selection returns False before any query and without a message.
                ' Finally still calls Close on the unopened connection, which does nothing.
                If cboLocation.SelectedIndex = -1 Then Return False
                strWhere = strWhere & IIf(Len(strWhere) > 0, " AND ", "") & "[" & astrReservedFieldTranslated_tData(tData.LocationName) & "] = ?"
                objCmd.Parameters.AddWithValue("@l", cboLocation.SelectedItem.LocationName.ToString)
            End If
            ' Every caller in this file passes at least one True, so strWhere is never empty here.
            strSQL = strSQL & " WHERE " & strWhere
            g_objConnString.TableAndFieldNameHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, strSQL)
            objCmd.CommandText = strSQL
            objConn.Open()
            Dim objReader As OleDbDataReader = objCmd.ExecuteReader()
            Dim blnFound As Boolean = False
            ' MIN and MAX over no matching rows still return one row, holding NULLs. MAX is NULL
            ' exactly when MIN is, so checking column 0 covers both.
            If objReader.Read() AndAlso Not IsDBNull(objReader(0)) Then
                Dim datFirst As Date = CDate(objReader(0))
                Dim datLast As Date = CDate(objReader(1))
                objReader.Close()
                ' The date choice is switched to index 0 before the pickers and text boxes receive
                ' the found range.
                If cboDateSelect.Items.Count > 0 Then cboDateSelect.SelectedIndex = 0 ' "User Defined Duration"
                dtpStart.Value = datFirst
                dtpEnd.Value = datLast
                txtStartDate.Text = datFirst.ToString
                txtEndDate.Text = datLast.ToString
                InsertMessage("Sample dates from " & datFirst.ToString & " to " & datLast.ToString, False)
                blnFound = True
            Else
                objReader.Close()
                InsertMessage("No sample date was found.", False)
            End If
            Return blnFound
        Catch ex As Exception
            InsertMessage(Err.Description, True)
            Return False
        Finally
            If objConn IsNot Nothing Then objConn.Close()
        End Try
    End Function

    Private Sub cmnuSampleDateRange_byL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDateRange_byL.Click
        SetSampleDateRange(False, True)
    End Sub

    Private Sub cmnuSampleDateRange_byP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDateRange_byP.Click
        SetSampleDateRange(True, False)
    End Sub

    Private Sub cmnuSampleDateRange_byPandL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSampleDateRange_byPandL.Click
        SetSampleDateRange(True, True)
    End Sub

    ''' <summary>The range of the selected parameter and location needs both.</summary>
    Private Sub ctxSampleDate_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxSampleDate.Popup
        ' Only the combined item depends on both selections. The single-criterion items stay
        ' enabled and do nothing when their selection is missing.
        cmnuSampleDateRange_byPandL.Enabled = (cboParameter.SelectedIndex <> -1 AndAlso cboLocation.SelectedIndex <> -1)
    End Sub

    ''' <summary>
    ''' The preset ranges are laid out from the date of the button the menu was opened from (the bold
    ''' one, see SetUpStartAndEndDateTime).
    ''' </summary>
    Private Sub ctxSimpleSampleDateGroup_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxSimpleSampleDateGroup.Popup, ctxSimpleSampleDateGroupUntil.Popup
        ' One handler serves both menus. Only the Tag "btnShortcutDate_End" bolds the end side;
        ' any other Tag, including none, bolds the start side.
        Dim blnFromStart As Boolean = (CStr(CType(sender, ContextMenu).Tag) <> "btnShortcutDate_End")
        Dim fntBold As New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Dim fntRegular As New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        lblSampleDateSatrt.Font = IIf(blnFromStart, fntBold, fntRegular)
        dtpStart.Font = IIf(blnFromStart, fntBold, fntRegular)
        lblSampleDateEnd.Font = IIf(blnFromStart, fntRegular, fntBold)
        dtpEnd.Font = IIf(blnFromStart, fntRegular, fntBold)
    End Sub
#End Region

#Region "Others"
    Private Sub txtSetNumbers_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtSetGrapMax.Validating, txtSetGrapMin.Validating, txtSetNumMax.Validating, txtSetNumMin.Validating
        Dim txtGiven As TextBox = CType(sender, TextBox)
        ErrorProvider1.SetError(txtGiven, "")
        ' Empty text is allowed. Any other text that IsNumeric rejects gets an error mark, but
        ' e.Cancel is never set, so focus still moves on.
        If Len(txtGiven.Text) <> 0 AndAlso Not IsNumeric(txtGiven.Text) Then
            ErrorProvider1.SetError(txtGiven, "Please input a valid number.")
        End If
    End Sub
#End Region

End Class
End Namespace
