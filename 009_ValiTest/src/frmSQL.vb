Option Compare Text

Imports System.Data.OleDb
Imports EltaTix

''' <summary>
''' "Set up SQL" of the system setup: the SQL Server that the results may be added to. Test opens
''' the connection and lists its tables.
''' </summary>
Public Class frmSQL

    ''' <summary>
    ''' Builds a new connection description from whatever is typed in the form at the moment of the
    ''' call, so Test checks unsaved input. ConnectionTypeIndex is always set to 1, and the user
    ''' name and password are passed on even when Windows authentication is checked.
    ''' </summary>
    Private Function MakeConnection() As clsConnectionSQL
        Dim objConn As New clsConnectionSQL
        objConn.ConnectionTypeIndex = 1
        objConn.ServerName = txtServerName.Text
        objConn.DatabaseName = txtDatabaseName.Text
        objConn.WindowsAuthentication = chkWindowsAuthentication.Checked
        objConn.UserName = txtUserName.Text
        objConn.Password = txtPassword.Text
        Return objConn
    End Function

    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Dim objConnection As OleDbConnection = Nothing
        lstTables.Items.Clear()
        Try
            objConnection = New OleDbConnection(MakeConnection().ConnectionString)
            objConnection.Open()
            ' The restriction array filters on catalog, schema, table name and table type. The
            ' first three are Nothing, so they do not filter, and only objects whose type is
            ' "TABLE" are listed; views and system tables are left out.
            Dim dtTables As DataTable = objConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})
            For Each dr As DataRow In dtTables.Rows
                lstTables.Items.Add(dr("TABLE_NAME").ToString)
            Next
            lblMessage.Text = "Connected: " & lstTables.Items.Count & " tables."
        Catch ex As Exception
            ' The list was cleared before the attempt, so after a failure it stays empty.
            lblMessage.Text = "Unable to connect: " & Err.Description
        Finally
            ' Closing in Finally runs after success and after failure. The Nothing check covers a
            ' failure in the constructor, before any connection exists.
            If objConnection IsNot Nothing Then objConnection.Close()
        End Try
    End Sub

    Private Sub chkWindowsAuthentication_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWindowsAuthentication.CheckedChanged
        ' With Windows authentication on, the user name and password boxes are disabled but keep
        ' their text.
        txtUserName.Enabled = Not chkWindowsAuthentication.Checked
        txtPassword.Enabled = Not chkWindowsAuthentication.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
