' Shows the rows returned by SQL_Statement in a grid and lets the user remove duplicate or
' hand-picked rows, then writes the removal back to the database when the form closes. Load opens
' one OleDbConnection from SelectedDataset, fills the DataTable "CurrentTable" through
' adpCurrentTable and keeps the connection open until Closing shuts it. Deletions take one of
' three paths: an in-memory scan that marks adjacent duplicate rows Deleted, a quick delete that
' builds tblShouldRemove_t01 and tblShouldRemove_t02 in the database, or a manual list of IDs to
' delete or keep. Closing saves either through the adapter's generated commands or, after a quick
' delete, with one DELETE joined against tblShouldRemove_t01. The caller must set SelectedDataset,
' SQL_Statement, DupCheckingFields, CurrentDatabasePath and InputDataTableName before the form
' loads. Option Compare Text makes = comparisons of strings in this file ignore case, including
' the ID matching in the list box.
Option Compare Text
Imports System.Data.OleDb
Public Class frmShowTableDup
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' Read through UserSelectKeepLower by QuickDeleteOddRecords to choose First or Last ID per
	''' group; defaults to True.
	''' </summary>
	Private m_blnKeepLower As Boolean = True
	Private m_strSQL As String
	Private m_strCurrentDBPath As String

	''' <summary>
	''' Table that the quick-delete save deletes rows from on close; empty until the caller sets
	''' InputDataTableName.
	''' </summary>
	Private m_strResultTableName As String = ""
	''' <summary>
	''' Its Count sets how many leading grid columns the in-memory scan compares, while the quick
	''' path uses items 1 onward as column names.
	''' </summary>
	Private m_aDupCheckingFeilds As New ArrayList
	''' <summary>
	''' Backs DeletedRowsDescription: "Total duplications: " or "Total Records: " with the row
	''' count, then "/" and the removed count.
	''' </summary>
	Private m_strDescription As String
	''' <summary>
	''' Backs UpdatedChanges: True after a save or a deletion in memory, False after a failure or a
	''' No answer.
	''' </summary>
	Private m_blnDeletedDups As Boolean
	Private m_objCurrentEpiDB As New EltaTix.clsEpiphinyDataset
	''' <summary>
	''' Opened in FillOutDatagrid and left open for the adapter and the quick-delete fill; closed in
	''' Closing.
	''' </summary>
	Private cnnDb As OleDbConnection
	''' <summary>
	''' Holds "CurrentTable" from SQL_Statement, or "NewTable" from tblShouldRemove_t02 after a
	''' quick delete.
	''' </summary>
	Dim dstShowResult As New DataSet
	Dim adpCurrentTable As New OleDbDataAdapter
	''' <summary>
	''' Rebuilt over adpCurrentTable in FillOutDatagrid so the adapter can generate the DELETE and
	''' UPDATE commands that Update uses on close.
	''' </summary>
	Dim cmdbCurrentDb As New OleDbCommandBuilder

	''' <summary>
	''' Set by the duplicate-delete button; Closing skips the save question when it ends up False.
	''' </summary>
	Private blnChanged As Boolean
	''' <summary>
	''' Set only after a successful quick delete; it switches Closing to the DELETE-by-join save
	''' path.
	''' </summary>
	Private blnQuickDel As Boolean = False
	''' <summary>
	''' Limits the row-header hint to one showing per form.
	''' </summary>
	Private blnShowMsg As Boolean = False
	''' <summary>
	''' Set by either manual action; afterwards the duplicate button skips the quick-delete
	''' question.
	''' </summary>
	Private blnUserMadeManulDelete As Boolean = False

	''' <summary>
	''' Ring of 20 status messages (indexes 0 to 19) paged with the back and next panels.
	''' </summary>
	Private strAllMsgs(19) As String
	''' <summary>
	''' Count of error messages, used in their "Error (n): " prefix; it is only ever incremented.
	''' </summary>
	Private intErrMsgCount As Integer
	''' <summary>
	''' Slot for the next message; wraps to 0 after slot 19 is used.
	''' </summary>
	Private intAllMsgCount As Integer
	''' <summary>
	''' Slot of the message now shown in stpMessage.
	''' </summary>
	Private intMsgIndex As Integer


	Public Property UserSelectKeepLower() As Boolean
		Get
			'This property is the control by user whether to keep the LOWEST record id (ie to keep the
			'record that is added to the database the earliest) or to keep the HIGHEST record id (ie to
			'keep the record that was added to the database the last).
			UserSelectKeepLower = m_blnKeepLower
		End Get
		Set(ByVal Value As Boolean)
			m_blnKeepLower = Value
		End Set
	End Property
	Public Property SQL_Statement() As String
		'SQL_Statement must be an extraction of the original database.  It should include
		'ALL the fields from the original database.  Else the operation will failure.
		Get
			SQL_Statement = m_strSQL
		End Get
		Set(ByVal Value As String)
			m_strSQL = Value
		End Set
	End Property
	Public Property CurrentDatabasePath() As String
		Get
			CurrentDatabasePath = m_strCurrentDBPath
		End Get
		Set(ByVal Value As String)
			m_strCurrentDBPath = Value
		End Set
	End Property
	''' <summary>
	''' Name of the database table the quick-delete save deletes from; it goes into the SQL without
	''' brackets, so it must work as a bare table name.
	''' </summary>
	Public Property InputDataTableName() As String
		Get
			InputDataTableName = m_strResultTableName
		End Get
		Set(ByVal Value As String)
			m_strResultTableName = Value
		End Set
	End Property
	Public Property DupCheckingFields() As ArrayList
		Get
			DupCheckingFields = m_aDupCheckingFeilds
		End Get
		Set(ByVal Value As ArrayList)
			m_aDupCheckingFeilds = Value
		End Set
	End Property
	Public Property DeletedRowsDescription() As String
		Get
			DeletedRowsDescription = m_strDescription
		End Get
		Set(ByVal Value As String)
			m_strDescription = Value
		End Set
	End Property
	Public Property UpdatedChanges() As Boolean
		Get
			UpdatedChanges = m_blnDeletedDups
		End Get
		Set(ByVal Value As Boolean)
			m_blnDeletedDups = Value
		End Set
	End Property
	''' <summary>
	''' Supplies the ConnectionString used for the grid's connection and for every RunQueryGeneral
	''' call in this form.
	''' </summary>
	Public Property SelectedDataset() As EltaTix.clsEpiphinyDataset
		Get
			SelectedDataset = m_objCurrentEpiDB
		End Get
		Set(ByVal Value As EltaTix.clsEpiphinyDataset)
			m_objCurrentEpiDB = Value
		End Set
	End Property
	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		Me.Close()
	End Sub
	''' <summary>
	''' If the grid cannot be filled the form closes at once; otherwise the progress bar is moved
	''' into the status bar and hidden, and all change flags start False.
	''' </summary>
	Private Sub frmShowTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			If FillOutDatagrid() = False Then
				Me.Close()
				Exit Sub
			End If
			HideUserPanel()
			' Hosting the bar in StatusBar1 lets StatusBar1_DrawItem size it over stpMessage.
			StatusBar1.Controls.Add(ProgressBar1)
			ProgressBar1.Visible = False
			blnChanged = False
			UpdatedChanges = False
			blnUserMadeManulDelete = False
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Saves on close by one of two paths, chosen by blnQuickDel; setting e.Cancel keeps the form
	''' open after Cancel or a failed save.
	''' </summary>
	Private Sub frmShowTableDup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
		Try
			Dim resDialog As DialogResult
			Dim strUpdateQuery As String
			If blnQuickDel Then
				resDialog = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If resDialog = DialogResult.Yes Then
					' Removes from InputDataTableName every row whose ID is still in
					' tblShouldRemove_t01, which after the quick delete holds only the rows that
					' were not kept.
					strUpdateQuery = "DELETE * FROM " & InputDataTableName & " WHERE " & InputDataTableName & ".ID in  (SELECT " & InputDataTableName & ".ID FROM " & InputDataTableName & " INNER JOIN tblShouldRemove_t01 ON " & InputDataTableName & ".ID = tblShouldRemove_t01.ID )"
					Cursor = Cursors.WaitCursor
					' When the DELETE fails, e.Cancel keeps both the form and its connection open.
					If RunQueryGeneral(strUpdateQuery, SelectedDataset.ConnectionString, "") Then
						UpdatedChanges = True
					Else
						UpdatedChanges = False
						e.Cancel = True
					End If
				ElseIf resDialog = DialogResult.Cancel Then
					e.Cancel = True
				ElseIf resDialog = DialogResult.No Then
					UpdatedChanges = False
				End If
				' The connection stays open when closing is cancelled, because the form stays in
				' use.
				If Not e.Cancel Then cnnDb.Close()
			Else
				' A False result ends the handler without a save question, and the close goes
				' ahead.
				If FinalScanDatagrid(Me.DataGridView1, dstShowResult.Tables("CurrentTable"), blnChanged) = False Then Exit Sub
				' The flag BLNCHANGED is set to true when the editing is started.
				' But even they are editing something, the value can change back
				' to the original one, so there is a need to check the original
				' load data with the current data.  If everything is the same
				' there is no need to save and further scanning.  When there is
				' no need to save, the flag BLNCHANGE will be set to false.
				If Not blnChanged Or dstShowResult.Tables("CurrentTable").Rows.Count = 0 Then
					UpdatedChanges = False
					cnnDb.Close()
					Exit Sub
				End If
				resDialog = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
				If resDialog = DialogResult.Yes Then
					Cursor = Cursors.WaitCursor
					Call InsertMessage("Please be patient while system is updating your data ......", False)
					' The command builder turns each Deleted or changed row into a DELETE or
					' UPDATE against the table of SQL_Statement.
					' Set until the update succeeds, so a failed save keeps the form open.
					e.Cancel = True
					adpCurrentTable.Update(dstShowResult.Tables("CurrentTable"))
					e.Cancel = False
					UpdatedChanges = True
				ElseIf resDialog = DialogResult.Cancel Then
					e.Cancel = True
					Exit Sub
				ElseIf resDialog = DialogResult.No Then
					UpdatedChanges = False
				End If
				cnnDb.Close()
			End If
		Catch excThrown As Exception
			MessageBox.Show(Err.Description & vbNewLine & vbNewLine & "The change you made is not saved", "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
			UpdatedChanges = False
		Finally
			Cursor = Cursors.Default
		End Try
	End Sub
	''' <summary>
	''' After a manual delete only the in-memory scan runs, because the quick path clears the
	''' dataset and its save does not use the adapter, so the manual deletions would not be written.
	''' </summary>
	Private Sub btnDeleteDups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDups.Click
		Try
			If blnUserMadeManulDelete Then
				Call DeleteOddRecords()
				blnChanged = True
				Exit Sub
			End If
			Dim resValue As DialogResult
			' Yes runs the database-side quick delete, No the in-memory scan, and Cancel does
			' nothing.
			resValue = MessageBox.Show("Quick delete?" & vbNewLine & "Quick delete will show the selected fields only instead of all the fields at the final preview window.", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
			If resValue = DialogResult.Yes Then
				Call QuickDeleteOddRecords()
				blnChanged = True
			ElseIf resValue = DialogResult.No Then
				Call DeleteOddRecords()
				blnChanged = True
			Else
				Exit Sub
			End If
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Opens the connection, loads SQL_Statement into "CurrentTable" and binds its DefaultView,
	''' returning False after showing the error when any step fails.
	''' </summary>
	Private Function FillOutDatagrid() As Boolean

		Dim dvwDataView As DataView
		Dim intTotalRecord As Integer = 0


		cnnDb = New OleDbConnection(SelectedDataset.ConnectionString)
		Try
			cnnDb.Open()

			adpCurrentTable.SelectCommand = New OleDbCommand(SQL_Statement, cnnDb)
			cmdbCurrentDb = New OleDbCommandBuilder(adpCurrentTable)
			' Clearing first keeps a reload from appending to rows already in the table.
			dstShowResult.Clear()
			adpCurrentTable.Fill(dstShowResult, "CurrentTable")


			'Bind Data Set to DataGrid
			DataGridView1.SuspendLayout()
			dvwDataView = dstShowResult.Tables("CurrentTable").DefaultView
			DataGridView1.DataSource = dvwDataView
			intTotalRecord = dstShowResult.Tables("CurrentTable").Rows.Count
			Call InsertMessage(" Showing Records: " & intTotalRecord, False)

			' With no rows there is nothing to scan, so the duplicate button is disabled.
			If intTotalRecord = 0 Then
				btnDeleteDups.Enabled = False
			Else
				btnDeleteDups.Enabled = True
			End If

			FillOutDatagrid = True

		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
			cnnDb.Close()
			FillOutDatagrid = False
		Finally
			DataGridView1.ResumeLayout()
		End Try
	End Function

	Private Function QuickDeleteOddRecords() As Boolean
		'This is to delete the all the records that are considered duplicated.  The duplication rules are differnet
		'based on whether the tag "blnKeepLower" is set to true or false.  The records that need to be removed are
		'saved in the table "tblShouldRemove_t01".  The records that are shown are the records that are principle
		'non-duplications and/or the one that are least duplicated.

		Dim strDescriptin As String = ""
		Try
			stpMessage.Style = StatusBarPanelStyle.OwnerDraw
			ProgressBar1.Visible = True
			ProgressBar1.Maximum = 10
			ProgressBar1.Step = 1
			Cursor = Cursors.WaitCursor
			Dim intLengthOfSelect As Integer
			'------- Making of tblShouldRemove-t01 ---------
			Dim i As Integer
			Dim strSQL As String
			Dim strTempTableName As String
			Dim strWork As String
			Dim strWork2 As String
			Dim strWork3 As String
			' intLengthOfSelect is the 1-based position of " FROM [", so the FROM clause and
			' everything after it can be reused; a statement without that text is rejected.
			intLengthOfSelect = InStr(SQL_Statement, " FROM [", CompareMethod.Text)
			If intLengthOfSelect = 0 Then
				MessageBox.Show("Invalid SQL statement" & vbCrLf & SQL_Statement, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Return False
			End If
			' Item 0 of DupCheckingFields is never listed by name. The first column is always
			' the SampleDate field, and items 1 onward follow it.
			strSQL = "SELECT [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate) & "]"
			For i = 1 To DupCheckingFields.Count - 1
				strSQL = strSQL & ", [" & DupCheckingFields.Item(i).ToString & "]"
			Next i
			' ID is carried along so each row in the temporary tables can be matched back to the
			' source table.
			strSQL = strSQL & ", [ID] "

			strTempTableName = "tblShouldRemove_t01"
			' An old copy from an earlier run is dropped first, because SELECT ... INTO fails when
			' the target table already exists.
			If TableExist(strTempTableName, CurrentDatabasePath) Then
				' strDescriptin records the last step reached so the error box can report where a
				' failure happened.
				strDescriptin = "Step 1.1: Before DROP t_01 " & Now.ToString()
				If RunQueryGeneral("DROP TABLE [" & strTempTableName & "]", SelectedDataset.ConnectionString, "") = False Then Return False
			End If
			' The bar runs 0 to 10, and each Value is followed by PerformStep, so Value 4 shows as
			' 5.
			ProgressBar1.Value = 1
			ProgressBar1.PerformStep()
			strSQL = strSQL & " INTO [tblShouldRemove_t01] "
			' If SQL_Statement is SELECT * FROM [T] ORDER BY [B] and DupCheckingFields holds two
			' items, the second being B, the result is SELECT [<date column>], [B], [ID] INTO
			' [tblShouldRemove_t01] FROM [T] ORDER BY [B], [ID]; the appended ", [ID]" extends
			' whatever clause ends SQL_Statement.
			strSQL = strSQL & Mid(SQL_Statement, intLengthOfSelect) & ", [ID]"
			strDescriptin = "Step 1.2: Before Make t_01 " & Now.ToString()
			If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") = False Then Return False
			ProgressBar1.Value = 4
			ProgressBar1.PerformStep()
			'-----Remove the record that should be kept, this making use of the DISTINCT and result in a tblShouldRemove_t02
			strTempTableName = "tblShouldRemove_t02"
			If TableExist(strTempTableName, CurrentDatabasePath) Then
				strDescriptin = "Step 2.1: Before DROP t_02 " & Now.ToString()
				If RunQueryGeneral("DROP TABLE [" & strTempTableName & "]", SelectedDataset.ConnectionString, "") = False Then Return False
			End If
			System.Threading.Thread.Sleep(1200)
			strDescriptin = "Step X1: Sleep (1200) " & Now.ToString()
			strWork = " [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate) & "]"
			For i = 1 To DupCheckingFields.Count - 1
				strWork = strWork & ", [" & DupCheckingFields.Item(i).ToString & "]"
			Next i
			' Grouping by the date column and the checked fields gives one row per distinct
			' combination, and First or Last of ID, chosen by UserSelectKeepLower, is the single
			' record kept from each group.
			If UserSelectKeepLower Then
				strSQL = "SELECT " & strWork & ", First([ID]) AS FirstOfID INTO [tblShouldRemove_t02] FROM [tblShouldRemove_t01] GROUP BY " & strWork
			Else
				strSQL = "SELECT " & strWork & ", LAST([ID]) AS LastOfID INTO [tblShouldRemove_t02] FROM [tblShouldRemove_t01] GROUP BY " & strWork
			End If
			strDescriptin = "Step 2.2: Before Make t_02 " & Now.ToString()
			If RunQueryGeneral(strSQL, SelectedDataset.ConnectionString, "") = False Then Return False
			ProgressBar1.Value = 6
			ProgressBar1.PerformStep()
			' Polls once per second until TableExist reports t_02; the loop has no limit, so it
			' returns only once the table is seen.
			While TableExist(strTempTableName, CurrentDatabasePath) = False
				System.Threading.Thread.Sleep(1000)
				strDescriptin = "Step W1: In-Loop Wait t_02 " & Now.ToString()
			End While
			'------ Delete temp table t_01 records ------
			strWork2 = "DELETE tblShouldRemove_t01.ID FROM tblShouldRemove_t01  WHERE tblShouldRemove_t01.ID in "
			If UserSelectKeepLower Then
				strWork2 = strWork2 & " (SELECT tblShouldRemove_t01.ID from tblShouldRemove_t01 INNER JOIN tblShouldRemove_t02 ON tblShouldRemove_t01.ID = tblShouldRemove_t02.FirstOfID )"
			Else
				strWork2 = strWork2 & " (SELECT tblShouldRemove_t01.ID from tblShouldRemove_t01 INNER JOIN tblShouldRemove_t02 ON tblShouldRemove_t01.ID = tblShouldRemove_t02.LastOfID )"
			End If
			strDescriptin = "Step 3.1: Before delete recs in t_01 " & Now.ToString()
			If RunQueryGeneral(strWork2, SelectedDataset.ConnectionString, "") = False Then Return False

			strDescriptin = "Step 3.1: After delete recs in t_01 " & Now.ToString()
			ProgressBar1.Value = 8
			ProgressBar1.PerformStep()

			'------ Make the data grid to show the user the result -----------
			strWork3 = "SELECT * FROM tblShouldRemove_t02 "
			Dim intOriginalRecCount As Integer
			Dim intCurrentRecCount As Integer
			' Counted before the clear, because dstShowResult.Clear below also empties
			' "CurrentTable".
			intOriginalRecCount = dstShowResult.Tables("CurrentTable").Rows.Count
			While TableExist("tblShouldRemove_t02", CurrentDatabasePath) = False
				System.Threading.Thread.Sleep(1000)
				strDescriptin = "Step W2: In-Loop Wait for t_02 " & Now.ToString()
			End While
			' After this the in-memory "CurrentTable" is empty, so the adapter save cannot follow;
			' Closing takes the blnQuickDel path instead.
			dstShowResult.Clear()
			System.Threading.Thread.Sleep(2000)
			strDescriptin = "Step X2: Sleep (2000) " & Now.ToString()
			' The adapter now reads t_02, so the grid shows one row per kept group with only the
			' checked fields and the kept ID.
			adpCurrentTable.SelectCommand = New OleDbCommand(strWork3, cnnDb)
			adpCurrentTable.Fill(dstShowResult, "NewTable")
			ProgressBar1.Value = 9
			ProgressBar1.PerformStep()

			'-- Add selected filed to grid --
			DataGridView1.DataSource = Nothing
			DataGridView1.Refresh()
			strDescriptin = "Step Unknown: After .Fill and before .DS " & Now.ToString()
			Dim dvwDataView As DataView
			dvwDataView = dstShowResult.Tables("NewTable").DefaultView
			DataGridView1.DataSource = dvwDataView
			intCurrentRecCount = dstShowResult.Tables("NewTable").Rows.Count
			ProgressBar1.Value = 10
			ProgressBar1.PerformStep()
			btnDeleteDups.Enabled = False
			blnQuickDel = True
			strDescriptin = "All done"
			' Removed is the original row count minus the t_02 row count; e.g. 120 rows in 95
			' groups reports 25 removed and 95 kept.
			Call InsertMessage("Originally Total Records: " & intOriginalRecCount & " - Removed duplicates: " & (intOriginalRecCount - intCurrentRecCount) & " - Kept: " & intCurrentRecCount, False)
			QuickDeleteOddRecords = True
		Catch excThrown As Exception
			MessageBox.Show(Err.Description & vbNewLine & vbNewLine & strDescriptin, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
			QuickDeleteOddRecords = False
		Finally
			ProgressBar1.Visible = False
			Cursor = Cursors.Default
			' This runs on success and on failure alike, so the options button stays disabled
			' after any quick-delete attempt.
			btnOptions.Enabled = False
		End Try
	End Function
	''' <summary>
	''' Marks duplicates Deleted in "CurrentTable" without touching the database, and the adapter
	''' update on close removes them. Each row is compared only with the last row kept before it, so
	''' duplicates are found only where they sit next to each other in the order SQL_Statement
	''' returns them.
	''' </summary>
	Private Sub DeleteOddRecords()
		'This is to delete the all the records that are considered duplicated.
		Dim intTotalRecord As Integer
		Dim intOddRecordNumber As Integer
		' One slot per entry of DupCheckingFields; the values come from the first that many
		' columns by position, not by field name.
		Dim colCurrentFieldsValue(DupCheckingFields.Count - 1) As String
		Dim colPreviousFieldsValue(DupCheckingFields.Count - 1) As String
		Dim i As Integer
		Dim k As Integer
		Dim m As Integer
		Dim n As Integer
		Dim blnKeptOne As Boolean
		Try
			intTotalRecord = dstShowResult.Tables("CurrentTable").Rows.Count
			Me.DeletedRowsDescription = "Total duplications: " & intTotalRecord
			If intTotalRecord > 0 Then
				Me.Cursor = Cursors.WaitCursor
				ProgressBar1.Visible = True
				' Maximum is 20% above the row count; e.g. 95 rows give a maximum of 114.
				ProgressBar1.Maximum = CInt(intTotalRecord * 1.2)
				ProgressBar1.Step = 1
				'Reset the fields
				For n = 0 To DupCheckingFields.Count - 1
					colPreviousFieldsValue(n) = ""
				Next n
				' blnKeptOne stops the first row scanned from being compared with the empty
				' starting values.
				blnKeptOne = False

				'Do the scan and delete from the bottom up. (i is the row number with index start 0)
				intOddRecordNumber = 0
				DataGridView1.SuspendLayout()
				m = 10
				' k is a tenth of the row count, and the bar moves when i reaches m*k for m from
				' 10 down to 0; with 95 rows k is 9, so it moves at rows 90, 81, ... 9 and 0, and
				' with fewer than 10 rows k is 0 and it moves only at row 0.
				k = intTotalRecord \ 10
				' Scanning from the last row up keeps the bottom row of each run of equal values
				' and marks the rows above it.
				For i = intTotalRecord - 1 To 0 Step -1
					' Rows already Deleted, for example by a manual delete, are skipped and do not
					' break a run.
					If Not dstShowResult.Tables("CurrentTable").Rows(i).RowState = DataRowState.Deleted Then
						'This row is not previously deleted.
						'put the value into the array called colCurrentFieldsValue().
						For n = 0 To DupCheckingFields.Count - 1
							' Null values read as empty strings, so a null and an empty text
							' compare equal.
							colCurrentFieldsValue(n) = dstShowResult.Tables("CurrentTable").Rows(i).Item(n).ToString()
						Next n
						'If the dup is found, delete the row, else save the value for the future compare to be used
						If blnKeptOne AndAlso CheckDups(colCurrentFieldsValue, colPreviousFieldsValue, DupCheckingFields.Count) Then
							'Another duplicates.
							dstShowResult.Tables("CurrentTable").Rows(i).Delete()
							intOddRecordNumber += 1
						Else
							' Save the values from this record
							For n = 0 To DupCheckingFields.Count - 1
								colPreviousFieldsValue(n) = colCurrentFieldsValue(n)
							Next n
							blnKeptOne = True
						End If
					End If
					If i = m * k Then
						ProgressBar1.Value = intTotalRecord - i
						ProgressBar1.PerformStep()
						m -= 1
					End If
				Next i
				ProgressBar1.Value = ProgressBar1.Maximum
				ProgressBar1.PerformStep()
				DataGridView1.ResumeLayout()
			End If
			Call InsertMessage("Originally Total Records: " & intTotalRecord & " - Removed duplicates: " & intOddRecordNumber & " - Kept: " & (intTotalRecord - intOddRecordNumber), False)
			' The description ends as "Total duplications: total/removed", e.g. "Total
			' duplications: 50/12".
			Me.DeletedRowsDescription = Me.DeletedRowsDescription & "/" & intOddRecordNumber
			btnDeleteDups.Enabled = False
			UpdatedChanges = True
		Catch excThrown As Exception
			MessageBox.Show(Err.Description & vbNewLine & vbNewLine & "The action failed, the change is not saved.", "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
			UpdatedChanges = False
		Finally
			Me.Cursor = Cursors.Default
			ProgressBar1.Visible = False
		End Try
	End Sub
	''' <summary>
	''' Returns True when each of the first intGivenTotal values matches ignoring case, comparing
	''' from the last index down and stopping at the first difference; with a count of 0 it returns
	''' True.
	''' </summary>
	Private Function CheckDups(ByVal strGivenNew() As String, ByVal strGivenOld() As String, ByVal intGivenTotal As Integer) As Boolean
		Dim i As Integer
		Dim strTempNew As String
		Dim strTempOld As String
		For i = intGivenTotal - 1 To 0 Step -1
			strTempNew = strGivenNew(i).ToLower
			strTempOld = strGivenOld(i).ToLower
			If Not strTempNew = strTempOld Then Return False
		Next i
		Return True
	End Function
	''' <summary>
	''' Raised only for owner-drawn panels, which stpMessage becomes during the quick delete; it
	''' lays the progress bar exactly over that panel and ignores errors.
	''' </summary>
	Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
		Dim objRectangle As Rectangle
		Try
			If sbdevent.Panel Is stpMessage Then
				objRectangle = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
				ProgressBar1.Bounds = objRectangle
			End If
		Catch excThrown As Exception

		End Try
	End Sub
	''' <summary>
	''' The back and next panels page through the message ring, and clicks on the other panels do
	''' nothing.
	''' </summary>
	Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
		Try
			If e.StatusBarPanel Is stpBack Then
				Call ShowLastMessage()
			ElseIf e.StatusBarPanel Is stpNext Then
				Call ShowNextMessage()
			ElseIf e.StatusBarPanel Is stpOptions Then

			ElseIf e.StatusBarPanel Is stpMessage Then

			ElseIf e.StatusBarPanel Is stpFront Then

			End If
		Catch excThrown As Exception

		End Try
	End Sub
	''' <summary>
	''' Writes the message into the next ring slot, shows it and makes it the current slot for
	''' paging. When the count passes 19 it wraps: (20 Mod 19) - 1 gives 0, so the 21st message
	''' overwrites slot 0. Setting Style back to Text ends the owner-drawn progress display.
	''' </summary>
	Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
		Try
			If intAllMsgCount > UBound(strAllMsgs) Then
				intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
			End If
			If blnIsItAError Then
				intErrMsgCount += 1
				strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
			Else
				strAllMsgs(intAllMsgCount) = strGivenMessage
			End If
			stpMessage.Style = StatusBarPanelStyle.Text
			stpMessage.Text = strAllMsgs(intAllMsgCount)
			intMsgIndex = intAllMsgCount
			intAllMsgCount += 1
		Catch excThrown As Exception

		End Try
	End Sub
	''' <summary>
	''' Steps back one slot, wrapping from 0 to 19, and moves only when that slot holds text, so
	''' before the ring has filled, paging back from slot 0 stays put.
	''' </summary>
	Private Sub ShowLastMessage()
		Try
			Dim intTempIndex As Integer = intMsgIndex
			If intTempIndex = 0 Then
				intTempIndex = UBound(strAllMsgs)
			Else
				intTempIndex -= 1
			End If
			If Not strAllMsgs(intTempIndex) Is Nothing Then
				If Not Len(strAllMsgs(intTempIndex)) = 0 Then
					stpMessage.Text = strAllMsgs(intTempIndex)
					intMsgIndex = intTempIndex
				End If
			End If
		Catch excThrown As Exception

		End Try
	End Sub
	''' <summary>
	''' Steps forward one slot, wrapping from 19 to 0, and stays put when that slot is empty, as
	''' happens on the newest message before the ring has filled.
	''' </summary>
	Private Sub ShowNextMessage()
		Try
			Dim intTempIndex As Integer = intMsgIndex
			If intTempIndex = UBound(strAllMsgs) Then
				intTempIndex = 0
			Else
				intTempIndex += 1
			End If
			If Not strAllMsgs(intTempIndex) Is Nothing Then
				If Not Len(strAllMsgs(intTempIndex)) = 0 Then
					stpMessage.Text = strAllMsgs(intTempIndex)
					intMsgIndex = intTempIndex
				End If
			End If
		Catch excThrown As Exception

		End Try
	End Sub

	Private Sub btnX_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnX.Click
		Call HideUserPanel()
	End Sub
	''' <summary>
	''' Widens columns 0 and 1 to show the selection panel and moves btnOptions into column 0; a
	''' non-zero width means the panel is already shown, so a repeat call does nothing.
	''' </summary>
	Private Sub ShowUserPanel()
		Try
			If TableLayoutPanel1.ColumnStyles.Item(0).Width <> 0 Then Exit Sub

			TableLayoutPanel1.ColumnStyles.Item(0).Width = 15
			TableLayoutPanel1.ColumnStyles.Item(1).Width = 24

			TableLayoutPanel1.Controls.Remove(btnOptions)
			TableLayoutPanel1.Controls.Add(btnOptions, 0, 2)
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Moves btnOptions to column 2 and collapses columns 0 and 1; Load calls it, so the form opens
	''' with the panel hidden.
	''' </summary>
	Private Sub HideUserPanel()
		Try
			If TableLayoutPanel1.ColumnStyles.Item(0).Width = 0 Then Exit Sub

			TableLayoutPanel1.Controls.Remove(btnOptions)
			TableLayoutPanel1.Controls.Add(btnOptions, 2, 2)
			TableLayoutPanel1.ColumnStyles.Item(0).Width = 0
			TableLayoutPanel1.ColumnStyles.Item(1).Width = 0
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub ShowManualSelectionPanelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowManualSelectionPanelToolStripMenuItem.Click
		Call ShowUserPanel()
	End Sub
	Private Sub HideManualSelectionPanelToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HideManualSelectionPanelToolStripMenuItem.Click
		Call HideUserPanel()
	End Sub
	''' <summary>
	''' Opens ctxOptionButton on a left press, one pixel right of and below the pointer in button
	''' coordinates.
	''' </summary>
	Private Sub btnOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOptions.MouseDown
		Try
			Dim x As Integer
			Dim y As Integer
			btnOptions.Focus()

			If e.Button = Windows.Forms.MouseButtons.Left Then
				'Display a context menu when the left mouse is clicked.
				x = e.X
				y = e.Y
				'Show the context menu at the current mouse location.
				ctxOptionButton.Show(btnOptions, New Point(x + 1, y + 1))
			End If
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub cmnuClearSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuClearSelection.Click
		ClearListboxSelection()
	End Sub
	''' <summary>
	''' Asks before emptying the ID list, and returns without asking when the list is already empty.
	''' </summary>
	Private Sub ClearListboxSelection()
		Try
			If lstSelected.Items.Count = 0 Then
				Exit Sub
			End If
			Dim result As DialogResult
			result = MessageBox.Show("Do you want to clear all the manually selected records?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
			If result = DialogResult.No Then Exit Sub
			Call lstSelected.Items.Clear()
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' btnX is disabled while a selection is running, so a second start only shows the panel.
	''' </summary>
	Private Sub cmnuStartSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuStartSelection.Click
		Try
			Call ShowUserPanel()
			If btnX.Enabled = False Then Exit Sub
			Call StartSelection()
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub cmnuStartSelection_Grid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuStartSelection_Grid.Click
		Try
			Call StartSelection()
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Enters selection mode: the panel toggles, btnX and the duplicate button are disabled, adding
	''' rows is enabled, and the delete and keep actions wait until selection stops. Other handlers
	''' test cmnuStartSelection being disabled to know selection mode is on.
	''' </summary>
	Private Sub StartSelection()
		Try
			ShowManualSelectionPanelToolStripMenuItem.Enabled = False
			HideManualSelectionPanelToolStripMenuItem.Enabled = False
			btnX.Enabled = False
			btnDeleteDups.Enabled = False

			cmnuStartSelection.Enabled = False
			cmnuStartSelection_Grid.Enabled = False
			cmnuStopSelection.Enabled = True
			cmnuStopSelection_Grid.Enabled = True
			cmnuClearSelection.Enabled = True
			cmnuAddSelectedRows.Enabled = True
			cmnuDeleteSelectedRecs.Enabled = False
			cmnuKeepSelectedRecs.Enabled = False
			lstSelected.Enabled = True
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub cmnuStopSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuStopSelection.Click
		Call StopSelection()
	End Sub
	Private Sub cmnuStopSelection_Grid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuStopSelection_Grid.Click
		Call StopSelection()
	End Sub
	''' <summary>
	''' Leaves selection mode and enables the delete and keep actions for the collected IDs; the
	''' list box is disabled so the list cannot change meanwhile.
	''' </summary>
	Private Sub StopSelection()
		Try
			ShowManualSelectionPanelToolStripMenuItem.Enabled = True
			HideManualSelectionPanelToolStripMenuItem.Enabled = True
			btnX.Enabled = True
			btnDeleteDups.Enabled = True
			cmnuStartSelection.Enabled = True
			cmnuStartSelection_Grid.Enabled = True
			cmnuStopSelection.Enabled = False
			cmnuStopSelection_Grid.Enabled = False
			cmnuClearSelection.Enabled = False
			cmnuAddSelectedRows.Enabled = False

			cmnuDeleteSelectedRecs.Enabled = True
			cmnuKeepSelectedRecs.Enabled = True
			lstSelected.Enabled = False
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Marks Deleted each grid row whose ID is in lstSelected and removes that ID from the list
	''' box; the database changes only when the adapter update runs on close.
	''' </summary>
	Private Sub cmnuDeleteSelectedRecs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuDeleteSelectedRecs.Click
		If lstSelected.Items.Count = 0 Then Exit Sub
		Dim objSelectedRecs As ArrayList
		Dim i As Integer
		Try
			objSelectedRecs = New ArrayList
			For i = 0 To lstSelected.Items.Count - 1
				objSelectedRecs.Add(lstSelected.Items(i).ToString)
			Next i

			Dim intTotalRecord As Integer
			Dim intOddRecordNumber As Integer
			Dim blnFoundMatch As Boolean
			Dim j As Integer
			Dim strID As String
			Try
				intTotalRecord = dstShowResult.Tables("CurrentTable").Rows.Count
				Me.DeletedRowsDescription = "Total Records: " & intTotalRecord
				blnFoundMatch = False
				If intTotalRecord > 0 Then
					Me.Cursor = Cursors.WaitCursor
					'Do the scan and delete from the bottom up. (j is the row number with index start 0)
					intOddRecordNumber = 0
					DataGridView1.SuspendLayout()
					strID = ""
					' Scans bottom-up, stops early once objSelectedRecs is empty, and skips rows
					' that are already Deleted.
					For j = intTotalRecord - 1 To 0 Step -1
						If objSelectedRecs.Count = 0 Then Exit For
						If dstShowResult.Tables("CurrentTable").Rows(j).RowState = DataRowState.Deleted Then Continue For
						blnFoundMatch = False
						strID = dstShowResult.Tables("CurrentTable").Rows(j).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID)).ToString
						' Called with True on the copied list; blnFoundMatch comes back set when
						' strID matches.
						Call ScanAndRemoveUniqueValueFromTextArrayList(strID, True, objSelectedRecs, blnFoundMatch)

						If blnFoundMatch Then
							dstShowResult.Tables("CurrentTable").Rows(j).Delete()
							intOddRecordNumber += 1
							' IDs that match no row stay in the list box.
							Call RemoveItemFromListBox(strID)
						End If
					Next j
					DataGridView1.ResumeLayout()
				End If
				Call InsertMessage("Originally Total Records: " & intTotalRecord & " - Removed Manually: " & intOddRecordNumber & " - Kept: " & (intTotalRecord - intOddRecordNumber), False)
				Me.DeletedRowsDescription = Me.DeletedRowsDescription & "/" & intOddRecordNumber
				UpdatedChanges = True
				blnUserMadeManulDelete = True
			Catch excThrown As Exception
				MessageBox.Show(Err.Description & vbNewLine & vbNewLine & "The action failed, the change is not saved.", "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
				UpdatedChanges = False
			Finally
				Me.Cursor = Cursors.Default
			End Try
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Every row not already Deleted whose ID is not in lstSelected is marked Deleted, and the list
	''' box is left as it is; e.g. with 10 rows and 2 listed IDs found, 8 rows are removed.
	''' </summary>
	Private Sub cmnuKeepSelectedRecs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuKeepSelectedRecs.Click
		If lstSelected.Items.Count = 0 Then Exit Sub
		Dim objSelectedRecs As ArrayList
		Dim i As Integer
		Try
			objSelectedRecs = New ArrayList
			For i = 0 To lstSelected.Items.Count - 1
				objSelectedRecs.Add(lstSelected.Items(i).ToString)
			Next i

			Dim intTotalRecord As Integer
			Dim intOddRecordNumber As Integer
			Dim blnFoundMatch As Boolean
			Dim j As Integer
			Dim strID As String
			Try
				intTotalRecord = dstShowResult.Tables("CurrentTable").Rows.Count
				Me.DeletedRowsDescription = "Total Records: " & intTotalRecord
				blnFoundMatch = False
				If intTotalRecord > 0 Then
					Me.Cursor = Cursors.WaitCursor
					'Do the scan and delete from the bottom up. (j is the row number with index start 0)
					intOddRecordNumber = 0
					DataGridView1.SuspendLayout()
					strID = ""
					For j = intTotalRecord - 1 To 0 Step -1
						If dstShowResult.Tables("CurrentTable").Rows(j).RowState = DataRowState.Deleted Then Continue For
						blnFoundMatch = False
						strID = dstShowResult.Tables("CurrentTable").Rows(j).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID)).ToString
						' Called with False here, unlike the delete action.
						Call ScanAndRemoveUniqueValueFromTextArrayList(strID, False, objSelectedRecs, blnFoundMatch)
						If Not blnFoundMatch Then
							dstShowResult.Tables("CurrentTable").Rows(j).Delete()
							intOddRecordNumber += 1
						End If
					Next j
					DataGridView1.ResumeLayout()
				End If
				Call InsertMessage("Originally Total Records: " & intTotalRecord & " - Removed Manually: " & intOddRecordNumber & " - Kept: " & (intTotalRecord - intOddRecordNumber), False)
				Me.DeletedRowsDescription = Me.DeletedRowsDescription & "/" & intOddRecordNumber
				UpdatedChanges = True
				blnUserMadeManulDelete = True
			Catch excThrown As Exception
				MessageBox.Show(Err.Description & vbNewLine & vbNewLine & "The action failed, the change is not saved.", "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
				UpdatedChanges = False
			Finally
				Me.Cursor = Cursors.Default
			End Try
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Removes only the first matching item, and with Option Compare Text the match ignores case.
	''' </summary>
	Private Sub RemoveItemFromListBox(ByVal strGivenText As String)
		Dim i As Integer
		Try
			For i = 0 To lstSelected.Items.Count - 1
				If (lstSelected.Items(i).ToString = strGivenText) Then
					lstSelected.Items.RemoveAt(i)
					Exit Sub
				End If
			Next i
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' sender is used late-bound. A press selects the item under the pointer, and a press below the
	''' last item (index -1) selects the last item instead; errors are ignored.
	''' </summary>
	Private Sub lstSelected_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSelected.MouseDown
		Try
			sender.Focus()
			sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
			If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
				sender.SelectedIndex = sender.Items.Count - 1
			End If
		Catch
		End Try
	End Sub

	''' <summary>
	''' Selects the grid row for the chosen ID without clearing any other selected rows.
	''' </summary>
	Private Sub lstSelected_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelected.SelectedIndexChanged
		Try
			If lstSelected.Items.Count = 0 Then Exit Sub
			If lstSelected.SelectedIndex = -1 Then Exit Sub
			Dim intRowIndex As Integer = -1
			Dim strID As String
			strID = lstSelected.Items(lstSelected.SelectedIndex).ToString
			If Me.SearchDataTableByID(strID, intRowIndex) Then
				DataGridView1.Rows(intRowIndex).Selected = True
			End If
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Searches the grid's rows, so the index returned is a grid row index in the current view
	''' order, and rows hidden because they are Deleted are not found; returns False with -1 when no
	''' ID cell matches.
	''' </summary>
	Private Function SearchDataTableByID(ByVal strGivenValue As String, ByRef intReturnRowIndex As Integer) As Boolean
		Dim i As Integer
		Try
			intReturnRowIndex = -1
			For i = 0 To DataGridView1.Rows.Count - 1
				If DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID)).Value.ToString = strGivenValue Then
					intReturnRowIndex = i
					Exit For
				End If
			Next i
			If intReturnRowIndex = -1 Then Return False

			Return True
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
			Return False
		End Try
	End Function

	Private Sub lstSelected_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstSelected.KeyDown
		Try
			If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
				Call DeleteSelectedListboxItem()
			End If
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Works only in selection mode with an item selected. After removal the selection keeps its
	''' position, or moves up one when the last item went: with 3 items, removing index 2 selects 1,
	''' and removing the only item sets -1, which clears the selection.
	''' </summary>
	Private Sub DeleteSelectedListboxItem()
		Dim intNewIndex As Integer
		Try
			If cmnuStartSelection.Enabled = False Then
				If lstSelected.Items.Count = 0 Then Exit Sub
				If lstSelected.SelectedIndex = -1 Then Exit Sub
			Else
				Exit Sub
			End If

			intNewIndex = lstSelected.SelectedIndex
			lstSelected.Items.RemoveAt(intNewIndex)
			If intNewIndex >= lstSelected.Items.Count Then
				intNewIndex -= 1
			End If
			lstSelected.SelectedIndex = intNewIndex
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' ctxGridHeader.Tag holds the row index stored by RowHeaderMouseClick. The IDs of all selected
	''' rows are added, and if the clicked row was not among them its ID is added too and the row is
	''' selected.
	''' </summary>
	Private Sub cmnuAddSelectedRows_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAddSelectedRows.Click
		Dim i As Integer
		Dim strWork As String
		Dim intRowIndex As Integer
		Dim blnFoundClicked As Boolean
		Try
			strWork = ""
			intRowIndex = CInt(ctxGridHeader.Tag.ToString())
			blnFoundClicked = False
			For i = 0 To DataGridView1.RowCount - 1
				If DataGridView1.Rows(i).Selected Then
					If i = intRowIndex Then blnFoundClicked = True
					strWork = DataGridView1.Rows(i).Cells(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID)).Value.ToString
					Call AddNewIDToListBox(strWork)
				End If
			Next i

			If Not blnFoundClicked Then
				strWork = DataGridView1.Rows(intRowIndex).Cells(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID)).Value.ToString
				Call AddNewIDToListBox(strWork)
				DataGridView1.Rows(intRowIndex).Selected = True
			End If

		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' Acts only while the selection panel is shown. A left click shows the double-click hint once
	''' per form, and any other button stores the row index in ctxGridHeader.Tag for
	''' cmnuAddSelectedRows_Click and opens that menu at the pointer.
	''' </summary>
	Private Sub DataGridView1_RowHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseClick
		Try
			If TableLayoutPanel1.ColumnStyles.Item(0).Width = 0 Then Exit Sub
			If e.Button = Windows.Forms.MouseButtons.Left Then
				If Not blnShowMsg Then
					Call InsertMessage("Double click on the table row header will add the row to manual selection.", False)
					blnShowMsg = True
				End If
			Else
				ctxGridHeader.Tag = e.RowIndex
				ctxGridHeader.Show(Control.MousePosition.X, Control.MousePosition.Y)
			End If
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	''' <summary>
	''' A double-click on a row header adds its ID only in selection mode.
	''' </summary>
	Private Sub DataGridView1_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseDoubleClick
		Try
			If cmnuStartSelection.Enabled Then Exit Sub
			Dim strWork As String = ""
			strWork = DataGridView1.Rows(e.RowIndex).Cells(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID)).Value.ToString
			Call AddNewIDToListBox(strWork)
			DataGridView1.Rows(e.RowIndex).Selected = True
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Empty IDs and IDs already listed, compared ignoring case, are not added.
	''' </summary>
	Private Sub AddNewIDToListBox(ByVal strGivenNewID As String)
		Dim i As Integer
		Try
			If Len(strGivenNewID) = 0 Then Exit Sub
			For i = 0 To lstSelected.Items.Count - 1
				If strGivenNewID = lstSelected.Items(i).ToString Then Exit Sub
			Next i
			lstSelected.Items.Add(strGivenNewID)
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Clears the grid selection, then selects the row of each listed ID that SearchDataTableByID
	''' still finds in the grid.
	''' </summary>
	Private Sub MarkSelectedItemsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MarkSelectedItemsToolStripMenuItem.Click
		Dim i As Integer
		Dim intRowIndex As Integer
		Dim strID As String
		Try
			For i = 0 To DataGridView1.Rows.Count - 1
				If DataGridView1.Rows(i).Selected Then DataGridView1.Rows(i).Selected = False
			Next i

			intRowIndex = -1
			strID = ""
			For i = 0 To lstSelected.Items.Count - 1
				strID = lstSelected.Items(i).ToString
				If SearchDataTableByID(strID, intRowIndex) Then
					DataGridView1.Rows(intRowIndex).Selected = True
				End If
			Next i
		Catch excThrown As Exception
			MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub RemoveSelectedItemsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveSelectedItemsToolStripMenuItem.Click
		Call DeleteSelectedListboxItem()
	End Sub

	Private Sub ClearSelectionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClearSelectionToolStripMenuItem.Click
		Call ClearListboxSelection()
	End Sub
End Class
