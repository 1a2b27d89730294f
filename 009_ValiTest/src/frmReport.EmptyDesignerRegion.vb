Imports System.Data.SqlClient

Imports EltaTix
Imports System.Drawing.Text
Imports System.Math

Imports Microsoft.Office.Interop.Excel
Partial Public Class frmReport

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

End Class
