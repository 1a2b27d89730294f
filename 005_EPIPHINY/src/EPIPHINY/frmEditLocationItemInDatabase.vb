' Lets the user view and edit the database records whose lookup field matches one location or any
' of its alternative names, then writes the edits back through an OleDb adapter. RefreshEverything
' builds a parameterised query. ShowCurrentQueryResult fills dtbResult and decides which fields
' are selected, from a template file or from all columns. The selection feeds three views of the
' same DataTable: a one-record-at-a-time "data point" panel of label and text box pairs,
' DataGridView1 bound to the table, and DataGridView2 showing the table transposed. Edits are
' tracked by UserMadeChanges and the text box Tags, and every navigation, tab switch, refresh or
' close asks to commit them first. The blnStartReact flag silences the change handlers while the
' form rebuilds itself.
Imports EltaTix

Namespace EPIPHINY
Public Class frmEditLocationItemInDatabase

    '*************variables****************
    Private m_blnUserCanceled As Boolean
    ''' <summary>
    ''' Set by any key press in a data-point text box or any grid cell change while blnStartReact is
    ''' on. Cleared after a successful commit or when the user answers No to saving. Every save
    ''' prompt in the form is skipped while this is False.
    ''' </summary>
    Private m_blnUserMadeChanges As Boolean
    ''' <summary>
    ''' Load copies this path into g_objConnString.ConnectionFilePath and takes the resulting
    ''' ConnectionString into strConnection, which every query in the form uses.
    ''' </summary>
    Private m_strCurrentWorkingOnDatabasePath As String 'This should be from the Current Directory
    Private m_strInputTableName As String
    Private m_strFieldName As String
    ''' <summary>
    ''' The location whose records are loaded when the form opens. Its LocationName and AltNames
    ''' become the WHERE values, and it also picks the initial combo box entry.
    ''' </summary>
    Private m_objUserSelectedLocation As clsLocation
    Private aUserModifiedLocationsArraylist As New ArrayList 'Just hold them to be processed later. Each of them is a clsLocationItems object.
    Private m_strFieldSelectorTemplatePath As String
    ''' <summary>
    ''' Gate checked by the combo box, key down, tab and cell change handlers. While it is False,
    ''' changes made by the form's own rebuilding are not treated as user actions.
    ''' </summary>
    Private blnStartReact As Boolean
    ''' <summary>
    ''' While True, moving to another record with unsaved edits shows the two-option dialog. Once
    ''' the user turns asking off there, later moves save silently.
    ''' </summary>
    Private blnAlwaysAsk As Boolean
    ''' <summary>
    ''' The tab the user was on before the current selection change. Unsaved edits are committed
    ''' from this tab, and the tab handler restores it when the user cancels the save prompt.
    ''' </summary>
    Private intUserLastTabSelectedIndex As Integer = -1
    ''' <summary>
    ''' Chooses which grid CommitUserChangesOnDataGridViews copies back into dtbResult. Load sets it
    ''' to 1, and btnRefresh toggles it each time it swaps the visible grid.
    ''' </summary>
    Private intUserLastDataGridViewIndex As Integer = -1 '1 for DataGridView1 and 2 for DataGridView2

    ''' <summary>
    ''' Built from strConnection at load and used by both the combo box query and the record query.
    ''' </summary>
    Dim strConnection As String
    ''' <summary>
    ''' Written only by RefreshEverything and read by ShowCurrentQueryResult when it builds the
    ''' adapter's select command.
    ''' </summary>
    Dim strSQL As String
    ''' <summary>
    ''' The first entry is always the location's own LocationName. A new record created from the
    ''' data-point view uses it as its key value.
    ''' </summary>
    Dim aQueryParameterValues As New ArrayList 'Values for the ? placeholders in strSQL, in order.
    ''' <summary>
    ''' Holds the single table "CurrentQueryResult". The adapter updates the table through this
    ''' dataset, so every view's edits must end up in its rows.
    ''' </summary>
    Dim dstShowResult As New DataSet()
    ''' <summary>
    ''' The table behind all three views. DataGridView1 is bound to its default view, DataGridView2
    ''' gets a transposed copy, and the data-point panel reads and writes its rows by index.
    ''' </summary>
    Public dtbResult As DataTable
    Dim adpCurrentQueryResult As New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Replaced by a new builder for every query so the adapter has insert, update and delete
    ''' commands matching the current select statement when Update is called.
    ''' </summary>
    Dim cmdbCurrentDb As New OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Ordered list of clsTableField entries, one per table field, with FieldSelected saying
    ''' whether it is shown. It is rebuilt from the check list on every refresh, so the check list
    ''' is what the views follow.
    ''' </summary>
    Public aFieldList As New ArrayList

    ''' <summary>
    ''' Number of designer-built label and text box pairs in pnlLabel and pnlText. It is set to 7 in
    ''' RefreshDataPointViewUI. Fields beyond that count get controls created at run time.
    ''' </summary>
    Dim intDefaultTextBoxNum As Integer

    ''' <summary>
    ''' Ring of 20 status-bar messages (indexes 0 to 19) walked by InsertMessage, ShowLastMessage
    ''' and ShowNextMessage.
    ''' </summary>
    Dim strAllMsgs(19) As String
    ''' <summary>
    ''' intAllMsgCount is the next slot to write, intMsgIndex the slot now shown, and intErrMsgCount
    ''' numbers the error messages.
    ''' </summary>
    Dim intErrMsgCount, intAllMsgCount, intMsgIndex As Integer

#Region "External Modifications"

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCanceled = Value
        End Set
    End Property

    Public Property UserMadeChanges() As Boolean
        Get
            Return m_blnUserMadeChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserMadeChanges = Value
        End Set
    End Property

    Public Property UserSelectedAccessDbPath() As String
        Get
            Return m_strCurrentWorkingOnDatabasePath
        End Get
        Set(ByVal Value As String)
            m_strCurrentWorkingOnDatabasePath = Value
        End Set
    End Property

    Public Property UserSelectedTableName() As String
        Get
            Return m_strInputTableName
        End Get
        Set(ByVal Value As String)
            m_strInputTableName = Value
        End Set
    End Property

    Public Property UserSelectedFieldName() As String
        Get
            Return m_strFieldName
        End Get
        Set(ByVal Value As String)
            m_strFieldName = Value
        End Set
    End Property

    Public Property UserSelectedLocation() As clsLocation
        Get
            Return m_objUserSelectedLocation
        End Get
        Set(ByVal Value As clsLocation)
            m_objUserSelectedLocation = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns the list object itself, so a caller reading it after the form closes sees the same
    ''' instance the form holds. Load clears it each time the form opens.
    ''' </summary>
    Public ReadOnly Property UserModifiedLocationItemCollection() As ArrayList
        Get
            Return aUserModifiedLocationsArraylist
        End Get
    End Property

    Public Property UserFieldSelectorTemplatePath() As String
        Get
            Return m_strFieldSelectorTemplatePath
        End Get
        Set(ByVal Value As String)
            m_strFieldSelectorTemplatePath = Value
        End Set
    End Property

#End Region

#Region "Form Level Form Controls"

    ''' <summary>
    ''' Clearing UserCanceled makes FormClosing run its save prompt when edits are pending.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            UserCanceled = False
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With UserCanceled set, FormClosing exits at once, so pending edits are closed away without
    ''' being written to the database.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try

            UserCanceled = True
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'open the form
    Private Sub frmEditLocationItemInGEMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The order matters. The connection string must exist before the combo box query and the
        ' record query run. ClearTextBoxTag must follow RefreshEverything because the layout
        ' rebuild blanks every text box Tag.
        Try

            'Don't ask, but initial values:
            blnStartReact = False 'This is used to stop the process when the form is being built.

            'Parse the series path:
            g_objConnString.ConnectionFilePath = UserSelectedAccessDbPath
            ' PopulateFieldValueComboBox and ShowCurrentQueryResult both build their connections
            ' from this string, so it is set before either runs.
            strConnection = g_objConnString.ConnectionString

            PopulateFieldValueComboBox()
            RefreshEverything(Me.UserSelectedLocation)

            ' CleanLabelAndTextAndResetFont inside the layout rebuild sets each Tag to an empty
            ' string. Resetting to "N" marks every box as unedited before the user types.
            ClearTextBoxTag()
            SetUpReadonlyField()

            'Reset the UserMadeChanges.
            intUserLastTabSelectedIndex = 0 'This is used when user changes the tab selection.
            intUserLastDataGridViewIndex = 1
            ' RefreshEverything turns blnStartReact back on in its Finally. Any change event
            ' raised after it could already have set this flag, so it is reset here so the form
            ' starts with no pending edits.
            UserMadeChanges = False

            blnAlwaysAsk = True

            'Finally, start the process:
            blnStartReact = True

            aUserModifiedLocationsArraylist.Clear()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            'Close this form to avoid any further damage to the database.
            Me.Close()
        End Try
    End Sub

    'Actually close the form, with relative checkings:
    Private Sub frmPopupRecord_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A cancelled form never writes. Otherwise the user is asked only when edits are pending:
        ' No closes without saving, Cancel keeps the form open, and Yes commits before closing.
        Try
            If UserCanceled Then Exit Sub
            If UserMadeChanges Then
                Dim objResult As DialogResult
                objResult = MessageBox.Show("Do you want to save the changes?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If objResult = Windows.Forms.DialogResult.No Then
                    Exit Sub
                ElseIf objResult = Windows.Forms.DialogResult.Cancel Then
                    ' Setting e.Cancel stops the close, so the form stays open with its edits
                    ' still pending.
                    e.Cancel = True
                Else
                    ' The commit follows the tab now shown. Tab 0 writes the data-point text
                    ' boxes, and tab 1 copies the grid selected by intUserLastDataGridViewIndex.
                    If TabControl1.SelectedIndex = 0 Then
                        CommitUserChangesOnDataPointView()
                    ElseIf TabControl1.SelectedIndex = 1 Then
                        CommitUserChangesOnDataGridViews()
                    Else
                        'do nothing
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills cboAllItems with one clsLocation per distinct value of the lookup field in the table
    ''' and selects the entry that matches the form's location. Errors are shown and leave the combo
    ''' box as it was.
    ''' </summary>
    Private Sub PopulateFieldValueComboBox()
        'changed to avoid creating a non-existing field due to HERE field might contains whitespace
        'modified on February 5, 2007
        Dim strHERESQL As String = ""
        Dim objadpAUX As OleDb.OleDbDataAdapter
        Dim drowHERE As DataRow
        Dim dstHERE As DataSet
        Dim objconnMain As New OleDb.OleDbConnection(strConnection)

        Try

            objadpAUX = New OleDb.OleDbDataAdapter
            dstHERE = New DataSet

            ' GROUP BY together with ORDER BY gives each value once, sorted. For values "B", "A",
            ' "B" the list becomes "A", "B".
            strHERESQL = "SELECT [" & UserSelectedFieldName & "] " & _
                " FROM [" & UserSelectedTableName & "] " & _
                " GROUP BY [" & UserSelectedFieldName & "] " & _
                " ORDER BY [" & UserSelectedFieldName & "]"
            g_objConnString.TableAndFieldNameHandler(0, strHERESQL)

            objadpAUX.SelectCommand = New OleDb.OleDbCommand(strHERESQL, objconnMain)

            dstHERE.Clear()
            ' The connection is still closed here, so Fill opens it for the query and closes it
            ' again. The Close in Finally covers the error path.
            objadpAUX.Fill(dstHERE, "DistinctFieldValue")

            Dim intUserSelectedIndex As Integer = -1
            Dim intRowCount As Integer = dstHERE.Tables("DistinctFieldValue").Rows.Count
            ' With no rows the method returns before clearing the combo box, so its existing items
            ' and selection stay.
            If intRowCount < 1 Then Exit Sub

            cboAllItems.Items.Clear()
            Dim intItemIndex As Integer = 0
            Dim intIndex As Integer
            For intIndex = 0 To intRowCount - 1
                drowHERE = dstHERE.Tables("DistinctFieldValue").Rows(intIndex)
                If drowHERE(UserSelectedFieldName) Is Nothing Then Continue For
                Dim objLocationItem As New clsLocation
                objLocationItem.LocationName = drowHERE(UserSelectedFieldName).ToString
                ' The index is overwritten on every match, so if several values match the form's
                ' location the last one wins. With no match it stays -1 and nothing is selected.
                If UserSelectedLocation.LocationPossibleEqualsTo(objLocationItem) Then
                    intUserSelectedIndex = intItemIndex
                End If
                cboAllItems.Items.Add(objLocationItem) 'Sometimes, you don't want them being deleted.
                intItemIndex += 1
            Next

            ' This raises SelectedIndexChanged, but during Load blnStartReact is still False, so
            ' the handler does not reload the records.
            cboAllItems.SelectedIndex = intUserSelectedIndex
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        Finally
            objconnMain.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Queries the records for the given location, rebuilds the field selection and both views, and
    ''' shows the first record. If any step fails the form closes. blnStartReact is held off for the
    ''' whole rebuild and restored in Finally even on error.
    ''' </summary>
    Private Sub RefreshEverything(ByVal objGivenLocation As clsLocation)
        Try
            blnStartReact = False 'Avoid change event.

            strSQL = "SELECT [" & UserSelectedTableName & "].* " & _
                " FROM [" & UserSelectedTableName & "] "

            Dim strExtraSQL As String
            Dim intTempIndex As Integer

            aQueryParameterValues.Clear()
            ' For a location with two alternative names the clause becomes "WHERE [F] = ? OR [F] =
            ' ? OR [F] = ?", with the values LocationName, AltNames(0) and AltNames(1) in that
            ' order. OleDb binds the "?" markers by position, so the list order must match the
            ' clause order.
            strExtraSQL = " WHERE [" & UserSelectedFieldName & "] = ?"
            aQueryParameterValues.Add(objGivenLocation.LocationName)
            If objGivenLocation.AltNamesTotal > 0 Then
                For intTempIndex = 0 To objGivenLocation.AltNamesTotal - 1
                    strExtraSQL = strExtraSQL & " OR [" & UserSelectedFieldName & "] = ?"
                    aQueryParameterValues.Add(objGivenLocation.AltNames(intTempIndex))
                Next
            End If
            strSQL = strSQL & strExtraSQL

            ' AndAlso skips the panel layout when the query or grid setup failed. Either failure
            ' closes the form instead of showing a partial state.
            If ShowCurrentQueryResult() AndAlso RefreshDataPointViewUI() Then
                RefreshDataPointViewData(0)
                UserCanceled = False
            Else
                'Close this form to avoid any further damage to the database.
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            'Close this form to avoid any further damage to the database.
            Me.Close()
        Finally
            ' Runs on every path, so the change handlers are live again even when an error closed
            ' the form.
            blnStartReact = True 'continue.
        End Try
    End Sub

    'Refresh the record on screen.
    Private Function ShowCurrentQueryResult() As Boolean
        ' Opening happens outside the Try, so a connection failure goes to the caller's handler,
        ' which closes the form, rather than to this method's Finally.
        Dim objconnMain As New OleDb.OleDbConnection(strConnection)
        objconnMain.Open()
        Try
            adpCurrentQueryResult.SelectCommand = New OleDb.OleDbCommand(strSQL, objconnMain)
            Dim objParameterValue As Object
            For Each objParameterValue In aQueryParameterValues
                ' One parameter per stored value, in the order of the "?" markers. Appending ""
                ' turns a Nothing value into an empty string.
                adpCurrentQueryResult.SelectCommand.Parameters.AddWithValue("?", CStr(objParameterValue) & "")
            Next
            ' The builder derives the insert, update and delete commands from this select command,
            ' so the later adapter Update calls need it rebuilt for each new query.
            cmdbCurrentDb = New OleDb.OleDbCommandBuilder(adpCurrentQueryResult)

            'update on December 10, 2008
            'this is a query, so pls clear the dataset firstly
            dstShowResult.Clear()
            adpCurrentQueryResult.Fill(dstShowResult, "CurrentQueryResult")

            ' After a successful Fill this names the refreshed table. The Nothing check below
            ' guards the case where no table was created.
            dtbResult = dstShowResult.Tables("CurrentQueryResult")

            If dtbResult Is Nothing Then
                Return False
            End If

            Dim blnTooMuchInconsistancy As Boolean = False
            ' When no usable template path is set, this points UserFieldSelectorTemplatePath at
            ' the default file for this table and field before the existence check.
            SetupTheDefaultFieldsSelectorTemplatePath()
            If System.IO.File.Exists(UserFieldSelectorTemplatePath) Then
                If LoadFieldsSelectorTemplate(UserFieldSelectorTemplatePath, aFieldList, False, False) = False Then
                    blnTooMuchInconsistancy = True
                End If
            Else
                blnTooMuchInconsistancy = True
            End If

            ' Without a usable template, every column of the result becomes a field entry, in
            ' column order, and each column name is passed to ShowWarningMessageOnFieldName first.
            If blnTooMuchInconsistancy Then
                aFieldList.Clear()
                Dim intFieldIndex As Integer
                Dim strFieldName As String
                Dim strTypeFormat As String
                Dim objTableField As clsTableField
                For intFieldIndex = 0 To dtbResult.Columns.Count - 1
                    strFieldName = dtbResult.Columns(intFieldIndex).ColumnName.ToString
                    strTypeFormat = dtbResult.Columns(intFieldIndex).DataType.ToString

                    'check the validation of the current fieldname during the system running
                    ShowWarningMessageOnFieldName(strFieldName)

                    objTableField = New clsTableField(UserSelectedTableName, strFieldName, True, intFieldIndex)
                    objTableField.FieldDataFormat = strTypeFormat
                    objTableField.OptionalSepertor = ""
                    aFieldList.Add(objTableField)

                Next
            End If

            ' The check list is rebuilt from aFieldList before the grids, because the grid refresh
            ' reads its field selection back from the check list.
            PopulateCheckBoxBasedOnArraylist()

            'Now refresh both the datagridviews
            Return RefreshAllTheTwoDataGridViewsBasedOnColumnsSelection(True)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            objconnMain.Close()
        End Try
    End Function

    ''' <summary>
    ''' Items are added in aFieldList order, so check box i always belongs to aFieldList(i). Fields
    ''' marked FieldSelected start checked.
    ''' </summary>
    Private Sub PopulateCheckBoxBasedOnArraylist()
        Try
            chklstFields.Items.Clear()
            Dim intFieldIndex As Integer
            Dim objTableField As clsTableField
            For intFieldIndex = 0 To aFieldList.Count - 1
                objTableField = aFieldList(intFieldIndex)
                chklstFields.Items.Add(objTableField)
                If objTableField.FieldSelected Then chklstFields.SetItemChecked(intFieldIndex, True)

            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Binds DataGridView1 to the whole table and shows only the checked fields. It then rebuilds
    ''' aFieldList from the check list, so unapplied check changes take effect here. DataGridView2
    ''' is rebuilt only when asked.
    ''' </summary>
    Private Function RefreshAllTheTwoDataGridViewsBasedOnColumnsSelection(ByVal blnForceRefreshDataGridView2 As Boolean) As Boolean
        Try
            Dim drlvResult As DataView
            drlvResult = dtbResult.DefaultView
            ' Clearing RowFilter makes the view show every row of the table.
            drlvResult.RowFilter = ""
            DataGridView1.DataSource = drlvResult
            ' aFieldList is refilled from the check list items with their current check state
            ' copied into FieldSelected. From here on both lists describe the same selection.
            aFieldList.Clear()
            Dim intFieldIndex As Integer
            Dim strFieldName As String
            For intFieldIndex = 0 To chklstFields.Items.Count - 1
                chklstFields.Items.Item(intFieldIndex).FieldSelected = chklstFields.GetItemChecked(intFieldIndex)
                aFieldList.Add(chklstFields.Items(intFieldIndex))

                'modify the DatagridView1.Columns according to current tablename, but not the attached Metatablename
                strFieldName = chklstFields.Items(intFieldIndex).FieldName.ToString
                If DataGridView1.Columns.Contains(strFieldName) Then
                    If chklstFields.GetItemChecked(intFieldIndex) Then
                        DataGridView1.Columns(strFieldName).Visible = True
                        ' A field named "ID" in any letter case gets a 30-pixel column, and every
                        ' other visible field gets 90.
                        If strFieldName.ToUpper.ToUpper = "ID".ToUpper Then
                            DataGridView1.Columns(strFieldName).Width = 30
                        Else
                            DataGridView1.Columns(strFieldName).Width = 90
                        End If
                    Else
                        DataGridView1.Columns(strFieldName).Visible = False
                    End If
                End If
            Next
            ' DataGridView2 is a separate copy, not a binding, so it only reflects the new
            ' selection or data when it is rebuilt.
            If blnForceRefreshDataGridView2 Then PopulateDataGridView2()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds a transposed copy of dtbResult: one row per selected field and one column per record.
    ''' For three records and fields A (selected), B (not) and C (selected), the columns are
    ''' Field_Name, Record_1, Record_2, Record_3 and the rows are A then C. Record 2's value of C
    ''' lands in row 1, column 2.
    ''' </summary>
    Private Sub PopulateDataGridView2()
        Try
            ' The table is built afresh on each call, so edits typed into DataGridView2 stay only
            ' in the grid until ReflectChangesOnDataGridView2BackToDataTable copies them into
            ' dtbResult.
            Dim dtDGListFieldAndCruiseRecords As New DataTable
            dtDGListFieldAndCruiseRecords.Columns.Add("Field_Name")
            Dim intRecordIndex As Integer
            Dim intFieldIndex As Integer

            For intRecordIndex = 0 To dtbResult.Rows.Count - 1
                dtDGListFieldAndCruiseRecords.Columns.Add("Record_" & (intRecordIndex + 1))
            Next

            For intFieldIndex = 0 To aFieldList.Count - 1
                If aFieldList(intFieldIndex).FieldSelected Then
                    Dim drowNewGroup As DataRow = dtDGListFieldAndCruiseRecords.NewRow
                    drowNewGroup(0) = aFieldList(intFieldIndex).FieldName.ToString
                    dtDGListFieldAndCruiseRecords.Rows.Add(drowNewGroup)
                End If
            Next

            Dim strFieldInTable As String = ""
            Dim drowOld As DataRow
            For intRecordIndex = 0 To dtbResult.Rows.Count - 1
                drowOld = dtbResult.Rows(intRecordIndex)

                Dim intDataGridViewIndex As Integer = 0
                strFieldInTable = ""

                For intFieldIndex = 0 To aFieldList.Count - 1
                    strFieldInTable = aFieldList(intFieldIndex).FieldName.ToString
                    If aFieldList(intFieldIndex).FieldSelected = False Then
                        Continue For
                    End If

                    ' Column 0 holds the field name, so record n goes to column n + 1. The row
                    ' index counts the selected fields seen so far for this record, so row k is
                    ' the k-th selected field added above. A field absent from the result keeps
                    ' its row empty.
                    If Len(strFieldInTable) > 0 AndAlso dtbResult.Columns.Contains(strFieldInTable) Then
                        dtDGListFieldAndCruiseRecords.Rows(intDataGridViewIndex)(intRecordIndex + 1) = drowOld(strFieldInTable)
                    End If
                    intDataGridViewIndex += 1
                Next
            Next

            DataGridView2.DataSource = dtDGListFieldAndCruiseRecords

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies each selected field's cell of every real grid row into the DataRow behind that grid
    ''' row. Fields missing from the table are skipped. The placeholder row for new entries is
    ''' passed over.
    ''' </summary>
    Private Sub ReflectChangesOnDataGridView1BackToDataTable()
        Try
            Dim intRecordIndex, intFieldIndex As Integer
            Dim drowMain As DataRow
            For intRecordIndex = 0 To DataGridView1.Rows.Count - 1
                If DataGridView1.Rows(intRecordIndex).IsNewRow Then Continue For
                drowMain = CType(DataGridView1.Rows(intRecordIndex).DataBoundItem, DataRowView).Row
                For intFieldIndex = 0 To aFieldList.Count - 1
                    If aFieldList(intFieldIndex).FieldSelected AndAlso dtbResult.Columns.Contains(aFieldList(intFieldIndex).FieldName.ToString) Then
                        ' The record comes from the grid row itself and the cell is picked by the
                        ' field's name, so grid sorting and column order do not matter.
                        drowMain.Item(aFieldList(intFieldIndex).FieldName) = DataGridView1.Rows(intRecordIndex).Cells(aFieldList(intFieldIndex).FieldName.ToString).Value
                    End If
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reverses PopulateDataGridView2. For each record it walks the selected fields with the same
    ''' counter, so grid row k must still be the k-th selected field and grid column n + 1 must
    ''' still be record n. A selected field absent from the table advances the counter without
    ''' writing, as it did when the grid was filled.
    ''' </summary>
    Private Sub ReflectChangesOnDataGridView2BackToDataTable()
        Try
            Dim intRecordIndex, intFieldIndex, intDataGridViewIndex As Integer
            Dim drowMain As DataRow
            For intRecordIndex = 0 To dtbResult.Rows.Count - 1
                drowMain = dtbResult.Rows(intRecordIndex)
                intDataGridViewIndex = 0
                For intFieldIndex = 0 To aFieldList.Count - 1
                    If aFieldList(intFieldIndex).FieldSelected Then
                        If dtbResult.Columns.Contains(aFieldList(intFieldIndex).FieldName.ToString) Then
                            drowMain.Item(aFieldList(intFieldIndex).FieldName) = DataGridView2.Rows(intDataGridViewIndex).Cells(intRecordIndex + 1).Value
                        End If
                        intDataGridViewIndex += 1
                    End If
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lays out the data-point panel for the selected fields. The first seven reuse the designer
    ''' pairs, and each further field gets a new label and text box created at run time. It returns
    ''' False when aFieldList is empty or on error, and callers then skip loading a record.
    ''' </summary>
    Private Function RefreshDataPointViewUI() As Boolean
        Dim X1 As Integer = lbl01.Location.X
        Dim INITLABEL_TOP As Integer = lbl01.Location.Y
        Dim LABEL_WIDTH As Integer = lbl01.Width
        Dim LABEL_HEIGHT As Integer = lbl01.Height

        Dim INITTEXTBOX_X As Integer = txt01.Location.X
        Dim INITTEXTBOX_TOP As Integer = txt01.Location.Y
        Dim TEXTBOX_WIDTH As Integer = txt01.Width
        Dim TEXTBOX_HEIGHT As Integer = txt01.Height

        Dim INITFIRM_HEIGHT As Integer = 64

        Dim FORM_CURRENT_HEIGHT As Integer = grpOutPut.Height

        intDefaultTextBoxNum = 7
        Dim ROW_HEIGHT As Integer = 22
        'set the groupbox boundary automatically according the number of fieldnames
        If aFieldList.Count = 0 Then Return False
        Try
            Dim intFieldIndex As Integer
            Dim intSelectedFieldsCount As Integer
            Dim intDataPointItemsToBeShown As Integer
            Dim intDataPointItemsLeft As Integer
            Dim intCurrentItem As Integer
            Dim txtAddtional As TextBox
            Dim lblAddtional As Label

            intSelectedFieldsCount = 0
            Dim objCuttingList As New ArrayList
            objCuttingList.Clear()

            ' objCuttingList keeps only the selected fields, in aFieldList order, so position i in
            ' it is the field for control pair i.
            For intFieldIndex = 0 To aFieldList.Count - 1
                If aFieldList(intFieldIndex).FieldSelected Then
                    intSelectedFieldsCount += 1
                    objCuttingList.Add(aFieldList(intFieldIndex))
                End If
            Next

            'reset the UI based on the updated selection list
            CleanLabelAndTextAndResetFont(pnlLabel)
            ' Every existing label and text box is blanked and hidden first. Pairs left over from
            ' an earlier, larger selection stay hidden with empty text, and later loops skip
            ' labels with empty text.
            CleanLabelAndTextAndResetFont(pnlText)

            ' With 10 selected fields, 7 designer pairs are used and 3 are created. The group box
            ' height becomes the larger of its current height and 64 + 10 × 22 = 284.
            If intSelectedFieldsCount > intDefaultTextBoxNum Then
                intDataPointItemsToBeShown = intDefaultTextBoxNum
                intDataPointItemsLeft = intSelectedFieldsCount - intDefaultTextBoxNum
                grpOutPut.Size = New System.Drawing.Size(grpOutPut.Width, Math.Max(FORM_CURRENT_HEIGHT, INITFIRM_HEIGHT + intSelectedFieldsCount * ROW_HEIGHT))
                grpOutPut.Refresh()
            Else
                intDataPointItemsToBeShown = intSelectedFieldsCount
                intDataPointItemsLeft = 0
                grpOutPut.Size = New System.Drawing.Size(grpOutPut.Width, FORM_CURRENT_HEIGHT)
            End If
            grpOutPut.Size = New System.Drawing.Size(grpOutPut.Width, Math.Max(FORM_CURRENT_HEIGHT, INITFIRM_HEIGHT + intSelectedFieldsCount * ROW_HEIGHT))
            grpOutPut.Refresh()
            TEXTBOX_WIDTH = txt01.Width
            LABEL_WIDTH = lbl01.Width


            ' Label i and text box i share index i in their panels. RefreshDataPointViewData,
            ' SetUpReadonlyField and CommitUserChangesOnDataPointView all pair them by that index.
            For intCurrentItem = 0 To intDataPointItemsToBeShown - 1
                pnlLabel.Controls(intCurrentItem).Tag = objCuttingList(intCurrentItem).FieldName
                pnlLabel.Controls(intCurrentItem).Text = objCuttingList(intCurrentItem).FieldName
                pnlText.Controls(intCurrentItem).Visible = True
                pnlLabel.Controls(intCurrentItem).Visible = True
                pnlLabel.Controls(intCurrentItem).ForeColor = Color.Black

            Next
            ' Run-time controls from the previous layout are removed before new ones are added, so
            ' each field beyond the seventh has exactly one pair.
            If intDataPointItemsLeft > 0 Then
                CleanAdditionalTextBoxAndLables()
                For intCurrentItem = 0 To intDataPointItemsLeft - 1
                    Dim intControlIndex As Integer = intCurrentItem + intDefaultTextBoxNum
                    txtAddtional = New TextBox
                    lblAddtional = New Label
                    With txtAddtional
                        .Name = "txt" & (intControlIndex)
                        .Text = ""
                        .Tag = ""
                        .Visible = True
                        .ForeColor = Color.Black
                        .AllowDrop = True
                        ' Run-time pair i sits i rows below the first designer control. For i = 7,
                        ' 8 and 9 that is 154, 176 and 198 pixels lower.
                        .Location = New System.Drawing.Point(INITTEXTBOX_X, INITTEXTBOX_TOP + intControlIndex * ROW_HEIGHT)
                        .Size = New System.Drawing.Size(TEXTBOX_WIDTH, TEXTBOX_HEIGHT)
                        .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
                    End With
                    ' Run-time boxes get the same edit tracking as the designer boxes, which are
                    ' wired through Handles on AllTextBoxFirst7_KeyDown.
                    AddHandler txtAddtional.KeyDown, AddressOf AllTextBox_KeyDown
                    pnlText.Controls.Add(txtAddtional)

                    With lblAddtional
                        .Name = "lbl" & (intControlIndex)
                        .Text = objCuttingList(intControlIndex).FieldName
                        .Tag = objCuttingList(intControlIndex).FieldName
                        .Visible = True
                        .ForeColor = Color.Black
                        .Cursor = System.Windows.Forms.Cursors.Hand
                        .Location = New System.Drawing.Point(X1, INITLABEL_TOP + intControlIndex * ROW_HEIGHT)
                        .Size = New System.Drawing.Size(LABEL_WIDTH, LABEL_HEIGHT)
                        .BorderStyle = BorderStyle.FixedSingle
                        .Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
                    End With

                    pnlLabel.Controls.Add(lblAddtional)
                Next
            End If
            ' Runs after the labels have their field names, since it matches the read-only field
            ' by label text.
            SetUpReadonlyField()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Shows record intGivenRowIndex in the panel and updates the "n of m" label and arrows. It
    ''' returns False for a missing table or an out-of-range index, leaving the shown record
    ''' unchanged. An empty table hides the navigation and returns True.
    ''' </summary>
    Private Function RefreshDataPointViewData(ByVal intGivenRowIndex As Integer) As Boolean
        Try
            If dtbResult Is Nothing Then Return False
            If dtbResult.Rows.Count = 0 Then
                lblShow.Visible = False
                btnOptionsBackward.Visible = False
                btnOptionsForward.Visible = False
                Return True
            End If
            ' Stepping past either end returns here, so the arrow buttons simply stop at the first
            ' and last record.
            If intGivenRowIndex >= dtbResult.Rows.Count Or intGivenRowIndex < 0 Then Return False

            If dtbResult.Rows.Count > 1 Then
                lblShow.Visible = True
                lblShow.Text = (intGivenRowIndex + 1) & " of " & (dtbResult.Rows.Count)
                ' The Tag keeps the shown record's zero-based index. The arrows, Apply, tab switch
                ' and commit all read it back. With a single record the label is hidden and those
                ' readers use index 0.
                lblShow.Tag = intGivenRowIndex
                btnOptionsBackward.Visible = True
                btnOptionsForward.Visible = True
            Else
                lblShow.Visible = False
                lblShow.Text = "1 of 1"
                btnOptionsBackward.Visible = False
                btnOptionsForward.Visible = False
            End If

            Dim drowOld As DataRow = dtbResult.Rows(intGivenRowIndex)
            Dim strFieldInTable As String = ""
            Dim intDefaultFieldListIndex As Integer
            ' Each text box is filled from the column named by its label. Hidden pairs with blank
            ' labels and fields missing from the table keep whatever text they had.
            For intDefaultFieldListIndex = 0 To pnlLabel.Controls.Count - 1
                strFieldInTable = pnlLabel.Controls(intDefaultFieldListIndex).Text.ToString
                If Len(strFieldInTable) <= 0 OrElse dtbResult.Columns.Contains(strFieldInTable) = False Then
                    Continue For
                End If
                pnlText.Controls(intDefaultFieldListIndex).Text = drowOld(strFieldInTable).ToString
            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Makes the text box for the lookup field read-only and colours it and its label red, matching
    ''' names without regard to case. For lookup field "Site", a label "SITE" is locked.
    ''' </summary>
    Private Sub SetUpReadonlyField()

        Try
            Dim intIndex As Integer
            Dim ctrTextBox As TextBox
            For intIndex = 0 To pnlLabel.Controls.Count - 1
                ctrTextBox = pnlText.Controls(intIndex)
                ' Each box is first made writable, so a box locked under an earlier layout is
                ' freed when its label now names another field.
                ctrTextBox.ReadOnly = False
                If Len(pnlLabel.Controls(intIndex).Text) <= 0 Then Continue For
                If pnlLabel.Controls(intIndex).Text.ToLower = UserSelectedFieldName.ToLower Then
                    pnlLabel.Controls(intIndex).ForeColor = Color.Red
                    ctrTextBox.ForeColor = Color.Red
                    ctrTextBox.ReadOnly = True
                End If
            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks, hides and resets the font of every control in the given panel. The Tag becomes an
    ''' empty string, which is why ClearTextBoxTag must run afterwards before edits are tracked
    ''' again.
    ''' </summary>
    Private Sub CleanLabelAndTextAndResetFont(ByVal objGivenGroupControl As Control)
        Try
            Dim intDefaultTextBoxIndex As Integer
            For intDefaultTextBoxIndex = 0 To objGivenGroupControl.Controls.Count - 1
                objGivenGroupControl.Controls(intDefaultTextBoxIndex).Text = ""
                objGivenGroupControl.Controls(intDefaultTextBoxIndex).Tag = ""
                objGivenGroupControl.Controls(intDefaultTextBoxIndex).Visible = False
                objGivenGroupControl.Controls(intDefaultTextBoxIndex).ForeColor = Color.Black
                objGivenGroupControl.Controls(intDefaultTextBoxIndex).Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Removes the run-time text boxes and labels, meaning those at index 7 and above. It walks
    ''' backwards so a removal never shifts a control it has yet to visit. Designer controls below
    ''' index 7 are kept.
    ''' </summary>
    Private Sub CleanAdditionalTextBoxAndLables()
        Try
            Dim intDefaultTextBoxIndex As Integer
            For intDefaultTextBoxIndex = pnlText.Controls.Count - 1 To intDefaultTextBoxNum Step -1
                If pnlText.Controls(intDefaultTextBoxIndex) Is Nothing Then Continue For
                If pnlText.Controls(intDefaultTextBoxIndex).GetType.FullName.ToUpper = "System.Windows.Forms.TextBox".ToUpper Then
                    pnlText.Controls.Remove(pnlText.Controls.Item(intDefaultTextBoxIndex))
                End If
            Next

            For intDefaultTextBoxIndex = pnlLabel.Controls.Count - 1 To intDefaultTextBoxNum Step -1
                If pnlLabel.Controls(intDefaultTextBoxIndex) Is Nothing Then Continue For
                If pnlLabel.Controls(intDefaultTextBoxIndex).GetType.FullName.ToUpper = "System.Windows.Forms.Label".ToUpper Then
                    pnlLabel.Controls.Remove(pnlLabel.Controls.Item(intDefaultTextBoxIndex))
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOptionsBackward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsBackward.Click
        Try
            ' Pending edits are settled first. If the user cancels the dialog the record stays
            ' where it is.
            If PreCheckWhenCruiseRecords() Then
                RefreshDataPointViewData(lblShow.Tag - 1)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOptionsForward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOptionsForward.Click
        Try
            If PreCheckWhenCruiseRecords() Then
                RefreshDataPointViewData(lblShow.Tag + 1)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Decides whether moving to another record may proceed. With no pending edits it returns True
    ''' at once. Otherwise it asks, unless asking was turned off, and either discards the change
    ''' flag or commits the current record. It returns False only on cancel or error.
    ''' </summary>
    Private Function PreCheckWhenCruiseRecords() As Boolean
        Try
            If UserMadeChanges = False Then Return True

            If blnAlwaysAsk Then
                Dim frmNewForm As New frmAskForUserOptions
                frmNewForm.UserOptionText1 = "Save the changes instantly."
                frmNewForm.UserOptionText2 = "Don't save the changes."

                frmNewForm.UserTotalOptions = 2
                frmNewForm.UserShowCheckBox = True
                frmNewForm.ShowDialog()
                If frmNewForm.UserCanceled Then Return False
                ' Option 2 only clears the flag. The next record load overwrites the text boxes,
                ' so the typed values are dropped.
                If frmNewForm.UserOptionIndex = 2 Then
                    UserMadeChanges = False
                    Return True
                End If
                ' The dialog's check box decides whether the next move asks again. Once this is
                ' False, every later move goes straight to the commit below.
                blnAlwaysAsk = frmNewForm.UserRequestAskAgain
            End If

            'Perform the save process directly.
            CommitUserChangesOnDataPointView() 'If error.  Don't update
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Swaps which grid is visible. Pending edits are settled before the toggle, so the commit
    ''' still reads from the grid the user was editing.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            If AskIfUserWantToSaveTheChangesIfAny() = False Then Exit Sub
            ' Kept in step with the visible grid: after the swap below, 1 means DataGridView1 is
            ' shown and 2 means DataGridView2.
            If intUserLastDataGridViewIndex = 1 Then
                intUserLastDataGridViewIndex = 2
            Else
                intUserLastDataGridViewIndex = 1
            End If

            RefreshAllTwoDataGridViewsWhenDatatableChanges_Wrapper(True)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With a switch request, both grids are rebuilt and their visibility is swapped. Otherwise the
    ''' grids are refreshed in place, and DataGridView2 is rebuilt only when it is the one shown.
    ''' </summary>
    Private Sub RefreshAllTwoDataGridViewsWhenDatatableChanges_Wrapper(ByVal blnUserRequestSwitch As Boolean)
        Try
            If blnUserRequestSwitch = True Then
                'Just initial the current DataGridView.
                RefreshAllTheTwoDataGridViewsBasedOnColumnsSelection(True)
            Else
                RefreshAllTheTwoDataGridViewsBasedOnColumnsSelection(DataGridView2.Visible)
            End If

            If DataGridView1.Visible Then
                If blnUserRequestSwitch Then
                    DataGridView1.Visible = False
                    DataGridView2.Visible = True
                End If
            Else
                If blnUserRequestSwitch Then
                    DataGridView1.Visible = True
                    DataGridView2.Visible = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Applies the check list selection to all views. Pending edits are saved or dropped first,
    ''' because rebuilding the panel blanks the text boxes and would lose them.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Try
            If AskIfUserWantToSaveTheChangesIfAny() = False Then Exit Sub

            RefreshAllTheTwoDataGridViewsBasedOnColumnsSelection(True)
            If RefreshDataPointViewUI() Then
                Dim intIndex As Integer = 0
                ' Keeps the same record on screen after the layout changes, falling back to the
                ' first record when the counter is hidden.
                If lblShow.Visible AndAlso IsNumeric(lblShow.Tag.ToString) Then intIndex = lblShow.Tag.ToString
                RefreshDataPointViewData(intIndex)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns False only when the user cancels or an error occurs. Answering No drops the change
    ''' flag. Answering Yes commits from the tab the edits were made on.
    ''' </summary>
    Private Function AskIfUserWantToSaveTheChangesIfAny() As Boolean
        Try
            If UserMadeChanges = False Then Return True
            Dim objResult As DialogResult
            objResult = MessageBox.Show("Do you want to save the changes you just made?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If objResult = Windows.Forms.DialogResult.Cancel Then
                Return False
            ElseIf objResult = Windows.Forms.DialogResult.No Then
                UserMadeChanges = False
                Return True
            End If

            ' This uses the tab recorded before the change, not TabControl1.SelectedIndex, because
            ' in the tab change handler the new tab is already selected when this runs.
            If intUserLastTabSelectedIndex = 0 Then
                CommitUserChangesOnDataPointView()
            End If

            If intUserLastTabSelectedIndex = 1 Then
                CommitUserChangesOnDataGridViews()
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' "N" marks a box as unedited. The key down handlers set "Y", and only boxes tagged "Y" are
    ''' written on commit.
    ''' </summary>
    Private Sub ClearTextBoxTag()
        Try
            Dim intIndex As Integer
            Dim ctrTextBox As TextBox
            For intIndex = 0 To pnlText.Controls.Count - 1
                If TypeOf pnlText.Controls(intIndex) Is TextBox Then
                    ctrTextBox = pnlText.Controls(intIndex)
                    ctrTextBox.Tag = "N"
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the edited text boxes into the shown record, or into a new record when the query
    ''' returned nothing, then sends the table to the database. On an error the message is shown and
    ''' the tags and change flag stay set, so the edits remain pending.
    ''' </summary>
    Private Sub CommitUserChangesOnDataPointView()
        Try
            Dim drowMain As DataRow, ctrTextBox As TextBox, intIndex, intVisibleRecordIndex As Integer

            intVisibleRecordIndex = 0
            ' Uses the record index stored by RefreshDataPointViewData. When the counter is
            ' hidden, as with a single record, index 0 is used.
            If lblShow.Visible AndAlso IsNumeric(lblShow.Tag.ToString) Then intVisibleRecordIndex = lblShow.Tag.ToString

            If dtbResult.Rows.Count = 0 Then
                drowMain = dtbResult.NewRow
            Else
                drowMain = dtbResult.Rows(intVisibleRecordIndex)
            End If
            For intIndex = 0 To pnlText.Controls.Count - 1
                If TypeOf pnlText.Controls(intIndex) Is TextBox Then
                    ctrTextBox = pnlText.Controls(intIndex)
                    ' Only boxes typed in since the last reset are written, so untouched fields
                    ' keep their database values.
                    If ctrTextBox.Tag = "Y" Then
                        If Len(ctrTextBox.Text) = 0 Then
                            ' An emptied box stores DBNull rather than an empty string.
                            drowMain.Item(pnlLabel.Controls(intIndex).Text) = DBNull.Value
                        Else
                            drowMain.Item(pnlLabel.Controls(intIndex).Text) = ctrTextBox.Text
                        End If
                    End If
                End If
            Next

            If drowMain.RowState = DataRowState.Detached Then
                ' A new record takes the looked-up location as its key, whose box is read only.
                drowMain.Item(UserSelectedFieldName) = aQueryParameterValues(0)
                dtbResult.Rows.Add(drowMain)
            End If
            ' The adapter writes every added or modified row in the table, including changes
            ' already made through DataGridView1's binding.
            adpCurrentQueryResult.Update(dstShowResult, "CurrentQueryResult")
            ClearTextBoxTag()
            UserMadeChanges = False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the grid the user last edited back into dtbResult, then writes the table through the
    ''' adapter. With an index other than 1 or 2 nothing is copied, but the table is still sent.
    ''' </summary>
    Private Sub CommitUserChangesOnDataGridViews()
        Try
            If intUserLastDataGridViewIndex = 1 Then
                ReflectChangesOnDataGridView1BackToDataTable()
            ElseIf intUserLastDataGridViewIndex = 2 Then
                ReflectChangesOnDataGridView2BackToDataTable()
            End If

            adpCurrentQueryResult.Update(dstShowResult, "CurrentQueryResult")
            UserMadeChanges = False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Only the check boxes change here. The views follow them when Apply, Refresh or a tab switch
    ''' rebuilds from the check list.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim intFieldIndex As Integer = 0
        Try
            'Make all CheckedListBox selected
            For intFieldIndex = 0 To chklstFields.Items.Count - 1
                chklstFields.SetItemChecked(intFieldIndex, True)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        Dim intFieldIndex As Integer = 0
        Dim intCount As Integer
        Try
            intCount = chklstFields.Items.Count - 1
            For intFieldIndex = 0 To intCount
                chklstFields.SetItemChecked(intFieldIndex, False)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Flips each item. An indeterminate item counts as unchecked and becomes checked.
    ''' </summary>
    Private Sub btnSelectInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click
        Dim intFieldIndex As Integer = 0
        Dim intCount As Integer
        Try
            intCount = chklstFields.Items.Count - 1
            For intFieldIndex = 0 To intCount
                If chklstFields.GetItemCheckState(intFieldIndex) = CheckState.Checked Then
                    chklstFields.SetItemChecked(intFieldIndex, False)
                Else
                    chklstFields.SetItemChecked(intFieldIndex, True)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps a path that names an existing file. Otherwise it builds the default. For table "T" and
    ''' field "F" that is DirectoryOfMetaUI\PopUpFieldsSelector_T_F.xml, the same file
    ''' ShowCurrentQueryResult loads on the next opening.
    ''' </summary>
    Private Sub SetupTheDefaultFieldsSelectorTemplatePath()
        Try
            If Len(UserFieldSelectorTemplatePath) = 0 OrElse Not (System.IO.File.Exists(UserFieldSelectorTemplatePath)) Then
                Dim strFieldsSelectorTemplateFileName As String = "PopUpFieldsSelector_" & UserSelectedTableName & "_" & UserSelectedFieldName
                UserFieldSelectorTemplatePath = MyProject.DirectoryOfMetaUI & "\" & strFieldsSelectorTemplateFileName & ".xml"
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Yes saves to the default template for this table and field, No asks for a new file, and
    ''' Cancel stops. The chosen path then becomes the current template path.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim objResult As DialogResult
            objResult = MessageBox.Show("Do you want to save the changes to the default Data Point View Fields Selection template?" & vbCrLf & "It will be used as the default setup for all future actions." & vbCrLf & vbCrLf & "Click YES to proceed; " & vbCrLf & "Click NO to save it as a new template; " & vbCrLf & "Click CANCEL to quit.", "Fields Selector", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If objResult = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            ElseIf objResult = Windows.Forms.DialogResult.Yes Then
                SetupTheDefaultFieldsSelectorTemplatePath()
            Else
                With SaveFileDialog1
                    .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                    .Title = "Save the current Fields Selection as a template file"
                    .Filter = "Fields Selection Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With

                If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                UserFieldSelectorTemplatePath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            End If


            aFieldList.Clear()
            Dim intFieldIndex As Integer
            Dim objTableField As clsTableField
            For intFieldIndex = 0 To chklstFields.Items.Count - 1
                objTableField = New clsTableField
                objTableField = chklstFields.Items(intFieldIndex)
                ' A CheckState converts to Boolean as nonzero is True, so Checked and
                ' Indeterminate save as selected and only Unchecked saves as not selected.
                objTableField.FieldSelected = chklstFields.GetItemCheckState(intFieldIndex)
                aFieldList.Add(objTableField)
            Next

            SaveFieldsSelector(aFieldList, True, UserFieldSelectorTemplatePath)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Open a user field selection template"
                .Filter = "Template File (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The template path is replaced only when the load reports success, so a failed
                ' load keeps the previous path.
                If LoadFieldsSelectorTemplate(OpenFileDialog1.FileName, aFieldList, False, True) Then
                    UserFieldSelectorTemplatePath = OpenFileDialog1.FileName
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "Error Process"

    'Show the last message.
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        ' The back and next panels step through the message ring. The front panel opens the folder
        ' of the current template file. Any error here is swallowed.
        Try
            If e.StatusBarPanel Is stpBack Then ShowLastMessage()
            If e.StatusBarPanel Is stpNext Then ShowNextMessage()
            If e.StatusBarPanel Is stpEnd Then
                'Do nothing
            ElseIf e.StatusBarPanel Is stpMessage Then
                'Do nothing
            ElseIf e.StatusBarPanel Is stpFront Then
                If Len(UserFieldSelectorTemplatePath) > 0 Then
                    ' Starting a process on a directory path lets the shell open that folder.
                    System.Diagnostics.Process.Start(System.IO.Path.GetDirectoryName(UserFieldSelectorTemplatePath))
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes a message into the next ring slot, shows it and makes it the current message. Errors
    ''' get a running number, so the third error reads "Error (3): ...".
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Wraps only after slot 19 is written. Then intAllMsgCount is 20, (20 Mod 19) - 1 = 0,
            ' and writing starts again at slot 0.
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If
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
    ''' Steps one slot back, wrapping from 0 to 19. It moves only if that slot holds a message, so
    ''' before the ring has filled the first message stays shown.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intMsgNewIndex As Integer
        intMsgNewIndex = intMsgIndex
        If intMsgNewIndex = 0 Then
            intMsgNewIndex = UBound(strAllMsgs)
        Else
            intMsgNewIndex = intMsgNewIndex - 1
        End If
        If Not strAllMsgs(intMsgNewIndex) Is Nothing AndAlso Len(strAllMsgs(intMsgNewIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intMsgNewIndex)
            intMsgIndex = intMsgNewIndex
        End If
    End Sub

    ''' <summary>
    ''' Steps one slot forward, wrapping from 19 to 0. As with going back, an empty slot stops the
    ''' move.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intMsgNewIndex As Integer
        intMsgNewIndex = intMsgIndex
        If intMsgNewIndex = UBound(strAllMsgs) Then
            intMsgNewIndex = 0
        Else
            intMsgNewIndex = intMsgNewIndex + 1
        End If
        If Not strAllMsgs(intMsgNewIndex) Is Nothing AndAlso Len(strAllMsgs(intMsgNewIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intMsgNewIndex)
            intMsgIndex = intMsgNewIndex
        End If
    End Sub

#End Region

#Region "DataGridView Fucntions"

    Private Sub lnkSelectedItem_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectedItem.LinkClicked
        Try
            ' The combo box stays disabled after each switch, and this link is the only way to
            ' enable it again.
            If cboAllItems.Enabled = False Then cboAllItems.Enabled = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboAllItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAllItems.SelectedIndexChanged
        Try
            ' Ignores selection changes made while the form fills or rebuilds the list.
            If blnStartReact = False Then Exit Sub
            If cboAllItems.SelectedIndex = -1 OrElse
                    cboAllItems.Items.Count = 0 Then
                Exit Sub
            End If
            Dim objLocationItem As New clsLocation
            objLocationItem = cboAllItems.Items(cboAllItems.SelectedIndex)
            ' Pending edits belong to the current location, so they are settled before its records
            ' are replaced. Cancelling keeps the old records, although the new combo box entry
            ' stays selected.
            If AskIfUserWantToSaveTheChangesIfAny() = False Then Exit Sub
            RefreshEverything(objLocationItem)

            'Change back to lable.
            cboAllItems.Enabled = False

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'sender is one of the first seven text boxes
    Private Sub AllTextBoxFirst7_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt01.KeyDown, txt07.KeyDown, txt06.KeyDown, txt05.KeyDown, txt04.KeyDown, txt03.KeyDown, txt02.KeyDown
        Try
            If blnStartReact = False Then Exit Sub

            ' Any key down marks the box, even one that leaves its text unchanged, so that box is
            ' written on the next commit.
            sender.tag = "Y"
            UserMadeChanges = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AllTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Try
            If blnStartReact = False Then Exit Sub

            ' Same tracking as the designer boxes, for the text boxes created at run time.
            sender.tag = "Y"
            UserMadeChanges = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Settles pending edits for the tab being left, then refreshes the views on the tab now shown,
    ''' and records it as the last tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Try

            If blnStartReact = False Then Exit Sub
            If AskIfUserWantToSaveTheChangesIfAny() = False Then
                ' Turning blnStartReact off stops the change back to the old tab from re-entering
                ' this handler and asking again.
                blnStartReact = False
                TabControl1.SelectedIndex = intUserLastTabSelectedIndex 'cancel selection the new page.
                blnStartReact = True
                Exit Sub
            End If

            If TabControl1.SelectedIndex = 0 Then
                If RefreshDataPointViewUI() Then
                    Dim intIndex As Integer = 0
                    If lblShow.Visible AndAlso IsNumeric(lblShow.Tag.ToString) Then intIndex = lblShow.Tag.ToString
                    RefreshDataPointViewData(intIndex)
                End If
            ElseIf TabControl1.SelectedIndex = 1 Then
                ' Passing False refreshes the grids in place without swapping which one is
                ' visible.
                RefreshAllTwoDataGridViewsWhenDatatableChanges_Wrapper(False)
            End If

            ' Recorded only after a successful switch, so a cancelled switch keeps the old tab as
            ' the source of the next commit.
            intUserLastTabSelectedIndex = TabControl1.SelectedIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    'Make every DataGridViews linked to a hidden DataTable.  In this case, even if a field changed without perform "updating, that change can be tracked by the Datatable"
    Private Sub AllDataGridViews_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged, DataGridView2.CellValueChanged
        Try
            If blnStartReact = False Then Exit Sub
            ' Only the flag is set here. The values are already in the grid, and DataGridView1's
            ' binding also puts them in dtbResult.
            UserMadeChanges = True
        Catch ex As Exception
            'Do nothing.
        End Try
    End Sub


#End Region

End Class
End Namespace
