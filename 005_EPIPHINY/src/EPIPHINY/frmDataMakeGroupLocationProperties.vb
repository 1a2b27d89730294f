' Form class that handles its own Load event and a combo box's selection changes.
Namespace EPIPHINY
Public Class frmDataMakeGroupLocationProperties

    Private Sub frmDataMakeGroupLocationProperties_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Fires on programmatic selection changes too, not only user picks.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub
End Class
End Namespace
