' Combines two open query-result windows into a new result table, and hosts drag-and-drop inputs
' for a calculation formula and a new-parameter builder. The list box mirrors the global
' collection g_aFrmResult one-for-one, so a list index is used directly as a collection index
' throughout. Result names are dragged from the list onto target labels, and btnRun_Click
' validates them through CheckCondition. It then exports both in-memory tables into the
' QueryResult database and runs Access SQL keyed on ID and a systemFlag column. It opens the
' outcome as a new frmQueryResult that joins the collection and can be combined again. Progress
' and errors go to a 100-slot ring of messages that the status bar can step through.
Imports System.ComponentModel
Imports EltaTix
Imports EltaTix.clsGeneralStructures
Imports EltaTix.EpiphinySystemDefaultSetting
Imports clsWindowsStatus
Imports EltaTix.clsSensorMySQLDatabaseStrcuture
Imports EltaTix.clsSensorSQLDataStructrue
Namespace EPIPHINY
Public Class frmResultTableControl
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Window state reported to the rest of the program: Activated sets LoadedandActive and Closing
    ''' sets LoadedandHide.
    ''' </summary>
    Private m_stauts As WindowsStatus
    ''' <summary>
    ''' Full path of the working database that both source tables are exported into and that every
    ''' new result table is created in.
    ''' </summary>
    Private m_strDbPath As String
    Public Property MyStatus() As WindowsStatus
        Get
            Return m_stauts
        End Get
        Set(ByVal Value As WindowsStatus)
            m_stauts = Value
        End Set
    End Property

    Public Property QueryResultDbPath() As String
        Get
            Return m_strDbPath
        End Get
        Set(ByVal Value As String)
            m_strDbPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Ring buffer of status messages with indices 0 to 99; InsertMessage writes it, and
    ''' ShowLastMessage and ShowNextMessage browse it.
    ''' </summary>
    Private strAllMsgs(99) As String
    ''' <summary>
    ''' Running count of error messages, used to number them; nothing here resets it, so the numbers
    ''' keep rising across runs.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Slot the next message is written to; InsertMessage wraps it back to the start once it passes
    ''' the last slot.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot whose text the status bar is showing now, moved by the browse methods.
    ''' </summary>
    Private intMsgIndex As Integer
    ''' <summary>
    ''' Gate for lstForms_SelectedIndexChanged, so list changes made by code do not overwrite the
    ''' SQL and remarks boxes.
    ''' </summary>
    Private blnStartReact As Boolean
    ''' <summary>
    ''' Set once the field checklist has been filled by a drop onto lblQ1_Adv; only Load sets it
    ''' back to False.
    ''' </summary>
    Private blnFiledsLoaded As Boolean
    ''' <summary>
    ''' Dataset pointed at the QueryResult database; btnRun_Click hands it to each new result window
    ''' so that window reads from the tables created here.
    ''' </summary>
    Private objMyDataset As New clsEpiphinyDataset


    Private Sub frmResultTableControl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Keeps the list handler quiet while the form is set up, and turns it on only after the
        ' dataset is configured.
        Try
            blnStartReact = False
            Me.cboOperator.SelectedIndex = 0

            ' The working database sits in the configured temp folder under a fixed name, so every
            ' run reuses the same file.
            Me.QueryResultDbPath = g_objEpiphinyConfig.DefaultTempFolder & "\" & "QueryResult.mdb"


            ' Without a fresh copy of the template there is no database to export into, so
            ' combining is disabled for this session.
            If MakeCopyFromLatestTemplate_DemoMDB(Me.QueryResultDbPath) = False Then
                Me.btnRun.Enabled = False
            End If

            objMyDataset.InitializeAll()
            ' Connection type 0 is paired with an Access file path on the next step, matching the
            ' .mdb working database.
            objMyDataset.ConnectionTypeIndex = 0
            objMyDataset.EpiAccessDatabase.ConnectionFilePath = Me.QueryResultDbPath
            blnStartReact = True

            blnFiledsLoaded = False
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    Private Sub frmResultTableControl_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Rebuilds the list on every activation so results opened or closed elsewhere show up; any
        ' failure here is swallowed without a message.
        Try
            Call RefreshResultList()
            Me.MyStatus = WindowsStatus.LoadedandActive
        Catch Excep As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Refills the list from g_aFrmResult in collection order, because the other handlers rely on
    ''' list index equalling collection index. It tries to keep the previous selection, clamped to
    ''' the new end: for example, if item 3 was selected and only 2 results remain, item 1 is
    ''' selected.
    ''' </summary>
    Public Sub RefreshResultList()

        Try
            Dim intIndex As Integer
            Dim intCurrentSelectedIndex As Integer
            If Me.lstForms.SelectedIndex = -1 Then
                intCurrentSelectedIndex = 0
            Else
                intCurrentSelectedIndex = Me.lstForms.SelectedIndex
            End If


            ' Same count means nothing was added or removed, so the reselect below must not
            ' rewrite the text boxes. A different count lets SelectedIndexChanged show the details
            ' of the reselected item. The flag stays as set here afterwards; the MouseDown handler
            ' refills the same boxes on click either way.
            If Me.lstForms.Items.Count = g_aFrmResult.Count Then
                Me.blnStartReact = False
            Else
                Me.blnStartReact = True
            End If
            Me.lstForms.Items.Clear()

            If g_aFrmResult.Count > 0 Then
                For intIndex = 0 To g_aFrmResult.Count - 1
                    lstForms.Items.Add(g_aFrmResult.Item(intIndex).Tag)
                Next
                ' Clamps to the last item when results were removed since the last refresh.
                If intCurrentSelectedIndex >= lstForms.Items.Count Then
                    intCurrentSelectedIndex = lstForms.Items.Count - 1
                End If
                lstForms.SelectedIndex = intCurrentSelectedIndex
            End If

            ' Clears error marks and blanks any target label whose result window is no longer in
            ' the list.
            cleanAllErrorMarks()
            cleanAllTextBox()
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmResultTableControl_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' Cancelling the close and hiding keeps this instance and its message history alive
            ' for the next time it is shown.
            e.Cancel = True
            Me.Hide()
            Me.MyStatus = WindowsStatus.LoadedandHide
            SetMainFormBackgroundImage()

        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub lstForms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstForms.SelectedIndexChanged
        ' Ignores selection changes made by code while the flag is off, and the empty or
        ' unselected case.
        If blnStartReact = False Then Exit Sub
        If Me.lstForms.SelectedIndex = -1 Then Exit Sub
        If Me.lstForms.Items.Count = 0 Then Exit Sub

        Me.rtfSQL.Text = ""
        Me.rtfOther.Text = ""
        Dim intIndex As Integer
        intIndex = Me.lstForms.SelectedIndex
        Try
            ' Shows the query description, a blank line, then the SQL statement of the result
            ' window at the same index.
            Me.rtfSQL.Text = g_aFrmResult.Item(intIndex).QueryCurrent.SQL_Description & vbCrLf & vbCrLf & g_aFrmResult.Item(intIndex).QueryCurrent.SQL_Statement
            Me.rtfOther.Text = g_aFrmResult.Item(intIndex).QueryCurrent.Advanced_GeneralRemarks
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click brings the chosen result window forward, restoring it first if it is minimized,
    ''' because Focus alone does not un-minimize it.
    ''' </summary>
    Private Sub lstForms_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstForms.DoubleClick

        If Me.lstForms.SelectedIndex = -1 Then Exit Sub
        If Me.lstForms.Items.Count = 0 Then Exit Sub

        Dim intIndex As Integer
        intIndex = Me.lstForms.SelectedIndex
        Try

            If g_aFrmResult.Item(intIndex).WindowState = FormWindowState.Minimized Then
                g_aFrmResult.Item(intIndex).WindowState = FormWindowState.Normal
            End If
            g_aFrmResult.Item(intIndex).Focus()
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstForms_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstForms.MouseDown

        If Me.lstForms.SelectedIndex = -1 Then Exit Sub
        If Me.lstForms.Items.Count = 0 Then Exit Sub
        ' The second click of a double-click is left to the DoubleClick handler, so it does not
        ' start a drag.
        If e.Clicks = 2 Then Exit Sub

        Try
            If e.Button = MouseButtons.Right Then Exit Sub
            Dim strForDrag As String
            strForDrag = Me.lstForms.Items.Item(Me.lstForms.SelectedIndex).ToString
            ' Drags the selected result's name as text; the drop handlers below read it back with
            ' DataFormats.Text.
            lstForms.DoDragDrop(strForDrag, DragDropEffects.Copy)

            ' After the drag, refreshes the detail boxes and logs the record count, so a plain
            ' click also shows the details even while blnStartReact is False.
            Me.rtfSQL.Text = ""
            Me.rtfOther.Text = ""
            Dim intIndex As Integer
            intIndex = Me.lstForms.SelectedIndex
            Me.rtfSQL.Text = g_aFrmResult.Item(intIndex).QueryCurrent.SQL_Description & vbCrLf & vbCrLf & g_aFrmResult.Item(intIndex).QueryCurrent.SQL_Statement
            Me.rtfOther.Text = g_aFrmResult.Item(intIndex).QueryCurrent.Advanced_GeneralRemarks

            Call InsertMessage("Total records: " & g_aFrmResult.Item(intIndex).intTotalFinalRecordsReturned & " -- " & g_aFrmResult.Item(intIndex).QueryCurrent.SQL_Description)

        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Accepting Copy on entry is what lets the drag started in MouseDown drop onto these labels
    ''' and the formula box.
    ''' </summary>
    Private Sub txt_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblQ1.DragEnter, lblQ2.DragEnter, lblQ1_Adv.DragEnter, lblQ2_Adv.DragEnter, txtFormulor.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' Takes the dropped result name as the first operand. The record count comes from the list's
    ''' current selection, which is the item the drag started from when it came from lstForms.
    ''' </summary>
    Private Sub lblQ1_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblQ1.DragDrop
        Try
            Dim strForDrop As String
            strForDrop = e.Data.GetData(DataFormats.Text).ToString()
            Me.lblQ1.Text = strForDrop
            If lstForms.SelectedIndex > -1 Then

                Dim intTargetFormIndex As Integer = Me.lstForms.SelectedIndex
                Me.lblQ1_RecCount.Text = "Total records: " & g_aFrmResult.Item(intTargetFormIndex).intTotalFinalRecordsReturned
            End If
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same as the first operand's drop, for the second operand label and its record count.
    ''' </summary>
    Private Sub lblQ2_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblQ2.DragDrop
        Try
            Dim strForDrop As String
            strForDrop = e.Data.GetData(DataFormats.Text).ToString()
            Me.lblQ2.Text = strForDrop
            If lstForms.SelectedIndex > -1 Then

                Dim intTargetFormIndex As Integer = Me.lstForms.SelectedIndex
                Me.lblQ2_RecCount.Text = "Total records: " & g_aFrmResult.Item(intTargetFormIndex).intTotalFinalRecordsReturned
            End If
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the first advanced table, logs its connection type, dataset path and record count, and
    ''' fills the field checklist from that result's aFieldList the first time only.
    ''' </summary>
    Private Sub lblQ1_Adv_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblQ1_Adv.DragDrop
        Try
            Dim strForDrop As String
            Dim intIndex As Integer
            Dim ubound_R As Integer

            strForDrop = e.Data.GetData(DataFormats.Text).ToString()
            Me.lblQ1_Adv.Text = strForDrop

            If lstForms.SelectedIndex > -1 Then
                Call InsertMessage(strForDrop & ": " & g_aFrmResult.Item(lstForms.SelectedIndex).SelectedDataset.ConnectionType & " : " & g_aFrmResult.Item(lstForms.SelectedIndex).SelectedDataset.EpiDatasetPath)
                Call InsertMessage("Total records: " & g_aFrmResult.Item(lstForms.SelectedIndex).intTotalFinalRecordsReturned)

                If Me.blnFiledsLoaded = False Then
                    ' The checklist takes field names in aFieldList order; a later drop of a
                    ' different table does not replace them while blnFiledsLoaded is True.
                    ubound_R = g_aFrmResult.Item(lstForms.SelectedIndex).aFieldList.count - 1
                    chklstAllTableFields.Items.Clear()
                    For intIndex = 0 To ubound_R
                        chklstAllTableFields.Items.Add(g_aFrmResult.Item(lstForms.SelectedIndex).aFieldList(intIndex).FieldName.ToString)
                    Next
                    blnFiledsLoaded = True
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same logging as the first advanced drop, but it never touches the field checklist.
    ''' </summary>
    Private Sub lblQ2_Adv_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lblQ2_Adv.DragDrop
        Try
            Dim strForDrop As String
            strForDrop = e.Data.GetData(DataFormats.Text).ToString()
            Me.lblQ2_Adv.Text = strForDrop
            If lstForms.SelectedIndex > -1 Then
                Call InsertMessage(strForDrop & ": " & g_aFrmResult.Item(lstForms.SelectedIndex).SelectedDataset.ConnectionType & " : " & g_aFrmResult.Item(lstForms.SelectedIndex).SelectedDataset.EpiDatasetPath)
                Call InsertMessage("Total records: " & g_aFrmResult.Item(lstForms.SelectedIndex).intTotalFinalRecordsReturned)
            End If

        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Appends the dropped name in square brackets after a space; for example, text "A" plus a drop
    ''' of "Q1" gives "A [Q1]".
    ''' </summary>
    Private Sub txtFormulor_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFormulor.DragDrop
        Try
            Dim strForDrop As String
            strForDrop = "[" & e.Data.GetData(DataFormats.Text).ToString() & "]"
            Me.txtFormulor.Text = Me.txtFormulor.Text & " " & strForDrop
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the collection index of the result window whose Tag text equals the given name
    ''' exactly, case-sensitive, or -1 when the collection is empty, nothing matches or the lookup
    ''' throws.
    ''' </summary>
    Private Function FindFormIndex(ByVal strGivenFormName As String) As Integer
        Try
            If g_aFrmResult.Count = 0 Then Return -1
            Dim intIndex As Integer
            For intIndex = 0 To g_aFrmResult.Count - 1
                If g_aFrmResult.Item(intIndex).tag.ToString = strGivenFormName Then
                    Return intIndex
                End If
            Next
            Return -1
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Runs the chosen set operation on the two operand results. It validates the inputs, exports
    ''' both tables into the working database, builds a new table with SQL keyed on ID, then opens
    ''' that table as a new result window. Each step that fails logs an error and stops, so later
    ''' steps never run on partial input.
    ''' </summary>
    Private Sub btnRun_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRun.Click

        '1. get SQL statement, if failed, return;
        '2. get recordset

        Try
            Dim objNewFormToShow As frmQueryResult
            Call InsertMessage("Start working on query result ....")

            Dim QName1 As String = ""
            Dim QName2 As String = ""
            Dim SQL1 As String = ""
            Dim SQL2 As String = ""
            If Me.CheckCondition(QName1, SQL1, QName2, SQL2) = False Then
                Call InsertMessage("Operation failed", True)
                Exit Sub
            End If

            Dim strNewDatasetFromFilterCommand As String = ""

            Dim intQName1_Index As Integer
            Dim intQName2_Index As Integer

            intQName1_Index = FindFormIndex(QName1)
            intQName2_Index = FindFormIndex(QName2)

            ' Both operands must still be open result windows; a name dragged before its window
            ' closed fails here.
            If intQName1_Index = -1 OrElse intQName2_Index = -1 Then
                Call InsertMessage("Operation failed: Could not find query result table. ", True)
                Exit Sub
            End If

            ' Recreates the working database if it was deleted since Load; the warning appears
            ' only when both the file is missing and the copy fails.
            If (IO.File.Exists(Me.QueryResultDbPath) = False AndAlso MakeCopyFromLatestTemplate_DemoMDB(Me.QueryResultDbPath) = False) Then
                MessageBox.Show("Critical file is missing: " & Me.QueryResultDbPath, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' Both in-memory tables must exist in the working database before the SQL below, which
            ' refers to them by their list names, can run.
            If g_aFrmResult.Item(intQName1_Index).ExportMemoryTableToPhicialTable(Me.QueryResultDbPath) = False Then
                Call InsertMessage("Operation failed: Could not make queryResult Table: " & g_aFrmResult.Item(intQName1_Index).Tag.ToString & " in " & Me.QueryResultDbPath, True)
                Exit Sub
            End If

            If g_aFrmResult.Item(intQName2_Index).ExportMemoryTableToPhicialTable(Me.QueryResultDbPath) = False Then
                Call InsertMessage("Operation failed: Could not make queryResult Table: " & g_aFrmResult.Item(intQName2_Index).Tag.ToString & " in " & Me.QueryResultDbPath, True)
                Exit Sub
            End If

            Dim strNewQSName As String
            ' A global counter makes each new table name unique. For example, with g_intSQLID at 5
            ' the name is TEMPQUERYNAME followed by 5, and the counter moves to 6 for the next
            ' run.
            strNewQSName = TEMPQUERYNAME & g_intSQLID
            g_intSQLID = g_intSQLID + 1

            Dim strNewConnectionString_InQueryResultDB As String
            ' Points the shared connection-string builder at the working database, so every
            ' statement below runs against the exported tables.
            g_objConnString.ConnectionFilePath = Me.QueryResultDbPath
            strNewConnectionString_InQueryResultDB = g_objConnString.ConnectionString()
            Dim strOverAllDescription As String
            Dim blnIsThisAJoinedDataset As Boolean
            Dim strSQLCreateTemTable As String
            Dim strSQLInsertData As String
            Dim strSourceTableForTheLastPartOfOperation As String
            Dim strSQLZipupOverLapped As String
            Dim strSQLZipdownOverLapped As String


            ' Operator order in cboOperator is 0 union, 1 difference, 2 intersection and 3
            ' symmetric difference. Worked example for all cases: Q1 holds IDs {1,2,3} and Q2
            ' holds IDs {2,4}.
            Select Case Me.cboOperator.SelectedIndex
                ' Union by ID without duplicating shared rows: the new table copies all of Q2,
                ' then adds the Q1 rows whose ID is not in Q2. In the example that gives {2,4}
                ' plus {1,3}, so {1,2,3,4}, with row 2 taken from Q2.
                Case 0 '"+
                    '1. update   --- update the result table make sure all the "System Flag" are "Null"
                    strSQLZipupOverLapped = "UPDATE [" & QName1 & "] SET systemFlag = Null"
                    ' Resetting first means only this run's join decides which rows count as
                    ' overlapped, not marks left in the table before.
                    If RunQuerySilentlyGeneral(strSQLZipupOverLapped, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed: Update systemFlag in " & QName1, True)
                        Exit Sub
                    End If

                    '2. Update Flag --- set all the records marked "OverLapped"
                    strSQLZipupOverLapped = "UPDATE [" & QName1 & "] INNER JOIN [" & QName2 & "] ON [" & QName1 & "].ID = [" & QName2 & "].ID  SET [" & QName1 & "].systemFlag = 'OverLapped'"

                    ' Marks every Q1 row whose ID also appears in Q2; in the example only ID 2 is
                    ' marked.
                    If RunQuerySilentlyGeneral(strSQLZipupOverLapped, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed: Update systemFlag after join in" & QName1, True)
                        Exit Sub
                    End If

                    ' SELECT INTO creates the new table with Q2's columns, so the later INSERT of
                    ' Q1.* assumes both tables have matching columns.
                    strSQLCreateTemTable = "SELECT * INTO [" & strNewQSName & "] FROM [" & QName2 & "]"
                    If CreateTableSilentlyGeneral(strSQLCreateTemTable, strNewQSName, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed: create temp final table " & strNewQSName & " from table " & QName2, True)
                        Exit Sub
                    End If

                    '3.Copy first table not flaged  --- insert not flaged records in table1 to the final result table 
                    strSQLInsertData = "INSERT INTO [" & strNewQSName & "] SELECT [" & QName1 & "].* FROM [" & QName1 & "]  WHERE (([" & QName1 & "].systemFlag) Is Null) "

                    ' Only unmarked Q1 rows are added, which keeps IDs shared with Q2 from
                    ' appearing twice.
                    If RunQuerySilentlyGeneral(strSQLInsertData, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed: append records from " & QName1, True)
                        Exit Sub
                    End If
                    ' From here on strSQLInsertData holds the statement the new result window uses
                    ' to read the finished table, not an insert.
                    strSQLInsertData = "SELECT [" & strNewQSName & "].* FROM [" & strNewQSName & "]"
                    strSourceTableForTheLastPartOfOperation = strNewQSName
                    strOverAllDescription = "Query result = [" & QName1 & "] Plus [" & QName2 & "]"
                    blnIsThisAJoinedDataset = False
                ' Difference: the Q1 rows whose ID is not in Q2, so {1,3} in the example.
                Case 1 '"-"
                    '1. update   --- update the result table make sure all the "System Flag" are "Null"
                    strSQLZipupOverLapped = "UPDATE [" & QName1 & "] SET [" & QName1 & "].systemFlag = Null "
                    ' The same reset-then-mark sequence as the union; skipping the reset could
                    ' drop rows marked by an earlier run.
                    If RunQuerySilentlyGeneral(strSQLZipupOverLapped, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If

                    '2. Update Flag --- set all the records marked "OverLapped"
                    strSQLZipupOverLapped = "UPDATE [" & QName1 & "] INNER JOIN [" & QName2 & "] ON [" & QName1 & "].ID = [" & QName2 & "].ID  SET [" & QName1 & "].systemFlag = 'OverLapped'"
                    If RunQuerySilentlyGeneral(strSQLZipupOverLapped, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If

                    '3. Copy out all the records from table
                    strSQLCreateTemTable = "SELECT [" & QName1 & "].* INTO [" & strNewQSName & "] FROM [" & QName1 & "]  WHERE (([" & QName1 & "].systemFlag) Is Null) "

                    ' The new table holds only the unmarked Q1 rows, so Q2 contributes nothing but
                    ' the ID match.
                    If CreateTableSilentlyGeneral(strSQLCreateTemTable, strNewQSName, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If
                    strSQLInsertData = "SELECT [" & strNewQSName & "].* FROM [" & strNewQSName & "]"
                    strSourceTableForTheLastPartOfOperation = strNewQSName
                    strOverAllDescription = "Query result = [" & QName1 & "] Minus [" & QName2 & "]"
                    blnIsThisAJoinedDataset = False
                ' Intersection: Q1 rows whose ID is also in Q2, so {2} in the example. The inner
                ' join yields a Q1 row once for each matching Q2 row, so repeated IDs in Q2 repeat
                ' it. No flags are needed here.
                Case 2 '"^"
                    '1. Create a new table and copy all the records of table1 that are also in table2
                    strSQLCreateTemTable = "SELECT [" & QName1 & "].* INTO [" & strNewQSName & "]  FROM [" & QName1 & "] INNER JOIN [" & QName2 & "] ON [" & QName1 & "].[ID] = [" & QName2 & "].[ID] "
                    If CreateTableSilentlyGeneral(strSQLCreateTemTable, strNewQSName, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If
                    strSQLInsertData = "SELECT [" & strNewQSName & "].* FROM [" & strNewQSName & "]"
                    strSourceTableForTheLastPartOfOperation = strNewQSName
                    strOverAllDescription = "Query result = all the overlapped records in [" & QName1 & "] and [" & QName2 & "]"
                    blnIsThisAJoinedDataset = False
                ' Symmetric difference: rows whose ID is in only one of the two tables, so {1,3}
                ' from Q1 plus {4} from Q2, giving {1,3,4}.
                Case 3 '"v"
                    '1. update   --- update the result tables make sure all the "System Flag" are "Null"
                    strSQLZipupOverLapped = "UPDATE [" & QName1 & "] SET [" & QName1 & "].systemFlag = Null "
                    If RunQuerySilentlyGeneral(strSQLZipupOverLapped, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If
                    ' Both tables are reset and then marked in both directions, because rows are
                    ' taken from each side below.
                    strSQLZipupOverLapped = "UPDATE [" & QName2 & "] SET [" & QName2 & "].systemFlag = Null "
                    If RunQuerySilentlyGeneral(strSQLZipupOverLapped, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If
                    '2. Update Flag --- set all the records marked "OverLapped"
                    strSQLZipupOverLapped = "UPDATE [" & QName1 & "] INNER JOIN [" & QName2 & "] ON [" & QName1 & "].ID = [" & QName2 & "].ID  SET [" & QName1 & "].systemFlag = 'OverLapped'"

                    If RunQuerySilentlyGeneral(strSQLZipupOverLapped, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If

                    ' Mirror of the previous join, marking Q2 rows whose ID also appears in Q1.
                    strSQLZipdownOverLapped = "UPDATE [" & QName2 & "] INNER JOIN [" & QName1 & "] ON [" & QName2 & "].ID = [" & QName1 & "].ID  SET [" & QName2 & "].systemFlag = 'OverLapped'"

                    If RunQuerySilentlyGeneral(strSQLZipdownOverLapped, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If


                    '3. Copy two tables' non overlapped records
                    '1) create a new datset first from table 1 

                    strSQLCreateTemTable = "SELECT * INTO [" & strNewQSName & "] FROM [" & QName1 & "]  WHERE (([" & QName1 & "].systemFlag) Is Null) "
                    ' The new table starts with Q1's unmarked rows and takes Q1's columns, so Q2's
                    ' unmarked rows appended next must fit those columns.
                    If CreateTableSilentlyGeneral(strSQLCreateTemTable, strNewQSName, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If

                    ' 2) copy the not flaged data in the second table 
                    strSQLInsertData = "INSERT INTO [" & strNewQSName & "] SELECT [" & QName2 & "].* FROM [" & QName2 & "]  WHERE (([" & QName2 & "].systemFlag) Is Null) "

                    If RunQuerySilentlyGeneral(strSQLInsertData, strNewConnectionString_InQueryResultDB, 0) = False Then
                        Call InsertMessage("Operation failed", True)
                        Exit Sub
                    End If
                    strSQLInsertData = "SELECT [" & strNewQSName & "].* FROM [" & strNewQSName & "]"
                    strSourceTableForTheLastPartOfOperation = strNewQSName
                    strOverAllDescription = "Query result = all the non-overlapped records in [" & QName1 & "] and [" & QName2 & "]"
                    blnIsThisAJoinedDataset = False
                ' Also reached when no operator is selected, although CheckCondition rejects that
                ' case first.
                Case Else
                    Call InsertMessage("Unknown operation", True)
                    Exit Sub
            End Select

            ' Describes the new table to the result window: how to read it, its single source
            ' table and a readable description, and marks it as not joined.
            objNewFormToShow = New frmQueryResult
            objNewFormToShow.QueryCurrent.SQL_Statement = strSQLInsertData
            objNewFormToShow.QueryCurrent.SQL_From = " FROM [" & strNewQSName & "] "
            objNewFormToShow.QueryCurrent.SQL_Description = strOverAllDescription
            objNewFormToShow.QueryCurrent.SQL_JoinedQuery = blnIsThisAJoinedDataset
            objNewFormToShow.QueryCurrent.SQL_SingleFromSource = strSourceTableForTheLastPartOfOperation

            objNewFormToShow.QueryCurrent.SQL_ForcedReversePhase()
            ' The new window reads through this form's dataset, which points at the working
            ' database where the new table was created.
            objNewFormToShow.SelectedDataset = Me.objMyDataset
            ' The new window is handed the first operand's local data table.
            objNewFormToShow.MyLocalDataTable = g_aFrmResult.Item(intQName1_Index).MyLocalDataTable
            objNewFormToShow.Text = strNewQSName & " (Query result view as a table)"
            ' The Tag is the name shown in the list and matched by FindFormIndex, so the new
            ' result can itself be dragged in as an operand.
            objNewFormToShow.Tag = strNewQSName
            objNewFormToShow.Show()

            ' Adding to the global collection before refreshing makes the new result appear in the
            ' list at the same index it holds in the collection.
            g_aFrmResult.Add(objNewFormToShow)
            Call RefreshResultList()


            Call InsertMessage("Query result is showed as " & strNewQSName)

        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Call InsertMessage("Operation failed", True)
        End Try


    End Sub

    ''' <summary>
    ''' Checks the operator inputs in order and stops at the first failure, marking the control
    ''' involved through ErrorProvider1. On success it returns both operand names, and the SQL
    ''' statements of the result windows whose list names match exactly.
    ''' </summary>
    Private Function CheckCondition(ByRef strREturnQName1 As String, ByRef strReturnSQL1 As String, ByRef strREturnQName2 As String, ByRef strReturnSQL2 As String) As Boolean
        'If it pass the condition ---> retrun true
        'If not passed the check list the reason
        Try

            Call cleanAllErrorMarks()
            If Len(lblQ1.Text) = 0 Then
                Me.ErrorProvider1.SetError(lblQ1, "Can't be empty")
                Return False
            Else
                strREturnQName1 = Me.lblQ1.Text
            End If

            If Len(lblQ2.Text) = 0 Then
                Me.ErrorProvider1.SetError(lblQ2, "Can't be empty")
                Return False
            Else
                strREturnQName2 = Me.lblQ2.Text
            End If

            ' At least two results must be open, though nothing here stops both labels from naming
            ' the same result.
            If Me.lstForms.Items.Count < 2 Then
                Me.ErrorProvider1.SetError(lstForms, "Invalid selection.")
                Return False
            End If


            Dim intIndex As Integer
            Dim blnFoundIt As Boolean


            blnFoundIt = False
            ' The SQL is read from g_aFrmResult at the matching list index, which depends on the
            ' list mirroring the collection.
            For intIndex = 0 To Me.lstForms.Items.Count - 1
                If Me.lstForms.Items.Item(intIndex).ToString = strREturnQName1 Then
                    strReturnSQL1 = g_aFrmResult.Item(intIndex).QueryCurrent.SQL_Statement.ToString
                    blnFoundIt = True
                    Exit For
                End If
            Next
            If blnFoundIt = False Then
                Me.ErrorProvider1.SetError(lblQ1, "Invalid selection")
                Return False
            End If

            blnFoundIt = False
            For intIndex = 0 To Me.lstForms.Items.Count - 1
                If Me.lstForms.Items.Item(intIndex).ToString = strREturnQName2 Then
                    strReturnSQL2 = g_aFrmResult.Item(intIndex).QueryCurrent.SQL_Statement.ToString
                    blnFoundIt = True
                    Exit For
                End If
            Next
            If blnFoundIt = False Then
                Me.ErrorProvider1.SetError(lblQ2, "Invalid selection")
                Return False
            End If

            If Me.cboOperator.SelectedIndex = -1 Then
                Me.ErrorProvider1.SetError(cboOperator, "Invalid selection")
                Return False
            End If


            Return True

        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Clears the error marks on the operand labels and the operator box, and also writes "--" to
    ''' the message log, so each call adds one entry.
    ''' </summary>
    Private Sub cleanAllErrorMarks()
        ErrorProvider1.SetError(lblQ1, "")
        ErrorProvider1.SetError(lblQ2, "")
        ErrorProvider1.SetError(cboOperator, "")
        InsertMessage("--")
    End Sub

    ''' <summary>
    ''' With no results left, clears every operand label, record count and detail box. Otherwise it
    ''' clears only those labels whose name is no longer in the list, comparing case-insensitively.
    ''' </summary>
    Private Sub cleanAllTextBox()
        Try
            If Me.lstForms.Items.Count = 0 Then
                Me.lblQ1.Text = ""
                Me.lblQ2.Text = ""
                Me.lblQ1_RecCount.Text = ""
                Me.lblQ2_RecCount.Text = ""
                rtfSQL.Text = ""
                rtfOther.Text = ""

                Me.lblQ1_Adv.Text = ""
                Me.lblQ2_Adv.Text = ""

                Me.ErrorProvider1.SetError(Me.lblError1, "")
                Me.ErrorProvider1.SetError(Me.lblError2, "")
                Exit Sub
            End If

            Dim intIndex As Integer
            Dim blnFoundIt As Boolean
            blnFoundIt = False
            If Len(Me.lblQ1.Text) > 0 Then
                For intIndex = 0 To Me.lstForms.Items.Count - 1
                    ' Lower-casing both sides makes this check ignore case, unlike FindFormIndex.
                    If Me.lstForms.Items.Item(intIndex).ToString.ToLower = Me.lblQ1.Text.ToLower Then
                        blnFoundIt = True
                        Exit For
                    End If
                Next
                If blnFoundIt = False Then
                    Me.lblQ1.Text = ""
                    Me.lblQ1_RecCount.Text = ""
                    Me.ErrorProvider1.SetError(Me.lblError1, "")
                End If
            End If

            If Len(Me.lblQ2.Text) > 0 Then
                blnFoundIt = False
                For intIndex = 0 To Me.lstForms.Items.Count - 1
                    If Me.lstForms.Items.Item(intIndex).ToString.ToLower = Me.lblQ2.Text.ToLower Then
                        blnFoundIt = True
                        Exit For
                    End If
                Next
                If blnFoundIt = False Then
                    Me.lblQ2.Text = ""
                    Me.lblQ2_RecCount.Text = ""
                    Me.ErrorProvider1.SetError(Me.lblError2, "")
                End If
            End If

            If Len(Me.lblQ1_Adv.Text) > 0 Then
                blnFoundIt = False
                For intIndex = 0 To Me.lstForms.Items.Count - 1
                    If Me.lstForms.Items.Item(intIndex).ToString.ToLower = Me.lblQ1_Adv.Text.ToLower Then
                        blnFoundIt = True
                        Exit For
                    End If
                Next
                If blnFoundIt = False Then
                    Me.lblQ1_Adv.Text = ""
                End If
            End If

            If Len(Me.lblQ2_Adv.Text) > 0 Then
                blnFoundIt = False
                For intIndex = 0 To Me.lstForms.Items.Count - 1
                    If Me.lstForms.Items.Item(intIndex).ToString.ToLower = Me.lblQ2_Adv.Text.ToLower Then
                        blnFoundIt = True
                        Exit For
                    End If
                Next
                If blnFoundIt = False Then
                    Me.lblQ2_Adv.Text = ""
                End If
            End If
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the advanced section to its start state: every field unchecked, both tables and all
    ''' text inputs cleared, and the two ND boxes restored to their default texts.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        Try
            Dim intIndex As Integer
            For intIndex = 0 To Me.chklstAllTableFields.Items.Count - 1
                Me.chklstAllTableFields.SetItemCheckState(intIndex, CheckState.Unchecked)
            Next

            Me.lblQ1_Adv.Text = ""
            Me.lblQ2_Adv.Text = ""
            Me.txtNewPNameInput.Text = ""
            Me.txtFormulor.Text = ""
            Me.txtMedium.Text = ""
            Me.txtUnit.Text = ""
            Me.txtNDGraphic.Text = "0.00001"
            Me.txtNDTextResult.Text = "ND"
        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#Region "command for Create New Parameter"

    Private Sub lnkValidateParameterName_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkValidateParameterName.LinkClicked
        Call CheckNewParameter()
    End Sub

    Private Sub btnMakeNewP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMakeNewP.Click
        Call MakeNewParameter()
    End Sub

    ''' <summary>
    ''' Rejects an empty parameter name with an error box. Otherwise it passes the name and field
    ''' type 0 to the connection helper and builds a SELECT on gTDATA against the reserved field at
    ''' index 3. It returns True whenever the name is non-empty and nothing throws.
    ''' </summary>
    Private Function CheckNewParameter() As Boolean
        ''' 1. Check the new parameter name

        Try
            If Len(Me.txtNewPNameInput.Text) = 0 Then
                MessageBox.Show("New paramter name is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim strParameterName As String = Me.txtNewPNameInput.Text

            Dim intFieldType As Integer

            intFieldType = 0

            g_objConnString.SingleQuoteHandlder(intFieldType, strParameterName)
            Dim strSQL As String
            strSQL = "SELECT " & gTDATA & ".*  FROM " & gTDATA & " WHERE [" & gTDATA & "].[" & astrReservedFieldTranslated_tData(3) & "] = " & strParameterName
            Return True

        Catch Excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    Private Sub MakeNewParameter()

    End Sub

#End Region



    ''' <summary>
    ''' Only the back and next panels act, and they step through the message history.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If
        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If
        If e.StatusBarPanel Is stpEnd Then

        End If
        If e.StatusBarPanel Is stpMessage Then

        End If
        If e.StatusBarPanel Is stpFront Then

        End If
    End Sub


    ''' <summary>
    ''' Writes a message into the next ring slot, adds an "Error (n): " prefix for errors, shows it,
    ''' and makes it the current browse position. Wrap example: after slot 99 is written the count
    ''' is 100, which is above UBound 99, so it becomes 100 Mod 99 - 1 = 0 and the oldest slot is
    ''' overwritten next.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, Optional ByVal blnIsItAError As Boolean = False)
        If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        'stpMessage
        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 99. It stays put when that slot was never written or
    ''' is empty, so browsing cannot move into unused slots before the ring has filled.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intIndex As Integer
        intIndex = intMsgIndex

        If intIndex = 0 Then
            intIndex = UBound(strAllMsgs)
        Else
            intIndex = intIndex - 1
        End If
        If strAllMsgs(intIndex) Is Nothing Then
            Exit Sub
        Else
            If Len(strAllMsgs(intIndex)) = 0 Then Exit Sub
        End If
        stpMessage.Text = strAllMsgs(intIndex)
        intMsgIndex = intIndex
    End Sub

    ''' <summary>
    ''' Steps forward one slot, wrapping from 99 to 0, with the same stop at slots that are
    ''' unwritten or empty.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intIndex As Integer
        intIndex = intMsgIndex

        If intIndex = UBound(strAllMsgs) Then
            intIndex = 0
        Else
            intIndex = intIndex + 1
        End If
        If strAllMsgs(intIndex) Is Nothing Then
            Exit Sub
        Else
            If Len(strAllMsgs(intIndex)) = 0 Then Exit Sub
        End If
        stpMessage.Text = strAllMsgs(intIndex)
        intMsgIndex = intIndex
    End Sub

    ''' <summary>
    ''' Needs both advanced tables and passes their names to the calculation dialog. If the user
    ''' does not cancel, its FinalSql replaces the formula text outright, unlike a drop, which
    ''' appends. The dialog is disposed explicitly because it was shown modally.
    ''' </summary>
    Private Sub lnkOperation_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOperation.LinkClicked
        Try
            If Len(lblQ1_Adv.Text) = 0 OrElse Len(lblQ2_Adv.Text) = 0 Then
                MessageBox.Show("Please select tow tables.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim objCalculation As New frmQueryCalculation
            objCalculation.SelectedTable1 = Me.lblQ1_Adv.Text
            objCalculation.SelectedTable2 = Me.lblQ2_Adv.Text
            objCalculation.ShowDialog()
            If objCalculation.UserCancel = False Then
                Me.txtFormulor.Text = objCalculation.FinalSql
            End If
            objCalculation.Dispose()
        Catch Excep As Exception

        End Try
    End Sub
End Class
End Namespace
