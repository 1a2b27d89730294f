' Lets the user split the caller's ArrayList of clsValidValueList items into two groups, using
' three list boxes: All for unassigned items, Group 1 and Group 2. Load places each item by its
' FieldFlag and FieldCategory. Moves by context menu, double-click or drag all go through
' SendSelectedItem, which puts a relabelled copy into the target list in ascending FieldDataFormat
' order. When the form closes without Cancel, GroupValidatoin either keeps the dialog open or the
' placement is written back onto the caller's items, matched by FieldDataFormat. The caller reads
' UserCanceled afterwards to learn which outcome happened.
Imports EltaTix

Namespace EPIPHINY
Public Class frmTrendsAnalysisSetDateGroup

    ''' <summary>
    ''' Defaults to False, so closing the form any way other than the Cancel button runs validation
    ''' and the write-back in FormClosing.
    ''' </summary>
    Private m_blnUserCanceled As Boolean
    ''' <summary>
    ''' The property returns and accepts this same ArrayList reference, so FormClosing changes the
    ''' caller's elements in place. Its elements are used late-bound as clsValidValueList.
    ''' </summary>
    Private m_aAllVVL As ArrayList = New ArrayList
    ''' <summary>
    ''' Inclusive bounds on the size of the larger of the two groups, enforced in GroupValidatoin.
    ''' </summary>
    Private Const MAXNUMBER As Integer = 10
    Private Const MINNUMBER As Integer = 3
    ''' <summary>
    ''' Records which list a drag started from: 0 for All, 1 for Group 1, 2 for Group 2. Each
    ''' MouseDown sets it and the DragDrop handlers read it. The drop handlers take the item from
    ''' that list's current selection, not from the dragged string.
    ''' </summary>
    Private intListSourceIndex As Integer = 0


    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCanceled = Value
        End Set
    End Property

    Public Property UserPredefinedValidValueListCollection() As ArrayList
        Get
            Return m_aAllVVL
        End Get
        Set(ByVal Value As ArrayList)
            m_aAllVVL = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' With the flag cleared, FormClosing validates, and a failed check cancels the close so
        ' the dialog stays open.
        UserCanceled = False
        Me.Close()

    End Sub

    Private Sub ctnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctnCancel.Click

        ' Set before Close so that FormClosing skips both validation and write-back.
        UserCanceled = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Writes the list placement back into the collection only when the dialog is not canceled.
    ''' Moves between lists change only the listed copies, so Cancel leaves those moves unsaved.
    ''' Reset and Default Set also change only the listed copies, so Cancel leaves them unsaved.
    ''' </summary>
    Private Sub frmTrendsAnalysisSetDateGroup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim i, j As Integer

            ' A canceled close leaves e.Cancel untouched, so the form always closes in that case.
            If Me.UserCanceled Then Exit Sub

            'validate group 
            If Not GroupValidatoin() Then
                ' Keeps the form open; GroupValidatoin has already shown the reason.
                e.Cancel = True
                Exit Sub
            End If

            ' set group category
            For i = 0 To lstGroup1.Items.Count - 1
                For j = 0 To UserPredefinedValidValueListCollection.Count - 1
                    If lstGroup1.Items(i).FieldDataFormat = UserPredefinedValidValueListCollection(j).FieldDataFormat Then
                        UserPredefinedValidValueListCollection(j).FieldFlag = True
                        UserPredefinedValidValueListCollection(j).FieldCategory = "1"
                        Exit For
                    End If
                Next j
            Next i
            For i = 0 To lstGroup2.Items.Count - 1
                For j = 0 To UserPredefinedValidValueListCollection.Count - 1
                    If lstGroup2.Items(i).FieldDataFormat = UserPredefinedValidValueListCollection(j).FieldDataFormat Then
                        UserPredefinedValidValueListCollection(j).FieldFlag = True
                        UserPredefinedValidValueListCollection(j).FieldCategory = "2"
                        Exit For
                    End If
                Next j
            Next i
            ' All is processed last, so a FieldDataFormat found both in a group and in All leaves
            ' its collection element unassigned.
            For i = 0 To lstAll.Items.Count - 1
                For j = 0 To UserPredefinedValidValueListCollection.Count - 1
                    If lstAll.Items(i).FieldDataFormat = UserPredefinedValidValueListCollection(j).FieldDataFormat Then
                        UserPredefinedValidValueListCollection(j).FieldFlag = False
                        UserPredefinedValidValueListCollection(j).FieldCategory = ""
                        Exit For
                    End If
                Next j
            Next i

        Catch ex As Exception
            ' Err carries the caught exception's message and number.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub frmTrendsAnalysisSetDateGroup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim clsValidValue As New clsValidValueList
            Dim i As Integer

            ' A collection of zero or one item leaves all three lists empty, so OK then fails the
            ' Group 1 check until Cancel is used.
            If Me.UserPredefinedValidValueListCollection Is Nothing OrElse Me.UserPredefinedValidValueListCollection.Count <= 1 Then Exit Sub

            ' Items are listed as the caller's own objects, in collection order. Any flagged item
            ' whose category is not "1" goes to Group 2. GroupValidatoin expects each group to be
            ' ascending by FieldDataFormat, which holds here only if the collection is already in
            ' that order.
            For i = 0 To UserPredefinedValidValueListCollection.Count - 1
                If UserPredefinedValidValueListCollection(i).FieldFlag = False Then
                    lstAll.Items.Add(UserPredefinedValidValueListCollection(i))
                Else
                    If UserPredefinedValidValueListCollection(i).FieldCategory = "1" Then
                        lstGroup1.Items.Add(UserPredefinedValidValueListCollection(i))
                    Else
                        lstGroup2.Items.Add(UserPredefinedValidValueListCollection(i))
                    End If
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only if both groups are non-empty, the larger group holds 3 to 10 items, and
    ''' the two groups' ranges do not overlap. Any exception counts as a failure.
    ''' </summary>
    Private Function GroupValidatoin() As Boolean
        Dim intMin1, intMax1, intMin2, intMax2 As Integer
        Dim intG1Num, intG2Num As Integer

        Try
            ' The empty checks come first so the Items(0) reads below always find an element.
            If lstGroup1.Items.Count = 0 Then
                MessageBox.Show("Group 1 is empty.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If lstGroup2.Items.Count = 0 Then
                MessageBox.Show("Group 2 is empty.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            intG1Num = lstGroup1.Items.Count
            intG2Num = lstGroup2.Items.Count

            ' Only the larger group is bounded. Sizes 2 and 4 pass because 4 lies within 3 to 10,
            ' while sizes 2 and 2, or 2 and 11, fail. The smaller group may hold a single item.
            If (Math.Max(intG1Num, intG2Num) > MAXNUMBER) Or (Math.Max(intG1Num, intG2Num) < MINNUMBER) Then
                MessageBox.Show("The maximum number of a group is out of the range (3~10).", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' The first and last items stand for each group's minimum and maximum, so this relies
            ' on ascending FieldDataFormat order, as SendSelectedItem keeps it. The values are
            ' converted to Integer on assignment.
            intMin1 = lstGroup1.Items(0).FieldDataFormat
            intMax1 = lstGroup1.Items(lstGroup1.Items.Count - 1).FieldDataFormat
            intMin2 = lstGroup2.Items(0).FieldDataFormat
            intMax2 = lstGroup2.Items(lstGroup2.Items.Count - 1).FieldDataFormat

            ' Rejects Group 1's lowest value falling inside Group 2's range. For example, G1 4..9
            ' with G2 2..5 fails because 4 lies in 2..5.
            If intMin1 >= intMin2 AndAlso intMin1 <= intMax2 Then
                MessageBox.Show("The two groups are overlapped.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Catches Group 1's top value reaching into Group 2. For example, G1 1..5 with G2 3..8
            ' passes the previous check but fails here because 5 lies in 3..8.
            If intMax1 >= intMin2 AndAlso intMax1 <= intMax2 Then
                MessageBox.Show("The two groups are overlapped.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Group 2 lying wholly inside Group 1's range is rejected as well.
            If intMin2 >= intMin1 AndAlso intMin2 <= intMax1 Then
                MessageBox.Show("The two groups are overlapped.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' All comparisons are inclusive, so ranges that share an endpoint fail: G1 1..3 with
            ' G2 3..6 is stopped by the second check. Disjoint ranges in either order, such as G1
            ' 7..9 with G2 1..4, reach this line.
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Splits the collection in its own order into a first half for Group 1 and the rest for Group
    ''' 2, leaving All empty.
    ''' </summary>
    Private Sub cmnuDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDefault.Click
        Dim i, intMidle As Integer
        Dim objItem As clsValidValueList
        Try
            lstGroup1.Items.Clear()
            lstGroup2.Items.Clear()
            lstAll.Items.Clear()

            ' CInt rounds halves to even. With 5 items, 2.5 becomes 2, so Group 1 gets 2 and Group
            ' 2 gets 3. With 7 items, 3.5 becomes 4, so Group 1 gets 4. With 1 item, 0.5 becomes 0
            ' and Group 1 stays empty.
            intMidle = CInt(UserPredefinedValidValueListCollection.Count / 2)

            ' The split follows collection order, not FieldDataFormat order, so the lists are
            ' ascending only if the collection already is.
            For i = 0 To intMidle - 1
                objItem = New clsValidValueList
                objItem.CopyFrom(UserPredefinedValidValueListCollection(i))
                objItem.FieldFlag = True
                objItem.FieldCategory = "1"
                lstGroup1.Items.Add(objItem)
            Next i

            For i = intMidle To UserPredefinedValidValueListCollection.Count - 1
                objItem = New clsValidValueList
                objItem.CopyFrom(UserPredefinedValidValueListCollection(i))
                objItem.FieldFlag = True
                objItem.FieldCategory = "2"
                lstGroup2.Items.Add(objItem)
            Next i
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns every sample to "All" as a copy with its flag and category cleared.
    ''' </summary>
    Private Sub cmnuReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuReset.Click
        Dim i As Integer
        Dim objItem As clsValidValueList

        Try
            lstGroup1.Items.Clear()
            lstGroup2.Items.Clear()
            lstAll.Items.Clear()

            ' The copies keep the collection's order, so All stays ascending only if the
            ' collection already is.
            For i = 0 To UserPredefinedValidValueListCollection.Count - 1
                objItem = New clsValidValueList
                objItem.CopyFrom(UserPredefinedValidValueListCollection(i))
                objItem.FieldFlag = False
                objItem.FieldCategory = ""
                lstAll.Items.Add(objItem)
            Next i

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Acts on lstAll's current selection; MouseDown on that list selects the item under the
    ''' pointer, right-clicks included.
    ''' </summary>
    Private Sub cmnuSendToGroup1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSendToGroup1.Click
        Try
            If (lstAll.SelectedIndex = -1) OrElse (lstAll.Items.Count = 0) Then
                Exit Sub
            End If

            SendSelectedItem(lstAll, lstGroup1, lstAll.Items(lstAll.SelectedIndex), lstAll.SelectedIndex, 1)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub cmnuSendToGroup2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSendToGroup2.Click
        Try
            If (lstAll.SelectedIndex = -1) OrElse (lstAll.Items.Count = 0) Then
                Exit Sub
            End If

            SendSelectedItem(lstAll, lstGroup2, lstAll.Items(lstAll.SelectedIndex), lstAll.SelectedIndex, 2)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Moves one item between lists by removing it from lstForm and placing a relabelled copy in
    ''' lstTo. intGivenSelectedIndex must be the item's index in lstForm. A target of 1 or 2 marks
    ''' the copy as that group; any other value, 0 in every caller, marks it unassigned.
    ''' </summary>
    Private Sub SendSelectedItem(ByRef lstForm As ListBox, ByRef lstTo As ListBox, ByVal objGivenObject As clsValidValueList, _
                                ByVal intGivenSelectedIndex As Integer, ByVal intGivenListboxIndexTo As Integer)
        Dim objValidValueItem As clsValidValueList
        Dim blnCurrentlyInserted As Boolean
        Dim j As Integer

        Try
            objValidValueItem = New clsValidValueList
            ' Working on a copy leaves the listed object itself unchanged; the caller's element is
            ' updated only by the write-back in FormClosing.
            objValidValueItem.CopyFrom(objGivenObject)

            If intGivenListboxIndexTo = 1 Then
                objValidValueItem.FieldCategory = "1"
                objValidValueItem.FieldFlag = True
            ElseIf intGivenListboxIndexTo = 2 Then
                objValidValueItem.FieldCategory = "2"
                objValidValueItem.FieldFlag = True
            Else
                objValidValueItem.FieldCategory = ""
                objValidValueItem.FieldFlag = False
            End If

            ' Keeps a selection after removal so repeated menu moves can walk the list. A lone
            ' item leaves nothing selected, and removing the last item selects the new last one.
            ' Otherwise the item that slid into the removed slot is selected; removing index 1 of
            ' 4 selects the former index 2.
            If lstForm.Items.Count = 1 Then
                lstForm.Items.RemoveAt(intGivenSelectedIndex)
                lstForm.SelectedIndex = -1
            ElseIf intGivenSelectedIndex = lstForm.Items.Count - 1 Then
                lstForm.Items.RemoveAt(intGivenSelectedIndex)
                lstForm.SelectedIndex = intGivenSelectedIndex - 1
            Else
                lstForm.Items.RemoveAt(intGivenSelectedIndex)
                lstForm.SelectedIndex = intGivenSelectedIndex
            End If

            If lstTo.Items.Count = 0 Then
                lstTo.Items.Add(objValidValueItem)
            Else
                blnCurrentlyInserted = False

                ' Inserts before the first item with a larger FieldDataFormat, keeping the target
                ' ascending; an equal value goes after the existing ones. For example, target
                ' 2,4,7 receiving 5 stops at j=2 and becomes 2,4,5,7. Receiving 9 finds no larger
                ' item, so it is appended.
                For j = 0 To lstTo.Items.Count - 1
                    If CInt(objValidValueItem.FieldDataFormat) < CInt(lstTo.Items(j).FieldDataFormat) Then
                        lstTo.Items.Insert(j, objValidValueItem)
                        blnCurrentlyInserted = True
                        Exit For
                    End If
                Next j

                If Not blnCurrentlyInserted Then lstTo.Items.Add(objValidValueItem)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A double-click returns the selected Group 1 item to All. MouseDown returns early on the
    ''' second click so no drag starts.
    ''' </summary>
    Private Sub lstGroup1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGroup1.DoubleClick
        Try
            If (lstGroup1.SelectedIndex = -1) OrElse (lstGroup1.Items.Count = 0) Then
                Exit Sub
            End If

            SendSelectedItem(lstGroup1, lstAll, lstGroup1.Items(lstGroup1.SelectedIndex), lstGroup1.SelectedIndex, 0)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstGroup2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGroup2.DoubleClick
        Try
            If (lstGroup2.SelectedIndex = -1) OrElse (lstGroup2.Items.Count = 0) Then
                Exit Sub
            End If

            SendSelectedItem(lstGroup2, lstAll, lstGroup2.Items(lstGroup2.SelectedIndex), lstGroup2.SelectedIndex, 0)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected Group 1 item into Group 2 at its sorted position.
    ''' </summary>
    Private Sub cmnuSendItemToG2FromG1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSendItemToG2FromG1.Click
        Try
            If (lstGroup1.SelectedIndex = -1) OrElse (lstGroup1.Items.Count = 0) Then
                Exit Sub
            End If

            SendSelectedItem(lstGroup1, lstGroup2, lstGroup1.Items(lstGroup1.SelectedIndex), lstGroup1.SelectedIndex, 2)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the selected Group 1 item to All; cmnuSendItemToAll2 does the same for Group 2.
    ''' </summary>
    Private Sub cmnuSendItemToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSendItemToAll.Click
        Try
            If (lstGroup1.SelectedIndex = -1) OrElse (lstGroup1.Items.Count = 0) Then
                Exit Sub
            End If

            SendSelectedItem(lstGroup1, lstAll, lstGroup1.Items(lstGroup1.SelectedIndex), lstGroup1.SelectedIndex, 0)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuSendItemToAll2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSendItemToAll2.Click
        Try
            If (lstGroup2.SelectedIndex = -1) OrElse (lstGroup2.Items.Count = 0) Then
                Exit Sub
            End If

            SendSelectedItem(lstGroup2, lstAll, lstGroup2.Items(lstGroup2.SelectedIndex), lstGroup2.SelectedIndex, 0)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected Group 2 item into Group 1 at its sorted position.
    ''' </summary>
    Private Sub cmnuSendItemToG1FromG2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSendItemToG1FromG2.Click
        Try
            If (lstGroup2.SelectedIndex = -1) OrElse (lstGroup2.Items.Count = 0) Then
                Exit Sub
            End If

            SendSelectedItem(lstGroup2, lstGroup1, lstGroup2.Items(lstGroup2.SelectedIndex), lstGroup2.SelectedIndex, 1)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects the item under the pointer, then starts a drag of it unless the press is a
    ''' double-click or a right-click.
    ''' </summary>
    Private Sub lstGroup1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstGroup1.MouseDown

        Try
            ' sender is used late-bound as the ListBox. Pressing below the last item selects the
            ' last item, and any failure in this block is ignored.
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch
        End Try

        If lstGroup1.Items.Count = 0 Then Exit Sub
        If lstGroup1.SelectedIndex = -1 Then Exit Sub
        ' Leaving on the second click lets the DoubleClick handler move the item instead.
        If e.Clicks = 2 Then Exit Sub

        ' Recorded before the right-button test, so a right-click also sets it. The menu commands
        ' read SelectedIndex instead, so only drops use this value.
        Me.intListSourceIndex = 1
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Exit Sub
            End If

            Dim sSource As String = ""
            sSource = lstGroup1.Items(lstGroup1.SelectedIndex).ToString
            ' DoDragDrop returns only when the drag ends. The string payload goes unused, because
            ' the drop handlers read the recorded source list's selection.
            lstGroup1.DoDragDrop(sSource, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstGroup1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstGroup1.DragDrop
        Try
            ' A drop back onto the list it came from does nothing.
            If intListSourceIndex = 1 Then
                Exit Sub
            ElseIf intListSourceIndex = 0 Then
                If lstAll.SelectedIndex <> -1 Then
                    SendSelectedItem(lstAll, lstGroup1, lstAll.Items(lstAll.SelectedIndex), lstAll.SelectedIndex, 1)
                End If
            ElseIf intListSourceIndex = 2 Then       'lstGroup2
                If lstGroup2.SelectedIndex <> -1 Then
                    SendSelectedItem(lstGroup2, lstGroup1, lstGroup2.Items(lstGroup2.SelectedIndex), lstGroup2.SelectedIndex, 1)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstGroup1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstGroup1.DragEnter
        ' Any dragged data is accepted as a move; DragDrop then acts on whatever source the last
        ' MouseDown recorded.
        e.Effect = DragDropEffects.Move
    End Sub

    Private Sub lstGroup2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstGroup2.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1

            End If
        Catch
        End Try

        ' An empty list leaves SelectedIndex at -1, so this test also covers an empty Group 2.
        If lstGroup2.SelectedIndex = -1 Then Exit Sub
        If e.Clicks = 2 Then Exit Sub

        Me.intListSourceIndex = 2
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Exit Sub
            End If

            Dim sSource As String = ""
            sSource = lstGroup2.Items(lstGroup2.SelectedIndex).ToString
            lstGroup2.DoDragDrop(sSource, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Accepts items dragged from All or Group 1; a drop from Group 2 itself is ignored.
    ''' </summary>
    Private Sub lstGroup2_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstGroup2.DragDrop
        Try
            If intListSourceIndex = 1 Then
                If lstGroup1.SelectedIndex <> -1 Then
                    SendSelectedItem(lstGroup1, lstGroup2, lstGroup1.Items(lstGroup1.SelectedIndex), lstGroup1.SelectedIndex, 2)
                End If
            ElseIf intListSourceIndex = 0 Then
                If lstAll.SelectedIndex <> -1 Then
                    SendSelectedItem(lstAll, lstGroup2, lstAll.Items(lstAll.SelectedIndex), lstAll.SelectedIndex, 2)
                End If
            ElseIf intListSourceIndex = 2 Then
                Exit Sub
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstGroup2_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstGroup2.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Starts drags from All the same way the group lists do, recording 0 as the source.
    ''' </summary>
    Private Sub lstAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAll.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1

            End If
        Catch
        End Try

        If lstAll.Items.Count = 0 Then Exit Sub
        If lstAll.SelectedIndex = -1 Then Exit Sub
        If e.Clicks = 2 Then Exit Sub

        Me.intListSourceIndex = 0
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                Exit Sub
            End If

            Dim sSource As String
            sSource = lstAll.Items(lstAll.SelectedIndex).ToString
            lstAll.DoDragDrop(sSource, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns an item dragged from either group to All with its flag and category cleared.
    ''' </summary>
    Private Sub lstAll_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstAll.DragDrop
        Try
            If intListSourceIndex = 1 Then             'lstGroup1
                If lstGroup1.SelectedIndex <> -1 Then
                    SendSelectedItem(lstGroup1, lstAll, lstGroup1.Items(lstGroup1.SelectedIndex), lstGroup1.SelectedIndex, 0)
                End If
            ElseIf intListSourceIndex = 0 Then
                Exit Sub
            ElseIf intListSourceIndex = 2 Then       'lstGroup2
                If lstGroup2.SelectedIndex <> -1 Then
                    SendSelectedItem(lstGroup2, lstAll, lstGroup2.Items(lstGroup2.SelectedIndex), lstGroup2.SelectedIndex, 0)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Any dragged data is accepted as a move, as for the group lists.
    ''' </summary>
    Private Sub lstAll_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstAll.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

End Class
End Namespace
