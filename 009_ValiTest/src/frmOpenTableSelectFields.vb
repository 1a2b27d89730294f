Option Compare Text

#Region "Microsoft VB.NET Conversion Assistant v1.0 Input"
Imports System.ComponentModel
Imports System.Data.OleDb
#End Region

Public Class frmOpenTableSelectFields
#Region "   Public variable"

    Public blnRefreshNow As Boolean
#End Region

#Region "   Private variables"
    Private m_strSQL As String
    Private m_strPath As String
    Private m_strTable As String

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
    Public Property extDatabasePath() As String
        Get
            Return m_strPath
        End Get
        Set(ByVal Value As String)
            m_strPath = Value
        End Set
    End Property

    Public Property SelectedTableName() As String
        Get
            Return m_strTable
        End Get
        Set(ByVal Value As String)
            m_strTable = Value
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
                Dim result As DialogResult = MessageBox.Show("Do you want to quit without pick up the table?", modSystem_ValiTest.EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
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
            ' When open, the listbox is cleared; the grid shows an empty table until one is picked
            ' (Mono's DataGrid ends the edit of its source when it loses the focus, and fails with none)
            lstLinkTables.Items.Clear()
            DataGrid1.DataSource = New DataTable

            ' We don't refresh data in the list box right now
            blnRefreshNow = False

            Dim strPath As String

            ' An unset or empty path closes the dialog at once with no selection. The list is
            ' empty, so Closing does not prompt.
            If Len(extDatabasePath) = 0 Then
                SelectedTableName = ""
                Me.Close()
                Exit Sub
            End If

            strPath = extDatabasePath

            ' Build the connection string
            modSystem_ValiTest.g_objDbConnString.ConnectionFilePath = strPath
            Dim strConnect As String

            ' set the new connection string
            strConnect = modSystem_ValiTest.g_objDbConnString.ConnectionString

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
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Try
            ' With no tables listed, the dialog closes with an empty name and without the quit
            ' prompt.
            If lstLinkTables.Items.Count = 0 Then SelectedTableName = "" : Me.Close() : Exit Sub
            If lstLinkTables.SelectedIndex = -1 Then MessageBox.Show("Please select a table", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Information) : Exit Sub
            ' The name is set before Close so the Closing handler sees a choice and does not
            ' prompt.
            SelectedTableName = lstLinkTables.SelectedItem
            Me.Close()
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
        modSystem_ValiTest.g_objDbConnString.ConnectionFilePath = extDatabasePath
        Dim strConnect As String
        ' set the new connection string
        strConnect = modSystem_ValiTest.g_objDbConnString.ConnectionString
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
            ' ones under the same "CurrentTable" name.
            dstShowResult.Clear()
            dstShowResult.Tables.Clear()

            'Fill Data Set: Pass the Adapter the empty DataSet that will be filled and
            ' the max number of records to copy and a "mapping" name for the table

            ' The phien ban moi se hien thi tung phan cua table, nguyen do la de tranh cho may tinh xu ly bi qua, do datatable lon, dac biet cac table co chua hinh anh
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

#End Region


    Private Sub lstLinkTables_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstLinkTables.DoubleClick
        Try
            If lstLinkTables.SelectedIndex = -1 Then Exit Sub

            ' The name is set before Close so the Closing handler does not prompt.
            SelectedTableName = lstLinkTables.SelectedItem
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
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
End Class
