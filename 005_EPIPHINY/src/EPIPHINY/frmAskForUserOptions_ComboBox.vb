' Shows a choice dialog: the caller fills the option list, an optional starting index and a
' message, and the Load handler copies them into the combo box and label. The buttons set the
' cancel flag before closing, and the FormClosing handler then turns the combo selection into
' UserOptionIndex. Callers read UserCanceled and UserOptionIndex only after the form has closed.
Option Strict On

Namespace EPIPHINY
Public Class frmAskForUserOptions_ComboBox
    Private aUserOptions As New System.Collections.ArrayList
    Private m_blnUserCanceled As Boolean
    ''' <summary>
    ''' -1 means no option is preselected, and it is also the result when nothing was chosen.
    ''' </summary>
    Private m_intUserOptionIndex As Integer = -1
    Private m_strUserMsg As String = ""

    Public Property UserOptionsAsArraylist() As System.Collections.ArrayList
        Get
            Return aUserOptions
        End Get
        Set(ByVal value As System.Collections.ArrayList)
            aUserOptions = value
        End Set
    End Property

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property

    Public Property UserOptionIndex() As Integer
        Get
            Return m_intUserOptionIndex
        End Get
        Set(ByVal value As Integer)
            m_intUserOptionIndex = value
        End Set
    End Property

    Public Property UserMessage() As String
        Get
            Return m_strUserMsg
        End Get
        Set(ByVal value As String)
            m_strUserMsg = value
        End Set
    End Property

    Private Sub frmAskForUserOptions_ComboBox_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' A cancel, including the automatic one Load makes for an empty option list, skips
            ' reading the selection, so UserOptionIndex keeps the value it had.
            If Me.UserCanceled Then Exit Sub

            'User clicked OK
            Me.UserOptionIndex = Me.cboOptions.SelectedIndex
            ' OK with nothing selected is reported as a cancel, with UserOptionIndex left at -1.
            If Me.cboOptions.SelectedIndex = -1 Then
                Me.UserCanceled = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmAskForUserOptions_ComboBox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' With no options there is nothing to pick, so the dialog closes at once as canceled.
            If Me.UserOptionsAsArraylist Is Nothing OrElse Me.UserOptionsAsArraylist.Count = 0 Then
                Me.UserCanceled = True
                Me.Close()
                Exit Sub
            End If
            Me.cboOptions.Items.Clear()
            For i As Integer = 0 To Me.UserOptionsAsArraylist.Count - 1
                Me.cboOptions.Items.Add(Me.UserOptionsAsArraylist(i))
            Next
            ' The starting index must be -1 or below the option count; otherwise the assignment
            ' throws, and the catch shows the error before the message label is set.
            Me.cboOptions.SelectedIndex = Me.UserOptionIndex
            Me.lblMessage.Text = Me.UserMessage
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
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
End Class
End Namespace
