' Stand-in for Gigasoft ProEssentials: the event arguments the suite's chart handlers read.
Namespace Global.Gigasoft.ProEssentials.EventArg

    Public Class CustomMenuEventArgs
        Inherits System.EventArgs
        Public ReadOnly MenuIndex As Integer
        Public Sub New(ByVal intMenuIndex As Integer)
            MenuIndex = intMenuIndex
        End Sub
    End Class

    Public Class TitleHotSpotEventArgs
        Inherits System.EventArgs
    End Class

    Public Class XAxisLabelEventArgs
        Inherits System.EventArgs
    End Class

    Public Class YAxisLabelEventArgs
        Inherits System.EventArgs
        Public ReadOnly AxisIndex As Integer
        Public Sub New(ByVal intAxisIndex As Integer)
            AxisIndex = intAxisIndex
        End Sub
    End Class

    Public Class XAxisEventArgs
        Inherits System.EventArgs
        Public ReadOnly X As Double
        Public Sub New(ByVal dblX As Double)
            X = dblX
        End Sub
    End Class

    Public Class YAxisEventArgs
        Inherits System.EventArgs
        Public ReadOnly Y As Double
        Public Sub New(ByVal dblY As Double)
            Y = dblY
        End Sub
    End Class

    Public Class DataHotSpotEventArgs
        Inherits System.EventArgs
        Public ReadOnly SubsetIndex As Integer
        Public ReadOnly PointIndex As Integer
        Public ReadOnly DoubleClick As Boolean
        Public Sub New(ByVal intSubset As Integer, ByVal intPoint As Integer, ByVal blnDoubleClick As Boolean)
            SubsetIndex = intSubset
            PointIndex = intPoint
            DoubleClick = blnDoubleClick
        End Sub
    End Class

    Public Class GraphAnnotHotSpotEventArgs
        Inherits System.EventArgs
        Public ReadOnly AnnotationIndex As Integer
        Public Sub New(ByVal intIndex As Integer)
            AnnotationIndex = intIndex
        End Sub
    End Class

    Public Class SubsetHotSpotEventArgs
        Inherits System.EventArgs
        Public ReadOnly SubsetIndex As Integer
        Public Sub New(ByVal intSubset As Integer)
            SubsetIndex = intSubset
        End Sub
    End Class

End Namespace
