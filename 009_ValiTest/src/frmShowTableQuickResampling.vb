' Lets the user thin out one database table by keeping every Nth record within each chosen
' location and parameter pair, and then optionally delete the records that were not kept. The
' caller sets SelectedDataset, CurrentDatabasePath, InputDataTableName, LocationList and
' ParameterList before the form loads, because Load reads all of them. The first OK click writes
' 'EPI' or 'Del' into the table's QAFlag column through one scratch table per pair and shows the
' kept rows. The second OK click, or closing the form, asks whether to delete the 'Del' rows, then
' drops the scratch tables. UserCanceled and UpdatesDescription report the outcome, and status
' text is kept in a small browsable message history.
Option Compare Text
Imports MathParser
Imports System.IO
Imports System.Data.OleDb
Imports System.Math
Imports EltaTix

Public Class frmShowTableQuickResampling

''' <summary>
''' Supplies the connection string for cnnDb, which fills the grid and counts flags. Writes go
''' through g_objDbConnString pointed at CurrentDatabasePath, so both must name the same database
''' for the resampled view to show the new flags.
''' </summary>
Private m_objCurrentEpiDB As New clsEpiphinyDataset
Private m_strCurrentDBPath As String
''' <summary>
''' Name of the table being resampled, backing InputDataTableName. It is spliced directly into every
''' SELECT, INSERT, UPDATE and DELETE built in this form.
''' </summary>
Private m_strResultTableName As String = ""
Private m_aFiledNamesListFromDB As ArrayList
''' <summary>
''' Filled only at the end of a successful resampling with the kept and removed counts.
''' </summary>
Private m_strDescription As String
''' <summary>
''' Ends up True unless FinalStep's delete succeeded; Cancel, OK and closing all set it.
''' </summary>
Private m_blnUserCancel As Boolean

''' <summary>
''' Created in FillOutDatagrid and later reused by the adapter and the delete-count command. It is
''' left closed between uses, and Fill opens and closes a closed connection on its own.
''' </summary>
Private cnnDb As OleDbConnection
''' <summary>
''' Holds "CurrentTable", every row as loaded, whose row count is the total in the summary, and
''' "ResampledTable", the rows flagged 'EPI'.
''' </summary>
Private dstShowResult As New DataSet
Private adpCurrentTable As New OleDbDataAdapter
Private m_aLocationListFromDB As New ArrayList
Private m_aParameterListFromDB As New ArrayList
''' <summary>
''' A ring of 50 status messages, slots 0 to 49, written by InsertMessage and browsed from the
''' status bar.
''' </summary>
Private strAllMsgs(49) As String
''' <summary>
''' intErrMsgCount numbers the error messages; intAllMsgCount is the next slot to write; intMsgIndex
''' is the slot currently shown.
''' </summary>
Private intErrMsgCount As Integer
Private intAllMsgCount As Integer
Private intMsgIndex As Integer

'GETTER & SETTER
Public Property SelectedDataset() As clsEpiphinyDataset
    Get
        Return m_objCurrentEpiDB
    End Get
    Set(ByVal Value As clsEpiphinyDataset)
        m_objCurrentEpiDB = Value
    End Set
End Property

Public Property CurrentDatabasePath() As String
    Get
        Return m_strCurrentDBPath
    End Get
    Set(ByVal Value As String)
        m_strCurrentDBPath = Value
    End Set
End Property

Public Property InputDataTableName() As String
    Get
        Return m_strResultTableName
    End Get
    Set(ByVal Value As String)
        m_strResultTableName = Value
    End Set
End Property

Public Property aFiledNamesListFromDB() As ArrayList
    Get
        Return m_aFiledNamesListFromDB
    End Get
    Set(ByVal Value As ArrayList)
        m_aFiledNamesListFromDB = Value
    End Set
End Property

Public Property UpdatesDescription() As String
    Get
        Return m_strDescription
    End Get
    Set(ByVal Value As String)
        m_strDescription = Value
    End Set
End Property

Public Property UserCanceled() As Boolean
    Get
        Return m_blnUserCancel
    End Get
    Set(ByVal Value As Boolean)
        m_blnUserCancel = Value
    End Set
End Property

''' <summary>
''' Items from this list and from ParameterList go straight into the checklists, and
''' QuickResampleByCount reads them late-bound through LocationName and ParameterName, so every item
''' must expose that member.
''' </summary>
Public Property LocationList() As ArrayList
    Get
        Return m_aLocationListFromDB
    End Get
    Set(ByVal Value As ArrayList)
        m_aLocationListFromDB = Value
    End Set
End Property
Public Property ParameterList() As ArrayList
    Get
        Return m_aParameterListFromDB
    End Get
    Set(ByVal Value As ArrayList)
        m_aParameterListFromDB = Value
    End Set
End Property

'==============================================
Private Sub frmShowTableQuickResampling_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    ' Every exception is swallowed here so that a failed question or a failed drop never blocks
    ' the form from closing.
    Try
        ' Cancel is disabled once rows are flagged but not yet deleted, so closing from the
        ' title bar also asks whether to delete. Cancel is enabled again after OK has asked
        ' (by FinalStep on a successful delete, by OK when the delete is declined or fails), so
        ' closing after OK does not ask twice.
        If Me.btnCancel.Enabled = False Then
            If Me.FinalStep Then
                Me.UserCanceled = False
            Else
                Me.UserCanceled = True
            End If
        End If

        Dim atblNames() As String = Nothing
        ' Every table whose name contains tblShouldRemove_, compared case-insensitively, is
        ' dropped, including any left behind by earlier runs on the same database; if the table
        ' names cannot be read, nothing is dropped.
        If FindAllTableNames(atblNames, Me.CurrentDatabasePath, False) = False Then Exit Sub
        For Iloopindex As Integer = UBound(atblNames) To 0 Step -1
            If InStr(atblNames(Iloopindex), "tblShouldRemove_", CompareMethod.Text) > 0 Then
                Dim strSQL As String = "Drop table " & atblNames(Iloopindex)
                RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, "")
            End If
        Next

    Catch ex As Exception
    End Try
End Sub

Private Sub frmShowTableQC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
        ' The grid is filled first; if that fails, the form closes before the checklists are
        ' populated.
        If Me.FillOutDatagrid = False Then
            Me.Close()
            Exit Sub
        End If

        'add progressbar1 control to the status bar control
        Me.StatusBar1.Controls.Add(Me.ProgressBar1)
        ' The bar lives inside the status bar so that StatusBar1_DrawItem can lay it over the
        ' message panel; it stays hidden until resampling starts.
        Me.ProgressBar1.Visible = False

        ' Items are added first and then checked in a second pass, so by default every location
        ' and parameter pair is selected.
        For Iloopindex As Integer = 0 To Me.ParameterList.Count - 1 Step 1
            Me.chklstParameter.Items.Add(Me.ParameterList(Iloopindex))
        Next
        For Iloopindex As Integer = 0 To Me.LocationList.Count - 1 Step 1
            Me.chklstLocation.Items.Add(Me.LocationList(Iloopindex))
        Next

        For Iloopindex As Integer = 0 To Me.ParameterList.Count - 1 Step 1
            Me.chklstParameter.SetItemChecked(Iloopindex, True)
        Next
        For Iloopindex As Integer = 0 To Me.LocationList.Count - 1 Step 1
            Me.chklstLocation.SetItemChecked(Iloopindex, True)
        Next

    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub

'==============================================
Private Function FillOutDatagrid() As Boolean
    Dim cmmShowTable As New Data.OleDb.OleDbCommandBuilder
    ' SelectedDataset must already be set, because the connection is built from it at load time.
    Me.cnnDb = New OleDbConnection(Me.SelectedDataset.ConnectionString)
    Dim strSQL As String = ""
    Dim intRecordCount As Integer
    Dim dvwCurrentTable As DataView

    'Build SQL
    strSQL = "SELECT * FROM " & Me.InputDataTableName & " ORDER BY [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Location) & "], [" & _
                astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter) & "], [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate) & "]"
    ' The query text goes into the message history, so double-clicking the message panel copies it
    ' along with the other messages.
    Me.InsertMessage(strSQL, False)

    'Execute
    Try
        Me.Cursor = Cursors.WaitCursor
        Me.cnnDb.Open()
        Me.adpCurrentTable.SelectCommand = New OleDbCommand(strSQL, cnnDb)

        cmmShowTable = New OleDbCommandBuilder(Me.adpCurrentTable)

        ' Clearing rows and then the tables collection leaves an empty dataset, so "CurrentTable"
        ' is always created fresh by the Fill below.
        Me.dstShowResult.Clear()
        Me.dstShowResult.Tables.Clear()

        Me.adpCurrentTable.Fill(Me.dstShowResult, "CurrentTable")

        dvwCurrentTable = Me.dstShowResult.Tables("CurrentTable").DefaultView
        Me.DataGridView1.DataSource = dvwCurrentTable

        intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count

        Me.Cursor = Cursors.Default

        Me.InsertMessage(" Total Records: " & intRecordCount, False)
        Me.cnnDb.Close()

        Return True

    Catch ex As Exception
        ' The failing SQL is shown with the error, and False makes Load close the form.
        MessageBox.Show(Err.Description & vbNewLine & strSQL, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    Finally
        Me.Cursor = Cursors.Default
        ' The connection may already be closed on the success path; calling Close on a closed
        ' OleDbConnection does nothing.
        Me.cnnDb.Close()
    End Try
End Function

Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    ' Cancel is clickable only while the Cancel button is enabled, and FormClosing asks about
    ' deleting only when it is disabled, so closing from here skips that question.
    Me.UserCanceled = True

    Me.Close()
End Sub

Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    Try
        ' The Cancel button's enabled state doubles as the form's phase: enabled means no
        ' resampling has succeeded yet, disabled means flags are written and waiting for the
        ' delete decision.
        If Me.btnCancel.Enabled Then
            ' On success the selections are locked and OK is relabelled Close, so the next click
            ' takes the Else branch.
            If Me.QuickResampleByCount() Then
                Me.chklstLocation.Enabled = False
                Me.chklstParameter.Enabled = False
                Me.btnCancel.Enabled = False
                Me.btnOK.Text = "Close"
            End If
        Else
            If Me.FinalStep Then
                Me.UserCanceled = False
            Else
                Me.UserCanceled = True
                ' Cancel is re-enabled before closing when the delete was declined or failed, so
                ' FormClosing does not ask the same question again.
                Me.btnCancel.Enabled = True
            End If
            Me.Close()
        End If
    Catch ex As Exception

    End Try
End Sub

''' <summary>
''' Validates the input, clears QAFlag across the table, then for each chosen location and parameter
''' pair numbers the pair's rows in a new scratch table and copies a keep or delete flag back. It
''' then reloads the kept rows into the grid and builds the summary. Any failing step returns False
''' and leaves the form in its first phase, but flags already written for earlier pairs stay in the
''' table.
''' </summary>
Private Function QuickResampleByCount() As Boolean
    Dim strSQL_ResamplingTableName As String
    Dim aAllExistingTables() As String
    Dim aAllPossibleTableNames() As String
    Dim strTopSQL_Each As String
    Dim strBottomSQL_Insert As String
    Dim strBottomSQL_GreaterThan As String
    Dim cmmCountRecords As New System.Data.OleDb.OleDbCommand

    Dim Iloopindex As Integer
    Dim chosenLocationNumbers As Integer
    Dim chosenParameterNumbers As Integer
    Dim IChosenLocations_Loop As Integer
    Dim IChosenParameters_Loop As Integer

    Dim CountOfResultedID As Integer
    Dim CountOfDelete As Integer
    Dim intSampleSize As Integer

    Dim dvwShowResult As DataView
    Dim strSQL As String

    Try

        'initializing 1
        strSQL_ResamplingTableName = "tblShouldRemove_t01"

        Me.ErrorProvider1.SetError(txtCount, "")
        ' The row count of "CurrentTable" from load time decides the empty-table case; the
        ' database is not queried again here.
        CountOfResultedID = Me.dstShowResult.Tables("CurrentTable").Rows.Count
        If CountOfResultedID = 0 Then
            MessageBox.Show("Selected table is empty." & vbNewLine & Me.InputDataTableName, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        'validating 1 - whether it is a numeric number or not
        If Len(txtCount.Text) = 0 OrElse IsNumeric(txtCount.Text) = False Then
            MessageBox.Show("Please enter a valid count number", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.ErrorProvider1.SetError(txtCount, "Must be a numeric value")
            Return False
        End If
        'validating 2 - whether at least one parameter get selected
        chosenParameterNumbers = 0
        chosenLocationNumbers = 0
        For Iloopindex = 0 To Me.chklstParameter.Items.Count - 1
            If Me.chklstParameter.GetItemChecked(Iloopindex) Then chosenParameterNumbers = chosenParameterNumbers + 1
        Next
        If chosenParameterNumbers = 0 Then
            MessageBox.Show("You must select at least one parameter.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        ' Choosing several parameters multiplies the number of pairs, so the user must confirm
        ' before continuing.
        If chosenParameterNumbers > 1 Then
            Dim msgResult As DialogResult
            msgResult = MessageBox.Show("Please be aware that you have selected more than one parameter, do you want to do quick resampling on all of them?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgResult = DialogResult.No Then
                Return False
            End If
        End If
        For Iloopindex = 0 To Me.chklstLocation.Items.Count - 1
            If Me.chklstLocation.GetItemChecked(Iloopindex) Then chosenLocationNumbers = chosenLocationNumbers + 1
        Next
        If chosenLocationNumbers = 0 Then
            MessageBox.Show("You must select at least one location.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        'get the count value collected
        intSampleSize = Round(CDbl(txtCount.Text))
        ' N must exceed 1 because AutoID Mod 1 is always 0, never 1, so with N = 1 every row would
        ' be flagged 'Del'.
        If intSampleSize <= 1 Then
            MessageBox.Show("Value 0 or 1 is invalid: it must be greater than 1. ", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.ErrorProvider1.SetError(txtCount, "Must be a numeric value")
            Return False
        End If

        'initializing 2
        aAllPossibleTableNames = Nothing
        aAllExistingTables = Nothing
        strTopSQL_Each = ""
        strBottomSQL_GreaterThan = ""
        strBottomSQL_Insert = ""

        CountOfDelete = 0
        ' Both counters are reused here. The first becomes the last index of the pair array, for
        ' example 3 parameters times 2 locations gives 6 pairs and index 5. The second becomes the
        ' fill position for that array.
        chosenParameterNumbers = (chosenParameterNumbers * chosenLocationNumbers) - 1
        chosenLocationNumbers = 0
        ' Despite its name, this array holds one WHERE and ORDER BY clause per pair, not table
        ' names.
        ReDim aAllPossibleTableNames(chosenParameterNumbers)

        'organize the WHERE clause of each chosen location and parameter
        For IChosenLocations_Loop = 0 To Me.chklstLocation.Items.Count - 1
            If Me.chklstLocation.GetItemChecked(IChosenLocations_Loop) Then
                For IChosenParameters_Loop = 0 To Me.chklstParameter.Items.Count - 1
                    If Me.chklstParameter.GetItemChecked(IChosenParameters_Loop) Then
                        aAllPossibleTableNames(chosenLocationNumbers) = " WHERE " & _
                                                                        astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Location) & " = '" & Replace(CStr(Me.chklstLocation.Items(IChosenLocations_Loop).LocationName), "'", "''") & "' AND " & _
                                                                        astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter) & " = '" & Replace(CStr(Me.chklstParameter.Items(IChosenParameters_Loop).ParameterName), "'", "''") & "'" & _
                                                                        " ORDER BY " & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate)
                        chosenLocationNumbers = chosenLocationNumbers + 1
                    End If
                Next
            End If
        Next

        'Pre-setting
        Me.stpMessage.Style = StatusBarPanelStyle.OwnerDraw

        ' The message panel switches to owner draw so that DrawItem positions the progress bar
        ' over it; InsertMessage later switches it back to text.
        Me.ProgressBar1.Visible = True
        ' The maximum is twice the last pair index. With 6 pairs it is 10, the loop leaves the bar
        ' at 6, and the step after the loop takes it to 9. With a single pair the maximum is 0 and
        ' the bar does not move.
        Me.ProgressBar1.Maximum = chosenParameterNumbers * 2
        Me.ProgressBar1.Step = 1
        Me.Cursor = Cursors.WaitCursor

        ' Resetting QAFlag across the whole table first means that rows of unchecked pairs end up
        ' Null, so they are neither shown as kept nor deleted by FinalStep.
        strBottomSQL_Insert = "UPDATE [" & Me.InputDataTableName & "] SET QAFlag = Null"
        ' The shared connection object is pointed at this database before any write, because
        ' RunQueryGeneral takes its connection string.
        g_objDbConnString.ConnectionFilePath = Me.CurrentDatabasePath
        If RunQueryGeneral(strBottomSQL_Insert, g_objDbConnString.ConnectionString, "") = False Then
            QuickResampleByCount = False
            Exit Function
        End If
        'Resampling
        For Iloopindex = 0 To chosenParameterNumbers
            ' The table list is re-read on each pass, because the previous pass has just created
            ' another scratch table.
            If FindAllTableNames(aAllExistingTables, Me.CurrentDatabasePath, False) = False Then
                QuickResampleByCount = False
                MessageBox.Show("System failed to open target DB and read all the table names." & vbNewLine & Me.CurrentDatabasePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Function
            End If
            If CreateUniqueTableName(strSQL_ResamplingTableName, aAllExistingTables) = False Then
                QuickResampleByCount = False
                Exit Function
            End If
            ' Each pair gets a new table, so AutoID numbering restarts at 1 for every pair. Each
            ' of the five statements per pair is preceded by a 600 ms pause, which adds about 3
            ' seconds per pair.
            strTopSQL_Each = "CREATE TABLE " & strSQL_ResamplingTableName & " (AutoID AUTOINCREMENT PRIMARY KEY, oldID LONG, QuickFlag Text (10))"
            System.Threading.Thread.Sleep(600)

            g_objDbConnString.ConnectionFilePath = Me.CurrentDatabasePath
            If RunQueryGeneral(strTopSQL_Each, g_objDbConnString.ConnectionString, "") = False Then
                QuickResampleByCount = False
                Exit Function
            End If

            ' Only the pair's IDs are copied, and the ORDER BY carried in the clause makes the
            ' rows arrive in sample-date order, so AutoID counts them in date order.
            strBottomSQL_Insert = "INSERT INTO [" & strSQL_ResamplingTableName & "] (oldID) " & _
                                  " Select [" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & "] " & _
                                  " FROM [" & Me.InputDataTableName & "] " & aAllPossibleTableNames(Iloopindex)
            System.Threading.Thread.Sleep(600)
            If RunQueryGeneral(strBottomSQL_Insert, g_objDbConnString.ConnectionString, "") = False Then
                QuickResampleByCount = False
                Exit Function
            End If

            ' The keep rule with N = 3: AutoIDs 1, 4, 7 and so on get 'EPI', so the earliest row
            ' of each pair is always kept.
            strBottomSQL_Insert = "UPDATE [" & strSQL_ResamplingTableName & "] SET QuickFlag = 'EPI' " & _
                    " WHERE ([AutoID] mod " & intSampleSize & ") =1 "
            System.Threading.Thread.Sleep(600)
            If RunQueryGeneral(strBottomSQL_Insert, g_objDbConnString.ConnectionString, "") = False Then
                QuickResampleByCount = False
                Exit Function
            End If

            ' This is the exact complement of the previous update, so every scratch row receives
            ' exactly one of the two flags.
            strBottomSQL_Insert = "UPDATE [" & strSQL_ResamplingTableName & "] SET QuickFlag = 'Del' " & _
                    " WHERE NOT (([AutoID] mod " & intSampleSize & ") =1) "
            System.Threading.Thread.Sleep(600)
            If RunQueryGeneral(strBottomSQL_Insert, g_objDbConnString.ConnectionString, "") = False Then
                QuickResampleByCount = False
                Exit Function
            End If

            ' Joining the ID to oldID copies each flag back to its source row; rows outside this
            ' pair are not in the scratch table and stay Null.
            strBottomSQL_Insert = "UPDATE [" & Me.InputDataTableName & "] INNER JOIN [" & strSQL_ResamplingTableName & "] ON " & _
                    " [" & Me.InputDataTableName & "].[" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & "] = [" & strSQL_ResamplingTableName & "].[oldID] " & _
                    " SET QAFlag = [" & strSQL_ResamplingTableName & "].[QuickFlag] "
            System.Threading.Thread.Sleep(600)
            If RunQueryGeneral(strBottomSQL_Insert, g_objDbConnString.ConnectionString, "") = False Then
                QuickResampleByCount = False
                Exit Function
            End If

            Me.ProgressBar1.Value = Iloopindex
            Me.ProgressBar1.PerformStep()
        Next

        ' After the loop the bar jumps to 80 percent of the maximum before the result is read
        ' back.
        Me.ProgressBar1.Value = Me.ProgressBar1.Maximum * 0.8
        Me.ProgressBar1.PerformStep()

        Me.Cursor = Cursors.Default
        System.Threading.Thread.Sleep(600)
        ' The kept rows are read back through cnnDb into a second table of the same dataset, so
        ' "CurrentTable" and its row count stay available for the summary.
        strBottomSQL_Insert = "SELECT * FROM [" & Me.InputDataTableName & "] " & _
            " WHERE QAFLAG = 'EPI' " & _
            " ORDER BY [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Location) & "], [" & _
            astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter) & "], [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate) & "]"
        Me.adpCurrentTable.SelectCommand = New OleDbCommand(strBottomSQL_Insert, Me.cnnDb)
        Me.adpCurrentTable.Fill(Me.dstShowResult, "ResampledTable")
        dvwShowResult = Me.dstShowResult.Tables("ResampledTable").DefaultView
        Me.DataGridView1.DataSource = Nothing
        Me.DataGridView1.DataSource = dvwShowResult
        CountOfResultedID = Me.dstShowResult.Tables("ResampledTable").Rows.Count
        ' HAVING limits the grouped count to the 'Del' group. If no row is flagged 'Del', the
        ' query returns no row, ExecuteScalar gives Nothing, and the assignment turns that into 0.
        strSQL = "SELECT Count(" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & ") AS CountOfID FROM [" & Me.InputDataTableName & "] " & _
            " GROUP BY QAFLAG" & _
            " HAVING QAFLAG = 'Del' "
        cmmCountRecords.Connection = Me.cnnDb
        cmmCountRecords.CommandText = strSQL
        Me.cnnDb.Open()
        CountOfDelete = cmmCountRecords.ExecuteScalar()
        Me.cnnDb.Close()

        ' Example: 100 rows in one pair with N = 3 keep AutoIDs 1 through 100 in steps of 3, which
        ' is 34 rows, so the text reads 34 of 100 kept and 66 of 100 removed. The "of" total is
        ' the whole table, including rows outside the chosen pairs.
        Me.UpdatesDescription = " - Totally " & CountOfResultedID & " of " & Me.dstShowResult.Tables("CurrentTable").Rows.Count & " records will be kept and " & CountOfDelete & " of " & Me.dstShowResult.Tables("CurrentTable").Rows.Count & " will be removed based on " & txtCount.Text & " count interval."
        Me.stpMessage.Style = StatusBarPanelStyle.Text
        Me.InsertMessage(Me.UpdatesDescription, False)

        Return True

    Catch ex As Exception
        MessageBox.Show("Could not perform quick resampling." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return False
    Finally
        Me.ProgressBar1.Visible = False
        Me.Cursor = Cursors.Default
    End Try

End Function

''' <summary>
''' Asks for confirmation, then deletes the rows flagged 'Del'. Only on success is Cancel
''' re-enabled, which is what stops FormClosing from asking again. It returns False on No, on a
''' failed query or on an exception, and in each of those cases the flags remain in the table.
''' </summary>
Private Function FinalStep() As Boolean
    Try
        Dim msgResult As DialogResult
        Dim strSQL As String
        Dim strErrMsg As String = ""

        msgResult = MessageBox.Show("Do you want to save the resampling result? " & vbNewLine & _
            "Please be aware, once you select YES, the transaction is NOT undoable.", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If msgResult = DialogResult.No Then
            FinalStep = False
            Exit Function
        End If

        ' Only 'Del' rows go; 'EPI' rows and the Null rows of unchecked pairs stay.
        strSQL = "DELETE * FROM [" & Me.InputDataTableName & "] " & _
            " WHERE QAFlag = 'Del' "
        g_objDbConnString.ConnectionFilePath = Me.CurrentDatabasePath
        If RunQueryGeneral(strSQL, g_objDbConnString.ConnectionString, strErrMsg) = False Then
            FinalStep = False
            Exit Function
        End If
        Me.btnCancel.Enabled = True
        FinalStep = True
    Catch ex As Exception
        MessageBox.Show("Could not perform quick resampling." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        FinalStep = False
    End Try
End Function

Private Sub StatusBar1_DrawItem(ByVal sender As Object, _
        ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) _
        Handles StatusBar1.DrawItem

    'Draw something in the panel that contains a ProgressBar control.
    If sbdevent.Panel Is stpMessage Then
        ' DrawItem is raised only for owner-drawn panels, and the message panel is owner-drawn
        ' only during resampling, so the bar follows the panel's bounds only then.
        Dim r As Rectangle = sbdevent.Bounds
        Dim r2 As New Rectangle(r.X, sbdevent.Bounds.Y, _
            sbdevent.Bounds.Width, sbdevent.Bounds.Height)
        'Position the progress bar inside the status bar panel.
        ProgressBar1.Bounds = r2
    End If

End Sub

Private Sub StatusBar1_PanelClick(ByVal sender As Object, _
   ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) _
   Handles StatusBar1.PanelClick

    ' Back and Next browse the message ring one slot at a time.
    If e.StatusBarPanel Is stpBack Then ShowLastMessage()
    If e.StatusBarPanel Is stpNext Then ShowNextMessage()
    If e.StatusBarPanel Is stpOptions Then
    End If
    If e.StatusBarPanel Is stpMessage Then
        ' A double click copies every non-empty slot in slot order, each preceded by a line break.
        ' Once the ring has wrapped, slot order is no longer the order in which the messages
        ' arrived.
        If e.Clicks = 2 Then
            Dim strAllMessages As String = ""
            For Iloopindex As Integer = 0 To UBound(strAllMsgs) Step 1
                If Len(strAllMsgs(Iloopindex)) > 0 Then strAllMessages = strAllMessages & vbNewLine & strAllMsgs(Iloopindex)
            Next
            Clipboard.SetDataObject(strAllMessages)
        End If
    End If
    If e.StatusBarPanel Is stpFront Then
    End If

End Sub

Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
    ' When the next slot reaches 50, Mod is evaluated before the subtraction, so the index becomes
    ' 50 Mod 49 - 1 = 0 and the oldest message is overwritten.
    If intAllMsgCount > UBound(strAllMsgs) Then
        intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
    End If

    If blnIsItAError Then
        ' Error messages get a running number that keeps counting across wraps of the ring.
        intErrMsgCount = intErrMsgCount + 1
        strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
    Else
        strAllMsgs(intAllMsgCount) = strGivenMessage
    End If

    Me.stpMessage.Style = StatusBarPanelStyle.Text
    Me.stpMessage.Text = strAllMsgs(intAllMsgCount)

    ' The display pointer moves to the newest message, so Back starts from the one before it.
    intMsgIndex = intAllMsgCount
    intAllMsgCount = intAllMsgCount + 1
End Sub

Private Sub ShowLastMessage()
    Dim intShownMsgIndex As Integer

    intShownMsgIndex = intMsgIndex
    ' Stepping back from slot 0 wraps to slot 49. An empty slot means there is no older message,
    ' and the pointer stays where it was.
    If intShownMsgIndex = 0 Then
        intShownMsgIndex = UBound(strAllMsgs)
    Else
        intShownMsgIndex = intShownMsgIndex - 1
    End If
    If strAllMsgs(intShownMsgIndex) Is Nothing OrElse Len(strAllMsgs(intShownMsgIndex)) = 0 Then Exit Sub

    Me.stpMessage.Text = strAllMsgs(intShownMsgIndex)

    intMsgIndex = intShownMsgIndex
End Sub

Private Sub ShowNextMessage()
    Dim intShownMsgIndex As Integer

    intShownMsgIndex = intMsgIndex
    ' Stepping forward from slot 49 wraps to 0. Before the ring has filled, the slot after the
    ' newest message is empty, so Next stops there.
    If intShownMsgIndex = UBound(strAllMsgs) Then
        intShownMsgIndex = 0
    Else
        intShownMsgIndex = intShownMsgIndex + 1
    End If
    If strAllMsgs(intShownMsgIndex) Is Nothing OrElse Len(strAllMsgs(intShownMsgIndex)) = 0 Then Exit Sub

    Me.stpMessage.Text = strAllMsgs(intShownMsgIndex)

    intMsgIndex = intShownMsgIndex
End Sub

'=================================================================
Private Sub btnAllP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllP.Click
    Dim intCntIndex As Integer
    Dim intItmCount As Integer

    Try
        ' Checks every parameter item; an empty list just skips the loop.
        intCntIndex = 0 : intItmCount = (Me.chklstParameter.Items.Count - 1)
        For intCntIndex = 0 To intItmCount
            Me.chklstParameter.SetItemChecked(intCntIndex, True)
        Next
    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub

Private Sub btnNoneP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNoneP.Click
    Dim intCntIndex As Integer
    Dim intItmCount As Integer

    Try
        intCntIndex = 0 : intItmCount = (Me.chklstParameter.Items.Count - 1)
        For intCntIndex = 0 To intItmCount
            Me.chklstParameter.SetItemChecked(intCntIndex, False)
        Next
    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub

Private Sub btnInverseP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInverseP.Click
    Dim intCntIndex As Integer
    Dim intItmCount As Integer

    Try
        intCntIndex = 0 : intItmCount = (Me.chklstParameter.Items.Count - 1)
        For intCntIndex = 0 To intItmCount
            ' Any state other than Checked, including Indeterminate, becomes checked.
            If Me.chklstParameter.GetItemCheckState(intCntIndex) = CheckState.Checked Then
                Me.chklstParameter.SetItemChecked(intCntIndex, False)
            Else
                Me.chklstParameter.SetItemChecked(intCntIndex, True)
            End If
        Next
    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub

Private Sub btnAllL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAllL.Click
    Dim intCntIndex As Integer
    Dim intItmCount As Integer

    Try
        intCntIndex = 0 : intItmCount = (Me.chklstLocation.Items.Count - 1)
        For intCntIndex = 0 To intItmCount
            Me.chklstLocation.SetItemChecked(intCntIndex, True)
        Next
    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub

Private Sub btnNoneL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNoneL.Click
    Dim intCntIndex As Integer
    Dim intItmCount As Integer

    Try
        intCntIndex = 0 : intItmCount = (Me.chklstLocation.Items.Count - 1)
        For intCntIndex = 0 To intItmCount
            Me.chklstLocation.SetItemChecked(intCntIndex, False)
        Next
    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub

Private Sub btnInverseL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInverseL.Click
    Dim intCntIndex As Integer
    Dim intItmCount As Integer

    Try
        intCntIndex = 0 : intItmCount = (Me.chklstLocation.Items.Count - 1)
        For intCntIndex = 0 To intItmCount
            If Me.chklstLocation.GetItemCheckState(intCntIndex) = CheckState.Checked Then
                Me.chklstLocation.SetItemChecked(intCntIndex, False)
            Else
                Me.chklstLocation.SetItemChecked(intCntIndex, True)
            End If
        Next
    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub

Private Sub btnOpenP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenP.Click
    Try
        With Me.OpenFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open a Parameter group"
            .Filter = "Parameter group (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        ' Only a confirmed file is loaded. The path is logged, and ResetParameter then replaces
        ' the parameter list.
        If Me.OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.InsertMessage("open a parameter group: " & Me.OpenFileDialog1.FileName, False)
            Call ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)
            Me.ResetParameter(Me.OpenFileDialog1.FileName)
        End If
    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub
Private Sub btnOpenL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenL.Click
    Try
        With Me.OpenFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open a Location group"
            .Filter = "Location group (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        ' The same flow for locations; ResetLocation replaces the location list.
        If Me.OpenFileDialog1.ShowDialog = DialogResult.OK Then
            Me.InsertMessage("open a location group: " & Me.OpenFileDialog1.FileName, False)
            Call ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)
            Me.ResetLocation(Me.OpenFileDialog1.FileName)
        End If
    Catch Excpt As Exception
        MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
End Sub

Private Sub ResetParameter(ByVal strPath As String)
    Dim strRealPath As String = strPath
    ' A missing file is rejected before any reader is opened on it.
    If Not System.IO.File.Exists(strRealPath) Then
        MessageBox.Show("Parameter group path is invalid." & vbNewLine & strRealPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
    End If

    Dim g_xmlDocReader As New System.Xml.XmlTextReader(strRealPath)
    ' With no resolver, external resources such as DTDs referenced by the file are not fetched
    ' while reading.
    g_xmlDocReader.XmlResolver = Nothing
    Dim g_dstFromXML As New DataSet
    Dim g_dtbParameterFromXML As New DataTable
    Dim objRow As DataRow

    Dim intIndex As Integer
    Dim prmNewParameter As clsParameter
    Dim strAdd As String

    Try
        g_dstFromXML.Clear()
        ' ReadXml infers tables from the element structure, so the file needs repeated Parameter
        ' elements that each carry a ParameterName child.
        g_dstFromXML.ReadXml(g_xmlDocReader)
        g_dtbParameterFromXML = g_dstFromXML.Tables("Parameter")
        g_xmlDocReader.Close()

        ' The current list is cleared only after the file yields a non-empty Parameter table,
        ' so an invalid file leaves the existing choice intact. A table without a ParameterName
        ' column is rejected the same way.
        If g_dtbParameterFromXML Is Nothing OrElse g_dtbParameterFromXML.Rows.Count < 1 OrElse Not g_dtbParameterFromXML.Columns.Contains("ParameterName") Then
            MessageBox.Show("Parameter group format is invalid." & vbNewLine & strRealPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.chklstParameter.Items.Clear()
        For intIndex = 0 To g_dtbParameterFromXML.Rows.Count - 1 Step 1
            objRow = g_dtbParameterFromXML.Rows(intIndex)
            strAdd = objRow.Item("ParameterName").ToString()

            ' Each name is wrapped in a clsParameter, whose ParameterName QuickResampleByCount
            ' later reads when it builds the clauses.
            prmNewParameter = New clsParameter(strAdd)
            Me.chklstParameter.Items.Add(prmNewParameter)
        Next

        g_dstFromXML.Dispose()

        ' A freshly loaded group starts fully checked, as the lists do at load time.
        For intIndex = 0 To Me.chklstParameter.Items.Count - 1 Step 1
            Me.chklstParameter.SetItemChecked(intIndex, True)
        Next

    Catch excpt As Exception
        MessageBox.Show("Parameter group reader failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
        g_xmlDocReader.Close()
    End Try
End Sub
Private Sub ResetLocation(ByVal strPath As String)
    Dim strRealPath As String = strPath
    If System.IO.File.Exists(strRealPath) = False Then
        MessageBox.Show("Location group path is invalid." & vbNewLine & strRealPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Exit Sub
    End If

    Dim g_xmlDocReader As New System.Xml.XmlTextReader(strRealPath)
    g_xmlDocReader.XmlResolver = Nothing
    Dim g_dstFromXML As New DataSet
    Dim g_dtbLocationFromXML As New DataTable
    Dim objRow As DataRow

    Dim intIndex As Integer
    Dim prmNewLocation As clsLocation
    Dim strAdd As String

    Try
        g_dstFromXML.Clear()
        g_dstFromXML.ReadXml(g_xmlDocReader)
        ' The same check as for parameters applies here: the file needs repeated Location elements
        ' that each carry a LocationName child.
        g_dtbLocationFromXML = g_dstFromXML.Tables("Location")
        g_xmlDocReader.Close()

        ' The same rule applies here: an invalid file, including one without a LocationName
        ' column, leaves the current location list untouched.
        If g_dtbLocationFromXML Is Nothing OrElse g_dtbLocationFromXML.Rows.Count < 1 OrElse Not g_dtbLocationFromXML.Columns.Contains("LocationName") Then
            MessageBox.Show("Location group format is invalid." & vbNewLine & strRealPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Me.chklstLocation.Items.Clear()
        For intIndex = 0 To g_dtbLocationFromXML.Rows.Count - 1 Step 1
            objRow = g_dtbLocationFromXML.Rows(intIndex)
            strAdd = objRow.Item("LocationName").ToString()

            ' Each name is wrapped in a clsLocation, whose LocationName QuickResampleByCount later
            ' reads.
            prmNewLocation = New clsLocation(strAdd)
            Me.chklstLocation.Items.Add(prmNewLocation)
        Next

        g_dstFromXML.Dispose()

        ' A freshly loaded location group also starts fully checked.
        For intIndex = 0 To Me.chklstLocation.Items.Count - 1 Step 1
            Me.chklstLocation.SetItemChecked(intIndex, True)
        Next

    Catch excpt As Exception
        MessageBox.Show("Location group reader failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
        g_xmlDocReader.Close()
    End Try
End Sub
End Class
