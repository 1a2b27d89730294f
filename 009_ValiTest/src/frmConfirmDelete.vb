''' <summary>
''' Confirmation dialog for a permanent delete that reports the user's choice and whether to ask
''' again. Load picks a warning text for whether the change hits the database itself or a copy, and
''' may lock the remember-choice box. The Yes, No and Cancel buttons set ConfirmedDelete and close.
''' The Closed handler then derives AskAgain from the checkbox, and callers read both properties
''' after the form closes.
''' </summary>
Public Class frmConfirmDelete

    Public Property AskAgain() As Boolean
        Get
            Return m_AskAgain
        End Get
        Set(ByVal Value As Boolean)
            m_AskAgain = Value
        End Set
    End Property

    Public Property ConfirmedDelete() As Boolean
        Get
            Return m_TakeAction
        End Get
        Set(ByVal Value As Boolean)
            m_TakeAction = Value
        End Set
    End Property

    Private m_AskAgain As Boolean
    Private m_TakeAction As Boolean
    Private m_blnPreSetAsQA As Boolean = False
    Private m_blnPreSetAsk As Boolean = False
    Public Property PreSetAsQA() As Boolean
        Get
            Return m_blnPreSetAsQA
        End Get
        Set(ByVal Value As Boolean)
            m_blnPreSetAsQA = Value
        End Set
    End Property
    Public Property PreSetAsk() As Boolean
        Get
            Return m_blnPreSetAsk
        End Get
        Set(ByVal Value As Boolean)
            m_blnPreSetAsk = Value
        End Set
    End Property

    Private Sub GEMS_frmConfirmDelete_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        chkRememberChoice.Checked = False
        ' A True preset wins. A False preset is replaced by g_blnOpenAsQA, so a caller cannot
        ' force the copy message when that flag is True.
        If Not PreSetAsQA Then PreSetAsQA = g_blnOpenAsQA
        If PreSetAsQA = True Then
            lblMsg2.Text = "The change is permanent on your database."
        Else
            lblMsg2.Text = "The change is permanent on the copy of your original data, your original data is intact."
        End If

        ' With PreSetAsk set, the checkbox stays unchecked and disabled, so Closed always yields
        ' AskAgain True.
        If PreSetAsk = True Then
            chkRememberChoice.Enabled = False
        End If
    End Sub

    Private Sub GEMS_frmConfirmDelete_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed
        ' Runs after every button handler, so AskAgain comes from the checkbox, overriding any
        ' value a handler set.
        AskAgain = Not chkRememberChoice.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        ConfirmedDelete = True
        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ConfirmedDelete = False
        ' Unchecking here keeps Closed from turning Cancel into a remembered choice. No works
        ' differently: a checked box there gives AskAgain False.
        AskAgain = True
        chkRememberChoice.Checked = False
        Close()
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        ConfirmedDelete = False
        Close()
    End Sub
End Class
