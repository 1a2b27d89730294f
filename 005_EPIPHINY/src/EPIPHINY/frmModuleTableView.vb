Imports System.Data.OleDb

Namespace EPIPHINY
''' <summary>
''' Read-only view of one table: the caller sets strCNN (an OleDb connection string),
''' strTableSelectedName, the caption and lblStatus, then shows the form.
''' </summary>
Public Class frmModuleTableView
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' LoadTable opens a new OleDbConnection with this string on every call, so it must be set
    ''' before the form loads. If it is empty or invalid, the failure surfaces in the Load handler's
    ''' message box.
    ''' </summary>
    Public strCNN As String = ""
    ''' <summary>
    ''' This name is placed inside square brackets in the SELECT and also names the returned
    ''' DataTable.
    ''' </summary>
    Public strTableSelectedName As String = ""

    Friend WithEvents dgvTable As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        Me.dgvTable = New System.Windows.Forms.DataGridView()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.dgvTable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTable.ReadOnly = True
        Me.dgvTable.AllowUserToAddRows = False
        Me.dgvTable.AllowUserToDeleteRows = False
        Me.lblStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblStatus.Height = 20
        Me.ClientSize = New System.Drawing.Size(600, 400)
        ' Adding the Fill grid before the Bottom label lets the label take its strip first, so the
        ' grid fills only the space above it.
        Me.Controls.Add(Me.dgvTable)
        Me.Controls.Add(Me.lblStatus)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmModuleTableView"
    End Sub

    Private Sub frmModuleTableView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any failure in LoadTable is reported through Err, which is filled from the caught
            ' exception, and the grid is left without data.
            dgvTable.DataSource = LoadTable()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>Reads the whole selected table.</summary>
    Public Function LoadTable() As DataTable
        Dim dtbTable As New DataTable(strTableSelectedName)
        Using cnn As New OleDbConnection(strCNN)
            ' The Using blocks dispose the adapter and the connection. Fill opens the closed
            ' connection itself and closes it again afterwards.
            Using adp As New OleDbDataAdapter("SELECT * FROM [" & strTableSelectedName & "]", cnn)
                adp.Fill(dtbTable)
            End Using
        End Using
        ' A table with no rows still comes back with its columns, so the grid shows headers only.
        Return dtbTable
    End Function

End Class
End Namespace
