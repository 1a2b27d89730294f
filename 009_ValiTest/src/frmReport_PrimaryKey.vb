' Lets the user resolve duplicate primary-key values in one table by comparing the records that
' share a key and building a final set of field values. Load reads key values that occur more than
' once from tblTempCheckPK into lstPKs. Choosing a key lists its records in lstSelection, and
' choosing a record shows its field values in lstAllValues1 while the previously viewed record
' moves to lstAllValues2. Values reach lstFinalValue by double-click, drag and drop or the context
' menu, row for row against lstAllFields, and blnStartReact mutes the selection handlers while the
' code moves selections itself. The caller must set CurrentWorkingOnDatabasePath,
' InputDataTableName and FieldAsPrimaryKey before the form loads, and the status bar keeps a ring
' of recent messages. With Option Compare Text, string comparisons such as the Tag checks here
' ignore case.
Option Compare Text

''' <summary>
''' Rows in lstAllFields, lstAllValues1, lstAllValues2 and lstFinalValue stand for the same field
''' whenever their item counts match, and the selection handlers rely on that match.
''' </summary>
Public Class frmReport_PrimaryKey
    ''' <summary>
    ''' Stays True until Load finishes both queries, so a failed Load or the Cancel button closes
    ''' the form without the confirmation prompt.
    ''' </summary>
    Private blnUserCanceled As Boolean
    Private m_strCurrentWorkingOnDatabasePath As String
    Private m_strInputTableName As String
    Private m_strFieldAsPK As String

    ''' <summary>
    ''' Ring buffer of status-bar messages with slots 0 to 49, so UBound(strAllMsgs) is 49.
    ''' </summary>
    Private strAllMsgs(49) As String
    ''' <summary>
    ''' Running count of error messages, used to number them; nothing here resets it.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Next slot InsertMessage writes into.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot shown on stpMessage now; the Back and Next panels step from here.
    ''' </summary>
    Private intMsgIndex As Integer
    ''' <summary>
    ''' Holds the same clsValidValueList objects as lstPKs, in the same order.
    ''' </summary>
    Private aCompleteListOfPK As New ArrayList
    ''' <summary>
    ''' Holds the same objects as lstSelection; PopulateListBoxOfSelection clears and refills both
    ''' together.
    ''' </summary>
    Private aListOfRecordsBasedOnPK As New ArrayList
    ''' <summary>
    ''' Filled by GetFieldsNameFromDatabaseAndMakeVVLArray; its count sets how many rows
    ''' lstFinalValue gets and which value lists count as aligned.
    ''' </summary>
    Private aAllFields As New ArrayList
    ''' <summary>
    ''' Field values of the record shown in lstAllValues1, in column order; the Replace menu items
    ''' copy from it by index.
    ''' </summary>
    Private aFieldValueListAsDups As New ArrayList
    Private objCurrentDb As New EltaTix.clsEpiphinyDataset
    ''' <summary>
    ''' Also set False during Load and around every programmatic SelectedIndex change, so the
    ''' affected handlers return at once instead of re-syncing or starting a drag.
    ''' </summary>
    Private blnStartReact As Boolean    'start receiving events when listboxes are selected

    ''' <summary>
    ''' Lets the caller tell after closing whether OK or Cancel ended the dialog; OK sets it False
    ''' and Cancel sets it True.
    ''' </summary>
    Public Property UserCanceled() As Boolean
        Get
            Return blnUserCanceled
        End Get
        Set(ByVal Value As Boolean)
            blnUserCanceled = Value
        End Set
    End Property

    ''' <summary>
    ''' Read by Load to point the dataset object at the database file, and by the status bar to open
    ''' that file or its folder.
    ''' </summary>
    Public Property CurrentWorkingOnDatabasePath() As String
        Get
            Return m_strCurrentWorkingOnDatabasePath
        End Get
        Set(ByVal Value As String)
            m_strCurrentWorkingOnDatabasePath = Value
        End Set
    End Property

    ''' <summary>
    ''' Table holding the duplicate records; its name is joined straight into each SELECT text.
    ''' </summary>
    Public Property InputDataTableName() As String
        Get
            Return m_strInputTableName
        End Get
        Set(ByVal Value As String)
            m_strInputTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' Column name joined into the SQL for both tblTempCheckPK and the input table, so it must name
    ''' a column in each.
    ''' </summary>
    Public Property FieldAsPrimaryKey() As String
        Get
            Return m_strFieldAsPK
        End Get
        Set(ByVal Value As String)
            m_strFieldAsPK = Value
        End Set
    End Property

    ''' <summary>
    ''' When UserCanceled is True the form closes with no prompt. Otherwise Yes closes it and Cancel
    ''' keeps it open. A No answer matches none of the branches and leaves e.Cancel untouched, so
    ''' the form still closes.
    ''' </summary>
    Private Sub frmReport_PrimaryKey_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim ReturnAnswer As DialogResult

        Try
            If Me.UserCanceled Then
                Exit Sub
            Else
                ReturnAnswer = MessageBox.Show("Close?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If ReturnAnswer = System.Windows.Forms.DialogResult.OK Then
                    Exit Sub
                ElseIf ReturnAnswer = System.Windows.Forms.DialogResult.OK Then
                    Exit Sub
                ElseIf ReturnAnswer = System.Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                ElseIf ReturnAnswer = System.Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            ' Err.Description and Err.Number reflect the caught exception through the Visual Basic
            ' Err object; the text is also logged to the status-bar history.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' The order matters. UserCanceled is set True first so an early Close skips the prompt.
    ''' blnStartReact is set False so filling the list boxes fires no selection logic. The
    ''' connection settings are applied before either query reads objCurrentDb.ConnectionString.
    ''' </summary>
    Private Sub frmReport_PrimaryKey_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.UserCanceled = True
            blnStartReact = False

            objCurrentDb.InitializeAll()
            objCurrentDb.ConnectionTypeIndex = 0
            objCurrentDb.EpiAccessDatabase.ConnectionFilePath = Me.CurrentWorkingOnDatabasePath

            'If we can get the primary keys
            If GetAllPKs() = False Then
                Me.Close()
                Exit Sub
            End If
            ' With no duplicates the lists are disabled but the field list still loads and the
            ' form stays open.
            If aCompleteListOfPK.Count = 0 Then
                TurnOffControl()
            End If
            'If we can get all the fields
            If GetAllFields() = False Then
                Me.Close()
                Exit Sub
            End If

            ' Reached only when both GetAllPKs and GetAllFields succeeded; only from here on do
            ' the selection handlers respond.
            Me.UserCanceled = False
            blnStartReact = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Disables five list boxes; lstAllValues2 is not among them.
    ''' </summary>
    Private Sub TurnOffControl()
        lstPKs.Enabled = False
        lstAllFields.Enabled = False
        lstAllValues1.Enabled = False
        lstFinalValue.Enabled = False
        lstSelection.Enabled = False
    End Sub

    ''' <summary>
    ''' Setting UserCanceled True first makes FormClosing close without asking.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.UserCanceled = True
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' With UserCanceled False, FormClosing asks "Close?" before the form goes away.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Me.UserCanceled = False
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The modAction helper fills aAllFields; on success each entry is copied into lstAllFields in
    ''' the same order, so row i of the list matches aAllFields(i). A False from the helper leaves
    ''' lstAllFields as it was.
    ''' </summary>
    Private Function GetAllFields() As Boolean
        Dim intCount As Integer
        Try
            If modAction.GetFieldsNameFromDatabaseAndMakeVVLArray(objCurrentDb, Me.InputDataTableName, aAllFields, True) = False Then
                Return False
            Else
                lstAllFields.Items.Clear()
                For intCount = 0 To aAllFields.Count - 1
                    lstAllFields.Items.Add(aAllFields(intCount))
                Next
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Reads tblTempCheckPK, which must already hold a CountOfPK per key value, and keeps only
    ''' counts above one, sorted by key. For rows (A,3), (B,1), (C,2), lstPKs gets A and C with
    ''' descriptions "3" and "2". Each kept row becomes a clsValidValueList: FieldValidValue holds
    ''' the key value and FieldDescription holds the count.
    ''' </summary>
    Private Function GetAllPKs() As Boolean
        Dim objOleDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim objOleDBConnection As System.Data.OleDb.OleDbConnection
        Dim dt As DataTable
        Dim intCount As Integer
        Dim strSQL As String
        Dim objRow As DataRow
        Dim objVVL As EltaTix.clsValidValueList

        Try
            'just ignore if value is less than two
            strSQL = "SELECT " & Me.FieldAsPrimaryKey & ", CountOfPK FROM tblTempCheckPK WHERE CountOfPK > 1 ORDER BY " & Me.FieldAsPrimaryKey
            objOleDBConnection = New System.Data.OleDb.OleDbConnection(objCurrentDb.ConnectionString)
            objOleDataAdapter = New System.Data.OleDb.OleDbDataAdapter
            objOleDataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQL, objOleDBConnection)
            dt = New DataTable
            ' A DataAdapter opens a closed connection for Fill and closes it again afterwards, so
            ' no explicit Open is needed.
            objOleDataAdapter.Fill(dt)
            If dt Is Nothing Then
                Return False
            Else
                ' Both lists are cleared first so a repeated call does not add duplicate entries.
                aCompleteListOfPK.Clear()
                lstPKs.Items.Clear()
                For intCount = 0 To dt.Rows.Count - 1
                    objRow = dt.Rows(intCount)
                    objVVL = New EltaTix.clsValidValueList
                    objVVL.FieldName = "PK"
                    objVVL.FieldTableName = "tblTempCheckPK"
                    ' A DBNull key becomes an empty string through ToString.
                    objVVL.FieldValidValue = objRow(Me.FieldAsPrimaryKey).ToString
                    objVVL.FieldDescription = objRow("CountOfPK").ToString
                    aCompleteListOfPK.Add(objVVL)
                    ' The text the list shows for this object is what lstPKs_SelectedIndexChanged
                    ' later reads back and passes on as the key value.
                    Me.lstPKs.Items.Add(objVVL)
                Next
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Setting SelectedIndex here raises SelectedIndexChanged, and for lstAllValues1 and
    ''' lstAllValues2 that handler starts a drag, so one press both selects and drags.
    ''' IndexFromPoint returns -1 below the last item, and the click then selects the last item:
    ''' with 5 items, a click in the blank area selects index 4. An empty list stays at -1, and
    ''' errors are ignored.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
    Handles lstPKs.MouseDown, lstAllFields.MouseDown, lstAllValues1.MouseDown, lstSelection.MouseDown, lstFinalValue.MouseDown
        'Select the listbox item under the mouse

        Try
            sender.Focus()

            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            'if the currently selected one is not item==-1
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The dropped text goes into the lstFinalValue row at lstAllFields.SelectedIndex, not at the
    ''' drop position. The value-list handlers sync that index to the dragged row before the drag
    ''' starts.
    ''' </summary>
    Private Sub lstFinalValue_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFinalValue.DragDrop
        'Get the current index of the items for the source ListBox. We must get the current index here because it is 
        'shifted if we attempt to do the drag/drop with it

        ' Declare the variables.
        Dim intSelectedIndex As Integer
        Dim strDraggedValue As String

        Try
            If lstAllFields.SelectedIndex = -1 Then
                Exit Sub
            Else
                ' Get the dragged string value.
                strDraggedValue = e.Data.GetData(DataFormats.Text).ToString()
                ' For an empty final list, one blank row per field is added first so the target
                ' index exists. With 8 fields and field 3 selected, lstFinalValue gets 8 blank
                ' rows and then row 3 receives the value.
                If lstFinalValue.Items.Count = 0 Then
                    MakeAnEmptyFinalListbox()
                End If
                intSelectedIndex = lstAllFields.SelectedIndex
                ' Put the string into the ListBox at the selected field.
                lstFinalValue.Items(intSelectedIndex) = strDraggedValue
                ' Add the dragged value to the clipboard
                Clipboard.SetDataObject(strDraggedValue)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lstFinalValue_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFinalValue.DragEnter
        ' Any data entering lstFinalValue is accepted as a move; DragDrop then reads it in text
        ' format.
        e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Adds one empty string per lstAllFields row after any existing items. Every caller first
    ''' checks that lstFinalValue is empty, so the final list ends up with exactly the field count.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub MakeAnEmptyFinalListbox()
        Dim intCount As Integer
        Try
            For intCount = 0 To lstAllFields.Items.Count - 1
                lstFinalValue.Items.Add("")
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the text of the selected value in lstAllValues1, from the current record, into the
    ''' final slot of the field selected in lstAllFields. The three guards need a selected field, a
    ''' non-empty value list and a selected value.
    ''' </summary>
    Private Sub lstAllValues1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllValues1.DoubleClick
        Dim strSelectedText As String
        Dim intSelectedIndex As Integer

        Try
            If lstAllFields.SelectedIndex = -1 Then
                Exit Sub
            ElseIf lstAllValues1.Items.Count = 0 Then
                Exit Sub
            ElseIf lstAllValues1.SelectedIndex = -1 Then
                Exit Sub
            Else
                strSelectedText = lstAllValues1.Items(lstAllValues1.SelectedIndex).ToString
                If lstFinalValue.Items.Count = 0 Then
                    MakeAnEmptyFinalListbox()
                End If
                intSelectedIndex = lstAllFields.SelectedIndex
                ' Put the string into the ListBox at the selected field.
                lstFinalValue.Items(intSelectedIndex) = strSelectedText
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same as the lstAllValues1 double-click, but takes the value from lstAllValues2, which holds
    ''' the previously viewed record.
    ''' </summary>
    Private Sub lstAllValues2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllValues2.DoubleClick
        Dim strSelectedText As String
        Dim intSelectedIndex As Integer

        Try
            If lstAllFields.SelectedIndex = -1 Then
                Exit Sub
            ElseIf lstAllValues2.Items.Count = 0 Then
                Exit Sub
            ElseIf lstAllValues2.SelectedIndex = -1 Then
                Exit Sub
            Else
                strSelectedText = lstAllValues2.Items(lstAllValues2.SelectedIndex).ToString
                If lstFinalValue.Items.Count = 0 Then
                    MakeAnEmptyFinalListbox()
                End If
                intSelectedIndex = lstAllFields.SelectedIndex
                ' Put the string into the ListBox at the selected field.
                lstFinalValue.Items(intSelectedIndex) = strSelectedText
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

#Region "Status Bar functions"
    ''' <summary>
    ''' Fires only while the panel is owner-drawn; it stretches ProgressBar1 over stpMessage. Once
    ''' InsertMessage switches stpMessage to the Text style, this event no longer fires for that
    ''' panel.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, _
                    ByVal sbdevent As StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        'Put the Progress Bar on top of the statusbar
        Dim r As Rectangle
        If sbdevent.Panel Is stpMessage Then
            r = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, _
                              sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r
        End If
    End Sub

    'Panel Click event occurs only when the user clicks the StatusBarPanel extension, not the whole status bar
    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As StatusBarPanelClickEventArgs) _
    Handles StatusBar1.PanelClick
        ' stpBack and stpNext page through the message history. stpOptions opens the database file
        ' with its associated program. stpFront opens the file's folder, or g_strUserTempFolder
        ' when no path is set. Errors are ignored.
        Dim strFolder As String
        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            End If

            If e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            End If

            If e.StatusBarPanel Is stpOptions Then
                If Len(Me.CurrentWorkingOnDatabasePath) > 0 AndAlso IO.File.Exists(Me.CurrentWorkingOnDatabasePath) Then
                    System.Diagnostics.Process.Start(Me.CurrentWorkingOnDatabasePath)
                End If
            End If

            If e.StatusBarPanel Is stpMessage Then
            End If

            If e.StatusBarPanel Is stpFront Then
                ' When a path is set but its folder is missing, nothing opens; the temp folder is
                ' used only when the path is empty.
                If Len(Me.CurrentWorkingOnDatabasePath) > 0 Then
                    strFolder = IO.Path.GetDirectoryName(Me.CurrentWorkingOnDatabasePath)
                    If IO.Directory.Exists(strFolder) Then
                        System.Diagnostics.Process.Start(strFolder)
                    End If
                ElseIf IO.Directory.Exists(g_strUserTempFolder) Then
                    System.Diagnostics.Process.Start(g_strUserTempFolder)
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes the message into slot intAllMsgCount, shows it, makes that slot current for Back/Next
    ''' and advances the counter. Errors get a running number, as in "Error (3): text". Mod binds
    ''' tighter than minus, so at count 50 the counter becomes (50 Mod 49) - 1 = 0 and the 51st
    ''' message overwrites slot 0.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        ' Switching to the Text style replaces whatever the panel was drawing, such as the
        ' progress bar, with this message.
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Steps one slot back, wrapping from 0 to 49, and moves only when that slot holds text. With
    ''' messages in slots 0 to 2 and slot 0 shown, slot 49 is empty, so the display stays on slot 0.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim i As Integer

        i = intMsgIndex
        If i = 0 Then
            i = UBound(strAllMsgs)
        Else
            i = i - 1
        End If

        If Not strAllMsgs(i) Is Nothing AndAlso Len(strAllMsgs(i)) <> 0 Then
            stpMessage.Text = strAllMsgs(i)
            intMsgIndex = i
        End If
    End Sub

    ''' <summary>
    ''' Steps one slot forward, wrapping from 49 to 0, under the same non-empty rule. With slots 0
    ''' to 2 filled and slot 2 shown, slot 3 is empty and nothing changes.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim i As Integer

        i = intMsgIndex
        If i = UBound(strAllMsgs) Then
            i = 0
        Else
            i = i + 1
        End If

        If Not strAllMsgs(i) Is Nothing AndAlso Len(strAllMsgs(i)) <> 0 Then
            stpMessage.Text = strAllMsgs(i)
            intMsgIndex = i
        End If
    End Sub
#End Region

    Private Sub lstPKs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPKs.SelectedIndexChanged
        Dim strSelectedPK As String
        Dim strToolTip As String

        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If lstPKs.SelectedIndex = -1 Then
                Exit Sub
            End If
            strSelectedPK = lstPKs.Items(lstPKs.SelectedIndex).ToString
            ' FieldDescription holds the CountOfPK value stored by GetAllPKs; the item is
            ' late-bound, so the property is resolved at run time.
            strToolTip = "Total records: " & lstPKs.Items(lstPKs.SelectedIndex).FieldDescription.ToString
            ToolTip1.SetToolTip(lstPKs, strToolTip)
            PopulateListBoxOfSelection(strSelectedPK)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Lists every input-table row whose key column equals the given value, as positional OLE DB
    ''' parameter "?", sorted by the reserved field named in
    ''' astrReservedFieldTranslated_tblLocation(0). Each item's FieldValidValue holds that reserved
    ''' field's value, which PopulateListBoxOfValues later uses to find exactly one row.
    ''' FieldDescription holds the key. All value lists and the final list are then cleared so
    ''' nothing from the previous key remains.
    ''' </summary>
    Private Function PopulateListBoxOfSelection(ByVal strGivenPKValue As String) As Boolean
        Dim objOleDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim objOleDBConnection As System.Data.OleDb.OleDbConnection
        Dim dt As DataTable
        Dim intCount As Integer
        Dim strSQL As String
        Dim objRow As DataRow
        Dim objVVL As EltaTix.clsValidValueList

        Try
            lstSelection.Items.Clear()
            strSQL = "SELECT " & Me.FieldAsPrimaryKey & ", " & modSystem_ValiTest.astrReservedFieldTranslated_tblLocation(0) & " FROM " & Me.InputDataTableName & " WHERE " & Me.FieldAsPrimaryKey & " = ? ORDER BY " & modSystem_ValiTest.astrReservedFieldTranslated_tblLocation(0)

            objOleDBConnection = New System.Data.OleDb.OleDbConnection(objCurrentDb.ConnectionString)
            objOleDataAdapter = New System.Data.OleDb.OleDbDataAdapter
            objOleDataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQL, objOleDBConnection)
            ' OLE DB matches parameters by position, not by name, so the "?" name is only a
            ' placeholder.
            objOleDataAdapter.SelectCommand.Parameters.AddWithValue("?", strGivenPKValue)
            dt = New DataTable
            objOleDataAdapter.Fill(dt)
            If dt Is Nothing Then
                Return False
            Else
                aListOfRecordsBasedOnPK.Clear()
                lstSelection.Items.Clear()
                For intCount = 0 To dt.Rows.Count - 1
                    objRow = dt.Rows(intCount)
                    objVVL = New EltaTix.clsValidValueList
                    objVVL.FieldName = "Selection"
                    objVVL.FieldTableName = Me.InputDataTableName
                    objVVL.FieldValidValue = objRow(modSystem_ValiTest.astrReservedFieldTranslated_tblLocation(0)).ToString
                    objVVL.FieldDescription = objRow(Me.FieldAsPrimaryKey).ToString
                    aListOfRecordsBasedOnPK.Add(objVVL)
                    Me.lstSelection.Items.Add(objVVL)
                Next
                ' Clearing the Tag keeps lstSelection_SelectedIndexChanged from skipping the first
                ' pick in the new list as a repeat.
                lstSelection.Tag = ""
                lstAllValues1.Items.Clear()
                lstAllValues2.Items.Clear()
                lstFinalValue.Items.Clear()
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The Tag holds the text of the last record loaded, and picking the same text again returns
    ''' early. Each load moves the current values into lstAllValues2, so loading the same record
    ''' twice would make both value lists identical.
    ''' </summary>
    Private Sub lstSelection_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelection.SelectedIndexChanged
        Dim strSelectedPK As String
        Dim strToolTip As String

        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If lstSelection.SelectedIndex = -1 Then
                Exit Sub
            End If
            ' This text, not the key, is the value PopulateListBoxOfValues matches against the
            ' reserved field.
            strSelectedPK = lstSelection.Items(lstSelection.SelectedIndex).ToString
            If strSelectedPK = lstSelection.Tag Then
                Exit Sub
            End If
            lstSelection.Tag = strSelectedPK
            ' FieldDescription holds the key value stored by PopulateListBoxOfSelection.
            strToolTip = "Primary Key: " & lstSelection.Items(lstSelection.SelectedIndex).FieldDescription.ToString

            ToolTip1.SetToolTip(lstSelection, strToolTip)
            PopulateListBoxOfValues(strSelectedPK)
            ' Selecting row 0 fires lstAllFields_SelectedIndexChanged, which aligns the value
            ' lists and the final list to the first field when their counts match.
            If lstAllFields.Items.Count > 0 Then
                lstAllFields.SelectedIndex = 0
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Needs exactly one row where the reserved field equals the given ID; with zero or several
    ''' rows it returns False and leaves all lists alone. The current lstAllValues1 items are copied
    ''' into lstAllValues2 first. After viewing record 7 and then record 9, lstAllValues2 shows
    ''' record 7 and lstAllValues1 shows record 9. Right after a new key is chosen, lstAllValues1 is
    ''' empty, so lstAllValues2 also stays empty.
    ''' </summary>
    Private Function PopulateListBoxOfValues(ByVal strGivenID As String) As Boolean
        Dim objOleDataAdapter As System.Data.OleDb.OleDbDataAdapter
        Dim objOleDBConnection As System.Data.OleDb.OleDbConnection
        Dim dt As DataTable
        Dim objRow As DataRow
        Dim intCount As Integer
        Dim strSQL As String
        Dim objCopyFrom, objVVL As EltaTix.clsValidValueList

        Try
            strSQL = "SELECT *  FROM " & Me.InputDataTableName & " WHERE " & modSystem_ValiTest.astrReservedFieldTranslated_tblLocation(0) & " = ?"

            objOleDBConnection = New System.Data.OleDb.OleDbConnection(objCurrentDb.ConnectionString)
            objOleDataAdapter = New System.Data.OleDb.OleDbDataAdapter
            objOleDataAdapter.SelectCommand = New System.Data.OleDb.OleDbCommand(strSQL, objOleDBConnection)
            objOleDataAdapter.SelectCommand.Parameters.AddWithValue("?", strGivenID)
            dt = New DataTable
            objOleDataAdapter.Fill(dt)
            If dt Is Nothing Then
                Return False
            ElseIf dt.Rows.Count <> 1 Then
                Return False
            Else
                If lstAllValues1.Items.Count > 0 Then
                    'copy and move to the second listbox
                    lstAllValues2.Items.Clear()
                    For intCount = 0 To lstAllValues1.Items.Count - 1
                        objCopyFrom = lstAllValues1.Items(intCount)
                        objVVL = New EltaTix.clsValidValueList
                        ' Each copy goes into a new object, so lstAllValues2 does not hold the
                        ' same instances that lstAllValues1 is about to drop.
                        objVVL.CopyFrom(objCopyFrom)
                        lstAllValues2.Items.Add(objVVL)
                    Next
                End If
                ' Rebuilt in step with lstAllValues1, so the Replace menu items always read the
                ' record now on screen.
                aFieldValueListAsDups.Clear()
                lstAllValues1.Items.Clear()
                If lstFinalValue.Items.Count > 0 Then
                End If
                objRow = dt.Rows(0)
                ' One item per column in SELECT * order; the rows line up with lstAllFields only
                ' when the field list has the same columns in the same order.
                For intCount = 0 To dt.Columns.Count - 1
                    objVVL = New EltaTix.clsValidValueList
                    objVVL.FieldName = dt.Columns(intCount).ColumnName.ToString
                    objVVL.FieldTableName = Me.InputDataTableName
                    ' A DBNull column value becomes an empty string.
                    objVVL.FieldValidValue = objRow(intCount).ToString
                    aFieldValueListAsDups.Add(objVVL)
                    Me.lstAllValues1.Items.Add(objVVL)
                Next
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns True for Yes, False for No and False when the prompt throws.
    ''' </summary>
    Private Function AskForCommitOptions() As Boolean
        Dim g_ReturnAnswer As DialogResult

        Try
            g_ReturnAnswer = MessageBox.Show("Do you want to commit the changes?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If g_ReturnAnswer = System.Windows.Forms.DialogResult.No Then
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Copies the selected row and scroll position to each list whose item count equals the field
    ''' count. blnStartReact is dropped around each assignment so the target list's handler returns
    ''' at once instead of echoing back or starting a drag.
    ''' </summary>
    Private Sub lstAllFields_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllFields.SelectedIndexChanged
        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If lstAllFields.SelectedIndex <> -1 Then
                If lstAllValues1.Items.Count = lstAllFields.Items.Count Then
                    blnStartReact = False
                    lstAllValues1.SelectedIndex = lstAllFields.SelectedIndex
                    lstAllValues1.TopIndex = lstAllFields.TopIndex
                    blnStartReact = True
                End If
                If lstAllValues2.Items.Count = lstAllFields.Items.Count Then
                    blnStartReact = False
                    lstAllValues2.SelectedIndex = lstAllFields.SelectedIndex
                    lstAllValues2.TopIndex = lstAllFields.TopIndex
                    blnStartReact = True
                End If
                If lstFinalValue.Items.Count = lstAllFields.Items.Count Then
                    blnStartReact = False
                    lstFinalValue.SelectedIndex = lstAllFields.SelectedIndex
                    lstFinalValue.TopIndex = lstAllFields.TopIndex
                    blnStartReact = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' After syncing the other lists, the selected item's text is dragged as a move. DoDragDrop
    ''' does not return until the drop ends, and a drop on lstFinalValue writes at
    ''' lstAllFields.SelectedIndex, which was just synced to this row when the counts matched.
    ''' </summary>
    Private Sub lstAllValues1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllValues1.SelectedIndexChanged
        'sets all three corresponding lists to the same index
        Dim intIndex As Integer
        Dim strDraggedValue As String

        Try
            If Me.blnStartReact = False Then
                Exit Sub
            End If

            If lstAllValues1.SelectedIndex <> -1 Then
                If lstAllFields.Items.Count = lstAllValues1.Items.Count Then
                    blnStartReact = False
                    lstAllFields.SelectedIndex = lstAllValues1.SelectedIndex
                    lstAllFields.TopIndex = lstAllValues1.TopIndex
                    blnStartReact = True
                End If
                If lstAllValues2.Items.Count = lstAllValues1.Items.Count Then
                    blnStartReact = False
                    lstAllValues2.SelectedIndex = lstAllValues1.SelectedIndex
                    lstAllValues2.TopIndex = lstAllValues1.TopIndex
                    blnStartReact = True
                End If
                If lstFinalValue.Items.Count = lstAllValues1.Items.Count Then
                    blnStartReact = False
                    lstFinalValue.SelectedIndex = lstAllValues1.SelectedIndex
                    lstFinalValue.TopIndex = lstAllValues1.TopIndex
                    blnStartReact = True
                End If
                'Get the current index of the items for the source ListBox. We must get the current index here because it is
                'shifted if we attempt to do the drag/drop with it
                intIndex = sender.SelectedIndex
                ' Get the currently selected item in the ListBox 
                strDraggedValue = sender.Items(intIndex).ToString
                ' Begin a DragDrop operation with a move action.
                sender.DoDragDrop(strDraggedValue, DragDropEffects.Move)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Same syncing and drag as lstAllValues1, starting from the previous record's values.
    ''' </summary>
    Private Sub lstAllValues2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllValues2.SelectedIndexChanged
        Dim intIndex As Integer
        Dim strDraggedValue As String

        Try
            If Me.blnStartReact = False Then
                Exit Sub
            End If

            If lstAllValues2.SelectedIndex <> -1 Then
                If lstAllFields.Items.Count = lstAllValues2.Items.Count Then
                    blnStartReact = False
                    lstAllFields.SelectedIndex = lstAllValues2.SelectedIndex
                    lstAllFields.TopIndex = lstAllValues2.TopIndex
                    blnStartReact = True
                End If
                If lstAllValues1.Items.Count = lstAllValues2.Items.Count Then
                    blnStartReact = False
                    lstAllValues1.SelectedIndex = lstAllValues2.SelectedIndex
                    lstAllValues1.TopIndex = lstAllValues2.TopIndex
                    blnStartReact = True
                End If
                If lstFinalValue.Items.Count = lstAllValues2.Items.Count Then
                    blnStartReact = False
                    lstFinalValue.SelectedIndex = lstAllValues2.SelectedIndex
                    lstFinalValue.TopIndex = lstAllValues2.TopIndex
                    blnStartReact = True
                End If
                'Get the current index of the items for the source ListBox. We must get the current index here because it is
                'shifted if we attempt to do the drag/drop with it
                intIndex = sender.SelectedIndex
                ' Get the currently selected item in the ListBox 
                strDraggedValue = sender.Items(intIndex).ToString
                ' Begin a DragDrop operation with a move action.
                sender.DoDragDrop(strDraggedValue, DragDropEffects.Move)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Syncs the other three lists to the selected final row; unlike the value lists it starts no
    ''' drag.
    ''' </summary>
    Private Sub lstFinalValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFinalValue.SelectedIndexChanged
        Try
            If blnStartReact = False Then
                Exit Sub
            End If

            If lstFinalValue.SelectedIndex <> -1 Then
                If lstAllValues1.Items.Count = lstFinalValue.Items.Count Then
                    blnStartReact = False
                    lstAllValues1.SelectedIndex = lstFinalValue.SelectedIndex
                    lstAllValues1.TopIndex = lstFinalValue.TopIndex
                    blnStartReact = True
                End If
                If lstAllValues2.Items.Count = lstFinalValue.Items.Count Then
                    blnStartReact = False
                    lstAllValues2.SelectedIndex = lstFinalValue.SelectedIndex
                    lstAllValues2.TopIndex = lstFinalValue.TopIndex
                    blnStartReact = True
                End If
                If lstAllFields.Items.Count = lstFinalValue.Items.Count Then
                    blnStartReact = False
                    lstAllFields.SelectedIndex = lstFinalValue.SelectedIndex
                    lstAllFields.TopIndex = lstFinalValue.TopIndex
                    blnStartReact = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub ctxAllValues_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxAllValues.Opening
        Try
            ' The menu is shared by both value lists. Len("lstAllValues") is 12, so Mid takes
            ' character 13 of the source control's name, "1" for lstAllValues1 and "2" for
            ' lstAllValues2, and stores it for CopySelectedToFinalsToolStripMenuItem_Click.
            ctxAllValues.Tag = Mid(sender.sourceControl.name.ToString, Len("lstAllValues") + 1, 1)
            ' The menu is disabled while the list it opened on is empty.
            If sender.sourceControl.items.count = 0 Then
                ctxAllValues.Enabled = False
            Else
                ctxAllValues.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Discards the final list and refills it with the text of every value of the current record,
    ''' in column order, so any manual choices are lost.
    ''' </summary>
    Private Sub ReplaceAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceAllToolStripMenuItem.Click
        Dim intCount As Integer

        Try
            Me.lstFinalValue.Items.Clear()
            For intCount = 0 To aFieldValueListAsDups.Count - 1
                Me.lstFinalValue.Items.Add(aFieldValueListAsDups(intCount).ToString)
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Fills only blank final rows from the current record and keeps entries already made. Final
    ''' ["x", "", ""] with current values a, b, c becomes ["x", b, c].
    ''' </summary>
    Private Sub ReplaceEmptyOnlyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceEmptyOnlyToolStripMenuItem.Click
        Dim intCount As Integer

        Try
            If lstFinalValue.Items.Count = 0 Then
                MakeAnEmptyFinalListbox()
            End If
            For intCount = 0 To aFieldValueListAsDups.Count - 1
                If Len(lstFinalValue.Items(intCount).ToString) = 0 Then
                    lstFinalValue.Items(intCount) = aFieldValueListAsDups(intCount).ToString
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the Tag set when the menu opened to pick the source list, and copies its selected row
    ''' into the same row index of lstFinalValue.
    ''' </summary>
    Private Sub CopySelectedToFinalsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopySelectedToFinalsToolStripMenuItem.Click
        Dim intIndex As Integer

        Try
            If lstFinalValue.Items.Count = 0 Then
                MakeAnEmptyFinalListbox()
            End If
            ' Under Option Compare Text this is a text comparison between the Tag and "1".
            If ctxAllValues.Tag = "1" Then
                intIndex = lstAllValues1.SelectedIndex
                lstFinalValue.Items(intIndex) = lstAllValues1.Items(intIndex).ToString
            End If
            If ctxAllValues.Tag = "2" Then
                intIndex = lstAllValues2.SelectedIndex
                lstFinalValue.Items(intIndex) = lstAllValues2.Items(intIndex).ToString
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub lnkSave_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSave.LinkClicked
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    Private Sub lnkCancel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCancel.LinkClicked
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rows are blanked rather than removed so lstFinalValue keeps the field count, and the count
    ''' checks in the sync handlers and the drop target index stay valid.
    ''' </summary>
    Private Sub ClearAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearAllToolStripMenuItem.Click
        Dim intCount As Integer

        Try
            If lstFinalValue.Items.Count > 0 Then
                For intCount = 0 To lstFinalValue.Items.Count - 1
                    lstFinalValue.Items(intCount) = ""
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks only the selected final row; with no row selected nothing changes.
    ''' </summary>
    Private Sub ClearSelectedToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearSelectedToolStripMenuItem.Click
        Try
            If Not lstFinalValue.SelectedIndex = -1 Then
                lstFinalValue.Items(lstFinalValue.SelectedIndex) = ""
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
End Class
