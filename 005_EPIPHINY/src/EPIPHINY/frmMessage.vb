' Displays a message text set by the caller, and copies the box's text to the clipboard when OK
' closes the form.
Namespace EPIPHINY
Public Class frmMessage

    Private strMsg As String = ""
    Public Property UserMessage() As String
        Get
            Return strMsg
        End Get
        Set(ByVal value As String)
            strMsg = value
        End Set
    End Property

    Private Sub frmMessage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' UserMessage must be set before the form loads, because later changes are not shown.
        RichTextBox1.Text = UserMessage
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Clipboard.SetDataObject(RichTextBox1.Text)
        Me.Close()
    End Sub
End Class
End Namespace
