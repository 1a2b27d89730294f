' Shows two query results side by side, a source and a target, each read through OLE DB into its
' own DataSet and bound to its own DataGridView. The caller must set the SQL text and the dataset
' objects whose connection strings are used before the form is shown, because the Load handler
' reads them straight away. Each grid load opens its connection only for the fill and closes it
' again in Finally. Status text goes into a 20-slot circular message buffer, and the back and next
' panels of the status bar step through it.
Imports System.Data.OleDb
Imports EltaTix.clsEpiphinyDataset
Public Class frmExtraShowTables
    Private m_strSQL1 As String
    Private m_strSQL2 As String
    Private m_aDupCheckingFeildsSource As New ArrayList
    Private m_aDupCheckingFeildsTarget As New ArrayList
    ''' <summary>
    ''' Backing field for UpdatedChanges; Load resets it to False each time the form opens.
    ''' </summary>
    Private m_blnDeletedDups As Boolean
    Private m_objCurrentEpiDB1 As New EltaTix.clsEpiphinyDataset
    Private m_objCurrentEpiDB2 As New EltaTix.clsEpiphinyDataset
    ''' <summary>
    ''' Circular buffer of 20 slots, indices 0 to 19; UBound of it (19) is the wrap limit used by
    ''' InsertMessage, ShowLastMessage and ShowNextMessage.
    ''' </summary>
    Private strAllMsgs(19) As String
    ''' <summary>
    ''' Running count of error messages, used to number them; it is not reset when the buffer wraps.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Slot that the next InsertMessage call writes to.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot whose text is currently shown in stpMessage; back and next step from here.
    ''' </summary>
    Private intMsgIndex As Integer
    Private blnChanged As Boolean
    Private blnUserMadeManulDelete As Boolean = False
    Private cnnDb1 As OleDbConnection
    Private dstShowResult1 As New DataSet
    Private adpCurrentTable1 As New OleDbDataAdapter
    ''' <summary>
    ''' Built from the adapter so it can derive insert, update and delete commands from the SELECT;
    ''' it is replaced on each fill.
    ''' </summary>
    Private cmdbCurrentDb1 As New OleDbCommandBuilder
    Private cnnDb2 As OleDbConnection
    Private dstShowResult2 As New DataSet
    Private adpCurrentTable2 As New OleDbDataAdapter
    Private cmdbCurrentDb2 As New OleDbCommandBuilder

    ''' <summary>
    ''' Read by FillOutDatagrid1 during Load, so it must be set before the form is shown.
    ''' </summary>
    Public Property User_SQL_StatementSource() As String
        Get
            Return m_strSQL1
        End Get
        Set(ByVal value As String)
            m_strSQL1 = value
        End Set
    End Property
    ''' <summary>
    ''' Read by FillOutDatagrid2 during Load, so it must be set before the form is shown.
    ''' </summary>
    Public Property User_SQL_StatementTarget() As String
        Get
            Return m_strSQL2
        End Get
        Set(ByVal value As String)
            m_strSQL2 = value
        End Set
    End Property

    Public Property DupCheckingFieldsSource() As ArrayList
        Get
            Return m_aDupCheckingFeildsSource
        End Get
        Set(ByVal value As ArrayList)
            m_aDupCheckingFeildsSource = value
        End Set
    End Property
    Public Property DupCheckingFieldsTarget() As ArrayList
        Get
            Return m_aDupCheckingFeildsTarget
        End Get
        Set(ByVal value As ArrayList)
            m_aDupCheckingFeildsTarget = value
        End Set
    End Property

    Public Property UpdatedChanges() As Boolean
        Get
            Return m_blnDeletedDups
        End Get
        Set(ByVal value As Boolean)
            m_blnDeletedDups = value
        End Set
    End Property

    ''' <summary>
    ''' Only its ConnectionString is used here, when the source grid is filled.
    ''' </summary>
    Public Property UserSourceDataset() As EltaTix.clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB1
        End Get
        Set(ByVal value As EltaTix.clsEpiphinyDataset)
            m_objCurrentEpiDB1 = value
        End Set
    End Property
    Public Property UserTargetDataset() As EltaTix.clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB2
        End Get
        Set(ByVal value As EltaTix.clsEpiphinyDataset)
            m_objCurrentEpiDB2 = value
        End Set
    End Property

    Private Sub frmExtraShowTables_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'init
            If FillOutDatagrid1() = False OrElse FillOutDatagrid2() = False Then
                Me.Close()
                Exit Sub
            End If
            ' Puts the progress bar inside the status bar so that StatusBar1_DrawItem can lay it
            ' over the stpMessage panel; it stays hidden until shown.
            StatusBar1.Controls.Add(ProgressBar1)
            ProgressBar1.Visible = False
            blnChanged = False
            UpdatedChanges = False
            blnUserMadeManulDelete = False
        Catch ex As Exception
            ' Err is the VB error object, which the Catch fills from the caught exception, so its
            ' Description and Number describe ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Function FillOutDatagrid1() As Boolean
        Dim intRecordsCount As Integer = 0
        'show data for table1
        cnnDb1 = New OleDbConnection(UserSourceDataset.ConnectionString)
        ' The connection is created before Try so Finally can close it; if the constructor throws,
        ' the exception reaches the Load handler's Catch instead.
        Try
            cnnDb1.Open()
            adpCurrentTable1.SelectCommand = New OleDbCommand(User_SQL_StatementSource, cnnDb1)
            cmdbCurrentDb1 = New OleDbCommandBuilder(adpCurrentTable1)
            ' Drops rows from any earlier fill so that Fill does not append to them.
            dstShowResult1.Clear()
            adpCurrentTable1.Fill(dstShowResult1, "CurrentTable")
            DataGridView1.SuspendLayout()

            'fill out the datagrid
            Dim objNewData As DataView = (dstShowResult1.Tables.Item("CurrentTable").DefaultView)
            ' Binding the table's DefaultView makes grid edits change the DataTable rows that the
            ' adapter and command builder work on.
            DataGridView1.DataSource = objNewData
            intRecordsCount = dstShowResult1.Tables.Item("CurrentTable").Rows.Count
            ' With 42 rows this puts " Showing Records of source table: 42" in the status panel
            ' and in the first free buffer slot.
            InsertMessage(" Showing Records of source table: " & intRecordsCount, False)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            DataGridView1.ResumeLayout()
            ' Closes even on failure; the filled DataSet and the grid keep working without an open
            ' connection.
            cnnDb1.Close()
        End Try
    End Function

    ''' <summary>
    ''' Same steps as FillOutDatagrid1, using the target SQL, connection and grid.
    ''' </summary>
    Private Function FillOutDatagrid2() As Boolean
        Dim intRecordsCount As Integer = 0
        'show data for table2
        cnnDb2 = New OleDbConnection(UserTargetDataset.ConnectionString)
        Try
            cnnDb2.Open()
            adpCurrentTable2.SelectCommand = New OleDbCommand(User_SQL_StatementTarget, cnnDb2)
            cmdbCurrentDb2 = New OleDbCommandBuilder(adpCurrentTable2)
            dstShowResult2.Clear()
            adpCurrentTable2.Fill(dstShowResult2, "CurrentTable")
            DataGridView2.SuspendLayout()

            'fill out the datagrid
            Dim objNewData As DataView = (dstShowResult2.Tables.Item("CurrentTable").DefaultView)
            DataGridView2.DataSource = objNewData
            intRecordsCount = dstShowResult2.Tables.Item("CurrentTable").Rows.Count
            InsertMessage(" Showing Records of target table: " & intRecordsCount, False)
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            DataGridView2.ResumeLayout()
            cnnDb2.Close()
        End Try
    End Function

    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Dim rect As System.Drawing.Rectangle
        Try
            ' Draw the progress bar in the panel.
            If sbdevent.Panel Is stpMessage Then
                ' Runs only when the status bar owner-draws stpMessage, and sizes the progress bar
                ' to that panel's bounds so it covers the message area.
                rect = New System.Drawing.Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                ProgressBar1.Bounds = rect
            End If
        Catch ex As Exception
            'hopes to capture a situation where the user resizes the screen at start up
        End Try
    End Sub

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            ' Only the back and next panels do anything; clicks on the other panels fall through
            ' idle.
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpOptions Then
            ElseIf e.StatusBarPanel Is stpMessage Then
            ElseIf e.StatusBarPanel Is stpFront Then
                'idle
            End If
        Catch ex As Exception

        End Try
    End Sub

    'Insert message in to the array -strAllMsgs()-
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            ' Wraps the write position: the counter grows by one per call, so it passes 19 only at
            ' 20, and (20 Mod 19) - 1 = 0 sends it back to slot 0, overwriting the oldest message.
            If intAllMsgCount > UBound(strAllMsgs) Then
                intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
            End If
            If blnIsItAError Then
                ' Errors get a running number, for example a third error becomes "Error (3): "
                ' followed by the text.
                intErrMsgCount += 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If
            stpMessage.Style = StatusBarPanelStyle.Text
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            ' Points the back and next navigation at the message just written.
            intMsgIndex = intAllMsgCount
            intAllMsgCount += 1
        Catch ex As Exception
            'idle
        End Try
    End Sub

    'called if the back bottom on the messages is clicked...
    Private Sub ShowLastMessage()
        Dim intshowIndex As Integer
        Try
            intshowIndex = intMsgIndex
            ' Steps backward, wrapping from slot 0 to slot 19.
            If intshowIndex = 0 Then
                intshowIndex = UBound(strAllMsgs)
            Else
                intshowIndex -= 1
            End If
            ' Stops on an empty slot: after two messages in slots 0 and 1, back from 1 shows 0,
            ' but back again reaches 19, which is Nothing, so slot 0 stays shown.
            If strAllMsgs(intshowIndex) Is Nothing Then
                Exit Sub
            ElseIf Len(strAllMsgs(intshowIndex)) = 0 Then
                Exit Sub
            Else
                stpMessage.Text = strAllMsgs(intshowIndex)
                intMsgIndex = intshowIndex
            End If
        Catch ex As Exception
            'idle
        End Try
    End Sub

    'called if the next button on the messages is clicked...
    Private Sub ShowNextMessage()
        Dim intshowIndex As Integer
        Try
            intshowIndex = intMsgIndex
            ' Steps forward, wrapping from slot 19 to slot 0; an empty slot leaves the current
            ' message and index unchanged.
            If intshowIndex = UBound(strAllMsgs) Then
                intshowIndex = 0
            Else
                intshowIndex += 1
            End If
            If strAllMsgs(intshowIndex) Is Nothing Then
                Exit Sub
            ElseIf Len(strAllMsgs(intshowIndex)) = 0 Then
                Exit Sub
            Else
                stpMessage.Text = strAllMsgs(intshowIndex)
                intMsgIndex = intshowIndex
            End If
        Catch ex As Exception
            'idle
        End Try

    End Sub
End Class
