Option Strict Off
Option Explicit On
Imports Gigasoft.ProEssentials.Enums
Partial Public Class frmReport
	Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "
    'NOTE: The following code is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Public WithEvents btnFieldsRemove As System.Windows.Forms.Button
#End Region

End Class
