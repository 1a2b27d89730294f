' Shows the rows returned by a caller-supplied SQL statement in a grid and can write grid edits
' back to the database. Callers set the connection string, SQL, row limit and read-only flag
' before the form loads, because the Load handler reads them to fill a shared DataSet table named
' "CurrentTable" and to set up the grid and status bar. The status-bar context menu can switch
' grid editing on or off while the form is open. On closing, an editable form may ask whether to
' save, then push changes through the adapter and report the result in UpdatedChanges.
Option Explicit On 
Option Compare Binary

Imports System.Data.OleDb
Imports System.ComponentModel

Partial Public Class frmShowTable
    Inherits System.Windows.Forms.Form

#Region " Show Table properties"
    'Show frmShowTable, passing SQL to set as recordsource
    'With 'ShowRecordsNumber' decides how many records will be shown
    'If ShowRecordsNumber = all records, its value is 0
    Private m_strSQL As String
    ''' <summary>
    ''' Load uses this as the adapter's select command text, and the command builder derives its
    ''' update commands from the same statement.
    ''' </summary>
    Public Property SQL_Statement() As String
        Get
            Return m_strSQL
        End Get
        Set(ByVal Value As String)
            m_strSQL = Value
        End Set
    End Property
    'The database path
    Private m_strCurrentDBPath As String
    Public Property CurrentDatabasePath() As String
        Get
            Return m_strCurrentDBPath
        End Get
        Set(ByVal Value As String)
            m_strCurrentDBPath = Value
        End Set
    End Property
    'The database connection string
    Private m_strCurrentDbConnectionString As String
    Public Property CurrentDatabaseConnectionString() As String
        Get
            Return m_strCurrentDbConnectionString
        End Get
        Set(ByVal Value As String)
            m_strCurrentDbConnectionString = Value
        End Set
    End Property
    'The number of records that you want to show
    'If ShowRecordsNumber = all records, its value is 0
    Private m_intRecords As Integer
    Public Property ShowRecordsNumber() As Integer
        Get
            Return m_intRecords
        End Get
        Set(ByVal Value As Integer)
            m_intRecords = Value
        End Set
    End Property
    'Determine if the user needs to edit table
    Private m_blnReadOnly As Boolean
    ''' <summary>
    ''' Read at load to lock the grid and pick the status panels, and again at closing, where True
    ''' skips the save prompt entirely.
    ''' </summary>
    Public Property DataIsReadOnly() As Boolean
        Get
            Return m_blnReadOnly
        End Get
        Set(ByVal Value As Boolean)
            m_blnReadOnly = Value
        End Set
    End Property

    'While showing values, if needs the table is to be updated 
    Private m_blnUpdatedChanges As Boolean
    ''' <summary>
    ''' Reset to False at every load and set True only after a successful adapter Update, so the
    ''' caller can read it after the form closes.
    ''' </summary>
    Public Property UpdatedChanges() As Boolean
        Get
            Return m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUpdatedChanges = Value
        End Set
    End Property

#End Region

#Region " Explicit declarations"
    Private cnnDb As OleDbConnection
    ''' <summary>
    ''' Shared by Load, which fills its "CurrentTable", and Closing, which scans that table and
    ''' saves it.
    ''' </summary>
    Private dstShowResult As New DataSet
    Private adpCurrentTable As New OleDbDataAdapter
    Private cmdbCurrentDb As New OleDbCommandBuilder

    Private blnChanged As Boolean
    Private blnInEditing As Boolean
#End Region

    Private Sub frmShowTable_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        Dim intShow As Integer

        cnnDb = New OleDbConnection(Me.CurrentDatabaseConnectionString)

        Dim strTime As String

        blnChanged = False
        Me.UpdatedChanges = False

        'check if record is shown in read-only mode or editable mode
        Try
            cnnDb.Open()

            Dim eventTime1, eventTime2 As DateTime

            eventTime1 = Now

            adpCurrentTable.SelectCommand = New OleDbCommand(Me.SQL_Statement, cnnDb)
            ' Binding a command builder to the adapter lets Update generate the insert, update and
            ' delete commands from the select statement.
            cmdbCurrentDb = New OleDbCommandBuilder(adpCurrentTable)
            ' clear the dataset and fill with new SQL
            ' if ShowRecordNumber = All (so get value 0), use adpCurrentTable.Fill
            dstShowResult.Clear()
            If ShowRecordsNumber = 0 Then
                adpCurrentTable.Fill(dstShowResult, "CurrentTable")
            Else
                ' Fills at most ShowRecordsNumber rows from row 0; for example, 50 loads the first
                ' 50 rows, or fewer if the query returns less.
                adpCurrentTable.Fill(dstShowResult, 0, ShowRecordsNumber, "CurrentTable")
            End If

            Me.DataGridView1.SuspendLayout()
            Dim MasterView As DataView = dstShowResult.Tables("CurrentTable").DefaultView
            Me.DataGridView1.DataSource = MasterView


            intShow = dstShowResult.Tables("CurrentTable").Rows.Count

            eventTime2 = Now
            Dim dur As TimeSpan = eventTime2.Subtract(eventTime1)

            ' The elapsed seconds are rounded to two places and converted to text, so 1.234 s
            ' shows as "(1.23 sec.)" after the row count.
            strTime = Math.Round(dur.TotalSeconds, 2)
            Me.StatusBarPanel1.Text = " Showing Records: " & intShow & "          (" & strTime & " sec.)"

            ' Removing index 3 in read-only mode keeps the panel at index 2, which PanelClick uses
            ' to open the editing menu; removing index 2 in editable mode shifts the next panel
            ' down into that slot.
            If DataIsReadOnly() = True Then
                Me.StatusBar1.Panels.RemoveAt(3)
                Me.btnClose.Text = "Close"
                Me.DataGridView1.ReadOnly = True
            Else
                Me.StatusBar1.Panels.RemoveAt(2)
                Me.btnClose.Text = "Continue"
                Me.DataGridView1.ReadOnly = False

            End If

            cnnDb.Close()
        Catch ex As Exception
            ' On any load failure the form reports the error and closes itself without showing
            ' data.
            MessageBox.Show(Err.Description + vbCrLf + vbCrLf + "Can't open the table.", _
                            "Error: " & (Err.Number).ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            cnnDb.Close()
            Me.Close()
        Finally
            DataGridView1.ResumeLayout()
        End Try

    End Sub

    Private Sub btnClose_Click(sender As System.Object, e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub frmShowTable_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim mrResponse As DialogResult
        Try
            If Me.DataIsReadOnly() = True Then
                Me.UpdatedChanges = False
                cnnDb.Close()
                Exit Sub
            End If

            ' If the scan returns False, the handler exits without setting e.Cancel, so the form
            ' closes with no save prompt; otherwise blnChanged is tested after the call.
            If FinalScanDatagrid(DataGridView1, dstShowResult.Tables("CurrentTable"), blnChanged) = False Then
                Exit Sub
            End If

            If blnChanged = True Then
                mrResponse = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                If mrResponse = DialogResult.Yes Then
                    Try
                        Me.StatusBarPanel1.Text = "Please be patient while system is updating your data ......"
                        ' Writes the table's added, changed and deleted rows through the
                        ' builder-generated commands.
                        adpCurrentTable.Update(dstShowResult.Tables("CurrentTable"))
                        Me.UpdatedChanges = True
                        g_blnUserQAQC_RequiresRefresh = True
                    Catch ex As Exception
                        MessageBox.Show(Err.Description + vbCrLf + vbCrLf + "The change you made is not saved", _
                                        "Error Number: " & CStr(Err.Number), MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Me.UpdatedChanges = False
                        ' Cancelling the close after a failed save keeps the form open with the
                        ' edits still in the grid.
                        e.Cancel = True
                        Exit Sub
                    End Try
                ElseIf mrResponse = DialogResult.Cancel Then
                    ' Cancel at the prompt keeps the form open and leaves the changes pending.
                    e.Cancel = True
                    Exit Sub
                ElseIf mrResponse = DialogResult.No Then
                    Me.UpdatedChanges = False
                End If
                cnnDb.Close()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        ' Only the panel at index 2 opens the start/stop editing menu.
        If e.StatusBarPanel Is StatusBar1.Panels(2) Then
            ctxEditing.Show(Me.StatusBar1, New System.Drawing.Point(e.X, e.Y))
        End If

    End Sub

    Private Sub cmnuStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuStart.Click
        Dim sbpnew As StatusBarPanel
        Try
            DataGridView1.ReadOnly = False
            ' Replaces the panel at index 2 with a green-icon panel, keeping index 2 as the menu's
            ' click target.
            Me.StatusBar1.Panels.RemoveAt(2)
            sbpnew = New StatusBarPanel
            sbpnew.Icon = StatusBarPanel_Green.Icon
            sbpnew.MinWidth = 16
            sbpnew.Width = 16
            StatusBar1.Panels.Insert(2, sbpnew)
            ' Clearing the read-only flag sends a later close through the save prompt.
            DataIsReadOnly = False
            btnClose.Text = "Continue"
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmnuStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuStop.Click
        Dim sbpnew As StatusBarPanel
        Try
            DataGridView1.ReadOnly = True
            ' Only the grid lock and the icon change here; DataIsReadOnly stays as it was, so
            ' closing still checks for earlier edits when it is False.
            Me.StatusBar1.Panels.RemoveAt(2)
            sbpnew = New StatusBarPanel
            sbpnew.Icon = Me.StatusBarPanel_red.Icon
            sbpnew.MinWidth = 16
            sbpnew.Width = 16
            StatusBar1.Panels.Insert(2, sbpnew)
        Catch ex As Exception

        End Try

    End Sub
End Class  '<----end of the class
