Option Compare Text

Imports System.ComponentModel
Imports System.Data.OleDb

''' <summary>
''' Wizard step 0: lists the tables of the original database, previews the selected one, lets the
''' user add a calculated field, and on Next copies the table into the working database. It reports
''' the user's choice through UserNextAction.
''' </summary>
Public Class frmOpenTableSelectFields
#Region "   Public variable"

    Public blnRefreshNow As Boolean
#End Region

#Region "   Private variables"
    Private m_strSQL As String
    Private m_strNextAction As String '-- tell this dialog want to close or move to next step
    Private m_intInitialIndex As Integer

    Private cnnDb As OleDbConnection
    Private dstShowResult As New DataSet
    Private adpCurrentTable As New OleDbDataAdapter
#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region "   Properties"
    Public Property SQL_Statement() As String
        Get
            Return m_strSQL
        End Get
        Set(ByVal Value As String)
            m_strSQL = Value
        End Set
    End Property

    ''' <summary>
    ''' The chosen table is the wizard's g_strDbTableNameOriginal.
    ''' </summary>
    Public Property SelectedTableName() As String
        Get
            Return g_strDbTableNameOriginal
        End Get
        Set(ByVal Value As String)
            g_strDbTableNameOriginal = Value
        End Set
    End Property

    '-------Set or get the next action the user chose
    Public Property UserNextAction() As String
        Get
            Return m_strNextAction
        End Get
        Set(ByVal Value As String)
            m_strNextAction = Value
        End Set
    End Property

    ''' <summary>
    ''' The list entry selected when the form opens, unless the preset table name is listed.
    ''' </summary>
    Public Property InitialIndex() As Integer
        Get
            Return m_intInitialIndex
        End Get
        Set(ByVal Value As Integer)
            m_intInitialIndex = Value
        End Set
    End Property
#End Region

#Region "   Callback"
    ' Generate SQL statement in order to supply to datagrid which are used to preview the selected table
    Private Sub lstLinkTables_SelectedIndexChanged(ByVal sender As Object, _
                                                    ByVal e As EventArgs) Handles lstLinkTables.SelectedIndexChanged
        Try
            ' Load sets this flag to False while it fills the list, so inserting items does not
            ' start a preview query for each one.
            If blnRefreshNow = False Then Exit Sub
            If lstLinkTables.SelectedIndex = -1 OrElse lstLinkTables.Items.Count = 0 Then Exit Sub
            ' Closing bracket characters are doubled so the name stays inside one bracketed
            ' identifier; for example a]b becomes [a]]b].
            SQL_Statement = "Select * from [" & CStr(lstLinkTables.SelectedItem).Replace("]", "]]") & "]"
            If FillOutDatagrid() = False Then
                Exit Sub
            End If
            lblSelected.Text = "Selected table: " & lstLinkTables.SelectedItem
            SelectedTableName = lstLinkTables.SelectedItem
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmOpenTableSelectFields_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            ' The prompt appears only when tables were listed but none was chosen. Under Option
            ' Compare Text, an unset name equals "".
            If SelectedTableName = "" And lstLinkTables.Items.Count > 0 Then
                Dim result As DialogResult = MessageBox.Show("Do you want to quit without pick up the table?", EPI_ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = System.Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmOpenTableSelectFields_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            ' Any way of leaving the form other than Next ends the wizard.
            UserNextAction = "CloseAll"

            ' When open, the listbox is cleared; the grid shows an empty table until one is picked
            ' (Mono's DataGrid ends the edit of its source when it loses the focus, and fails with none)
            lstLinkTables.Items.Clear()
            DataGrid1.DataSource = New DataTable

            ' We don't refresh data in the list box right now
            blnRefreshNow = False

            ' A table name preset by the host or an autopilot schedule is selected if listed.
            Dim strPresetTable As String = SelectedTableName
            SelectedTableName = ""

            Dim strPath As String

            ' An unset or empty path closes the dialog at once with no selection. The list is
            ' empty, so Closing does not prompt.
            If Len(g_strOriginalDbPath) = 0 Then
                Me.Close()
                Exit Sub
            End If

            strPath = g_strOriginalDbPath

            ' Build the connection string
            g_objDbConnString.ConnectionFilePath = strPath
            Dim strConnect As String

            ' set the new connection string
            strConnect = g_objDbConnString.ConnectionString

            ' Build connection object for reading
            Dim cnnReflect As OleDbConnection = _
                New OleDbConnection(strConnect)
            cnnReflect.Open()

            ' Get user tables
            Dim dbTableInfo As DataTable = _
                cnnReflect.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                New Object() {Nothing, Nothing, _
                    Nothing, "TABLE"})
            Dim nLoop As Integer
            Dim x As Integer

            Dim strTableName As String
            ' Only the "TABLE" type is requested, so views and system tables are not listed.
            For nLoop = 0 To dbTableInfo.Rows.Count - 1
                ' Add the table names to the linked table list; tWell and tSampleLocation go to the top
                strTableName = dbTableInfo.Rows(nLoop)("TABLE_NAME").ToString
                ' The comparison ignores case. If both tables exist, the one read later ends up
                ' first.
                If strTableName.ToUpper = "tWell".ToUpper Or strTableName.ToUpper = "tSampleLocation".ToUpper Then
                    x = 0
                Else
                    x = nLoop
                End If
                ' Before each insert the list holds nLoop items, so index nLoop appends. Index 0
                ' moves the item to the top, so rows A, tWell, B give tWell, A, B.
                lstLinkTables.Items.Insert(x, dbTableInfo.Rows(nLoop)("TABLE_NAME").ToString)

            Next
            ' From now on, data is refreshed when the selection in the list box changes
            blnRefreshNow = True
            cnnReflect.Close()

            If Len(strPresetTable) <> 0 AndAlso lstLinkTables.Items.Contains(strPresetTable) Then
                lstLinkTables.SelectedItem = strPresetTable
            ElseIf InitialIndex >= 0 AndAlso InitialIndex < lstLinkTables.Items.Count Then
                lstLinkTables.SelectedIndex = InitialIndex
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Callers check this value: "CloseAll" here, "Next" in GotoNextStep.
        UserNextAction = "CloseAll"
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            If lstLinkTables.SelectedIndex = -1 Then MessageBox.Show("Please select a table", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
            If MakeANewCopy() = True Then
                GotoNextStep()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstLinkTables_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstLinkTables.DoubleClick
        If lstLinkTables.SelectedIndex = -1 Then Exit Sub
        btnNext_Click(sender, e)
    End Sub

    ''' <summary>
    ''' A click below the last item selects the last item. Changing SelectedIndex raises
    ''' SelectedIndexChanged, which refreshes the preview. The sender is late-bound, and any error
    ''' is ignored.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, _
 ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstLinkTables.MouseDown
        Try
            sender.Focus()
            ' click on an item that's in the list
            sender.SelectedIndex = sender.IndexFromPoint(New Drawing.Point(e.X, e.Y))
            ' deselect if pointer is in blank space
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then sender.SelectedIndex = sender.Items.Count - 1
        Catch ex As Exception
        End Try

    End Sub

    Private Sub btnAddFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFields.Click
        Try
            If lstLinkTables.SelectedIndex = -1 Then MessageBox.Show("Please select a table", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
            Dim FormAddNewField As New frmAddNewField
            FormAddNewField.ShowDialog()
            ' The grid is reloaded only when a field was actually added.
            If FormAddNewField.AddFieldSuccess = True Then
                FillOutDatagrid()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "   Functions"
    ''' <summary>
    ''' Loads up to 1000 rows of SQL_Statement into the grid. Returns False after showing the error,
    ''' and the previous selection is kept.
    ''' </summary>
    Private Function FillOutDatagrid() As Boolean
        ' Build the connection string
        g_objDbConnString.ConnectionFilePath = g_strOriginalDbPath
        Dim strConnect As String
        ' set the new connection string
        strConnect = g_objDbConnString.ConnectionString
        cnnDb = New OleDbConnection(strConnect)
        Dim cmdBuilder As New OleDbCommandBuilder()

        Try
            cnnDb.Open()
            ' Setup command to retrive data from the DB
            adpCurrentTable.SelectCommand = New OleDbCommand(SQL_Statement, cnnDb)

            ' setup the cmd builder to generate update and insert (and delete) statements 
            'automatically based on the select command above
            cmdBuilder = New OleDbCommandBuilder(adpCurrentTable)

            ' Tables are cleared as well as rows so the next table's columns replace the previous
            ' ones under the same "CurrentTable" name, and a newly added field shows up.
            dstShowResult.Clear()
            dstShowResult.Tables.Clear()

            'Fill only the initial 1,000 rows
            adpCurrentTable.Fill(dstShowResult, 0, 1000, "CurrentTable")

            ' Set datagrid
            Dim dvTable As DataView
            dvTable = dstShowResult.Tables("CurrentTable").DefaultView

            ' Fill is capped at 1000 rows. A table with exactly 1000 rows also shows the
            ' partial-data message.
            If dstShowResult.Tables("CurrentTable").Rows.Count > 999 Then
                StatusBarPanel2.Text = "It only shows partial of the real data to speed up the loading process."
            Else
                StatusBarPanel2.Text = "Showing data of table: " & lstLinkTables.SelectedItem
            End If

            DataGrid1.DataSource = dvTable

            DataGrid1.AlternatingBackColor = Drawing.Color.LightGray

            cnnDb.Close()
            Return True
        Catch ex As Exception
            cnnDb.Close()
            MessageBox.Show(Err.Description & vbCrLf & SQL_Statement, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Replaces the working database with a fresh copy of the empty template and copies the
    ''' selected table of the original database into it under the same name.
    ''' </summary>
    Private Function MakeANewCopy() As Boolean
        SelectedTableName = lstLinkTables.SelectedItem
        If MakeCopyFromLatestTemplate_DummyMDB() = False Then Return False
        Dim strSQL As String = "SELECT * INTO [" & SelectedTableName.Replace("]", "]]") & "] FROM [" & g_strOriginalDbPath & "].[" & SelectedTableName.Replace("]", "]]") & "]"
        If RunQueryWithoutWarning(strSQL, g_strCurrentWorkingDBPath) = False OrElse TableExists(g_strCurrentWorkingDBPath, SelectedTableName) = False Then
            MessageBox.Show("Unable to copy table [" & SelectedTableName & "] into the working database." & vbCrLf & g_strCurrentWorkingDBPath, "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If
        Return True
    End Function

    Private Sub GotoNextStep()
        UserNextAction = "Next"
        ' A closed modal dialog stays loaded, so the caller can read UserNextAction. (Under Mono a
        ' dialog ended by Hide the first time it is shown leaves the other windows disabled.)
        Me.Close()
    End Sub
#End Region

End Class
