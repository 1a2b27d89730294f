' Shows the distinct values of one field in a checked list and turns the checked values into a SQL
' filter fragment for the caller. On load the list is filled either by a distinct query against
' the table or from a caller-supplied collection filtered by field name, and any pre-selected
' values are then checked. When the form closes without Cancel, or when View is pressed,
' MakeSelectedFielsSql rebuilds the SQL text, the checked count, the single value and the final
' selection list. The caller sets the properties before showing the form and reads the results
' after it closes. Status messages go into a 20-slot ring that the status bar panels let the user
' page through.
Imports System.IO
Namespace EPIPHINY
Public Class frmQueryAdvancedFilterFlag
#Region "class variable"
    ''' <summary>
    ''' When True and the field format is a date-time, checked values that parse as dates are
    ''' rewritten through OracleDateTimeValueHandler before the SQL phrase is built.
    ''' </summary>
    Dim m_blnDatabaseIsOracle As Boolean = False
    ''' <summary>
    ''' An empty or unset name is replaced with gTDATA on load.
    ''' </summary>
    Dim m_strTableName As String = ""
    Dim m_strFFName As String
    Dim m_strFFFormat As String
    ''' <summary>
    ''' Number of checked items. It is reset to 0 on load and set again on every SQL build.
    ''' </summary>
    Dim m_intMultipleSelection As Integer
    ''' <summary>
    ''' Filled only when exactly one item is checked; otherwise the build leaves it as "".
    ''' </summary>
    Dim m_strSelectedSingleFieldValue As String
    ''' <summary>
    ''' Holds the filter fragment, but can also hold plain message text: the "no values" message, or
    ''' the error text of a failed single-value build.
    ''' </summary>
    Dim m_strSQL As String
    ''' <summary>
    ''' The Close and Cancel buttons set this before closing. Closing the window any other way keeps
    ''' the False set on load, so the SQL is still built.
    ''' </summary>
    Dim m_blnUserCanceled As Boolean
    ''' <summary>
    ''' Each entry must expose a FieldName member, because PopulateListBasedOnArrayList reads it
    ''' late-bound. When the list is empty, the values are queried from the database instead.
    ''' </summary>
    Dim m_aAllVVL As New ArrayList
    ''' <summary>
    ''' Entries are matched against list items by their lower-cased ToString text.
    ''' </summary>
    Dim m_aPreSelection As New ArrayList
    ''' <summary>
    ''' Cleared and refilled on every SQL build with the checked list items themselves, not with
    ''' their strings.
    ''' </summary>
    Dim m_aFinalSelection As New ArrayList

#End Region

#Region "Properties"
    Public Property UserSelectedDatabaseIsOracle() As Boolean
        Get
            Return m_blnDatabaseIsOracle
        End Get
        Set(ByVal value As Boolean)
            m_blnDatabaseIsOracle = value
        End Set
    End Property
    Public Property SelectedTableName() As String
        Get
            Return m_strTableName
        End Get
        Set(ByVal value As String)
            m_strTableName = value
        End Set
    End Property
    Public Property SelectedFieldName() As String
        Get
            Return m_strFFName
        End Get
        Set(ByVal value As String)
            m_strFFName = value
        End Set
    End Property
    Public Property SelectedFieldFormat() As String
        Get
            Return m_strFFFormat
        End Get
        Set(ByVal value As String)
            m_strFFFormat = value
        End Set
    End Property
    Public Property SelectedMutipleValuesTotalNumbers() As Integer
        Get
            Return m_intMultipleSelection
        End Get
        Set(ByVal value As Integer)
            m_intMultipleSelection = value
        End Set
    End Property
    Public Property SelectedSingleFieldValue() As String
        Get
            Return m_strSelectedSingleFieldValue
        End Get
        Set(ByVal value As String)
            m_strSelectedSingleFieldValue = value
        End Set
    End Property
    Public Property SelectedFieldSQL() As String
        Get
            Return m_strSQL
        End Get
        Set(ByVal value As String)
            m_strSQL = value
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
    ''' <summary>
    ''' The getter returns the same ArrayList object the form uses, so changes the caller makes to
    ''' it are seen by the form.
    ''' </summary>
    Public Property UserPrepopulatedValidValueListCollection() As ArrayList
        Get
            Return m_aAllVVL
        End Get
        Set(ByVal value As ArrayList)
            m_aAllVVL = value
        End Set
    End Property
    Public Property UserPreSelectedValidValueListCollection() As ArrayList
        Get
            Return m_aPreSelection
        End Get
        Set(ByVal value As ArrayList)
            m_aPreSelection = value
        End Set
    End Property
    ''' <summary>
    ''' Because the build clears this list in place, a list the caller passed in through the setter
    ''' is emptied too.
    ''' </summary>
    Public Property UserFinalSelectedValidValueListCollection() As ArrayList
        Get
            Return m_aFinalSelection
        End Get
        Set(ByVal value As ArrayList)
            m_aFinalSelection = value
        End Set
    End Property

#End Region

#Region "form default events"
    ''' <summary>
    ''' Order matters here: the table default and the counters are set first, and the list is filled
    ''' before pre-selection runs, because CheckItemBasedOnPreSelection walks the items that are
    ''' already in the list.
    ''' </summary>
    Private Sub frmQueryAdvancedFilterFlag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Len of Nothing is 0, so an unset name also falls back to the default table.
            If Len(SelectedTableName) = 0 Then SelectedTableName = gTDATA
            lblFieldName.Text = "Selected Field Name: " & SelectedFieldName
            SelectedMutipleValuesTotalNumbers = 0
            UserCanceled = False
            If Me.UserPrepopulatedValidValueListCollection.Count = 0 Then
                Me.LoadSelectedFieldValidValues()
            Else
                Me.PopulateListBasedOnArrayList()
            End If
            ' With no pre-selection, every item starts unchecked.
            If UserPreSelectedValidValueListCollection.Count > 0 Then Me.CheckItemBasedOnPreSelection()
            ' The first ring message shows the field and its format, for example "AGE (Integer)".
            InsertMessage(SelectedFieldName & " (" & SelectedFieldFormat & ")", False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' A cancelled close skips the rebuild, so SelectedFieldSQL keeps whatever an earlier View
    ''' press produced. Errors are reported, but the close is not stopped.
    ''' </summary>
    Private Sub frmQueryAdvancedFilterFlag_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            If UserCanceled Then Exit Sub
            MakeSelectedFielsSql()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' With two or more items checked, each value becomes a phrase from GetSQLPhaseDoneByDateType.
    ''' The phrases are joined with " OR " and wrapped in parentheses, so checked A, B and C give
    ''' "(pA OR pB OR pC)". A value whose phrase fails is logged and left out, and if every value
    ''' fails the result is "()".
    ''' </summary>
    Private Sub MakeSelectedFielsSql()
        Try
            Dim intIndex As Integer
            Dim strSingleValue As String
            Dim strAllSQLPhase As String
            Dim strSQLPhase As String
            Dim p_strPartialSqlPhase As String
            Dim p_strFieldFormat As String
            Dim strErrMsg As String

            Me.SelectedMutipleValuesTotalNumbers = chklstFieldValue.CheckedItems.Count
            SelectedSingleFieldValue = ""
            SelectedFieldSQL = ""
            strAllSQLPhase = ""
            strSQLPhase = ""
            strSingleValue = ""
            p_strFieldFormat = SelectedFieldFormat
            p_strPartialSqlPhase = ""
            strErrMsg = ""
            UserFinalSelectedValidValueListCollection.Clear()
            If SelectedMutipleValuesTotalNumbers > 1 Then
                ' Above 20 values only a warning is logged; the OR list is still built in full.
                If SelectedMutipleValuesTotalNumbers > 20 Then
                    InsertMessage("You select more than 20 values, you may want to use a conditional SQL phase instead", False)
                End If
                strAllSQLPhase = ""
                strSQLPhase = ""
                For intIndex = 0 To SelectedMutipleValuesTotalNumbers - 1
                    strSingleValue = chklstFieldValue.CheckedItems.Item(intIndex).ToString
                    UserFinalSelectedValidValueListCollection.Add(chklstFieldValue.CheckedItems.Item(intIndex))
                    ' Once a date value switches p_strFieldFormat to "system.DateToString", the
                    ' format is not reset, so the later values in this loop are built with it too.
                    If UserSelectedDatabaseIsOracle = True AndAlso IsDateTimeField(SelectedFieldFormat) = True AndAlso IsDate(strSingleValue) = True Then
                        g_objConnString.OracleDateTimeValueHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, CDate(strSingleValue), p_strPartialSqlPhase)
                        strSingleValue = p_strPartialSqlPhase
                        p_strFieldFormat = "system.DateToString"
                    End If
                    ' The first phrase that succeeds starts the string without a leading OR. If
                    ' the first value fails, the string stays empty, so the next success starts
                    ' it.
                    If Len(strAllSQLPhase) = 0 Then
                        If GetSQLPhaseDoneByDateType(SelectedFieldName, strSingleValue, p_strFieldFormat, True, strSQLPhase, strErrMsg) Then
                            strAllSQLPhase = strSQLPhase
                        Else
                            InsertMessage(strErrMsg, True)
                        End If
                    Else
                        If GetSQLPhaseDoneByDateType(SelectedFieldName, strSingleValue, p_strFieldFormat, True, strSQLPhase, strErrMsg) Then
                            strAllSQLPhase = strAllSQLPhase & " OR " & strSQLPhase
                        Else
                            InsertMessage(strErrMsg, True)
                        End If
                    End If
                Next
                SelectedFieldSQL = "(" & strAllSQLPhase & ")"

            ElseIf chklstFieldValue.CheckedItems.Count = 1 Then
                ' A single value gets no surrounding parentheses.
                SelectedSingleFieldValue = chklstFieldValue.CheckedItems.Item(0).ToString
                strSingleValue = SelectedSingleFieldValue
                If UserSelectedDatabaseIsOracle = True AndAlso IsDateTimeField(SelectedFieldFormat) = True AndAlso IsDate(strSingleValue) = True Then
                    g_objConnString.OracleDateTimeValueHandler(MyProject.ProjectCurrentSelectedDBTypeIndex, CDate(strSingleValue), p_strPartialSqlPhase)
                    strSingleValue = p_strPartialSqlPhase
                    p_strFieldFormat = "system.DateToString"
                End If
                If GetSQLPhaseDoneByDateType(SelectedFieldName, strSingleValue, p_strFieldFormat, True, strSQLPhase, strErrMsg) Then
                    SelectedFieldSQL = strSQLPhase
                Else
                    ' On failure the error text itself becomes the result, so callers cannot tell
                    ' SQL from a message by this property alone.
                    SelectedFieldSQL = strErrMsg
                    InsertMessage(strErrMsg, True)
                End If
            Else
                ' With nothing checked the result is a readable message, not SQL;
                ' SelectedMutipleValuesTotalNumbers is 0 in this case.
                SelectedFieldSQL = "You did not select any values."
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Runs a SELECT DISTINCT on the field, skipping nulls and sorted by the field, and adds each
    ''' non-empty value as a string. The table and field names are pasted into the SQL text as they
    ''' are, so they must be valid identifiers for the database.
    ''' </summary>
    Private Sub LoadSelectedFieldValidValues()
        Dim strFieldName As String
        Dim strSQL As String
        Dim OleDbDataReaderResults As OleDb.OleDbDataReader = Nothing
        Dim OleDbAdapter1 As New OleDb.OleDbDataAdapter
        Dim OleDbSelectCmd As OleDb.OleDbCommand
        Dim OleDbConnectionA As OleDb.OleDbConnection
        Dim strConnection, strDBPath As String
        strFieldName = SelectedFieldName
        strDBPath = MyProject.ProjectCurrentSelectedDB
        ' The file path has to be set before ConnectionString is read, so that the connection
        ' targets the current project database.
        g_objConnString.ConnectionFilePath = strDBPath
        strConnection = g_objConnString.ConnectionString
        'open connection
        OleDbConnectionA = New OleDb.OleDbConnection(strConnection)
        strSQL = "SELECT distinct " & SelectedTableName & "." & strFieldName & " FROM " & SelectedTableName & " WHERE ((Not (" & SelectedTableName & "." & strFieldName & ") Is Null)) ORDER BY " & SelectedTableName & "." & strFieldName
        OleDbSelectCmd = New OleDb.OleDbCommand(strSQL, OleDbConnectionA)
        Try
            OleDbConnectionA.Open()
            OleDbDataReaderResults = OleDbSelectCmd.ExecuteReader
            While OleDbDataReaderResults.Read
                ' The WHERE clause already removes nulls; the length check below also drops values
                ' whose text is empty.
                If OleDbDataReaderResults(strFieldName) Is Nothing Then
                    'do nothing
                Else
                    If Len(OleDbDataReaderResults(strFieldName).ToString) = 0 Then
                        'do nothing
                    Else
                        chklstFieldValue.Items.Add(OleDbDataReaderResults(strFieldName).ToString)
                    End If
                End If
            End While
            OleDbDataReaderResults.Close()
            OleDbConnectionA.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' The reader and the connection are closed here again, so they are also released when
            ' the read fails part way.
            If OleDbDataReaderResults IsNot Nothing Then OleDbDataReaderResults.Close()
            OleDbConnectionA.Close()
            OleDbConnectionA.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Clears the list and adds only the entries whose FieldName matches SelectedFieldName,
    ''' ignoring case. The entries are added as objects and shown through ToString. If none match,
    ''' the list stays empty.
    ''' </summary>
    Private Sub PopulateListBasedOnArrayList()
        Dim intIndex As Integer
        Try
            If Me.UserPrepopulatedValidValueListCollection.Count > 0 Then
                chklstFieldValue.Items.Clear()
                For intIndex = 0 To Me.UserPrepopulatedValidValueListCollection.Count - 1
                    If Me.UserPrepopulatedValidValueListCollection(intIndex).FieldName.ToString.ToUpper = SelectedFieldName.ToUpper Then
                        Me.chklstFieldValue.Items.Add(Me.UserPrepopulatedValidValueListCollection(intIndex))
                    End If
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    ''' <summary>
    ''' Checks each list item whose lower-cased text equals any pre-selected value. Exit For stops
    ''' at the first match, and pre-selected values that are not in the list are ignored without a
    ''' message.
    ''' </summary>
    Private Sub CheckItemBasedOnPreSelection()
        Dim intLoop1, intLoop2 As Integer
        Try
            For intLoop1 = 0 To chklstFieldValue.Items.Count - 1
                For intLoop2 = 0 To UserPreSelectedValidValueListCollection.Count - 1
                    If chklstFieldValue.Items(intLoop1).ToString.ToLower = UserPreSelectedValidValueListCollection(intLoop2).ToString.ToLower Then
                        chklstFieldValue.SetItemChecked(intLoop1, True)
                        Exit For
                    End If
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting the flag before Close lets the Closing handler decide whether to rebuild the
        ' SQL.
        UserCanceled = False
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' The preview writes into the result properties, so they keep these values even if the user
    ''' then cancels.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        MakeSelectedFielsSql()
        MessageBox.Show(SelectedFieldSQL, "Seledted Fields Preview", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    ''' <summary>
    ''' Errors in these bulk check loops are swallowed without a message.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim intIndex As Integer
        Try
            For intIndex = 0 To chklstFieldValue.Items.Count - 1
                chklstFieldValue.SetItemChecked(intIndex, True)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Dim intIndex As Integer
        Try
            For intIndex = 0 To chklstFieldValue.Items.Count - 1
                chklstFieldValue.SetItemChecked(intIndex, False)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Flips every item, so checked A and unchecked B become unchecked A and checked B.
    ''' </summary>
    Private Sub btnInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Dim intIndex As Integer
        Try
            For intIndex = 0 To chklstFieldValue.Items.Count - 1
                If chklstFieldValue.GetItemChecked(intIndex) = True Then
                    chklstFieldValue.SetItemChecked(intIndex, False)
                Else
                    chklstFieldValue.SetItemChecked(intIndex, True)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Yes opens the reader form on its own; No first loads a chosen template file into it as
    ''' predefined text. If the file dialog is cancelled or the load fails, the reader is still
    ''' shown, without that text. After the reader closes, every item is unchecked and then
    ''' rechecked where its text matches a returned value, ignoring case.
    ''' </summary>
    Private Sub btnAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAI.Click
        Dim objOwner As frmClipBoardAndFileReader = Nothing
        Dim aAllVXT As ArrayList
        Dim enmResponse As DialogResult
        Dim strSelectedFile As String
        Dim aSelectedText As ArrayList
        Try
            enmResponse = MessageBox.Show("Do you want to load the selection from the system clipboard or a saved file?" & vbCrLf & vbCrLf & "Click on '" & "Yes" & "' to use the system clipboard, click on '" & "No" & "' to load it up from a saved file, " & vbCrLf & "click on '" & "Cancel" & "' to exit.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If enmResponse = Windows.Forms.DialogResult.Cancel Then Exit Sub
            objOwner = New frmClipBoardAndFileReader
            'read the clip board, make a selection
            If enmResponse = Windows.Forms.DialogResult.No Then
                With Me.OpenFileDialog1
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Open saved group or VVL template files"
                    .Filter = "Template Files (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = ""
                End With
                If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                    strSelectedFile = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                    Call ResetCurrentDirectory_AfterFileReturned(strSelectedFile, False)
                    aAllVXT = New ArrayList
                    If OpenGroupFileOrValidValueListFile(strSelectedFile, aAllVXT) Then
                        objOwner.UserPredefinedTextArrayList = aAllVXT
                    End If
                End If
            End If
            objOwner.ShowDialog()
            If objOwner.UserCancel Then Exit Sub
            If objOwner.UserFinalTextArrayList.Count > 0 Then
                aSelectedText = New ArrayList
                aSelectedText = objOwner.UserFinalTextArrayList
                Dim intLoop1, intLoop2, intFound As Integer
                intFound = 0
                For intLoop1 = 0 To chklstFieldValue.Items.Count - 1
                    chklstFieldValue.SetItemChecked(intLoop1, False)
                    For intLoop2 = 0 To aSelectedText.Count - 1
                        If chklstFieldValue.Items(intLoop1).ToString.ToLower = aSelectedText(intLoop2).ToString.ToLower Then
                            chklstFieldValue.SetItemChecked(intLoop1, True)
                            intFound = intFound + 1
                            Exit For
                        End If
                    Next
                Next
                ' intFound counts matched list items, not matched texts. The warning is shown
                ' whenever the two counts differ.
                If intFound = aSelectedText.Count Then
                    'great
                Else
                    InsertMessage("The total number of user selection (" & intFound & ") is less than pre-selection total (" & aSelectedText.Count & ").", True)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' The reader form is disposed on every path, including an early Exit Sub after Cancel.
            If objOwner IsNot Nothing Then objOwner.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Only the back and next panels react; clicks on the other panels do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If (e.StatusBarPanel Is stpBack) Then
            ShowLastMessage()
        End If
        If (e.StatusBarPanel Is stpNext) Then
            ShowNextMessage()
        End If
        If (e.StatusBarPanel Is stpEnd) Then
        End If
        If (e.StatusBarPanel Is stpMessage) Then
        End If
        If (e.StatusBarPanel Is stpFront) Then
        End If
    End Sub
#End Region

#Region "dealog message handling borrow from frmDetailClassification"
    ''' <summary>
    ''' Twenty slots, indexes 0 to 19, used as a ring.
    ''' </summary>
    Private strAllMsgs(19) As String
    Private intErrMsgCount As Integer
    Private intAllMsgCount As Integer
    Private intMsgIndex As Integer

    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        ' Wraps the write position. When the count reaches 20, 20 Mod 19 - 1 = 1 - 1 = 0, so
        ' writing starts over at slot 0 and overwrites the oldest message.
        If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        If blnIsItAError Then
            ' The error number keeps growing over the form's lifetime and does not reset when the
            ' ring wraps.
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' The view jumps to the newest message, so back and next start from it.
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub
    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 19. An empty slot leaves the view where it is. With
    ''' messages in slots 0 to 2 and slot 2 shown, back shows 1, then 0, then stays on 0 because
    ''' slot 19 is unused.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim idx As Integer
        idx = intMsgIndex
        If idx = 0 Then
            idx = UBound(strAllMsgs)
        Else
            idx = idx - 1
        End If
        If strAllMsgs(idx) Is Nothing Then
            'do nothing
        Else
            If Len(strAllMsgs(idx)) = 0 Then
                'do nothing
            Else
                stpMessage.Text = strAllMsgs(idx)
                intMsgIndex = idx
            End If
        End If
    End Sub
    ''' <summary>
    ''' Steps forward one slot, wrapping from 19 to 0. It stops at the first empty slot, so before
    ''' the ring fills it cannot go past the newest message.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim idx As Integer
        idx = intMsgIndex
        If idx = UBound(strAllMsgs) Then
            idx = 0
        Else
            idx = idx + 1
        End If
        If strAllMsgs(idx) Is Nothing Then
            'do nothing
        Else
            If Len(strAllMsgs(idx)) = 0 Then
                'do nothing
            Else
                stpMessage.Text = strAllMsgs(idx)
                intMsgIndex = idx
            End If
        End If
    End Sub

#End Region


End Class
End Namespace
