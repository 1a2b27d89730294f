' Loads the rows whose QAFlag carries a chosen data-quality error token, shows them in a grid, and
' repairs their TextResult, Qualifier, detection limit, NumericResult and GraphicResult columns in
' bulk. Load and Refresh first call GenerateSQL, which turns the combo position into a QAFlag
' filter appended to the select text, then FillOutDatagrid, which fills the shared DataSet through
' an adapter fitted with a command builder. The Run button picks a repair pass from the level and
' the checked options; each pass edits only the in-memory table, rewrites the error token in
' QAFlag to a post-fix or unresolved token, and logs a summary. Edits reach the database only when
' the user agrees to save on Refresh or on closing. A 50-slot message ring and a progress bar laid
' over a status panel report what happens.
Option Compare Text

Imports System.Data.OleDb

''' <summary>
''' Load reads CurrentDatabasePath, SQL_StatementSelectPhase and, when chkShowAllFields is checked,
''' InputDataTableName, so a caller must set these before showing the form; the repair passes read
''' the default qualifier, symbol, detection limit column, graphic value and qualifier list each
''' time they run.
''' </summary>
Public Class frmShowTableQC

    ''' <summary>
    ''' Holds only the SELECT and FROM part; GenerateSQL appends its own WHERE on QAFlag and an
    ''' ORDER BY, so this text must not carry a WHERE or ORDER BY clause of its own.
    ''' </summary>
    Private m_strSQL_SelectPhase As String
    ''' <summary>
    ''' Full statement run by FillOutDatagrid; GenerateSQL overwrites it on every load and refresh,
    ''' so a value set from outside before loading is replaced.
    ''' </summary>
    Private m_strSQL As String
    Private m_strCurrentDBPath As String
    ''' <summary>
    ''' Used only when chkShowAllFields is checked, wrapped in brackets inside a SELECT *.
    ''' </summary>
    Private m_strResultTableName As String = ""
    ''' <summary>
    ''' Summary of the latest repair pass, also pushed into the message ring.
    ''' </summary>
    Private m_strDescription As String
    ''' <summary>
    ''' Reported to the caller: True after any repair pass or a successful save, False after closing
    ''' with nothing changed, answering No on close, or a failed save on close.
    ''' </summary>
    Private m_blnUpdatedChanges As Boolean
    Private m_intErrorLevel As Integer

    ''' <summary>
    ''' When True, the passes skip looking up the row's Qualifier in the qualifier list and keep the
    ''' default detection limit column; in TQD_level_23_24_RelationalTrustTr_NonEmptyQ only the
    ''' qualifier taken from the text is then tried.
    ''' </summary>
    Private m_intQualifierSet As Boolean
    ''' <summary>
    ''' Items are read late bound through FieldDescription, whose text serves as the name of a
    ''' detection limit column; InReservedArrayList finds them, and the code relies on it setting
    ''' the index argument when it returns True.
    ''' </summary>
    Private m_aQualifierList As New ArrayList
    Private m_strDefaultQualifier As String
    Private m_strDefaultQualifierSymbol As String
    ''' <summary>
    ''' Used as a column name, not a number: every pass indexes row items with it, the DQT passes
    ''' read the limit from that column and the TQD passes write the number into it.
    ''' </summary>
    Private m_strDefaultDL As String
    ''' <summary>
    ''' Text converted with CDbl at each use; if it is not numeric the conversion throws and the
    ''' running pass ends in its Catch.
    ''' </summary>
    Private m_strDefaultGraphicResultValue As String

    ''' <summary>
    ''' Replaced by a new connection on each FillOutDatagrid and closed right after the fill; when
    ''' saving, the adapter's Update opens and closes it on its own.
    ''' </summary>
    Private cnnDb As OleDbConnection
    ''' <summary>
    ''' Holds only the table named CurrentTable; the grid is bound to its default view, so the row
    ''' edits made by the passes show in the grid once it is refreshed.
    ''' </summary>
    Protected dstShowResult As New DataSet
    ''' <summary>
    ''' Reused across refreshes; its select command is replaced on each fill, and the command
    ''' builder attached there generates the commands Update needs.
    ''' </summary>
    Private adpCurrentTable As New OleDbDataAdapter
    ''' <summary>
    ''' Set by the Run button and cleared on refresh; it decides whether closing or refreshing asks
    ''' to save.
    ''' </summary>
    Protected blnChanged As Boolean

    ''' <summary>
    ''' Message history ring of 50 slots, indices 0 through 49.
    ''' </summary>
    Private strAllMsgs(49) As String
    ''' <summary>
    ''' Counts messages passed with the error flag; it only numbers their prefix.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Slot the next message goes to; InsertMessage wraps it back to 0.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot shown in the message panel; Back and Next move from here.
    ''' </summary>
    Private intMsgIndex As Integer

    Public Property SQL_StatementSelectPhase() As String
        Get
            Return m_strSQL_SelectPhase
        End Get
        Set(ByVal Value As String)
            m_strSQL_SelectPhase = Value
        End Set
    End Property

    ''' <summary>
    ''' Also shown beside the error text when a fill fails, which makes a WHERE clause that does not
    ''' fit the select text visible to the user.
    ''' </summary>
    Public Property CurrentSQL_Statement() As String
        Get
            Return m_strSQL
        End Get
        Set(ByVal Value As String)
            m_strSQL = Value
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

    Public Property UpdatesDescription() As String
        Get
            Return m_strDescription
        End Get
        Set(ByVal Value As String)
            m_strDescription = Value
        End Set
    End Property

    Public Property UpdatedChanges() As Boolean
        Get
            Return m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUpdatedChanges = Value
        End Set
    End Property

    Public Property ErrorLevel() As Integer
        Get
            Return m_intErrorLevel
        End Get
        Set(ByVal Value As Integer)
            m_intErrorLevel = Value
        End Set
    End Property

    ''' <summary>
    ''' Stored in a Boolean field despite the integer-style prefix; see the field for how the passes
    ''' use it.
    ''' </summary>
    Public Property OnlyOneQualifierSet() As Boolean
        Get
            Return m_intQualifierSet
        End Get
        Set(ByVal Value As Boolean)
            m_intQualifierSet = Value
        End Set
    End Property

    Public Property QualifierList() As ArrayList
        Get
            Return m_aQualifierList
        End Get
        Set(ByVal Value As ArrayList)
            m_aQualifierList = Value
        End Set
    End Property

    Public Property DefaultQualifier() As String
        Get
            Return m_strDefaultQualifier
        End Get
        Set(ByVal Value As String)
            m_strDefaultQualifier = Value
        End Set
    End Property

    Public Property DefaultQualifierSymbol() As String
        Get
            Return m_strDefaultQualifierSymbol
        End Get
        Set(ByVal Value As String)
            m_strDefaultQualifierSymbol = Value
        End Set
    End Property

    ''' <summary>
    ''' Names the column the default detection limit lives in; the value returned is used as an item
    ''' key, never as a number.
    ''' </summary>
    Public Property DefaultDetectionLimit() As String
        Get
            Return m_strDefaultDL
        End Get
        Set(ByVal Value As String)
            m_strDefaultDL = Value
        End Set
    End Property

    Public Property DefaultGraphicResultValue() As String
        Get
            Return m_strDefaultGraphicResultValue
        End Get
        Set(ByVal Value As String)
            m_strDefaultGraphicResultValue = Value
        End Set
    End Property

    ''' <summary>
    ''' Position 12 falls into GenerateSQL's Case Else, which shows every row flagged at error
    ''' levels 0, 1 or 2 and switches all repair options and Run off. The combo box needs at least
    ''' 13 items; otherwise the assignment throws and the empty Catch skips the whole load, leaving
    ''' no grid and no connection.
    ''' </summary>
    Private Sub frmShowTableQC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            cboErrorLevel.SelectedIndex = 12
            ' The progress bar is hosted inside the status bar so StatusBar1_DrawItem can lay it
            ' over the message panel while that panel is owner drawn.
            Me.StatusBar1.Controls.Add(Me.ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            GenerateSQL()
            FillOutDatagrid()

            ' Both flags are reset after the first fill so that loading alone never counts as a
            ' change.
            UpdatedChanges = False
            blnChanged = False
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmShowTableQC_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' FinalScanDatagrid receives the grid, the table and the change flag; when it returns
            ' False the handler returns without asking or setting e.Cancel, so the form still
            ' closes and the connection is left as it is.
            If FinalScanDatagrid(Me.DataGridView1, Me.dstShowResult.Tables("CurrentTable"), blnChanged) = False Then
                Exit Sub
            End If
            ' With no change there is nothing to save, so only the connection is closed.
            If blnChanged = False Then
                UpdatedChanges = False
                ' If Load failed before FillOutDatagrid ran, cnnDb is Nothing here and the outer
                ' Catch silently lets the form close.
                Me.cnnDb.Close()
                Exit Sub
            End If

            Dim msgBoxResult As DialogResult

            ' Cancel keeps the form open, and so does a failed save.
            msgBoxResult = MessageBox.Show("Do you want to save the change?" & vbCrLf & "If you make any changes to the data, please click the refresh button to refresh the user interface.", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            'DialogResult.Yes or DialogResult.No
            If msgBoxResult = DialogResult.Yes Then
                Try
                    InsertMessage("Please be patient while system is updating your data ......", False)
                    ' Update sends the added, changed and deleted rows through the commands
                    ' generated by the command builder set up in FillOutDatagrid; that builder
                    ' needs the query to read one table and return a key column.
                    adpCurrentTable.Update(Me.dstShowResult.Tables("CurrentTable"))
                    UpdatedChanges = True
                Catch ex As Exception
                    MessageBox.Show(Err.Description & vbCrLf & vbCrLf & "The change you made is not saved", "Error Number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' A failed save keeps the form open with the edits, as Cancel does.
                    UpdatedChanges = False
                    e.Cancel = True
                    Exit Sub
                End Try

            ElseIf msgBoxResult = DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            ElseIf msgBoxResult = DialogResult.No Then
                UpdatedChanges = False
            End If

            ' Reached after a successful save or after No; on No the pass edits exist only in
            ' memory and go away with the form.
            Me.cnnDb.Close()
        Catch ex As Exception
            'Exit forever
        End Try
    End Sub

    ''' <summary>
    ''' Sets the shared connection helper's file path, reads its connection string, runs
    ''' CurrentSQL_Statement and rebinds the grid. The connection is opened and closed inside the
    ''' method; on failure the error and the SQL text are shown and no exception leaves the method.
    ''' </summary>
    Protected Sub FillOutDatagrid()
        Dim cmdBuilder As New OleDbCommandBuilder()
        Dim intCurrentRecordCount As Integer

        ' The path must be set before ConnectionString is read so the string points at this form's
        ' database.
        g_objDbConnString.ConnectionFilePath = CurrentDatabasePath
        Dim strConn As String = g_objDbConnString.ConnectionString()
        cnnDb = New OleDbConnection(strConn)

        Try
            cnnDb.Open()
            adpCurrentTable.SelectCommand = New OleDbCommand(CurrentSQL_Statement, cnnDb)

            ' Building it with the adapter attaches it, so the adapter gets generated insert,
            ' update and delete commands for later saves; the empty builder created in the
            ' declaration is discarded.
            cmdBuilder = New OleDbCommandBuilder(Me.adpCurrentTable)
            ' Rows are cleared and then the table definitions removed, so Fill recreates
            ' CurrentTable with exactly the columns of the new query, which differ when
            ' chkShowAllFields switches between SELECT * and the given select text.
            Me.dstShowResult.Clear()
            Me.dstShowResult.Tables.Clear()
            ' If Fill throws, CurrentTable no longer exists; callers that read it afterwards, such
            ' as btnRefresh_Click, fail and land in their own Catch.
            Me.adpCurrentTable.Fill(Me.dstShowResult, "CurrentTable")

            Dim myView As DataView = dstShowResult.Tables("CurrentTable").DefaultView
            Me.DataGridView1.DataSource = myView

            ' The count is only logged here; btnRefresh_Click reads it again to decide whether Run
            ' is enabled.
            intCurrentRecordCount = dstShowResult.Tables("CurrentTable").Rows.Count
            InsertMessage(" Total Records: " & CStr(intCurrentRecordCount), False)
            cnnDb.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description & vbCrLf & CurrentSQL_Statement, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cnnDb.Close()
        End Try
    End Sub

    ''' <summary>
    ''' With the TrustDl numeric option, combo positions 2, 4, 6 and 8 select the DQT passes for
    ''' levels 1.2, 1.4, 2.2 and 2.4; otherwise positions 5 to 8 select the TQD passes for levels
    ''' 2.1 to 2.4. Any other position shows a message and skips setting the change flag. The pass
    ''' routines swallow their errors and their results are ignored, so the flag is set whenever a
    ''' case matched.
    ''' </summary>
    Private Sub btnRUN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRUN.Click
        Try
            If optNumeric_TrustDl.Checked = True Then
                ' Method Numeric_TrustDL
                Select Case cboErrorLevel.SelectedIndex
                    Case 2
                        DQT_level_12()
                    Case 4
                        DQT_level_14()
                    Case 6
                        DQT_level_22()
                    Case 8
                        DQT_level_24()
                    Case Else
                        MessageBox.Show("The action is unavailable.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Try
                End Select
            Else
                Select Case cboErrorLevel.SelectedIndex
                    Case 5
                        TQD_Level_21()
                    Case 6
                        TQD_Level_22()
                    Case 7
                        TQD_Level_23()
                    Case 8
                        TQD_Level_24()
                    Case Else
                        MessageBox.Show("The action is unavailable.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Try
                End Select
            End If
            blnChanged = True
        Catch ex As Exception
        End Try
        ' Run is disabled after every click, refused ones included, so a pass cannot run twice
        ' over the same loaded rows; btnRefresh_Click enables it again when the reload returns
        ' rows.
        btnRUN.Enabled = False
    End Sub

#Region "Method TextResult_Relational_Qualifier"

    ''' <summary>
    ''' Each option is tested separately, and each match runs a full pass over all loaded rows.
    ''' Unresolved rows get vtQA.D from the forced pass or vtQA.Dq from the relational ones; the
    ''' QA.D filter at position 10 finds both, because LIKE '%vtQA.D%' also matches vtQA.Dq.
    ''' </summary>
    Private Sub TQD_Level_21()
        Try
            If optForcedToBeND.Checked Then
                ' Method: ForcedToBeND
                TQD_level_21_22_23_24_ForcedToBeND("2.1", "vtSysError2.1", "vtSysPostE2.1", "vtQA.D")
            End If

            If optRelational_TrustTr.Checked Then
                TQD_level_21_22_RelationalTrustTr_EmptyQ("2.1", "vtSysError2.1", "vtSysPostE2.1", "vtQA.Dq")
            End If

            If optRelational_TrustQ.Checked Then
                TQD_level_21_22_RelationalTrustQ_EmptyQ("2.1", "vtSysError2.1", "vtSysPostE2.1", "vtQA.Dq")
            End If
        Catch ex As Exception
            'Exit forever
        End Try
    End Sub

    ''' <summary>
    ''' Same dispatch as level 2.1 with the 2.2 tokens, still using the relational variants that
    ''' assume an empty Qualifier column.
    ''' </summary>
    Private Sub TQD_Level_22()
        Try
            If optForcedToBeND.Checked Then
                ' Method: ForcedToBeND
                TQD_level_21_22_23_24_ForcedToBeND("2.2", "vtSysError2.2", "vtSysPostE2.2", "vtQA.D")
            End If

            If optRelational_TrustTr.Checked Then
                TQD_level_21_22_RelationalTrustTr_EmptyQ("2.2", "vtSysError2.2", "vtSysPostE2.2", "vtQA.Dq")
            End If

            If optRelational_TrustQ.Checked Then
                TQD_level_21_22_RelationalTrustQ_EmptyQ("2.2", "vtSysError2.2", "vtSysPostE2.2", "vtQA.Dq")
            End If
        Catch ex As Exception
            'Exit forever
        End Try
    End Sub


    ''' <summary>
    ''' Level 2.3 rows already have a Qualifier, so the relational options switch to the NonEmptyQ
    ''' variants, which read the row's Qualifier column.
    ''' </summary>
    Private Sub TQD_Level_23()
        Try
            If optForcedToBeND.Checked Then
                ' Method: ForcedToBeND
                TQD_level_21_22_23_24_ForcedToBeND("2.3", "vtSysError2.3", "vtSysPostE2.3", "vtQA.D")
            End If

            If optRelational_TrustTr.Checked Then
                TQD_level_23_24_RelationalTrustTr_NonEmptyQ("2.3", "vtSysError2.3", "vtSysPostE2.3", "vtQA.Dq")
            End If

            If optRelational_TrustQ.Checked Then
                TQD_level_23_24_RelationalTrustQ_NonEmptyQ("2.3", "vtSysError2.3", "vtSysPostE2.3", "vtQA.Dq")
            End If
        Catch ex As Exception
            'Exit forever
        End Try
    End Sub

    ''' <summary>
    ''' Same dispatch as level 2.3 with the 2.4 tokens.
    ''' </summary>
    Private Sub TQD_Level_24()
        Try
            If optForcedToBeND.Checked Then
                ' Method: ForcedToBeND
                TQD_level_21_22_23_24_ForcedToBeND("2.4", "vtSysError2.4", "vtSysPostE2.4", "vtQA.D")
            End If

            If optRelational_TrustTr.Checked Then
                TQD_level_23_24_RelationalTrustTr_NonEmptyQ("2.4", "vtSysError2.4", "vtSysPostE2.4", "vtQA.Dq")
            End If

            If optRelational_TrustQ.Checked Then
                TQD_level_23_24_RelationalTrustQ_NonEmptyQ("2.4", "vtSysError2.4", "vtSysPostE2.4", "vtQA.Dq")
            End If
        Catch ex As Exception
            'Exit forever
        End Try
    End Sub

    ''' <summary>
    ''' Sets every row to the default qualifier and default graphic value, then takes the number
    ''' from TextResult, directly when numeric or through ExtractNumericalValueFromTextString, and
    ''' writes it to NumericResult and to the default detection limit column. Example with default
    ''' symbol D: text 0.5 becomes "D 0.5", NumericResult and the limit column become 0.5, and
    ''' vtSysError2.1 in QAFlag becomes vtSysPostE2.1. Rows without a usable number keep their text,
    ''' are counted as skipped and get the unresolved token.
    ''' </summary>
    Private Function TQD_level_21_22_23_24_ForcedToBeND(ByVal strGivenErrorLevel As String, ByVal strGivenErrorSymbol As String, ByVal strGivenErrorSymbol_Post As String, ByVal strGivenErrorSymbol_Unsolved As String) As Boolean
        Dim intRecordCount As Integer
        Dim intError As Integer = 0
        Dim intCounter As Integer

        Dim strDefaultQualifier As String = DefaultQualifier
        Dim strDefaultQualifierSymbol As String = DefaultQualifierSymbol
        Dim strDefaultDL As String = DefaultDetectionLimit
        Dim strDefaultGraphicResultValue As String = DefaultGraphicResultValue

        Dim strQAFlag As String = ""

        Dim strTextResult As String = ""
        Dim strNewDetectionLimit As String = ""
        Dim strNewTextResult As String = ""
        Dim strNewQualifier As String

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            intError = 0
            Me.Cursor = Cursors.WaitCursor
            ' The maximum becomes 1.2 times the row count plus a margin of 4; for 10 rows that is
            ' 16, so per-row values 0 to 9 plus one step stay in range, and the closing jump to
            ' CInt(16 * 0.9) = 14 is stepped to 15.
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                strTextResult = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)).ToString()
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()

                ' These two columns are overwritten for every row before the branch, including
                ' rows that end up skipped.
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(strDefaultGraphicResultValue)
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)) = strDefaultQualifier

                If IsNumeric(strTextResult) Then
                    strNewTextResult = strDefaultQualifierSymbol & " " & strTextResult 'Add Qualifier to TextResult, and update all the rest of the fields
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strTextResult)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strDefaultDL) = CDbl(strTextResult)
                    ' String.Replace swaps every occurrence of the error token and leaves QAFlag
                    ' unchanged when the token is absent, so other tokens in the flag survive.
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                Else
                    If ExtractNumericalValueFromTextString(strTextResult, strNewDetectionLimit) Then 'Extract the numeric value from TextResult, update the rest of the fields accordingly
                        ' An extraction can succeed yet yield empty text; that case is handled
                        ' like a failed extraction.
                        If Len(strNewDetectionLimit) > 0 Then
                            strNewTextResult = strDefaultQualifierSymbol & " " & strNewDetectionLimit       'Add Qualifier to TextResult, and update all the rest of the fields
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strNewDetectionLimit)
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strDefaultDL) = CDbl(strNewDetectionLimit)
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                        Else
                            intError += 1
                            strNewTextResult = strTextResult
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Unsolved)
                        End If
                    Else        'Can not fix the error due to the conflict of DL and TextResult field, skipped but not alert
                        intError += 1
                        strNewTextResult = strTextResult
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Unsolved)
                    End If
                End If
                ' Written for every row; for skipped rows strNewTextResult holds the original
                ' text, so the value does not change.
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strNewTextResult
                ' Setting Value to the row index and then stepping keeps the bar at index plus
                ' one, below the maximum set above the row count.
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            If intError = 0 Then
                Me.UpdatesDescription = " - Totally " & intRecordCount & " records were fixed level " & strGivenErrorLevel & " error. "
            Else
                ' Skipped rows are subtracted from the total: 10 rows with 3 skipped reports 7
                ' fixed and 3 skipped.
                Me.UpdatesDescription = " - Totally " & intRecordCount - intError & " records were fixed level " & strGivenErrorLevel & " error. " & intError & " records were skipped."
            End If
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            TQD_level_21_22_23_24_ForcedToBeND = True
        Catch ex As Exception
            ' Rows handled before the exception keep their edits in the table; nothing reaches the
            ' database until a save, and the False result is ignored by the callers.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            TQD_level_21_22_23_24_ForcedToBeND = False
        End Try
    End Function

   
    ''' <summary>
    ''' Treats TextResult as the source of both number and qualifier when the Qualifier column is
    ''' empty. A numeric text goes unchanged to NumericResult and GraphicResult. Otherwise the
    ''' qualifier is what remains of the text after removing the number and all spaces; if it is
    ''' listed, the list entry names the detection limit column, the text's qualifier becomes the
    ''' default symbol and Qualifier the default; if not, Qualifier gets the stripped text and the
    ''' default limit column is used.
    ''' </summary>
    Private Function TQD_level_21_22_RelationalTrustTr_EmptyQ(ByVal strGivenErrorLevel As String, ByVal strGivenErrorSymbol As String, ByVal strGivenErrorSymbol_Post As String, ByVal strGivenErrorSymbol_Unsolved As String) As Boolean
        Dim intRecordCount As Integer
        Dim intCounter As Integer
        Dim intError As Integer = 0
        Dim intPosition As Integer

        Dim strQAFlag As String = ""

        Dim strNewDetectionLimit As String = DefaultDetectionLimit
        Dim strDefaultGraphicResultValue As String = DefaultGraphicResultValue
        Dim strTextResult As String = ""
        Dim strNewQualifier As String
        Dim strNewQualifierSymbol As String = ""   'Markup for ND
        Dim strNewNumValue As String = ""
        Dim strResultValueInDataGrid As String

        strNewNumValue = ""

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            intError = 0
            Me.Cursor = Cursors.WaitCursor
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                strTextResult = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)).ToString()
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()
                ' Reset per row so a column picked by a list match for an earlier row is not
                ' reused for a row whose qualifier is not listed.
                strNewDetectionLimit = DefaultDetectionLimit

                ' A numeric TextResult carries no qualifier, so Qualifier and the detection limit
                ' column are left untouched for these rows.
                If IsNumeric(strTextResult) Then
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strTextResult)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(strTextResult)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                Else
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(strDefaultGraphicResultValue)
                    ' AndAlso keeps Len from running after a failed extraction; a failure and an
                    ' empty number are both counted as skipped.
                    If ExtractNumericalValueFromTextString(strTextResult, strNewNumValue) AndAlso Len(strNewNumValue) > 0 Then
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strNewNumValue)
                        strNewQualifier = strTextResult
                        ' Every copy of the number text is removed, so with text "S 0.5" only "S "
                        ' is left, and dropping spaces gives "S" for the list lookup.
                        strNewQualifier = strNewQualifier.Replace(strNewNumValue, "")
                        strNewQualifier = strNewQualifier.Replace(" ", "")
                        If InReservedArrayList(strNewQualifier, Me.QualifierList, intPosition) Then
                            strNewDetectionLimit = Me.QualifierList(intPosition).FieldDescription.ToString
                            ' Only the qualifier part is swapped: with default symbol D, "S 0.5"
                            ' becomes "D 0.5".
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strTextResult.Replace(strNewQualifier, DefaultQualifierSymbol)
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)) = DefaultQualifier
                        Else
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)) = strNewQualifier
                        End If
                        ' The number goes into whichever column was chosen, the list entry's
                        ' column on a match and the default detection limit column otherwise.
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strNewDetectionLimit) = CDbl(strNewNumValue)
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                    Else
                        intError += 1
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Unsolved)
                    End If
                End If
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            If intError = 0 Then
                Me.UpdatesDescription = " - Totally " & intRecordCount & " records were fixed level " & strGivenErrorLevel & " error. "
            Else
                Me.UpdatesDescription = " - Totally " & intRecordCount - intError & " records were fixed level " & strGivenErrorLevel & " error. " & intError & " records were skipped."
            End If
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            TQD_level_21_22_RelationalTrustTr_EmptyQ = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            TQD_level_21_22_RelationalTrustTr_EmptyQ = False
        End Try
    End Function

    ''' <summary>
    ''' Handles rows whose Qualifier column is already filled. A numeric text removes the default
    ''' qualifier text from the Qualifier column and copies the number to NumericResult and
    ''' GraphicResult. A non-numeric text gets the default graphic value and the extracted number;
    ''' the detection limit column comes from the row's Qualifier when it is listed, else from the
    ''' qualifier left in the text, else stays the default. The Qualifier column is not changed on
    ''' the non-numeric path.
    ''' </summary>
    Private Function TQD_level_23_24_RelationalTrustTr_NonEmptyQ(ByVal strGivenErrorLevel As String, ByVal strGivenErrorSymbol As String, ByVal strGivenErrorSymbol_Post As String, ByVal strGivenErrorSymbol_Unsolved As String) As Boolean
        Dim intRecordCount As Integer
        Dim intCounter As Integer
        Dim intError As Integer = 0
        Dim intPosition As Integer

        Dim strNewDetectionLimit As String = DefaultDetectionLimit
        Dim strDefaultGraphicResultValue As String = DefaultGraphicResultValue

        Dim strQAFlag As String = ""
        Dim strDataGridQualifier As String = ""
        Dim strTextResult As String = ""
        Dim strNewQualifier As String = ""
        Dim strNewQualifierSymbol As String = ""   'Markup for ND
        Dim strNewNumValue As String = ""
        Dim strResultValueInDataGrid As String

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            intError = 0
            Me.Cursor = Cursors.WaitCursor
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                strTextResult = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)).ToString()
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()
                strDataGridQualifier = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)).ToString()
                ' Reset per row so an earlier row's list match does not choose the column here.
                strNewDetectionLimit = DefaultDetectionLimit

                If IsNumeric(strTextResult) Then
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strTextResult)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(strTextResult)
                    ' String.Replace removes the default qualifier wherever it occurs in the
                    ' Qualifier text: with default Q, a Qualifier of "Q" becomes empty, while one
                    ' not containing Q stays as it is.
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)) = strDataGridQualifier.Replace(DefaultQualifier, "")
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                Else
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(strDefaultGraphicResultValue)
                    If ExtractNumericalValueFromTextString(strTextResult, strNewNumValue) AndAlso Len(strNewNumValue) > 0 Then
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strNewNumValue)
                        strNewQualifier = strTextResult
                        strNewQualifier = strNewQualifier.Replace(strNewNumValue, "")
                        strNewQualifier = strNewQualifier.Replace(" ", "")
                        ' The row's own Qualifier is tried first and wins when both it and the
                        ' text's qualifier are listed; when OnlyOneQualifierSet is True only the
                        ' text's qualifier is looked up. With neither listed, TextResult is left
                        ' as it was.
                        If Not OnlyOneQualifierSet AndAlso InReservedArrayList(strDataGridQualifier, QualifierList, intPosition) Then
                            strNewDetectionLimit = Me.QualifierList(intPosition).FieldDescription.ToString
                            ' The replaced part is always the qualifier found in the text, even
                            ' when the limit column came from the Qualifier column.
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strTextResult.Replace(strNewQualifier, DefaultQualifierSymbol)
                        ElseIf InReservedArrayList(strNewQualifier, QualifierList, intPosition) Then
                            strNewDetectionLimit = QualifierList.Item(intPosition).FieldDescription.ToString
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strTextResult.Replace(strNewQualifier, DefaultQualifierSymbol)
                        End If
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strNewDetectionLimit) = CDbl(strNewNumValue)
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                    Else
                        intError += 1
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Unsolved)
                    End If
                End If
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            If intError = 0 Then
                Me.UpdatesDescription = " - Totally " & intRecordCount & " records were fixed level " & strGivenErrorLevel & " error. "
            Else
                Me.UpdatesDescription = " - Totally " & intRecordCount - intError & " records were fixed level " & strGivenErrorLevel & " error. " & intError & " records were skipped."
            End If
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            TQD_level_23_24_RelationalTrustTr_NonEmptyQ = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            TQD_level_23_24_RelationalTrustTr_NonEmptyQ = False
        End Try
    End Function

    ''' <summary>
    ''' Fixes only rows whose TextResult is numeric, copying the number to NumericResult and
    ''' GraphicResult; Qualifier and the detection limit column are not touched. Each non-numeric
    ''' row is counted as skipped and gets the unresolved token, so unlike the TrustTr variant no
    ''' number is extracted from mixed text.
    ''' </summary>
    Private Function TQD_level_21_22_RelationalTrustQ_EmptyQ(ByVal strGivenErrorLevel As String, ByVal strGivenErrorSymbol As String, ByVal strGivenErrorSymbol_Post As String, ByVal strGivenErrorSymbol_Unsolved As String) As Boolean
        Dim intRecordCount As Integer
        Dim intCounter As Integer
        Dim intError As Integer = 0

        Dim strNewDetectionLimit As String = ""
        Dim strDefaultGraphicResultValue As String = ""

        Dim strQAFlag As String = ""
        Dim strTextResult As String = ""
        Dim strDefaultDL As String = ""

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            intError = 0
            strNewDetectionLimit = DefaultDetectionLimit
            strDefaultGraphicResultValue = DefaultGraphicResultValue
            Me.Cursor = Cursors.WaitCursor
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                strTextResult = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)).ToString()
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()

                If IsNumeric(strTextResult) Then
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strTextResult)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(strTextResult)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                Else
                    intError += 1
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Unsolved)
                End If
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            If intError = 0 Then
                Me.UpdatesDescription = " - Totally " & intRecordCount & " records were fixed level " & strGivenErrorLevel & " error. "
            Else
                Me.UpdatesDescription = " - Totally " & intRecordCount - intError & " records were fixed level " & strGivenErrorLevel & " error. " & intError & " records were skipped."
            End If
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            TQD_level_21_22_RelationalTrustQ_EmptyQ = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            TQD_level_21_22_RelationalTrustQ_EmptyQ = False
        End Try
    End Function

    ''' <summary>
    ''' Treats the row's Qualifier as correct. When the lookup is skipped or finds nothing,
    ''' TextResult is rebuilt as the row's Qualifier, a space and the number, and the default limit
    ''' column receives the number; on a match the default symbol and the listed column are used.
    ''' Example: Qualifier S listed with column C and text 0.5 gives TextResult "D 0.5" for default
    ''' symbol D, NumericResult 0.5 and C = 0.5. GraphicResult always gets the default graphic
    ''' value.
    ''' </summary>
    Private Function TQD_level_23_24_RelationalTrustQ_NonEmptyQ(ByVal strGivenErrorLevel As String, ByVal strGivenErrorSymbol As String, ByVal strGivenErrorSymbol_Post As String, ByVal strGivenErrorSymbol_Unsolved As String) As Boolean
        Dim intRecordCount As Integer
        Dim intCounter As Integer
        Dim intError As Integer = 0
        Dim intPosition As Integer

        Dim strQAFlag As String = ""
        Dim strTextResult As String = ""
        Dim strNewDetectionLimit As String = ""
        Dim strDefaultGraphicResultValue As String = ""

        Dim strDataGridQualifier As String = ""
        ' Prefix used whenever the row's Qualifier is found in the list.
        Dim strDataGridQualifierSymbol As String = DefaultQualifierSymbol
        Dim strNewTextResult As String = ""
        Dim strResultValueInDataGrid As String

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            strDefaultGraphicResultValue = DefaultGraphicResultValue
            intError = 0
            Me.Cursor = Cursors.WaitCursor
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                strDataGridQualifier = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)).ToString()
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()
                strTextResult = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)).ToString()
                strNewDetectionLimit = DefaultDetectionLimit

                ' -1 marks the absence of a list match for the branches below; reset per row, it
                ' also stays -1 whenever OnlyOneQualifierSet skips the lookup.
                intPosition = -1
                If Not OnlyOneQualifierSet Then
                    If InReservedArrayList(strDataGridQualifier, QualifierList, intPosition) Then
                        strNewDetectionLimit = Me.QualifierList(intPosition).FieldDescription
                    End If
                End If
                If IsNumeric(strTextResult) Then
                    If intPosition = -1 Then        'Qualifier is undefined
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strDataGridQualifier & " " & strTextResult
                    Else
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strDataGridQualifierSymbol & " " & strTextResult
                    End If
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strTextResult)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(strDefaultGraphicResultValue)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strNewDetectionLimit) = CDbl(strTextResult)
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                Else
                    ' Mixed text such as "S 0.5" yields 0.5; the text's own qualifier S is dropped
                    ' and replaced by the row's Qualifier or the default symbol.
                    If ExtractNumericalValueFromTextString(strTextResult, strNewTextResult) AndAlso Len(strNewTextResult) > 0 Then
                        If intPosition = -1 Then        'Qualifier is empty; add back Qualifier and numerical value
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strDataGridQualifier & " " & strNewTextResult
                        Else
                            Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strDataGridQualifierSymbol & " " & strNewTextResult
                        End If

                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strNewTextResult)
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(strDefaultGraphicResultValue)
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strNewDetectionLimit) = CDbl(strNewTextResult)
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                    Else        'Not fixed, due to both Qualifier and DL are not empty
                        Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Unsolved)
                        intError += 1
                    End If
                End If
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            ' Unlike the other TQD passes, the summary gives the full row count and names no
            ' skipped rows, although they are still flagged unresolved.
            Me.UpdatesDescription = " - Totally " & intRecordCount & " records were fixed level " & strGivenErrorLevel & " error"
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            TQD_level_23_24_RelationalTrustQ_NonEmptyQ = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            TQD_level_23_24_RelationalTrustQ_NonEmptyQ = False
        End Try
    End Function

#End Region

#Region "Method QAQC_SetError"

    ''' <summary>
    ''' Only renames the error token in each QAFlag and leaves the data columns alone. The DQT
    ''' dispatchers pass vtQA.Tq, so rows leave their error filter and appear under position 9,
    ''' whose LIKE '%vtQA.T%' matches vtQA.Tq.
    ''' </summary>
    Private Function QAQC_SetError(ByVal strGivenErrorSymbolLevel As String, ByVal strGivenErrorSymbol As String, ByVal strGivenErrorSymbol_Post As String) As Boolean
        Dim intRecordCount As Integer
        Dim intCounter As Integer
        Dim strQAFlag As String = ""

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            Me.Cursor = Cursors.WaitCursor
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol, strGivenErrorSymbol_Post)
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            Me.UpdatesDescription = " - Totally " & intRecordCount & " records were processed (Error Level Adjusted Only) at error level " & strGivenErrorSymbolLevel & ". "
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            QAQC_SetError = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            QAQC_SetError = False
        End Try
    End Function

#End Region

#Region "Method Numeric_TrustDL_Set"

    'vtSysError1.2 Alert TextResult and Qualifier empty: Select Dl to trust to set TextResult to equal Dl
    Private Sub DQT_level_12()
        Try
            ' Either relational option only renames the token to vtQA.Tq; the forced pass runs
            ' whenever neither of them is checked.
            If optRelational_TrustTr.Checked Or optRelational_TrustQ.Checked Then
                QAQC_SetError("1.2", "vtSysError1.2", "vtQA.Tq")
            Else
                DQT_level_12_22_ForcedToBeND("1.2", "vtSysError1.2", "vtSysPostE1.2")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Trusts the default detection limit column for every row: TextResult becomes the default
    ''' symbol, a space and the limit, Qualifier the default, NumericResult the limit and
    ''' GraphicResult the default graphic value. Example: a limit of 0.5 gives "D 0.5" and 0.5 for
    ''' default symbol D. No row is skipped: a blank or non-numeric limit makes CDbl throw, ending
    ''' the pass in the Catch after that row's QAFlag, Qualifier and TextResult were already
    ''' rewritten. The first parameter only labels the summary.
    ''' </summary>
    Private Function DQT_level_12_22_ForcedToBeND(ByVal strGivenErrorSymbol1 As String, ByVal strGivenErrorSymbol2 As String, ByVal strGivenErrorSymbol3 As String) As Boolean
        Dim intRecordCount As Integer
        Dim intCounter As Integer
        Dim strNewDetectionLimit As String = ""
        Dim strDefaultDL As String = ""
        Dim strQAFlag As String = ""

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            strNewDetectionLimit = DefaultDetectionLimit
            Me.Cursor = Cursors.WaitCursor
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                ' ToString turns a null limit cell into empty text, so the failure shows up at
                ' CDbl rather than here.
                strDefaultDL = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strNewDetectionLimit).ToString()
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol2, strGivenErrorSymbol3)
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)) = DefaultQualifier
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = DefaultQualifierSymbol & " " & strDefaultDL
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strDefaultDL)
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(DefaultGraphicResultValue)
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            Me.UpdatesDescription = " - Totally " & intRecordCount & " records were fixed level " & strGivenErrorSymbol1 & " error."
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            DQT_level_12_22_ForcedToBeND = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            DQT_level_12_22_ForcedToBeND = False
        End Try
    End Function

    ''' <summary>
    ''' Works like the 1.2/2.2 forced pass, but picks the limit column per row from the listed
    ''' Qualifier unless OnlyOneQualifierSet is True. Qualifier is then overwritten with the
    ''' default, so the original qualifier only serves to choose the column.
    ''' </summary>
    Private Function DQT_level_14_24_ForcedToBeND(ByVal strGivenErrorSymbol1 As String, ByVal strGivenErrorSymbol2 As String, ByVal strGivenErrorSymbol3 As String) As Boolean
        Dim intRecordCount As Integer
        Dim intCounter As Integer
        Dim strNewDetectionLimit As String = ""
        Dim intPosition As Integer

        Dim strDefaultDL As String = ""
        Dim strQAFlag As String = ""
        Dim strCurrentQualifier As String = ""

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            Me.Cursor = Cursors.WaitCursor
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                strCurrentQualifier = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)).ToString()
                ' Reset per row so an earlier row's list match does not choose the column for this
                ' row.
                strNewDetectionLimit = DefaultDetectionLimit
                If Not OnlyOneQualifierSet Then
                    If InReservedArrayList(strCurrentQualifier, QualifierList, intPosition) Then
                        strNewDetectionLimit = Me.QualifierList(intPosition).FieldDescription
                    End If
                End If
                strDefaultDL = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strNewDetectionLimit).ToString()
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol2, strGivenErrorSymbol3)
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)) = DefaultQualifier
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = DefaultQualifierSymbol & " " & strDefaultDL
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strDefaultDL)
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(DefaultGraphicResultValue)
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            Me.UpdatesDescription = " - Totally " & intRecordCount & " records were fixed level " & strGivenErrorSymbol1 & " error"
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            DQT_level_14_24_ForcedToBeND = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            DQT_level_14_24_ForcedToBeND = False
        End Try
    End Function

    ''' <summary>
    ''' Each option is tested separately; with TrustTr the rows only get the vtQA.Tq token, because
    ''' at level 1.4 TextResult is empty and offers nothing to trust.
    ''' </summary>
    Private Sub DQT_level_14()
        Try
            If optForcedToBeND.Checked Then
                DQT_level_14_24_ForcedToBeND("1.4", "vtSysError1.4", "vtSysPostE1.4")
            End If

            If optRelational_TrustQ.Checked Then
                DQT_level_14_24_RelationalTrustQ("1.4", "vtSysError1.4", "vtSysPostE1.4")
            End If

            If optRelational_TrustTr.Checked Then
                QAQC_SetError("1.4", "vtSysError1.4", "vtQA.Tq")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the Qualifier column and fills TextResult from the limit column, prefixed by the row's
    ''' Qualifier when it is not listed or the lookup is skipped, and by the default symbol when it
    ''' is listed. Example: Qualifier S not listed and limit 0.5 gives "S 0.5", NumericResult 0.5
    ''' and the default graphic value.
    ''' </summary>
    Private Function DQT_level_14_24_RelationalTrustQ(ByVal strGivenErrorSymbol1 As String, ByVal strGivenErrorSymbol2 As String, ByVal strGivenErrorSymbol3 As String) As Boolean
        Dim intRecordCount As Integer
        Dim intCounter As Integer
        Dim strNewDetectionLimit As String
        Dim intPosition As Integer

        Dim strQAFlag As String = ""
        Dim strCurrentQualifier As String = ""
        Dim strDefaultDL As String = ""
        Dim strNewTextResult As String = ""

        Try
            intRecordCount = Me.dstShowResult.Tables("CurrentTable").Rows.Count
            Me.Cursor = Cursors.WaitCursor
            GetProgressBarReady(CInt(intRecordCount * 1.2), 4, 1)

            For intCounter = 0 To intRecordCount - 1
                strCurrentQualifier = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Qualifier)).ToString()
                strQAFlag = Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag").ToString()
                strNewDetectionLimit = DefaultDetectionLimit
                ' -1 stands for no list match in the branch below and stays so when
                ' OnlyOneQualifierSet skips the lookup.
                intPosition = -1

                If Not OnlyOneQualifierSet Then
                    If InReservedArrayList(strCurrentQualifier, QualifierList, intPosition) Then
                        strNewDetectionLimit = Me.QualifierList(intPosition).FieldDescription
                    End If
                End If
                ' The cell is converted implicitly to String; a null limit cell cannot convert,
                ' and that exception ends the pass in the Catch.
                strNewTextResult = dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(strNewDetectionLimit)
                If intPosition = -1 Then
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = strCurrentQualifier & " " & strNewTextResult
                Else
                    Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult)) = DefaultQualifierSymbol & " " & strNewTextResult
                End If
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.NumericResult)) = CDbl(strNewTextResult)
                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult)) = CDbl(DefaultGraphicResultValue)

                Me.dstShowResult.Tables("CurrentTable").Rows(intCounter).Item("QAFlag") = strQAFlag.Replace(strGivenErrorSymbol2, strGivenErrorSymbol3)
                ProgressBar1.Value = intCounter
                ProgressBar1.PerformStep()
            Next
            DataGridView1.Refresh()
            ProgressBar1.Value = CInt(ProgressBar1.Maximum * 0.9)
            ProgressBar1.PerformStep()

            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            Me.UpdatesDescription = " - Totally " & intRecordCount & " records were fixed level " & strGivenErrorSymbol1 & " error"
            InsertMessage(UpdatesDescription, False)
            Me.UpdatedChanges = True
            DQT_level_14_24_RelationalTrustQ = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Cursor = Cursors.Default
            TurnOffProgressbar()
            DQT_level_14_24_RelationalTrustQ = False
        End Try
    End Function

    ''' <summary>
    ''' The forced pass uses the default limit column without a qualifier lookup, since at level 2.2
    ''' Qualifier is empty; both relational options only rename the token to vtQA.Tq.
    ''' </summary>
    Private Sub DQT_level_22()
        Try
            If optForcedToBeND.Checked Then
                ' Method: ForcedToBeND
                DQT_level_12_22_ForcedToBeND("2.2", "vtSysError2.2", "vtSysPostE2.2")
            End If

            If optRelational_TrustQ.Checked Or optRelational_TrustTr.Checked Then
                QAQC_SetError("2.2", "vtSysError2.2", "vtQA.Tq")
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Method Numeric_TrustTr_Set"

    ''' <summary>
    ''' Same dispatch as level 1.4 with the 2.4 tokens.
    ''' </summary>
    Private Sub DQT_level_24()
        Try
            If optForcedToBeND.Checked Then
                ' Method: ForcedToBeND
                DQT_level_14_24_ForcedToBeND("2.4", "vtSysError2.4", "vtSysPostE2.4")
            End If

            If optRelational_TrustQ.Checked Then
                DQT_level_14_24_RelationalTrustQ("2.4", "vtSysError2.4", "vtSysPostE2.4")
            End If

            If optRelational_TrustTr.Checked Then
                QAQC_SetError("2.4", "vtSysError2.4", "vtQA.Tq")
            End If

        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Offers to save the pending pass edits, then rebuilds the query from the current combo
    ''' position and checkbox and reloads. blnChanged is cleared in every case, so after No or a
    ''' failed save the reload discards the in-memory edits.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            Dim msgBoxResult As DialogResult

            If blnChanged Then
                msgBoxResult = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If msgBoxResult = DialogResult.Yes Then
                    Try
                        InsertMessage("Please be patient while system is updating your data ......", False)
                        adpCurrentTable.Update(Me.dstShowResult.Tables("CurrentTable"))
                        UpdatedChanges = True
                    Catch ex As Exception
                        MessageBox.Show(Err.Description & vbCrLf & vbCrLf & "The change you made is not saved", "Error Number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Try
                End If
                blnChanged = False
            End If

            ' Unbinding first leaves the grid empty while FillOutDatagrid clears and rebuilds the
            ' table behind its view.
            DataGridView1.DataSource = Nothing
            DataGridView1.Refresh()

            DataGridView1.Update()

            GenerateSQL()
            FillOutDatagrid()

            DataGridView1.Refresh()

            ' If the fill failed, CurrentTable is missing and this line throws into the Catch,
            ' leaving Run as GenerateSQL set it.
            If Me.dstShowResult.Tables("CurrentTable").Rows.Count = 0 Then
                btnRUN.Enabled = False
                Exit Sub
            End If
            ' Enabled whenever rows exist, even for levels where GenerateSQL switched the options
            ' off; btnRUN_Click's Case Else then refuses those levels.
            btnRUN.Enabled = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the combo position to a QAFlag filter and a description, sets which repair options are
    ''' available for that level, and stores select text plus filter plus ORDER BY in
    ''' CurrentSQL_Statement. Errors are swallowed, leaving the previous statement in place.
    ''' </summary>
    Private Sub GenerateSQL()
        Dim strSQL_SelectPhase As String
        Dim strResultFromGrouped As String
        Dim strOutputLog As String
        Dim strSQL_QAFlagPhase As String
        Dim strSQL_CurrentQAFlag As String

        Try
            ' Both numeric options are enabled first so a level that disabled one of them does not
            ' carry that over to the next choice.
            Me.optNumeric_TrustTr.Enabled = True
            Me.optNumeric_TrustDl.Enabled = True

            If chkShowAllFields.Checked = True Then
                strSQL_SelectPhase = "SELECT * FROM [" & InputDataTableName & "]"
            Else
                strSQL_SelectPhase = SQL_StatementSelectPhase
            End If

            ' The current time is logged first so each refresh opens a new block in the message
            ' history.
            strOutputLog = Now.ToString

            strResultFromGrouped = strOutputLog
            InsertMessage(strOutputLog, False)
            ' Positions 2 and 4 force the TrustDl numeric option, 5 and 7 force TrustTr, and 6 and
            ' 8 leave the choice to the user; btnRUN_Click reads that option to pick a DQT or TQD
            ' pass.
            Select Case cboErrorLevel.SelectedIndex
                Case 0
                    ' LIKE with % wildcards matches the token anywhere in QAFlag, so a row whose
                    ' flag holds several tokens appears under several positions.
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError0%') "
                    strResultFromGrouped = "Error Level 0: TextResult contains invalid character can not be interpreted, you may have to correct it manually."
                    TurnThemOffAll()
                Case 1
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError1.1%') "
                    strResultFromGrouped = "Error Level 1.1: All three columns (T/Q/DL) are empty, you may have to correct it manually."
                    TurnThemOffAll()
                Case 2
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError1.2%') "
                    strResultFromGrouped = "Error Level 1.2: TextResult and Qualifier are both empty."
                    TurnThemOnAll()
                    optNumeric_TrustTr.Enabled = False
                    optNumeric_TrustDl.Checked = True
                Case 3
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError1.3%') "
                    strResultFromGrouped = "Error Level 1.3: TextResult and DL are both empty, you may have to correct it manually."
                    TurnThemOffAll()
                Case 4
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError1.4%') "
                    strResultFromGrouped = "Error Level 1.4: TextResult is empty, while Qualifier and DL are not."
                    TurnThemOnAll()
                    optNumeric_TrustTr.Enabled = False
                    optNumeric_TrustDl.Checked = True
                Case 5
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError2.1%') "
                    strResultFromGrouped = "Error Level 2.1: TextResult is not empty, both Qualifier and DL are empty."
                    TurnThemOnAll()
                    optNumeric_TrustDl.Enabled = False
                    optNumeric_TrustTr.Checked = True
                Case 6
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError2.2%') "
                    strResultFromGrouped = "Error Level 2.2: Only Qualifier is empty."
                    TurnThemOnAll()
                Case 7
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError2.3%') "
                    strResultFromGrouped = "Error Level 2.3: Only DetectionLimit is Empty."
                    TurnThemOnAll()
                    optNumeric_TrustDl.Enabled = False
                    optNumeric_TrustTr.Checked = True
                Case 8
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError2.4%') "
                    strResultFromGrouped = "Error Level 2.4: All three columns (T/Q/DL) are NOT empty, but value info conflicts."
                    TurnThemOnAll()
                Case 9
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtQA.T%') "
                    strResultFromGrouped = "Error Level QA.T: Can not setup TextResult, you may have to correct it manually."
                    TurnThemOffAll()
                Case 10
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtQA.D%') "
                    strResultFromGrouped = "Error Level QA.D: Can not setup DL, you may have to correct it manually."
                    TurnThemOffAll()
                Case 11
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysPostE%') "
                    strResultFromGrouped = "Error Level PostError: Error has been fixed."
                    TurnThemOffAll()
                Case Else
                    ' '%vtSysError1%' matches 1.1 through 1.4 and '%vtSysError2%' matches 2.1
                    ' through 2.4, so this covers every error token of positions 0 to 8.
                    strSQL_QAFlagPhase = " WHERE ([QAFlag] like '%vtSysError0%') or ([QAFlag] like '%vtSysError1%') OR ([QAFlag] like '%vtSysError2%') "
                    strResultFromGrouped = "Show all error levels less than 2."
                    TurnThemOffAll()
            End Select

            InsertMessage(strResultFromGrouped, False)
            ToolTip1.SetToolTip(Me.btnRefresh, strResultFromGrouped)
            ' The source must have QAFlag and ID columns; ordering by QAFlag groups equal flags
            ' and ID breaks ties, so the row order stays the same between refreshes.
            strSQL_CurrentQAFlag = strSQL_SelectPhase & strSQL_QAFlagPhase & " ORDER BY QAFlag, ID"
            CurrentSQL_Statement = strSQL_CurrentQAFlag
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Used for levels with no automatic repair: all five options and Run are disabled.
    ''' </summary>
    Private Sub TurnThemOffAll()
        Try
            optNumeric_TrustTr.Enabled = False
            optNumeric_TrustDl.Enabled = False
            optRelational_TrustQ.Enabled = False
            optRelational_TrustTr.Enabled = False
            optForcedToBeND.Enabled = False
            btnRUN.Enabled = False
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Enables every option and Run; GenerateSQL then disables one numeric option for some levels.
    ''' </summary>
    Private Sub TurnThemOnAll()
        Try
            optNumeric_TrustTr.Enabled = True
            optNumeric_TrustDl.Enabled = True
            optRelational_TrustQ.Enabled = True
            optRelational_TrustTr.Enabled = True
            optForcedToBeND.Enabled = True
            btnRUN.Enabled = True

        Catch ex As Exception
        End Try
    End Sub

#Region "Set-up Statusbar1"


    ''' <summary>
    ''' Raised only for owner-drawn panels; GetProgressBarReady switches stpMessage to owner draw,
    ''' and this lays the progress bar exactly over that panel's bounds.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Try
            If sbdevent.Panel Is Me.stpMessage Then
                Dim rect As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                Me.ProgressBar1.Bounds = rect
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The Back and Next panels walk the message ring; a right click on the message panel copies
    ''' its text to the clipboard.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is Me.stpBack Then
                ShowLastMessage()
            End If

            If e.StatusBarPanel Is Me.stpNext Then
                ShowNextMessage()
            End If

            If e.StatusBarPanel Is Me.stpMessage Then
                If e.Button = Windows.Forms.MouseButtons.Right Then
                    Clipboard.SetDataObject(Me.stpMessage.Text)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Writes into the 50-slot ring and shows the entry. Mod binds before the subtraction, so once
    ''' the write slot passes 49 the count 50 becomes 50 Mod 49 minus 1, which is 0, and the 51st
    ''' message overwrites slot 0. The shown slot becomes the new message, so Back starts from the
    ''' newest. Every call in this form passes False for the error flag.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            If intAllMsgCount > UBound(strAllMsgs, 1) Then
                intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs, 1) - 1
            End If

            If blnIsItAError = True Then
                intErrMsgCount += 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If
            ' Returning the panel to text style takes it out of owner draw so the message text is
            ' painted.
            Me.stpMessage.Style = StatusBarPanelStyle.Text
            Me.stpMessage.Text = strAllMsgs(intAllMsgCount)
            intMsgIndex = intAllMsgCount
            intAllMsgCount += 1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves one slot back, wrapping from 0 to 49; an empty slot leaves both the display and the
    ''' index unchanged, so until 50 messages are stored Back stops at slot 0 instead of wrapping.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try
            Dim intIndex As Integer
            intIndex = intMsgIndex
            If intIndex = 0 Then
                intIndex = UBound(strAllMsgs, 1)
            Else
                intIndex -= 1
            End If

            If strAllMsgs(intIndex) Is Nothing Then
            ElseIf Len(strAllMsgs(intIndex)) = 0 Then
            Else
                Me.stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves one slot forward, wrapping from 49 to 0; it stops at the newest message until the ring
    ''' has wrapped, because the following slot is still empty.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try
            Dim intIndex As Integer
            intIndex = intMsgIndex
            If intIndex = UBound(strAllMsgs, 1) Then
                intIndex = 0
            Else
                intIndex += 1
            End If

            If strAllMsgs(intIndex) Is Nothing Then
            ElseIf Len(strAllMsgs(intIndex)) = 0 Then
            Else
                Me.stpMessage.Text = strAllMsgs(intIndex)
                intMsgIndex = intIndex
            End If
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' For zero rows the callers pass a maximum of 0, giving 4 with the margin; the bar starts at
    ''' 1, steps to 2, and the closing jump to CInt(4 * 0.9) = 4 reaches the maximum, where
    ''' PerformStep leaves it.
    ''' </summary>
    Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, ByVal intGivenMargin As Integer, ByVal intGivenStep As Integer)
        Try
            ' The cursor is reset while the status bar repaints and set to wait again at the end,
            ' since the callers set it before calling.
            Me.Cursor = Cursors.Default
            Me.stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            ProgressBar1.Visible = True
            StatusBar1.Refresh()

            ' The margin on top of the requested maximum leaves room for the steps callers take
            ' after their loop.
            ProgressBar1.Maximum = intGivenMax + intGivenMargin
            ProgressBar1.Step = intGivenStep
            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()
            Me.Cursor = Cursors.WaitCursor
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TurnOffProgressbar()
        Try
            Me.stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
        Catch ex As Exception
        Finally
            ' Restores the normal cursor even if resetting the panel fails.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

End Class
