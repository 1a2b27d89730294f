Namespace EPIPHINY
''' <summary>
''' Shows the properties of a database connection (SQL Server, MySQL or Oracle) of the project panel, in
''' the grid of frmSimpleDatasetProperty. The caller hands a copy in UserSelectdSQL and shows the form modeless.
''' </summary>
Public Class frmSimpleSqlProperty
    Inherits frmSimpleDatasetProperty

    Public Sub New()
        MyBase.New()
        Me.Name = "frmSimpleSqlProperty"
        Me.Text = "Connection Properties"
    End Sub

    Public Property UserSelectdSQL() As EltaTix.clsConnectionSQL
        Get
            Return m_objSelected
        End Get
        Set(ByVal Value As EltaTix.clsConnectionSQL)
            m_objSelected = Value
        End Set
    End Property
End Class
End Namespace
