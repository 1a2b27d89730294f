' Lets the user move items between a pool list box (lstSubsetAll) and the subset list boxes
' lstSubset1 to lstSubset6, by drag and drop or by double-click. A MouseDown handler records the
' list an item comes from in intListSourceIndex and starts a text drag. The target list's DragDrop
' handler sets intListTargetIndex, passes the dragged text to InsertMessage, and then calls
' InsertToTargetListbox to move FindSourceObject. Double-click handlers skip the drag and set both
' indices themselves. Each move depends on these shared index fields being set by the source
' handler before the target handler runs.
Option Explicit On
Imports System.Math
Imports System.StringComparer
Imports System.Runtime.InteropServices
Imports ADODB
Imports ADOX
Imports WindowsFormsIntegration
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting
Imports Obviro_Functions
Imports EltaTix
Imports System.Threading.Thread

Namespace EPIPHINY
Partial Public Class frmGraphView_Normal
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Moves FindSourceObject from the source list into the list numbered by intListTargetIndex,
    ''' where 0 is the pool and 1 to 6 are subsets. The item is added first and RemoveSourceObject
    ''' runs afterwards. Any exception is swallowed, so a failed move leaves both lists as they were
    ''' at the point of failure.
    ''' </summary>
    Private Sub InsertToTargetListbox()
        Try
            ' If source and target were the same list, RemoveSourceObject would remove the item
            ' that had just been added, so the move is skipped.
            If intListTargetIndex = intListSourceIndex Then Return
            Select Case intListTargetIndex
                Case Is = 0
                    ' An item going back to the pool loses its subset position and chart index
                    ' (both -1). It is reinserted at the slot computed from its AbsoulatePosition
                    ' rather than appended at the end.
                    FindSourceObject.RelativePosition = -1
                    FindSourceObject.SubChartIndex = -1
                    lstSubsetAll.Items.Insert(FindOriginalPosition(FindSourceObject.AbsoulatePosition), FindSourceObject)
                    RemoveSourceObject()
                Case Is = 1
                    ' RelativePosition is 1-based and is read before the Add. For example, a list
                    ' that already holds 2 items gives the new item position 3. SubChartIndex is
                    ' 0-based, so list 1 maps to 0.
                    FindSourceObject.RelativePosition = lstSubset1.Items.Count + 1
                    FindSourceObject.SubChartIndex = 0
                    lstSubset1.Items.Add(FindSourceObject)
                    RemoveSourceObject()
                Case Is = 2
                    ' A disabled subset list accepts nothing. In that case RemoveSourceObject is
                    ' not called either, so the item stays where it was.
                    If lstSubset2.Enabled = True Then
                        FindSourceObject.RelativePosition = lstSubset2.Items.Count + 1
                        FindSourceObject.SubChartIndex = 1
                        lstSubset2.Items.Add(FindSourceObject)
                        RemoveSourceObject()
                    End If
                Case Is = 3
                    If lstSubset3.Enabled = True Then
                        FindSourceObject.RelativePosition = lstSubset3.Items.Count + 1
                        FindSourceObject.SubChartIndex = 2
                        lstSubset3.Items.Add(FindSourceObject)
                        RemoveSourceObject()
                    End If
                Case Is = 4
                    If lstSubset4.Enabled = True Then
                        FindSourceObject.RelativePosition = lstSubset4.Items.Count + 1
                        FindSourceObject.SubChartIndex = 3
                        lstSubset4.Items.Add(FindSourceObject)
                        RemoveSourceObject()
                    End If
                Case Is = 5
                    If lstSubset5.Enabled = True Then
                        FindSourceObject.RelativePosition = lstSubset5.Items.Count + 1
                        FindSourceObject.SubChartIndex = 4
                        lstSubset5.Items.Add(FindSourceObject)
                        RemoveSourceObject()
                    End If
                Case Is = 6
                    If lstSubset6.Enabled = True Then
                        FindSourceObject.RelativePosition = lstSubset6.Items.Count + 1
                        FindSourceObject.SubChartIndex = 5
                        lstSubset6.Items.Add(FindSourceObject)
                        RemoveSourceObject()
                    End If
            End Select
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lstSubsets_DragEnter(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DragEventArgs) _
                                    Handles lstSubsetAll.DragEnter, _
                                            lstSubset1.DragEnter, _
                                            lstSubset2.DragEnter, _
                                            lstSubset3.DragEnter, _
                                            lstSubset4.DragEnter, _
                                            lstSubset5.DragEnter, _
                                            lstSubset6.DragEnter

        ' Every list shows the Move cursor. Whether a drop is actually accepted is decided later,
        ' in each DragDrop handler.
        e.Effect = DragDropEffects.Move
    End Sub
    Private Sub lstSubsetAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSubsetAll.MouseDown
        ' The sender is used late-bound as a ListBox. IndexFromPoint returns -1 when the click
        ' lands below the last item, so the last item is selected instead.
        Try : sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then sender.SelectedIndex = sender.Items.Count - 1
        Catch ex As Exception
        End Try

        Try
            If lstSubsetAll.SelectedIndex = -1 OrElse lstSubsetAll.SelectedItems.Count = 0 Then Return
            ' The second click of a double-click starts no drag, so the DoubleClick handler can
            ' run instead.
            If e.Clicks = 2 Then Return

            intListSelectedIndex_SubSetAll = lstSubsetAll.SelectedIndex
            intListSourceIndex = 0

            ' The source index is already recorded before this point, but a right click starts no
            ' drag.
            If e.Button = MouseButtons.Right Then Return
            Dim str1 As String = lstSubsetAll.Items(lstSubsetAll.SelectedIndex).ToString
            ' The drag carries only the item's display text. The drop side receives it as
            ' DataFormats.Text and hands it to InsertMessage.
            lstSubsetAll.DoDragDrop(str1, DragDropEffects.Move)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstSubsetAll_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSubsetAll.DragDrop
        Try
            Dim str1 As String = e.Data.GetData(DataFormats.Text).ToString

            ' Dropping pool items back onto the pool is ignored because the source index is also
            ' 0.
            intListTargetIndex = 0
            If intListTargetIndex = intListSourceIndex Then Return

            InsertMessage(str1, False)
            InsertToTargetListbox()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstSubsetAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubsetAll.DoubleClick
        If lstSubsetAll.SelectedIndex = -1 Or lstSubsetAll.Items.Count = 0 Then Return

        intListSourceIndex = 0
        ' Sends the item to the first empty subset list. If the returned index is beyond the page
        ' limit, for example 5 when intMaxChartPerPage is 4 (since 5 < 5 is false), it falls back
        ' to FindTheFirstSamllerList.
        intListTargetIndex = FindTheFirstEmptyList()
        If intListTargetIndex < intMaxChartPerPage + 1 Then
            InsertToTargetListbox()
        Else
            intListTargetIndex = FindTheFirstSamllerList()
            InsertToTargetListbox()
        End If
    End Sub
    Private Sub lstSubset1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSubset1.MouseDown
        Try : sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then sender.SelectedIndex = sender.Items.Count - 1
            ' The clicked row index is stored on the context menu's Tag, so later menu commands
            ' know which row the menu refers to.
            cmnuMultiplePlotMethod.Tag = sender.SelectedIndex
        Catch ex As Exception
        End Try

        If lstSubset1.SelectedIndex = -1 Then Return
        If e.Clicks = 2 Then Return
        ' The only item in list 1 cannot be dragged away while list 2 still has items. This keeps
        ' the filled subset lists contiguous from list 1 upward.
        If lstSubset1.Items.Count = 1 And lstSubset2.Items.Count > 0 Then Return

        intListSourceIndex = 1
        Try
            ' A right click returns before any drag starts. The row index has already been stored
            ' for the context menu.
            If e.Button = MouseButtons.Right Then
                'contextmenu
                Return
            End If
            Dim str1 As String = lstSubset1.Items(lstSubset1.SelectedIndex).ToString
            lstSubset1.DoDragDrop(str1, DragDropEffects.Move)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstSubset1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSubset1.DragDrop
        Try
            Dim strSource As String = e.Data.GetData(DataFormats.Text).ToString
            ' Dropping onto the same list does nothing. Unlike the pool and lists 2 to 6, list 1
            ' has no further condition on accepting a drop.
            If intListSourceIndex = 1 Then Return
            intListTargetIndex = 1

            InsertMessage(strSource, False)
            InsertToTargetListbox()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub lstSubset1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubset1.DoubleClick
        Try
            If lstSubset1.SelectedIndex = -1 OrElse lstSubset1.Items.Count = 0 Then Return
            ' Sends the item back to the pool, as long as doing so would not empty list 1 while
            ' list 2 still holds items.
            If lstSubset1.Items.Count = 1 And lstSubset2.Items.Count > 0 Then Return

            intListSourceIndex = 1
            intListTargetIndex = 0
            InsertToTargetListbox()
        Catch ex As Exception
        End Try

    End Sub
    Private Sub lstSubset2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSubset2.MouseDown
        Try : sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then sender.SelectedIndex = sender.Items.Count - 1
            cmnuMultiplePlotMethod.Tag = sender.SelectedIndex
        Catch ex As Exception
        End Try

        If lstSubset2.SelectedIndex = -1 Then Return
        If e.Clicks = 2 Then Return
        ' Same contiguity rule as list 1: the last item here stays put while list 3 is non-empty.
        If lstSubset2.Items.Count = 1 And lstSubset3.Items.Count > 0 Then Return

        intListSelectedIndex_SubSet2 = lstSubset2.SelectedIndex
        intListSourceIndex = 2
        Try
            If e.Button = MouseButtons.Right Then Return
            Dim str1 As String = lstSubset2.Items(lstSubset2.SelectedIndex).ToString
            lstSubset2.DoDragDrop(str1, DragDropEffects.Move)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstSubset2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSubset2.DragDrop
        ' Drags that carry no text, such as files from outside the form, are ignored before any
        ' shared state changes.
        If Not e.Data.GetDataPresent(DataFormats.Text) Then Return
        Dim strSource As String = e.Data.GetData(DataFormats.Text).ToString
        ' List 2 only accepts a drop when list 1 already has items, so subsets fill in order. The
        ' drop must also come from another list and pass CanAccept(2).
        If lstSubset1.Items.Count = 0 Or intListSourceIndex = 2 Or CanAccept(2) = False Then Return
        intListTargetIndex = 2
        InsertMessage(strSource, False)
        InsertToTargetListbox()

    End Sub
    Private Sub lstSubset2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubset2.DoubleClick
        If lstSubset2.SelectedIndex = -1 Or lstSubset2.Items.Count = 0 Then Return
        ' A double-click returns the item to the pool under the same rule that list 3 must be
        ' empty if this is the last item.
        If lstSubset2.Items.Count = 1 And lstSubset3.Items.Count > 0 Then Return
        intListSelectedIndex_SubSet2 = lstSubset2.SelectedIndex
        intListSourceIndex = 2
        intListTargetIndex = 0
        InsertToTargetListbox()
    End Sub
    Private Sub lstSubset3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSubset3.MouseDown
        Try : sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then sender.SelectedIndex = sender.Items.Count - 1
            cmnuMultiplePlotMethod.Tag = sender.SelectedIndex
        Catch ex As Exception
        End Try

        If lstSubset3.SelectedIndex = -1 Then Return
        If e.Clicks = 2 Then Return
        ' The last item in list 3 cannot leave while list 4 has items. This follows the same
        ' pattern as lists 1 and 2.
        If lstSubset3.Items.Count = 1 And lstSubset4.Items.Count > 0 Then Return

        intListSelectedIndex_SubSet3 = lstSubset3.SelectedIndex
        intListSourceIndex = 3

        Try
            If e.Button = MouseButtons.Right Then Return
            Dim str1 As String = lstSubset3.Items(lstSubset3.SelectedIndex).ToString
            lstSubset3.DoDragDrop(str1, DragDropEffects.Move)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub lstSubset3_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSubset3.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.Text) Then Return
        Dim strSource As String = e.Data.GetData(DataFormats.Text).ToString
        ' List 3 requires a non-empty list 2, a drop from a different list, and approval from
        ' CanAccept(3).
        If lstSubset2.Items.Count = 0 Or intListSourceIndex = 3 Or CanAccept(3) = False Then Return
        intListTargetIndex = 3
        InsertMessage(strSource, False)
        InsertToTargetListbox()

    End Sub
    Private Sub lstSubset3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSubset3.DoubleClick
        If lstSubset3.SelectedIndex = -1 Or lstSubset3.Items.Count = 0 Then Return
        ' A double-click moves the selected item back to the pool, with the same guard against
        ' leaving a gap before list 4.
        If lstSubset3.Items.Count = 1 And lstSubset4.Items.Count > 0 Then Return
        intListSelectedIndex_SubSet3 = lstSubset3.SelectedIndex
        intListSourceIndex = 3
        intListTargetIndex = 0
        InsertToTargetListbox()
    End Sub
End Class
End Namespace
