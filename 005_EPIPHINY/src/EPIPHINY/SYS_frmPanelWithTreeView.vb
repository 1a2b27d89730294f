Namespace EPIPHINY
    ''' <summary>
    ''' Borderless panel whose tree is anchored on all sides, so it resizes with the panel; tree
    ''' labels can be edited.
    ''' </summary>
    Public Class SYS_frmPanelWithTreeView

        'Windows form designer support
        Public Sub New()
            MyBase.new()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

    End Class
End Namespace
