' A dialog that lists the tables of an OLE DB database, previews whichever one is selected in a
' grid, and returns the chosen table name. The caller sets extDatabasePath, and optionally
' SelectedTableName, OpenAsViewOnly and EditingTableType, before showing the form. Afterwards it
' reads SelectedTableName, UserCanceled and TableFieldDefinitionTemplatePath. Load fills the list
' from the schema, and each selection change runs FillOutDatagrid. FillOutDatagrid also replaces
' cnnDb, whose connection string SelectAndClose later uses to read field names for the XML
' template. Option Compare Text makes the plain = string comparisons below case-insensitive.
Option Compare Text
Option Explicit On

Imports System.Data.OleDb
Imports ValiTest.modAction
Imports ValiTest.modLibrary
Imports ValiTest.modSystem_ValiTest

Public Class frmOpenDBSelectTable

    Private m_strSQL As String
    Private m_strPath As String
    Private m_strTable As String
    Private m_strTFDTPath As String
    Private m_blnUserCanceled As Boolean
    Private m_blnOpenAsViewOnly As Boolean
    Private m_strTableType As String

    ''' <summary>
    ''' Kept False while Load fills the list, so SelectedIndexChanged does not run a query for every
    ''' inserted item. It is set True only once the list is complete.
    ''' </summary>
    Private blnReactNow As Boolean

    ''' <summary>
    ''' Replaced by a new connection on each FillOutDatagrid call and closed there again.
    ''' SelectAndClose only borrows its ConnectionString, so a table must have been previewed first.
    ''' </summary>
    Private cnnDb As OleDbConnection
    ''' <summary>
    ''' Reused for every preview and emptied of both rows and tables before each fill.
    ''' </summary>
    Private dstShowResult As New DataSet
    Private adpCurrentTable As New OleDbDataAdapter

    'when open new database report, the header list box needs to readin all fields name
    Private aFieldsNameReadFromInputFile As New ArrayList

#Region " Properties "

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

    ''' <summary>
    ''' Returns "" instead of Nothing, so the Closing handler and Load can test it with = "" and Len
    ''' without a null check.
    ''' </summary>
    Public Property SelectedTableName() As String
        Get
            If m_strTable Is Nothing Then
                Return ""
            Else
                Return m_strTable
            End If
        End Get
        Set(ByVal Value As String)
            m_strTable = Value
        End Set
    End Property

    Public Property TableFieldDefinitionTemplatePath() As String
        Get
            Return m_strTFDTPath
        End Get
        Set(ByVal Value As String)
            m_strTFDTPath = Value
        End Set
    End Property

    ''' <summary>
    ''' True after Cancel or when there are no tables to pick, False after a successful selection.
    ''' When it is True, the Closing handler skips its confirmation.
    ''' </summary>
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCanceled = Value
        End Set
    End Property

    Public Property OpenAsViewOnly() As Boolean
        Get
            Return m_blnOpenAsViewOnly
        End Get
        Set(ByVal Value As Boolean)
            m_blnOpenAsViewOnly = Value
        End Set
    End Property

    Public Property EditingTableType() As String
        Get
            Return m_strTableType
        End Get
        Set(ByVal Value As String)
            m_strTableType = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Closing without a picked table while tables exist asks for confirmation, and answering No
    ''' keeps the form open. Because UserCanceled starts False, closing with the window's close box
    ''' also goes through this check.
    ''' </summary>
    Private Sub frmOpenDBSelectTable_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim resultAns As DialogResult
        Try
            'if user clicked cancel button
            If UserCanceled Then Exit Sub

            'if user did not pick the table, and there are tables there
            If SelectedTableName = "" And lstLinkTables.Items.Count > 0 Then
                resultAns = MessageBox.Show("Do you want to quit without pick up the table?", _
                                                   EPI_ProductName_VT, _
                                                   MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If resultAns = DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' An empty database path closes the form at once with an empty table name, before any
    ''' connection is tried.
    ''' </summary>
    Private Sub frmOpenDBSelectTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'link database to get table list
        Dim cnnTemp As OleDbConnection
        Dim dtSchemaTable As DataTable
        Dim intInsertLocation As Integer
        Dim i As Integer
        Dim strTempTable As String
        Try
            lstLinkTables.Items.Clear()
            blnReactNow = False

            If Len(extDatabasePath) = 0 Then
                SelectedTableName = ""
                Me.Close()
                Exit Sub
            End If

            ' Use the global object to generate the connection string.
            g_objDbConnString.ConnectionFilePath = Me.extDatabasePath
            Dim strTemp As String = g_objDbConnString.ConnectionString()

            cnnTemp = New OleDbConnection(strTemp)
            cnnTemp.Open()

            ' The restriction array's fourth element limits the schema rows to TABLE_TYPE "TABLE",
            ' so views and system tables are not listed.
            dtSchemaTable = cnnTemp.GetOleDbSchemaTable( _
                   OleDbSchemaGuid.Tables, _
                   New Object() {Nothing, Nothing, Nothing, "TABLE"})

            'for each table, check what kind of table
            For i = 0 To dtSchemaTable.Rows.Count - 1
                strTempTable = dtSchemaTable.Rows(i)("TABLE_NAME").ToString
                ' tData, tWell and tSampleLocation are inserted at index 0 so they appear first;
                ' other tables are inserted at i. This works because the list count equals i
                ' before each insert, so inserting at i appends. For example, schema rows A,
                ' tData, B give [A], then [tData, A], then [tData, A, B].
                If strTempTable.ToUpper = "tData".ToUpper Or strTempTable.ToUpper = "tWell".ToUpper Or _
                   strTempTable.ToUpper = "tSampleLocation".ToUpper Then
                    intInsertLocation = 0
                Else
                    intInsertLocation = i
                End If
                lstLinkTables.Items.Insert(intInsertLocation, dtSchemaTable.Rows(i)("TABLE_NAME").ToString)
            Next

            cnnTemp.Close()
            ' Set before the preselection below, so assigning SelectedIndex fires the preview and
            ' records the name through SelectedIndexChanged.
            blnReactNow = True

            'to find out if the selected table is in the list
            If Len(SelectedTableName) > 0 Then
                For i = 0 To lstLinkTables.Items.Count - 1
                    ' The first case-insensitive match is chosen. If the stored name is not in the
                    ' list, nothing is selected.
                    If lstLinkTables.Items(i).ToString.ToUpper = SelectedTableName.ToUpper Then
                        lstLinkTables.SelectedIndex = i
                        Exit For
                    End If
                Next i
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The name and label are updated only when the preview query succeeds, so a failed table keeps
    ''' the previous SelectedTableName.
    ''' </summary>
    Private Sub lstLinkTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLinkTables.SelectedIndexChanged
        Try
            If blnReactNow = False Then
                Exit Sub
            End If

            If lstLinkTables.SelectedIndex = -1 Then
                Exit Sub
            ElseIf lstLinkTables.Items.Count = 0 Then
                Exit Sub
            End If

            ' Square brackets let table names containing spaces or reserved words form a valid
            ' query.
            SQL_Statement = "Select * from [" & lstLinkTables.SelectedItem & "]"
            If FillOutDatagrid() Then
                lblSelected.Text = "Selected table: " & lstLinkTables.SelectedItem
                SelectedTableName = CStr(lstLinkTables.SelectedItem)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstLinkTables_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLinkTables.DoubleClick
        Try
            If lstLinkTables.SelectedIndex = -1 Then
                Exit Sub
            End If
            SelectAndClose()


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' IndexFromPoint gives -1 when the click lands below the last item, and that case selects the
    ''' last item instead of clearing the selection. Calls on sender are late-bound, and any error
    ''' is ignored.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstLinkTables.MouseDown
        Try
            'this ensures clicking scrolling wheel on mouse does not unselect a listbox item
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SelectAndClose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            UserCanceled = True
            Me.Close()


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' With no tables in the list, this is treated as a cancel. In view-only mode the template step
    ''' is skipped. Otherwise the user must pick a save path, the field names are read and matched
    ''' for EditingTableType, and the XML is saved. Cancelling the dialog, or a False return from
    ''' either helper, leaves the form open with nothing returned.
    ''' </summary>
    Private Sub SelectAndClose()

        Dim strSelectedTable As String
        Dim intTableType As Integer

        Try
            'if no items in the list box, just close the form
            If lstLinkTables.Items.Count = 0 Then
                SelectedTableName = ""
                UserCanceled = True
                Me.Close()
                Exit Sub
            End If

            'if no table selected, reject it with warning information
            If lstLinkTables.SelectedIndex = -1 Then
                MessageBox.Show("Please select a table", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                ' The name is captured here rather than read from SelectedTableName, so a failed
                ' preview does not leave a stale name behind.
                strSelectedTable = CStr(lstLinkTables.SelectedItem)
            End If

            'generate the table field definition template file
            If Me.OpenAsViewOnly Then
                'do nothing, just exit
            Else

                With SaveFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Save the table field definition template as"
                    .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With

                'user cancel
                If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)


                'get all fields name from the selected table, save into array
                aFieldsNameReadFromInputFile.Clear()
                ' The field list is cleared first, so a second attempt does not add to names from
                ' an earlier one.
                If GetFieldsNameFromDatabaseAndMakeTableFieldArrayByReadingSchemaTable( _
                        cnnDb.ConnectionString, strSelectedTable, _
                        aFieldsNameReadFromInputFile, True) = False Then Exit Sub

                If aFieldsNameReadFromInputFile.Count > 0 Then
                    'match Ai field synonyms to what we want, then save this definition
                    intTableType = ConvertDataTableTypeToTypeIndex(EditingTableType)
                    LogicFieldMatchingWithAi(aFieldsNameReadFromInputFile, intTableType)

                    'save the xml fields definitions template
                    If SaveTableFieldCollection( _
                        aFieldsNameReadFromInputFile, True, SaveFileDialog1.FileName) _
                        = False Then Exit Sub
                End If

                ' Reached even when no field names were found. In that case no template was saved,
                ' yet this path is still reported.
                TableFieldDefinitionTemplatePath = SaveFileDialog1.FileName
            End If

            SelectedTableName = strSelectedTable
            UserCanceled = False
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a fresh connection from the global connection-string object, fills at most 1000 rows
    ''' into the "CurrentTable" table and binds its default view to the grid. Returns False on any
    ''' error after closing the connection.
    ''' </summary>
    Private Function FillOutDatagrid() As Boolean
        ' Use the global object to generate the connection string.
        g_objDbConnString.ConnectionFilePath = Me.extDatabasePath
        Dim strTemp As String = g_objDbConnString.ConnectionString()
        cnnDb = New OleDbConnection(strTemp)

        Dim cmdTable As OleDbCommandBuilder
        cmdTable = New OleDbCommandBuilder

        Try
            cnnDb.Open()

            adpCurrentTable.SelectCommand = New OleDbCommand(SQL_Statement, cnnDb)

            cmdTable = New OleDbCommandBuilder(adpCurrentTable)
            ' Clearing the tables as well as the rows lets each fill rebuild "CurrentTable" with
            ' the new table's columns instead of merging them into the old schema.
            dstShowResult.Clear()
            dstShowResult.Tables.Clear()
            ' At most 1000 rows are loaded into the preview, starting at record index 0.
            adpCurrentTable.Fill(dstShowResult, 0, 1000, "CurrentTable")

            Dim dvCurrentTable As DataView
            dvCurrentTable = dstShowResult.Tables("CurrentTable").DefaultView
            ' More than 999 rows means the 1000-row cap was reached. A table with exactly 1000
            ' rows therefore also shows the partial-data note.
            If dstShowResult.Tables("CurrentTable").Rows.Count > 999 Then
                StatusBarPanel2.Text = "It only shows partial of the real data to speed up the loading process."
            Else
                StatusBarPanel2.Text = "Showing data of table: " & lstLinkTables.SelectedItem
            End If
            DataGrid1.DataSource = dvCurrentTable
            DataGrid1.AlternatingBackColor = Color.LightGray
            cnnDb.Close()
            FillOutDatagrid = True

        Catch ex As Exception
            cnnDb.Close()
            ' The failing SQL is appended to the message so the table that could not be read is
            ' visible.
            MessageBox.Show(Err.Description + vbCrLf + SQL_Statement, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            FillOutDatagrid = False
        End Try
    End Function

    Private Sub cmnuOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFile.Click

        Try
            Dim strPath As String
            strPath = Me.extDatabasePath
            ' Process.Start with a file path opens the database in whatever program the shell
            ' associates with its extension.
            System.Diagnostics.Process.Start(strPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click
        'Open Containing Folder Option
        Try
            Dim strPath As String
            ' GetDirectoryName strips the file name, so the shell opens the folder that holds the
            ' database.
            strPath = System.IO.Path.GetDirectoryName(Me.extDatabasePath)
            System.Diagnostics.Process.Start(strPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
