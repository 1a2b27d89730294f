' Confirmation dialog for deleting an item, choosing between one list and all lists and optionally
' the datasets too. The caller sets the message texts and the DeleteOneList, DeleteDatasets,
' DeleteOneListOnly and DeleteDatasetsEnabled flags before the form loads, and Load turns them
' into checked and enabled states. The buttons only set ConfirmedDelete and close. FormClosing
' does the real work: when confirmed, it copies the checkbox and options into AskAgain,
' DeleteOneList and DeleteDatasets, and for a multi-list choice it shows a second warning whose
' Cancel keeps the dialog open.
Namespace EPIPHINY
Public Class frmConfirmDeleteItem
    Inherits System.Windows.Forms.Form

 
    Private m_AskAgain As Boolean
    Public Property AskAgain() As Boolean
        Get
            Return m_AskAgain
        End Get
        Set(ByVal Value As Boolean)
            m_AskAgain = Value
        End Set
    End Property
    Private m_TakeAction As Boolean
    Public Property ConfirmedDelete() As Boolean
        Get
            Return m_TakeAction
        End Get
        Set(ByVal Value As Boolean)
            m_TakeAction = Value
        End Set
    End Property
    Private m_DeleteOneList As Boolean
    Public Property DeleteOneList() As Boolean
        Get
            Return m_DeleteOneList
        End Get
        Set(ByVal Value As Boolean)
            m_DeleteOneList = Value
        End Set
    End Property
   
    Private m_DeleteDB As Boolean
    Public Property DeleteDatasets() As Boolean
        Get
            Return m_DeleteDB
        End Get
        Set(ByVal Value As Boolean)
            m_DeleteDB = Value
        End Set
    End Property

    ''' <summary>
    ''' With this default, the all-lists option stays enabled unless a caller sets this True.
    ''' </summary>
    Private m_DeleteOneListOnly As Boolean = False
    Public Property DeleteOneListOnly() As Boolean
        Get
            Return m_DeleteOneListOnly
        End Get
        Set(ByVal Value As Boolean)
            m_DeleteOneListOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' This defaults to True, so the datasets option is enabled unless a caller turns it off.
    ''' </summary>
    Private m_DeleteDBEnabled As Boolean = True
    Public Property DeleteDatasetsEnabled() As Boolean
        Get
            Return m_DeleteDBEnabled
        End Get
        Set(ByVal Value As Boolean)
            m_DeleteDBEnabled = Value
        End Set
    End Property

    Private m_strWorkingOn As String
    Public Property WorkingOnMessage() As String
        Get
            Return m_strWorkingOn
        End Get
        Set(ByVal Value As String)
            m_strWorkingOn = Value
        End Set
    End Property

    Private m_strSource As String
    Public Property SourceMessage() As String
        Get
            Return m_strSource
        End Get
        Set(ByVal Value As String)
            m_strSource = Value
        End Set
    End Property
    Private Sub frmConfirmDeleteItem_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Closing without OK, by Cancel or the title bar, always sets AskAgain to True and
            ' leaves the option properties as the caller set them.
            If Not ConfirmedDelete Then
                AskAgain = True
            Else
                AskAgain = Not chkRememberChoice.Checked
                DeleteOneList = optDeleteOneList.Checked
                DeleteDatasets = optDeleteDB2.Checked

                ' Example: with remember ticked, all lists chosen and OK pressed, AskAgain is
                ' already False and DeleteOneList is False before this warning appears, so these
                ' values are written even if the user then withdraws.
                If Not DeleteOneList Then

                    Dim ans As DialogResult
                    ans = MessageBox.Show("Please be aware of that you choose to apply the change to multiple groups and/or current working on database, the change will be permanent. " & ChrW(13) & ChrW(10) & ChrW(13) & ChrW(10) & _
                                 "Click OK to confirm your action, click Cancel to withdraw. " _
                            , g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation)
                    If ans = Windows.Forms.DialogResult.Cancel Then
                        ' Cancelling the close keeps the dialog open with ConfirmedDelete still
                        ' True, so the user can pick one list and press OK again.
                        e.Cancel = True
                    End If
                End If
            End If
        Catch exp As Exception
        End Try
    End Sub
    Private Sub frmConfirmDeleteItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            optDeleteOneList.Checked = DeleteOneList
            ' optDelAll starts as the inverse of DeleteOneList, so one of the two options starts
            ' checked.
            optDelAll.Checked = Not (DeleteOneList)
            optDeleteDB2.Checked = DeleteDatasets
            If DeleteOneListOnly Then
                optDelAll.Enabled = False
            End If
            If Not DeleteDatasetsEnabled Then
                optDeleteDB2.Enabled = False
            End If
            chkRememberChoice.Checked = False
            labDelete.Text = WorkingOnMessage
            lblFrom.Text = SourceMessage
            ' This is cleared here so only an OK press during this showing counts as confirmation.
            ConfirmedDelete = False
        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ConfirmedDelete = True
            Me.Close()
        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ConfirmedDelete = False
            Me.Close()
        Catch exp As Exception
        End Try
    End Sub

End Class
End Namespace
