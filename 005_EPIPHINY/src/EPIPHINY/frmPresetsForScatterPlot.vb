' Declares an empty scatter-plot presets form with no code of its own.
Option Strict On

Namespace EPIPHINY
Public Class frmPresetsForScatterPlot

End Class
End Namespace
