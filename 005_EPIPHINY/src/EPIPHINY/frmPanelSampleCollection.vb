' A tree-view panel that builds its controls after the base constructor runs.
Namespace EPIPHINY
Partial Public Class frmPanelSampleCollection
    Inherits SYS_frmPanelWithTreeView

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

End Class
End Namespace
