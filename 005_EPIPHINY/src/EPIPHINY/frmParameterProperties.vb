' A form that holds an ArrayList of parameters, which callers read or replace through a property;
' OK only closes the form.
Namespace EPIPHINY
Public Class frmParameterProperties

    'public or state variables
    Private aParameterGroup As New ArrayList

    'Public properties
    Public Property UserSelectedParameterCollection() As ArrayList
        Get
            Return aParameterGroup
        End Get
        Set(ByVal Value As ArrayList)
            ' The setter stores the caller's list reference, so both sides share one object.
            aParameterGroup = Value
        End Set
    End Property

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Closing does not clear or copy the collection.
        Me.Close()
    End Sub
End Class
End Namespace
