''''''''''''''''''''''''''''''''''''''''''''''''''''''''
'
'   EPIPHINY Application
'
'   frmPanelViewTable Class - Display all table names
'
''''''''''''''''''''''''''''''''''''''''''''''''''''''''

Imports System.Data.OleDb
Imports system.Configuration
Imports ValiTest

Namespace EPIPHINY
Public Class frmPanelViewTable
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds every table name from the last successful load. The list box is rebuilt from it by
    ''' RefreshListBox, so switching entries in the options combo never has to query the database
    ''' again.
    ''' </summary>
    Private aAllTableNames As New ArrayList()
    ''' <summary>
    ''' Holds the connection string the names were last loaded with. Load fills it through the ByRef
    ''' call, and RefreshWhenDBChanged compares against it to skip reloading while the selected
    ''' database stays the same.
    ''' </summary>
    Private strCnn As String = ""
    ''' <summary>
    ''' Mirrors cboShowOptions.SelectedIndex, set in its SelectedIndexChanged handler. The forward
    ''' and backward buttons step from this value. It is 0 until a selection is made.
    ''' </summary>
    Public intSelectIndex As Integer
    '   

    ''''''http://www.codeproject.com/KB/common/ComboListTableDGrid.aspx

    Public Sub RefreshWhenDBChanged()
        Try
            Dim strNewCnn As String = ""

            ' strNewCnn is filled by reference. If building the string fails, a message is shown
            ' and it stays empty.
            Call InitializeDBconnection(strNewCnn)

            ' Only a changed string triggers a reload. For example, choosing a different database
            ' file changes the file path inside the string, so the names are reloaded.
            If strCnn = strNewCnn Then
                Exit Sub
            Else
                strCnn = strNewCnn
                Call LoadAllTablesName(strCnn)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmPanelViewTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            '
            '   Load all table NAMES into ARRAYLIST
            '
            Call InitializeDBconnection(strCnn)
            ' strCnn was set by the ByRef call above, so this load and later RefreshWhenDBChanged
            ' checks use the same string.
            Call LoadAllTablesName(strCnn)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub InitializeDBconnection(ByRef strReturnCnn As String)
        Try
            ' Type indexes at or above SqlServerDB take the stored SQL Server connection string as
            ' is. Lower indexes are file databases, whose string comes from pointing the shared
            ' g_objConnString at the selected file, which also changes that object for any other
            ' code reading it.
            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then
                strReturnCnn = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
            Else
                g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB

                strReturnCnn = g_objConnString.ConnectionString
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadAllTablesName(ByVal strGivenConnection As String)

        Try
            ' Using closes and disposes the connection even when Open or the schema read throws,
            ' so no file or server handle is left open.
            Using CN As New OleDbConnection(strGivenConnection)

            Dim dtabTables As DataTable
            Dim intTcnt As Integer

            CN.Open()

            ' The four restrictions are catalog, schema, table name and table type. Only the type
            ' is fixed, to TABLE, so views and system tables are left out.
            dtabTables = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            ' Cleared before filling so repeated loads do not duplicate names. If Open fails
            ' first, the earlier names stay in the array.
            aAllTableNames.Clear()

            ' If the lstTableName exists, clear it
            lstTableName.Items.Clear()

            For intTcnt = 0 To dtabTables.Rows.Count - 1
                aAllTableNames.Add(dtabTables.Rows(intTcnt)("TABLE_NAME").ToString)
            Next
            '
            CN.Close()
            End Using

            '
            '   REFRESH DATABOX
            '
            Call RefreshListBox()
            '
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstTableName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTableName.DoubleClick

        Dim strTableName As String = CStr(lstTableName.SelectedItem)
        ' With nothing selected the name has zero length, so no dialog opens.
        If Len(strTableName) = 0 Then Exit Sub
        Try
            '
            Me.Cursor = Cursors.WaitCursor

            If MyProject.ProjectCurrentSelectedDBTypeIndex >= meDatabaseType.SqlServerDB Then ' if in SQL serve database
                ' http://www.codeproject.com/Articles/9773/Disconnected-Data-Access-Using-C-and-NET
                Dim f1 As New frmOpenSQLAndSelectTable
                f1.SQLConnection = MyProject.ProjectCurrentSelectedSqlDB.ConnectionString
                f1.NeedPickTableWhenLeave = False
                f1.ConnectionTypeIndex = MyProject.ProjectCurrentSelectedDBTypeIndex

                ' Show the dialog
                f1.ShowDialog()

            Else    ' if in MDB database

                Dim frmShowTable As New frmShowTable()
                frmShowTable.CurrentDatabasePath = MyProject.ProjectCurrentSelectedDB
                frmShowTable.CurrentDatabaseConnectionString = g_objConnString.ConnectionString
                frmShowTable.ShowRecordsNumber = 0
                ' The name is wrapped in brackets with any closing bracket doubled, so spaces and
                ' brackets stay part of the identifier. For example, a table named a]b becomes
                ' [a]]b].
                frmShowTable.SQL_Statement = "SELECT * FROM [" & strTableName.Replace("]", "]]") & "]"
                frmShowTable.DataIsReadOnly = False

                frmShowTable.ShowDialog()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOptionsForward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptionsForward.Click
        Try
            ' Stops at the last entry: with five items (indexes 0 to 4), index 4 does nothing.
            ' Setting SelectedIndex raises SelectedIndexChanged, which updates intSelectIndex and
            ' the list.
            If intSelectIndex >= (Me.cboShowOptions.Items.Count - 1) Then Exit Sub

            '
            '   Forward to next item
            '
            Me.cboShowOptions.SelectedIndex = intSelectIndex + 1
            '
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOptionsBackward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptionsBackward.Click
        Try
            ' At index 0, or -1 before any selection, there is no previous entry to move to.
            If intSelectIndex < 1 Then Exit Sub

            '
            '   Back to previous item
            '
            Me.cboShowOptions.SelectedIndex = intSelectIndex - 1
            '
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOptions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptions.Click
        Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboShowOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShowOptions.SelectedIndexChanged
        Try

            intSelectIndex = Me.cboShowOptions.SelectedIndex
            ' Entries 0 and 4 only empty the list box. aAllTableNames is kept, so picking any
            ' other entry restores the names without a database call.
            If ((Me.cboShowOptions.SelectedIndex = 0) Or (Me.cboShowOptions.SelectedIndex = 4)) Then
                '   If this is a comment line
                Me.lstTableName.Items.Clear()
            Else
                '   IF is a normal line, then display all the tables
                Call RefreshListBox()
            End If
            '
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub RefreshListBox()
        '
        ' Refresh listbox with all available tables
        '
        Dim intI As Integer
        Try
            ' Cleared first so the list box matches the array exactly rather than appending a
            ' second copy.
            Me.lstTableName.Items.Clear()
            For intI = 0 To aAllTableNames.Count - 1
                Me.lstTableName.Items.Add(aAllTableNames(intI))
            Next
            '
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
End Namespace
