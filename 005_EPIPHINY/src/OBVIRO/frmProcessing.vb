' Empty form class whose constructor only builds the designer components.
Namespace EPIPHINY
Public Class frmProcessing

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
