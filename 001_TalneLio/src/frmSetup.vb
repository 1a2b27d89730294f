' Shows three global option flags as checkboxes when the form opens, and copies the checkbox
' states back into those globals only when the form is closed through OK, then calls
' MakeAllSetupsPermenent.
Option Strict On

Public Class frmSetup
	Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' Only OK sets this; Cancel or the window's close box leaves it False, so the edits are
	''' dropped.
	''' </summary>
	Dim blnUserDecideSave As Boolean = False
	Private Sub frmSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			chkRunItWhenWindowsStarts.Checked = gRunItWhenWindowsStarts
			chkRunItWhenObviroStarts.Checked = gRunItWhenEpiphinyStarts
			chkSystemNewsOnly.Checked = gShowSystemNewsOnly
		Catch ex As Exception

		End Try
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		blnUserDecideSave = True
		Me.Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		Me.Close()
	End Sub

	Private Sub frmSetup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Try
			If blnUserDecideSave = True Then
				gRunItWhenWindowsStarts = chkRunItWhenWindowsStarts.Checked
				gRunItWhenEpiphinyStarts = chkRunItWhenObviroStarts.Checked
				gShowSystemNewsOnly = chkSystemNewsOnly.Checked
				' The globals are assigned before this call, so if saving throws they keep the new
				' values in memory; the form still closes after the error message.
				MakeAllSetupsPermenent()
			End If
		Catch ex As Exception
			MessageBox.Show("The settings could not be saved: " & ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub
End Class
