' Button14 closes the export form; nothing else is handled here.
Namespace EPIPHINY
Public Class frmQueryResultExport
    Inherits System.Windows.Forms.Form

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Me.Close()
    End Sub

End Class
End Namespace
