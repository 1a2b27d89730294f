' Loads the rows returned by SQL_Statement from the database at CurrentDatabasePath into a grid
' when the form loads. It lets the user mark a row deleted when its first CheckFieldsTotal columns
' repeat the last kept row. On closing it offers to write those deletions back through the
' adapter. Callers must set SQL_Statement, CurrentDatabasePath and CheckFieldsTotal before the
' form loads or deletes. The connection, adapter, command builder and dataset are fields opened in
' FillOutDatagrid and closed in the Closing handler, while UpdatedChanges and
' DeletedRowsDescription report results back to the caller.
Option Compare Text
Imports System.Data.OleDb
Imports System.ComponentModel

Public Class frmShowTableDup

    ' Declare local variables
    Private m_strSQL As String
    Private m_strCurrentDBPath As String
    ''' <summary>
    ''' Number of leading columns compared when looking for duplicates; with zero, CheckDups
    ''' compares nothing and returns True, so every row after the first is removed.
    ''' </summary>
    Private m_intDupFileds As Integer
    Private m_strDescription As String
    Private m_blnDeletedDups As Boolean

    Private cnnDb As OleDbConnection
    Private dstShowResult As New DataSet
    Private adpCurrentTable As New OleDbDataAdapter
    Private cmdbCurrentDb As New OleDbCommandBuilder
    ''' <summary>
    ''' Set True only by the delete button; the Closing handler uses it to decide whether to ask
    ''' about saving.
    ''' </summary>
    Private blnChanged As Boolean

    Public Property SQL_Statement() As String
        Get
            Return m_strSQL
        End Get
        Set(ByVal Value As String)
            m_strSQL = Value
        End Set
    End Property

    '-----------------------------
    'Purpose: Store current DB name with path information
    Public Property CurrentDatabasePath() As String
        Get
            Return m_strCurrentDBPath
        End Get
        Set(ByVal Value As String)
            m_strCurrentDBPath = Value
        End Set
    End Property
    '-----------------------------

    '#######################################
    ' Description for DeleteOddRecord()
    '======================================
    'Purpose: To store total dulplicates fields
    Public Property CheckFieldsTotal() As Integer
        Get
            CheckFieldsTotal = m_intDupFileds
        End Get
        Set(ByVal Value As Integer)
            m_intDupFileds = Value
        End Set
    End Property

    ''' <summary>
    ''' After a delete run this reads "Total duplications: N/M", where N is the original row count
    ''' and M the rows removed, e.g. "Total duplications: 10/3".
    ''' </summary>
    Public Property DeletedRowsDescription() As String
        Get
            Return m_strDescription
        End Get
        Set(ByVal Value As String)
            m_strDescription = Value
        End Set
    End Property

    'Check if any change has been saved to table
    Public Property UpdatedChanges() As Boolean
        Get
            Return m_blnDeletedDups
        End Get
        Set(ByVal Value As Boolean)
            m_blnDeletedDups = Value
        End Set
    End Property
    '#######################################

    Private Sub frmShowTable_Load(ByVal sender As Object, _
                                    ByVal e As System.EventArgs) _
                                   Handles MyBase.Load

        Call FillOutDatagrid()
        ' The progress bar is hosted inside the status bar; the DrawItem handler keeps it placed
        ' over the second panel.
        Me.StatusBar1.Controls.Add(Me.ProgressBar1)
        Me.ProgressBar1.Visible = False
        blnChanged = False

        UpdatedChanges = False

    End Sub

    Private Sub frmShowTableDup_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing


        Dim Answer As System.Windows.Forms.DialogResult
        Try

            ' If FinalScanDatagrid returns False the handler leaves without prompting, and the
            ' form still closes because e.Cancel is not set.
            If FinalScanDatagrid(Me.DataGridView1, dstShowResult.Tables("CurrentTable"), blnChanged) = False Then Exit Sub
            'check if any changes has been made.
            If (blnChanged = False) Or (dstShowResult.Tables("CurrentTable").Rows.Count = 0) Then
                Me.UpdatedChanges = False
                cnnDb.Close()
                Exit Sub
            End If

            Answer = MessageBox.Show("Do you want to save the change?" & vbCrLf & _
                            "If you make any changes to the data, please click the refresh button to refresh the user interface.", _
                            "Sensor Data Fast Lane", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

            If Answer = DialogResult.Yes Then
                Try
                    Me.StatusBarPanel1.Text = "Please be patient while system is updating your data ......"
                    ' Deleted rows are sent as DELETE commands generated by the command builder
                    ' created in FillOutDatagrid.
                    adpCurrentTable.Update(dstShowResult.Tables("CurrentTable"))
                    UpdatedChanges = True
                Catch ex As Exception
                    MessageBox.Show(Err.Description & vbCrLf & vbCrLf & "The change you made is not saved", "Error Number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    UpdatedChanges = False
                    ' On a failed save the form stays open with the connection still open, so the
                    ' user can try again or choose No.
                    e.Cancel = True
                    Exit Sub
                End Try

            ElseIf Answer = DialogResult.Cancel Then
                ' Cancel keeps the form, its pending deletions and the open connection.
                e.Cancel = True
                Exit Sub

            ElseIf Answer = DialogResult.No Then
                UpdatedChanges = False
            End If

            cnnDb.Close()
        Catch ex As Exception

            ' Any unexpected error lets the form close and reports that nothing was saved.
            UpdatedChanges = False
            If cnnDb IsNot Nothing Then cnnDb.Close()
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDeleteDups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteDups.Click
        Call DeleteOddRecords()
        blnChanged = True
    End Sub

    Private Sub FillOutDatagrid()

        ' The global connection helper needs the file path before its ConnectionString is read on
        ' the next line.
        g_objDbConnString.ConnectionFilePath = CurrentDatabasePath
        cnnDb = New OleDbConnection(g_objDbConnString.ConnectionString)

        Try
            cnnDb.Open()
            adpCurrentTable.SelectCommand = New OleDbCommand(SQL_Statement, cnnDb)

            Dim cnt1 As Integer
            ' Builder must be attached after SelectCommand is set, because it derives the update
            ' commands used on close from that query.
            cmdbCurrentDb = New OleDbCommandBuilder(adpCurrentTable)

            ' Clear the dataset
            dstShowResult.Clear()

            adpCurrentTable.Fill(dstShowResult, "CurrentTable")
            Me.DataGridView1.DataSource = dstShowResult
            Me.DataGridView1.DataMember = dstShowResult.Tables("CurrentTable").TableName

            'Show the number of records
            cnt1 = dstShowResult.Tables("CurrentTable").Rows.Count()
            Me.StatusBarPanel1.Text = " Showing Records: " & cnt1
            ' With no rows the delete button stays off, so there is nothing to deduplicate.
            If cnt1 = 0 Then
                btnDeleteDups.Enabled = False
            Else
                btnDeleteDups.Enabled = True

            End If
        Catch eFillOutDatagrid As System.Exception
            MessageBox.Show("Error Number: " & Err.Number & vbCrLf & Err.Description & vbCrLf & vbCrLf & _
                    "Can't open the table.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' On a load failure the connection is closed and the grid shows nothing.
            cnnDb.Close()
        End Try

    End Sub

    Private Sub DeleteOddRecords()

        'Purpose: Deleting duplications

        Dim intOriginTotalRow As Integer
        ' Both arrays hold CheckFieldsTotal values; with zero the bound is -1 and they are empty.
        Dim strPre(CheckFieldsTotal - 1) As String    'array to hold fields values for the checking
        Dim strNow(CheckFieldsTotal - 1) As String    'array to hold fields values for the checking

        Dim i, j, intDupsCount As Integer

        Try
            ' Rows.Count does not shrink as rows are deleted, because Delete on filled rows only
            ' marks them Deleted, so index j stays valid through the loop.
            intOriginTotalRow = dstShowResult.Tables("CurrentTable").Rows.Count
            DeletedRowsDescription = "Total duplications: " & intOriginTotalRow

            If intOriginTotalRow > 0 Then

                Me.Cursor = Cursors.WaitCursor
                Me.ProgressBar1.Visible = True
                ' Maximum is 1.2 times the row count, e.g. 50 rows gives 60; the loop steps 49
                ' times, then the bar is set to 54 (90%) and stepped once more.
                Me.ProgressBar1.Maximum = intOriginTotalRow * 1.2
                ProgressBar1.Step = 1

                For i = 0 To CheckFieldsTotal - 1
                    ' j is still 0 here, so the first row becomes the baseline.
                    strPre(i) = dstShowResult.Tables("CurrentTable").Rows(j).Item(i).ToString
                Next i
                intDupsCount = 0
                For j = 1 To intOriginTotalRow - 1

                    For i = 0 To CheckFieldsTotal - 1
                        strNow(i) = dstShowResult.Tables("CurrentTable").Rows(j).Item(i).ToString
                    Next i

                    ' Each row is compared with the last kept row, not simply the previous index,
                    ' so a run of three equal rows loses two; equal rows that are not adjacent are
                    ' both kept, so the query's ordering decides what is found.
                    If CheckDups(strNow, strPre, CheckFieldsTotal) = True Then
                        ' The row stays in the table in Deleted state and is only removed from the
                        ' database when the adapter saves it.
                        dstShowResult.Tables("CurrentTable").Rows(j).Delete()
                        intDupsCount = intDupsCount + 1
                    Else
                        For i = 0 To CheckFieldsTotal - 1
                            strPre(i) = strNow(i)
                        Next i
                    End If
                    Me.ProgressBar1.PerformStep()
                Next j

            End If

            ' E.g. 10 rows with 3 removed shows "Kept: 7".
            Me.StatusBarPanel1.Text = " Originally Total Records: " & intOriginTotalRow & " - Removed duplicates: " & intDupsCount & _
                " - Kept: " & intOriginTotalRow - intDupsCount
            DeletedRowsDescription = DeletedRowsDescription & "/" & intDupsCount

            Me.ProgressBar1.Value = Me.ProgressBar1.Maximum * 0.9
            Me.ProgressBar1.PerformStep()

            ' The button is disabled so duplicates are removed only once per load.
            Me.btnDeleteDups.Enabled = False
            ' Set before any save; the Closing handler overwrites it according to the user's
            ' answer.
            UpdatedChanges = True

        Catch ex As Exception

            ' Rows marked before the error stay marked and can still be saved on close.
            MessageBox.Show("Error Number: " & Err.Number & vbCrLf & Err.Description & vbCrLf & vbCrLf & "The action failed, the change is not saved.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            UpdatedChanges = False

        Finally
            Me.Cursor = Cursors.Default
            Me.ProgressBar1.Visible = False

        End Try

    End Sub

    Private Function CheckDups(ByVal strGivenNew() As String, ByVal strGivenOld() As String, ByVal intGivenTotal As Integer) As Boolean
        'Purpose: Check if there is a duplication

        Dim k As Integer
        Dim strNew As String
        Dim strOld As String

        Try
            ' Both values are lowercased, and Option Compare Text also makes <> ignore case; the
            ' loop stops at the first differing column.
            For k = 0 To intGivenTotal - 1
                strNew = strGivenNew(k).ToLower
                strOld = strGivenOld(k).ToLower
                If strNew <> strOld Then
                    CheckDups = False
                    Exit Function
                End If

            Next k

            ' With intGivenTotal zero no column is compared, so the result is True.
            CheckDups = True

        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' An exception leaves the function's default False, so the rows count as different and are
    ''' kept.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem

        ' Each redraw of the second panel moves the progress bar onto that panel's bounds, keeping
        ' it aligned when the status bar is resized.
        If sbdevent.Panel Is Me.StatusBarPanel2 Then
            Dim statusRect As Rectangle = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            Me.ProgressBar1.Bounds = statusRect
        End If
    End Sub
End Class
