' Dialog whose only added behaviour is closing itself when its close button is clicked.
Option Strict On

Namespace EPIPHINY
Public Class frmReportWebMg
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Event handlers"
#Region "Overriden event handlers"
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub
#End Region
#End Region
End Class
End Namespace
