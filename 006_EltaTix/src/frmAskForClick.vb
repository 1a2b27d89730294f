' Shows the UserMessage text in a label and closes when OK is clicked; the caller sets the message
' before showing the form.
Option Explicit On 
Option Strict On

Public Class frmAskForClick

    Dim m_strMsg As String = ""

    ''' <summary>
    ''' The label is filled only once, on load, so changing UserMessage afterwards does not update
    ''' it.
    ''' </summary>
    Private Sub frmAskForClick_Load(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) Handles MyBase.Load
        lblMsg.Text = UserMessage

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, _
                            ByVal e As System.EventArgs) Handles btnOK.Click

        Me.Close()

    End Sub

    Public Property UserMessage() As String

        Get

            Return m_strMsg

        End Get
        Set(value As String)

            m_strMsg = value

        End Set

    End Property

End Class
