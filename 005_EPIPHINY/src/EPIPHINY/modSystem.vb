Option Strict Off
Option Explicit On
Imports EltaTix

Namespace EPIPHINY
Module modSystem

	Public g_blnHideProjectInitilizeWindow As Boolean
	Public Const SHARD_PIDL = 1 'store file's ITEMIDLIST  structure (vista or higher)
	Public Const SHARD_PATH = 2 'store path as directed by dwData param (xp or lower)
	''' <summary>
	''' dwData is passed as a String, so SHARD_PATH is the flag that matches this declaration.
	''' </summary>
	Declare Function SHAddToRecentDocs Lib "shell32" (ByVal dwFlags As Integer, ByVal dwDate As String) As Integer
	Public g_objPublic As New clsObviroPublicVariables
	Public g_objConnString As New clsConnectionOleDB
	Public g_objEpiphinyConfig As New clsEpiphinyConfigurations
	Public g_objAiFolder As New clsAiFolder
	Public g_strHelpPath As String
	Public g_strApplPath As String
	Public MyProject As clsEpiphinyProject
	''' <summary>
	''' This is captured once at module start, so later changes to the thread culture are not seen
	''' here.
	''' </summary>
	Public g_ciCurrentCulture As System.Globalization.CultureInfo = System.Globalization.CultureInfo.CurrentCulture 'current
	Public g_myFixedCultureAsENUS As New System.Globalization.CultureInfo("EN-US", False) 'for loading css files and viewing css files.
	Public gC_GLOBALDATETIMEFORMAT As String = "yyyy/M/dd HH:mm:ss" 'for display log
	'~~~~~~ Query/Result
	Public MyQueryResultTable As New clsResultStatistics
	Public GlobalCurrentDataTable As New clsResultStatistics
	Public aValidValueList_CurrentUI_Query As New ArrayList
	'~~~~~~~~~~ System Function to call
	Public frmMyMainWindow As New frmMain
	Public frmMyInitial As New frmInitial
	Public g_frmMyInstantHelp As New frmInstantHelp
	Public frmMyProject As New frmProjectMain
	Public frmMyDataMain As New frmDataMain
	Public frmMyQueryCriteria As New frmQueryMainNew2
	Public frmMyGraphMain As New frmGraphMain
	Public frmMyModuleMain As New frmModuleMain
	Public frmMyReportMain As New frmReportMain
	Public frmMyImportMain As New frmImportMain
	Public frmProgressBar As New frmProcessing
	Public frmMyQuerySqlView As New frmQuerySqlView
	Public frmAllResultForms As New frmResultTableControl
	Public frmFloatingPopUpDataPoint As New frmPopupRecord
	'~~~~~ result form
	Public g_aFrmResult As New ArrayList
	Public g_intSQLID As Integer = 0

	'~~~~~ graph Form
	Public g_aFrmGraph As New ArrayList
	Public g_intGraphId As Integer = 0

	Public Sub main()
		Try

			If EpiphinySystemInitialize() = False Then
				Exit Sub
			End If
			'================ registration section
			Dim blnRegistrationNeeded As Boolean
			Dim strExpirationDate As String = ""
			blnRegistrationNeeded = False
			'------------ retail registration keys were set
			If EpiphinyReg.ObviroSystemRegistrationSetupAndCheckout(blnRegistrationNeeded, strExpirationDate) = False Then
				Exit Sub
			End If

			If blnRegistrationNeeded = True Then
				' When registration is needed, a non-admin user leaves without any message.
				If modRegistry.UserIsAdmin = False Then Exit Sub
				If EpiphinyReg.TurnRegsOn_EPI = False Then Exit Sub
				If EpiphinyReg.TurnRegsOn_ESC = False Then Exit Sub
				'------------- registration keys were set
			End If

			' The configuration must be loaded before the expiry check and before
			' RunTalneLioWhenEpiphinyStarts is read.
			If ReadEpiphinyConfigurationTemplateFile() = False Then Exit Sub
			'=========================================================
			If SystemExpirationCheck(strExpirationDate, True, True, True) = False Then Exit Sub

			'------ run Live?
			If g_objEpiphinyConfig.RunTalneLioWhenEpiphinyStarts = True Then
				RunTalneLio(False)
			End If

			'---------- see if there is any command line file
			Try
				Dim iCheckNeedsSave As Integer = 0
				' My.Application.CommandLineArgs does not include the executable.
				' Environment.CommandLine does, and quoted it is two characters longer than
				' ExecutablePath, or three with a trailing space. A 30-character path gives a
				' length of 32 or 33, which means no file was passed.
				If Len(System.Environment.CommandLine) = Len(System.Windows.Forms.Application.ExecutablePath) + 2 Or Len(System.Environment.CommandLine) = Len(System.Windows.Forms.Application.ExecutablePath) + 3 Or My.Application.CommandLineArgs.Count = 0 Then
				Else

					'The first element is always the path and file name that launched the
					'application, and additional strings are any parameters.
					Dim strPassInFileName As String
					' Only the first argument is used; any others are ignored.
					strPassInFileName = My.Application.CommandLineArgs(0).ToString
					If Len(strPassInFileName) = 0 Then
					Else
						' If the file cannot be read, startup ends here and the main window is
						' never shown.
						If MyProject.ReadFromEpiFile(strPassInFileName, iCheckNeedsSave) = False Then Exit Sub
						' A project is already loaded, so the main window should skip the project
						' initialize window.
						g_blnHideProjectInitilizeWindow = True
						g_objEpiphinyConfig.AddNewRecentProject(strPassInFileName)
						WriteEpiphinyConfigurationTemplateFile()
						' This must come after ReadFromEpiFile so ProjectFolder takes the loaded
						' project's directory.
						ReSetGlobalAiFolderObject()
					End If
				End If
			Catch ex As System.Exception
				' End stops the process at once, without running the outer handler or showing the
				' main window.
				MessageBox.Show("Error in System Setup, please contact tech-support for help." & vbNewLine & Err.Description)
				End
			End Try
			' This runs whether or not a file was passed, so MyProject must already exist.
			' EpiphinySystemInitialize creates it.
			MyProject.ProjectLastTimeOpenedBy = g_objEpiphinyConfig.DefaultUserName
			frmMyMainWindow.ShowDialog()

		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Public Function EpiphinySystemInitialize() As Boolean
		Try
			' main depends on MyProject being created here before any project file is read.
			MyProject = New clsEpiphinyProject
			g_strApplPath = System.IO.Path.GetDirectoryName(Application.ExecutablePath)
			g_strHelpPath = g_strApplPath & "\Help\help.chm"
			EpiphinyReg.CompanyName = g_objPublic.EPI_COMPANYNAME
			EpiphinyReg.ProductName = g_objPublic.EPI_PRODUCTNAME
			EpiphinyReg.SecrectRegName = "ESC"
			EpiphinyReg.SecrectID = "GEMS_ID" '---- shall not be changed
			If EpiphinyReg.SetRegGeneral() = False Then
				EpiphinySystemInitialize = False
				Exit Function
			End If

			If EpiphinyReg.SystemFailure = True Then
				EpiphinySystemInitialize = False

				Exit Function
			End If
			EpiphinySystemInitialize = True
			Exit Function
		Catch ex As System.Exception
			MessageBox.Show("Error @ [Function_SystemInitialize]" & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
			EpiphinySystemInitialize = False
			Exit Function
		End Try
	End Function
	Public Sub RunTalneLio(ByVal blnCalledByUser As Boolean)
		Try
			Dim p As System.Diagnostics.Process
			Dim intResultCount As Integer
			' If TalneLio already runs, no second copy is started.
			Dim processes() As System.Diagnostics.Process = System.Diagnostics.Process.GetProcesses
			For intResultCount = 0 To processes.Length - 1
				p = processes(intResultCount)
				If IsProgramProcess(p, "TalneLio") Then
					Exit Sub
				End If
			Next

			'---------- old path change to app path
			' Made with the system's separator: under Mono a program started as <folder>\x.exe takes the folder above for its own.
			Dim strTalneLio As String = System.IO.Path.Combine(g_strApplPath, "TalneLio.exe")

			Dim LiveProcess As New System.Diagnostics.Process()
			If System.IO.File.Exists(strTalneLio) Then
				LiveProcess.StartInfo.FileName = strTalneLio
				' The flag is passed as the text "True" or "False".
				LiveProcess.StartInfo.Arguments = blnCalledByUser.ToString
				LiveProcess.StartInfo.WindowStyle = ProcessWindowStyle.Normal
				LiveProcess.Start()
			Else
				MessageBox.Show("TalneLio is missing.", "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
				Exit Sub
			End If
		Catch ex As System.Exception
			MessageBox.Show("Could not run TalneLio." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Exit Sub
		Finally
		End Try
	End Sub
	''' <summary>
	''' True when the process runs the program strName (no extension) of the program folder. Windows
	''' names a process after its program file, in any letter case; Mono names every other managed
	''' program mono-sgen, so there the program file is the first argument of the process's command
	''' line (/proc/&lt;pid&gt;/cmdline) that is no option: a full path as it stands, a relative one
	''' (from a working folder the program moves) found among the files the process maps
	''' (/proc/&lt;pid&gt;/maps). A process that has ended, or another user's whose maps can't be
	''' read, is no match.
	''' </summary>
	Public Function IsProgramProcess(ByVal p As System.Diagnostics.Process, ByVal strName As String) As Boolean
		Try
			If p.ProcessName.ToUpper = strName.ToUpper Then Return True
			Dim strProc As String = "/proc/" & p.Id.ToString & "/"
			If Not System.IO.File.Exists(strProc & "cmdline") Then Return False
			Dim strProgram As String = System.IO.Path.GetFullPath((g_strApplPath & "\" & strName & ".exe").Replace("\", "/")).ToUpper
			For Each strArg As String In System.IO.File.ReadAllText(strProc & "cmdline").Split(ChrW(0)).Skip(1)
				If Not strArg.StartsWith("-") Then
					Dim strFile As String = strArg.Replace("\", "/")
					If System.IO.Path.IsPathRooted(strFile) Then Return System.IO.Path.GetFullPath(strFile).ToUpper = strProgram
					Return System.IO.Path.GetFileName(strFile).ToUpper = System.IO.Path.GetFileName(strProgram) AndAlso _
						System.IO.File.ReadAllLines(strProc & "maps").Any(Function(strLine) strLine.ToUpper.EndsWith(" " & strProgram))
				End If
			Next
		Catch exEnded As InvalidOperationException
		Catch exEnded As System.IO.IOException
		Catch exOtherUser As UnauthorizedAccessException
		End Try
		Return False
	End Function
	Public Sub ReSetGlobalAiFolderObject()
		Try
			' Any error is swallowed, which can leave the folder object partly updated.
			g_objAiFolder.ProjectFolder = MyProject.DirectoryOfProjectCurrent
			g_objAiFolder.UserFolder = g_objEpiphinyConfig.DefaultMyDocumentFolder & "\EPIPHINY\Projects"
			g_objAiFolder.FixedFolder = g_objEpiphinyConfig.DefaultWorkingOnFolder
			g_objAiFolder.SelectIndex = g_objEpiphinyConfig.AiFolderSelectIndex

		Catch ex As Exception
		End Try
	End Sub

	'==========================================================
	'====get a initial folder after select folder and cancel the form
	'==== usage: 
	'===Dim fileDialog As New OpenFileDialog
	'===fileDialog.InitialDirectory = modSystem.GetInitialFolderWithPreferred("c:\test")
	'==========================================================
	Public Function GetInitialFolderWithPreferred(ByVal strGivenFolder_Preferred As String) As String
		Dim strInitialFolderFinal As String
		' SelectFolder is the default result. The preferred folder replaces it only when
		' SelectIndex is -1 and that folder exists.
		strInitialFolderFinal = g_objAiFolder.SelectFolder
		Try
			If g_objAiFolder.SelectIndex = -1 Then
				If strGivenFolder_Preferred Is Nothing = False Then
					If Len(strGivenFolder_Preferred) Then
						If System.IO.Directory.Exists(strGivenFolder_Preferred) = False Then
							'---- do nothing here
						Else
							strInitialFolderFinal = strGivenFolder_Preferred
						End If
					End If
				End If
			End If
			Return strInitialFolderFinal
		Catch ex As System.Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
			' On error the caller still gets a usable folder, "C:\".
			Return "C:\"
		End Try
	End Function
	Public Function GetInitialFolderWithPreferred(ByVal strGivenFolder_Preferred1 As String, ByVal strGivenFolder_Preferred2 As String) As String
		Dim strInitialFolderFinal As String
		strInitialFolderFinal = g_objAiFolder.SelectFolder
		Try
			If g_objAiFolder.SelectIndex = -1 Then
				' Preferred1 wins if it is set and exists. Otherwise Preferred2 is used if it
				' exists. Otherwise SelectFolder is kept.
				If strGivenFolder_Preferred1 Is Nothing OrElse Len(strGivenFolder_Preferred1) = 0 OrElse System.IO.Directory.Exists(strGivenFolder_Preferred1) = False Then
					'---- check given 2
					If strGivenFolder_Preferred2 Is Nothing = False Then
						If Len(strGivenFolder_Preferred2) Then
							If System.IO.Directory.Exists(strGivenFolder_Preferred2) = False Then
								'---- do nothing here
							Else
								strInitialFolderFinal = strGivenFolder_Preferred2
							End If
						End If
					End If
				Else
					strInitialFolderFinal = strGivenFolder_Preferred1
				End If
			End If
			Return strInitialFolderFinal
		Catch ex As System.Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return "C:\"
		End Try
	End Function
	'==================================================
	'usage:
	' Dim fileDialogTest As New OpenFileDialog
	'	fileDialogTest.FileName = strFileName
	'	fileDialogTest.InitialDirectory = strFolder
	'	If fileDialogTest.ShowDialog <> DialogResult.OK Then Exit Function
	' ResetCurrentDirectory_AfterFileReturned(fileDialogTest.FileName)
	'==================================================
	Public Sub ResetCurrentDirectory_AfterFileReturned(ByVal strGivenFilePath As String, Optional ByVal blnGivenAsFolder As Boolean = False)
		Try
			'=== reset the current directory to the odd after return file name
			If blnGivenAsFolder = True Then
				If System.IO.Directory.Exists(strGivenFilePath) = True Then
					' This changes the current directory for the whole process, not just for the
					' next dialog.
					System.Environment.CurrentDirectory = strGivenFilePath
				End If
			Else
				If strGivenFilePath Is Nothing = False Then
					If Len(strGivenFilePath) Then
						If System.IO.File.Exists(strGivenFilePath) = True Then
							System.Environment.CurrentDirectory = System.IO.Path.GetDirectoryName(strGivenFilePath)
						End If
					End If
				End If
			End If

			'---
		Catch ex As System.Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Public Function SimpleEpiLockStatusValidationCheck(ByVal strGivenEpiPath As String) As Boolean
		' The lock file holds one project path per line, shared by every open project.
		Dim strAllLocked As String = g_objEpiphinyConfig.DefaultUserEpiphinyDirectoryRoot & "\Projects\Epiphiny.loc"
		Try
			If System.IO.File.Exists(strAllLocked) Then
				Dim txtR As System.IO.StreamReader = System.IO.File.OpenText(strAllLocked)
				Dim strTemp As String
				Do While txtR.Peek <> -1
					strTemp = txtR.ReadLine
					' The match is exact apart from letter case. Paths differing in slashes or
					' spaces count as different projects.
					If strTemp.ToLower = strGivenEpiPath.ToLower Then
						MessageBox.Show("EPIPHINY project " & vbCrLf & strGivenEpiPath & vbCrLf & "is already opened.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
						txtR.Close()
						Return False
					End If
				Loop
				txtR.Close()
			End If
			Return True
		Catch ex As System.Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
			' A read error returns False, so callers treat the project as already open.
			Return False
		End Try
	End Function

End Module
End Namespace
