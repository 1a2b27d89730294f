' Lets the user change the shared flag of a whole set of group objects from one checked list. Load
' adds each object in GroupMetaArrayList to the list in order and ticks it from its
' GroupListAsShared value, so list index and object index stay paired. The All, None and Inverse
' buttons change only the ticks, and Refresh resets the ticks from the objects. Closing copies
' each tick back to the object at the same index, but only when UserCanceled is False. Load sets
' that flag to True, and only OK clears it.
Namespace EPIPHINY
Public Class frmEditAllGroupProperties

    ''' <summary>
    ''' Items are accessed late-bound, so each one must expose a GroupListAsShared property that can
    ''' be both read and set.
    ''' </summary>
    Public Property GroupMetaArrayList() As ArrayList = New ArrayList
    Public Property UserCanceled() As Boolean

    Private Sub frmEditAllGroupProperties_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Change Shared values on close
        Try
            Dim intCounter As Integer
            ' A close by the X button or by Cancel leaves the objects unchanged, because the ticks
            ' are never copied back.
            If Me.UserCanceled = True Then Exit Sub
            'Set Group List As Shared
            For intCounter = 0 To chklstShared.Items.Count - 1
                ' This depends on the list box still holding the objects in their original order.
                ' If GroupMetaArrayList has fewer items, the error is shown and the form still
                ' closes.
                GroupMetaArrayList(intCounter).GroupListAsShared = chklstShared.GetItemChecked(intCounter)
            Next intCounter
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmEditAllGroupProperties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim intCounter As Integer
            'Add group labels to checkbox
            For intCounter = 0 To GroupMetaArrayList.Count - 1
                chklstShared.Items.Add(GroupMetaArrayList(intCounter))
                chklstShared.SetItemChecked(intCounter, GroupMetaArrayList(intCounter).GroupListAsShared)
            Next intCounter

            'Assume the user is closing the form by choosing the X button.
            Me.UserCanceled = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCanceled = True
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAll.Click
        Try
            Dim intCounter As Integer
            'Check all checkboxes
            For intCounter = 0 To chklstShared.Items.Count - 1
                chklstShared.SetItemChecked(intCounter, True)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Try
            Dim intCounter As Integer
            'Uncheck all checkboxes
            For intCounter = 0 To chklstShared.Items.Count - 1
                chklstShared.SetItemChecked(intCounter, False)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Try
            Dim intCounter As Integer
            'Inverse all checkboxes
            For intCounter = 0 To chklstShared.Items.Count - 1
                ' Each tick flips on its own, so ticks on, off, on become off, on, off.
                chklstShared.SetItemChecked(intCounter, Not chklstShared.GetItemChecked(intCounter))
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        Try
            Dim intCounter As Integer
            'Manually fresh the data
            For intCounter = 0 To chklstShared.Items.Count - 1
                ' This discards unsaved tick changes, since the objects are updated only when the
                ' form closes after OK.
                chklstShared.SetItemChecked(intCounter, GroupMetaArrayList(intCounter).GroupListAsShared)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
End Namespace
