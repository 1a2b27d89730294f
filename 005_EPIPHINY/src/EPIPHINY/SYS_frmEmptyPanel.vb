Namespace EPIPHINY
    ''' <summary>
    ''' Borderless form with no control box that opens centred on its parent window.
    ''' </summary>
    Public Class SYS_frmEmptyPanel

        'Windows form designer support
        Public Sub New()
            MyBase.new()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

        End Sub

    End Class
End Namespace
