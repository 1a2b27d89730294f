' Saves the cross-tab row and column header setup to a file the user picks, then points the header
' autopilot at that file. The button handler first refuses to save when either header list is
' empty, then shows the save dialog and updates the current directory. It then calls PostScan and
' ScanSetup before writing aValidValueList to the file.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports System.Xml

Partial Public Class frmActionCrossTabRange
	Inherits System.Windows.Forms.Form

	
#Region "NEW Routine:  Header setup"
	
	Private Sub btnSaveSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSetup.Click
		
		Dim sAiFileOut As String
		
		
		' A save needs both lists: 3 rows and 0 columns still stops here.
		If lstRow.Items.Count = 0 Or lstColumn.Items.Count = 0 Then
			MessageBox.Show("The current CrossTab Row/Column Header Setup is empty.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		End If
		
		
		With SaveFileDialog1 
			.InitialDirectory = g_objAiFolder.SelectFolder
			.Title = "Save the current CrossTab Row/Column Header Setup As"
			.Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
			.FilterIndex = 1
			' Clearing the name keeps the dialog from offering the last file saved.
			.FileName = "" 
		End With
		
		' Display the dialog
		If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
		
		' Get new current directory (file returned)
		Call ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
		
		Try
			sAiFileOut = Path.GetFullPath(SaveFileDialog1.FileName)
			Call PostScan()
			
			Call ScanSetup()
			' The success steps below run only when this call returns False.
			If SaveValidValueListCollection(aValidValueList, True, sAiFileOut) = False Then
				MessageBox.Show("Current Header setup was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
				MemoToSaveAndPass = "Header setup was saved as " & sAiFileOut
				InsertMessage("Header setup was saved as " & sAiFileOut, False)
				
				' Later autopilot runs will use the file just written.
				g_HeaderAutoPilot.Enabled = True
				g_HeaderAutoPilot.AutoPilotName = "Header"
				g_HeaderAutoPilot.AutoPilotPath = sAiFileOut
				
				InsertMessage("Template saved as : " & sAiFileOut, False)
				
			End If
			
			
		Catch ex As Exception
			' Inside Catch, Err holds the exception that was caught.
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
		
	End Sub
	
#End Region
End Class
