Namespace EPIPHINY
''' <summary>
''' Medium and unit tabs, with a choice of how widely updates apply.
''' </summary>
Public Class frmDataEditMedium
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region


End Class
End Namespace
