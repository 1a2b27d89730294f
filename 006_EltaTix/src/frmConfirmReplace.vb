' Yes/No/Cancel confirmation dialog that shows a caller-supplied message and offers a
' remember-my-choice check box. Each button stores its choice in UserConfirmedAction and then
' closes the form. On close, AskAgain is set to the inverse of the check box, so the caller can
' skip asking next time.
Option Explicit On
Option Strict On

Imports System.Environment
Imports System.Data.SqlClient

Public Class frmConfirmReplace
    Private m_strMsg As String
    ''' <summary>
    ''' Filled only when the form closes. True means the remember box was left unchecked.
    ''' </summary>
    Private m_AskAgain As Boolean
    ''' <summary>
    ''' Closing without a button leaves this at the enum default, DialogResult.None.
    ''' </summary>
    Private m_TakeAction As DialogResult

    Public Property ShowMessage() As String
        Get
            Return m_strMsg
        End Get
        Set(ByVal Value As String)
            m_strMsg = Value
        End Set
    End Property

    Public Property AskAgain() As Boolean
        Get
            Return m_AskAgain
        End Get
        Set(ByVal Value As Boolean)
            m_AskAgain = Value
        End Set
    End Property

    Public Property UserConfirmedAction() As DialogResult
        Get
            Return m_TakeAction
        End Get
        Set(ByVal Value As DialogResult)
            m_TakeAction = Value
        End Set
    End Property

    Private Sub frmConfirmReplace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Cleared on every load, so a remembered choice has to be kept by the caller, not by the
        ' form.
        chkRememberChoice.Checked = False

        rtfShow.Text = ShowMessage

    End Sub

    Private Sub frmConfirmReplace_Closed(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Closed
        AskAgain = Not chkRememberChoice.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        UserConfirmedAction = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserConfirmedAction = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        UserConfirmedAction = DialogResult.No
        Me.Close()
    End Sub

End Class
