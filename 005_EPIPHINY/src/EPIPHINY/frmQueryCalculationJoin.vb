Namespace EPIPHINY
''' <summary>
''' The location panel's "Add a new sample location" shortcut: the calculation form of the
''' parameter panel ("Create a new parameter"), opened from the location side.
''' </summary>
Public Class frmQueryCalculationJoin
    Inherits frmQueryCalculation
End Class
End Namespace
