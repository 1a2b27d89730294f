' Asks whether a new project should link to a shared file or make a local copy, and returns the
' answer through CopyTemplate. Copy is preselected on load, and the radio choice is read back when
' the form closes, so callers should read CopyTemplate after the dialog returns.
Namespace EPIPHINY
Public Class frmProjectNewLinkOrCopy
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private m_CopyTemplate As Boolean
    Public Property CopyTemplate() As Boolean
        Set(ByVal Value As Boolean)
            m_CopyTemplate = Value
        End Set
        Get
            Return m_CopyTemplate
        End Get
    End Property

    Private Sub frmProjectNewLinkOrCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.optCopy.Checked = True
        Me.CopyTemplate = Me.optCopy.Checked
        Me.lblHints.Text = "Link: link to a file and share it with others. " & vbCrLf & _
            "Copy: make a local copy of the file."

    End Sub

    ''' <summary>
    ''' Closing fires for OK and for the window's close box alike, so either way CopyTemplate holds
    ''' the final radio selection.
    ''' </summary>
    Private Sub frmProjectNewLinkOrCopy_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.CopyTemplate = Me.optCopy.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
End Namespace
