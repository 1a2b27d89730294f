' Shows two caller-supplied license messages and records whether the user chose to activate now.
' The caller sets the message and preset properties before the form loads, then reads
' UserWantActivateNow after it closes. On load, the messages are copied to the labels, the
' activation flag is reset, and buttons are disabled according to the presets.
Namespace EPIPHINY
Public Class frmLicenseInfo

    Private m_strMsg1 As String = ""
    Private m_strMsg2 As String = ""
    ''' <summary>
    ''' Read by the caller after the form closes; Load resets it to False and only btnActivate_Click
    ''' sets it to True.
    ''' </summary>
    Private m_blnUserWantActivateNow As Boolean
    Private m_blnDisableTrial As Boolean
    Private m_blnSpecialEditionShowingInfoOnly As Boolean = False

    Public Property UserMessage1() As String
        Get
            Return m_strMsg1
        End Get
        Set(ByVal value As String)
            m_strMsg1 = value
        End Set
    End Property
    Public Property UserMessage2() As String
        Get
            Return m_strMsg2
        End Get
        Set(ByVal value As String)
            m_strMsg2 = value
        End Set
    End Property
    Public Property UserWantActivateNow() As Boolean
        Get
            Return m_blnUserWantActivateNow
        End Get
        Set(ByVal value As Boolean)
            m_blnUserWantActivateNow = value
        End Set
    End Property
    Public Property PresetDisableTrial() As Boolean
        Get
            Return m_blnDisableTrial
        End Get
        Set(ByVal value As Boolean)
            m_blnDisableTrial = value
        End Set
    End Property
    Public Property ShowingInfoOnlyAsSpecialEdition() As Boolean
        Get
            Return m_blnSpecialEditionShowingInfoOnly
        End Get
        Set(ByVal value As Boolean)
            m_blnSpecialEditionShowingInfoOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Properties set after Load do not reach the labels or buttons. An exception skips every
    ''' remaining step without notice.
    ''' </summary>
    Private Sub frmLicenseInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If Not UserIsAdmin() Then
                AddShield(btnOK)
                AddShield(btnActivate)
            End If

            lblMsg1.Text = UserMessage1
            lblMsg2.Text = UserMessage2
            UserWantActivateNow = False
            ' If both presets are True, neither btnOK nor btnActivate is enabled.
            If PresetDisableTrial = True Then
                btnOK.Enabled = False
            End If

            If ShowingInfoOnlyAsSpecialEdition = True Then
                btnActivate.Enabled = False
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        Try
            ' Set before Close so the caller sees True once the form is gone.
            UserWantActivateNow = True
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
