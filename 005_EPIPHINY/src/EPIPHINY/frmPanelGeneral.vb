' Stores a caller-supplied string and copies it into lblGeneral's text whenever the form paints.
Namespace EPIPHINY
Public Class frmPanelGeneral

    Private m_strInfoShow As String

    Public Property GeneralInfo() As String
        Get
            Return m_strInfoShow
        End Get
        Set(ByVal Value As String)
            m_strInfoShow = Value
        End Set
    End Property
    Private Sub frmPanelGeneral_Load(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub frmPanelGeneral_Paint(ByVal sender As System.Object, _
                                      ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        ' The copy happens on each paint rather than in the setter, so a new GeneralInfo value
        ' appears only after the form next repaints.
        lblGeneral.Text = GeneralInfo
    End Sub
End Class
End Namespace
