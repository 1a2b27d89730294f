''' <summary>
''' A dialog that shows a caller-supplied list of items as a checked list, all checked, and lets the
''' user narrow it before the caller proceeds. The caller must fill UserSelectedList and UserMessage
''' before showing the form, because Load reads both. On closing, the checked items are written back
''' into that same list object and UserCanceled tells the caller whether to continue.
''' </summary>
Public Class frmAskAboutSelection
    Private m_blnUserCancel As Boolean = False
    Private m_aFieldList As New ArrayList
    Private m_strMsg As String = ""
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property
    Public Property UserSelectedList() As ArrayList
        Get
            Return m_aFieldList
        End Get
        Set(ByVal value As ArrayList)
            m_aFieldList = value
        End Set
    End Property
    Public Property UserMessage() As String
        Get
            Return m_strMsg
        End Get
        Set(ByVal value As String)
            m_strMsg = value
        End Set
    End Property

    ''' <summary>
    ''' Any close, including the window's own close box, runs this; after a successful Load
    ''' UserCanceled is False, so such a close is treated like OK.
    ''' </summary>
    Private Sub frmAskAboutSelection_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' On cancel the list is left untouched, so the caller must test UserCanceled before
            ' using it.
            If Me.UserCanceled Then
                '===============================
                'UPDATE 7-9-2012
                'NOTE: this assumes if User cancels out the selection,
                'the caller will process no further and terminates
                '===============================
                Return

            Else

                ' Clears the list object the caller passed in and refills it in place; the items
                ' survive because Load copied them into chkAll.
                Me.UserSelectedList.Clear()
                For i As Integer = 0 To Me.chkAll.Items.Count - 1
                    ' CheckState converts to Boolean, so both Checked and Indeterminate count as
                    ' selected.
                    If Me.chkAll.GetItemCheckState(i) Then
                        Me.UserSelectedList.Add(Me.chkAll.Items(i))
                    End If
                Next i

                If Me.UserSelectedList.Count = 0 Then
                    Dim dlgResult As System.Windows.Forms.DialogResult
                    'UPDATED 6-28-2013
                    dlgResult = MessageBox.Show("Your selection is empty, do you want to cancel the action?" & vbNewLine & vbNewLine & "Click YES to cancel;" & vbNewLine & "Click No to return.", _
                                                   Epi_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    ' No keeps the form open by cancelling the close; Yes marks the whole action
                    ' as canceled.
                    If dlgResult = System.Windows.Forms.DialogResult.No Then
                        e.Cancel = True
                    Else
                        'user choose to cancel the whole action
                        Me.UserCanceled = True
                    End If
                End If
            End If

            Exit Sub

        Catch ex As Exception
            'do nothing
        End Try

    End Sub

    Private Sub frmAskAboutSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Starts as canceled so an empty list or an exception leaves the caller told to stop.
            Me.UserCanceled = True
            Me.lblMsg.Text = Me.UserMessage

            If Me.UserSelectedList.Count = 0 Then
                MessageBox.Show("Invalid input", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' Closing here runs FormClosing with UserCanceled True, which returns without
                ' touching the list.
                Me.Close()
                Return
            Else
                Me.chkAll.SuspendLayout()
                For i As Integer = 0 To Me.UserSelectedList.Count - 1
                    'let user know what are the selected fields
                    '========================
                    Me.chkAll.Items.Add(Me.UserSelectedList.Item(i))
                    ' Index i matches the item just added only while chkAll starts out empty.
                    Me.chkAll.SetItemChecked(i, True)
                    '========================
                Next i
                Me.chkAll.ResumeLayout()

                ' Reached only when every item loaded.
                Me.UserCanceled = False
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, _
                    MessageBoxIcon.Error)
            Me.Close()
        End Try

    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' FormClosing then gathers the checked items.
        Me.UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserCanceled = True
        Me.Close()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        For i As Integer = 0 To Me.chkAll.Items.Count - 1
            Me.chkAll.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        For i As Integer = 0 To Me.chkAll.Items.Count - 1
            Me.chkAll.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub btnSelectInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click
        For i As Integer = 0 To Me.chkAll.Items.Count - 1
            ' Flips each item, so checked ones become unchecked and the reverse.
            If Not Me.chkAll.GetItemChecked(i) Then
                Me.chkAll.SetItemChecked(i, True)
            Else
                Me.chkAll.SetItemChecked(i, False)
            End If
        Next
    End Sub

End Class
