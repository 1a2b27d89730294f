' Drives the query result form's status bar, sort panel, context menus and record popups. Progress
' and messages share the message panel: GetProgressBarReady switches stpMessage to OwnerDraw so
' StatusBar1_DrawItem lays ProgressBar1 over it, and TurnOffProgressbar switches it back to text.
' The txtTodo1 text box acts as a channel, turning numbers into progress steps and other text into
' messages. Messages live in the circular array strAllMsgs, with intAllMsgCount as the next write
' slot and intMsgIndex as the shown slot, browsed by the back and next panels. Grid selections
' become a SQL WHERE on the first reserved field and open in an editable or read-only popup.
Imports EltaTix.modFile
Imports EltaTix.clsEpiphinyDataset
Imports System.Data.OleDb
Imports ADODB

Namespace EPIPHINY
Partial Public Class frmQueryResult
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Medium and unit come from the first row of dtbResult, so an empty result throws at Rows(0)
    ''' and ends in the Catch message box. The dialog gets the current query, dataset, group paths
    ''' and date range.
    ''' </summary>
    Private Sub cmnuSummarize_L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSummarize_L.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            ' With these arguments the bar gets Maximum 21 and Step 1, and starts at value 2 after
            ' the first step. Nothing happens while blnStartReact is False.
            GetProgressBarReady(20, 1, 1)
            Dim strMedium As String = ""
            Dim strUnit As String = ""
            Dim dtrEach As System.Data.DataRow
            dtrEach = dtbResult.Rows(0)
            strMedium = dtrEach(astrReservedFieldTranslated_tData(DATA_ENUM.DATA_MEDIUMNAME)).ToString
            strUnit = dtrEach(astrReservedFieldTranslated_tData(DATA_ENUM.DATA_UNIT)).ToString
            Dim myfrmSummarySampleLocation As New frmSummarySampleLocation(Me)
            myfrmSummarySampleLocation.MediumName = strMedium
            myfrmSummarySampleLocation.UnitName = strUnit
            myfrmSummarySampleLocation.AllFieldsListArray = MyLocalDataTable.FieldsArrayList
            myfrmSummarySampleLocation.QueryCurrent = QueryCurrent
            myfrmSummarySampleLocation.SelectedDataset = SelectedDataset
            myfrmSummarySampleLocation.SelectedLocationGroupPathCurrent = SelectedLocationGroupPathCurrent
            myfrmSummarySampleLocation.SelectedParameterGroupPathCurrent = SelectedParameterGroupPathCurrent
            myfrmSummarySampleLocation.SelectedSampleDateStart = SelectedSampleDateStart
            myfrmSummarySampleLocation.SelectedSampleDateEnd = SelectedSampleDateEnd

            Call FillOutSampleDateTab() 'fill out once so has the min and max date
            ' The first and last items of chklstSampleDate become the real date range. An empty
            ' list throws on the index and is reported by the Catch.
            myfrmSummarySampleLocation.RealSampleDateStart = CDate(chklstSampleDate.Items(0))
            myfrmSummarySampleLocation.RealSampleDateEnd = CDate(chklstSampleDate.Items(chklstSampleDate.Items.Count - 1))

            ' The dialog is given the name of txtTodo1, whose TextChanged handler turns numeric
            ' text into progress steps and other text into status messages.
            myfrmSummarySampleLocation.ParentFormTodoControlName = "txtTodo1"
            myfrmSummarySampleLocation.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs even after an error, so the wait cursor and the progress bar are always
            ' cleared.
            Call TurnOffProgressbar()
        End Try
    End Sub

    ''' <summary>
    ''' Positive numbers set the bar value, then PerformStep adds Step. For example, "5" with Step 1
    ''' leaves the value at 6. Zero or negative turns the bar off, and non-numeric text becomes a
    ''' status message. A value above Maximum throws, and the Catch just hides the bar.
    ''' </summary>
    Private Sub txtTodo1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTodo1.TextChanged
        Try
            ' Tag holds the last text handled, so the same text arriving twice in a row is acted
            ' on only once.
            If txtTodo1.Text <> txtTodo1.Tag Then
                If IsNumeric(txtTodo1.Text) Then
                    Dim intValue As Integer = CInt(txtTodo1.Text)
                    If intValue > 0 Then
                        Me.ProgressBar1.Value = intValue
                        ProgressBar1.PerformStep()
                    Else
                        Call TurnOffProgressbar()
                    End If
                Else
                    Call TurnOffProgressbar() 'cannot turn color back to default when it is working, so can only turn it back here
                    Call InsertMessage(txtTodo1.Text, False)
                End If
                ' Recorded only after handling, so a throw above leaves Tag unchanged and the same
                ' text will be handled again.
                txtTodo1.Tag = txtTodo1.Text
            End If
        Catch ex As Exception
            Call TurnOffProgressbar() 'do not display error here, since in another session do not use anyway.
        End Try
    End Sub
    Private Sub txtTodo2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTodo2.TextChanged
        Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The folder is opened by the shell's default handler. Any failure, such as a missing folder,
    ''' is swallowed without a message.
    ''' </summary>
    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        Try
            Dim strFolder As String
            strFolder = SelectedDataset.EpiDatasetFolder
            System.Diagnostics.Process.Start(strFolder)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Index 0 opens the dataset file with its associated program. Indexes 1 and 2 connect through
    ''' OleDb and show the table picker only when at least one table exists. Any other index does
    ''' nothing, and errors are swallowed.
    ''' </summary>
    Private Sub cmnuOpenCurrentWorkingOnDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenCurrentWorkingOnDB.Click
        Try
            If SelectedDataset.ConnectionTypeIndex = 0 Then
                Dim strFile As String = SelectedDataset.EpiDatasetPath
                System.Diagnostics.Process.Start(strFile)
            ElseIf SelectedDataset.ConnectionTypeIndex = 1 Or SelectedDataset.ConnectionTypeIndex = 2 Then
                Dim strConnection As String = SelectedDataset.ConnectionString
                Using mySQLConn As New OleDbConnection(strConnection)
                mySQLConn.Open()
                ' The fourth restriction is TABLE_TYPE, so only rows of type "TABLE" come back.
                ' Exit Sub inside the Using block still disposes the connection.
                Dim dtbSchema As DataTable = mySQLConn.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
                If dtbSchema Is Nothing Then Exit Sub
                If dtbSchema.Rows.Count = 0 Then Exit Sub
                Dim frmSQLDatabases As New ValiTest.frmOpenSQLAndSelectTable
                frmSQLDatabases.SQLConnection = strConnection
                frmSQLDatabases.NeedPickTableWhenLeave = False
                frmSQLDatabases.ConnectionTypeIndex = SelectedDataset.ConnectionTypeIndex
                frmSQLDatabases.ShowDialog()
                End Using
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Every non-empty slot is appended with a leading CRLF, so the text starts with a line break.
    ''' Slots come in array order, which differs from arrival order once the buffer has wrapped. Len
    ''' of an unset slot is 0, so unset slots are skipped.
    ''' </summary>
    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Try
            Dim i As Integer
            Dim strAllText As String
            strAllText = ""
            For i = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(i)) > 0 Then
                    strAllText = strAllText & vbCrLf & strAllMsgs(i)
                End If
            Next i
            Clipboard.SetDataObject(strAllText)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, ByVal intGivenMargin As Integer, ByVal intGivenStep As Integer)
        Try
            ' With blnStartReact False the panel stays in text style and the bar stays hidden.
            If blnStartReact = False Then Exit Sub
            ' OwnerDraw makes StatusBar1 raise DrawItem for this panel. Refresh forces that draw
            ' so the bar is sized to the panel before its values are set.
            Me.stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            Me.ProgressBar1.Visible = True
            StatusBar1.Refresh()
            ' The margin lets the bar take a value past intGivenMax without exceeding Maximum.
            ProgressBar1.Maximum = intGivenMax + intGivenMargin
            ProgressBar1.Step = intGivenStep
            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()
        Catch ex As Exception

        End Try

    End Sub
    Private Sub TurnOffProgressbar()
        Try
            ' Callers set the wait cursor themselves and rely on this to restore it.
            Me.Cursor = Cursors.Default
            Me.stpMessage.Style = StatusBarPanelStyle.Text
            Me.ProgressBar1.Visible = False
        Catch ex As Exception

        End Try

    End Sub
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' DrawItem fires only for owner-drawn panels, so the bar follows the message panel's
        ' bounds only while progress is on.
        If sbdevent.Panel Is stpMessage Then
            Dim rect As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, _
               sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = rect
        End If
    End Sub
    ''' <summary>
    ''' Back and next step through the message history. The front and end panels open ctxStatusBar
    ''' at the click point. A double-click on the message panel copies all messages, the same way
    ''' the copy menu does.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Dim i As Integer
        Dim strAllText As String
        Try
            If e.StatusBarPanel Is stpBack Then
                Call ShowLastMessage()
                Exit Sub
            End If
            If e.StatusBarPanel Is stpNext Then
                Call ShowNextMessage()
                Exit Sub
            End If
            If e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
                Exit Sub
            End If
            If e.StatusBarPanel Is stpMessage Then
                If e.Clicks = 2 Then
                    strAllText = ""
                    For i = 0 To UBound(strAllMsgs)
                        If Len(strAllMsgs(i)) > 0 Then
                            strAllText = strAllText & vbCrLf & strAllMsgs(i)
                        End If
                    Next i
                    Clipboard.SetDataObject(strAllText)
                End If
                Exit Sub
            End If
            If e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
                Exit Sub
            End If
        Catch ex As Exception

        End Try
    End Sub
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        'to record the message that has to show up on the status bar
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If
        If blnIsItAError Then
            ' Errors are numbered over the form's lifetime, so the third error shows as "Error
            ' (3): ...".
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' The browse position jumps to the newest message, so back and next start from it.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub
    ''' <summary>
    ''' Steps one slot back, wrapping from 0 to UBound. An empty target slot leaves both the text
    ''' and intMsgIndex unchanged, so browsing stops at the oldest stored message.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intReturnIndex As Integer
        intReturnIndex = intMsgIndex
        If intReturnIndex = 0 Then
            intReturnIndex = UBound(strAllMsgs)
        Else
            intReturnIndex = intReturnIndex - 1
        End If
        If strAllMsgs(intReturnIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(intReturnIndex)) = 0 Then Exit Sub
        stpMessage.Text = strAllMsgs(intReturnIndex)
        intMsgIndex = intReturnIndex
    End Sub
    ''' <summary>
    ''' Mirror of ShowLastMessage. It wraps from UBound to 0 and stops on an empty slot, so it halts
    ''' after the newest message until the buffer has filled.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intReturnIndex As Integer
        intReturnIndex = intMsgIndex
        If intReturnIndex = UBound(strAllMsgs) Then
            intReturnIndex = 0
        Else
            intReturnIndex = intReturnIndex + 1
        End If
        If strAllMsgs(intReturnIndex) Is Nothing Then Exit Sub
        If Len(strAllMsgs(intReturnIndex)) = 0 Then Exit Sub
        stpMessage.Text = strAllMsgs(intReturnIndex)
        intMsgIndex = intReturnIndex
    End Sub
    Private Sub cmnuSetSortOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetSortOrder.Click
        Try
            ' The panel is shown before the sort tab is selected.
            Call ShowPanel(True)
            TabControl1.SelectedTab = tabSort
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuResetSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetSort.Click
        Call ResetSortOrder()
    End Sub

    Private Sub cmnuFreezeSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFreezeSort.Click
        Call FreezeSortOrder()
    End Sub

    Private Sub lnkApplySort_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkApplySort.LinkClicked
        Call SortByFileds()
    End Sub
    Private Sub lnkResetSort_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkResetSort.LinkClicked
        Call ResetSortOrder()
    End Sub
    ''' <summary>
    ''' All five sort combos are emptied and all five check boxes reset to checked. Clearing
    ''' DefaultView.Sort returns the rows to table order, and the view is then rebound to the grid.
    ''' </summary>
    Private Sub lnkClearAllSort_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClearAllSort.LinkClicked
        Try
            Me.cboSort1.SelectedIndex = -1
            Me.cboSort2.SelectedIndex = -1
            Me.cboSort3.SelectedIndex = -1
            Me.cboSort4.SelectedIndex = -1
            Me.cboSort5.SelectedIndex = -1
            Me.chkSort1.Checked = True
            Me.chkSort2.Checked = True
            Me.chkSort3.Checked = True
            Me.chkSort4.Checked = True
            Me.chkSort5.Checked = True
            Dim dtvQueryView As DataView = dtbResult.DefaultView
            dtvQueryView.Sort = ""
            Me.DataGridView1.DataSource = dtvQueryView
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lnkFreezeSort_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkFreezeSort.LinkClicked
        Call FreezeSortOrder()
    End Sub
    ''' <summary>
    ''' blnSortColumn toggles between two states. Freezing sets every column to NotSortable, so
    ''' header clicks cannot reorder rows, and disables the sort links and the reset menu.
    ''' Unfreezing sets Programmatic mode, where header clicks sort nothing by themselves, and
    ''' re-enables them. The link moves between X 55 and 39 as its text changes.
    ''' </summary>
    Private Sub FreezeSortOrder()
        Try


            If blnSortColumn Then
                blnSortColumn = False
                For Each dgvc As DataGridViewColumn In Me.DataGridView1.Columns
                    dgvc.SortMode = DataGridViewColumnSortMode.NotSortable
                Next
                lnkFreezeSort.Text = "Enable column sort"
                lnkFreezeSort.Location = New Point(55, lnkFreezeSort.Location.Y)
                lnkClearAllSort.Enabled = False
                lnkApplySort.Enabled = False
                lnkResetSort.Enabled = False
                cmnuResetSort.Enabled = False
                cmnuFreezeSort.Text = "Enable Column Sort"
            Else
                blnSortColumn = True
                For Each dgvc As DataGridViewColumn In Me.DataGridView1.Columns
                    dgvc.SortMode = DataGridViewColumnSortMode.Programmatic
                Next
                lnkFreezeSort.Text = "Freeze the current sort"
                lnkFreezeSort.Location = New Point(39, lnkFreezeSort.Location.Y)
                lnkClearAllSort.Enabled = True
                lnkApplySort.Enabled = True
                lnkResetSort.Enabled = True
                cmnuResetSort.Enabled = True
                cmnuFreezeSort.Text = "Freeze Sort Order"
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' SetSortFieldComboBox runs before SortByFileds, so the sort is applied from the refilled
    ''' combos.
    ''' </summary>
    Private Sub ResetSortOrder()
        Try
            Call SetSortFieldComboBox()
            Call SortByFileds()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub cmnuEditPopUpRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditPopUpRecords.Click
        'need open a new separate while enough to make change then click on a button to close.
        Try
            OpenPopupRecordsWindow(True)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuPopUpRecords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPopUpRecords.Click
        Try
            OpenPopupRecordsWindow(False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each selected row adds its value in the first reserved field, joined with OR. Rows holding
    ''' 12 and 40 give "field = 12 OR field = 40". Values are inserted as text without quotes. The
    ''' statement is logged through InsertMessage before the popup opens.
    ''' </summary>
    Private Sub OpenPopupRecordsWindow(blnUserAskEditRecords As Boolean)
        Dim i As Integer
        Dim j As Integer
        Dim intrecord As Integer
        Dim strCriteria As String
        Dim strSQLSelect As String
        Dim objTableField As EltaTix.clsTableField
        Dim arrayNeedTransforPopup As ArrayList
        Try
            intrecord = DataGridView1.SelectedRows.Count
            ' Without a selected row, nothing is built or opened.
            If intrecord = 0 Then Exit Sub
            strCriteria = " " & astrReservedFieldTranslated_tData(0) & " = "
            For i = 0 To intrecord - 1
                j = DataGridView1.SelectedRows(i).Index
                If i = 0 Then
                    strCriteria = strCriteria & " " & DataGridView1.Rows(j).Cells(astrReservedFieldTranslated_tData(0)).Value.ToString
                Else
                    strCriteria = strCriteria & " OR " & astrReservedFieldTranslated_tData(0) & " = " & DataGridView1.Rows(j).Cells(astrReservedFieldTranslated_tData(0)).Value.ToString
                End If
            Next
            strSQLSelect = "SELECT * FROM " & gTDATA & " WHERE " & strCriteria
            Call InsertMessage(strSQLSelect, False)
            'need make this list ready for the popupt form consumption
            arrayNeedTransforPopup = New ArrayList
            ' Each chklstFields entry is loaded into a fresh clsTableField through CopyFrom. It is
            ' kept only if its TableName matches gTDATA, ignoring case, so the edit popup sees
            ' only data-table fields.
            For i = 0 To chklstFields.Items.Count - 1
                objTableField = New EltaTix.clsTableField
                objTableField.CopyFrom(chklstFields.Items(i))
                If objTableField.TableName.ToLower = gTDATA.ToLower Then
                    arrayNeedTransforPopup.Add(objTableField)
                End If
            Next i

            ' Edit mode opens a modal frmPopupRecord on the statement with the preset fields.
            If blnUserAskEditRecords Then
                Dim frmPopup As New frmPopupRecord
                frmPopup.OpenAsFloatingSingleWindow = False
                frmPopup.OpenAsReadOnly = False
                frmPopup.QueryCurrent.SQL_Statement = strSQLSelect
                frmPopup.OpenWithPresetFieldSelection = True
                frmPopup.UserPresetFieldSelectionAsTFDs = arrayNeedTransforPopup
                frmPopup.SelectedDataset = SelectedDataset
                frmPopup.RefreshEverything()
                frmPopup.ShowDialog()
                ' On cancel the result grid is left as is.
                If frmPopup.UserCanceled Then Exit Sub
                ' The result is re-queried only when the query reads solely from gTDATA, ignoring
                ' case. Otherwise the user is warned that the grid may be stale.
                If QueryCurrent.SQL_SingleFromSource.ToLower = gTDATA.ToLower Then
                    Call ShowCurrentQueryResult()
                Else
                    Call InsertMessage("The change is applied to the original data table " & gTDATA & " only, your query result window may not reflect the changes.", False)
                End If
            Else 'open as a separator window
                ' The shared frmFloatingPopUpDataPoint form is reused, read-only and non-modal.
                ' The preset field list is not passed to it.
                frmFloatingPopUpDataPoint.OpenAsFloatingSingleWindow = True
                frmFloatingPopUpDataPoint.OpenAsReadOnly = True
                frmFloatingPopUpDataPoint.QueryCurrent.SQL_Statement = strSQLSelect
                frmFloatingPopUpDataPoint.RefreshEverything()
                frmFloatingPopUpDataPoint.Show()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataGridView1_RowHeaderMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.RowHeaderMouseDoubleClick
        Try
            ' A double-click on a row header opens the current selection read-only.
            Call OpenPopupRecordsWindow(False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub DataGridView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseClick
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' The record menu appears only on a right click with at least one row selected.
                ' With no selection, Case 0 does nothing.
                Select Case Me.DataGridView1.SelectedRows.Count
                    Case 0
                    Case Else
                        Me.ctxPopupRecords.Show(DataGridView1, New Point(e.X, e.Y))
                End Select
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
