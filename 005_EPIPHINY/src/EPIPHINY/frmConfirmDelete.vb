' Confirmation dialog for a single delete: the caller fills WorkingOn, Source and DeleteAsFile
' before the form loads, and Load copies them into the labels and the delete-as-file option. OK
' stores the option's state back into DeleteAsFile and sets ConfirmedDelete, and Cancel clears it.
' The Closed handler then derives AskAgain from the remember-choice checkbox, so callers should
' read ConfirmedDelete, DeleteAsFile and AskAgain only after the form has closed.
Namespace EPIPHINY
Public Class frmConfirmDelete
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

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
    
    Private m_DeleteAsFile As Boolean
    Public Property DeleteAsFile() As Boolean
        Get
            Return m_DeleteAsFile
        End Get
        Set(ByVal Value As Boolean)
            m_DeleteAsFile = Value
        End Set
    End Property


    Private m_strWorkingOn As String
    Public Property WorkingOn() As String
        Get
            Return m_strWorkingOn
        End Get
        Set(ByVal Value As String)
            m_strWorkingOn = Value
        End Set
    End Property

    Private m_strSource As String
    Public Property Source() As String
        Get
            Return m_strSource
        End Get
        Set(ByVal Value As String)
            m_strSource = Value
        End Set
    End Property

    ''' <summary>
    ''' Resetting the checkbox and ConfirmedDelete on each load means that closing by the title bar
    ''' reports no confirmation and leaves the next Closed to ask again.
    ''' </summary>
    Private Sub frmConfirmDelete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            chkRememberChoice.Checked = False
            labDelete.Text = WorkingOn
            lblFrom.Text = Source
            optDeleteAsFile.Checked = DeleteAsFile
            ConfirmedDelete = False
        Catch exp As Exception
        End Try
    End Sub

    Private Sub frmConfirmDelete_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' This runs after either button's Close, so a ticked checkbox yields AskAgain = False
        ' whichever button was pressed.
        AskAgain = (chkRememberChoice.Checked = False)
    End Sub
   
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        DeleteAsFile = optDeleteAsFile.Checked
        ConfirmedDelete = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ConfirmedDelete = False
        ' Closed runs after this and recomputes AskAgain from the checkbox.
        AskAgain = True
        Me.Close()
    End Sub
End Class
End Namespace
