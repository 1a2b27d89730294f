' A dialog for setting up a join between two tables of the project's currently selected OLE DB
' database: the user picks table A and table B, a join column in each and a join type, and builds
' a list of join field pairs. The caller sets the properties before showing the form and reads
' UserCanceled, JoinPhase, SelectedTableFields and JoinConditionsCollection after it closes.
' Picking a table reloads that side's column combo, and the blnStartReact flag keeps those
' handlers quiet while the form is being filled. OK hands off to frmSelectOtherFields and then
' builds a JOIN clause string. The setup can be saved to and reloaded from XML templates of
' clsValidValueList records, and status messages are kept in a 50-slot ring buffer on the status
' bar.
Option Explicit On
Option Strict Off


Imports System
Imports System.Data
Imports ADODB
Imports System.Data.OleDb
Imports EltaTix

Namespace EPIPHINY
Public Class frmJoinFieldSetup

    ''' <summary>
    ''' Backs UserCanceled. It stays False until Cancel sets it True, and a completed OK sets it
    ''' back to False.
    ''' </summary>
    Private m_blnQuit As Boolean
    ''' <summary>
    ''' Holds the columns of table B. LoadAndPouplateFieldNames clears and refills it whenever table
    ''' B's columns are loaded, and it is passed on to frmSelectOtherFields.
    ''' </summary>
    Private aobjTableFields As ArrayList = New ArrayList
    ''' <summary>
    ''' Table and field names for sides A and B, plus the generated JOIN text.
    ''' </summary>
    Private m_strTablename, m_strFieldName, m_strTablenameB, m_strFieldNameB, m_strJoinPhase As String
    ''' <summary>
    ''' Receives frmSelectOtherFields.JoinConditionsList after a completed OK.
    ''' </summary>
    Private m_astrJoinConditionsCollection As ArrayList = New ArrayList
    ''' <summary>
    ''' Receives frmSelectOtherFields.SelectedTableFields after a completed OK.
    ''' </summary>
    Private aobjTableFieldsSelected As ArrayList = New ArrayList
    ''' <summary>
    ''' Join pairs the user has recorded. Each entry is also shown in lstJoinFields, and entries are
    ''' matched against list items with TableFieldSimpleAsSameAs.
    ''' </summary>
    Private aobjTableFieldsJoineded As ArrayList = New ArrayList

    ''' <summary>
    ''' While False, every combo SelectedIndexChanged handler exits at once, so filling and
    ''' resetting the combos in UserInterfaceSetup does not trigger database reloads.
    ''' </summary>
    Private blnStartReact As Boolean
    ''' <summary>
    ''' Ring buffer of status messages with slots 0 to 49. InsertMessage writes to it, and
    ''' ShowLastMessage/ShowNextMessage step through it.
    ''' </summary>
    Private strAllMsgs(49) As String
    ''' <summary>
    ''' intErrMsgCount numbers error messages only. intAllMsgCount is the next slot to write, and
    ''' intMsgIndex is the slot currently shown in stpMessage.
    ''' </summary>
    Private intErrMsgCount, intAllMsgCount, intMsgIndex As Integer

    ''' <summary>
    ''' True when the user cancelled this dialog or frmSelectOtherFields. Closing the window by
    ''' other means leaves the last stored value.
    ''' </summary>
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnQuit
        End Get
        Set(ByVal Value As Boolean)
            m_blnQuit = Value
        End Set
    End Property

    ''' <summary>
    ''' The setter stores the caller's ArrayList reference, not a copy, so the Clear and Add calls
    ''' on table B's columns also change the caller's list.
    ''' </summary>
    Public Property AllTableFields() As ArrayList
        Get
            Return aobjTableFields
        End Get
        Set(ByVal Value As ArrayList)
            aobjTableFields = Value
        End Set
    End Property

    ''' <summary>
    ''' Set by MultipleJoinFieldsSolution from table A's combo text when OK completes.
    ''' </summary>
    Public Property JoinTableA() As String
        Get
            Return m_strTablename
        End Get
        Set(ByVal Value As String)
            m_strTablename = Value
        End Set
    End Property
    ''' <summary>
    ''' Before the form loads, UserInterfaceSetup compares this value with the table names to
    ''' preselect table A. After OK it holds the selected field A item's ToString text.
    ''' </summary>
    Public Property JoinFieldA() As String
        Get
            Return m_strFieldName
        End Get
        Set(ByVal Value As String)
            m_strFieldName = Value
        End Set
    End Property

    Public Property JoinTableB() As String
        Get
            Return m_strTablenameB
        End Get
        Set(ByVal Value As String)
            m_strTablenameB = Value
        End Set
    End Property

    Public Property JoinFieldB() As String
        Get
            Return m_strFieldNameB
        End Get
        Set(ByVal Value As String)
            m_strFieldNameB = Value
        End Set
    End Property

    ''' <summary>
    ''' If set before loading, it is shown as a status message. After OK it holds the generated
    ''' clause, for example "Orders INNER JOIN [Customers] ON x = y", where x and y are the field
    ''' items' text.
    ''' </summary>
    Public Property JoinPhase() As String
        Get
            Return m_strJoinPhase
        End Get
        Set(ByVal Value As String)
            m_strJoinPhase = Value
        End Set
    End Property

    ''' <summary>
    ''' Replaced, not merged, with the list returned by frmSelectOtherFields.
    ''' </summary>
    Public Property JoinConditionsCollection() As ArrayList
        Get
            Return m_astrJoinConditionsCollection
        End Get
        Set(ByVal Value As ArrayList)
            m_astrJoinConditionsCollection = Value
        End Set
    End Property


    ''' <summary>
    ''' Replaced with frmSelectOtherFields.SelectedTableFields after a completed OK.
    ''' </summary>
    Public Property SelectedTableFields() As ArrayList
        Get
            Return aobjTableFieldsSelected
        End Get
        Set(ByVal Value As ArrayList)
            aobjTableFieldsSelected = Value
        End Set
    End Property

    ''' <summary>
    ''' The same list that btnSetJoinFields, btnRemove, the Delete key and ApplySetup add to and
    ''' remove from.
    ''' </summary>
    Public Property JoinedTableFields() As ArrayList
        Get
            Return aobjTableFieldsJoineded
        End Get
        Set(ByVal Value As ArrayList)
            aobjTableFieldsJoineded = Value
        End Set
    End Property

    Private Sub frmJoinFieldSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            UserInterfaceSetup()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills both table combos, then preselects table A and locks it so only table B and the fields
    ''' can change.
    ''' </summary>
    Private Sub UserInterfaceSetup()
        Try
            Dim i As Integer
            ' Handlers stay silent while the combos are being filled and cleared.
            blnStartReact = False

            If Not LoadupTableNames(modSystem.MyProject.ProjectCurrentSelectedDB) Then
                Me.Close()
            End If
            ' Starting with no selection means the later SelectedIndex assignment is a real
            ' change, so it fires cboTableA_SelectedIndexChanged.
            cboTableA.SelectedIndex = -1
            cboTableB.SelectedIndex = -1
            ' From here on, selection changes load column lists. The table A preselection below
            ' relies on this to fill cboJoinFieldA.
            blnStartReact = True

            ' Compares each table name, ignoring case, with the JoinFieldA property and selects
            ' the first match. If nothing matches, table A stays unselected.
            For i = 0 To cboTableA.Items.Count - 1
                If JoinFieldA.ToUpper = cboTableA.Items(i).ToString().ToUpper Then
                    cboTableA.SelectedIndex = i
                    Exit For
                End If
            Next i

            ' Join equivalence hints go into the message buffer first, so they can be reached
            ' later with the back and next panels.
            InsertMessage("A Inner Join B = B Inner Join A", False)
            InsertMessage("A Left Join B = B Right Join A", False)
            InsertMessage("A Right Join B = B Left Join A", False)
            If Len(Me.JoinPhase) > 0 Then
                Me.InsertMessage(JoinPhase, False)
            End If

            ' Table A is fixed for this dialog. Programmatic selection, as in ApplySetup, still
            ' works on a disabled combo.
            cboTableA.Enabled = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only the flag is set here. The caller decides what to do with the properties.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        Me.UserCanceled = True
        Me.Close()

    End Sub

    ''' <summary>
    ''' Requires at least one recorded join pair. The clause itself is then built from the four
    ''' combo selections, not from the list.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        If lstJoinFields.Items.Count = 0 Then
            MessageBox.Show("Please set up a valid join relation first", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        MultipleJoinFieldsSolution()

    End Sub

    ''' <summary>
    ''' Copies the combo selections into the properties, runs frmSelectOtherFields modally, and
    ''' builds JoinPhase only if that dialog was not cancelled. Any exception is shown and the form
    ''' stays hidden.
    ''' </summary>
    Private Sub MultipleJoinFieldsSolution()
        Try
            ' The form is hidden during the second dialog and shown again only if that dialog is
            ' cancelled.
            Me.Hide()
            JoinTableA = cboTableA.SelectedItem.ToString
            JoinTableB = cboTableB.SelectedItem.ToString
            JoinFieldA = cboJoinFieldA.SelectedItem.ToString
            JoinFieldB = cboJoinFieldB.SelectedItem.ToString

            ' The second dialog receives table B's name and the same AllTableFields list that was
            ' filled with table B's columns.
            Dim frmNewWindow As New frmSelectOtherFields()
            frmNewWindow.JoinTableB = JoinTableB
            frmNewWindow.AllTableFields = Me.AllTableFields
            frmNewWindow.ShowDialog()

            ' Cancelling the second dialog brings this form back with its state intact, so the
            ' user can adjust it and press OK again.
            If frmNewWindow.UserCanceled Then
                Me.Show()
                Exit Sub
            End If
            Me.UserCanceled = False
            Me.SelectedTableFields = frmNewWindow.SelectedTableFields
            Me.JoinConditionsCollection = frmNewWindow.JoinConditionsList

            ' Table B is wrapped in brackets and table A and the field texts are not. Example: A
            ' "Orders", B "Cust Info" and the left join option give "Orders LEFT JOIN [Cust Info]
            ' ON a = b".
            If optStdJoin.Checked = True Then
                JoinPhase = JoinTableA & " INNER JOIN [" & JoinTableB & "] ON " & _
                            JoinFieldA & " = " & JoinFieldB
            ElseIf optLeftJoin.Checked = True Then
                JoinPhase = JoinTableA & " LEFT JOIN [" & JoinTableB & "] ON " & _
                            JoinFieldA & " = " & JoinFieldB
            Else
                JoinPhase = JoinTableA & " RIGHT JOIN [" & JoinTableB & "] ON " & _
                            JoinFieldA & " = " & JoinFieldB

            End If

            ' The clause goes into the message history before the form closes, so the caller reads
            ' it back through JoinPhase.
            InsertMessage(JoinPhase, False)
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the A-side field combo, then rebuilds lstJoinFields with the recorded pairs whose
    ''' table and joined table match the current A and B selections, ignoring case.
    ''' </summary>
    Private Sub cboTableA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTableA.SelectedIndexChanged
        Try
            ' Exits while setup is running or when the selection was cleared, because SelectedItem
            ' would be Nothing.
            If blnStartReact = False Or cboTableA.SelectedIndex = -1 Then Exit Sub

            Dim strMainTable As String = cboTableA.SelectedItem.ToString
            LoadAndPouplateFieldNames(modSystem.MyProject.ProjectCurrentSelectedDB, strMainTable, True)

            ' The list is only refiltered when both tables are chosen and pairs exist. Otherwise
            ' it keeps its current items.
            If cboTableB.SelectedIndex = -1 Or Me.JoinedTableFields.Count = 0 Then Exit Sub

            Dim strJoinTable As String = cboTableB.SelectedItem.ToString
            ' Only pairs for this exact A/B combination are shown. For example, with A "Orders"
            ' and B "Items", a pair recorded for "Orders" and "Customers" stays in
            ' JoinedTableFields but is hidden.
            lstJoinFields.Items.Clear()
            For i As Integer = 0 To Me.JoinedTableFields.Count - 1
                If Me.JoinedTableFields(i).tablename.ToUpper() = strMainTable.ToUpper() And _
                    Me.JoinedTableFields(i).JoinedTableName.ToUpper() = strJoinTable.ToUpper() Then
                    lstJoinFields.Items.Add(Me.JoinedTableFields(i))
                End If
            Next i

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Mirror of the table A handler for side B. Loading table B's columns also resets
    ''' AllTableFields, then the pair list is refiltered.
    ''' </summary>
    Private Sub cboTableB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTableB.SelectedIndexChanged
        Try
            If blnStartReact = False Or cboTableB.SelectedIndex = -1 Then Exit Sub

            Dim strJoinTable As String = cboTableB.SelectedItem.ToString
            ' The False argument tells LoadAndPouplateFieldNames to fill cboJoinFieldB and
            ' AllTableFields.
            LoadAndPouplateFieldNames(modSystem.MyProject.ProjectCurrentSelectedDB, strJoinTable, False)

            If cboTableA.SelectedIndex = -1 Or Me.JoinedTableFields.Count = 0 Then Exit Sub

            Dim strMainTable As String = cboTableA.SelectedItem.ToString
            lstJoinFields.Items.Clear()
            For i As Integer = 0 To Me.JoinedTableFields.Count - 1
                If Me.JoinedTableFields(i).tablename.ToUpper() = strMainTable.ToUpper() And _
                    Me.JoinedTableFields(i).JoinedTableName.ToUpper() = strJoinTable.ToUpper() Then
                    lstJoinFields.Items.Add(Me.JoinedTableFields(i))
                End If
            Next i

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only the blnStartReact guard runs here, so changing the field A or field B selection
    ''' performs no work of its own.
    ''' </summary>
    Private Sub cboJoinFieldA_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJoinFieldA.SelectedIndexChanged
        Try
            If blnStartReact = False Then Exit Sub


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub cboJoinFieldB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboJoinFieldB.SelectedIndexChanged
        Try
            If blnStartReact = False Then Exit Sub

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Lists every table in the database into both table combos. It returns False after showing the
    ''' error if the connection or schema query fails.
    ''' </summary>
    Private Function LoadupTableNames(ByVal strGivenDBPath As String) As Boolean

        Try
            cboTableA.Items.Clear()
            cboTableB.Items.Clear()

            ' The connection string comes from the shared g_objConnString after its file path is
            ' pointed at the given database, which changes that shared object for later callers
            ' too.
            g_objConnString.ConnectionFilePath = strGivenDBPath
            Dim strConnectionString As String = g_objConnString.ConnectionString

            Dim objOledbConnection As OleDbConnection = New OleDbConnection(strConnectionString)
            'Connection With AccessDB
            objOledbConnection.Open()

            '======================== Collect Table Names
            'Pass Empty Values if filter criteria not provided
            Dim schemaRestrictions As Object() = New Object(3) {Nothing, Nothing, Nothing, "TABLE"}
            ' The four restrictions are catalog, schema, table name and table type. Only the type
            ' is filtered, to "TABLE", so views and system tables are left out.
            Dim schemaTable As DataTable = objOledbConnection.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, _
                                            schemaRestrictions)

            ' Go through each clsTableName to find which ones are tables
            Dim intList As Integer
            Dim StrTableName As String ''current table name
            ' Each table name is added to both combos in the same order, so an index means the
            ' same table in A and B.
            For intList = 0 To schemaTable.Rows.Count - 1
                StrTableName = schemaTable.Rows(intList)("TABLE_NAME").ToString
                cboTableA.Items.Add(StrTableName)
                cboTableB.Items.Add(StrTableName)
            Next

            objOledbConnection.Close() ''Close Connection.

            ' Reaching here means both combos hold the current table list, which may be empty.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reads the column names and .NET types of one table and fills either the A or the B field
    ''' combo with clsTableField items. For side B it also rebuilds AllTableFields.
    ''' </summary>
    Private Function LoadAndPouplateFieldNames(ByVal strGivenDBPath As String, ByVal strGivenTableName As String, ByVal blnGivenTableA As Boolean) As Boolean
        g_objConnString.ConnectionFilePath = strGivenDBPath
        Dim strConnectionString As String = g_objConnString.ConnectionString
        Dim objOledbConnection As OleDbConnection = New OleDbConnection(strConnectionString)
        Dim objDataAdapter As New OleDbDataAdapter
        Dim objDataSet As New DataSet()
        ' Brackets let table names with spaces pass through to the query.
        Dim strSQL As String = "SELECT * FROM [" & strGivenTableName & "]"

        'Testing Access DB connection
        Try
            objDataAdapter.SelectCommand = New OleDbCommand(strSQL, objOledbConnection)

            objDataSet.Clear()

            ' Fills at most one row (start 0, max 1), because only the column layout of the
            ' resulting DataTable is needed.
            objDataAdapter.Fill(objDataSet, 0, 1, "TableHeadersOnly")

            '================Tables found...===========
            If objDataSet Is Nothing Then
                Return False
            End If

            Dim i As Integer ''index
            Dim strFieldName As String  ''field name
            Dim strFieldType As String ''access data format
            ' For side B, AllTableFields is cleared together with the combo, so it always reflects
            ' the most recently loaded table B.
            Dim objTableField As clsTableField

            ''populate clsTableName information
            If blnGivenTableA Then
                cboJoinFieldA.Items.Clear()
            Else
                cboJoinFieldB.Items.Clear()
                AllTableFields.Clear()
            End If

            ' Columns are read in table order, and the loop index i is passed twice to each
            ' clsTableField as its position.
            For i = 0 To objDataSet.Tables("TableHeadersOnly").Columns.Count - 1
                strFieldName = objDataSet.Tables("TableHeadersOnly").Columns(i).ColumnName.ToString
                strFieldType = objDataSet.Tables("TableHeadersOnly").Columns(i).DataType.ToString
                ' The field type text is the .NET type name of the column, for example
                ' "System.Int32", not an Access type name.
                objTableField = New clsTableField(strGivenTableName, strFieldName, False, i, strFieldType, "", strGivenTableName & vbTab & _
                                                    strFieldName, i, False)
                objTableField.OptionalSepertor = "."
                If blnGivenTableA Then
                    cboJoinFieldA.Items.Add(objTableField)
                Else
                    cboJoinFieldB.Items.Add(objTableField)
                    AllTableFields.Add(objTableField)
                End If
            Next
            objOledbConnection.Close() ''Close Connection.

            Return True

        Catch ex As Exception
            MessageBox.Show("Unable to open the database file: " & strGivenDBPath & "  " & strGivenTableName & vbCrLf & _
                         Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Only the back and next panels act. Clicks on the end, message and front panels are ignored,
    ''' and any exception is swallowed.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            End If

            If e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            End If

            If e.StatusBarPanel Is stpEnd Then
            End If

            If e.StatusBarPanel Is stpMessage Then
            End If

            If e.StatusBarPanel Is stpFront Then
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes a message into the next ring slot, shows it in stpMessage and makes it the current
    ''' navigation position. Error messages get a running "Error (n): " prefix.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            ' Wraps once the count passes the last index. After 50 messages the count is 50, which
            ' exceeds 49, so it becomes (50 Mod 49) - 1 = 0 and slot 0 is overwritten.
            If intAllMsgCount > UBound(strAllMsgs) Then
                intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
            End If

            ' For example, the third error message reading "x" is stored as "Error (3): x".
            If blnIsItAError Then
                intErrMsgCount = intErrMsgCount + 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            ' Back and next navigation always restarts from the newest message.
            intMsgIndex = intAllMsgCount
            intAllMsgCount = intAllMsgCount + 1
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Steps one slot back in the ring, wrapping from 0 to 49. It moves only if that slot holds
    ''' text, so while the buffer is not yet full, pressing back at slot 0 lands on an empty slot 49
    ''' and nothing changes.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try
            Dim intNextIndex As Integer = intMsgIndex
            ' Slot 0 wraps to the last index because the buffer is circular.
            If intNextIndex = 0 Then
                intNextIndex = UBound(strAllMsgs)
            Else
                intNextIndex = intNextIndex - 1
            End If

            ' An unwritten slot is Nothing, so both the Nothing check and the length check are
            ' needed before showing it.
            If strAllMsgs(intNextIndex) IsNot Nothing AndAlso Len(strAllMsgs(intNextIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intNextIndex)
                intMsgIndex = intNextIndex
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Steps one slot forward, wrapping from 49 to 0, and skips the move when the target slot is
    ''' empty. This stops navigation at the newest message until the buffer has wrapped.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try
            Dim intNextIndex As Integer = intMsgIndex
            If intNextIndex = UBound(strAllMsgs) Then
                intNextIndex = 0
            Else
                intNextIndex = intNextIndex + 1
            End If

            If strAllMsgs(intNextIndex) IsNot Nothing AndAlso Len(strAllMsgs(intNextIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(intNextIndex)
                intMsgIndex = intNextIndex
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Records the current A/B table and field selection as a join pair.
    ''' </summary>
    Private Sub btnSetJoinFields_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetJoinFields.Click
        Try
            ' The selection check only runs while no pair has been recorded yet.
            If Me.JoinedTableFields.Count = 0 Then
                If cboTableA.SelectedIndex = -1 OrElse cboJoinFieldB.SelectedIndex = -1 OrElse cboJoinFieldB.SelectedIndex = -1 OrElse cboJoinFieldA.SelectedIndex = -1 Then
                    MessageBox.Show("Please select valid field form TableA and TableB respectively.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If

            ' False means the pair is added without a confirmation prompt. A duplicate only
            ' produces a status message.
            AddCurrentJoinFieldSetupToJoinedTableFieldsArrayList(False)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Removes the selected pair from both the backing list and the list box.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Try
            ' Without a selected item there is nothing to remove.
            If lstJoinFields.Items.Count = 0 Or lstJoinFields.SelectedIndex = -1 Then Exit Sub

            ''remove the tablefield from the JoinedTableFields;
            Dim intIndex As Integer
            ' Walks backwards so RemoveAt does not shift entries that have not been visited yet.
            ' Every JoinedTableFields entry that TableFieldSimpleAsSameAs reports as matching the
            ' selected item is removed.
            For intIndex = Me.JoinedTableFields.Count - 1 To 0 Step -1
                If Me.JoinedTableFields.Item(intIndex).TableFieldSimpleAsSameAs(lstJoinFields.Items((lstJoinFields.SelectedIndex))) Then
                    Me.JoinedTableFields.RemoveAt(intIndex)
                End If
            Next
            ' The list item is removed last, because the loop above reads SelectedIndex on every
            ' pass.
            lstJoinFields.Items.RemoveAt(lstJoinFields.SelectedIndex)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a clsTableField from the four combo selections and adds it to both lstJoinFields and
    ''' JoinedTableFields unless an equal pair already exists. It returns True when added, declined
    ''' or a duplicate, and False only on an exception.
    ''' </summary>
    Private Function AddCurrentJoinFieldSetupToJoinedTableFieldsArrayList(ByVal blnGivenAskFirst As Boolean) As Boolean
        Try
            ''generate a new TableField
            Dim aNewTableField As New clsTableField()
            ' Table names come from the item text. Field names come from the late-bound FieldName
            ' of the selected clsTableField items, which Option Strict Off allows.
            aNewTableField.TableName = cboTableA.Items(cboTableA.SelectedIndex).ToString
            aNewTableField.FieldName = cboJoinFieldA.Items(cboJoinFieldA.SelectedIndex).FieldName.ToString
            aNewTableField.JoinedTableName = cboTableB.Items(cboTableB.SelectedIndex).ToString
            aNewTableField.JoinedFieldName = cboJoinFieldB.Items(cboJoinFieldB.SelectedIndex).FieldName.ToString
            aNewTableField.ShowAsJoinRelation = True

            ''check if the new TableField is unique (see clstableField.TableFieldSimpleAsSameAs)
            '' if the newTableField if already in the list
            Dim blnAddable As Boolean
            blnAddable = True
            Dim intIndex As Integer
            ' Linear scan that stops at the first entry TableFieldSimpleAsSameAs reports as equal
            ' to the new pair.
            If Me.JoinedTableFields.Count <> 0 Then
                For intIndex = 0 To Me.JoinedTableFields.Count - 1
                    If Me.JoinedTableFields.Item(intIndex).TableFieldSimpleAsSameAs(aNewTableField) Then
                        blnAddable = False
                        Exit For
                    End If
                Next
            End If

            ' When blnGivenAskFirst is True, the user is asked first, and answering No returns
            ' True without adding anything.
            If blnAddable Then
                ''add new TableField to the listbox and the arrayList (JoinedTableFields)
                If blnGivenAskFirst Then
                    Dim DI As DialogResult = MessageBox.Show("Do you want to add the current Join Field setup to the list?" & vbCrLf & aNewTableField.ToString, _
                                                             g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If DI = DialogResult.No Then
                        Return True
                    End If
                End If
                ' The new pair is selected in the list so it can be removed right away with Delete
                ' or btnRemove.
                lstJoinFields.Items.Add(aNewTableField)
                lstJoinFields.SelectedIndex = lstJoinFields.Items.Count - 1
                Me.JoinedTableFields.Add(aNewTableField)

                InsertMessage("Joined field is added to the list.", False)
            Else
                ''the option is set to not allowing overlapping, but it is overlapping then...

                InsertMessage("The joined field is already in the list.", False)
            End If
            ' True here covers both the added and the duplicate cases.
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Delete and Backspace on the list do the same removal as btnRemove, and other keys are
    ''' ignored.
    ''' </summary>
    Private Sub lstJoinFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstJoinFields.KeyDown
        Try
            If lstJoinFields.Items.Count = 0 Or lstJoinFields.SelectedIndex = -1 Then Exit Sub

            ' Removing backwards keeps the remaining indices valid, and the list item goes last
            ' because the loop uses SelectedIndex.
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                ''remove the tablefield from the JoinedTableFields;
                Dim intIndex As Integer
                For intIndex = Me.JoinedTableFields.Count - 1 To 0 Step -1
                    If Me.JoinedTableFields.Item(intIndex).TableFieldSimpleAsSameAs(lstJoinFields.Items((lstJoinFields.SelectedIndex))) Then
                        Me.JoinedTableFields.RemoveAt(intIndex)
                    End If
                Next
                lstJoinFields.Items.RemoveAt(lstJoinFields.SelectedIndex)
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Asks before discarding recorded pairs, lets the user pick an XML template and applies it
    ''' through ApplySetup.
    ''' </summary>
    Private Sub btnOpenTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenTemplate.Click
        Try
            ''ask for user's confirmation on overwritting the current setup
            If Me.JoinedTableFields.Count > 0 Then
                Dim DI As DialogResult = MessageBox.Show("Do you want to discard your current setups and load up a saved template?", _
                                                        g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If DI = DialogResult.No Then Exit Sub
            End If

            ' The dialog starts in the folder given by g_objAiFolder.SelectFolder and defaults to
            ' the XML filter.
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open saved setup template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            Dim strFilePath As String
            ' Cancelling the file dialog or choosing a path that does not exist ends here with
            ' nothing changed.
            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                strFilePath = IO.Path.GetFullPath(OpenFileDialog1.FileName)
                If Not IO.File.Exists(strFilePath) Then
                    Exit Sub
                End If
                ' ResetCurrentDirectory_AfterFileReturned receives the dialog's returned file
                ' name.
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                Dim aValidValueListCollection As ArrayList = New ArrayList()
                ' ApplySetup runs only when OpenValidValueListTemplate reports success for this
                ' file.
                If OpenValidValueListTemplate(strFilePath, aValidValueListCollection) Then
                    ''read it! populate the childform
                    ApplySetup(aValidValueListCollection)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the current setup as a template, but only when both tables and both join fields are
    ''' selected, because ScanSetup reads all four SelectedItem values.
    ''' </summary>
    Private Sub btnSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTemplate.Click
        Try
            ' Checks the table selection first, then the field selection, and reports whichever is
            ' incomplete.
            If cboTableA.Items.Count = 0 OrElse cboTableB.Items.Count = 0 OrElse cboTableA.SelectedIndex = -1 OrElse cboTableB.SelectedIndex = -1 Then
                MessageBox.Show("The current Setup is not complete." & vbCrLf _
                        & "Table Selection", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If cboJoinFieldA.Items.Count = 0 OrElse cboJoinFieldB.Items.Count = 0 OrElse cboJoinFieldA.SelectedIndex = -1 OrElse cboJoinFieldB.SelectedIndex = -1 Then
                MessageBox.Show("The current Setup is not complete." & vbCrLf _
                        & "Field Selection", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the current Setup As"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Nothing is written if the user cancels the save dialog.
            If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim strReturnFileName As String
            strReturnFileName = IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ResetCurrentDirectory_AfterFileReturned(strReturnFileName, False)

            Dim aValidValueListCollection As ArrayList = New ArrayList()
            ' The success message and the status entry appear only when both building the records
            ' and writing the file succeed.
            If ScanSetup(aValidValueListCollection) Then
                If SaveValidValueListCollection(aValidValueListCollection, True, strReturnFileName) Then
                    MessageBox.Show("Current setup was saved successfully.", "Join Table Setup", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                    InsertMessage("Current Join Table setup was saved as " & strReturnFileName, False)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Sub

    ''' <summary>
    ''' Turns the current GUI state into clsValidValueList records under table "JoinTableSetup", one
    ''' per setting, then one "JoinedFields" record per list item. ApplySetup looks these records up
    ''' by the same names.
    ''' </summary>
    Private Function ScanSetup(ByRef aReturnArrayList As ArrayList) As Boolean
        Try
            Dim i As Integer
            Dim objValidValueList As clsValidValueList

            ' The list is passed ByRef and may hold earlier content, so it is emptied first.
            aReturnArrayList.Clear()

            ''list up joiting table A
            objValidValueList = New clsValidValueList("JoinTableSetup", "TableNameA", "", "", "TableNameA", False)
            ' Values are stored as the items' display text, which is the same text ApplySetup
            ' compares against the combo items when reloading.
            objValidValueList.FieldValidValue = cboTableA.SelectedItem.ToString
            aReturnArrayList.Add(objValidValueList)

            ''list up joiting table B
            objValidValueList = New clsValidValueList("JoinTableSetup", "TableNameB", "", "", "TableNameB", False)
            objValidValueList.FieldValidValue = cboTableB.SelectedItem.ToString
            aReturnArrayList.Add(objValidValueList)

            ''list up joiting field from the left table
            objValidValueList = New clsValidValueList("JoinTableSetup", "FieldNameA", "", "", "FieldNameA", False)
            objValidValueList.FieldValidValue = cboJoinFieldA.SelectedItem.ToString
            aReturnArrayList.Add(objValidValueList)

            ''list up joiting field from the right table
            objValidValueList = New clsValidValueList("JoinTableSetup", "FieldNameB", "", "", "FieldNameB", False)
            objValidValueList.FieldValidValue = cboJoinFieldB.SelectedItem.ToString
            aReturnArrayList.Add(objValidValueList)

            ''join type
            objValidValueList = New clsValidValueList("JoinTableSetup", "JoinTypeIndex", "", "", "JoinTypeIndex", False)
            ' Join type is stored as 1 for left join, 2 for right join and 0 otherwise (inner
            ' join).
            If optLeftJoin.Checked Then
                objValidValueList.FieldValidValue = 1
            ElseIf optRightJoin.Checked Then
                objValidValueList.FieldValidValue = 2
            Else
                objValidValueList.FieldValidValue = 0
            End If
            aReturnArrayList.Add(objValidValueList)

            ' Each pair is saved through its ToString text. ApplySetup splits that text back into
            ' table and field names.
            For i = 0 To lstJoinFields.Items.Count - 1
                objValidValueList = New clsValidValueList("JoinTableSetup", "JoinedFields", "", "", "JoinedFields", False)
                objValidValueList.FieldValidValue = lstJoinFields.Items(i).ToString
                aReturnArrayList.Add(objValidValueList)
            Next
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Restores a template in a fixed order: table A, table B, field A, field B, join type, then
    ''' the pairs. Selecting a table fires its handler, which reloads that side's fields, so the
    ''' field lookups that follow find the reloaded items.
    ''' </summary>
    Private Function ApplySetup(ByVal aSavedVVLCollection As ArrayList) As Boolean
        Try
            ' An empty collection is rejected before anything in the GUI is touched.
            If aSavedVVLCollection.Count = 0 Then
                MessageBox.Show("Saved setup template is empty.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' Each setting is found by scanning for the first record whose table is
            ' "JoinTableSetup" and whose name matches. Later duplicate records are ignored.
            Dim i As Integer
            Dim objValidValueList As clsValidValueList = New clsValidValueList()
            Dim strAns As String = ""
            ''get (Join Table A) from the template
            For i = 0 To aSavedVVLCollection.Count - 1
                objValidValueList = aSavedVVLCollection(i)
                If objValidValueList.FieldTableName = "JoinTableSetup" AndAlso objValidValueList.FieldName = "TableNameA" Then
                    strAns = objValidValueList.FieldValidValue.ToString
                    Exit For
                End If
            Next

            ''read Answer for (Join Table A) Name 
            If Len(strAns) = 0 Or cboTableA.Items.Count = 0 Then
                MessageBox.Show("Could not find a matching Table Name (A) setup.", g_objPublic.EPI_PRODUCTNAME, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                ''Apply setup to the GUI
                For i = 0 To cboTableA.Items.Count - 1
                    ' Case-insensitive match on the item text. A saved name that is missing from
                    ' the current database leaves the combo unchanged and processing continues.
                    If cboTableA.Items(i).ToString().ToLower() = strAns.ToLower() Then
                        cboTableA.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If

            '============================================
            ''get (Join Table B) from the template
            strAns = ""
            ' strAns is reset before each lookup, so a missing record gives an empty answer
            ' instead of the previous setting's value.
            For i = 0 To aSavedVVLCollection.Count - 1
                objValidValueList = aSavedVVLCollection(i)
                If objValidValueList.FieldTableName = "JoinTableSetup" AndAlso objValidValueList.FieldName = "TableNameB" Then
                    strAns = objValidValueList.FieldValidValue.ToString
                    Exit For
                End If
            Next

            ''read Answer for (Join Table B) Name 
            If Len(strAns) = 0 Or cboTableB.Items.Count = 0 Then
                MessageBox.Show("Could not find a matching Table Name (B) setup.", g_objPublic.EPI_PRODUCTNAME, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                ''Apply setup to the GUI
                For i = 0 To cboTableB.Items.Count - 1
                    If cboTableB.Items(i).ToString().ToLower() = strAns.ToLower() Then
                        cboTableB.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If

            '============================================
            ''get (Join Field A) from the template
            strAns = ""
            For i = 0 To aSavedVVLCollection.Count - 1
                objValidValueList = aSavedVVLCollection(i)
                If objValidValueList.FieldTableName = "JoinTableSetup" AndAlso objValidValueList.FieldName = "FieldNameA" Then
                    strAns = objValidValueList.FieldValidValue.ToString
                    Exit For
                End If
            Next

            ''read Answer for (Join Field A) Name 
            If Len(strAns) = 0 Or cboJoinFieldA.Items.Count = 0 Then
                MessageBox.Show("Could not find a matching Field Name (A) setup.", g_objPublic.EPI_PRODUCTNAME, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                ''Apply setup to the GUI
                For i = 0 To cboJoinFieldA.Items.Count - 1
                    If cboJoinFieldA.Items(i).ToString().ToLower() = strAns.ToLower() Then
                        cboJoinFieldA.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If

            '============================================
            ''get (Join Field B) from the template
            strAns = ""
            For i = 0 To aSavedVVLCollection.Count - 1
                objValidValueList = aSavedVVLCollection(i)
                If objValidValueList.FieldTableName = "JoinTableSetup" AndAlso objValidValueList.FieldName = "FieldNameB" Then
                    strAns = objValidValueList.FieldValidValue.ToString
                    Exit For
                End If
            Next

            ''read Answer for (Join Field B) Name 
            If Len(strAns) = 0 Or cboJoinFieldB.Items.Count = 0 Then
                MessageBox.Show("Could not find a matching Field Name (B) setup.", g_objPublic.EPI_PRODUCTNAME, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                ''Apply setup to the GUI
                For i = 0 To cboJoinFieldB.Items.Count - 1
                    If cboJoinFieldB.Items(i).ToString().ToLower() = strAns.ToLower() Then
                        cboJoinFieldB.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If

            '============================================
            ''get (Join Type) from the template
            strAns = ""
            For i = 0 To aSavedVVLCollection.Count - 1
                objValidValueList = aSavedVVLCollection(i)
                If objValidValueList.FieldTableName = "JoinTableSetup" AndAlso objValidValueList.FieldName = "JoinTypeIndex" Then
                    strAns = objValidValueList.FieldValidValue.ToString
                    Exit For
                End If
            Next

            ''read Answer for (Join Type) Index
            If Len(strAns) = 0 OrElse Not IsNumeric(strAns) Then
                MessageBox.Show("Could not find a matching Join Type.", g_objPublic.EPI_PRODUCTNAME, _
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            ' "0" gives inner join and "1" gives left join. Any other number, such as "2" or "7",
            ' gives right join.
            If CInt(strAns) = 0 Then
                optStdJoin.Checked = True       '' basic option
            ElseIf CInt(strAns) = 1 Then
                optLeftJoin.Checked = True      '' left join option
            Else
                optRightJoin.Checked = True     '' right join option
            End If


            ''clear out JoinedTablefield
            lstJoinFields.Items.Clear()
            ' The pairs are rebuilt from the template alone, which replaces the entries the
            ' table-change handlers may have just reloaded into the list. Any return False above
            ' leaves the settings applied before it in place.
            JoinedTableFields.Clear()
            Dim regTableField As clsTableField
            Dim astrJoin() As String
            ''get (Joined Fields)s
            For i = 0 To aSavedVVLCollection.Count - 1
                ' Records with other names, such as the table and field settings, are skipped in
                ' this pass.
                objValidValueList = aSavedVVLCollection(i)
                If objValidValueList.FieldTableName = "JoinTableSetup" AndAlso objValidValueList.FieldName = "JoinedFields" Then
                    regTableField = New clsTableField()
                    ' Each entry was saved as its join text, "TableA.FieldA : TableB.FieldB" (see ScanSetup).
                    astrJoin = Split(objValidValueList.FieldValidValue.ToString, " : ")
                    ' Splitting with a limit of 2 cuts only at the first dot. "Orders.CustID :
                    ' Customers.ID" gives TableName "Orders", FieldName "CustID", JoinedTableName
                    ' "Customers" and JoinedFieldName "ID", and a field written "Cust.ID" stays
                    ' whole.
                    regTableField.TableName = Split(astrJoin(0), ".", 2)(0)
                    regTableField.FieldName = Split(astrJoin(0), ".", 2)(1)
                    regTableField.JoinedTableName = Split(astrJoin(1), ".", 2)(0)
                    regTableField.JoinedFieldName = Split(astrJoin(1), ".", 2)(1)
                    regTableField.ShowAsJoinRelation = True
                    ' Each restored pair is added to both the backing list and the list box,
                    ' matching what AddCurrentJoinFieldSetupToJoinedTableFieldsArrayList does.
                    JoinedTableFields.Add(regTableField)
                    lstJoinFields.Items.Add(regTableField)
                End If
            Next

            ' True means every setting was found. Pairs are restored with no duplicate check.
            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function 'ApplySetup


End Class
End Namespace
