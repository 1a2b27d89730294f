' Edits a user dictionary stored as XML, where the table FieldsValidValueList holds one row per
' value, each with a table name, field name, data format, value, description and flag. Rows
' described as "Matching Fields Dictionary" or "Predefined Fields Dictionary" become two per-field
' value lists that the user edits. Loading reads every row into in-memory lists and fills the
' table combo; choosing a table rebuilds two arrays, one slot per field, which drive three list
' boxes and which the edit buttons change in step with them. Saving re-reads the file, swaps in
' the selected table's values and writes it back, while blnStartReact keeps control events quiet
' during reloads and a status bar shows progress and a ring of 40 messages. With Option Compare
' Text, = and <> on strings in this file compare as text and ignore case.
Option Compare Text
Option Explicit On

Imports System.Xml
Imports System.IO

Public Class frmDictionaryEditor

    ''' <summary>
    ''' The controls come from InitializeComponent; no dictionary is read until the Load handler
    ''' runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Backing field for DictionaryPath, the file used by saves, by the backup copy and by the
    ''' roll-back on Cancel.
    ''' </summary>
    Private m_strDicPath As String
    ''' <summary>
    ''' Backing field for SelectTableName; ReMakeDictionaryCollection and WriteBackDictionaryLocally
    ''' both key on it, so it must still name the old table while that table's changes are saved.
    ''' </summary>
    Private m_strTableName As String

    ''' <summary>
    ''' One slot per field of the selected table, in the same order as lstGEMS, so
    ''' lstGEMS.SelectedIndex picks the slot; each slot holds that field's matching values, of which
    ''' only the first TotalNumberOfMatchingNames count.
    ''' </summary>
    Private CurrentDictionary() As DictonaryItem
    ''' <summary>
    ''' Parallel to CurrentDictionary with the same field at each index, holding the predefined
    ''' values shown in lstPredefined.
    ''' </summary>
    Private CurrentDefinedText() As DictonaryItem

    ''' <summary>
    ''' Every row read with a non-empty table name, as clsValidValueList objects; OpenFieldSetup and
    ''' each successful save refill it, and ReMakeDictionaryCollection rebuilds from it.
    ''' </summary>
    Dim aobjAllEntry As New ArrayList
    ''' <summary>
    ''' The entries of aobjAllEntry whose description equals "Matching Fields Dictionary", ignoring
    ''' case.
    ''' </summary>
    Dim aobjFieldEntryAsVVL As New ArrayList
    ''' <summary>
    ''' The entries of aobjAllEntry whose description equals "Predefined Fields Dictionary",
    ''' ignoring case.
    ''' </summary>
    Dim aobjTextEntryAsVVL As New ArrayList
    ''' <summary>
    ''' Distinct table names in order of first appearance; only OpenFieldSetup fills it, and it is
    ''' copied into cboTableName.
    ''' </summary>
    Dim astrTableName As New ArrayList
    ''' <summary>
    ''' Distinct field names of the selected table; their order fixes the order of both arrays and
    ''' of lstGEMS.
    ''' </summary>
    Dim astrTableFieldName As New ArrayList
    ''' <summary>
    ''' Backup of the dictionary as it was when loaded or last opened; a No answer on Cancel copies
    ''' it back over DictionaryPath.
    ''' </summary>
    Dim strTempPath As String

    ''' <summary>
    ''' Set by moves, edits and removals in the matching list and by inserts into either list;
    ''' cleared on a successful save or open, and on a table switch.
    ''' </summary>
    Private blnNewChange As Boolean
    ''' <summary>
    ''' Set by moves, edits and removals in the predefined list; if either flag is set, OK, Cancel,
    ''' Open and a table switch ask whether to save.
    ''' </summary>
    Private blnNewChange2 As Boolean
    Const MaxNumber As Integer = 50

    ''' <summary>
    ''' While False, the combo and list box change handlers do nothing, so clearing and refilling
    ''' controls during a load does not trigger rebuilds or save prompts.
    ''' </summary>
    Private blnStartReact As Boolean
    ''' <summary>
    ''' True only when OpenFieldSetup reached the end of its Try block; btnOpen checks it before
    ''' adopting the new file.
    ''' </summary>
    Private blnOpenSucceeded As Boolean

    ''' <summary>
    ''' Ring of 40 status messages, indices 0 to 39.
    ''' </summary>
    Dim strAllMsgs(39) As String
    ''' <summary>
    ''' Running count of error messages, used only to number them.
    ''' </summary>
    Dim intErrMsgCount As Integer
    ''' <summary>
    ''' Slot the next message is written to; InsertMessage wraps it back to 0.
    ''' </summary>
    Dim intAllMsgCount As Integer
    ''' <summary>
    ''' Slot currently shown in the status panel; Back and Next move it.
    ''' </summary>
    Dim intMsgIndex As Integer

    ''' <summary>
    ''' Path of the dictionary to edit; an empty or missing path makes the Load handler fall back to
    ''' a default and ask for a template.
    ''' </summary>
    Public Property DictionaryPath() As String
        Get
            Return m_strDicPath
        End Get
        Set(ByVal Value As String)
            m_strDicPath = Value
        End Set
    End Property
    ''' <summary>
    ''' Table whose fields are being edited; set from the combo when the user picks a table.
    ''' </summary>
    Public Property SelectTableName() As String
        Get
            Return m_strTableName
        End Get
        Set(ByVal Value As String)
            m_strTableName = Value
        End Set
    End Property

    ''' <summary>
    ''' Decides which file to edit, backs it up, reads it and selects the first table, which through
    ''' the combo handler builds the arrays and fills the field list. Any exception is reported in a
    ''' message box and leaves the form open.
    ''' </summary>
    Private Sub frmDictionary_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            blnStartReact = False
            ' Len of Nothing is 0, so an unset path counts as empty here.
            If Len(DictionaryPath) = 0 Or File.Exists(DictionaryPath) = False Then
                DictionaryPath = g_strMyDocumentFolder & "\OBVIRO\System\ValiTest.dic"
                With OpenFileDialog1
                    .InitialDirectory = modSystem_ValiTest.g_objAiFolder.SelectFolder
                    .Title = "Open a field definition template"
                    .Filter = "field definition template (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                End With
                ' Cancelling the dialog or naming a missing file ends Load early; Exit Sub leaves
                ' the Try, so nothing is read and no backup is made.
                If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
                If File.Exists(OpenFileDialog1.FileName) = False Then Exit Sub
                modSystem_ValiTest.ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                Dim astrAllFields As New ArrayList
                ' Both calls live in modLibrary; InitializeDictionary runs only when the first
                ' reports success, and the file opened afterwards is still the default
                ' DictionaryPath, not the template chosen.
                If modLibrary.InitializeFixedFieldsCollection(astrAllFields, OpenFileDialog1.FileName, SelectTableName) Then
                    modLibrary.InitializeDictionary(astrAllFields)
                End If
            End If

            strTempPath = g_strApplPath + "\ValiTest.bak"
            ' The backup is overwritten each time, so it reflects the file at the moment this form
            ' loaded it; a missing DictionaryPath throws here and lands in the Catch.
            System.IO.File.Copy(DictionaryPath, strTempPath, True)
            lblPath.Text = DictionaryPath
            ' OpenFieldSetup runs with blnStartReact False, so clearing the combo inside it does
            ' not fire a rebuild.
            Call OpenFieldSetup(DictionaryPath)

            blnStartReact = True
            ' blnStartReact must be True first: setting index 0 raises the combo handler, which
            ' builds both arrays and fills lstGEMS. With no table names in the combo this throws
            ' and is reported by the Catch.
            cboTableName.SelectedIndex = 0
            ' Cleared after the combo handler has run, so the first view starts with no unsaved
            ' changes.
            blnNewChange = False
            blnNewChange2 = False

            ' The progress bar becomes a child of the status bar so that StatusBar1_DrawItem can
            ' lay it over the stpMessage panel.
            StatusBar1.Controls.Add(ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.Text
            Call InsertMessage("Dictionary selected: " + DictionaryPath, False)


            ProgressBar1.Visible = False
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Reads every row of FieldsValidValueList from the given file into aobjAllEntry and the two
    ''' description lists, collects the distinct table names into cboTableName, and sets
    ''' blnOpenSucceeded only when all of this has finished. It does not touch the field arrays or
    ''' list boxes; those follow when the caller selects a table. Errors, including a file with no
    ''' FieldsValidValueList table, go to a message box, and the Finally always hides the progress
    ''' bar and restores the cursor.
    ''' </summary>
    Private Sub OpenFieldSetup(ByVal strGivenPath As String)
        Dim FieldsVVLDataSet As New DataSet
        Dim FieldVVLTable As New DataTable
        Dim objclsSingleVVL As EltaTix.clsValidValueList
        Dim blnFound As Boolean
        Dim newRow As DataRow
        Dim i As Integer, j As Integer

        blnOpenSucceeded = False
        Try
            ' DataSet.ReadXml infers the tables from the XML, so the column names used below must
            ' exist in the file or the row reads throw.
            Using xmlFile As New XmlTextReader(strGivenPath)
                FieldsVVLDataSet.Clear()
                FieldsVVLDataSet.ReadXml(xmlFile)
                FieldVVLTable = FieldsVVLDataSet.Tables("FieldsValidValueList")
                xmlFile.Close()
            End Using

            ' An empty table stops before the lists are cleared, so the previously loaded entries
            ' stay in memory; the Finally still runs.
            If FieldVVLTable.Rows.Count = 0 Then
                MessageBox.Show("Your template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' The lists are cleared only once the file has been read, then rebuilt from scratch.
            aobjAllEntry.Clear()
            aobjFieldEntryAsVVL.Clear()
            aobjTextEntryAsVVL.Clear()
            astrTableName.Clear()
            astrTableFieldName.Clear()

            ' Maximum becomes rows + 2; each pass sets Value to i + 1 and steps once more, so with
            ' 10 rows the bar ends the loop at 11 of 12.
            Call GetProgressBarReady(FieldVVLTable.Rows.Count, 2, 1)
            Me.Cursor = Cursors.WaitCursor
            For i = 0 To FieldVVLTable.Rows.Count - 1
                newRow = FieldVVLTable.Rows(i)
                objclsSingleVVL = New EltaTix.clsValidValueList
                ' Rows with an empty table name are skipped and reach none of the lists, though
                ' the progress bar still advances.
                If newRow("FieldTableName") Is Nothing = False Then
                    If Len(newRow("FieldTableName")) <> 0 Then
                        objclsSingleVVL.FieldTableName = CStr(newRow("FieldTableName"))
                        objclsSingleVVL.FieldName = CStr(newRow("FieldName"))
                        objclsSingleVVL.FieldDataFormat = CStr(newRow("FieldDataFormat"))
                        objclsSingleVVL.FieldValidValue = CStr(newRow("FieldValidValue"))
                        objclsSingleVVL.FieldDescription = CStr(newRow("FieldDescription"))
                        ' CStr and CBool throw on values they cannot convert, which aborts the
                        ' whole read through the Catch.
                        objclsSingleVVL.FieldFlag = CBool(newRow("FieldFlag"))
                        ' Case-insensitive de-duplication keeps the first spelling: rows tData,
                        ' TDATA, tInfo give astrTableName = tData, tInfo.
                        If astrTableName.Count = 0 Then
                            blnFound = False
                        Else
                            For j = 0 To astrTableName.Count - 1
                                blnFound = False
                                If astrTableName(j).ToString.ToUpper = objclsSingleVVL.FieldTableName.ToUpper Then
                                    blnFound = True
                                    Exit For
                                End If
                            Next
                        End If
                        If blnFound = False Then astrTableName.Add(objclsSingleVVL.FieldTableName)

                        ' Every kept row goes into aobjAllEntry; rows with any other description
                        ' are held only there, which still makes their field names appear in the
                        ' field list.
                        aobjAllEntry.Add(objclsSingleVVL)
                        If objclsSingleVVL.FieldDescription.ToUpper = "Matching Fields Dictionary".ToUpper Then
                            aobjFieldEntryAsVVL.Add(objclsSingleVVL)
                        End If
                        If objclsSingleVVL.FieldDescription.ToUpper = "Predefined Fields Dictionary".ToUpper Then
                            aobjTextEntryAsVVL.Add(objclsSingleVVL)
                        End If
                    End If
                End If
                ProgressBar1.Value = i + 1
                ProgressBar1.PerformStep()
            Next
            cboTableName.Items.Clear()
            For j = 0 To astrTableName.Count - 1
                cboTableName.Items.Add(astrTableName(j).ToString)
            Next
            ' An empty SelectTableName becomes tData, and a non-empty one becomes the first table
            ' found; btnOpen clears it first, so after Open it is tData.
            If Len(SelectTableName) = 0 Then
                SelectTableName = "tData"
            Else
                SelectTableName = astrTableName(0).ToString
            End If


            ' Setting Value to the row count and stepping once lands at rows + 1, still within the
            ' rows + 2 maximum.
            ProgressBar1.Value = FieldVVLTable.Rows.Count
            ProgressBar1.PerformStep()
            blnOpenSucceeded = True

        Catch myerror As Exception
            MessageBox.Show("Could not open the file" + strGivenPath & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call Me.TurnOffProgressbar()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' This rebuilds the two per-field arrays for SelectTableName only, from the entries loaded by
    ''' OpenFieldSetup and refreshed by each save.
    ''' </summary>
    Private Sub ReMakeDictionaryCollection()

        Dim i As Integer, j As Integer, k As Integer, m As Integer
        Dim strTemp As String
        Dim blnFound As Boolean

        Try
            ' Field names come from every entry of the selected table, whatever its description,
            ' and the first spelling met wins when two differ only in case.
            astrTableFieldName.Clear()
            ' A margin of 4 covers the two fixed Value/step pairs below: with 5 entries the
            ' maximum is 9, the loop ends at 6, the next pair reaches 7 and the last reaches 9.
            Call GetProgressBarReady(aobjAllEntry.Count, 4, 1)
            Me.Cursor = Cursors.WaitCursor
            For i = 0 To aobjAllEntry.Count - 1
                ' aobjAllEntry is an ArrayList, so FieldName and FieldTableName are late-bound
                ' calls on the clsValidValueList objects it holds.
                strTemp = aobjAllEntry.Item(i).FieldName
                If aobjAllEntry.Item(i).FieldTableName.ToUpper = SelectTableName.ToUpper Then
                    If astrTableFieldName.Count = 0 Then
                        astrTableFieldName.Add(strTemp)
                    Else
                        blnFound = False
                        For j = 0 To astrTableFieldName.Count - 1
                            If astrTableFieldName(j).ToUpper = strTemp.ToUpper Then
                                blnFound = True
                                Exit For
                            End If
                        Next
                        If blnFound = False Then
                            astrTableFieldName.Add(strTemp)
                        End If
                    End If
                End If
                ProgressBar1.Value = i + 1
                ProgressBar1.PerformStep()
            Next


            ProgressBar1.Value = aobjAllEntry.Count + 1
            ProgressBar1.PerformStep()

            ' With no fields the upper bound is -1 and ReDim gives empty arrays, so the loops
            ' below do nothing.
            ReDim CurrentDictionary(astrTableFieldName.Count - 1)
            ReDim CurrentDefinedText(astrTableFieldName.Count - 1)
            For i = 0 To UBound(CurrentDictionary)
                CurrentDictionary(i).TableName = SelectTableName
                CurrentDictionary(i).FieldName = astrTableFieldName(i).ToString
                CurrentDictionary(i).TotalNumberOfMatchingNames = 0
                ' Each slot starts with one empty name and a count of 0; btnInsert relies on that
                ' spare slot 0 when it adds the first value to an empty list.
                ReDim CurrentDictionary(i).MatchingNames(0)
                CurrentDictionary(i).MatchingNames(0) = ""

                CurrentDefinedText(i).TableName = SelectTableName
                CurrentDefinedText(i).FieldName = astrTableFieldName(i).ToString
                CurrentDefinedText(i).TotalNumberOfMatchingNames = 0
                ReDim CurrentDefinedText(i).MatchingNames(0)
                CurrentDefinedText(i).MatchingNames(0) = ""
            Next
            ProgressBar1.Value = aobjAllEntry.Count + 3
            ProgressBar1.PerformStep()

            Call GetProgressBarReady(aobjAllEntry.Count, 1, 1)
            ' Appends each matching value to the slot whose field matches, in file order; the
            ' first append reuses slot 0 and later ones grow the array by one, so a field with
            ' values A and B ends with MatchingNames = A, B and a count of 2.
            For k = 0 To aobjFieldEntryAsVVL.Count - 1
                For i = 0 To UBound(CurrentDictionary)
                    If aobjFieldEntryAsVVL(k).FieldTableName.toupper = SelectTableName.ToUpper And aobjFieldEntryAsVVL(k).FieldName.toupper = CurrentDictionary(i).FieldName.ToUpper Then
                        ' The count is also the next free index, which keeps MatchingNames.Length
                        ' equal to the count whenever the count is above zero.
                        j = CurrentDictionary(i).TotalNumberOfMatchingNames
                        ReDim Preserve CurrentDictionary(i).MatchingNames(j)
                        CurrentDictionary(i).MatchingNames(j) = aobjFieldEntryAsVVL(k).FieldValidValue
                        CurrentDictionary(i).TotalNumberOfMatchingNames = j + 1
                    End If
                Next
                ProgressBar1.Value = k + 1
                ProgressBar1.PerformStep()
            Next

            ' Same append as above, for predefined values, into CurrentDefinedText.
            Call GetProgressBarReady(aobjTextEntryAsVVL.Count, 1, 1)
            For k = 0 To aobjTextEntryAsVVL.Count - 1
                For i = 0 To UBound(CurrentDefinedText)
                    If aobjTextEntryAsVVL(k).FieldTableName.toupper = SelectTableName.ToUpper And aobjTextEntryAsVVL(k).FieldName.toupper = CurrentDefinedText(i).FieldName.ToUpper Then
                        j = CurrentDefinedText(i).TotalNumberOfMatchingNames
                        ReDim Preserve CurrentDefinedText(i).MatchingNames(j)
                        CurrentDefinedText(i).MatchingNames(j) = aobjTextEntryAsVVL(k).FieldValidValue
                        CurrentDefinedText(i).TotalNumberOfMatchingNames = CurrentDefinedText(i).TotalNumberOfMatchingNames + 1
                    End If
                Next
                ProgressBar1.Value = k + 1
                ProgressBar1.PerformStep()
            Next
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Call Me.TurnOffProgressbar()
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Fills lstGEMS with the field names in array order, which is what lets every handler use
    ''' lstGEMS.SelectedIndex as the array index. Does nothing before the first table has been
    ''' built.
    ''' </summary>
    Private Sub PopulateFieldsListBox()
        Dim i As Integer
        Try
            If CurrentDictionary Is Nothing Then Exit Sub
            ' The value lists and text boxes are emptied so they never show values of a field from
            ' the previous table.
            lstGEMS.Items.Clear()
            lstUser.Items.Clear()
            lstPredefined.Items.Clear()
            txtInput.Text = ""
            txtInput2.Text = ""
            For i = 0 To UBound(CurrentDictionary)
                lstGEMS.Items.Add(CurrentDictionary(i).FieldName)
            Next
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Ignored while blnStartReact is False, such as during a reload or a table switch.
    ''' </summary>
    Private Sub lstGEMS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstGEMS.SelectedIndexChanged
        If blnStartReact = True Then
            Call Me.RefreshGEMSList()
        End If
    End Sub
    ''' <summary>
    ''' Finds the selected field by name, ignoring case, and shows its matching and predefined
    ''' values. It reads only the first TotalNumberOfMatchingNames names of each, so leftover slots
    ''' from removals stay hidden.
    ''' </summary>
    Private Sub RefreshGEMSList()
        Dim i As Integer, j As Integer
        ' With no field selected, the value lists keep whatever they showed before.
        If lstGEMS.Items.Count = 0 Or lstGEMS.SelectedIndex = -1 Then Exit Sub
        Try
            txtInput.Text = ""
            txtInput2.Text = ""
            For i = 0 To UBound(CurrentDictionary)
                If lstGEMS.SelectedItem.ToString.ToUpper = CurrentDictionary(i).FieldName.ToUpper Then
                    lstUser.Items.Clear()
                    lstPredefined.Items.Clear()
                    ' Field names in the arrays are distinct, so at most one slot matches; a field
                    ' with no values in either list exits after both lists are cleared, leaving
                    ' them empty.
                    If CurrentDictionary(i).TotalNumberOfMatchingNames = 0 And CurrentDefinedText(i).TotalNumberOfMatchingNames = 0 Then Exit Sub
                    lstUser.Items.Clear()
                    For j = 0 To CurrentDictionary(i).TotalNumberOfMatchingNames - 1
                        lstUser.Items.Add(CurrentDictionary(i).MatchingNames(j))
                    Next
                    lstPredefined.Items.Clear()
                    For j = 0 To CurrentDefinedText(i).TotalNumberOfMatchingNames - 1
                        lstPredefined.Items.Add(CurrentDefinedText(i).MatchingNames(j))
                    Next
                End If
            Next
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the picked value into txtInput so Edit can change it; ignored while blnStartReact is
    ''' False.
    ''' </summary>
    Private Sub lstUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstUser.SelectedIndexChanged
        If blnStartReact = True Then
            Call Me.RefreshUserList()
        End If
    End Sub
    ''' <summary>
    ''' With nothing selected, the text box is emptied, so Edit and Insert have no text to apply.
    ''' </summary>
    Private Sub RefreshUserList()
        If lstUser.SelectedIndex = -1 OrElse lstUser.Items.Count = 0 Then
            txtInput.Text = ""
            Exit Sub
        End If
        txtInput.Text = lstUser.SelectedItem.ToString
    End Sub
    ''' <summary>
    ''' Same as the lstUser handler, but for the predefined list and txtInput2.
    ''' </summary>
    Private Sub lstPredefined_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPredefined.SelectedIndexChanged
        If blnStartReact = True Then
            Call Me.RefreshUserList2()
        End If
    End Sub
    Private Sub RefreshUserList2()
        If lstPredefined.SelectedIndex = -1 OrElse lstPredefined.Items.Count = 0 Then
            txtInput2.Text = ""
            Exit Sub
        End If
        txtInput2.Text = lstPredefined.SelectedItem.ToString
    End Sub
    ''' <summary>
    ''' Swaps the selected value with the one above it in both lstUser and the field's
    ''' MatchingNames; this works because the list shows the array from index 0 in the same order.
    ''' With A, B, C and C selected, the result is A, C, B with C still selected at index 1.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If lstUser.SelectedIndex = -1 OrElse lstUser.Items.Count = 0 Then Exit Sub
            If lstUser.SelectedIndex = 0 Then Exit Sub
            Dim intIndex As Integer = lstUser.SelectedIndex
            Dim intSecondIndex As Integer = lstGEMS.SelectedIndex
            Dim strTemp As String
            ' Items(intIndex) still holds the selected value when read below, because only
            ' intIndex - 1 has changed by then.
            strTemp = lstUser.Items(intIndex - 1)
            lstUser.Items.Item(intIndex - 1) = lstUser.Items(intIndex)
            CurrentDictionary(intSecondIndex).MatchingNames(intIndex - 1) = lstUser.Items(intIndex)
            lstUser.Items.Item(intIndex) = strTemp
            CurrentDictionary(intSecondIndex).MatchingNames(intIndex) = strTemp
            ' Moving the selection raises lstUser_SelectedIndexChanged, which copies the moved
            ' value into txtInput.
            lstUser.SelectedIndex = intIndex - 1
            blnNewChange = True
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same swap as btnUp_Click, on lstPredefined and the field's CurrentDefinedText slot, marking
    ''' blnNewChange2.
    ''' </summary>
    Private Sub btnUp2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp2.Click
        Try
            If lstPredefined.SelectedIndex = -1 OrElse lstPredefined.Items.Count = 0 Then Exit Sub
            If lstPredefined.SelectedIndex = 0 Then Exit Sub
            Dim intIndex As Integer = lstPredefined.SelectedIndex
            Dim intSecondIndex As Integer = lstGEMS.SelectedIndex
            Dim strTemp As String
            strTemp = lstPredefined.Items(intIndex - 1)
            lstPredefined.Items.Item(intIndex - 1) = lstPredefined.Items(intIndex)
            CurrentDefinedText(intSecondIndex).MatchingNames(intIndex - 1) = lstPredefined.Items(intIndex)
            lstPredefined.Items.Item(intIndex) = strTemp
            CurrentDefinedText(intSecondIndex).MatchingNames(intIndex) = strTemp
            lstPredefined.SelectedIndex = intIndex - 1
            blnNewChange2 = True
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Swaps the selected value with the one below it in both lstUser and MatchingNames; the last
    ''' item cannot move. With A, B, C and A selected, the result is B, A, C with A selected at
    ''' index 1.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If lstUser.SelectedIndex = -1 OrElse lstUser.Items.Count = 0 Then Exit Sub
            If lstUser.SelectedIndex = lstUser.Items.Count - 1 Then Exit Sub
            Dim intIndex As Integer = lstUser.SelectedIndex
            Dim intSecondIndex As Integer = lstGEMS.SelectedIndex
            Dim strTemp As String
            strTemp = lstUser.Items(intIndex + 1)
            lstUser.Items.Item(intIndex + 1) = lstUser.Items(intIndex)
            CurrentDictionary(intSecondIndex).MatchingNames(intIndex + 1) = lstUser.Items(intIndex)
            lstUser.Items.Item(intIndex) = strTemp
            CurrentDictionary(intSecondIndex).MatchingNames(intIndex) = strTemp
            lstUser.SelectedIndex = intIndex + 1
            blnNewChange = True
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of btnDown_Click for lstPredefined and CurrentDefinedText.
    ''' </summary>
    Private Sub btnDown2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown2.Click
        Try
            If lstPredefined.SelectedIndex = -1 OrElse lstPredefined.Items.Count = 0 Then Exit Sub
            If lstPredefined.SelectedIndex = lstPredefined.Items.Count - 1 Then Exit Sub
            Dim intIndex As Integer = lstPredefined.SelectedIndex
            Dim intSecondIndex As Integer = lstGEMS.SelectedIndex
            Dim strTemp As String
            strTemp = lstPredefined.Items(intIndex + 1)
            lstPredefined.Items.Item(intIndex + 1) = lstPredefined.Items(intIndex)
            CurrentDefinedText(intSecondIndex).MatchingNames(intIndex + 1) = lstPredefined.Items(intIndex)
            lstPredefined.Items.Item(intIndex) = strTemp
            CurrentDefinedText(intSecondIndex).MatchingNames(intIndex) = strTemp
            lstPredefined.SelectedIndex = intIndex + 1
            blnNewChange2 = True
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces the selected matching value with txtInput, in the list box and in the same
    ''' MatchingNames slot. It refuses silently when the text is empty, equal to the selected value
    ''' or equal to any other value, all ignoring case, so changing abc to ABC is refused because it
    ''' equals the selected value.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim blnLegalChange As Boolean
        Dim intIndex As Integer
        Dim intSecondIndex As Integer
        Dim i As Integer
        Try
            If Len(txtInput.Text) = 0 Or lstUser.SelectedIndex = -1 OrElse lstUser.Items.Count = 0 Then Exit Sub
            If lstUser.SelectedItem.ToString.ToUpper = txtInput.Text.ToUpper Then Exit Sub
            intIndex = lstUser.SelectedIndex
            intSecondIndex = lstGEMS.SelectedIndex
            blnLegalChange = True
            For i = 0 To lstUser.Items.Count - 1
                If lstUser.Items(i).ToString.ToUpper = txtInput.Text.ToUpper Then
                    blnLegalChange = False
                    Exit Sub
                End If
            Next
            If blnLegalChange = True Then
                lstUser.Items(lstUser.SelectedIndex) = txtInput.Text
                CurrentDictionary(intSecondIndex).MatchingNames(intIndex) = txtInput.Text
                blnNewChange = True
            End If
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same as btnEdit_Click for the predefined list, txtInput2 and CurrentDefinedText, setting
    ''' blnNewChange2.
    ''' </summary>
    Private Sub btnEdit2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit2.Click
        Dim blnLegalChange As Boolean
        Dim intIndex As Integer
        Dim intSecondIndex As Integer
        Dim i As Integer
        Try
            If Len(txtInput2.Text) = 0 Or lstPredefined.SelectedIndex = -1 OrElse lstPredefined.Items.Count = 0 Then Exit Sub
            If lstPredefined.SelectedItem.ToString.ToUpper = txtInput2.Text.ToUpper Then Exit Sub
            intIndex = lstPredefined.SelectedIndex
            intSecondIndex = lstGEMS.SelectedIndex
            blnLegalChange = True
            For i = 0 To lstPredefined.Items.Count - 1
                If lstPredefined.Items(i).ToString.ToUpper = txtInput2.Text.ToUpper Then
                    blnLegalChange = False
                    Exit Sub
                End If
            Next
            If blnLegalChange = True Then
                lstPredefined.Items(lstPredefined.SelectedIndex) = txtInput2.Text
                CurrentDefinedText(intSecondIndex).MatchingNames(intIndex) = txtInput2.Text
                blnNewChange2 = True
            End If
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Adds txtInput as a new matching value for the selected field, refusing empty text and any
    ''' value already in lstUser, ignoring case.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        Dim blnLegalChange As Boolean
        Dim i As Integer
        Dim intIndex As Integer
        Dim intSecondIndex As Integer
        Try
            If lstGEMS.SelectedIndex = -1 Then Exit Sub
            If Len(txtInput.Text) = 0 Then Exit Sub
            blnLegalChange = True
            For i = 0 To lstUser.Items.Count - 1
                If lstUser.Items(i).ToString.ToUpper = txtInput.Text.ToUpper Then
                    blnLegalChange = False
                    Exit Sub
                End If
            Next
            intSecondIndex = lstGEMS.SelectedIndex
            If blnLegalChange = True Then
                ' An empty list writes into slot 0, which always exists:
                ' ReMakeDictionaryCollection creates it and removals never shrink the array.
                If lstUser.Items.Count = 0 Then
                    lstUser.Items.Insert(0, txtInput.Text)
                    lstUser.SelectedIndex = 0
                    CurrentDictionary(intSecondIndex).MatchingNames(0) = txtInput.Text
                    CurrentDictionary(intSecondIndex).TotalNumberOfMatchingNames = 1
                Else
                    ' The new value goes before the selected item, or before the last item when
                    ' nothing is selected: with A, B, C and nothing selected, X gives A, B, X, C;
                    ' with A selected it gives X, A, B, C.
                    If lstUser.SelectedIndex = -1 Then
                        intIndex = lstUser.Items.Count - 1
                    Else
                        intIndex = lstUser.SelectedIndex
                    End If
                    lstUser.Items.Insert(intIndex, txtInput.Text)
                    ' Resizing to the old count gives count + 1 slots, one per list item after the
                    ' insert, which also trims stale slots left by removals; the list is then
                    ' copied over the whole array and the count set to its length. With a count of
                    ' 3 the array grows to 4 and all 4 items are copied.
                    ReDim Preserve CurrentDictionary(intSecondIndex).MatchingNames(CurrentDictionary(intSecondIndex).TotalNumberOfMatchingNames)
                    For i = 0 To lstUser.Items.Count - 1
                        CurrentDictionary(intSecondIndex).MatchingNames(i) = lstUser.Items(i)
                    Next
                    CurrentDictionary(intSecondIndex).TotalNumberOfMatchingNames = CurrentDictionary(intSecondIndex).MatchingNames.Length
                End If
                blnNewChange = True
            End If
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same insert as btnInsert_Click for the predefined list and CurrentDefinedText; it marks
    ''' blnNewChange, which triggers the same save prompts as blnNewChange2.
    ''' </summary>
    Private Sub btnInsert2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInsert2.Click
        Dim blnLegalChange As Boolean
        Dim i As Integer
        Dim intIndex As Integer
        Dim intSecondIndex As Integer
        Try
            If lstGEMS.SelectedIndex = -1 Then Exit Sub
            If Len(txtInput2.Text) = 0 Then Exit Sub
            blnLegalChange = True
            For i = 0 To lstPredefined.Items.Count - 1
                If lstPredefined.Items(i).ToString.ToUpper = txtInput2.Text.ToUpper Then
                    blnLegalChange = False
                    Exit Sub
                End If
            Next
            intSecondIndex = lstGEMS.SelectedIndex
            If blnLegalChange = True Then
                If lstPredefined.Items.Count = 0 Then
                    lstPredefined.Items.Insert(0, txtInput2.Text)
                    lstPredefined.SelectedIndex = 0
                    CurrentDefinedText(intSecondIndex).MatchingNames(0) = txtInput2.Text
                    CurrentDefinedText(intSecondIndex).TotalNumberOfMatchingNames = 1
                Else
                    If lstPredefined.SelectedIndex = -1 Then
                        intIndex = lstPredefined.Items.Count - 1
                    Else
                        intIndex = lstPredefined.SelectedIndex
                    End If
                    lstPredefined.Items.Insert(intIndex, txtInput2.Text)
                    ReDim Preserve CurrentDefinedText(intSecondIndex).MatchingNames(CurrentDefinedText(intSecondIndex).TotalNumberOfMatchingNames)
                    For i = 0 To lstPredefined.Items.Count - 1
                        CurrentDefinedText(intSecondIndex).MatchingNames(i) = lstPredefined.Items(i)
                    Next
                    CurrentDefinedText(intSecondIndex).TotalNumberOfMatchingNames = CurrentDefinedText(intSecondIndex).MatchingNames.Length
                End If
                blnNewChange = True
            End If
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' The button and the Delete key in lstUser both end in RemoveItem.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        Call RemoveItem()
    End Sub
    ''' <summary>
    ''' The button and the Delete key in lstPredefined both end in RemoveItem2.
    ''' </summary>
    Private Sub btnRemove2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove2.Click
        Call RemoveItem2()
    End Sub
    Private Sub lstUser_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstUser.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            Call RemoveItem()
        End If
    End Sub
    Private Sub lstPredefined_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstPredefined.KeyDown
        If e.KeyCode = Windows.Forms.Keys.Delete Then
            Call RemoveItem2()
        End If
    End Sub
    ''' <summary>
    ''' Removes the selected matching value from lstUser and from the field's MatchingNames without
    ''' resizing the array; the count shrinks by one, so the last slot stays behind unused.
    ''' </summary>
    Private Sub RemoveItem()
        Dim intIndex As Integer
        Dim intSecondIndex As Integer
        Dim i As Integer
        Try
            If lstUser.SelectedIndex = -1 OrElse lstUser.Items.Count = 0 Then Exit Sub
            intIndex = lstUser.SelectedIndex
            intSecondIndex = lstGEMS.SelectedIndex
            ' For any item but the last, later names shift down one slot and the selection stays
            ' on the same index, which now holds the next item: removing A from A, B, C leaves the
            ' array B, C, C with a count of 2.
            If intIndex < lstUser.Items.Count - 1 Then
                lstUser.Items.RemoveAt(intIndex)
                lstUser.SelectedIndex = intIndex
                For i = intIndex To CurrentDictionary(intSecondIndex).TotalNumberOfMatchingNames - 2
                    CurrentDictionary(intSecondIndex).MatchingNames(i) = CurrentDictionary(intSecondIndex).MatchingNames(i + 1)
                Next
                CurrentDictionary(intSecondIndex).TotalNumberOfMatchingNames = CurrentDictionary(intSecondIndex).TotalNumberOfMatchingNames - 1
            Else
                ' Removing the last item blanks its slot and selects the first remaining item, if
                ' any: removing C from A, B, C leaves A, B, "" with a count of 2. Emptying the
                ' list leaves slot 0 blank and the count at 0.
                lstUser.Items.RemoveAt(intIndex)
                If lstUser.Items.Count > 0 Then lstUser.SelectedIndex = 0
                CurrentDictionary(intSecondIndex).MatchingNames(intIndex) = ""
                CurrentDictionary(intSecondIndex).TotalNumberOfMatchingNames = CurrentDictionary(intSecondIndex).TotalNumberOfMatchingNames - 1
            End If
            blnNewChange = True
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same removal as RemoveItem, for lstPredefined and CurrentDefinedText, marking blnNewChange2.
    ''' </summary>
    Private Sub RemoveItem2()
        Dim intIndex As Integer
        Dim intSecondIndex As Integer
        Dim i As Integer, j As Integer
        Try
            If lstPredefined.SelectedIndex = -1 OrElse lstPredefined.Items.Count = 0 Then Exit Sub
            intIndex = lstPredefined.SelectedIndex
            intSecondIndex = lstGEMS.SelectedIndex
            If intIndex < lstPredefined.Items.Count - 1 Then
                lstPredefined.Items.RemoveAt(intIndex)
                lstPredefined.SelectedIndex = intIndex
                For i = intIndex To CurrentDefinedText(intSecondIndex).TotalNumberOfMatchingNames - 2
                    CurrentDefinedText(intSecondIndex).MatchingNames(i) = CurrentDefinedText(intSecondIndex).MatchingNames(i + 1)
                Next
                CurrentDefinedText(intSecondIndex).TotalNumberOfMatchingNames = CurrentDefinedText(intSecondIndex).TotalNumberOfMatchingNames - 1
            Else
                lstPredefined.Items.RemoveAt(intIndex)
                If lstPredefined.Items.Count > 0 Then lstPredefined.SelectedIndex = 0
                CurrentDefinedText(intSecondIndex).MatchingNames(intIndex) = ""
                CurrentDefinedText(intSecondIndex).TotalNumberOfMatchingNames = CurrentDefinedText(intSecondIndex).TotalNumberOfMatchingNames - 1
            End If
            blnNewChange2 = True
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Opens another dictionary file in place of the current one, first offering to save pending
    ''' changes to the current file. A failed save or a cancelled dialog leaves the current file
    ''' loaded.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click

        Dim strMessage As String
        Dim strCaption As String
        Dim Result As DialogResult

        Dim i As Integer
        Dim j As Integer

        Try

            If blnNewChange = True Or blnNewChange2 = True Then
                strMessage = "Do you want to save all the changes you have made?"
                strCaption = "QA/QC"
                Result = MessageBox.Show(strMessage, _
                    strCaption, _
                    MessageBoxButtons.YesNo, _
                    MessageBoxIcon.Question)
                ' Answering No drops the changes: the flags are cleared below once the new file
                ' has loaded.
                If Result = DialogResult.Yes Then
                    If WriteBackDictionaryLocally(DictionaryPath) = False Then Exit Sub
                End If
            End If

            With OpenFileDialog1
                .InitialDirectory = modSystem_ValiTest.g_objAiFolder.SelectFolder
                .Title = "Open an User Dictionary"
                .Filter = "User Dictionary (*.dic)|*.dic|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With
            If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
            If File.Exists(OpenFileDialog1.FileName) = False Then Exit Sub

            modSystem_ValiTest.ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            ' An empty SelectTableName makes OpenFieldSetup set it to tData; the combo handler
            ' then replaces it with the first table.
            SelectTableName = ""
            ' Keeps the combo handler from rebuilding while OpenFieldSetup clears and refills the
            ' combo.
            blnStartReact = False
            Call OpenFieldSetup(OpenFileDialog1.FileName)
            blnStartReact = True
            ' On a failed open, DictionaryPath, the backup and the dirty flags stay as they were.
            If blnOpenSucceeded = False Then Exit Sub
            ' The flags are cleared before the index is set, so the combo handler rebuilds the
            ' arrays without asking again to save.
            blnNewChange = False
            blnNewChange2 = False
            cboTableName.SelectedIndex = 0

            ' Saves go to the new file only from here on, after its arrays have been built.
            DictionaryPath = OpenFileDialog1.FileName
            ' The roll-back copy on Cancel is taken from the file now being edited.
            strTempPath = g_strApplPath + "\ValiTest.bak"
            System.IO.File.Copy(DictionaryPath, strTempPath, True)
            lblPath.Text = DictionaryPath
            Call Me.InsertMessage("Dictionary changed to: " + DictionaryPath, False)

        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the current table to DictionaryPath and clears both flags only on success; a failed
    ''' write keeps them, so the next OK, Cancel or Open still asks to save.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If WriteBackDictionaryLocally(DictionaryPath) = True Then
                blnNewChange = False
                blnNewChange2 = False
                MessageBox.Show("Dictionary " + DictionaryPath + " is saved", "QA/QC", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Closes the form, offering three ways to handle unsaved changes; with no pending changes it
    ''' closes at once, leaving the file as last saved.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If blnNewChange = True Or blnNewChange2 = True Then
            Dim strMessage As String
            strMessage = "Do you want to save all the changes you have made?" & vbCrLf & _
                         "Click Yes to save the change, Click No to roll back to the oroginal file you opened at the beginning, " & vbCrLf & _
                         "Click Cancel for more options."
            Dim strCaption As String
            strCaption = "QA/QC"
            Dim Result As DialogResult
            Result = MessageBox.Show(strMessage, _
                strCaption, _
                MessageBoxButtons.YesNoCancel, _
                MessageBoxIcon.Question)
            If Result = DialogResult.Yes Then
                If WriteBackDictionaryLocally(DictionaryPath) = False Then Exit Sub
            ElseIf Result = DialogResult.No Then
                ' No copies the backup over the file, which also undoes every Save made since the
                ' file was loaded or opened.
                System.IO.File.Copy(strTempPath, DictionaryPath, True)
            Else
                ' Cancel leads to a second question: OK closes without writing, so the file keeps
                ' whatever was last saved, and Cancel keeps the form open.
                Dim Result1 As DialogResult
                Result1 = MessageBox.Show("Quit without save?", "More Options", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                If Result1 = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Closes the form after an optional save; No closes without writing, Cancel stays open, and a
    ''' failed save also keeps the form open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If blnNewChange = True Or blnNewChange2 = True Then
            Dim strMessage As String
            strMessage = "Do you want to save all the changes you have made?"
            Dim strCaption As String
            strCaption = "QA/QC"
            Dim Result As DialogResult
            Result = MessageBox.Show(strMessage, _
                strCaption, _
                MessageBoxButtons.YesNoCancel, _
                MessageBoxIcon.Question)
            If Result = DialogResult.Cancel Then
                Exit Sub
            ElseIf Result = DialogResult.Yes Then
                If WriteBackDictionaryLocally(DictionaryPath) = False Then Exit Sub
            End If
        End If
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves the selected table: it re-reads the file, builds a new row list from the two arrays
    ''' plus the rows of every other table, rewrites FieldsValidValueList with it, and refreshes the
    ''' in-memory lists from that same list. Returns True only when the file was written.
    ''' </summary>
    Private Function WriteBackDictionaryLocally(ByVal strGivenDictionaryPath As String) As Boolean

        Dim FieldsVVLDataSet As New DataSet
        Dim FieldVVLTable As New DataTable

        Try
            ' The file is read again rather than reused from memory, so rows of other tables are
            ' taken as they are on disk now.
            Using xmlFile As New XmlTextReader(strGivenDictionaryPath)
                FieldsVVLDataSet.Clear()
                FieldsVVLDataSet.ReadXml(xmlFile)
                FieldVVLTable = FieldsVVLDataSet.Tables("FieldsValidValueList")
                xmlFile.Close()
            End Using
        Catch myerror As Exception
            MessageBox.Show("XML file handler failed." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            WriteBackDictionaryLocally = False
            Exit Function
        End Try

        Try
            ' A file without a FieldsValidValueList table returns False without writing anything.
            If FieldVVLTable Is Nothing Then
                MessageBox.Show("Invalid XML template format." & vbCrLf & strGivenDictionaryPath, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                WriteBackDictionaryLocally = False
                Exit Function
            End If

            Dim j As Integer, k As Integer
            Dim m As Integer
            Dim newRow As DataRow, theRow As DataRow
            Dim i As Integer
            Dim objclsSingleVVL As EltaTix.clsValidValueList
            Dim strtemp As String

            Dim astrValidVvalue As New ArrayList

            ' For each field in array order, its matching values come first and then its
            ' predefined values, each with the selected table name, an empty data format and
            ' FieldFlag True.
            For i = 0 To UBound(CurrentDictionary)
                strtemp = CurrentDictionary(i).FieldName.ToString
                If CurrentDictionary(i).TotalNumberOfMatchingNames <> 0 Then
                    For j = 0 To CurrentDictionary(i).TotalNumberOfMatchingNames - 1
                        objclsSingleVVL = New EltaTix.clsValidValueList
                        objclsSingleVVL.FieldTableName = SelectTableName
                        objclsSingleVVL.FieldName = strtemp
                        objclsSingleVVL.FieldDataFormat = ""
                        objclsSingleVVL.FieldValidValue = CurrentDictionary(i).MatchingNames(j).ToString
                        objclsSingleVVL.FieldDescription = "Matching Fields Dictionary"
                        objclsSingleVVL.FieldFlag = True
                        astrValidVvalue.Add(objclsSingleVVL)
                    Next
                End If
                If CurrentDefinedText(i).TotalNumberOfMatchingNames <> 0 Then
                    For j = 0 To CurrentDefinedText(i).TotalNumberOfMatchingNames - 1
                        objclsSingleVVL = New EltaTix.clsValidValueList
                        objclsSingleVVL.FieldTableName = SelectTableName
                        objclsSingleVVL.FieldName = strtemp
                        objclsSingleVVL.FieldDataFormat = ""
                        objclsSingleVVL.FieldValidValue = CurrentDefinedText(i).MatchingNames(j).ToString
                        objclsSingleVVL.FieldDescription = "Predefined Fields Dictionary"
                        objclsSingleVVL.FieldFlag = True
                        astrValidVvalue.Add(objclsSingleVVL)
                    Next
                End If
            Next

            ' Rows of other tables are copied unchanged after the selected table's rows, keeping
            ' their file order; rows of the selected table, of any description, and rows with no
            ' table name are left out.
            For j = 0 To FieldVVLTable.Rows.Count - 1
                theRow = FieldVVLTable.Rows(j)
                If theRow("FieldTableName") Is Nothing = False Then
                    If Len(theRow("FieldTableName")) <> 0 Then
                        If theRow("FieldTableName").ToString.ToUpper = SelectTableName.ToUpper Then
                        Else
                            objclsSingleVVL = New EltaTix.clsValidValueList
                            objclsSingleVVL.FieldTableName = theRow("FieldTableName").ToString
                            objclsSingleVVL.FieldName = CStr(theRow("FieldName"))
                            objclsSingleVVL.FieldDataFormat = CStr(theRow("FieldDataFormat"))
                            objclsSingleVVL.FieldValidValue = CStr(theRow("FieldValidValue"))
                            objclsSingleVVL.FieldDescription = CStr(theRow("FieldDescription"))
                            objclsSingleVVL.FieldFlag = CBool(theRow("FieldFlag"))
                            astrValidVvalue.Add(objclsSingleVVL)
                        End If
                    End If
                End If
            Next

            ' Clearing and re-adding keeps the table's columns, so the rewrite holds exactly the
            ' rows built above; with tInfo rows first in the file and tData selected, the saved
            ' file lists the tData rows first.
            FieldVVLTable.Rows.Clear()
            For j = 0 To astrValidVvalue.Count - 1
                newRow = FieldVVLTable.NewRow()
                newRow("FieldTableName") = astrValidVvalue(j).FieldTableName.ToString
                newRow("FieldName") = astrValidVvalue(j).FieldName.ToString
                newRow("FieldDataFormat") = astrValidVvalue(j).FieldDataFormat.ToString
                newRow("FieldValidValue") = astrValidVvalue(j).FieldValidValue.ToString
                newRow("FieldDescription") = astrValidVvalue(j).FieldDescription.ToString
                ' The flag is stored as the text of the Boolean, True or False.
                newRow("FieldFlag") = CStr(astrValidVvalue(j).FieldFlag)
                FieldVVLTable.Rows.Add(newRow)
            Next

            ' WriteXml overwrites the file at the given path; only after it succeeds are the
            ' in-memory lists replaced.
            FieldsVVLDataSet.WriteXml(strGivenDictionaryPath)

            ' These lists feed ReMakeDictionaryCollection, so a later table switch sees the saved
            ' state; astrTableName and the combo are not rebuilt here.
            aobjAllEntry.Clear()
            aobjFieldEntryAsVVL.Clear()
            aobjTextEntryAsVVL.Clear()
            For j = 0 To astrValidVvalue.Count - 1
                aobjAllEntry.Add(astrValidVvalue(j))
                If astrValidVvalue(j).FieldDescription.ToUpper = "Matching Fields Dictionary".ToUpper Then aobjFieldEntryAsVVL.Add(astrValidVvalue(j))
                If astrValidVvalue(j).FieldDescription.ToUpper = "Predefined Fields Dictionary".ToUpper Then aobjTextEntryAsVVL.Add(astrValidVvalue(j))
            Next

            ' AcceptChanges runs after the write, so it has no effect on what was saved.
            FieldVVLTable.AcceptChanges()
            FieldsVVLDataSet.AcceptChanges()
            FieldsVVLDataSet.Dispose()
            WriteBackDictionaryLocally = True

        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            WriteBackDictionaryLocally = False
        End Try
    End Function
    ''' <summary>
    ''' Switches the edited table: pending changes are offered for saving under the old
    ''' SelectTableName, then the arrays and field list are rebuilt for the new table and its first
    ''' field is shown.
    ''' </summary>
    Private Sub cboTableName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTableName.SelectedIndexChanged
        Try
            If blnStartReact = False Then Exit Sub
            ' The gate stays off for the whole switch, so resetting the combo and refilling
            ' lstGEMS do not re-enter this handler or the list handlers.
            blnStartReact = False

            If blnNewChange = True Or blnNewChange2 = True Then
                If MessageBox.Show("Do you want to save all the changes you have made?", "QA/QC", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    ' If the save fails, the combo goes back to the old table without re-entering,
                    ' since the gate is off, and the old arrays stay.
                    If WriteBackDictionaryLocally(DictionaryPath) = False Then
                        cboTableName.SelectedItem = SelectTableName
                        blnStartReact = True
                        Exit Sub
                    End If
                End If
                ' The flags are cleared whether the user saved or not; answering No drops the
                ' changes, because the rebuild reads aobjAllEntry as last loaded or saved.
                blnNewChange = False
                blnNewChange2 = False
            End If

            ' This overwrites whatever SelectTableName was set to in OpenFieldSetup. Switching
            ' tables rebuilds the arrays from the in-memory entries, which each save refreshes.
            SelectTableName = cboTableName.SelectedItem.ToString
            Call ReMakeDictionaryCollection()
            Call PopulateFieldsListBox()
            ' Turned on before the first field is selected, so lstGEMS_SelectedIndexChanged fills
            ' the two value lists.
            blnStartReact = True
            lstGEMS.SelectedIndex = 0
        Catch myerror As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' sender is late-bound, so this runs on any of the three list boxes. It selects the item under
    ''' the pointer for any mouse button, and a click below the last item selects the last item;
    ''' each change raises that list's SelectedIndexChanged handler.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstGEMS.MouseDown, lstUser.MouseDown, lstPredefined.MouseDown
        ' to force a focus-shift as the right clicked listbox item appears
        ' selected again although the focus is lost from the listbox
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            ' IndexFromPoint gives -1 for a point that is on no item.
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch myerror As Exception
            ' a missing item was right clicked
        End Try
    End Sub
    ''' <summary>
    ''' Shows ProgressBar1 over the message panel, sets Maximum to intGivenMax + intGivenMargin,
    ''' then starts the bar at 1 plus one step. The margin leaves room for the callers' closing
    ''' steps beyond one step per item.
    ''' </summary>
    Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, ByVal intGivenMargin As Integer, ByVal intGivenStep As Integer)
        ' Owner-draw makes the status bar raise DrawItem for this panel, where the bar is sized to
        ' it.
        stpMessage.Style = StatusBarPanelStyle.OwnerDraw
        ProgressBar1.Visible = True
        StatusBar1.Refresh()

        ProgressBar1.Maximum = intGivenMax + intGivenMargin
        ProgressBar1.Step = intGivenStep
        ProgressBar1.Value = 1
        ProgressBar1.PerformStep()
    End Sub
    ''' <summary>
    ''' Puts the message panel back to plain text, so the latest message shows again, and hides the
    ''' bar; both callers run it from a Finally block.
    ''' </summary>
    Private Sub TurnOffProgressbar()
        Me.Cursor = Cursors.Default
        stpMessage.Style = StatusBarPanelStyle.Text
        ProgressBar1.Visible = False
    End Sub
    ''' <summary>
    ''' Fires only for owner-drawn panels; keeps ProgressBar1 covering exactly the bounds of
    ''' stpMessage.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is stpMessage Then
            Dim r As System.Drawing.Rectangle = New System.Drawing.Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r
        End If

    End Sub

    ''' <summary>
    ''' Clicking the back or next panel steps through the stored messages; the other panels have no
    ''' action.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then
            Call ShowLastMessage()
        End If
        If e.StatusBarPanel Is stpNext Then
            Call ShowNextMessage()
        End If
        If e.StatusBarPanel Is stpOptions Then
        End If
        If e.StatusBarPanel Is stpMessage Then
        End If
        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub
    ''' <summary>
    ''' Writes a message into the 40-slot ring and shows it. When the write index passes 39 it
    ''' wraps: 40 Mod 39 - 1 gives 0, so the 41st message overwrites the first. Error messages are
    ''' numbered by a running count, such as "Error (2): ...".
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs) Then
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        If blnIsItAError = True Then
            intErrMsgCount += 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        ' The shown slot becomes the newest one, so Back then steps to the message written before
        ' it.
        intMsgIndex = intAllMsgCount
        intAllMsgCount += 1
    End Sub
    ''' <summary>
    ''' Steps one slot back, wrapping from 0 to 39, and moves only if that slot holds text; with 3
    ''' messages in slots 0 to 2, Back from slot 0 finds slot 39 empty and stays put.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intTempIndex As Integer
        intTempIndex = intMsgIndex
        If intTempIndex = 0 Then
            intTempIndex = UBound(strAllMsgs)
        Else
            intTempIndex -= 1
        End If
        If strAllMsgs(intTempIndex) Is Nothing = False AndAlso Len(strAllMsgs(intTempIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intTempIndex)
            intMsgIndex = intTempIndex
        End If
    End Sub
    ''' <summary>
    ''' Steps one slot forward, wrapping from 39 to 0, and stops at an empty slot, so before the
    ''' ring fills it cannot pass the newest message; once all 40 slots hold text it cycles through
    ''' them all.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intTempIndex As Integer
        intTempIndex = intMsgIndex
        If intTempIndex = UBound(strAllMsgs) Then
            intTempIndex = 0
        Else
            intTempIndex += 1
        End If
        If strAllMsgs(intTempIndex) Is Nothing = False AndAlso Len(strAllMsgs(intTempIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intTempIndex)
            intMsgIndex = intTempIndex
        End If
    End Sub

End Class
