' Shows a dialog that lists table names and lets the user preview a table and pick one, which the
' caller then reads back from SelectedTableName. Before showing it, the caller sets SQLConnection
' and, if it wants, ConnectionTypeIndex, NeedPickTableWhenLeave and aFieldsNameReadFromInputFile.
' Load fills lstLinkTables either from that list or from the connection's schema. Each click on a
' list builds a quoted SELECT into SQL_Statement and calls FillOutDatagrid to show up to 5000
' rows. The flag blnStartReact stays False until the list is filled, and while it is False the
' selection handlers and the closing prompt do nothing. Option Compare Text makes every string "="
' here case-insensitive.
Option Compare Text
Option Explicit On

Imports System.Data.OleDb

Public Class frmOpenSQLAndSelectTable

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private m_strSQL As String
    Private m_strPath As String
    Private m_strTable As String
    ''' <summary>
    ''' Defaults to True, so a plain close asks for confirmation whenever tables exist and none has
    ''' been chosen.
    ''' </summary>
    Private m_blnNeedPickTale As Boolean = True
    Private m_intConnectionTypeIndex As Integer = 0

    ''' <summary>
    ''' Names supplied by the caller before the form loads; when this list is empty, Load reads the
    ''' names from the database instead.
    ''' </summary>
    Public aFieldsNameReadFromInputFile As New ArrayList
    ''' <summary>
    ''' Gates the selection handlers and the Closing prompt; it is False while the lists are being
    ''' refilled and after Cancel or an empty-list exit.
    ''' </summary>
    Private blnStartReact As Boolean

    Private cnnDb As OleDb.OleDbConnection
    ''' <summary>
    ''' The DataSet and adapter are shared by every preview and are emptied at the start of each
    ''' FillOutDatagrid call.
    ''' </summary>
    Private dstShowResult As New DataSet
    Private adpCurrentTable As New OleDbDataAdapter
    ''' <summary>
    ''' Collects every listed name, each with a line break in front, so the text copied from the
    ''' status bar starts with an empty line.
    ''' </summary>
    Private strMsg As String = ""
    Private strShowingTable As String = ""

    Public Property SQL_Statement() As String
        Get
            Return m_strSQL
        End Get
        Set(ByVal strSQL As String)
            m_strSQL = strSQL
        End Set
    End Property

    Public Property SQLConnection() As String
        Get
            Return m_strPath
        End Get
        Set(ByVal strPath As String)
            m_strPath = strPath
        End Set
    End Property

    Public Property SelectedTableName() As String
        Get
            Return m_strTable
        End Get
        Set(ByVal strTable As String)
            m_strTable = strTable
        End Set
    End Property

    Public Property NeedPickTableWhenLeave() As Boolean
        Get
            Return m_blnNeedPickTale
        End Get
        Set(ByVal blnNeedPickTale As Boolean)
            m_blnNeedPickTale = blnNeedPickTale
        End Set
    End Property

    Public Property ConnectionTypeIndex() As Integer
        Get
            Return m_intConnectionTypeIndex
        End Get
        Set(ByVal intConnectionTypeIndex As Integer)
            m_intConnectionTypeIndex = intConnectionTypeIndex
        End Set
    End Property

#Region "Form control event"

    Private Sub frmOpenDBSelectTable_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim iRetValue As Windows.Forms.DialogResult
        Try
            ' Only acts once Load has finished filling the list; Cancel and the empty-list exit
            ' reset the flag so they close without asking.
            If blnStartReact = False Then Exit Sub
            If NeedPickTableWhenLeave = True Then
                If SelectedTableName = "" AndAlso lstLinkTables.Items.Count > 0 Then
                    iRetValue = MessageBox.Show("Do you want to quit without pick up the table?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    ' 7 is DialogResult.No, so answering No keeps the dialog open.
                    If iRetValue = 7 Then
                        e.Cancel = True
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmOpenDBSelectTable_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim intIndex As Integer
        Dim strItem As String
        Try
            ' With no caller-supplied names, the schema-based loader fills the lists and this
            ' handler does nothing more.
            If aFieldsNameReadFromInputFile.Count = 0 Then
                AnotherWayToGetTableNamesButWontWorkAnymore()
                Exit Sub
            End If

            lstLinkTables.Items.Clear()
            lstViewedTables.Items.Clear()
            blnStartReact = False

            ' Without a connection string there is nothing to preview, so the form closes and
            ' reports an empty table name.
            If Len(SQLConnection) = 0 Then
                SelectedTableName = ""
                Me.Close()
                Exit Sub
            End If
            ' Insert at i is always in range because the list holds exactly i items at that point;
            ' e.g. [a, tData, b] gives a at 0, then tData at 0, then b at 2, which yields tData,
            ' a, b, so the special names move to the top.
            For i = 0 To aFieldsNameReadFromInputFile.Count - 1
                strItem = aFieldsNameReadFromInputFile.Item(i).ToString
                If strItem.ToUpper = "tData".ToUpper Or strItem.ToUpper = "tWell".ToUpper Or strItem.ToUpper = "tSampleLocation".ToUpper Then
                    intIndex = 0
                Else
                    intIndex = i
                End If
                lstLinkTables.Items.Insert(intIndex, strItem)
                strMsg = strMsg + vbCrLf + strItem
            Next

            blnStartReact = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub AnotherWayToGetTableNamesButWontWorkAnymore()
        Dim cnnJoin As OleDbConnection = Nothing
        Dim i As Integer
        Dim intIndex As Integer
        Dim tblTables As DataTable
        Dim strItem As String
        Try
            lstLinkTables.Items.Clear()
            lstViewedTables.Items.Clear()
            blnStartReact = False

            If Len(SQLConnection) = 0 Then
                SelectedTableName = ""
                Me.Close()
                Exit Sub
            End If
            cnnJoin = New OleDbConnection(SQLConnection)
            cnnJoin.Open()
            ' The restriction array is catalog, schema, table name and table type, so only rows
            ' whose type is "TABLE" come back and views and system tables are left out.
            tblTables = cnnJoin.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, New Object() {Nothing, Nothing, Nothing, "TABLE"})

            ' Uses the same front-insertion rule as Load, reading the name from each row's
            ' TABLE_NAME column.
            For i = 0 To tblTables.Rows.Count - 1
                strItem = tblTables.Rows(i)("TABLE_NAME").ToString
                If strItem.ToUpper = "tData".ToUpper Or strItem.ToUpper = "tWell".ToUpper Or strItem.ToUpper = "tSampleLocation".ToUpper Then
                    intIndex = 0
                Else
                    intIndex = i
                End If
                lstLinkTables.Items.Insert(intIndex, tblTables.Rows(i)("TABLE_NAME").ToString)
                strMsg = strMsg + vbCrLf + tblTables.Rows(i)("TABLE_NAME").ToString
            Next
            blnStartReact = True
            cnnJoin.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closes the connection on the error path as well; calling Close on an already closed
            ' connection has no effect.
            If cnnJoin IsNot Nothing Then cnnJoin.Close()
        End Try
    End Sub

    Private Sub lstLinkTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLinkTables.SelectedIndexChanged
        Dim i As Integer
        Dim blnCanAdd As Boolean
        Dim strItem As String

        Try
            If blnStartReact = False Then Exit Sub
            If lstLinkTables.SelectedIndex = -1 Then Exit Sub
            If lstLinkTables.Items.Count = 0 Then Exit Sub

            blnCanAdd = True
            strItem = lstLinkTables.SelectedItem.ToString

            ' The comparison is case-insensitive under Option Compare Text, so "tData" and "TDATA"
            ' count as the same history entry.
            For i = 0 To lstViewedTables.Items.Count - 1
                If lstViewedTables.Items(i).ToString = strItem Then
                    blnCanAdd = False
                    Exit For
                End If
            Next
            If blnCanAdd = True Then
                lstViewedTables.Items.Add(strItem)
            End If
            Cursor = Cursors.WaitCursor
            ' Picks the identifier quoting by connection type and doubles any closing delimiter
            ' inside the name, e.g. a]b becomes [a]]b] and "x"y" becomes "x""y".
            If ConnectionTypeIndex <= 1 Then
                SQL_Statement = "Select * from [" & strItem.Replace("]", "]]") & "]"
            ElseIf ConnectionTypeIndex = 3 Then
                SQL_Statement = "Select * from " & """" & strItem.Replace("""", """""") & """"
            Else
                SQL_Statement = "Select * from `" & strItem.Replace("`", "``") & "`"
            End If
            strShowingTable = strItem
            ' On a failed load the label and SelectedTableName keep their previous values.
            If FillOutDatagrid() = False Then Exit Sub

            lblSelected.Text = "Selected table: " & strItem
            SelectedTableName = strItem
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Delete or Backspace removes the highlighted entry from the viewed-tables history, and any
    ''' error is swallowed.
    ''' </summary>
    Private Sub lstViewedTables_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstViewedTables.KeyDown
        Try
            If lstViewedTables.Items.Count = 0 Then Exit Sub
            If lstViewedTables.SelectedIndex = -1 Then Exit Sub

            If e.KeyCode = System.Windows.Forms.Keys.Delete OrElse e.KeyCode = System.Windows.Forms.Keys.Back Then
                lstViewedTables.Items.RemoveAt(lstViewedTables.SelectedIndex)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Re-previews a table chosen from the history, with the same quoting rules as the main list.
    ''' </summary>
    Private Sub lstViewedTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstViewedTables.SelectedIndexChanged
        Try
            If blnStartReact = False Then Exit Sub
            If lstViewedTables.SelectedIndex = -1 Then Exit Sub
            If lstViewedTables.Items.Count = 0 Then Exit Sub

            Cursor = Cursors.WaitCursor
            If ConnectionTypeIndex <= 1 Then
                SQL_Statement = "Select * from [" & lstViewedTables.SelectedItem.ToString.Replace("]", "]]") & "]"
            ElseIf ConnectionTypeIndex = 3 Then
                SQL_Statement = "Select * from " & """" & lstViewedTables.SelectedItem.ToString.Replace("""", """""") & """"
            Else
                SQL_Statement = "Select * from `" & lstViewedTables.SelectedItem.ToString.Replace("`", "``") & "`"
            End If

            strShowingTable = lstViewedTables.SelectedItem.ToString
            If FillOutDatagrid() = False Then Exit Sub

            lblSelected.Text = "Selected table: " & lstViewedTables.SelectedItem
            ' Picking from the history also changes the returned table name, not only the preview.
            SelectedTableName = lstViewedTables.SelectedItem
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lstLinkTables_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLinkTables.DoubleClick
        Try
            If lstLinkTables.SelectedIndex = -1 Then Exit Sub
            SelectAndClose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Uses late binding on sender, so it works on any control that has SelectedIndex, Items and
    ''' IndexFromPoint.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstLinkTables.MouseDown
        '-------------------------------------------
        ' Clicking below the last item in List Boxes deselects in VB6
        ' Re-Create the same effect in VB.NET
        '-------------------------------------------
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            ' IndexFromPoint returns -1 for a click below the last item, and then the last item is
            ' selected instead.
            If sender.SelectedIndex = -1 Then
                If sender.Items.Count > 0 Then
                    sender.SelectedIndex = sender.Items.Count - 1
                End If
            End If
        Catch
        End Try
    End Sub

#End Region

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        SelectAndClose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Skips the Closing prompt; SelectedTableName keeps whatever the last successful preview
        ' set, because Cancel does not clear it.
        blnStartReact = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shared by the OK button and a double-click on the list.
    ''' </summary>
    Private Sub SelectAndClose()
        Try

            ' When a pick is not required, the form just closes and leaves SelectedTableName as
            ' the last preview set it.
            If NeedPickTableWhenLeave = True Then
                If lstLinkTables.Items.Count = 0 Then
                    SelectedTableName = ""
                    blnStartReact = False
                    Me.Close()
                    Exit Sub
                End If

                ' Keeps the dialog open until a table is highlighted.
                If lstLinkTables.SelectedIndex = -1 Then
                    MessageBox.Show("Please select a table", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                SelectedTableName = CType(lstLinkTables.SelectedItem, String)
            End If

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a new connection for each call, loads at most 5000 rows of SQL_Statement into the
    ''' table "CurrentTable" and binds its default view to the grid. Returns False after showing the
    ''' error together with the failing SQL.
    ''' </summary>
    Private Function FillOutDatagrid() As Boolean
        cnnDb = New OleDb.OleDbConnection(SQLConnection)
        Dim cbd As New OleDb.OleDbCommandBuilder
        Try
            cnnDb.Open()
            adpCurrentTable.SelectCommand = New OleDb.OleDbCommand(SQL_Statement, cnnDb)
            cbd = New OleDb.OleDbCommandBuilder(adpCurrentTable)
            'i have to clear the results because the adapter fills the datatables but doesn't overwrite them with later uses of this function
            dstShowResult.Clear()
            dstShowResult.Tables.Clear()
            ' The arguments are the start record 0 and a limit of 5000 rows, so large tables load
            ' quickly.
            adpCurrentTable.Fill(dstShowResult, 0, 5000, "CurrentTable")

            Dim DataView1 As DataView = dstShowResult.Tables("CurrentTable").DefaultView

            ' Reaching the 5000-row limit is reported as a partial view, so a table with exactly
            ' 5000 rows is also labelled as partial.
            If dstShowResult.Tables("CurrentTable").Rows.Count >= 5000 Then
                StatusBarPanel2.Text = "Showing data of table: " & strShowingTable & " : It only shows partial (first 5000) of the real data to speed up the loading process."
            Else
                StatusBarPanel2.Text = "Showing data of table: " & strShowingTable & " : " & dstShowResult.Tables("CurrentTable").Rows.Count
            End If
            ' ResumeLayout in Finally runs on both the success path and the error path.
            DataGridView1.SuspendLayout()
            DataGridView1.DataSource = DataView1
            cnnDb.Close()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description & vbCrLf & SQL_Statement, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            cnnDb.Close()
            DataGridView1.ResumeLayout()
        End Try
    End Function

    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        ' Copies the accumulated list of table names to the clipboard when any status bar panel is
        ' clicked.
        Clipboard.SetDataObject(strMsg)
    End Sub

End Class
