' Shows a caller-supplied title and message in two labels and reports whether the user chose OK or
' Cancel. The caller must set MessageTitle and MessageBody before the form loads, because Load
' copies them into the labels only once and later changes are not shown. After the form closes,
' the caller reads UserCancel.
Namespace EPIPHINY
Public Class frmAddon

    Private m_strTitle As String = ""
    Private m_strBody As String = ""
    ''' <summary>
    ''' Only the two buttons change this flag, so closing the form any other way leaves its last
    ''' value, False unless set.
    ''' </summary>
    Private m_blnUserCancel As Boolean = False

    Public Property MessageTitle() As String
        Get
            Return m_strTitle
        End Get
        Set(ByVal value As String)
            m_strTitle = value
        End Set
    End Property

    Public Property MessageBody() As String
        Get
            Return m_strBody
        End Get
        Set(ByVal value As String)
            m_strBody = value
        End Set
    End Property

    Public Property UserCancel() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCancel = value
        End Set
    End Property

    Private Sub frmAddon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblTitle.Text = MessageTitle
            lblMsg.Text = MessageBody
        Catch ex As Exception

        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Cleared explicitly so a reused instance that was cancelled earlier reports OK this time.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

End Class
End Namespace
