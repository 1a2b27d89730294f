' Lets the user map database field names onto two sets of textboxes, one for limits and one for a
' valid value list, by dragging them; it also saves valid value list templates as XML and chooses
' a default database to compare against. A left-button press in either field list starts a drag
' carrying the item's FieldName string. The DragEnter and DragDrop handlers on the target
' textboxes accept only text and copy it into the box. The filled VVL boxes then feed
' btnAutoFill_VVL_Click. Choosing a default database sets OutputDataTableName, the label and
' g_strINIOriginals(5) before the existing-DB grid is refreshed.
Option Compare Text

Imports System.IO
Imports System.Windows.Forms

Imports ObviRo

Partial Public Class frmReport_General
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

  
    ''' <summary>
    ''' The first Try selects the item under the cursor through late-bound calls on sender, and any
    ''' failure there is ignored. A press below the last item makes IndexFromPoint return -1, so the
    ''' last item is selected instead. For example, with 3 items a click on the empty space below
    ''' them selects index 2.
    ''' </summary>
    Private Sub lstAllFieldsFromDB_Limits_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllFieldsFromDB_Limits.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception
        End Try

        Try
            ' The second press of a double click returns here, so it does not start another drag.
            If e.Clicks = 2 Then Exit Sub
            If lstAllFieldsFromDB_Limits.SelectedIndex = -1 Then Exit Sub
            If lstAllFieldsFromDB_Limits.Items.Count = 0 Then Exit Sub

            If e.Button = MouseButtons.Left Then
                ' Items are late-bound, so each item must expose a FieldName member. That member's
                ' string is exactly what the drop handlers put into a textbox.
                Dim strFieldName_left As String = lstAllFieldsFromDB_Limits.Items(lstAllFieldsFromDB_Limits.SelectedIndex).FieldName.ToString
                lstAllFieldsFromDB_Limits.DoDragDrop(strFieldName_left, DragDropEffects.Move)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Limits8Fields_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtLimitsUnits.DragEnter, txtLimitsValue.DragEnter, txtLimitsCAS.DragEnter, txtLimitsName.DragEnter, txtLimitsMedium.DragEnter, txtLimitsPName.DragEnter, txtLimitsStatus.DragEnter, txtLimitsComments.DragEnter
        ' Only text data is accepted. Anything else shows the no-drop cursor, and DragDrop is not
        ' raised on these eight limit textboxes.
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Move Else e.Effect = DragDropEffects.None
    End Sub

    Private Sub Limits8Fields_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtLimitsUnits.DragDrop, txtLimitsValue.DragDrop, txtLimitsCAS.DragDrop, txtLimitsName.DragDrop, txtLimitsMedium.DragDrop, txtLimitsPName.DragDrop, txtLimitsStatus.DragDrop, txtLimitsComments.DragDrop
        ' sender is whichever limit textbox received the drop. Its whole text is replaced, not
        ' appended to.
        sender.Text = e.Data.GetData(DataFormats.Text).ToString()   'the data being dragged around is always in the format of text
    End Sub

    ''' <summary>
    ''' Reloads the VVL field list from aFiledNamesListFromDB. Clearing first keeps repeated double
    ''' clicks from duplicating entries, and an empty source leaves the list empty.
    ''' </summary>
    Private Sub lblFields_VVL_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblFields_VVL.DoubleClick
        Dim i As Integer

        Try
            lstAllFieldsFromDB_VVL.Items.Clear()
            For i = 0 To aFiledNamesListFromDB.Count - 1
                lstAllFieldsFromDB_VVL.Items.Add(aFiledNamesListFromDB(i))
            Next i

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' TableName, FieldName and FieldValue are required and are checked in that order, so only the
    ''' first empty one is reported. Format, Flag and Description may be empty and are passed to
    ''' RefreshDataGridVVL as they are. Len also returns 0 for Nothing.
    ''' </summary>
    Private Sub btnAutoFill_VVL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAutoFill_VVL.Click
        Try
            'refresh datatable that contains all Validated Valided being validated
            Dim strTableName As String = txtTableName.Text
            Dim strFieldName As String = txtFieldName.Text
            Dim strFieldFormat As String = txtFieldFormat.Text
            Dim strFieldValue As String = txtFieldValue.Text
            Dim strFieldFlag As String = txtFieldFlag.Text
            Dim strFieldDescription As String = txtFieldDescription.Text

            If Len(strTableName) = 0 Then
                MessageBox.Show("required field [TableName] can't be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Len(strFieldName) = 0 Then
                MessageBox.Show("required field [FieldName] can't be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            If Len(strFieldValue) = 0 Then
                MessageBox.Show("required field [FieldValue] can't be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            RefreshDataGridVVL(strTableName, strFieldName, strFieldFormat, strFieldValue, strFieldFlag, strFieldDescription)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSaveVVL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveVVL.Click
        Try
            With SaveFileDialog1

                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save As a Valid Value List Template"
                .Filter = "XML file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancelling the dialog leaves before anything is checked or written.
            If Not SaveFileDialog1.ShowDialog = DialogResult.OK Then Exit Sub
            ' The absolute path is taken once here and reused for the save and for all three
            ' success notices.
            Dim strFilePath As String = Path.GetFullPath(SaveFileDialog1.FileName)
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            ' This check comes after the dialog, so the user picks a file before learning there is
            ' nothing to save.
            If aValidValueListCollectionReadyToBeSaved.Count = 0 Then
                MessageBox.Show("No valid entries.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Success is announced in the message area, in a dialog and in the log textbox. When
            ' the save returns False, nothing is reported here.
            If SaveValidValueListCollection(aValidValueListCollectionReadyToBeSaved, True, strFilePath) Then
                InsertMessage("Valid Value List Template saved as : " & strFilePath, False)
                MessageBox.Show("Valid Value List Template saved as : " & strFilePath, EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Information)
                rtfLog.Text &= vbCrLf & " - Valid Value List Template saved as : " & strFilePath
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same logic as the limits list handler, but for the VVL list. A click below the last item
    ''' selects that item, and a left single press drags its FieldName.
    ''' </summary>
    Private Sub lstAllFieldsFromDB_VVL_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllFieldsFromDB_VVL.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch ex As Exception
        End Try

        Try
            If e.Clicks = 2 Then Exit Sub
            If lstAllFieldsFromDB_VVL.SelectedIndex = -1 Then Exit Sub
            If lstAllFieldsFromDB_VVL.Items.Count = 0 Then Exit Sub

            If e.Button = MouseButtons.Left Then
                Dim strFieldName_left As String = lstAllFieldsFromDB_VVL.Items(lstAllFieldsFromDB_VVL.SelectedIndex).FieldName.ToString
                lstAllFieldsFromDB_VVL.DoDragDrop(strFieldName_left, DragDropEffects.Move)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub VVL6Fields_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFieldValue.DragEnter, txtFieldFormat.DragEnter, txtTableName.DragEnter, txtFieldFlag.DragEnter, txtFieldName.DragEnter, txtFieldDescription.DragEnter
        ' Accepts only text, matching the string payload that the VVL list drag sends.
        If e.Data.GetDataPresent(DataFormats.Text) Then e.Effect = DragDropEffects.Move Else e.Effect = DragDropEffects.None
    End Sub

    Private Sub VVL6Fields_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFieldValue.DragDrop, txtFieldFormat.DragDrop, txtTableName.DragDrop, txtFieldFlag.DragDrop, txtFieldName.DragDrop, txtFieldDescription.DragDrop
        ' sender is one of the six VVL textboxes, and the dropped field name replaces its text.
        sender.Text = e.Data.GetData(DataFormats.Text).ToString()   'the data being dragged around is always in the format of text
    End Sub

    ''' <summary>
    ''' If the table named by InputDataTableName exists in the chosen database, that name becomes
    ''' OutputDataTableName. Otherwise a view-only table picker opens with that name preselected.
    ''' Cancelling the picker or choosing no table leaves without touching the label, the settings
    ''' array or the grid.
    ''' </summary>
    Private Sub btnSetDefaultDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSetDefaultDB.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a OBVIRO database"
                .Filter = "OBVIRO database (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If Not OpenFileDialog1.ShowDialog = DialogResult.OK Then Exit Sub
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            If TableExist(InputDataTableName, OpenFileDialog1.FileName) Then
                OutputDataTableName = InputDataTableName
            Else
                Dim objOpenDBSelectTable As frmOpenDBSelectTable = New frmOpenDBSelectTable
                objOpenDBSelectTable.extDatabasePath = OpenFileDialog1.FileName
                objOpenDBSelectTable.SelectedTableName = InputDataTableName
                objOpenDBSelectTable.OpenAsViewOnly = True
                objOpenDBSelectTable.ShowDialog()
                If objOpenDBSelectTable.UserCanceled Then Exit Sub
                If Len(objOpenDBSelectTable.SelectedTableName) = 0 Then Exit Sub
                OutputDataTableName = objOpenDBSelectTable.SelectedTableName
            End If

            lblDefaultDB.Text = OpenFileDialog1.FileName
            ' Slot 5 of g_strINIOriginals holds the chosen default database path.
            g_strINIOriginals(5) = OpenFileDialog1.FileName

            ' Overlapped records are selected only when the grid refresh reports success.
            If RefreshDataGridOfExistingDB() Then SelectOverlappedRecords()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file with its associated application through the shell. An empty label or a
    ''' missing file is ignored silently.
    ''' </summary>
    Private Sub lblDefaultDB_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDefaultDB.DoubleClick
        If Len(lblDefaultDB.Text) = 0 Then Exit Sub
        Try
            Dim strFileFullPath As String = lblDefaultDB.Text
            If Not File.Exists(strFileFullPath) Then Exit Sub
            System.Diagnostics.Process.Start(strFileFullPath)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears the selected-value label and textbox first, so stale values never sit beside the
    ''' rebuilt grid. Overlap selection runs only when the refresh succeeds, and any exception is
    ''' swallowed.
    ''' </summary>
    Private Sub RefreshDBAndOverlapSelection()
        Try
            ClearValueLableAndTextbox(lblSelectedValueFrom, txtSelectedValueTo)

            If Not RefreshDataGridNewAndFieldList() Then Exit Sub
            SelectOverlappedRecords()

        Catch ex As Exception
        End Try
    End Sub

#Region " Public properties "
    ''' <summary>
    ''' The table name looked for first in a newly chosen database. OutputDataTableName receives the
    ''' table actually used, either this name or the one picked in frmOpenDBSelectTable.
    ''' </summary>
    Public Property InputDataTableName() As String

    Public Property OutputDataTableName() As String


#End Region

End Class
