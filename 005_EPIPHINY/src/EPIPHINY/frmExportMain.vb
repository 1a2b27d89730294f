' Defines a class whose handler for its base Load event does nothing.
Imports System.Security

Namespace EPIPHINY
Public Class frmExportMain

    Private Sub frmExportMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
End Namespace
