' Handles a set of report-form actions. Two change handlers show on btnPreScan's error icon
' whether the default detection limit and the default graphic result value differ from their
' stored defaults. Link handlers open modal dialogs for overlap checking, resampling, parameter
' calculation, joins and statistics, and every one except the overlap check first runs the
' registration gate. After a confirmed change, the resampling, parameter and join handlers call
' ForceRefreshWhenDatabaseChanged and log the dialog's UpdatesDescription to rtfLog and
' InsertMessage. The save button picks a .vat file and a template name and passes them to
' WriteBackAutopilotAsXML, which rewrites that file's autopilot rows from the global autopilot
' settings. Option Compare Text makes the string comparisons here case-insensitive, including the
' Select Case matches on error text.
Option Compare Text
Option Explicit On
Option Strict Off

Imports System.IO
Imports System.Xml
Imports System.Data
Imports Microsoft.Office.Interop
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports EltaTix

Partial Public Class frmReport
	Inherits System.Windows.Forms.Form

#Region " Module Wide Property Variables "

#End Region

#Region " Module Wide Variables (Private Only) or Constants "



#End Region

#Region " Controls "

#End Region

#Region " Form Control Event Procedures "

#Region " Form Control and Overlaps Event Procedures "

	''' <summary>
	''' The error text on btnPreScan encodes two flags: strError1 means only the detection limit
	''' differs from strDefaultDetectionLimit, strError2 means only the graphic result value
	''' differs, and strError3 means both differ. This handler sets or clears the detection-limit
	''' flag and keeps the other one; for example, with strError3 showing, picking the default limit
	''' again leaves strError2. Nothing is tracked unless blnQualifierChecked is True.
	''' </summary>
	Private Sub cboDefaultDL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDefaultDL.SelectedIndexChanged
		If blnQualifierChecked = True Then
			If strDefaultDetectionLimit = cboDefaultDL.SelectedItem Then
				Select Case ErrorProvider1.GetError(btnPreScan)
					Case strError1
						ErrorProvider1.SetError(btnPreScan, "")
					Case strError3
						ErrorProvider1.SetError(btnPreScan, strError2)
				End Select
			Else
				' The selected limit differs from the default, so the detection-limit flag is
				' added: strError2 becomes strError3, and any text that is not one of the three,
				' including an empty one, becomes strError1.
				Select Case ErrorProvider1.GetError(btnPreScan)
					Case strError2
						ErrorProvider1.SetError(btnPreScan, strError3)
					Case strError1
						'already registered
					Case strError3
						'already registered
					Case Else
						ErrorProvider1.SetError(btnPreScan, strError1)
				End Select
			End If
		End If
	End Sub
	
	
	''' <summary>
	''' Mirrors the detection-limit handler for the graphic result value flag. Matching the stored
	''' default drops the flag (strError2 becomes empty, strError3 becomes strError1), and differing
	''' adds it (strError1 becomes strError3, an unflagged state becomes strError2). It runs on
	''' every keystroke, so the icon follows the text as it is typed.
	''' </summary>
	Private Sub txtDefaultGraphicResultValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefaultGraphicResultValue.TextChanged

		If blnQualifierChecked = True Then
            If strDefaultGraphicResultValue = txtDefaultGraphicResultValue.Text Then
                Select Case ErrorProvider1.GetError(btnPreScan)
                    Case strError2
                        ErrorProvider1.SetError(btnPreScan, "")
                    Case strError3
                        ErrorProvider1.SetError(btnPreScan, strError1)
                End Select
            Else
                Select Case ErrorProvider1.GetError(btnPreScan)
                    Case strError1
                        ErrorProvider1.SetError(btnPreScan, strError3)
                    Case strError2
                        'already registered
                    Case strError3
                        'already registered
                    Case Else
                        ErrorProvider1.SetError(btnPreScan, strError2)
                End Select
            End If
        End If

	End Sub

#End Region

#Region " Form Control Event Procedures "

	''' <summary>
	''' Collects two Access tables and opens frmExtraDupchecking to compare them. The first table is
	''' either the form's current one or one picked from a file, and it goes in with its field list.
	''' The second is always picked from a file. Any cancel, or an empty table choice, leaves
	''' without a message.
	''' </summary>
	Private Sub lnkPotentialOverlaps_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPotentialOverlaps.LinkClicked

		Try

            Dim strTargetInputDataTableName As String = ""
            Dim strTargetDatabasePath As String = ""
            Dim TargetTargetDBDeset As New clsEpiphinyDataset()
            Dim aFiledNamesListFromDB_Dialog As New ArrayList()


            Dim response1 As System.Windows.Forms.DialogResult

            ' Answering Yes reuses the form's own dataset, table name and field list instead of
            ' loading anything from a file.
            response1 = MessageBox.Show("Use the current data table?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If response1 = DialogResult.No Then
                ' OpenFileDialog1 is shared with the second pick below, so every property is reset
                ' before each showing.
                With OpenFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Select data table"
                    .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
                    .FilterIndex = 1
                    .FileName = ""
                End With

                'show file open dialog
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                    strTargetDatabasePath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                Else
                    Exit Sub
                End If

                Dim OpenDBSelectTable1 As New frmOpenDBSelectTable
                OpenDBSelectTable1.extDatabasePath = strTargetDatabasePath
                OpenDBSelectTable1.SelectedTableName = ""
                OpenDBSelectTable1.OpenAsViewOnly = True
                OpenDBSelectTable1.ShowDialog()

                If OpenDBSelectTable1.UserCanceled = True Then Exit Sub
                ' An empty table name is treated like a cancel.
                If Len(OpenDBSelectTable1.SelectedTableName) = 0 Then Exit Sub

                ' Index 0 is the Access connection type, and the chosen file becomes the
                ' connection file. The table's field names are then loaded into the local list,
                ' and if that fails the handler stops before the comparison database is asked for.
                TargetTargetDBDeset.ConnectionTypeIndex = 0
                TargetTargetDBDeset.EpiAccessDatabase.ConnectionFilePath = strTargetDatabasePath
                strTargetInputDataTableName = OpenDBSelectTable1.SelectedTableName

                '**************************************************************************
                'Make a new array list for the subroutine calling
                'Populate it with the field name arraylist from the selected database
                '**************************************************************************
                'Get the new table
                If Not GetFieldsNameFromDatabaseAndMakeVVLArray(TargetTargetDBDeset, strTargetInputDataTableName, aFiledNamesListFromDB_Dialog, False) Then Exit Sub
            Else
                'Use the current table
                strTargetInputDataTableName = InputDataTableName
                ' The field list assigned here is the form's own ArrayList instance, not a newly
                ' loaded one.
                TargetTargetDBDeset = SelectedDataset
                aFiledNamesListFromDB_Dialog = aFiledNamesListFromDB
            End If
            '********************************************************************************
            '********************************************************************************

            Dim strDatabasePath As String = ""
            Dim strInputDataTableName As String
            Dim SourceDBDeset As clsEpiphinyDataset

            '*********************************************************************************
            '*********************************************************************************
            '*********************************************************************************

            With OpenFileDialog1
                ' The second pick is the table that the first one is compared against.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Compare the data to"
                .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb"
                .FilterIndex = 1
                .FileName = ""
            End With

			'show file open dialog
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                strDatabasePath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
            Else
                Exit Sub
            End If

			Dim OpenDBSelectTable As New frmOpenDBSelectTable
			OpenDBSelectTable.extDatabasePath = strDatabasePath
			OpenDBSelectTable.SelectedTableName = ""
			OpenDBSelectTable.OpenAsViewOnly = True
			OpenDBSelectTable.ShowDialog()

			If OpenDBSelectTable.UserCanceled = True Then Exit Sub

            If Len(OpenDBSelectTable.SelectedTableName) = 0 Then Exit Sub
            strInputDataTableName = OpenDBSelectTable.SelectedTableName

			' A fresh dataset is built for the comparison file, set up like the first one with the
			' Access connection type.
			SourceDBDeset = New clsEpiphinyDataset()
			SourceDBDeset.ConnectionTypeIndex = 0
            SourceDBDeset.EpiAccessDatabase.ConnectionFilePath = strDatabasePath


            Dim VerticalDupchecking1 As New frmExtraDupchecking()

            ' The names cross over here: the table chosen first (the Target variables) becomes the
            ' dialog's source, and the one chosen second (the Source variables) becomes its
            ' target, together with its table name.
            With VerticalDupchecking1
                .UserSelectedFiledNamesListFromDB = aFiledNamesListFromDB_Dialog
                .InputDataTableName = strTargetInputDataTableName
                .UserSourceDataset = TargetTargetDBDeset

                .UserTargetDataset = SourceDBDeset
                .UserSelectedTableName_Target = strInputDataTableName
            End With

			VerticalDupchecking1.ShowDialog()

		Catch ex As Exception
			' Errors from any step, including the dialogs, are reported through the VB Err object
			' that the Catch fills, and then the handler ends.
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''' <summary>
	''' Opens the quick-resampling dialog on the whole current dataset and hands it the location and
	''' parameter lists. On any result except a cancel, it stamps the change time, refreshes the
	''' form and logs the dialog's UpdatesDescription.
	''' </summary>
	Private Sub lnkQuickResampling_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkQuickResampling.LinkClicked
		Try

			Me.Cursor = Cursors.WaitCursor

			'Check if user have reg to use this module
			If g_MySimpleReg.ActivationCodeCheck Then
				If g_MySimpleReg.Actived = False Then
					Me.Cursor = Cursors.Default
					Dim frmRegister1 As New frmAboutValiTest()
					frmRegister1.TabControl1.SelectedIndex = 1
					frmRegister1.ShowDialog()
				End If
			Else
				Exit Sub
			End If

			If g_MySimpleReg.ActivationCodeCheck = False Then Exit Sub
			If g_MySimpleReg.Actived = False Then Exit Sub

			Me.Cursor = Cursors.WaitCursor
			Dim QuickResamplingTable1 As New frmShowTableQuickResampling()
			QuickResamplingTable1.SelectedDataset = SelectedDataset
			QuickResamplingTable1.CurrentDatabasePath = CurrentWorkingOnDatabasePath
			QuickResamplingTable1.InputDataTableName = InputDataTableName
			QuickResamplingTable1.aFiledNamesListFromDB = aFiledNamesListFromDB
			QuickResamplingTable1.LocationList = aLocationListFromDB
			QuickResamplingTable1.ParameterList = aParameterListFromDB

			' The wait cursor is dropped before the modal dialog opens, and the Finally restores
			' the default cursor again on every exit path.
			Me.Cursor = Cursors.Default
			QuickResamplingTable1.ShowDialog()

			' Only a cancel skips the update; a dialog closed any other way is treated as having
			' changed the data.
			If QuickResamplingTable1.UserCanceled = True Then Exit Sub

			'now make the update
			datTimeStampWhenDataFromDBChanged = Now()
			ForceRefreshWhenDatabaseChanged()
			' rtfLog gets the description on its own indented line, while InsertMessage receives
			' it joined to the label on one line.
			rtfLog.Text = rtfLog.Text & vbCrLf & " - " & "Dataset resampled by quick resampling method: " & vbCrLf & "     " & QuickResamplingTable1.UpdatesDescription
            InsertMessage(" - Dataset resampled by quick resampling method: " & QuickResamplingTable1.UpdatesDescription, False)

			lnkQuickResampling.LinkVisited = True


		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Me.Cursor = Cursors.Default
			GC.Collect()
		End Try
	End Sub

	''' <summary>
	''' Opens frmShowTableResample for one location and one parameter taken from the graph combo
	''' boxes. Unlike the quick version, the update is gated on the dialog's UpdatedChanges rather
	''' than on UserCanceled.
	''' </summary>
	Private Sub lnkNormalResampling_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNormalResampling.LinkClicked

		Try

			Me.Cursor = Cursors.WaitCursor

			'Check if user have reg to use this module
			If g_MySimpleReg.ActivationCodeCheck Then
				Me.Cursor = Cursors.Default
				If g_MySimpleReg.Actived = False Then
					Dim frmRegister1 As New frmAboutValiTest()
					frmRegister1.TabControl1.SelectedIndex = 1
					frmRegister1.ShowDialog()
				End If
			Else
				Exit Sub
			End If

			If g_MySimpleReg.ActivationCodeCheck = False Then Exit Sub
			If g_MySimpleReg.Actived = False Then Exit Sub

			'检查所选择的location 
			If (cboGraphLocationAll.SelectedIndex = -1) OrElse (Len(cboGraphLocationAll.SelectedItem.ToString) = 0) Then
				MessageBox.Show("Please select a valid location first.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If

			' As with the location, OrElse tests SelectedIndex first, so SelectedItem.ToString is
			' never called when nothing is selected. An item whose text is empty is also refused.
			If (cboGraphParameterAll.SelectedIndex = -1) OrElse (Len(cboGraphParameterAll.SelectedItem.ToString) = 0) Then
				MessageBox.Show("Please select a valid parameter first.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If

			Me.Cursor = Cursors.WaitCursor

			Dim ResamplingTable1 As New frmShowTableResample()
			ResamplingTable1.SelectedDataset = SelectedDataset
			ResamplingTable1.CurrentDatabasePath = CurrentWorkingOnDatabasePath
			ResamplingTable1.InputDataTableName = InputDataTableName
			ResamplingTable1.aFiledNamesListFromDB = aFiledNamesListFromDB
			' The combo boxes' item texts are passed, not their indices.
			ResamplingTable1.SelectedParameter = cboGraphParameterAll.SelectedItem.ToString
			ResamplingTable1.SelectedLocation = cboGraphLocationAll.SelectedItem.ToString
			Me.Cursor = Cursors.Default
			ResamplingTable1.ShowDialog()

            'now make the update
            If ResamplingTable1.UpdatedChanges Then
                datTimeStampWhenDataFromDBChanged = Now()
                ForceRefreshWhenDatabaseChanged()
                rtfLog.Text = rtfLog.Text & vbCrLf & " - " & "Dataset resampled: " & vbCrLf & "     " & ResamplingTable1.UpdatesDescription
                InsertMessage(" - Dataset resampled: " & ResamplingTable1.UpdatesDescription, False)

                lnkNormalResampling.LinkVisited = True
            End If

		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Me.Cursor = Cursors.Default
			GC.Collect()
		End Try

	End Sub

	''' <summary>
	''' Opens frmShowTableCalculate on the current table and, after a confirmed change, rebuilds the
	''' parameter list and the graph setup.
	''' </summary>
	Private Sub lnkMakeNewParameter_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMakeNewParameter.LinkClicked

		Try

			' Index 0 is the Access connection used throughout this file. Any higher index is
			' refused before the registration check runs.
			If SelectedDataset.ConnectionTypeIndex >= 1 Then
				MessageBox.Show("This feature is not available to SQL Database yet.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If

			Me.Cursor = Cursors.WaitCursor

			'Check if user have reg to use this module
			If g_MySimpleReg.ActivationCodeCheck Then
				Me.Cursor = Cursors.Default
				If g_MySimpleReg.Actived = False Then
					Dim frmRegister1 As New frmAboutValiTest()
					frmRegister1.TabControl1.SelectedIndex = 1
					frmRegister1.ShowDialog()
				End If
			Else
				Exit Sub
			End If

			If g_MySimpleReg.ActivationCodeCheck = False Then Exit Sub
			If g_MySimpleReg.Actived = False Then Exit Sub

			Me.Cursor = Cursors.WaitCursor
			Dim CalculateTable1 As New frmShowTableCalculate()
			CalculateTable1.CurrentDatabasePath = CurrentWorkingOnDatabasePath
			CalculateTable1.InputDataTableName = InputDataTableName
			CalculateTable1.aFiledNamesListFromDB = aFiledNamesListFromDB
			Me.Cursor = Cursors.Default
			CalculateTable1.ShowDialog()

			' On changes, the date and parameter tabs are tagged for refresh, the parameter list
			' is rebuilt from the current table, the graph setup is redone and the form is
			' refreshed. Unlike the resampling and join handlers, this path does not set
			' datTimeStampWhenDataFromDBChanged.
			If CalculateTable1.UpdatedChanges Then

                'Mark the pages of D param & paraemterlist as NEED REFRESHING
                'Only force daparameter and dadate to refresh
                tabDate.Tag = "Need Refresh"
                tabParameter.Tag = "Need Refresh"

                'triger a new parameter list make
                FindAllParametersFromDB(SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Parameter, strLogicField_CAS)

                'Graphic setup also need refresh
                SetupGraphResult()
				ForceRefreshWhenDatabaseChanged()
				rtfLog.Text = rtfLog.Text & vbCrLf & " - " & "Parameter updates: " & vbCrLf & "     " & CalculateTable1.UpdatesDescription
                InsertMessage(" - Parameter updates: " & CalculateTable1.UpdatesDescription, False)

                lnkMakeNewParameter.LinkVisited = True
            End If

		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Me.Cursor = Cursors.Default
		End Try


	End Sub

	''' <summary>
	''' Follows the same flow as the parameter calculation but uses frmJoinUpdate. Like the quick
	''' resampling, it is gated on UserCanceled rather than on UpdatedChanges.
	''' </summary>
	Private Sub lnkJoinCalculation_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkJoinCalculation.LinkClicked
		Try

			If SelectedDataset.ConnectionTypeIndex >= 1 Then
				MessageBox.Show("This feature is not available to SQL Database yet.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
				Exit Sub
			End If

			Me.Cursor = Cursors.WaitCursor

			'Check if user have reg to use this module
			If g_MySimpleReg.ActivationCodeCheck Then
				Me.Cursor = Cursors.Default
				If g_MySimpleReg.Actived = False Then
					Dim frmRegister1 As New frmAboutValiTest()
					frmRegister1.TabControl1.SelectedIndex = 1
					frmRegister1.ShowDialog()
				End If
			Else
				Exit Sub
			End If

			If g_MySimpleReg.ActivationCodeCheck = False Then Exit Sub
			If g_MySimpleReg.Actived = False Then Exit Sub

			Me.Cursor = Cursors.WaitCursor
			Dim JoinTable1 As New frmJoinUpdate()
			JoinTable1.CurrentDatabasePath = CurrentWorkingOnDatabasePath
			JoinTable1.InputDataTableName = InputDataTableName
			JoinTable1.aFiledNamesListFromDB = aFiledNamesListFromDB

			Me.Cursor = Cursors.Default
			JoinTable1.ShowDialog()
			' Any close other than a cancel stamps the change time, refreshes the form and logs
			' the join.
			If JoinTable1.UserCanceled = True Then Exit Sub

			'now make the update
			datTimeStampWhenDataFromDBChanged = Now()
			ForceRefreshWhenDatabaseChanged()
			rtfLog.Text = rtfLog.Text & vbCrLf & " - " & "Join updates: " & vbCrLf & "     " & JoinTable1.UpdatesDescription
            InsertMessage(" - Join updates: " & JoinTable1.UpdatesDescription, False)

			lnkJoinCalculation.LinkVisited = True

		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		Finally
			Me.Cursor = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Opens frmStatistic with the current field, parameter and location selections as indices,
	''' plus the lists loaded from the database. An index of -1 is passed through when nothing is
	''' selected. There is no cursor handling, and the link is marked visited once the dialog
	''' closes, whatever the user did.
	''' </summary>
	Private Sub lnkStat_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkStat.LinkClicked
		Try
			If g_MySimpleReg.ActivationCodeCheck Then
				If g_MySimpleReg.Actived = False Then
					Dim frmRegister1 As New frmAboutValiTest()
					frmRegister1.TabControl1.SelectedIndex = 1
					frmRegister1.ShowDialog()
				End If
			Else
				Exit Sub
			End If

			If g_MySimpleReg.ActivationCodeCheck = False Then Exit Sub
			If g_MySimpleReg.Actived = False Then Exit Sub

			Dim statForm As New frmStatistic

            statForm.SelctedNumericFieldIndex = cboSelectField.SelectedIndex
            statForm.SelctedParameterIndex = cboGraphParameterAll.SelectedIndex
            statForm.SelctedLocationIndex = cboGraphLocationAll.SelectedIndex
            statForm.SelctedParameterListFromDB = aParameterListFromDB
            statForm.SelctedLocationListFromDB = aLocationListFromDB
            statForm.SelctedSampleDateListFromDB = aSampleDateListFromDB

            statForm.ShowDialog()
            lnkStat.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

	''' <summary>
	''' Asks for a .vat file and writes the autopilot template to it. With txtPilotName empty, the
	''' dialog suggests "*.vat" and the template name comes from the chosen file. Otherwise the
	''' dialog suggests the box text plus ".vat", and the box text stays the template name even if
	''' the file is renamed. For example, box "Lab1" saved as Other.vat gives the name "Lab1", and
	''' an empty box saved as Other.vat gives "Other".
	''' </summary>
	Private Sub btnSaveAutoPilot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveAutoPilot.Click
		Dim strGivenPath As String = ""
		Dim strGivenName As String = ""

		If Len(txtPilotName.Text) = 0 Then
			strGivenName = "*.vat"
			strGivenPath = ""
		Else
			' strGivenPath holds the typed name here, not a path; only its length decides below
			' where the template name comes from.
			strGivenPath = txtPilotName.Text
			strGivenName = txtPilotName.Text & ".vat"
		End If

		With SaveFileDialog1
			.InitialDirectory = g_objAiFolder.SelectFolder
			.Title = "Save the current " & EPI_ProductName_VT & " Autopilot Template As"
			.Filter = EPI_ProductName_VT & " Autopilot Template File (*.vat)|*.vat"
			.FilterIndex = 1
			.FileName = strGivenName
		End With

		Try
			'show file open dialog
			If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
				Dim strTemplatePath As String = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
				Dim strTemplateName As String = ""
				If Len(strGivenPath) = 0 Then
					strTemplateName = System.IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
				Else
					strTemplateName = strGivenPath
				End If

				ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

				If WriteBackAutopilotAsXML(strTemplatePath, strTemplateName) = True Then
					MessageBox.Show("Current " & EPI_ProductName_VT & " Autopilot Template was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
					rtfLog.Text = rtfLog.Text & vbCrLf & EPI_ProductName_VT & " Autopilot Template was saved as " & strTemplatePath
                    InsertMessage(EPI_ProductName_VT & " Autopilot Template was saved as " & strTemplatePath, False)

                    ' The box is updated only after a successful write, so the next save suggests
                    ' the same name.
                    txtPilotName.Text = strTemplateName

				End If
			Else
				Exit Sub
			End If

		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	''' <summary>
	''' Rewrites the FieldsValidValueList table of the XML file at strGivenPath with five autopilot
	''' rows: Range, Header, Field, Calculation and MasterFolder. Each row carries FieldTableName
	''' "Autopilot" and FieldName strGivenName. Returns False, after a message, when the file cannot
	''' be created or read or the write fails.
	''' </summary>
	Private Function WriteBackAutopilotAsXML(ByVal strGivenPath As String, ByVal strGivenName As String) As Boolean

		Dim AutopilotDataset As New DataSet()
		Dim AutopilotDataTable As New DataTable()
        Dim strPathToDestinationXML As String = ""

        ' A missing file is first created by MakeCopyFromLatestTemplate_ValiValueList so that the
        ' read below has a file to open. If that copy fails, nothing is written.
        If File.Exists(strGivenPath) = False Then
            If MakeCopyFromLatestTemplate_ValiValueList(strGivenPath) = False Then
                Return False
            End If
        End If
        strPathToDestinationXML = strGivenPath

		Try
			Using AutopilotReaderTextReader As New XmlTextReader(strPathToDestinationXML)
			' With XmlResolver set to Nothing, external references in the file are not resolved
			' during the read.
			AutopilotReaderTextReader.XmlResolver = Nothing
			AutopilotDataset.Clear()
			AutopilotDataset.ReadXml(AutopilotReaderTextReader)
			' If the file has no table of that name, this is Nothing and the Rows.Clear below
			' throws; the second Try turns that into a message and a False result.
			AutopilotDataTable = AutopilotDataset.Tables("FieldsValidValueList")
			AutopilotReaderTextReader.Close()
			End Using

		Catch ex As Exception
			MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		End Try


		Try
			' All existing rows are dropped, so the table ends with exactly the five rows added
			' below. Other tables in the dataset stay as read and are written back unchanged.
			AutopilotDataTable.Rows.Clear()

			Dim AutopilotDataRow As Data.DataRow

			' Each row maps one global autopilot: its path goes to FieldValidValue, its name to
			' FieldDescription and its Enabled flag to FieldFlag.
			AutopilotDataRow = AutopilotDataTable.NewRow()
			AutopilotDataRow("FieldTableName") = "Autopilot"
			AutopilotDataRow("FieldName") = strGivenName
			AutopilotDataRow("FieldDataFormat") = "Range"
			AutopilotDataRow("FieldValidValue") = g_RangeAutoPilot.AutoPilotPath
			AutopilotDataRow("FieldDescription") = g_RangeAutoPilot.AutoPilotName
			AutopilotDataRow("FieldFlag") = g_RangeAutoPilot.Enabled
			AutopilotDataTable.Rows.Add(AutopilotDataRow)

			AutopilotDataRow = AutopilotDataTable.NewRow()
			AutopilotDataRow("FieldTableName") = "Autopilot"
			AutopilotDataRow("FieldName") = strGivenName
			AutopilotDataRow("FieldDataFormat") = "Header"
			AutopilotDataRow("FieldValidValue") = g_HeaderAutoPilot.AutoPilotPath
			AutopilotDataRow("FieldDescription") = g_HeaderAutoPilot.AutoPilotName
			AutopilotDataRow("FieldFlag") = g_HeaderAutoPilot.Enabled
			AutopilotDataTable.Rows.Add(AutopilotDataRow)


			' FOR THE STRUCTURED AUTOPILOT, UPDATE THE FIELD AP FILE (BOTH ORIGINAL FILE AND THE RE- MADE PRE-FILLED FILE IF NOT EXIST)
			AutopilotDataRow = AutopilotDataTable.NewRow()
			AutopilotDataRow("FieldTableName") = "Autopilot"
			AutopilotDataRow("FieldName") = strGivenName
			AutopilotDataRow("FieldDataFormat") = "Field"
			' When the field autopilot has no path, this looks for "<database name>_Fields.xml"
			' beside the current database and copies it beside the template as "<template
			' name>_Fields.xml". For example, database C:\Data\Site.mdb and template D:\T\Plan.vat
			' give the source C:\Data\Site_Fields.xml and the destination D:\T\Plan_Fields.xml.
			If g_FieldAutoPilot.AutoPilotPath Is Nothing Then
				Dim strCandidateSourceAP As String = System.IO.Path.GetDirectoryName(Me.CurrentWorkingOnDatabasePath) _
													 & "\" _
													 & System.IO.Path.GetFileNameWithoutExtension(Me.CurrentWorkingOnDatabasePath) _
													 & "_Fields.xml"
				Dim strCandidateDestAP As String = System.IO.Path.GetDirectoryName(strPathToDestinationXML) _
												   & "\" _
												   & System.IO.Path.GetFileNameWithoutExtension(strPathToDestinationXML) _
												   & "_Fields.xml"


				'make the default AP using prefilled field AP variables
				If File.Exists(strCandidateSourceAP) Then
					' File.Copy throws when source and destination are the same file, so the copy
					' is skipped when both names resolve to the same full path. An existing
					' destination is overwritten.
					If System.IO.Path.GetFullPath(strCandidateSourceAP) <> System.IO.Path.GetFullPath(strCandidateDestAP) Then
						File.Copy(strCandidateSourceAP, strCandidateDestAP, True)
					End If
					' This sets the global, so later saves see the new path and skip this branch.
					g_FieldAutoPilot.AutoPilotPath = strCandidateDestAP
					g_FieldAutoPilot.Enabled = True
				End If

				' The name is set even when no source file exists. AutoPilotPath then stays
				' Nothing and the field autopilot off, so the lookup runs again on the next save.
				g_FieldAutoPilot.AutoPilotName = System.IO.Path.GetFileNameWithoutExtension(strPathToDestinationXML)
			End If
			AutopilotDataRow("FieldValidValue") = g_FieldAutoPilot.AutoPilotPath
			AutopilotDataRow("FieldDescription") = g_FieldAutoPilot.AutoPilotName
			AutopilotDataRow("FieldFlag") = g_FieldAutoPilot.Enabled
			AutopilotDataTable.Rows.Add(AutopilotDataRow)


			AutopilotDataRow = AutopilotDataTable.NewRow()
			AutopilotDataRow("FieldTableName") = "Autopilot"
			AutopilotDataRow("FieldName") = strGivenName
			AutopilotDataRow("FieldDataFormat") = "Calculation"
			AutopilotDataRow("FieldValidValue") = g_CalculationAutoPilot.AutoPilotPath
			AutopilotDataRow("FieldDescription") = g_CalculationAutoPilot.AutoPilotName
			AutopilotDataRow("FieldFlag") = g_CalculationAutoPilot.Enabled
			AutopilotDataTable.Rows.Add(AutopilotDataRow)

			AutopilotDataRow = AutopilotDataTable.NewRow()
			AutopilotDataRow("FieldTableName") = "Autopilot"
			AutopilotDataRow("FieldName") = strGivenName
			' The MasterFolder row is always written empty and switched off.
			AutopilotDataRow("FieldDataFormat") = "MasterFolder"
			AutopilotDataRow("FieldValidValue") = ""
			AutopilotDataRow("FieldDescription") = ""
			AutopilotDataRow("FieldFlag") = False
			AutopilotDataTable.Rows.Add(AutopilotDataRow)

            ' The whole dataset is written back over the file at strGivenPath, the same file it
            ' was read from.
            AutopilotDataset.WriteXml(strGivenPath)
			AutopilotDataTable.AcceptChanges()
			AutopilotDataset.AcceptChanges()
			AutopilotDataset.Dispose()

			Return True

		Catch ex As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		End Try

	End Function

	''' <summary>
	''' This context menu entry only hands off to EditSelectedLibrary_P.
	''' </summary>
	Private Sub cmnuEditLibraryP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEditLibraryP.Click
		EditSelectedLibrary_P()
	End Sub


#End Region

#End Region

End Class
