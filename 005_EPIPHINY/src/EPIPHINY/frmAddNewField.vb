' Lets the user add a calculated text column to the report table named in ReportTableName, in the
' OLE DB database chosen in MyProject. On load, RefreshWhenTableChanged opens the table, reads its
' column names into lstAllFields and a backup ArrayList, and creates the connection that btnOK
' later reuses. The user builds an expression by double-click, the Add button, or dragging fields
' into txtNewFieldCalculation. OK cleans the name, runs ALTER TABLE and then UPDATE, and drops the
' column again if the update fails. The caller reads UserAskCancel and AddFieldSuccess after the
' form closes.
Option Explicit On 

Imports EltaTix
Namespace EPIPHINY
Public Class frmAddNewField
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Set True on load and cleared only after a successful OK, so every other way of closing
    ''' (Cancel, the window box, a failed load) reports a cancel.
    ''' </summary>
    Dim m_blnUserAskCancel As Boolean
    ''' <summary>
    ''' Becomes True only after both the ALTER and the UPDATE statements have run; the Closing
    ''' handler forces it back to False when the close counts as a cancel.
    ''' </summary>
    Dim m_blnSuccess As Boolean
    Dim m_strTableName As String
    Dim m_objCurrentEpiDB As clsEpiphinyDataset = New clsEpiphinyDataset

    Dim strConnection_localPublic As String
    ''' <summary>
    ''' Full list of field items read from the table, kept so btnRefresh can restore lstAllFields
    ''' after AddNewFieldFromList has removed items from it.
    ''' </summary>
    Dim aAllFieldsFromDB As ArrayList = New ArrayList
    ''' <summary>
    ''' Created in RefreshWhenTableChanged and left closed there; btnOK opens it again, so btnOK
    ''' depends on a successful load having built it.
    ''' </summary>
    Dim cnnCurrentDb As OleDb.OleDbConnection
    Dim cmdCurrentDb As OleDb.OleDbCommand = New OleDb.OleDbCommand
    Dim adpCurrentDb As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Holds the one-row "TableHeadersOnly" table that is used only for its column schema.
    ''' </summary>
    Dim dstCurrentTable As DataSet = New DataSet
    Dim blnReact As Boolean

    Public Property UserAskCancel() As Boolean
        Get
            Return Me.m_blnUserAskCancel
        End Get
        Set(ByVal Value As Boolean)
            Me.m_blnUserAskCancel = Value
        End Set
    End Property
    Public Property AddFieldSuccess() As Boolean
        Get
            Return Me.m_blnSuccess
        End Get
        Set(ByVal Value As Boolean)
            Me.m_blnSuccess = Value
        End Set
    End Property
    Public Property ReportTableName() As String
        Get
            Return m_strTableName
        End Get
        Set(ByVal Value As String)
            m_strTableName = Value
        End Set
    End Property
    Public Property SelectedDataset() As clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal Value As clsEpiphinyDataset)
            m_objCurrentEpiDB = Value
        End Set
    End Property
    Private Sub frmAddNewField_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' UserAskCancel is set True before any early Close below, so a caller sees a cancel
            ' when the table name is empty or the table cannot be read.
            Me.AddFieldSuccess = False
            Me.UserAskCancel = True

            'make sure the table exists, then fill up with the table structure
            If Len(Me.ReportTableName) = 0 Then
                Me.Close()
                Exit Sub
            End If

            ' Builds cnnCurrentDb and the field list; if the database file is missing or the query
            ' fails, the form closes without showing.
            If Not Me.RefreshWhenTableChanged Then
                Me.Close()
                Exit Sub
            End If

            ' When ConnectionTypeIndex is -1, the dataset is filled from MyProject before its name
            ' and connection string are read.
            If SelectedDataset.ConnectionTypeIndex = -1 Then
                InitializeEpiDatasetByEpiProject(SelectedDataset, MyProject)
            End If
            SelectedDataset.EpiDatasetName = Me.Text

            strConnection_localPublic = SelectedDataset.ConnectionString

            StatusBarPanel1.Text = ""
            StatusBarPanel2.Text = ""
            ' Hosts the progress bar inside the status bar; StatusBar1_DrawItem sizes it to
            ' StatusBarPanel2 whenever that panel is owner-drawn.
            StatusBar1.Controls.Add(ProgressBar1)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub frmAddNewField_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        If Me.UserAskCancel Then
            Me.AddFieldSuccess = False
            Exit Sub
        End If

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.UserAskCancel = True
        Me.Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Both boxes must hold text; the expression is never parsed here, so syntax errors surface
        ' only when the UPDATE runs.
        If Len(txtNewFieldName.Text) = 0 Or Len(txtNewFieldCalculation.Text) = 0 Then
            MessageBox.Show("The setup is not complete.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        'need to remove spaces for new name first
        Dim strNewFieldName As String = txtNewFieldName.Text
        ' Characters that would break the bracketed SQL name become underscores, e.g. "net
        ' sales+tax" becomes "net_sales_tax"; the cleaned name is written back so the user and
        ' lblShowFieldName see it.
        strNewFieldName = strNewFieldName.Replace(" ", "_")
        strNewFieldName = strNewFieldName.Replace("+", "_")
        strNewFieldName = strNewFieldName.Replace("-", "_")
        strNewFieldName = strNewFieldName.Replace("*", "_")
        strNewFieldName = strNewFieldName.Replace("/", "_")
        strNewFieldName = strNewFieldName.Replace("?", "_")
        strNewFieldName = strNewFieldName.Replace("&", "_")
        strNewFieldName = strNewFieldName.Replace("[", "_")
        strNewFieldName = strNewFieldName.Replace("]", "_")

        txtNewFieldName.Text = strNewFieldName

        'then expression mark is replaced by the single quote '
        Dim strNewFieldCalculation As String

        strNewFieldCalculation = txtNewFieldCalculation.Text
        ' Double quotes become single quotes so text literals suit the SQL string, e.g. "abc"
        ' becomes 'abc'.
        strNewFieldCalculation = strNewFieldCalculation.Replace("""", "'")

        ' Rejects an expression that is just the new name itself, compared without case, e.g. name
        ' "Total" with calculation "total".
        If strNewFieldName.ToUpper = strNewFieldCalculation.ToUpper Then
            MessageBox.Show("The new field definition is invalid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        '-----------------------------------------------------------

        Dim strSQL As String
        Dim blnColumnAdded As Boolean = False

        Try
            Me.Cursor = Cursors.WaitCursor
            StatusBarPanel1.Style = StatusBarPanelStyle.Text
            StatusBarPanel1.Text = "Progress"
            StatusBarPanel2.Text = ""
            StatusBarPanel2.Style = StatusBarPanelStyle.OwnerDraw
            StatusBar1.Refresh()

            ProgressBar1.Minimum = 0
            ' Each Value assignment followed by PerformStep adds one, so the bar shows 2, then 3,
            ' then stays at 3 because PerformStep cannot pass Maximum.
            ProgressBar1.Maximum = 3
            ProgressBar1.Step = 1
            ProgressBar1.Visible = True
            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()

            'we add a field
            strSQL = "ALTER TABLE [" & ReportTableName & "] ADD COLUMN [" & strNewFieldName & "] TEXT(255)"

            cnnCurrentDb.Open()
            cmdCurrentDb.Connection = cnnCurrentDb
            cmdCurrentDb.CommandText = strSQL
            cmdCurrentDb.ExecuteNonQuery()
            ' Recorded so the Catch block knows whether there is a column to drop.
            blnColumnAdded = True

            ProgressBar1.Value = 2
            ProgressBar1.PerformStep()

            'we update this field
            strSQL = "UPDATE [" & ReportTableName & "] SET [" & ReportTableName & "].[" & strNewFieldName & "] = " & strNewFieldCalculation
            cmdCurrentDb.CommandText = strSQL
            cmdCurrentDb.ExecuteNonQuery()

            ProgressBar1.Value = 3
            ProgressBar1.PerformStep()
            cnnCurrentDb.Close()

            ' Success is marked only after both statements and the close have finished without an
            ' exception.
            AddFieldSuccess = True

        Catch Ex As Exception
            AddFieldSuccess = False

            MessageBox.Show("Could not add new field." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Try
                ' Undoes the ALTER when the UPDATE fails, so the table is left without the
                ' half-made column; any error during this cleanup is swallowed so the first
                ' error's message stands.
                If blnColumnAdded Then
                    cmdCurrentDb.CommandText = "ALTER TABLE [" & ReportTableName & "] DROP COLUMN [" & _
                    strNewFieldName & "]"
                    cmdCurrentDb.ExecuteNonQuery()
                End If
                cnnCurrentDb.Close()
            Catch Ex2 As Exception

            End Try
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            ' Leaves before UserAskCancel is cleared, so the form stays open and the user can edit
            ' the inputs and press OK again.
            Exit Sub
        Finally
            StatusBarPanel2.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
        End Try

        ' Reached only on success; clearing the flag keeps the Closing handler from resetting
        ' AddFieldSuccess.
        Me.UserAskCancel = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns False when the selected database file does not exist or the table cannot be read,
    ''' and shows the error message in the second case.
    ''' </summary>
    Private Function RefreshWhenTableChanged() As Boolean
        If Not IO.File.Exists(MyProject.ProjectCurrentSelectedDB) Then
            Return False
        End If

        ' Points the shared connection-string builder at the selected database file before reading
        ' its ConnectionString.
        g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
        Dim strConnectionString As String
        strConnectionString = g_objConnString.ConnectionString
        cnnCurrentDb = New OleDb.OleDbConnection(strConnectionString)
        Dim strSQL As String = "SELECT * FROM [" & ReportTableName & "]"
        Try
            adpCurrentDb.SelectCommand = New OleDb.OleDbCommand(strSQL, cnnCurrentDb)
            dstCurrentTable.Clear()
            ' A start record of 0 and a maximum of 1 fetch at most one row; the column schema
            ' still arrives even when the table is empty.
            adpCurrentDb.Fill(dstCurrentTable, 0, 1, "TableHeadersOnly")

            aAllFieldsFromDB.Clear()
            Me.lstAllFields.Items.Clear()
            Dim Count As Integer
            Dim strFieldName As String
            Dim strFieldType As String
            Dim objListItem As clsValidValueList
            ' Each column becomes a clsValidValueList item carrying its position as text, and the
            ' same object is added to both the list box and the backup list.
            For Count = 0 To dstCurrentTable.Tables("TableHeadersOnly").Columns.Count - 1
                strFieldName = dstCurrentTable.Tables("TableHeadersOnly").Columns(Count).ColumnName.ToString
                strFieldType = dstCurrentTable.Tables("TableHeadersOnly").Columns(Count).DataType.ToString
                objListItem = New clsValidValueList("FieldsSetup", strFieldName, "AllFields", CStr(Count), ReportTableName, True)
                Me.lstAllFields.Items.Add(objListItem)
                aAllFieldsFromDB.Add(objListItem)
            Next

            ' Fill opens and closes a closed connection itself; this Close leaves it shut for
            ' btnOK, which opens it again.
            cnnCurrentDb.Close()

            Return True

        Catch Ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function
    Private Sub lstAllFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFields.DoubleClick
        ' Guards against having no selection, because AddNewFieldFromList indexes Items with
        ' SelectedIndex.
        If Me.lstAllFields.SelectedIndex = -1 Or Me.lstAllFields.Items.Count = 0 Then
            Exit Sub
        End If
        AddNewFieldFromList()

    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Me.lstAllFields.SelectedIndex = -1 Or Me.lstAllFields.Items.Count = 0 Then
            Exit Sub
        End If
        AddNewFieldFromList()
    End Sub
    ''' <summary>
    ''' Appends the selected field in brackets, separated by a space, then removes it from the list
    ''' so each field is offered once until Refresh. With three items, taking index 2 selects the
    ''' new last item (index 1); taking index 0 keeps index 0, which is now the former second item;
    ''' emptying the list leaves index -1.
    ''' </summary>
    Private Function AddNewFieldFromList() As Boolean
        Dim Index As Integer
        Dim strSelectedField As String
        strSelectedField = "[" & lstAllFields.Items(lstAllFields.SelectedIndex).FieldName.ToString & "]"

        If Len(txtNewFieldCalculation.Text) = 0 Then
            txtNewFieldCalculation.Text = strSelectedField
        Else
            txtNewFieldCalculation.Text = txtNewFieldCalculation.Text & " " & strSelectedField
        End If

        Index = lstAllFields.SelectedIndex
        If Index = lstAllFields.Items.Count - 1 Then
            lstAllFields.Items.RemoveAt(Index)
            lstAllFields.SelectedIndex = lstAllFields.Items.Count - 1
        Else
            lstAllFields.Items.RemoveAt(Index)
            lstAllFields.SelectedIndex = Index
        End If

        Exit Function


    End Function
    ''' <summary>
    ''' Clears both text boxes and refills the list from aAllFieldsFromDB, without querying the
    ''' database again.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Me.txtNewFieldName.Text = ""
        Me.txtNewFieldCalculation.Text = ""
        Me.lstAllFields.Items.Clear()

        Dim Index As Integer
        For Index = 0 To aAllFieldsFromDB.Count - 1
            lstAllFields.Items.Add(aAllFieldsFromDB.Item(Index))
        Next


    End Sub
    Private Sub txtNewFieldName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNewFieldName.TextChanged

        ' Previews the assignment, e.g. typing Total shows "[Total] = " above the calculation box.
        If Len(txtNewFieldName.Text) = 0 Then
            Me.lblShowFieldName.Text = "Field under editing"
        Else
            Me.lblShowFieldName.Text = "[" & txtNewFieldName.Text & "] = "
        End If
    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            ' Both file dialogs start in g_objAiFolder.SelectFolder and filter for XML first.
            With Me.OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open the Adding New Field template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If Me.OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim strFileName As String = System.IO.Path.GetFullPath(Me.OpenFileDialog1.FileName)
                ' Resets the working directory after the dialog returns, then stops if the
                ' resolved path does not exist.
                ResetCurrentDirectory_AfterFileReturned(Me.OpenFileDialog1.FileName, False)

                If Not IO.File.Exists(strFileName) Then Exit Sub
            End If

        Catch Ex As Exception
            MessageBox.Show("Could not open the file" & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        With Me.SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the Adding New Field Template As"
            .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = ""
        End With
        Try
            If Me.SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim strFileName As String = System.IO.Path.GetFullPath(Me.SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(Me.SaveFileDialog1.FileName, False)

            End If
        Catch Ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' Only StatusBarPanel2 is owner-drawn, and only while OK runs, so the progress bar follows
        ' that panel's bounds during the work.
        If sbdevent.Panel Is StatusBarPanel2 Then
            Dim r As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r
        End If
    End Sub

    Private Sub lstAllFields_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllFields.MouseDown
        If Me.lstAllFields.SelectedIndex = -1 Then Exit Sub

        ' The second press of a double-click starts no drag, so the DoubleClick handler can add
        ' the field instead.
        If e.Clicks = 2 Then Exit Sub


        Dim strSelected As String = lstAllFields.Items(Me.lstAllFields.SelectedIndex).ToString
        ' Drags the item's ToString text; the drop target wraps that text in brackets.
        lstAllFields.DoDragDrop(strSelected, DragDropEffects.Move)

    End Sub

    Private Sub txtNewFieldCalculation_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNewFieldCalculation.DragEnter
        ' Only a drag that carries text is accepted; the drop reads its text form.
        If e.Data.GetDataPresent(DataFormats.Text) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Appends the dropped text in brackets, as AddNewFieldFromList does, but leaves the item in
    ''' lstAllFields.
    ''' </summary>
    Private Sub txtNewFieldCalculation_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtNewFieldCalculation.DragDrop
        If Len(txtNewFieldCalculation.Text) = 0 Then
            txtNewFieldCalculation.Text = "[" & e.Data.GetData(DataFormats.Text).ToString & "]"
        Else
            txtNewFieldCalculation.Text = txtNewFieldCalculation.Text & " [" & e.Data.GetData(DataFormats.Text).ToString & "]"
        End If
    End Sub
End Class
End Namespace
