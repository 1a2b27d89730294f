Imports Microsoft.Win32
Imports EltaTix.MyDOS.DOS
Imports EltaTix.EpiSensor.SENSOR
Imports EltaTix.clsSystemFiniteState
Imports EltaTix.Parser
Imports EltaTix.CrossThreadCall

Namespace EPIPHINY
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Menu Item "

#End Region

End Class
End Namespace
