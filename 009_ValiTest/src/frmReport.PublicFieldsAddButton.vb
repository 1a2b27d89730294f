' Declares one button field on the report form, shared by the form's other partial class parts.
Imports System.Data.OleDb
Imports System.EventArgs
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing
Imports ValiTest.GeneralSQLcmd
Imports System.ComponentModel
Imports System.Data.SqlClient

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to this button, and assigning a new button moves those
    ''' handlers to it.
    ''' </summary>
    Public WithEvents btnFieldsAdd As System.Windows.Forms.Button
#End Region

End Class
