''''''''''''''''''''''''''''''''''''''''''''''''''''''''
'
'   EPIPHINY Application
'
'   frmPanelViewQueries Class - Display all query names
'
''''''''''''''''''''''''''''''''''''''''''''''''''''''''

Imports System.Data.OleDb
Imports System.IO.Path
Imports system.Configuration
Imports System.Data.SqlClient

Namespace EPIPHINY
Public Class frmPanelViewQueries
    Inherits SYS_frmPanelWithTreeView

    ''' <summary>
    ''' Holds the procedure names followed by the view names, and is bound as the list box
    ''' DataSource.
    ''' </summary>
    Dim aAllQueryNames As New ArrayList()
    Dim frmViewQuery As New frmModuleTableView()

    Dim strConnection As String
    Dim strCurrentDBName As String
    Public intSelectIndex As Integer
    '
    Private Sub frmPanelViewQueries_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.LoadAllQueryName(strConnection)
    End Sub

    ''' <summary>
    ''' Opens the project's current database (strConnection is refreshed here from it).
    ''' </summary>
    Public Sub LoadAllQueryName(ByVal strGivenConnection As String)

        Try
            '
            '   Load all query NAMES into ARRAYLIST
            '
            strCurrentDBName = MyProject.ProjectCurrentSelectedDB
            g_objConnString.ConnectionFilePath = strCurrentDBName
            strConnection = g_objConnString.ConnectionString
            '
            Dim CN As New OleDbConnection(strConnection)
            Dim dtabProcedures, dtabViews As DataTable
            Dim inttcnt As Integer
            CN.Open()

            Dim DR As OleDbDataReader = Nothing

            ' Three Nothing restrictions leave catalog, schema and name unfiltered, so every
            ' procedure is returned.
            dtabProcedures = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Procedures, New Object() {Nothing, Nothing, Nothing})
            ' Cleared before refilling so a reload replaces the names instead of appending
            ' duplicates.
            aAllQueryNames.Clear()

            '
            '   If the lstQueryName exists, unbind and clear it (a bound list's Items cannot be changed)
            '
            Me.lstQueryName.DataSource = Nothing
            lstQueryName.Items.Clear()

            For inttcnt = 0 To dtabProcedures.Rows.Count - 1
                aAllQueryNames.Add(dtabProcedures.Rows(inttcnt)("PROCEDURE_NAME").ToString)
            Next
            dtabViews = CN.GetOleDbSchemaTable(OleDbSchemaGuid.Views, New Object() {Nothing, Nothing, Nothing})
            For inttcnt = 0 To dtabViews.Rows.Count - 1
                aAllQueryNames.Add(dtabViews.Rows(inttcnt)("TABLE_NAME").ToString)
            Next

            'Bind the data
            Me.lstQueryName.DataSource = Nothing
            ' Setting DataSource to Nothing first makes the list box re-read the ArrayList, which
            ' raises no change events; rebinding the same instance alone would not refresh it.
            Me.lstQueryName.DataSource = aAllQueryNames
            '
            CN.Close()
        Catch ex As Exception
            MessageBox.Show("Unable to open the database file." + vbCrLf + Err.Description, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End Try
    End Sub

    Private Sub lstQueryName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstQueryName.DoubleClick

        ' With nothing selected, SelectedItem is Nothing and its length counts as 0.
        Dim strQueryName As String = CStr(lstQueryName.SelectedItem)
        If Len(strQueryName) = 0 Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor

            ' A new view each time, as it reads its query when it loads.
            frmViewQuery = New frmModuleTableView()
            frmViewQuery.strCNN = strConnection
            frmViewQuery.strTableSelectedName = strQueryName
            frmViewQuery.Text = "Query View of: " & strQueryName & " (Read Only)"
            frmViewQuery.lblStatus.Text = "Database: " & strCurrentDBName

            frmViewQuery.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOptionsForward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptionsForward.Click
        ' Before any selection intSelectIndex is 0, so Forward goes to index 1; with 7 items it
        ' stops at index 6.
        If intSelectIndex >= (Me.cboShowOptions.Items.Count - 1) Then Exit Sub

        '
        '   Forward to next item
        '
        Me.cboShowOptions.SelectedIndex = intSelectIndex + 1
        '
    End Sub

    Private Sub btnOptionsBackward_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOptionsBackward.Click
        If intSelectIndex < 1 Then Exit Sub

        '
        '   Back to previous item
        '
        Me.cboShowOptions.SelectedIndex = intSelectIndex - 1
        '
    End Sub

    Private Sub cboShowOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboShowOptions.SelectedIndexChanged
        intSelectIndex = Me.cboShowOptions.SelectedIndex
        ' Indexes 0 and 3 are the "-- By Owner" and "-- By Phase" headers from the designer list;
        ' they must move if Items changes.
        If ((Me.cboShowOptions.SelectedIndex = 0) Or (Me.cboShowOptions.SelectedIndex = 3)) Then
            '
            '   If this is a comment line, clear all queries
            ' 
            Me.lstQueryName.DataSource = Nothing
            Me.lstQueryName.Refresh()
        Else
            '
            '   IF is a normal line, then display all the queries
            ' 
            Me.lstQueryName.DataSource = Nothing
            ' Every other entry shows the same full list.
            Me.lstQueryName.DataSource = aAllQueryNames
            Me.lstQueryName.Refresh()
        End If
        '
    End Sub
End Class
End Namespace
