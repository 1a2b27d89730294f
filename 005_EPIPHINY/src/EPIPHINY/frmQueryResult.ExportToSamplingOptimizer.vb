' Builds a CSV file for the sampling optimizer from the form's current query, and also handles the
' shape-file export menu item. ExportToSO first saves the query's SQL into the Access dataset as a
' stored query. It then copies the chosen reserved fields, plus the location coordinates, into a
' first temporary table. Next it decides which date field to use, asking the user for a date when
' needed and stamping it into that table. A second temporary table is then pivoted so that each
' parameter becomes a column, and the result is written to the CSV. Each step reads the table
' built by the step before it, so their order cannot change.
Option Strict Off
Option Explicit On

Imports EltaTix
Imports System.Data.OleDb
Imports System.IO
Imports EPIPHINY.modSystem
Imports EPIPHINY.modGroup
Imports EPIPHINY.modTableStructure
Imports EPIPHINY.modGeneralDatabase

Namespace EPIPHINY
Partial Public Class frmQueryResult
	Inherits System.Windows.Forms.Form
	
#Region "Methods for Export to Sampling Optimizer"
	''' <summary>
	''' Returns True only after the CSV has been written; every failure path sets False and exits,
	''' and most report through InsertMessage or a message box first. The StreamWriter opened below
	''' creates the file at strGivenFinalCSVfilePath or overwrites an existing one.
	''' blnGivenMultipleReportDateIsOK selects the dialog that also offers to keep the original,
	''' differing ReportDate values.
	''' </summary>
	Private Function ExportToSO(ByVal strGivenFinalCSVfilePath As String, ByVal blnGivenMultipleReportDateIsOK As Boolean) As Boolean
		Try
			Dim strLocalError As String
			Dim strLocalQueryStepOneTable As String, strLocalQueryStepTwoTable As String
			Dim strLocalOriginalQueryTableName As String, strLocalDataOptimizerQueryName As String
			Dim arrSelectedFieldCurrent() As String
			Dim aReservedFieldIndex() As Integer
			Dim aSQL_forStep1 As String, aSQL_forStep2 As String
			Dim strLocalSQLString_forTransformationQuery As String
			Dim objLocalConnection As System.Data.OleDb.OleDbConnection
			Dim objLocalFillConnection As System.Data.OleDb.OleDbConnection
			Dim objLocalCommand As System.Data.OleDb.OleDbCommand
			Dim objLocalDataAdapter As System.Data.OleDb.OleDbDataAdapter
			Dim objLocalDataset As System.Data.DataSet
			Dim objLocalTransFormationDataTable As System.Data.DataTable
			Dim objLocalDataRow As System.Data.DataRow
			Dim intLocalDistinctReportDateCount As Integer
			Dim intLocalDistinctReportDateTimeCount As Integer
			Dim LocalReportDate As String, LocalReportDateTime As String
			Dim strLocalNumbers As String
			Dim blnLocalAskForReportDate As Boolean, blnLocalUseReportDateTime As Boolean
			Dim objSampleDate As ArrayList, aCount As Integer
			Dim blnLocalKeepOriginalReportDate As Boolean
			Dim strLocalUserReportDate As String, strLocalFormattedReportDate As String
			Dim frmLocalAskAdvanced As frmAskForUserTextInput_Advanced2
			Dim frmLocalAsk As frmAskForUserTextInput
			Dim strLocalUpdateSQL As String
			Dim objLocalWriter As System.IO.StreamWriter
			Dim strLocalQuote As String, strLocalDelimiter As String
			Dim strLocalHeaderLine As String, strLocalRowLine As String, strLocalCellValue As String
			Dim intLocalColumnIndex As Integer, intLocalRowIndex As Integer
			
			strLocalError = ""
			' Both temporary table names come from modGroup.TEMPTABLENAME with different suffixes.
			' The same names serve as SELECT INTO targets and as sources for the later queries.
			strLocalQueryStepOneTable = modGroup.TEMPTABLENAME & "SO_Step1"
			strLocalQueryStepTwoTable = modGroup.TEMPTABLENAME & "SO_Step2"
			' The step-one SQL reads from this stored query by name, so it must be saved before
			' that SQL runs.
			strLocalOriginalQueryTableName = "qryQueryResult"
			strLocalDataOptimizerQueryName = "qryDataOptimizer"
			
			'1. Save the current query as a query (qryQueryResult) in the dataset
			If modGeneralDatabase.SaveSQLAsQuerySilentlyInAccess(QueryCurrent.SQL_Statement, strLocalOriginalQueryTableName, SelectedDataset.EpiDatasetPath, strLocalError) = False Then
				InsertMessage(strLocalError, True)
				ExportToSO = False
				Exit Function
			End If
			
			'SampleDate = Sampling Date (date of physical sampling)
			'ReportData = General Date field used by EpiState for Dataset processing (Restore Default)
			'ReportDate = Time Stamp of Imported Result as REQUIRED For Dataset Processing (General Date field/ ReportDate Field Reserved For EpiState Date-Field-Switch Usage)
			
			arrSelectedFieldCurrent = New String() {astrReservedFieldTranslated_tData(1), "SiteID", astrReservedFieldTranslated_tData(3), _
							astrReservedFieldTranslated_tData(6), astrReservedFieldTranslated_tData(4), astrReservedFieldTranslated_tData(10), _
							astrReservedFieldTranslated_tData(9), astrReservedFieldTranslated_tData(11), astrReservedFieldTranslated_tData(19)}
			' This array runs in step with arrSelectedFieldCurrent, position by position; the
			' literal "SiteID" sits against index 2. FixedFieldNameAsChecking receives both, so
			' reordering one array means reordering the other.
			aReservedFieldIndex = New Integer() {1, 2, 3, 6, 4, 10, 9, 11, 19}
			FixedFieldNameAsChecking(arrSelectedFieldCurrent, aReservedFieldIndex, astrReservedFieldTranslated_tData)
			
			'Step 1. Create a new table adding the coordinates of the locations to the original query result
			aSQL_forStep1 = "SELECT " & arrSelectedFieldCurrent(0) & ", " & arrSelectedFieldCurrent(1) & ", " & arrSelectedFieldCurrent(2) & ", " & _
							arrSelectedFieldCurrent(3) & ", " & _
							arrSelectedFieldCurrent(4) & ", " & arrSelectedFieldCurrent(5) & ", " & _
							arrSelectedFieldCurrent(6) & ", " & arrSelectedFieldCurrent(7) & ", " & arrSelectedFieldCurrent(8) & _
							", [" & modGroup.gTLOCATION & "].[" & astrReservedFieldTranslated_tblLocation(3) & "] AS northcoordinate, [" & modGroup.gTLOCATION & "].[" & astrReservedFieldTranslated_tblLocation(2) & "] AS eastcoordinate " & _
							" INTO " & strLocalQueryStepOneTable & " FROM [" & strLocalOriginalQueryTableName & "] LEFT JOIN [" & modGroup.gTLOCATION & "] ON " & strLocalOriginalQueryTableName & "." & astrReservedFieldTranslated_tData(2) & _
							" = " & modGroup.gTLOCATION & "." & astrReservedFieldTranslated_tblLocation(1)
			
			' The LEFT JOIN keeps result rows that have no matching location; their
			' northcoordinate and eastcoordinate stay null, and step two filters them out by those
			' alias names.
			If modGeneralDatabase.CreateTableSilentlyInAccess(aSQL_forStep1, strLocalQueryStepOneTable, SelectedDataset.EpiDatasetPath, strLocalError) = False Then
				InsertMessage(strLocalError, True)
				ExportToSO = False
				Exit Function
			End If
			
			' These defaults stay in place if the scan below fails part way, and zero counts steer
			' the decision below toward asking the user for a date.
			intLocalDistinctReportDateCount = 0
			intLocalDistinctReportDateTimeCount = 0
			LocalReportDateTime = ""
			LocalReportDate = ""
			strLocalNumbers = ""
			
			'2. Find how many distinct dates are in the ReportDate and ReportData fields, and the first of each
			objLocalCommand = New System.Data.OleDb.OleDbCommand
			' The scan queries the step-one table through strConnection_localPublic, so that
			' connection must reach the database the table was created in, or every query here
			' fails.
			objLocalConnection = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)
			Try
				objLocalConnection.Open()
				objLocalCommand.Connection = objLocalConnection
				With objLocalCommand
					' Formatting as short date before DISTINCT counts days, not instants: 3/1
					' 08:00 and 3/1 14:00 give a count of 1. Count skips nulls, so a column
					' holding only nulls counts 0.
					.CommandText = "SELECT Count([distictDateTime]) AS Expr1 " & _
								 " FROM (select distinct format([" & astrReservedFieldTranslated_tData(1) & "] , 'short date')  AS distictDateTime FROM [" & strLocalQueryStepOneTable & "])"
				End With
				intLocalDistinctReportDateCount = CInt(objLocalCommand.ExecuteScalar)
				With objLocalCommand
					.CommandText = "SELECT Count([distictDateTime]) AS Expr1 " & _
								 " FROM (select distinct format([" & astrReservedFieldTranslated_tData(19) & "] , 'short date')  AS distictDateTime FROM [" & strLocalQueryStepOneTable & "])"
				End With
				intLocalDistinctReportDateTimeCount = CInt(objLocalCommand.ExecuteScalar)
				With objLocalCommand
					' Ascending order makes TOP 1 the earliest ReportData value, which is later
					' offered as the default text in the date dialog.
					.CommandText = "SELECT TOP 1 " & astrReservedFieldTranslated_tData(1) & " FROM " & strLocalQueryStepOneTable & " WHERE " & astrReservedFieldTranslated_tData(1) & " Is Not Null ORDER by " & astrReservedFieldTranslated_tData(1)
				End With
				' Nulls are left out, so a column without any date gives no row. Convert.ToString
				' turns that into an empty string, which the checks below treat as a missing date.
				LocalReportDate = Convert.ToString(objLocalCommand.ExecuteScalar)
				With objLocalCommand
					' This query has no null filter. Access sorts nulls first in ascending order,
					' so any null ReportDate makes the first value DBNull, its ToString is empty,
					' and the decision below then asks the user.
					.CommandText = "SELECT TOP 1 " & astrReservedFieldTranslated_tData(19) & " FROM " & strLocalQueryStepOneTable & " ORDER by " & astrReservedFieldTranslated_tData(19)
				End With
				LocalReportDateTime = objLocalCommand.ExecuteScalar.ToString
				objLocalConnection.Close()
			Catch excpScan As Exception
				' The error is only logged and execution continues with whatever counts and values
				' were already read.
				InsertMessage("Scan table error: " & Err.Description, True)
			Finally
				objLocalConnection.Close()
			End Try
			
			'Decide which date field to use and whether the user must assign a date
			blnLocalAskForReportDate = True
			blnLocalUseReportDateTime = False
			' There are three cases. One distinct ReportData day means that field is used without
			' asking. Otherwise, one distinct ReportDate day with a non-empty first value means
			' field 19 is used without asking. Anything else asks the user and uses field 19.
			' Example: ReportData spanning two days but ReportDate on a single day takes the
			' second case.
			If intLocalDistinctReportDateCount = 1 Then
				' An empty first value here means the scan did not return a date despite the
				' count, so the export stops and asks for QA/QC.
				If Len(LocalReportDate) = 0 Then
					blnLocalAskForReportDate = True
					blnLocalUseReportDateTime = True
					System.Windows.Forms.MessageBox.Show("The query result does not have a valid SampleDate entry, please run QA/QC first and try again.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
					ExportToSO = False
					Exit Function
				End If
				blnLocalAskForReportDate = False
				blnLocalUseReportDateTime = False
			ElseIf intLocalDistinctReportDateTimeCount = 1 Then
				If Len(LocalReportDateTime) = 0 Then
					blnLocalAskForReportDate = True
					blnLocalUseReportDateTime = True
				Else
					blnLocalAskForReportDate = False
					blnLocalUseReportDateTime = True
				End If
			Else
				blnLocalAskForReportDate = True
				blnLocalUseReportDateTime = True
			End If
			
			' FillOutSampleDateTab fills chklstSampleDate, and its item texts become the
			' predefined choices listed in either dialog.
			If blnLocalAskForReportDate Then
				objSampleDate = New ArrayList
				FillOutSampleDateTab()
				For aCount = 0 To chklstSampleDate.Items.Count - 1
					objSampleDate.Add(chklstSampleDate.Items(aCount).ToString)
				Next
				strLocalUserReportDate = ""
				blnLocalKeepOriginalReportDate = False
				' In the advanced dialog, option index 0 keeps the original ReportDate values. No
				' update is run then, so field 19 is exported as is, possibly with several dates.
				If blnGivenMultipleReportDateIsOK Then
					frmLocalAskAdvanced = New frmAskForUserTextInput_Advanced2
					frmLocalAskAdvanced.UserPredefinedTitle = "Assign ReportDate Temporarily"
					frmLocalAskAdvanced.UserPredefinedLabel = "Please enter a valid date/time value for the ReportDate."
					frmLocalAskAdvanced.UserPredefinedOptionLabel1 = "Use original multiple ReportDate as is"
					frmLocalAskAdvanced.UserPredefinedOptionLabel2 = "Use unified single ReportDate"
					frmLocalAskAdvanced.UserInputText = LocalReportDate
					frmLocalAskAdvanced.UserPredefinedArrayList = objSampleDate
					frmLocalAskAdvanced.ShowDialog()
					If frmLocalAskAdvanced.UserCanceled Then
						ExportToSO = False
						Exit Function
					End If
					strLocalUserReportDate = frmLocalAskAdvanced.UserInputText
					If frmLocalAskAdvanced.UserOptionIndex = 0 Then
						blnLocalKeepOriginalReportDate = True
					Else
						blnLocalKeepOriginalReportDate = False
					End If
				Else
					frmLocalAsk = New frmAskForUserTextInput
					frmLocalAsk.UserPredefinedTitle = "Assign ReportDate Temporarily"
					frmLocalAsk.UserPredefinedLabel = "Please enter a valid date/time value for the ReportDate."
					frmLocalAsk.UserInputText = LocalReportDate
					frmLocalAsk.UserPredefinedArrayList = objSampleDate
					frmLocalAsk.ShowDialog()
					If frmLocalAsk.UserCanceled Then
						ExportToSO = False
						Exit Function
					End If
					strLocalUserReportDate = frmLocalAsk.UserInputText
					blnLocalKeepOriginalReportDate = False
				End If
				' The empty and IsDate checks apply only when a single unified date will be
				' written.
				If Not blnLocalKeepOriginalReportDate AndAlso Len(strLocalUserReportDate) = 0 Then
					System.Windows.Forms.MessageBox.Show("The ReportDate can't be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					ExportToSO = False
					Exit Function
				End If
				If Not blnLocalKeepOriginalReportDate AndAlso Not IsDate(strLocalUserReportDate) Then
					System.Windows.Forms.MessageBox.Show("The format of ReportDate is not valid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
					ExportToSO = False
					Exit Function
				End If
				If Not blnLocalKeepOriginalReportDate Then
					' The date is formatted by DateTimeFormatHandler_YYYYMMDD_HHMMSS and wrapped
					' in # as an Access date literal. The UPDATE has no WHERE, so every row of the
					' step-one table gets this date, and none stays null for step two's filter.
					strLocalFormattedReportDate = g_objConnString.DateTimeFormatHandler_YYYYMMDD_HHMMSS(CDate(strLocalUserReportDate))
					strLocalUpdateSQL = "UPDATE [" & strLocalQueryStepOneTable & "] SET " & astrReservedFieldTranslated_tData(19) & " = #" & strLocalFormattedReportDate & "#"
					g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strLocalUpdateSQL)
					' A failed update returns False here without adding a message of its own.
					If modGeneralDatabase.RunQueryInAccess(strLocalUpdateSQL, SelectedDataset.EpiDatasetPath) = False Then
						ExportToSO = False
						Exit Function
					End If
				End If
			End If
			
			'3. Second step of transposing data, sorted by date, SiteID and Parameter
			If blnLocalUseReportDateTime Then
				' The chosen date field becomes [Date] as mm/dd/yyyy text. Rows lacking either
				' coordinate or that date are dropped, which removes the unmatched rows kept by
				' step one's LEFT JOIN.
				aSQL_forStep2 = "Select Format([" & astrReservedFieldTranslated_tData(19) & "], 'mm/dd/yyyy') AS [Date], SiteID, " & astrReservedFieldTranslated_tData(3) & ", " & astrReservedFieldTranslated_tData(9) & ",  cStr([NorthCoordinate]) AS [NorthCoordinate1], cStr([EastCoordinate]) AS [EastCoordinate1] " & " INTO " & strLocalQueryStepTwoTable & " FROM " & strLocalQueryStepOneTable & " WHERE Not((NorthCoordinate is null) or (EastCoordinate Is null) or (" & astrReservedFieldTranslated_tData(19) & " Is null)) " & " Order by " & astrReservedFieldTranslated_tData(19) & ", SiteID, " & astrReservedFieldTranslated_tData(3) & ""
			Else
				' This branch is the same as the one above, but it uses the ReportData field that
				' was found to hold a single day.
				aSQL_forStep2 = "Select Format([" & astrReservedFieldTranslated_tData(1) & "], 'mm/dd/yyyy') AS [Date], SiteID, " & astrReservedFieldTranslated_tData(3) & ", " & astrReservedFieldTranslated_tData(9) & ",  cStr([NorthCoordinate]) AS [NorthCoordinate1], cStr([EastCoordinate]) AS [EastCoordinate1] " & " INTO " & strLocalQueryStepTwoTable & " FROM " & strLocalQueryStepOneTable & " WHERE Not((NorthCoordinate is null) or (EastCoordinate Is null) or (" & astrReservedFieldTranslated_tData(1) & " Is null)) " & " Order by " & astrReservedFieldTranslated_tData(1) & ", SiteID, " & astrReservedFieldTranslated_tData(3) & ""
			End If
			' If the filter removes every row, the table is still created, and the empty pivot is
			' caught by the check before writing.
			If modGeneralDatabase.CreateTableSilentlyInAccess(aSQL_forStep2, strLocalQueryStepTwoTable, SelectedDataset.EpiDatasetPath, strLocalError) = False Then
				InsertMessage(strLocalError, True)
				ExportToSO = False
				Exit Function
			End If
			
			'Transpose the results: one column per parameter
			strLocalSQLString_forTransformationQuery = "TRANSFORM First(" & strLocalQueryStepTwoTable & "." & astrReservedFieldTranslated_tData(9) & ") AS FirstOfGraphicResult " & " SELECT [" & strLocalQueryStepTwoTable & "].[Date], SiteID, EastCoordinate1 AS [EastCoordinate], NorthCoordinate1 AS [NorthCoordinate] FROM " & strLocalQueryStepTwoTable & " GROUP BY [" & strLocalQueryStepTwoTable & "].[Date], SiteID, EastCoordinate1, NorthCoordinate1 " & " PIVOT " & strLocalQueryStepTwoTable & "." & astrReservedFieldTranslated_tData(3)
			
			' The crosstab gives one row per Date, SiteID and coordinate pair, and one column per
			' distinct parameter (field 3) holding the First result (field 9). Example: site A on
			' one day with pH 7.1 and Temp 12 gives "date, A, east, north, 7.1, 12". Column order
			' is Date, SiteID, EastCoordinate, NorthCoordinate, then the parameters.
			objLocalDataAdapter = New System.Data.OleDb.OleDbDataAdapter
			objLocalDataset = New System.Data.DataSet
			objLocalFillConnection = New System.Data.OleDb.OleDbConnection(strConnection_localPublic)
			' The connection is opened outside the inner Try, so a failure to open reaches the
			' outer Catch instead.
			objLocalFillConnection.Open()
			Try
				objLocalDataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strLocalSQLString_forTransformationQuery, objLocalFillConnection)
				objLocalDataset.Clear()
				objLocalDataAdapter.Fill(objLocalDataset, "CurrentQueryResult_SO")
				objLocalTransFormationDataTable = objLocalDataset.Tables("CurrentQueryResult_SO")
			Catch excpFill As Exception
				InsertMessage(Err.Description, True)
				System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
				ExportToSO = False
				Exit Function
			Finally
				' Finally closes the fill connection on the Exit Function path above as well.
				objLocalFillConnection.Close()
			End Try
			
			'Write the transposed rows with their field names into the CSV file
			objLocalWriter = New System.IO.StreamWriter(strGivenFinalCSVfilePath)
			strLocalQuote = """"
			strLocalDelimiter = ","
			If objLocalTransFormationDataTable.Columns.Count < 1 Or objLocalTransFormationDataTable.Rows.Count < 1 Then
				objLocalWriter.Close()
				InsertMessage("Empty table", True)
				ExportToSO = False
				Exit Function
			End If
			
			' Column names in the header line are always wrapped in double quotes.
			strLocalHeaderLine = strLocalQuote & objLocalTransFormationDataTable.Columns(0).ColumnName & strLocalQuote
			For intLocalColumnIndex = 1 To objLocalTransFormationDataTable.Columns.Count - 1
				strLocalHeaderLine = strLocalHeaderLine & strLocalDelimiter & strLocalQuote & objLocalTransFormationDataTable.Columns(intLocalColumnIndex).ColumnName & strLocalQuote
			Next
			objLocalWriter.WriteLine(strLocalHeaderLine)
			' Clearing the quote character means string values in the data rows are written
			' without quotes.
			strLocalQuote = ""
			For intLocalRowIndex = 0 To objLocalTransFormationDataTable.Rows.Count - 1
				objLocalDataRow = objLocalTransFormationDataTable.Rows(intLocalRowIndex)
				' The type is tested by name. DBNull and empty strings become empty cells, and
				' other values go through CStr, which formats with the current culture. [Date] is
				' already text from Format, so it takes the string branch.
				If objLocalDataRow(0).GetType.Name.ToUpper = "DBNull".ToUpper Then
					strLocalRowLine = ""
				ElseIf objLocalDataRow(0).GetType.Name.ToUpper = "String".ToUpper Then
					If Len(CStr(objLocalDataRow(0))) = 0 Then
						strLocalRowLine = ""
					Else
						strLocalRowLine = strLocalQuote & CStr(objLocalDataRow(0)) & strLocalQuote
					End If
				Else
					strLocalRowLine = CStr(objLocalDataRow(0))
				End If
				' Every remaining column is appended after a comma, even when empty, so each data
				' line has as many fields as the header.
				For intLocalColumnIndex = 1 To objLocalTransFormationDataTable.Columns.Count - 1
					If objLocalDataRow(intLocalColumnIndex).GetType.Name.ToUpper = "DBNull".ToUpper Then
						strLocalCellValue = ""
					ElseIf objLocalDataRow(intLocalColumnIndex).GetType.Name.ToUpper = "String".ToUpper Then
						If Len(CStr(objLocalDataRow(intLocalColumnIndex))) = 0 Then
							strLocalCellValue = ""
						Else
							strLocalCellValue = strLocalQuote & CStr(objLocalDataRow(intLocalColumnIndex)) & strLocalQuote
						End If
					Else
						strLocalCellValue = CStr(objLocalDataRow(intLocalColumnIndex))
					End If
					strLocalRowLine = strLocalRowLine & strLocalDelimiter & strLocalCellValue
				Next
				objLocalWriter.WriteLine(strLocalRowLine)
			Next
			objLocalWriter.Close()
			' The success message is logged only after the writer has been closed.
			InsertMessage("SampingOptimizer data is saved as: " & strGivenFinalCSVfilePath, False)
			ExportToSO = True
		Catch excpErr As Exception
			' Errors not caught by the inner handlers, such as opening the fill connection or
			' writing the file, end here with a message box and a False result.
			System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
			ExportToSO = False
		End Try
	End Function
#End Region
	
	''' <summary>
	''' The menu click only delegates to ExportToArcShape, and shows any error from it in a message
	''' box.
	''' </summary>
	Private Sub cmnuExportToShapeFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportToShapeFile.Click
		Try
			ExportToArcShape()
		Catch excpErr As Exception
			System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
		End Try
	End Sub
End Class
End Namespace
