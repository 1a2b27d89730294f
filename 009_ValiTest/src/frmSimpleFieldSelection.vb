''' <summary>
''' Lets the user pick a subset of a caller-supplied list of items in a checked list box, and hands
''' the choice back through that same list. The caller fills FieldsArrayList before showing the
''' form. Load then copies each entry into the box with every item checked. On closing, unless
''' UserCanceled is set, the list is cleared and refilled in box order with the items that are not
''' unchecked. UserCanceled tells the caller whether the list was left untouched.
''' </summary>
Public Class frmSimpleFieldSelection

    Private m_aFieldList As New ArrayList
    Private m_blnUserCancel As Boolean = False
    Public Property FieldsArrayList() As ArrayList
        Get
            Return Me.m_aFieldList
        End Get
        Set(ByVal value As ArrayList)
            Me.m_aFieldList = value
        End Set
    End Property
    Public Property UserCanceled() As Boolean
        Get
            Return Me.m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            Me.m_blnUserCancel = value
        End Set
    End Property

    Private Sub frmSimpleFieldSelection_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Cancel, an empty input list or a failed load all leave UserCanceled True, so the
            ' list keeps its original contents. Closing from the window frame leaves it False, and
            ' that commits the checks just as OK does.
            If Me.UserCanceled = True Then Exit Sub

            ' The property holds the caller's own ArrayList reference, so clearing and refilling
            ' it here changes the caller's list in place.
            Me.FieldsArrayList.Clear()
            Dim iCnt As Integer
            For iCnt = 0 To Me.chklistAllFileds.Items.Count - 1
                If Not Me.chklistAllFileds.GetItemCheckState(iCnt) = CheckState.Unchecked Then
                    Me.FieldsArrayList.Add(Me.chklistAllFileds.Items.Item(iCnt))
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub frmSimpleFieldSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' This is set first so that any early close below reports a cancel to the caller. It
            ' is reset to False only after the box is filled.
            Me.UserCanceled = True
            If Me.FieldsArrayList.Count = 0 Then
                MessageBox.Show("Invalid input", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If
            Me.chklistAllFileds.SuspendLayout()
            Dim iCnt As Integer
            For iCnt = 0 To Me.FieldsArrayList.Count - 1
                Me.chklistAllFileds.Items.Add(Me.FieldsArrayList(iCnt))
                ' Every field starts selected, so closing without changes returns the full list.
                Me.chklistAllFileds.SetItemChecked(iCnt, True)
            Next
            Me.chklistAllFileds.ResumeLayout()
            Me.UserCanceled = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCanceled = True
        Me.Close()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim iCnt As Integer
        For iCnt = 0 To Me.chklistAllFileds.Items.Count - 1
            Me.chklistAllFileds.SetItemChecked(iCnt, True)
        Next
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        Dim iCnt As Integer
        For iCnt = 0 To Me.chklistAllFileds.Items.Count - 1
            Me.chklistAllFileds.SetItemChecked(iCnt, False)
        Next
    End Sub

    Private Sub btnSelectInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click
        Dim iCnt As Integer
        For iCnt = 0 To Me.chklistAllFileds.Items.Count - 1
            If Me.chklistAllFileds.GetItemChecked(iCnt) = False Then
                Me.chklistAllFileds.SetItemChecked(iCnt, True)
            Else
                Me.chklistAllFileds.SetItemChecked(iCnt, False)
            End If
        Next

    End Sub

End Class
