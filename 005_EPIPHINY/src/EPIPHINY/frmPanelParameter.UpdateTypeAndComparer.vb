' Defines a scale of update scopes and a comparer that orders group objects by their
' GroupListName, ignoring letter case.
Namespace EPIPHINY
Partial Public Class frmPanelParameter
    Inherits SYS_frmPanelWithTreeView

    Public Enum UpdateType
        None = 0
        OneList = 1
        AllList = 2
        EntireProject = 3
    End Enum

    Partial Public Class clsGeneralGroupComparer
        Implements IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim s1 As String
            Dim s2 As String
            ' The names are read late-bound and lowercased, so "Beta" and "alpha" compare as
            ' "beta" and "alpha", and "alpha" sorts first.
            s1 = LCase(x.GroupListName)
            s2 = LCase(y.GroupListName)
            Return s1.CompareTo(s2)
        End Function
    End Class

End Class
End Namespace
