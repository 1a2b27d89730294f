''' <summary>
''' Has no control box, so its title bar offers no close button.
''' </summary>
Public Class frmProcessing
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

	#Region " Constructor "
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub
	#End Region
#End Region

End Class
