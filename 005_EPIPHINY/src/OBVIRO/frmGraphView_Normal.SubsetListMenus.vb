' Handlers and helpers for the form's subset lists: lists 4, 5 and 6 start drags, accept drops and
' send items back on double-click, while menu items and labels fill the chart lists automatically
' from lstSubsetAll by parameter or by location. Moves are not done here; each handler sets shared
' form fields (intListSourceIndex, intListTargetIndex and the per-list selected index) and then
' calls InsertToTargetListbox, so those fields must be set before every call. Index 0 is the
' source index used for lstSubsetAll. The auto-setup routines first make sure lstSubsetAll is
' sorted by the key they search.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Gigasoft.ProEssentials


Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form





#Region "Subset List Drag Start near subsitem 4,5,6"

    ''' <summary>
    ''' A press selects the row under the cursor and starts a drag of its text; the drop target's
    ''' DragDrop handler completes the move using the fields set here.
    ''' </summary>
    Private Sub lstSubset4_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSubset4.MouseDown

        Try
            ' sender is late-bound (Option Strict Off); the empty Catch swallows any failure in
            ' this selection step, and the checks below still run.
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            ' IndexFromPoint gives -1 when the press lands below the last row; in that case the
            ' last item is selected, so clicking empty space picks the bottom item.
            If (sender.SelectedIndex = -1) AndAlso (sender.Items.Count > 0) Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
            ' The row index is recorded on the menu's Tag before the right-button exit below, so a
            ' right-click still leaves the clicked row there.
            cmnuMultiplePlotMethod.Tag = sender.SelectedIndex
        Catch ex As Exception

        End Try


        If lstSubset4.SelectedIndex = -1 Then Exit Sub
        ' The second press of a double-click does not start a drag, leaving that gesture to
        ' lstSubset4_DoubleClick.
        If e.Clicks = 2 Then
            Exit Sub
        End If
        ' The only item of list 4 cannot be taken while list 5 still has items, so no filled list
        ' follows an empty one; the drop handlers enforce the same order from the other side.
        If lstSubset4.Items.Count = 1 And lstSubset5.Items.Count > 0 Then
            Exit Sub
        End If

        ' These values stay in form fields until the drop lands, because InsertToTargetListbox
        ' reads them there rather than from the drag data.
        intListSelectedIndex_SubSet4 = lstSubset4.SelectedIndex
        intListSourceIndex = 4


        Try
            ' A right-click keeps the selection and Tag set above but starts no drag.
            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
            Dim ItemString As String = CType(lstSubset4.Items(lstSubset4.SelectedIndex), Object).ToString
            lstSubset4.DoDragDrop(ItemString, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Drop onto list 4: the text is read, then the move itself is taken from the stored source
    ''' fields.
    ''' </summary>
    Private Sub lstSubset4_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSubset4.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.Text) Then Exit Sub
        Dim MyString As String = e.Data.GetData(DataFormats.Text).ToString
        ' The drop is ignored if list 3 is empty (lists fill in order), if the drag started in
        ' list 4 itself, or if CanAccept(4) refuses it.
        If lstSubset3.Items.Count = 0 Or intListSourceIndex = 4 Or CanAccept(4) = False Then Exit Sub
        intListTargetIndex = 4
        InsertMessage(MyString, False)
        InsertToTargetListbox()
    End Sub

    ''' <summary>
    ''' Double-click sends the selected item back to target 0, under the same emptiness rule as a
    ''' drag.
    ''' </summary>
    Private Sub lstSubset4_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubset4.DoubleClick
        If lstSubset4.SelectedIndex = -1 Or lstSubset4.Items.Count = 0 Then Exit Sub
        ' Same rule as in MouseDown: the last item of list 4 stays while list 5 is filled.
        If (lstSubset4.Items.Count = 1) And (lstSubset5.Items.Count > 0) Then Exit Sub
        intListSelectedIndex_SubSet4 = lstSubset4.SelectedIndex
        intListSourceIndex = 4
        intListTargetIndex = 0
        InsertToTargetListbox()
    End Sub

#End Region

#Region "Subset List Drag Start near subsitem 4,5,6"


    ''' <summary>
    ''' Same flow as list 4, with list 6 as the list that must be empty before list 5 can be
    ''' emptied.
    ''' </summary>
    Private Sub lstSubset5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSubset5.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If (sender.SelectedIndex = -1) AndAlso (sender.Items.Count > 0) Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
            cmnuMultiplePlotMethod.Tag = sender.SelectedIndex
        Catch ex As Exception

        End Try


        If lstSubset5.SelectedIndex = -1 Then Exit Sub
        If e.Clicks = 2 Then
            Exit Sub
        End If

        ' With 1 item in list 5 and 2 in list 6, the drag is refused; with 2 in list 5 it is
        ' allowed.
        If lstSubset5.Items.Count = 1 And lstSubset6.Items.Count > 0 Then
            Exit Sub
        End If

        intListSelectedIndex_SubSet5 = lstSubset5.SelectedIndex
        intListSourceIndex = 5


        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
            Dim ItemString As String = CType(lstSubset5.Items(lstSubset5.SelectedIndex), Object).ToString
            lstSubset5.DoDragDrop(ItemString, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A drop onto list 5 needs list 4 to hold at least one item and the drag to come from another
    ''' list.
    ''' </summary>
    Private Sub lstSubset5_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSubset5.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.Text) Then Exit Sub
        Dim MyString As String = e.Data.GetData(DataFormats.Text).ToString

        If lstSubset4.Items.Count = 0 Or intListSourceIndex = 5 Or CanAccept(5) = False Then Exit Sub

        intListTargetIndex = 5
        InsertMessage(MyString, False)
        InsertToTargetListbox()

    End Sub
    ''' <summary>
    ''' Double-click return for list 5, blocked when it would empty list 5 while list 6 has items.
    ''' </summary>
    Private Sub lstSubset5_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubset5.DoubleClick
        If lstSubset5.SelectedIndex = -1 Or lstSubset5.Items.Count = 0 Then Exit Sub
        If (lstSubset5.Items.Count = 1) And (lstSubset6.Items.Count > 0) Then Exit Sub
        intListSelectedIndex_SubSet5 = lstSubset5.SelectedIndex
        intListSourceIndex = 5
        intListTargetIndex = 0
        InsertToTargetListbox()
    End Sub


#End Region

#Region "Subset List Drag Start near subsitem 4,5,6"


    ''' <summary>
    ''' List 6 has no later list to protect, so only an empty list stops the drag.
    ''' </summary>
    Private Sub lstSubset6_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSubset6.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If (sender.SelectedIndex = -1) AndAlso (sender.Items.Count > 0) Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
            cmnuMultiplePlotMethod.Tag = sender.SelectedIndex
        Catch ex As Exception

        End Try

        If lstSubset6.SelectedIndex = -1 Then Exit Sub
        If e.Clicks = 2 Then
            Exit Sub
        End If
        ' Reached only when the selected index is not -1; the empty check covers the case where
        ' the selection step above failed.
        If lstSubset6.Items.Count <= 0 Then
            Exit Sub
        End If


        intListSelectedIndex_SubSet6 = lstSubset6.SelectedIndex
        intListSourceIndex = 6

        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then Exit Sub
            Dim ItemString As String = CType(lstSubset6.Items(lstSubset6.SelectedIndex), Object).ToString
            lstSubset6.DoDragDrop(ItemString, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A drop onto list 6 needs list 5 to be non-empty.
    ''' </summary>
    Private Sub lstSubset6_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSubset6.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.Text) Then Exit Sub
        Dim MyString As String = e.Data.GetData(DataFormats.Text).ToString

        If lstSubset5.Items.Count = 0 Or intListSourceIndex = 6 Or CanAccept(6) = False Then Exit Sub

        intListTargetIndex = 6
        InsertMessage(MyString, False)
        InsertToTargetListbox()
    End Sub
    ''' <summary>
    ''' List 6 can always return its items, even its last one, because no later list depends on it.
    ''' </summary>
    Private Sub lstSubset6_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubset6.DoubleClick
        If lstSubset6.SelectedIndex = -1 Or lstSubset6.Items.Count = 0 Then Exit Sub
        intListSelectedIndex_SubSet6 = lstSubset6.SelectedIndex
        intListSourceIndex = 6
        intListTargetIndex = 0
        InsertToTargetListbox()
    End Sub


#End Region

#Region "Menu Item for Subset List"

    ''' <summary>
    ''' Shared by the parameter and location menus; after clearing, lstSubsetAll is refilled keeping
    ''' its current sort key (SubsetSortedByParameter is passed through unchanged).
    ''' </summary>
    Private Sub cmnuClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuClearAll_P.Click, cmnuClearAll_L.Click
        ClearAllSubListBox()
        'reset subsetall
        SortAndFillSubsetListAll(False, SubsetSortedByParameter, False)
    End Sub


    ''' <summary>
    ''' False: matches beyond the page's chart count stay in lstSubsetAll; True places them via
    ''' FindTheFirstSamllerList.
    ''' </summary>
    Private Sub cmnuSingleByParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSingleByParameter.Click
        AutoSetUpSingleSubsetPerSubChartSortByParameter(False)
    End Sub

    Private Sub cmnuMultipleByParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMultipleByParameter.Click
        AutoSetUpSingleSubsetPerSubChartSortByParameter(True)

    End Sub

    Private Sub cmnuSingleByLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSingleByLocation.Click
        AutoSetUpSingleSubsetPerSubChartSortByLocation(False)
    End Sub

    Private Sub cmnuMultipleByLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuMultipleByLocation.Click
        AutoSetUpSingleSubsetPerSubChartSortByLocation(True)
    End Sub

    ''' <summary>
    ''' Puts every subset of the selected parameter into chart 1; charts 2 to 6 below check
    ''' intMaxChartPerPage first, so a page with fewer charts ignores the higher items.
    ''' </summary>
    Private Sub cmnuSCP1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCP1.Click
        AutoSetUpMultipleSubsetPerSubChartSortByParameter(1)
    End Sub

    Private Sub cmnuSCP2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCP2.Click
        If intMaxChartPerPage >= 2 Then AutoSetUpMultipleSubsetPerSubChartSortByParameter(2)

    End Sub

    Private Sub cmnuSCP3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCP3.Click
        If intMaxChartPerPage >= 3 Then AutoSetUpMultipleSubsetPerSubChartSortByParameter(3)
    End Sub

    Private Sub cmnuSCP4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCP4.Click
        If intMaxChartPerPage >= 4 Then AutoSetUpMultipleSubsetPerSubChartSortByParameter(4)
    End Sub

    Private Sub cmnuSCP5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCP5.Click
        If intMaxChartPerPage >= 5 Then AutoSetUpMultipleSubsetPerSubChartSortByParameter(5)
    End Sub

    Private Sub cmnuSCP6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCP6.Click
        If intMaxChartPerPage >= 6 Then AutoSetUpMultipleSubsetPerSubChartSortByParameter(6)
    End Sub

    Private Sub cmnuSCL1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCL1.Click
        AutoSetUpMultipleSubsetPerSubChartSortByLocation(1)
    End Sub

    Private Sub cmnuSCL2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCL2.Click
        If intMaxChartPerPage >= 2 Then AutoSetUpMultipleSubsetPerSubChartSortByLocation(2)
    End Sub

    Private Sub cmnuSCL3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCL3.Click
        If intMaxChartPerPage >= 3 Then AutoSetUpMultipleSubsetPerSubChartSortByLocation(3)
    End Sub

    Private Sub cmnuSCL4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCL4.Click
        If intMaxChartPerPage >= 4 Then AutoSetUpMultipleSubsetPerSubChartSortByLocation(4)
    End Sub

    Private Sub cmnuSCL5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCL5.Click
        If intMaxChartPerPage >= 5 Then AutoSetUpMultipleSubsetPerSubChartSortByLocation(5)
    End Sub

    Private Sub cmnuSCL6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCL6.Click
        If intMaxChartPerPage >= 6 Then AutoSetUpMultipleSubsetPerSubChartSortByLocation(6)
    End Sub

    ''' <summary>
    ''' Fills consecutive charts with consecutive parameters, starting at the selected one and
    ''' moving the selection down after each chart.
    ''' </summary>
    Private Sub cmnuSCPAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCPAll.Click
        Try
            Dim intChart, intChartCount As Integer
            ' The chart count is capped by the parameters left below the selection: with 4 charts
            ' per page, 10 parameters and index 8 selected, Min(4, 10 - 8) gives 2 charts.
            intChartCount = Math.Min(intMaxChartPerPage, aSubItem_P.Count - lstParameter.SelectedIndex)
            For intChart = 1 To intChartCount
                AutoSetUpMultipleSubsetPerSubChartSortByParameter(intChart)
                ' At the last parameter the selection stays put, so any further pass would reuse
                ' it.
                If lstParameter.SelectedIndex <> aSubItem_P.Count - 1 Then lstParameter.SelectedIndex = lstParameter.SelectedIndex + 1
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Location twin of cmnuSCPAll_Click, walking lstLocation against aSubItem_L.
    ''' </summary>
    Private Sub cmnuSCLAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSCLAll.Click
        Try
            Dim intChart, intChartCount As Integer
            intChartCount = Math.Min(intMaxChartPerPage, aSubItem_L.Count - lstLocation.SelectedIndex)
            For intChart = 1 To intChartCount
                AutoSetUpMultipleSubsetPerSubChartSortByLocation(intChart)
                If lstLocation.SelectedIndex <> aSubItem_L.Count - 1 Then lstLocation.SelectedIndex = lstLocation.SelectedIndex + 1
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region



    ''' <summary>
    ''' Spreads every subset of the selected parameter one per chart; returns False if sorting or
    ''' any step fails, after showing the error.
    ''' </summary>
    Private Function AutoSetUpSingleSubsetPerSubChartSortByParameter(ByVal blnGivenContinouly As Boolean) As Boolean
        Dim i1 As Integer
        Dim strFindParameter As String
        Dim intStoreChartNumber As Integer

        Try

            ' Resorts lstSubsetAll by parameter only if needed, and gives up if the sort reports
            ' failure.
            If Not SubsetSortedByParameter Then If SortAndFillSubsetListAll(True, True, False) = False Then Return False

            strFindParameter = lstParameter.SelectedItem.ToString
            intListSourceIndex = 0
            intStoreChartNumber = 1

            ' Walking from the end keeps unvisited indices valid if an inserted item leaves
            ' lstSubsetAll, as the Multiple routines' index retry relies on.
            For i1 = lstSubsetAll.Items.Count - 1 To 0 Step -1
                If lstSubsetAll.Items.Item(i1).ParameterName.ToUpper = (strFindParameter.ToUpper) Then
                    lstSubsetAll.SelectedIndex = i1
                    intListSelectedIndex_SubSetAll = i1
                    intListTargetIndex = intStoreChartNumber
                    ' Charts are numbered 1 to intMaxChartPerPage: with 3 charts and 5 matches,
                    ' matches 1 to 3 go to charts 1 to 3 and matches 4 and 5 take the else branch.
                    If intListTargetIndex < (intMaxChartPerPage + 1) Then
                        InsertToTargetListbox()
                    Else
                        ' Without the continuous flag, overflow matches are skipped and stay in
                        ' lstSubsetAll.
                        If blnGivenContinouly = True Then
                            intListTargetIndex = FindTheFirstSamllerList()
                            InsertToTargetListbox()
                        End If
                    End If
                    ' The counter advances on every match, placed or skipped, so it keeps counting
                    ' matches rather than filled charts.
                    intStoreChartNumber = intStoreChartNumber + 1
                End If
            Next

            AutoSetUpSingleSubsetPerSubChartSortByParameter = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            AutoSetUpSingleSubsetPerSubChartSortByParameter = False
        End Try
    End Function

    ''' <summary>
    ''' Location twin of the parameter routine; it sorts only when the list is currently sorted by
    ''' parameter.
    ''' </summary>
    Private Function AutoSetUpSingleSubsetPerSubChartSortByLocation(ByVal blnGivenContinouly As Boolean) As Boolean
        Dim i1 As Integer
        Dim strFindLocation As String
        Dim intStoreChartNumber As Integer

        Try

            ' The False second argument asks for a location sort, the opposite of the True passed
            ' by the parameter routines.
            If SubsetSortedByParameter Then If SortAndFillSubsetListAll(True, False, False) = False Then Return False

            strFindLocation = lstLocation.SelectedItem.ToString
            intListSourceIndex = 0
            intStoreChartNumber = 1

            For i1 = lstSubsetAll.Items.Count - 1 To 0 Step -1
                If lstSubsetAll.Items.Item(i1).LocationName.ToUpper = (strFindLocation.ToUpper) Then
                    lstSubsetAll.SelectedIndex = i1
                    intListSelectedIndex_SubSetAll = i1
                    intListTargetIndex = intStoreChartNumber
                    If intListTargetIndex < (intMaxChartPerPage + 1) Then
                        InsertToTargetListbox()
                    Else
                        If blnGivenContinouly = True Then
                            intListTargetIndex = FindTheFirstSamllerList()
                            InsertToTargetListbox()
                        End If
                    End If
                    intStoreChartNumber = intStoreChartNumber + 1
                End If
            Next

            AutoSetUpSingleSubsetPerSubChartSortByLocation = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            AutoSetUpSingleSubsetPerSubChartSortByLocation = False
        End Try
    End Function

    ''' <summary>
    ''' Moves the whole contiguous run of subsets for the selected parameter into one chart; it
    ''' depends on the parameter sort so that matching items sit next to each other.
    ''' </summary>
    Private Sub AutoSetUpMultipleSubsetPerSubChartSortByParameter(ByVal intGivenStartChartNumber As Integer)
        Dim i As Integer
        Dim strFindParameter As String
        Dim intStoreLastMatchIndex As Integer
        Dim blnStatus, blnHaveMatchParameter As Boolean

        Try


            ' Without the parameter sort, matches could be scattered and the stop rule below would
            ' end the run early.
            If Not SubsetSortedByParameter Then If SortAndFillSubsetListAll(True, True, False) = False Then Exit Sub

            strFindParameter = lstParameter.SelectedItem.ToString
            intStoreLastMatchIndex = -1 ' mean NO last parameter is matched
            blnStatus = True ' true = searching; false=found all the subset needed
            blnHaveMatchParameter = False ' remember whether got the parameter for this chart

            ' The upper bound is fixed when the loop starts, but lstSubsetAll shrinks as items
            ' move, so i can catch up with the live count.
            For i = 0 To lstSubsetAll.Items.Count - 1
                ' Set by a non-match after the run; the exit happens one pass later.
                If blnStatus = False Then Exit Sub 'found all the subset needed

                ' Stops indexing past the shortened list once the run reaches its end.
                If i = lstSubsetAll.Items.Count Then Exit Sub
                If lstSubsetAll.Items.Item(i).ParameterName.ToUpper = (strFindParameter.ToUpper) Then
                    If blnHaveMatchParameter = False Then intStoreLastMatchIndex = i
                    lstSubsetAll.SelectedIndex = i
                    intListSelectedIndex_SubSetAll = i
                    intListSourceIndex = 0
                    intListTargetIndex = intGivenStartChartNumber
                    InsertToTargetListbox()
                    blnHaveMatchParameter = True
                    ' Undoing the loop step re-tests the same index, which now holds the item that
                    ' followed the moved one.
                    i = i - 1
                Else
                    ' The first non-match after a run of matches marks the run finished;
                    ' non-matches before it are just skipped.
                    If intStoreLastMatchIndex > -1 Then blnStatus = False
                End If
            Next


        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Location twin of the parameter routine, without its Try, so an error here goes to the
    ''' caller.
    ''' </summary>
    Private Sub AutoSetUpMultipleSubsetPerSubChartSortByLocation(ByVal intGivenStartChartNumber As Integer)
        Dim i As Integer
        Dim strFindLocation As String
        Dim intStoreLastMatchIndex As Integer
        Dim blnStatus, blnHaveMatchLocation As Boolean

        ' Nothing selected in lstLocation means nothing to search for.
        If lstLocation.SelectedItem Is Nothing Then Exit Sub

        ' Resorts by location only when the list is currently sorted by parameter.
        If SubsetSortedByParameter Then If SortAndFillSubsetListAll(True, False, False) = False Then Exit Sub

        strFindLocation = lstLocation.SelectedItem.ToString
        intStoreLastMatchIndex = -1 ' mean NO last location is matched
        blnStatus = True ' true = searching; false=found all the location needed
        blnHaveMatchLocation = False ' remember whether got the location for this chart

        For i = 0 To lstSubsetAll.Items.Count - 1
            If blnStatus = False Then Exit Sub 'found all the subset needed

            ' Guards indexing after removals shorten the list below the bound fixed at loop start.
            If i = lstSubsetAll.Items.Count Then Exit Sub
            If lstSubsetAll.Items.Item(i).LocationName.ToUpper = (strFindLocation.ToUpper) Then

                If blnHaveMatchLocation = False Then
                    intStoreLastMatchIndex = i
                End If

                lstSubsetAll.SelectedIndex = i
                intListSelectedIndex_SubSetAll = i
                intListSourceIndex = 0
                intListTargetIndex = intGivenStartChartNumber
                InsertToTargetListbox()
                blnHaveMatchLocation = True
                i = i - 1 ' start from previous subset

            Else
                If intStoreLastMatchIndex > -1 Then blnStatus = False
            End If

        Next

    End Sub


    ''' <summary>
    ''' Double-click refills lstParameter with the full aSubItem_P list, replacing whatever it
    ''' showed.
    ''' </summary>
    Private Sub lblDistinctParameter_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDistinctParameter.DoubleClick
        Dim i As Integer
        Try
            ' With no stored parameters the list is left as it is rather than emptied.
            If aSubItem_P.Count = 0 Then Exit Sub

            lstParameter.SuspendLayout()
            lstParameter.Items.Clear()
            For i = 0 To (aSubItem_P.Count - 1)
                lstParameter.Items.Add(aSubItem_P(i))
            Next
            lstParameter.ResumeLayout()

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Same refill for lstLocation from aSubItem_L, skipped when aSubItem_L is empty.
    ''' </summary>
    Private Sub lblDistinctLocation_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDistinctLocation.DoubleClick
        Dim i As Integer
        Try
            If aSubItem_L.Count = 0 Then Exit Sub

            lstLocation.SuspendLayout()
            lstLocation.Items.Clear()
            For i = 0 To (aSubItem_L.Count - 1)
                lstLocation.Items.Add(aSubItem_L(i))
            Next
            lstLocation.ResumeLayout()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each click resorts lstSubsetAll by the other key, toggling between parameter and location
    ''' order.
    ''' </summary>
    Private Sub lblSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSort.Click
        SortAndFillSubsetListAll(False, Not SubsetSortedByParameter, True)
    End Sub

End Class
End Namespace
