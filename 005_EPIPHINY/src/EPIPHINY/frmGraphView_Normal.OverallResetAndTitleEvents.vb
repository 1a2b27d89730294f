' Lays out the form's subchart area and handles its setup-page menus and chart title editing.
' OverAllReset reads the wanted subchart count, shows that many of Panel6 through Panel11 with
' their list boxes and splitters, and sizes them. AssignAllSubsetsToSubChart1 can rebuild the
' lists and call OverAllReset(False), then moves every entry from lstSubsetAll into lstSubset1.
' Other handlers reorder the parameter and location lists, fill the subset-info context menu, and
' let clicks on chart titles and axis labels edit the text. Those label edits keep the chart and
' the Axis tab's text boxes in sync, and errors are reported through a message box built from the
' VB Err object.
Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form

#Region "Overall/Defaults Setting"
    'Setup page view
    Private Sub OverAllReset(ByVal blnLoadUp As Boolean)
        ' Every Top-docked panel gets this width, which is read from Panel6 before any Dock or
        ' Size change below.
        Dim intTotalWidth As Integer
        Dim intEachHeight As Integer
        Try

            ' An empty box falls back to 6. Non-numeric text makes CInt throw, so the error box is
            ' shown and no panel changes. A number outside 1 to 6 matches no Case and leaves the
            ' panels as they were.
            If Len(Me.txtMaxSubcharts.Text) = 0 Then
                intMaxChartPerPage = 6
            Else
                intMaxChartPerPage = CInt(Me.txtMaxSubcharts.Text)
            End If

            intTotalWidth = Panel6.Width


            ' Suspending layout lets the many Dock, Size and Visible changes settle in one layout
            ' pass, and the Finally block resumes it even after an error.
            Me.SuspendLayout()

            ' Each case follows one pattern. For N subcharts, the first N-1 panels dock Top at
            ' equal height with their splitters shown. Panel N docks Fill to take the remaining
            ' space. The rest are hidden and their list boxes disabled.
            Select Case intMaxChartPerPage
            ' A single panel fills the whole area, so no height is computed and Splitter4 is
            ' hidden.
            Case 1
                Me.lstSubset1.Enabled = True
                Panel6.Visible = True
                Panel6.Dock = DockStyle.Fill
                Me.Splitter4.Visible = False

                Me.lstSubset2.Enabled = False
                Panel7.Visible = False
                Me.Splitter5.Visible = False

                Me.lstSubset3.Enabled = False
                Panel8.Visible = False
                Me.Splitter6.Visible = False

                Me.lstSubset4.Enabled = False
                Panel9.Visible = False
                Me.Splitter7.Visible = False

                Me.lstSubset5.Enabled = False
                Panel10.Visible = False
                Me.Splitter8.Visible = False

                Me.lstSubset6.Enabled = False
                Panel11.Visible = False

            Case 2
                ' "/" yields a Double that is rounded into the Integer. For example, a Panel2
                ' height of 610 gives (610 - 10) / 2 = 300 pixels per Top panel.
                intEachHeight = (SplitContainer_SubSets_LR.Panel2.Height - 10) / 2

                Me.lstSubset1.Enabled = True
                Panel6.Visible = True
                Panel6.Dock = DockStyle.Top
                Panel6.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter4.Visible = True

                Me.lstSubset2.Enabled = True
                Panel7.Visible = True
                Panel7.Dock = DockStyle.Fill
                ' The last visible panel has nothing below it, so its splitter stays hidden.
                Me.Splitter5.Visible = False

                Me.lstSubset3.Enabled = False
                Panel8.Visible = False
                Me.Splitter6.Visible = False

                Me.lstSubset4.Enabled = False
                Panel9.Visible = False
                Me.Splitter7.Visible = False

                Me.lstSubset5.Enabled = False
                Panel10.Visible = False
                Me.Splitter8.Visible = False

                Me.lstSubset6.Enabled = False
                Panel11.Visible = False

            Case 3
                intEachHeight = (SplitContainer_SubSets_LR.Panel2.Height - 10) / 3
                Me.lstSubset1.Enabled = True
                Panel6.Visible = True
                Panel6.Dock = DockStyle.Top
                Panel6.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter4.Visible = True

                Me.lstSubset2.Enabled = True
                Panel7.Visible = True
                Panel7.Dock = DockStyle.Top
                Panel7.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter5.Visible = True

                Me.lstSubset3.Enabled = True
                Panel8.Visible = True
                Panel8.Dock = DockStyle.Fill
                Me.Splitter6.Visible = False

                Me.lstSubset4.Enabled = False
                Panel9.Visible = False
                Me.Splitter7.Visible = False

                Me.lstSubset5.Enabled = False
                Panel10.Visible = False
                Me.Splitter8.Visible = False

                Me.lstSubset6.Enabled = False
                Panel11.Visible = False

            Case 4
                ' With a Panel2 height of 520, (520 - 10) / 4 = 127.5, which VB rounds to even,
                ' giving 128.
                intEachHeight = (SplitContainer_SubSets_LR.Panel2.Height - 10) / 4
                Me.lstSubset1.Enabled = True
                Panel6.Visible = True
                Panel6.Dock = DockStyle.Top
                Panel6.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter4.Visible = True

                Me.lstSubset2.Enabled = True
                Panel7.Visible = True
                Panel7.Dock = DockStyle.Top
                Panel7.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter5.Visible = True

                Me.lstSubset3.Enabled = True
                Panel8.Visible = True
                Panel8.Dock = DockStyle.Top
                Panel8.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter6.Visible = True

                Me.lstSubset4.Enabled = True
                Panel9.Visible = True
                Panel9.Dock = DockStyle.Fill
                Me.Splitter7.Visible = False

                Me.lstSubset5.Enabled = False
                Panel10.Visible = False
                Me.Splitter8.Visible = False

                Me.lstSubset6.Enabled = False
                Panel11.Visible = False

            Case 5
                intEachHeight = (SplitContainer_SubSets_LR.Panel2.Height - 10) / 5

                Me.lstSubset1.Enabled = True
                Panel6.Visible = True
                Panel6.Dock = DockStyle.Top
                Panel6.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter4.Visible = True

                Me.lstSubset2.Enabled = True
                Panel7.Visible = True
                Panel7.Dock = DockStyle.Top
                Panel7.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter5.Visible = True

                Me.lstSubset3.Enabled = True
                Panel8.Visible = True
                Panel8.Dock = DockStyle.Top
                Panel8.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter6.Visible = True

                Me.lstSubset4.Enabled = True
                Panel9.Visible = True
                Panel9.Dock = DockStyle.Top
                Panel9.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter7.Visible = True

                Me.lstSubset5.Enabled = True
                Panel10.Visible = True
                Panel10.Dock = DockStyle.Fill
                Splitter8.Visible = False

                Me.lstSubset6.Enabled = False
                Panel11.Visible = False

            Case 6
                ' Only the six-panel case uses tabChart's height when called with blnLoadUp True.
                ' Every other case, and this one when False, uses the split container's right
                ' panel.
                If blnLoadUp Then
                    intEachHeight = (tabChart.Height - 10) / 6
                Else
                    intEachHeight = (SplitContainer_SubSets_LR.Panel2.Height - 10) / 6
                End If

                Me.lstSubset1.Enabled = True
                Panel6.Visible = True
                Panel6.Dock = DockStyle.Top
                Panel6.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter4.Visible = True

                Me.lstSubset2.Enabled = True
                Panel7.Visible = True
                Panel7.Dock = DockStyle.Top
                Panel7.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter5.Visible = True

                Me.lstSubset3.Enabled = True
                Panel8.Visible = True
                Panel8.Dock = DockStyle.Top
                Panel8.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter6.Visible = True

                Me.lstSubset4.Enabled = True
                Panel9.Visible = True
                Panel9.Dock = DockStyle.Top
                Panel9.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter7.Visible = True

                Me.lstSubset5.Enabled = True
                ' Here Dock is set before Visible, unlike the other panels. The resulting layout
                ' is the same once layout resumes.
                Panel10.Dock = DockStyle.Top
                Panel10.Visible = True
                Panel10.Size = New System.Drawing.Size(intTotalWidth, intEachHeight)
                Me.Splitter8.Visible = True

                Me.lstSubset6.Enabled = True
                Panel11.Visible = True
                ' Panel11 is the last of the six, so it has no splitter to manage and always fills
                ' the rest.
                Panel11.Dock = DockStyle.Fill

            End Select

        Catch ex As Exception
            ' Err.Description and Err.Number come from the exception just caught, through VB's Err
            ' object.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Resumes layout on every path, including after an error or an unmatched count.
            Me.ResumeLayout()
        End Try
    End Sub


#End Region

#Region "Setup page"
    ''' <summary>
    ''' Reloads the axis combo boxes; any failure is shown in the standard error box.
    ''' </summary>
    Private Sub cmnuResetAxes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuResetAxes.Click
        Try
            InitializeAxisCombox()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the context menu's info entries from the item selected in lstSubsetAll just before the
    ''' menu appears. The item's members are resolved late-bound at run time.
    ''' </summary>
    Private Sub ctxAutoAssignBySubSets_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxAutoAssignBySubSets.Popup
        Dim intSubID As Integer
        Try
            ' With no selection the handler returns at once, so the info entries keep the texts
            ' from the previous popup.
            If lstSubsetAll.SelectedIndex = -1 OrElse lstSubsetAll.SelectedItems.Count = 0 Then
                Exit Sub
            End If

            intSubID = lstSubsetAll.SelectedIndex
            cmnuShowSubsetInfo_L.Text = "Location: " & vbTab & lstSubsetAll.Items.Item(intSubID).LocationName
            cmnuShowSubsetInfo_P.Text = "Parameter: " & vbTab & lstSubsetAll.Items.Item(intSubID).ParameterName
            cmnuShowSubsetInfo_Medium.Text = "Medium: " & vbTab & lstSubsetAll.Items.Item(intSubID).MediumName
            cmnuShowSubsetInfo_Unit.Text = "Unit: " & vbTab & lstSubsetAll.Items.Item(intSubID).UnitName

            ' Statistics are shown only once the subset's data has been loaded. Otherwise the
            ' statistics entry is disabled, and its inner texts keep their earlier values.
            If lstSubsetAll.Items.Item(intSubID).DataHasBeenPopulated Then
                cmnuGeneralStatistics.Enabled = True

                cmnuShowTotalDP.Text = "Data Point: " & vbTab & lstSubsetAll.Items.Item(intSubID).SubsetDataDimension
                cmnuShowMaxY.Text = "Max Y: " & vbTab & lstSubsetAll.Items.Item(intSubID).StatMaxY
                cmnuShowMinY.Text = "Min Y: " & vbTab & lstSubsetAll.Items.Item(intSubID).StatMinY
                cmnuShowMeanY.Text = "Mean Y: " & vbTab & lstSubsetAll.Items.Item(intSubID).StatMeanY
                cmnuShowStdDevY.Text = "Std Dev Y: " & vbTab & lstSubsetAll.Items.Item(intSubID).StatStdDivY
            Else
                cmnuGeneralStatistics.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmnuAllGoesToSubChart1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAllGoesToSubChart1.Click
        ' The Boolean result is ignored; failures are already reported inside the function.
        AssignAllSubsetsToSubChart1()
    End Sub

    ''' <summary>
    ''' Returns True after every subset is moved into the first subchart's list. Returns False when
    ''' aSubItem_PL is empty or an error occurs.
    ''' </summary>
    Private Function AssignAllSubsetsToSubChart1() As Boolean
        Try
            Dim intCounter As Integer
            Dim intItemCount As Integer

            If aSubItem_PL.Count = 0 Then
                Return False
            End If

            ' When blnReactNow is set, the subchart list boxes are cleared, lstSubsetAll is
            ' refilled in the current sort order, and the panels are laid out again before
            ' anything moves.
            If blnReactNow Then
                Call ClearAllSubListBox()
                Call SortAndFillSubsetListAll(False, SubsetSortedByParameter, False)
                Call OverAllReset(False)
            End If

            ' Suspending lstSubset1's layout keeps the one-by-one adds from re-laying it out each
            ' time.
            lstSubset1.SuspendLayout()

            ' The i-th collection item goes to lstSubset1 while the head of lstSubsetAll is
            ' removed, so the two must hold the same entries in the same order. If lstSubsetAll
            ' runs out first, RemoveAt throws, the catch returns False, and the lists are left
            ' partly moved.
            If SubsetSortedByParameter Then
                intItemCount = aSubItem_PL.Count

                For intCounter = 0 To intItemCount - 1
                    ' SubChartIndex is zero-based, so 0 ties the item to the first subchart.
                    aSubItem_PL.Item(intCounter).SubChartIndex = 0
                    lstSubset1.Items.Add(aSubItem_PL.Item(intCounter))
                    lstSubsetAll.Items.RemoveAt(0)
                Next
            Else
                intItemCount = aSubItem_LP.Count

                For intCounter = 0 To intItemCount - 1
                    aSubItem_LP.Item(intCounter).SubChartIndex = 0
                    lstSubset1.Items.Add(aSubItem_LP.Item(intCounter))
                    lstSubsetAll.Items.RemoveAt(0)
                Next
            End If

            lstSubset1.ResumeLayout()

            AssignAllSubsetsToSubChart1 = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            AssignAllSubsetsToSubChart1 = False
        End Try
    End Function

    ''' <summary>
    ''' Moves the selected parameter up one place by inserting a copy above it and removing the
    ''' original. For example, with A, B, C and B selected (i = 1), inserting B at 0 gives B, A, B,
    ''' C. Removing index 2 then leaves B, A, C, and index 0 is selected.
    ''' </summary>
    Private Sub cmnuUp_P_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuUp_P.Click
        Dim i As Integer
        If lstParameter.Items.Count = 0 Then Exit Sub
        If lstParameter.SelectedIndex = -1 Then Exit Sub
        ' The first item has nowhere to go, and i - 1 would be -1.
        If lstParameter.SelectedIndex = 0 Then Exit Sub

        Try
            i = lstParameter.SelectedIndex

            lstParameter.Items.Insert(i - 1, lstParameter.SelectedItem)
            ' After the insert, the original has shifted from i to i + 1, so that is the index
            ' removed.
            lstParameter.Items.RemoveAt(i + 1)
            lstParameter.Refresh()
            lstParameter.SelectedIndex = i - 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Moves the selected parameter down one place. With A, B, C and B selected (i = 1), inserting
    ''' B at 3 gives A, B, C, B. Removing index 1 then leaves A, C, B, and index 2 is selected.
    ''' </summary>
    Private Sub cmnuDown_P_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDown_P.Click
        Dim i As Integer

        If lstParameter.Items.Count = 0 Then Exit Sub
        If lstParameter.SelectedIndex = -1 Then Exit Sub
        ' The last item cannot move down; i + 2 would exceed Count + 0 and make Insert throw.
        If lstParameter.SelectedIndex = Me.lstParameter.Items.Count - 1 Then Exit Sub

        Try
            i = lstParameter.SelectedIndex

            ' Inserting at i + 2 places the copy after the next item, since the original still
            ' sits at i until the RemoveAt that follows.
            lstParameter.Items.Insert(i + 2, lstParameter.SelectedItem)
            lstParameter.Items.RemoveAt(i)
            lstParameter.Refresh()
            lstParameter.SelectedIndex = i + 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same insert-then-remove move as the parameter list, applied to the location list.
    ''' </summary>
    Private Sub cmnuUp_L_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuUp_L.Click
        Dim i As Integer
        If lstLocation.Items.Count = 0 Then Exit Sub
        If lstLocation.SelectedIndex = -1 Then Exit Sub
        If lstLocation.SelectedIndex = 0 Then Exit Sub

        Try
            i = lstLocation.SelectedIndex

            lstLocation.Items.Insert(i - 1, lstLocation.SelectedItem)
            lstLocation.Items.RemoveAt(i + 1)
            lstLocation.Refresh()
            lstLocation.SelectedIndex = i - 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same insert-at-i+2-then-remove move as the parameter list, applied to the location list.
    ''' </summary>
    Private Sub cmnuDown_L_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDown_L.Click
        Dim i As Integer
        If lstLocation.Items.Count = 0 Then Exit Sub
        If lstLocation.SelectedIndex = -1 Then Exit Sub
        If lstLocation.SelectedIndex = Me.lstLocation.Items.Count - 1 Then Exit Sub

        Try
            i = lstLocation.SelectedIndex

            lstLocation.Items.Insert(i + 2, lstLocation.SelectedItem)
            lstLocation.Items.RemoveAt(i)
            lstLocation.Refresh()
            lstLocation.SelectedIndex = i + 1
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


#Region "Axis tab page"
    Private Sub txtYAxis_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYAxis.DoubleClick
        ' Only the text box is reset; the chart's label keeps its text until it is applied
        ' elsewhere.
        txtYAxis.Text = "Value"  'Switch back to default
    End Sub

    ''' <summary>
    ''' Clicking the chart's main title opens an input box prefilled with the current title.
    ''' </summary>
    Private Sub Pesgo1_PeMainTitle(ByVal sender As System.Object, ByVal e As Gigasoft.ProEssentials.EventArg.TitleHotSpotEventArgs) Handles Pesgo1.PeMainTitle
        Dim strOldTitle As String = ""
        Dim strNewTitle As String
        Try
            strOldTitle = Pesgo1.PeString.MainTitle
            strNewTitle = InputBox("Please enter a new main title.", g_objPublic.EPI_PRODUCTNAME, strOldTitle)

            ' An empty reply, which is also what InputBox returns on Cancel, leaves the title
            ' alone. So does one differing only in letter case.
            If Len(strNewTitle) = 0 Or strOldTitle.ToUpper = strNewTitle.ToUpper Then Exit Sub

            ' The chart and the Axis tab's text box are both updated so they show the same title.
            Me.Pesgo1.PeString.MainTitle = strNewTitle
            txtMainTitle.Text = strNewTitle

            Me.Pesgo1.Refresh()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Pesgo1_PeSubTitle(ByVal sender As System.Object, ByVal e As Gigasoft.ProEssentials.EventArg.TitleHotSpotEventArgs) Handles Pesgo1.PeSubTitle
        Dim strOldTitle As String = ""
        Dim strNewTitle As String
        Try
            strOldTitle = Pesgo1.PeString.SubTitle
            strNewTitle = InputBox("Please enter a new sub title.", g_objPublic.EPI_PRODUCTNAME, strOldTitle)

            If Len(strNewTitle) = 0 Or strOldTitle.ToUpper = strNewTitle.ToUpper Then Exit Sub

            Me.Pesgo1.PeString.SubTitle = strNewTitle
            txtSubTitle.Text = strNewTitle

            Me.Pesgo1.Refresh()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' PeString.YAxisLabel reads and writes the label of whichever axis PeGrid.WorkingAxis names.
    ''' The clicked axis is therefore selected before the current label is read.
    ''' </summary>
    Private Sub Pesgo1_PeYAxisLabel(ByVal sender As System.Object, ByVal e As Gigasoft.ProEssentials.EventArg.YAxisLabelEventArgs) Handles Pesgo1.PeYAxisLabel
        Dim strOldTitle As String = ""
        Dim strNewTitle As String
        Dim intSelectAxis As Integer
        Try
            intSelectAxis = e.AxisIndex
            Pesgo1.PeGrid.WorkingAxis = intSelectAxis

            strOldTitle = Pesgo1.PeString.YAxisLabel
            strNewTitle = InputBox("Please enter a new Y axis lable.", g_objPublic.EPI_PRODUCTNAME, strOldTitle)

            If Len(strNewTitle) = 0 Or strOldTitle.ToUpper = strNewTitle.ToUpper Then Exit Sub

            ' WorkingAxis is set again before writing so that the new label lands on the axis that
            ' was clicked.
            Pesgo1.PeGrid.WorkingAxis = intSelectAxis

            Me.Pesgo1.PeString.YAxisLabel = strNewTitle
            txtYAxis.Text = strNewTitle

            Me.Pesgo1.Refresh()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit, including the early Exit Sub inside the Try, so later label
            ' access starts from axis 0.
            Pesgo1.PeGrid.WorkingAxis = 0
        End Try
    End Sub

    Private Sub Pesgo1_PeXAxisLabel(ByVal sender As System.Object, ByVal e As Gigasoft.ProEssentials.EventArg.XAxisLabelEventArgs) Handles Pesgo1.PeXAxisLabel
        Dim strOldTitle As String = ""
        Dim strNewTitle As String
        Try
            strOldTitle = Pesgo1.PeString.XAxisLabel
            strNewTitle = InputBox("Please enter a new X axis lable.", g_objPublic.EPI_PRODUCTNAME, strOldTitle)

            If Len(strNewTitle) = 0 Or strOldTitle.ToUpper = strNewTitle.ToUpper Then Exit Sub

            Me.Pesgo1.PeString.XAxisLabel = strNewTitle
            txtXAxis.Text = strNewTitle

            Me.Pesgo1.Refresh()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Pesgo1_PeYAxis(ByVal sender As System.Object, ByVal e As Gigasoft.ProEssentials.EventArg.YAxisEventArgs) Handles Pesgo1.PeYAxis
        Try
            ' Shows the Y value that the chart reports for the clicked point; it is converted to
            ' text implicitly.
            lblDataPoint.Text = e.Y
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Pesgo1_PeXAxis(ByVal sender As System.Object, ByVal e As Gigasoft.ProEssentials.EventArg.XAxisEventArgs) Handles Pesgo1.PeXAxis
        Try
            Dim dtTemp As DateTime
            ' The X value is read as an OLE Automation date and shown in the current culture's
            ' date format. A value outside that date range makes FromOADate throw, which lands in
            ' the error box.
            dtTemp = DateTime.FromOADate(e.X)
            lblDataPoint.Text = dtTemp.ToString
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
End Namespace
