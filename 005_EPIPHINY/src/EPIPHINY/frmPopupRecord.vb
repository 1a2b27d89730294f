Imports System.Data
Imports System.Data.OleDb
Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' Shows the records of QueryCurrent.SQL_Statement (a data point of the graph, the selected rows of
''' a query result) in a grid. Opened editable, Save writes the changes back to the table through a
''' command builder; opened read-only, the grid only shows them. The one shared floating window
''' (modSystem.frmFloatingPopUpDataPoint) is hidden, not closed, so it can be shown again.
''' With OpenWithPresetFieldSelection, only the fields selected in UserPresetFieldSelectionAsTFDs
''' (clsTableField.FieldSelected) are shown.
''' </summary>
Public Class frmPopupRecord
    Inherits System.Windows.Forms.Form

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents lblStatus As System.Windows.Forms.Label

    ''' <summary>
    ''' The query whose SQL_Statement RefreshEverything reads. Setting a new query shows nothing new
    ''' until RefreshEverything is called again.
    ''' </summary>
    Private m_CurrentQuery As New clsQuerySqlStatement
    Private m_blnFloatingSingleWindow As Boolean = False
    ''' <summary>
    ''' Defaults to True. Unless a caller sets OpenAsReadOnly to False before RefreshEverything, no
    ''' update command is built and Save stays hidden.
    ''' </summary>
    Private m_blnReadOnly As Boolean = True
    Private m_blnPresetFieldSelection As Boolean = False
    ''' <summary>
    ''' Read only when OpenWithPresetFieldSelection is True. Each item's FieldName is matched
    ''' against a grid column's DataPropertyName.
    ''' </summary>
    Private m_aPresetTFDs As New ArrayList
    Private m_objDataset As clsEpiphinyDataset
    ''' <summary>
    ''' Starts as True and goes back to True on every refresh. Only a successful Save sets it to
    ''' False, so a caller reading it after the window closes sees False only for saved edits.
    ''' </summary>
    Private m_blnUserCanceled As Boolean = True

    ''' <summary>
    ''' Created by RefreshEverything and reused by SaveChanges. If SaveChanges runs before any
    ''' refresh, the call on Nothing throws, the error is shown in a message box, and SaveChanges
    ''' returns False.
    ''' </summary>
    Private adpRecords As OleDbDataAdapter
    Private dtbRecords As DataTable

#Region "Properties"
    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            Return m_CurrentQuery
        End Get
        Set(ByVal value As clsQuerySqlStatement)
            m_CurrentQuery = value
        End Set
    End Property

    Public Property OpenAsFloatingSingleWindow() As Boolean
        Get
            Return m_blnFloatingSingleWindow
        End Get
        Set(ByVal value As Boolean)
            m_blnFloatingSingleWindow = value
        End Set
    End Property

    Public Property OpenAsReadOnly() As Boolean
        Get
            Return m_blnReadOnly
        End Get
        Set(ByVal value As Boolean)
            m_blnReadOnly = value
        End Set
    End Property

    Public Property OpenWithPresetFieldSelection() As Boolean
        Get
            Return m_blnPresetFieldSelection
        End Get
        Set(ByVal value As Boolean)
            m_blnPresetFieldSelection = value
        End Set
    End Property

    Public Property UserPresetFieldSelectionAsTFDs() As ArrayList
        Get
            Return m_aPresetTFDs
        End Get
        Set(ByVal value As ArrayList)
            m_aPresetTFDs = value
        End Set
    End Property

    Public Property SelectedDataset() As clsEpiphinyDataset
        Get
            Return m_objDataset
        End Get
        Set(ByVal value As clsEpiphinyDataset)
            m_objDataset = value
        End Set
    End Property

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property

    ''' <summary>The records on show (Nothing until RefreshEverything has read them).</summary>
    Public ReadOnly Property RecordTable() As DataTable
        Get
            Return dtbRecords
        End Get
    End Property
#End Region

    Public Sub New()
        DataGridView1 = New System.Windows.Forms.DataGridView
        pnlButtons = New System.Windows.Forms.Panel
        btnSave = New System.Windows.Forms.Button
        btnCancel = New System.Windows.Forms.Button
        lblStatus = New System.Windows.Forms.Label
        Me.SuspendLayout()
        DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        ' With no new-row line, the grid can only edit rows that came from the query.
        DataGridView1.AllowUserToAddRows = False
        pnlButtons.Dock = System.Windows.Forms.DockStyle.Bottom
        pnlButtons.Height = 34
        lblStatus.Location = New System.Drawing.Point(6, 10)
        lblStatus.AutoSize = True
        btnSave.Text = "&Save"
        btnSave.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        btnSave.Location = New System.Drawing.Point(440, 5)
        btnCancel.Text = "&Close"
        btnCancel.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        btnCancel.Location = New System.Drawing.Point(520, 5)
        pnlButtons.Controls.AddRange(New System.Windows.Forms.Control() {lblStatus, btnSave, btnCancel})
        Me.ClientSize = New System.Drawing.Size(600, 300)
        ' The grid is added before the panel. The panel therefore takes the bottom strip and the
        ' grid fills the space left above it.
        Me.Controls.Add(DataGridView1)
        Me.Controls.Add(pnlButtons)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Records"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Reads the records of QueryCurrent.SQL_Statement and shows them with the current options.
    ''' </summary>
    Public Sub RefreshEverything()
        Dim cnnRecords As OleDbConnection = Nothing
        Try
            UserCanceled = True
            ' The grid is unbound before a new table is read, so columns from the previous query
            ' do not linger if Fill fails.
            DataGridView1.DataSource = Nothing
            dtbRecords = New DataTable
            cnnRecords = New OleDbConnection(GetConnectionString(MyProject))
            ' The adapter keeps this connection for later Update calls. Fill and Update open and
            ' close it themselves when it is closed.
            adpRecords = New OleDbDataAdapter(QueryCurrent.SQL_Statement, cnnRecords)
            adpRecords.Fill(dtbRecords)
            If Not OpenAsReadOnly Then
                ' The builder derives the UPDATE from the SELECT. If the query does not expose a
                ' key column, GetUpdateCommand throws, and the error ends up in lblStatus.
                Dim cmbRecords As New OleDbCommandBuilder(adpRecords)
                adpRecords.UpdateCommand = cmbRecords.GetUpdateCommand()
            End If

            DataGridView1.DataSource = dtbRecords
            DataGridView1.ReadOnly = OpenAsReadOnly
            btnSave.Visible = Not OpenAsReadOnly

            ' Every column is hidden first and shown again only if a preset entry has the same
            ' name (compared case-insensitively) with FieldSelected set. For example, with columns
            ' ID and Name and one entry Name marked selected, only Name shows, and ID stays hidden
            ' because nothing matches it.
            If OpenWithPresetFieldSelection AndAlso UserPresetFieldSelectionAsTFDs IsNot Nothing Then
                Dim col As System.Windows.Forms.DataGridViewColumn
                For Each col In DataGridView1.Columns
                    col.Visible = False
                    For Each objTFD As Object In UserPresetFieldSelectionAsTFDs
                        ' objTFD is typed Object, so FieldName and FieldSelected are resolved by
                        ' late binding at run time.
                        If String.Compare(objTFD.FieldName, col.DataPropertyName, True) = 0 Then
                            col.Visible = objTFD.FieldSelected
                            Exit For
                        End If
                    Next
                Next
            End If

            ' For example, 12 rows opened read-only give "12 record(s) (read only)".
            lblStatus.Text = dtbRecords.Rows.Count & " record(s)" & IIf(OpenAsReadOnly, " (read only)", "")
        Catch ex As Exception
            ' Errors are reported in the status label instead of a message box. The grid stays
            ' unbound, because DataSource was cleared before the read.
            lblStatus.Text = Err.Description
        End Try
    End Sub

    ''' <summary>Writes the changed records back to their table. True when it succeeds.</summary>
    Public Function SaveChanges() As Boolean
        Try
            ' Both calls commit the cell that is still being edited to dtbRecords. Without them,
            ' the last value the user typed would not reach Update.
            DataGridView1.EndEdit()
            Me.BindingContext(dtbRecords).EndCurrentEdit()
            ' Only rows changed since Fill are sent, using the update command built in
            ' RefreshEverything.
            adpRecords.Update(dtbRecords)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' If saving fails, the window stays open with the user's edits still in the grid, so they
        ' can try again.
        If SaveChanges() Then
            UserCanceled = False
            Me.Close()
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    Private Sub frmPopupRecord_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' The shared floating window stays alive for the next data point.
        If OpenAsFloatingSingleWindow AndAlso e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Me.Hide()
        End If
    End Sub
End Class
End Namespace
