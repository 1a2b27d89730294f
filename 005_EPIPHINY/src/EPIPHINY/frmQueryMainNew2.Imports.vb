Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Configuration.ConfigurationSettings
Imports System.Environment
Imports EltaTix.EpiInfo
Imports EltaTix.EpiInfoDBInteraction
Imports EltaTix.Sensor
Imports EltaTix.Global
Imports EPIPHINY.frmInputMask
Imports SDML
Imports System.Web

Namespace EPIPHINY
Partial Public Class frmQueryMainNew2
    Inherits System.Windows.Forms.Form

End Class
End Namespace
