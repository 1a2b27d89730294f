' Dialog that lets the user pick an ordered subset of fields. The caller fills AllFieldArrayList
' before showing it, and Load copies those entries into the left list (lstAll). Double-clicks or
' drag-and-drop then move entries between lstAll and the right list (lstSelected), and two links
' reset everything to one side. On a non-cancelled close, FinalInputCheck rewrites
' AllFieldArrayList with the right list's items in order, so the caller reads the result from that
' same property. UserRequestCancel tells the caller whether to ignore that result.
Option Compare Text

Imports System.Windows.Forms


Public Class frmFieldUpdates
    '--- a list used for current lists
    Private m_aFieldArrayList As New ArrayList
    ''' <summary>
    ''' Holds the list given at load time; the two reset links rebuild both list boxes from it.
    ''' </summary>
    Private m_aFieldArrayListBackup As New ArrayList
    ''' <summary>
    ''' True when the caller should discard the selection: it is set by Cancel, or by answering Yes
    ''' to the quit prompt after a failed check.
    ''' </summary>
    Private m_blnUserCancel As Boolean
    ''' <summary>
    ''' The list box a drag started from; the drop handlers compare against it so that dropping an
    ''' item back onto its own list does nothing. It is not cleared after a drag ends.
    ''' </summary>
    Private m_objDragSource As Object

    Public Property AllFieldArrayList() As ArrayList
        Get
            Return m_aFieldArrayList
        End Get
        Set(ByVal value As ArrayList)
            m_aFieldArrayList = value
        End Set
    End Property

    Public Property BackUpAllFieldArrayList() As ArrayList
        Get
            Return m_aFieldArrayListBackup
        End Get
        Set(ByVal value As ArrayList)
            m_aFieldArrayListBackup = value
        End Set
    End Property

    Public Property UserRequestCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

#Region "button handlers"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserRequestCancel = True
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserRequestCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs for every close, including the title-bar button, where UserRequestCancel keeps whatever
    ''' value it already had. A cancelled close skips validation, and a passing check lets the form
    ''' close with the result stored. A failing check asks the user: No keeps the dialog open
    ''' through e.Cancel, and Yes lets it close flagged as cancelled.
    ''' </summary>
    Private Sub frmFieldUpdates_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If UserRequestCancel Then Return
        If FinalInputCheck() Then Return

        Dim nRet As DialogResult = MessageBox.Show _
            ("Updating columns setup is not right, quit now?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If nRet = Windows.Forms.DialogResult.No Then
            e.Cancel = True
        Else
            UserRequestCancel = True
        End If
    End Sub
#End Region

    Private Sub frmFieldUpdates_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Reset so that a reused form instance does not report an earlier cancel.
            UserRequestCancel = False

            ' Nothing or an empty list leaves nothing to choose from, so the form closes straight
            ' away.
            If AllFieldArrayList Is Nothing OrElse AllFieldArrayList.Count = 0 Then
                MessageBox.Show("Invalid input.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Return
            End If

            ' Suspending layout while adding items avoids repeated re-layout as each entry is
            ' added.
            Me.SuspendLayout()

            ' Kept so the reset links can repopulate the lists later.
            BackUpAllFieldArrayList = AllFieldArrayList

            Dim i As Integer
            '--- load up the All Field list box
            For i = 0 To AllFieldArrayList.Count - 1
                lstAll.Items.Add(AllFieldArrayList.Item(i))
            Next

            Me.ResumeLayout()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Drag/Drop and DoubleClicked handling"
    Private Sub lstAll_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAll.DoubleClick
        If lstAll.Items.Count = 0 Then
            '--- do nothing
        Else
            If lstAll.SelectedIndex = -1 Then
                '--- do nothing
            Else
                '--- now push this across
                AddItemToSelectionList()
            End If
        End If
    End Sub

    Private Sub lstAll_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstAll.DragDrop
        '--- pushing it from selected to all
        If m_objDragSource Is lstAll Then Return
        RemoveItemBackToAllList()
    End Sub

    Private Sub lstAll_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstAll.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Starts a drag of the selected left-list item on a single click only. The second click of a
    ''' double-click returns early, so lstAll_DoubleClick performs the move instead.
    ''' </summary>
    Private Sub lstAll_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lstAll.MouseDown
        Dim strValue As Object

        If lstAll.SelectedIndex = -1 Then
            '--- do nothing
            Return
        End If

        If lstAll.Items.Count = 0 Then
            '--- do nothing
            Return
        End If

        If e.Clicks = 2 Then
            '--- double click ... the _DoubleClick will handle this, no action here
            Return
        End If

        Try
            strValue = lstAll.Items(lstAll.SelectedIndex)
            m_objDragSource = lstAll
            ' DoDragDrop blocks until the drop finishes, so the drop handler's move has already
            ' happened when this call returns.
            lstAll.DoDragDrop(strValue, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstSelected_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelected.DoubleClick
        If lstSelected.Items.Count = 0 Then
            '--- do nothing
        Else
            If lstSelected.SelectedIndex = -1 Then
                '--- do nothing
            Else
                '--- now push this across
                RemoveItemBackToAllList()
            End If
        End If
    End Sub

    Private Sub lstSelected_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSelected.DragDrop
        '--- pushing it from all to selected list
        If m_objDragSource Is lstSelected Then Return
        AddItemToSelectionList()
    End Sub

    Private Sub lstSelected_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstSelected.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Mirror of lstAll_MouseDown for the right-hand list.
    ''' </summary>
    Private Sub lstSelected_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSelected.MouseDown
        Dim strValue As Object

        If lstSelected.SelectedIndex = -1 Then
            '--- do nothing
            Return
        End If

        If lstSelected.Items.Count = 0 Then
            '--- do nothing
            Return
        End If

        If e.Clicks = 2 Then
            '--- double click ... the _DoubleClick will handle this, no action here
            Return
        End If

        Try
            strValue = lstSelected.Items(lstSelected.SelectedIndex)
            m_objDragSource = lstSelected
            lstSelected.DoDragDrop(strValue, DragDropEffects.Move)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Moves the selected left-list item to the end of the right list, so the order of picking
    ''' becomes the output order. Example: lstAll [A,B,C] with B selected gives lstSelected [...,B]
    ''' and lstAll [A,C].
    ''' </summary>
    Private Sub AddItemToSelectionList()
        Try

            '--- pushing it from all to selected list
            If lstAll.SelectedIndex = -1 Then Return

            ' Add comes before RemoveAt because removing first would change SelectedIndex and the
            ' item would be lost.
            lstSelected.Items.Add(lstAll.Items(lstAll.SelectedIndex))
            lstAll.Items.RemoveAt(lstAll.SelectedIndex)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RemoveItemBackToAllList()
        Try
            '--- pushing it from selected to all
            If lstSelected.SelectedIndex = -1 Then Return

            ' Returned items go to the top of the left list, not back to their original position.
            lstAll.Items.Insert(0, lstSelected.Items(lstSelected.SelectedIndex))
            lstSelected.Items.RemoveAt(lstSelected.SelectedIndex)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "all/selected lists' resetting handling"
    ''' <summary>
    ''' Resets to every field selected, in the original order, leaving the left list empty.
    ''' </summary>
    Private Sub lnkAllFields_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAllFields.LinkClicked
        Try
            Dim i As Integer

            Me.SuspendLayout()

            lstAll.Items.Clear()
            lstSelected.Items.Clear()

            For i = 0 To BackUpAllFieldArrayList.Count - 1
                lstSelected.Items.Add(BackUpAllFieldArrayList.Item(i))
            Next
        Catch ex As Exception
        Finally
            ' Finally keeps ResumeLayout paired with SuspendLayout even if filling fails;
            ' exceptions are otherwise ignored.
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Resets to nothing selected, with all original fields back in the left list.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Try
            Dim i As Integer

            Me.SuspendLayout()

            lstAll.Items.Clear()
            lstSelected.Items.Clear()

            For i = 0 To BackUpAllFieldArrayList.Count - 1
                lstAll.Items.Add(BackUpAllFieldArrayList.Item(i))
            Next
        Catch ex As Exception
        Finally
            Me.ResumeLayout()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns False when nothing is selected, which FormClosing turns into the quit prompt.
    ''' Otherwise it replaces AllFieldArrayList's contents with the right list's items in display
    ''' order and returns True. An exception also yields False, after a message is shown.
    ''' </summary>
    Private Function FinalInputCheck() As Boolean
        Try
            '---- final input check
            If lstSelected.Items.Count = 0 Then
                MessageBox.Show("Selection is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' Cleared in place rather than replaced, so any reference the caller holds to this
            ' ArrayList sees the new contents.
            AllFieldArrayList.Clear()
            Dim i As Integer

            For i = 0 To lstSelected.Items.Count - 1
                AllFieldArrayList.Add(lstSelected.Items(i))
            Next

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
End Class
