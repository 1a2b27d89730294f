' Lets the user choose a set of fields and look for rows of a source table whose values in those
' fields also occur in a target table of another dataset. On load it reads the target table's
' field names, puts four fixed reserved fields plus any chosen extras in one list and the source's
' remaining fields in another, and writes both tables' row counts to a status-bar message ring.
' Clicking Show Dups maps any selected field missing from the target through a matching dialog and
' copies the source table into the target database under an unused name. It then compares distinct
' counts with and without NULLs on both sides and hands two inner-join queries on the chosen
' fields to a second form that displays the matching rows. The dataset, table-name and field-list
' properties must be set before the form loads, and UserCanceled is set true when loading fails or
' Cancel is pressed.
Option Compare Text
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Threading
Imports EltaTix

Public Class frmExtraDupchecking
    ''' <summary>
    ''' Backs InputDataTableName, the table read through the source connection: its rows are counted
    ''' in PopulateGeneralInfo and copied by SELECT INTO in btnShowDups_Click.
    ''' </summary>
    Private m_strResultTableName As String = ""
    Public Property InputDataTableName() As String
        Set(ByVal Value As String)
            m_strResultTableName = Value
        End Set
        Get
            InputDataTableName = m_strResultTableName
        End Get
    End Property

    ''' <summary>
    ''' Backs UserSelectedTableName_Target, the target table whose field names are loaded on startup
    ''' and which is joined against the copied source rows.
    ''' </summary>
    Private m_strTableName As String
    Public Property UserSelectedTableName_Target() As String
        Set(ByVal Value As String)
            m_strTableName = Value
        End Set
        Get
            UserSelectedTableName_Target = m_strTableName
        End Get
    End Property


    ''' <summary>
    ''' Source dataset; only its ConnectionString and EpiDatasetPath are used here, to count and
    ''' copy the input table and to decide whether the copy needs a database-path prefix.
    ''' </summary>
    Private m_objCurrentEpiDB1 As New clsEpiphinyDataset
    Public Property UserSourceDataset() As clsEpiphinyDataset
        Set(ByVal Value As clsEpiphinyDataset)
            m_objCurrentEpiDB1 = Value
        End Set
        Get
            UserSourceDataset = m_objCurrentEpiDB1
        End Get
    End Property

    ''' <summary>
    ''' Target dataset; its connection runs the target counts, its path is where the temporary copy
    ''' is created, and it is passed as both datasets of the results form.
    ''' </summary>
    Private m_objCurrentEpiDB2 As New clsEpiphinyDataset
    Public Property UserTargetDataset() As clsEpiphinyDataset
        Set(ByVal Value As clsEpiphinyDataset)
            m_objCurrentEpiDB2 = Value
        End Set
        Get
            UserTargetDataset = m_objCurrentEpiDB2
        End Get
    End Property

    ''' <summary>
    ''' Source field list supplied by the caller; each item is read late-bound through
    ''' FieldValidValue to fill the available-fields list.
    ''' </summary>
    Private aFiledNamesListFromDB As New ArrayList
    Public Property UserSelectedFiledNamesListFromDB() As ArrayList
        Set(ByVal Value As ArrayList)
            aFiledNamesListFromDB = Value
        End Set
        Get
            UserSelectedFiledNamesListFromDB = aFiledNamesListFromDB
        End Get
    End Property

    ''' <summary>
    ''' Set true when loading fails or Cancel is pressed, so the code that opened the form can tell
    ''' that no comparison was made.
    ''' </summary>
    Private blnUserCancel As Boolean = False
    Public Property UserCanceled() As Boolean
        Set(ByVal Value As Boolean)
            blnUserCancel = Value
        End Set
        Get
            UserCanceled = blnUserCancel
        End Get
    End Property
    '---------------------------------------------------------------------
    Private Sub frmExtraDupchecking_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The target field list must be filled first, because PopulateFiledsName and
        ' PopulateGeneralInfo both read aFiledNamesListFromComparedDB; a False return closes the
        ' form quietly with UserCanceled set.
        Try
            If GetFieldsNameFromDatabaseAndMakeVVLArray(UserTargetDataset, _
                                                        UserSelectedTableName_Target, _
                                                        aFiledNamesListFromComparedDB, _
                                                        False) Then

            Else
                'no need to show a message here
                UserCanceled = True
                Me.Close()
                Exit Sub
            End If

            PopulateFiledsName()
            PopulateGeneralInfo()
        Catch exp As Exception
            MessageBox.Show(exp.Message, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            UserCanceled = True
            Me.Close()
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel only flags the cancellation and closes; nothing created by a previous Show Dups
        ' run is removed here.
        Try
            UserCanceled = True
            Me.Close()
        Catch exp As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Fills the two field lists and reports missing critical fields. The four reserved fields
    ''' always occupy indices 0 to 3 of lstSelectedFields, which is why the remove handlers refuse
    ''' those positions.
    ''' </summary>
    Private Sub PopulateFiledsName()
        Dim i As Integer
        Dim strFldSelected As String
        Try
            lstSelectedFields.Items.Clear()
            lstSelectedFields.Items.Add(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Location))
            lstSelectedFields.Items.Add(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.Parameter))
            lstSelectedFields.Items.Add(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.SampleDate))
            lstSelectedFields.Items.Add(astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.TextResult))
            lstAllFieldsForDupsChecking.Items.Clear()
            ' Source fields that InReservedMajorFourFields recognises are skipped, so none of the
            ' four fixed entries appears twice across the two lists.
            For i = 0 To aFiledNamesListFromDB.Count - 1
                strFldSelected = aFiledNamesListFromDB.Item(i).FieldValidValue.ToString
                'skip adding all four fields
                If InReservedMajorFourFields(strFldSelected) Then
                    Continue For
                End If
                lstAllFieldsForDupsChecking.Items.Add(strFldSelected)
            Next i

            ' Entries 1 through 4 of the translated reserved-name array are each looked up in the
            ' target's field list; every one that is absent adds a numbered error to the
            ' status-bar messages but does not stop loading.
            For i = 1 To 4
                Dim k As Integer = -1
                If Not InReservedArrayList(astrReservedFieldTranslated_tData(i), Me.aFiledNamesListFromComparedDB, k) Then
                    InsertMessage("Critical field [" & astrReservedFieldTranslated_tData(i) & "] is not found at the table " & Me.UserSelectedTableName_Target & " of database " & Me.UserTargetDataset.ToString, True)
                End If
            Next i
        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the row counts of the source and target tables to the status bar and disables Show
    ''' Dups when the source is empty. One connection object is reused: it is closed, given the
    ''' target connection string and reopened between the two counts.
    ''' </summary>
    Private Sub PopulateGeneralInfo()
        Dim objOleDbCommand As OleDbCommand
        Dim objOleDbConnection As OleDbConnection = Nothing
        Dim intMaxSelectedID As Integer
        Dim intMaxTargetID As Integer
        Dim strSQL As String
        Dim strIDField As String
        Try
            ' The target count uses the first name in the target field list, while the source
            ' count uses the translated reserved ID field; Count on a column counts only its
            ' non-NULL values.
            strIDField = aFiledNamesListFromComparedDB(0).ToString
            strSQL = "SELECT Count([" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & "]) AS CountOfID FROM [" & InputDataTableName & "]"

            objOleDbConnection = New OleDbConnection
            objOleDbConnection.ConnectionString = UserSourceDataset.ConnectionString
            objOleDbConnection.Open()

            objOleDbCommand = New OleDbCommand
            objOleDbCommand.Connection = objOleDbConnection

            objOleDbCommand.CommandText = strSQL
            intMaxSelectedID = CInt(objOleDbCommand.ExecuteScalar)
            InsertMessage("Table in source DB has " & CStr(intMaxSelectedID) & " records.", False)

            objOleDbConnection.Close()
            objOleDbConnection.ConnectionString = UserTargetDataset.ConnectionString
            objOleDbConnection.Open()

            strSQL = "SELECT Count([" & strIDField & "]) AS CountOfID FROM [" & UserSelectedTableName_Target & "]"

            objOleDbCommand.Connection = objOleDbConnection
            objOleDbCommand.CommandText = strSQL
            intMaxTargetID = CInt(objOleDbCommand.ExecuteScalar)
            InsertMessage("Table in target DB has " & CStr(intMaxTargetID) & " records.", False)

            ' An empty source blocks the comparison, but an empty target only produces an error
            ' message and leaves the button enabled.
            If intMaxSelectedID = 0 Then
                InsertMessage("Table in source DB is empty, no need to compare.", True)
                btnShowDups.Enabled = False
            End If
            If intMaxTargetID = 0 Then
                InsertMessage("Table in target DB is empty, no need to compare.", True)
            End If

        Catch objException As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' Runs whether or not a query failed, so the connection opened for either dataset is
            ' always released.
            If objOleDbConnection IsNot Nothing Then
                objOleDbConnection.Dispose()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Shared MouseDown handler for both lists, reached late-bound through sender. IndexFromPoint
    ''' returns -1 when the click is below the last item, and that case selects the last item
    ''' instead.
    ''' </summary>
    Private Sub AllListBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstSelectedFields.MouseDown, lstAllFieldsForDupsChecking.MouseDown
        Dim lstIndex As Integer
        Try
            'make sure this list box attracks focus when user clicks some item on it
            sender.Focus()
            ' An empty list has no index to select, so the handler stops after taking focus.
            If sender.Items.Count = 0 Then Exit Sub
            lstIndex = -1
            lstIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If lstIndex = -1 Then
                lstIndex = sender.Items.Count - 1
            End If
            ' Multi-extended lists keep their own selection behaviour and are not given a forced
            ' SelectedIndex.
            If sender.SelectionMode = SelectionMode.MultiExtended Then
                Exit Sub
            End If
            sender.SelectedIndex = lstIndex
        Catch objEx As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Moves the highlighted available field to the end of the selected list. Choosing the reserved
    ''' ID field asks for confirmation first, and answering No leaves both lists unchanged.
    ''' </summary>
    Private Sub btnFieldsAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFieldsAdd.Click
        Dim objDialogResult As DialogResult
        Dim strSelectedItem As String
        Try
            If lstAllFieldsForDupsChecking.SelectedIndex = -1 OrElse _
               lstAllFieldsForDupsChecking.Items.Count = 0 Then
                Exit Sub
            End If
            strSelectedItem = lstAllFieldsForDupsChecking.SelectedItem.ToString
            If strSelectedItem.ToUpper = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID).ToUpper Then
                objDialogResult = MessageBox.Show("Field [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & "] is supposed to be unique." & vbCrLf & "Do you want to add it?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If objDialogResult = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            ' The add has to come before RemoveAt, because removing the item clears SelectedItem
            ' and SelectedIndex.
            lstSelectedFields.Items.Add(lstAllFieldsForDupsChecking.SelectedItem)
            lstAllFieldsForDupsChecking.Items.RemoveAt(lstAllFieldsForDupsChecking.SelectedIndex)
        Catch e1 As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Moves a selected extra field back to the available list; indices 0 to 3 hold the four fixed
    ''' fields and cannot be removed.
    ''' </summary>
    Private Sub btnFieldsRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFieldsRemove.Click
        Try
            If lstSelectedFields.SelectedIndex = -1 Then Exit Sub
            If lstSelectedFields.SelectedIndex <= 3 Then
                Exit Sub
            End If
            If lstSelectedFields.SelectedItem.ToString.ToUpper = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID).ToUpper Then
                ' The reserved field at index 0 goes back to the top of the available list. Every
                ' other field is inserted at position 1, below it, or first when the list is empty.
                lstAllFieldsForDupsChecking.Items.Insert(0, lstSelectedFields.SelectedItem)
                ' Removal follows the insert because the insert reads SelectedItem; inserting into
                ' the other list does not move this list's selection.
                lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)
            Else
                ' With an empty available list Math.Min(1, 0) is 0, so the field becomes its only
                ' entry; otherwise it lands at position 1.
                lstAllFieldsForDupsChecking.Items.Insert(Math.Min(1, lstAllFieldsForDupsChecking.Items.Count), lstSelectedFields.SelectedItem)
                lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)
            End If
        Catch e1 As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click counterpart of btnFieldsRemove_Click, with the same guards for no selection and
    ''' for the four fixed fields, and the same insert positions.
    ''' </summary>
    Private Sub lstSelectedFields_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSelectedFields.DoubleClick
        Try
            If lstSelectedFields.SelectedIndex = -1 Then Exit Sub
            If lstSelectedFields.SelectedIndex <= 3 Then
                Exit Sub
            End If
            If lstSelectedFields.SelectedItem.ToString.ToUpper = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID).ToUpper Then
                lstAllFieldsForDupsChecking.Items.Insert(0, lstSelectedFields.SelectedItem)
                lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)
            Else
                lstAllFieldsForDupsChecking.Items.Insert(Math.Min(1, lstAllFieldsForDupsChecking.Items.Count), lstSelectedFields.SelectedItem)
                lstSelectedFields.Items.RemoveAt(lstSelectedFields.SelectedIndex)
            End If
        Catch e1 As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Double-click counterpart of btnFieldsAdd_Click; an empty list leaves SelectedIndex at -1, so
    ''' the single check covers both cases.
    ''' </summary>
    Private Sub lstAllFieldsForDupsChecking_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllFieldsForDupsChecking.DoubleClick
        Dim objDialogResult As DialogResult
        Dim strSelectedItem As String
        Try
            If lstAllFieldsForDupsChecking.SelectedIndex = -1 Then
                Exit Sub
            End If
            strSelectedItem = lstAllFieldsForDupsChecking.SelectedItem.ToString
            If strSelectedItem.ToUpper = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID).ToUpper Then
                objDialogResult = MessageBox.Show("Field [" & astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID) & "] is supposed to be unique." & vbCrLf & "Do you want to add it?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If objDialogResult = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            lstSelectedFields.Items.Add(lstAllFieldsForDupsChecking.SelectedItem)
            lstAllFieldsForDupsChecking.Items.RemoveAt(lstAllFieldsForDupsChecking.SelectedIndex)
        Catch e1 As System.Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the comparison: it resolves target field names, copies the source table into the target
    ''' database, reports NULL-affected distinct counts on both sides, builds join queries on the
    ''' selected fields and shows the matches in frmExtraShowTables.
    ''' </summary>
    Private Sub btnShowDups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShowDups.Click
        Dim aDupCheckingFieldsSource As ArrayList
        Dim aDupCheckingFieldsTarget As ArrayList
        Dim aRestrictedFields() As String
        Dim frmAsk As EltaTix.frmAskForClick
        Dim frmCheckingData As frmExtraShowTables
        Dim i As Integer
        Dim j As Integer
        Try
            Dim strTempStatement As String
            Dim strExecuteStatementCount_full As String
            Dim strExecuteStatementCount_nonulls As String
            Dim strSelectionSQL_Source As String
            Dim strSelectionSQL_Target As String
            Dim strSQL_WhoseNotNull As String
            Dim strTempTableName As String
            Dim strSQL_EqualOfPKs As String
            Dim strUpdatedAllDistinctFields As String

            ' The selection is rejected only when no fields remain available and the selected list
            ' does not hold exactly four entries.
            If lstAllFieldsForDupsChecking.Items.Count = 0 AndAlso _
                    lstSelectedFields.Items.Count <> 4 Then
                MessageBox.Show("Invalid selection.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            strTempStatement = ""
            aDupCheckingFieldsSource = New ArrayList
            aDupCheckingFieldsTarget = New ArrayList
            ' Both lists start with the same names in the same order. The target list may later be
            ' replaced by matched names, and position i in each list must name the same pair of
            ' fields for the join.
            For j = 0 To lstSelectedFields.Items.Count - 1
                aDupCheckingFieldsSource.Add(lstSelectedFields.Items.Item(j))
                aDupCheckingFieldsTarget.Add(lstSelectedFields.Items.Item(j))
            Next j
            'first need to check if selected field exists at the target DB
            Dim blnFieldMatchingError As Boolean = False
            ' Every selected field is looked up in the target table's field names, and each one
            ' that is missing is reported. A single miss sends the user to field matching.
            For j = 0 To lstSelectedFields.Items.Count - 1
                If Not InReservedArrayList(lstSelectedFields.Items.Item(j).ToString, Me.aFiledNamesListFromComparedDB, -1) Then
                    InsertMessage("Critical field [" & lstSelectedFields.Items.Item(j).ToString & "] is not found at the table " & UserSelectedTableName_Target & " of database " & UserTargetDataset.ToString, True)
                    blnFieldMatchingError = True
                End If
            Next j
            If blnFieldMatchingError Then
                'user must do a filed matching first
                Dim frmMatchig As frmFieldMatchingSimple
                MessageBox.Show("Please do a filed matching of the selected fields first.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ' The target list is emptied and replaced by the dialog's UserFinalMatchingFields;
                ' cancelling the dialog ends the click before anything is copied.
                aDupCheckingFieldsTarget.Clear()
                frmMatchig = New frmFieldMatchingSimple
                frmMatchig.UserFieldsAsInput = Me.aFiledNamesListFromComparedDB
                frmMatchig.UserFieldsAsOutput = aDupCheckingFieldsSource
                frmMatchig.ShowDialog()
                If frmMatchig.UserCanceled Then
                    Exit Sub
                Else
                    'updated value
                    aDupCheckingFieldsTarget = frmMatchig.UserFinalMatchingFields
                End If
            End If

            strSQL_WhoseNotNull = ""


            Cursor = Cursors.WaitCursor
            ' Starting name for the temporary copy of the source rows in the target database.
            strTempTableName = "tblShouldRemove_t01"
            aRestrictedFields = Nothing
            ' Fills aRestrictedFields with every table name in the target database; failure to
            ' read them ends the click with an error box.
            If Not FindAllTableNames(aRestrictedFields, UserTargetDataset.EpiDatasetPath, False) Then
                MessageBox.Show("System failed to open target DB and read all the table names.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If
            ' Checks strTempTableName against the target's existing table names, which are passed
            ' in as the restricted list; a False result ends the click before any copy is made.
            If Not CreateUniqueTableName(strTempTableName, aRestrictedFields) Then
                Exit Sub
            End If
            'If the same DB is selected as source and targeet, table creation fails with the warning msg of no data copied. 
            'those two databases are assumed to be different files 
            If UserTargetDataset.EpiDatasetPath = UserSourceDataset.EpiDatasetPath Then
                strSQL_EqualOfPKs = "SELECT * INTO [" & strTempTableName & "] FROM [" & Me.InputDataTableName & "]"
            Else
                ' Run on the source connection, the bracketed database path makes SELECT INTO
                ' create the new table inside the target file, so the copy and the target table
                ' can be joined in one database.
                strSQL_EqualOfPKs = "SELECT * INTO [" & UserTargetDataset.EpiDatasetPath & "].[" & strTempTableName & "] FROM [" & Me.InputDataTableName & "]"
            End If
            ' A failed copy ends the click; the Finally block still restores the cursor.
            If Not RunQueryGeneral(strSQL_EqualOfPKs, UserSourceDataset.ConnectionString, "") Then
                Exit Sub
            End If
            Thread.Sleep(600)

            ' This modal prompt holds processing until the user clicks OK.
            frmAsk = New EltaTix.frmAskForClick
            frmAsk.UserMessage = EPI_ProductName_VT & " is processing data now, click OK to continue."
            frmAsk.ShowDialog()
            ' Builds the bracketed field list and a HAVING clause excluding NULLs. For fields A
            ' and B this gives "[A], [B]" and " HAVING (NOT [A] IS NULL) AND (NOT [B] IS NULL)".
            For i = 0 To lstSelectedFields.Items.Count - 1
                If Len(strTempStatement) = 0 Then
                    strTempStatement = "[" & lstSelectedFields.Items.Item(i) & "]"
                Else
                    strTempStatement = strTempStatement & ", [" & lstSelectedFields.Items.Item(i) & "]"
                End If
                If Len(strSQL_WhoseNotNull) = 0 Then
                    strSQL_WhoseNotNull = " HAVING (NOT [" & lstSelectedFields.Items.Item(i) & "] IS NULL)"
                Else
                    strSQL_WhoseNotNull = strSQL_WhoseNotNull & " AND (NOT [" & lstSelectedFields.Items.Item(i) & "] IS NULL)"
                End If

            Next i
            'check if there are null values
            strExecuteStatementCount_full = "SELECT Count(*) AS countNum FROM (SELECT " & strTempStatement & " FROM [" & InputDataTableName & "] GROUP BY " & strTempStatement & ")"
            ' The first count is the number of distinct combinations of the selected fields. The
            ' second drops every combination containing a NULL, so it can never be larger. For the
            ' groups (1,x), (1,NULL) and (2,y) the counts are 3 and 2.
            strExecuteStatementCount_nonulls = "SELECT Count(*) AS countNum FROM (SELECT " & strTempStatement & " FROM [" & InputDataTableName & "] GROUP BY " & strTempStatement & strSQL_WhoseNotNull & ")"

            ' The loop counters i and j are passed to receive the two counts, which the comparison
            ' and message below use.
            If Not RunQueryAsExecuteScalar(strExecuteStatementCount_full, UserSourceDataset.ConnectionString, i, "") Then
                Exit Sub
            End If
            If Not RunQueryAsExecuteScalar(strExecuteStatementCount_nonulls, UserSourceDataset.ConnectionString, j, "") Then
                Exit Sub
            End If
            ' Unequal counts only produce an information message; rows with NULLs in any selected
            ' field simply fail the equality join later.
            If i <> j Then
                MessageBox.Show("In table " & InputDataTableName & " of " & UserSourceDataset.EpiDatasetPath & vbCrLf & vbCrLf & _
                                "Selected fields have NULL values in some of the records, which will not be included in comparison." & vbCrLf & vbCrLf & _
                                "Total distinct count of selected fields (with NULLs) is " & CStr(i) & vbCrLf & _
                                "Total distinct count of selected fields (without NULLs) is " & CStr(j), _
                                EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            'again, target DB
            strTempStatement = ""
            strSQL_WhoseNotNull = ""
            strSQL_EqualOfPKs = ""
            ' Repeats the count work for the target and builds the join condition. A target name
            ' that already holds both "[" and "]" is used as written, and any other name is
            ' wrapped in brackets. Source names are always wrapped.
            For i = 0 To aDupCheckingFieldsTarget.Count - 1
                If InStr(aDupCheckingFieldsTarget(i).ToString, "[") > 0 AndAlso _
                    InStr(aDupCheckingFieldsTarget(i).ToString, "]") > 0 Then
                    If Len(strTempStatement) = 0 Then
                        strTempStatement = aDupCheckingFieldsTarget(i).ToString
                    Else
                        strTempStatement = strTempStatement & ", " & aDupCheckingFieldsTarget(i).ToString
                    End If
                    If Len(strSQL_WhoseNotNull) = 0 Then
                        strSQL_WhoseNotNull = " HAVING (NOT " & aDupCheckingFieldsTarget(i).ToString & " IS NULL)"
                    Else
                        strSQL_WhoseNotNull = strSQL_WhoseNotNull & " AND (NOT " & aDupCheckingFieldsTarget(i).ToString & " IS NULL)"
                    End If
                    If Len(strSQL_EqualOfPKs) = 0 Then
                        ' Pairs source field i in the copy with target field i, for example "
                        ' ([tblShouldRemove_t01].[Location] = [T].[Site])"; each further pair is
                        ' appended with AND.
                        strSQL_EqualOfPKs = " ([" & strTempTableName & "].[" & aDupCheckingFieldsSource(i).ToString & "] = [" & UserSelectedTableName_Target & "]." & aDupCheckingFieldsTarget(i).ToString & ")"
                    Else
                        strSQL_EqualOfPKs = strSQL_EqualOfPKs & " AND  ([" & strTempTableName & "].[" & aDupCheckingFieldsSource(i).ToString & "] = [" & UserSelectedTableName_Target & "]." & aDupCheckingFieldsTarget(i).ToString & ")"
                    End If
                Else
                    If Len(strTempStatement) = 0 Then
                        strTempStatement = "[" & aDupCheckingFieldsTarget(i).ToString & "]"
                    Else
                        strTempStatement = strTempStatement & ", [" & aDupCheckingFieldsTarget(i).ToString & "]"
                    End If
                    If Len(strSQL_WhoseNotNull) = 0 Then
                        strSQL_WhoseNotNull = " HAVING (NOT [" & aDupCheckingFieldsTarget(i).ToString & "] IS NULL)"
                    Else
                        strSQL_WhoseNotNull = strSQL_WhoseNotNull & " AND (NOT [" & aDupCheckingFieldsTarget(i).ToString & "] IS NULL)"
                    End If
                    If Len(strSQL_EqualOfPKs) = 0 Then
                        strSQL_EqualOfPKs = " ([" & strTempTableName & "].[" & aDupCheckingFieldsSource(i).ToString & "] = [" & UserSelectedTableName_Target & "].[" & aDupCheckingFieldsTarget(i).ToString & "])"
                    Else
                        strSQL_EqualOfPKs = strSQL_EqualOfPKs & " AND  ([" & strTempTableName & "].[" & aDupCheckingFieldsSource(i).ToString & "] = [" & UserSelectedTableName_Target & "].[" & aDupCheckingFieldsTarget(i).ToString & "])"
                    End If
                End If

            Next i

            'check if there are null values
            strExecuteStatementCount_full = "SELECT Count(*) AS countNum FROM (SELECT " & strTempStatement & " FROM [" & UserSelectedTableName_Target & "] GROUP BY " & strTempStatement & ")"
            ' The same with-NULLs and without-NULLs distinct counts as for the source, now run
            ' through the target connection on the target table and field names.
            strExecuteStatementCount_nonulls = "SELECT Count(*) AS countNum FROM (SELECT " & strTempStatement & " FROM [" & UserSelectedTableName_Target & "] GROUP BY " & strTempStatement & strSQL_WhoseNotNull & ")"

            If Not RunQueryAsExecuteScalar(strExecuteStatementCount_full, UserTargetDataset.ConnectionString, i, "") Then
                Exit Sub
            End If
            If Not RunQueryAsExecuteScalar(strExecuteStatementCount_nonulls, UserTargetDataset.ConnectionString, j, "") Then
                Exit Sub
            End If
            If i <> j Then
                MessageBox.Show("In table " & UserSelectedTableName_Target & " of " & UserTargetDataset.EpiDatasetPath & vbCrLf & vbCrLf & _
                                "Selected fields have NULL values in some of the records, which will not be included in comparison." & vbCrLf & vbCrLf & _
                                "Total distinct count of selected fields (with NULLs) is " & CStr(i) & vbCrLf & _
                                "Total distinct count of selected fields (without NULLs) is " & CStr(j), _
                                EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' Both queries share the ON clause. The first returns rows of the copy that have a
            ' match in the target, and the second returns target rows matched by the copy. A row
            ' matching several rows on the other side appears once per match.
            strSelectionSQL_Source = "SELECT [" & strTempTableName & "].*  FROM [" & strTempTableName & "] INNER JOIN [" & Me.UserSelectedTableName_Target & "] ON " & strSQL_EqualOfPKs
            strSelectionSQL_Target = "SELECT [" & UserSelectedTableName_Target & "].*  FROM [" & UserSelectedTableName_Target & "] INNER JOIN [" & strTempTableName & "] ON " & strSQL_EqualOfPKs

            Cursor = Cursors.Default

            frmCheckingData = New frmExtraShowTables
            ' The copy of the source rows (strTempTableName) is made in the target database, so the
            ' source grid reads it there.
            frmCheckingData.UserSourceDataset = Me.UserTargetDataset
            ' Both grids therefore query the target database, which holds the target table and the
            ' copy.
            frmCheckingData.UserTargetDataset = Me.UserTargetDataset

            ' Passes the paired field lists so the results form can relate each source column to
            ' its target column.
            frmCheckingData.DupCheckingFieldsSource = aDupCheckingFieldsSource
            frmCheckingData.DupCheckingFieldsTarget = aDupCheckingFieldsTarget

            frmCheckingData.User_SQL_StatementSource = strSelectionSQL_Source
            frmCheckingData.User_SQL_StatementTarget = strSelectionSQL_Target

            frmCheckingData.ShowDialog()

            strUpdatedAllDistinctFields = ""
            ' UpdatedChanges is read after the results dialog closes. When it is set, the selected
            ' field names are joined as "A, B, C" and the global refresh flag is raised.
            If frmCheckingData.UpdatedChanges Then
                'need to update the rules
                For i = 0 To lstSelectedFields.Items.Count - 1
                    'combined rules
                    If i = 0 Then
                        strUpdatedAllDistinctFields = lstSelectedFields.Items.Item(i)
                    Else
                        strUpdatedAllDistinctFields = strUpdatedAllDistinctFields & ", " & lstSelectedFields.Items.Item(i)
                    End If
                Next i
                g_blnUserQAQC_RequiresRefresh = True
            End If

        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        Finally
            ' Finally also runs after the early Exit Sub calls that follow the WaitCursor, so the
            ' wait cursor never stays on.
            Me.Cursor = Cursors.Default
            System.GC.Collect()
        End Try
    End Sub
    '-----------------------------------------------------------------------------------------------------
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' Keeps ProgressBar1 sized to the message panel whenever that panel is drawn, so the bar
        ' covers exactly that area.
        Dim rectPnl As Rectangle
        Try
            If sbdevent.Panel Is stpMessage Then 'message area
                'Size and place the progress bar:
                '-------------------------------------
                ' The bounds are a rectangle that represents the location and size of the panel.
                rectPnl = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                'Set the progressBar to the bounds of the panel and within it 
                ProgressBar1.Bounds = rectPnl
            End If

        Catch exp As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The back and next panels step through the message ring; clicks on any other panel do
    ''' nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, _
           ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpOptions Then

            ElseIf e.StatusBarPanel Is stpMessage Then

            ElseIf e.StatusBarPanel Is stpFront Then

            End If
        Catch exp As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Stores a message in the 20-slot ring strAllMsgs and shows it. When the count passes the last
    ''' index it wraps: 20 becomes (20 Mod 19) - 1 = 0. Errors carry a running number, such as
    ''' "Error (3): ...". intMsgIndex is set to the new slot, so back and next navigation starts
    ''' from the newest message.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        Try
            If intAllMsgCount > UBound(strAllMsgs) Then
                intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
            End If
            If blnIsItAError Then
                intErrMsgCount += 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If
            stpMessage.Style = StatusBarPanelStyle.Text
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            intMsgIndex = intAllMsgCount
            intAllMsgCount += 1
        Catch exp As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Steps to the previous slot, wrapping from 0 to 19. An empty or unset slot leaves the display
    ''' and intMsgIndex unchanged, so before the ring fills, going back stops at the oldest message.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim tmpMsgIndex As Integer
        Try
            tmpMsgIndex = intMsgIndex
            If tmpMsgIndex = 0 Then
                tmpMsgIndex = UBound(strAllMsgs)
            Else
                tmpMsgIndex = tmpMsgIndex - 1
            End If
            If strAllMsgs(tmpMsgIndex) Is Nothing OrElse Len(strAllMsgs(tmpMsgIndex)) = 0 Then
            Else
                stpMessage.Text = strAllMsgs(tmpMsgIndex)
                intMsgIndex = tmpMsgIndex
            End If
        Catch exp As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Steps to the next slot, wrapping from 19 to 0, and stops without change at an empty or unset
    ''' slot, just as ShowLastMessage does.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim tmpMsgIndex As Integer
        Try
            tmpMsgIndex = intMsgIndex
            If tmpMsgIndex = UBound(strAllMsgs) Then
                tmpMsgIndex = 0
            Else
                tmpMsgIndex = tmpMsgIndex + 1
            End If
            If strAllMsgs(tmpMsgIndex) Is Nothing OrElse Len(strAllMsgs(tmpMsgIndex)) = 0 Then
            Else
                stpMessage.Text = strAllMsgs(tmpMsgIndex)
                intMsgIndex = tmpMsgIndex
            End If
        Catch exp As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Field names of the target table, filled on load and searched whenever a selected field must
    ''' exist in the target; its first item also names the field used for the target row count.
    ''' </summary>
    Private aFiledNamesListFromComparedDB As New ArrayList
    ''' <summary>
    ''' Message ring with indices 0 to 19, written by InsertMessage and walked by the back and next
    ''' panels.
    ''' </summary>
    Private strAllMsgs(19) As String
    ''' <summary>
    ''' Running number of error messages; it never resets, so error numbers keep rising after the
    ''' ring wraps.
    ''' </summary>
    Private intErrMsgCount As Integer
    ''' <summary>
    ''' Slot that InsertMessage writes next; it wraps back to 0 after 19.
    ''' </summary>
    Private intAllMsgCount As Integer
    ''' <summary>
    ''' Slot currently shown in the message panel, the starting point for back and next navigation.
    ''' </summary>
    Private intMsgIndex As Integer

End Class
