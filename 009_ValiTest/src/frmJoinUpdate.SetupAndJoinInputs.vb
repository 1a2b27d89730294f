' Moves a saved join/update setup between this form's controls and aSavedTemplateAsVVLCollection,
' and handles picking an external Access table and choosing its join, calculation, condition and
' update fields. ScanSetup turns the controls into clsValidValueList entries keyed by
' FieldDescription, and ApplySetup reads the same keys back, so the key strings in the two methods
' must stay identical. btnFind_Click chooses a database and table, clears the join inputs and
' calls RefreshWhenTableChanged to load the external field list, putting back the previous path
' and table name if that load fails. The button handlers copy selected field items into the target
' lists, and the Delete-key handlers remove them. Each handler catches its own exceptions and
' reports them in a message box built from Err instead of rethrowing.
Option Compare Text

Imports EltaTix.Globals
Imports System.IO
Imports EltaTix

Partial Public Class frmJoinUpdate
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the controls from the saved collection. Each entry is routed only by its
    ''' FieldDescription key, and entries with any other key are ignored. For the three single-value
    ''' keys a later duplicate overwrites an earlier one, while the list keys append every match in
    ''' collection order.
    ''' </summary>
    Private Sub ApplySetup()
        Try
            ' An empty collection returns before anything is cleared, so the controls keep
            ' whatever they currently show.
            If aSavedTemplateAsVVLCollection.Count = 0 Then Exit Sub

            ' Everything is cleared first so the loop below replaces the previous setup instead of
            ' appending to it.
            txtLinkDBPath.Text = ""
            lblJoinTableName.Text = ""
            txtPrecision.Text = ""
            lstAllFieldsFromOtherTable.Items.Clear()
            lstJoinedFields.Items.Clear()
            lstCalFields.Items.Clear()
            lstCalFields2.Items.Clear()
            lstUpdateSets.Items.Clear()
            lstConditionLocal.Items.Clear()
            lstConditionExternal.Items.Clear()
            txtConditionLocal.Text = ""
            txtFormular.Text = ""

            For mCounter As Integer = 0 To aSavedTemplateAsVVLCollection.Count - 1
                ' Matching ignores case twice over, through ToLower and through Option Compare
                ' Text, so "extdbpath" also matches.
                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "ExtDBPath".ToLower Then
                    txtLinkDBPath.Text = aSavedTemplateAsVVLCollection(mCounter).FieldValidValue
                End If

                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "ExtDBTableName".ToLower Then
                    lblJoinTableName.Text = aSavedTemplateAsVVLCollection(mCounter).FieldValidValue
                End If

                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "Precision".ToLower Then
                    txtPrecision.Text = aSavedTemplateAsVVLCollection(mCounter).FieldValidValue
                End If


                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "AllFieldNames".ToLower Then
                    ' The entry object itself goes into the list, not a string, so the list shows
                    ' its ToString and ScanSetup later saves that same ToString back.
                    lstAllFieldsFromOtherTable.Items.Add(aSavedTemplateAsVVLCollection(mCounter))

                End If

                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "JoinedField".ToLower Then
                    lstJoinedFields.Items.Add(aSavedTemplateAsVVLCollection(mCounter))

                End If

                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "CalculationField".ToLower Then
                    ' A calculation field is added to both calculation lists, the same pairing
                    ' btnAddCal_Click and btnAddSource_Click keep.
                    lstCalFields.Items.Add(aSavedTemplateAsVVLCollection(mCounter))
                    lstCalFields2.Items.Add(aSavedTemplateAsVVLCollection(mCounter))
                End If

                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "ConditionFieldLocal".ToLower Then
                    lstConditionLocal.Items.Add(aSavedTemplateAsVVLCollection(mCounter))
                End If

                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "ConditionFieldExternal".ToLower Then
                    lstConditionExternal.Items.Add(aSavedTemplateAsVVLCollection(mCounter))
                End If

                If aSavedTemplateAsVVLCollection(mCounter).FieldDescription.ToString.ToLower = "UpdatesField".ToLower Then
                    lstUpdateSets.Items.Add(aSavedTemplateAsVVLCollection(mCounter))
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Inverse of ApplySetup: it empties the collection, then writes the three single values
    ''' followed by one entry per list item, in a fixed order. lstCalFields2 is not saved, because
    ''' ApplySetup refills it from the CalculationField entries. Returns False after showing the
    ''' error, and in that case the collection may hold only part of the setup.
    ''' </summary>
    Private Function ScanSetup() As Boolean
        Try
            ' Clearing first makes the collection a snapshot of the current controls rather than
            ' an accumulation.
            aSavedTemplateAsVVLCollection.Clear()

            Dim aVVL As clsValidValueList

            ' The key passed here must be the exact string ApplySetup compares FieldDescription
            ' with, or the value is silently dropped on reload.
            aVVL = New clsValidValueList("NewParameterSetup", "ExtDBPath", "", "",
                                        "ExtDBPath", False)
            aVVL.FieldValidValue = txtLinkDBPath.Text
            aSavedTemplateAsVVLCollection.Add(aVVL)

            aVVL = New clsValidValueList("NewParameterSetup", "ExtDBTableName", "", "",
                                        "ExtDBTableName", False)
            aVVL.FieldValidValue = lblJoinTableName.Text
            aSavedTemplateAsVVLCollection.Add(aVVL)

            aVVL = New clsValidValueList("NewParameterSetup", "Precision", "", "",
                                          "Precision", False)
            aVVL.FieldValidValue = txtPrecision.Text
            aSavedTemplateAsVVLCollection.Add(aVVL)

            For mCounter As Integer = 0 To lstAllFieldsFromOtherTable.Items.Count - 1
                aVVL = New clsValidValueList("NewParameterSetup", "AllFieldNames", "", "",
                      "AllFieldNames", False)
                aVVL.FieldValidValue = lstAllFieldsFromOtherTable.Items(mCounter).ToString
                ' For AllFieldNames entries, FieldName is set to the current join table name
                ' rather than to anything taken from the item.
                aVVL.FieldName = lblJoinTableName.Text
                aSavedTemplateAsVVLCollection.Add(aVVL)

            Next

            For mCounter As Integer = 0 To lstJoinedFields.Items.Count - 1
                aVVL = New clsValidValueList("NewParameterSetup", "JoinedField", "", "",
                     "JoinedField", False)
                aVVL.FieldValidValue = lstJoinedFields.Items(mCounter).ToString
                ' The item is read late-bound, so every joined item must expose FieldTableName or
                ' the exception makes ScanSetup return False.
                aVVL.FieldName = lstJoinedFields.Items(mCounter).FieldTableName.ToString
                aSavedTemplateAsVVLCollection.Add(aVVL)
            Next

            For mCounter As Integer = 0 To lstCalFields.Items.Count - 1
                aVVL = New clsValidValueList("NewParameterSetup", "CalculationField", "", "",
                     "CalculationField", False)
                aVVL.FieldValidValue = lstCalFields.Items(mCounter).ToString
                aVVL.FieldName = lstCalFields.Items(mCounter).FieldTableName.ToString
                aSavedTemplateAsVVLCollection.Add(aVVL)
            Next

            ' Condition and update entries keep only the item text and do not set FieldName here.
            For mCounter As Integer = 0 To lstConditionLocal.Items.Count - 1
                aVVL = New clsValidValueList("NewParameterSetup", "ConditionFieldLocal", "", "",
                     "ConditionFieldLocal", False)
                aVVL.FieldValidValue = lstConditionLocal.Items(mCounter).ToString
                aSavedTemplateAsVVLCollection.Add(aVVL)
            Next

            For mCounter As Integer = 0 To lstConditionExternal.Items.Count - 1
                aVVL = New clsValidValueList("NewParameterSetup", "ConditionFieldExternal", "", "",
                     "ConditionFieldExternal", False)
                aVVL.FieldValidValue = lstConditionExternal.Items(mCounter).ToString
                aSavedTemplateAsVVLCollection.Add(aVVL)
            Next

            For mCounter As Integer = 0 To lstUpdateSets.Items.Count - 1
                aVVL = New clsValidValueList("NewParameterSetup", "UpdatesField", "", "",
                     "UpdatesField", False)
                aVVL.FieldValidValue = lstUpdateSets.Items(mCounter).ToString
                aSavedTemplateAsVVLCollection.Add(aVVL)
            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Lets the user pick an Access file and a table in it to join, refusing the table already
    ''' being edited. When the choice really changes, it clears the join inputs and loads the new
    ''' table's fields, and if that load fails it restores the previous path and table name.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Try
            Dim mForm As frmOpenTableSelectFields
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open external Access Database"
                .Filter = "Access Database file (*.mdb)|*.mdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancelling the dialog returns with nothing changed.
            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Return

            Dim strPath As String = Path.GetFullPath(OpenFileDialog1.FileName)

            If Not File.Exists(strPath) Then
                MessageBox.Show("The database path is invalid", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            mForm = New frmOpenTableSelectFields
            mForm.extDatabasePath = strPath
            mForm.ShowDialog()

            ' An empty SelectedTableName means the table picker was closed without choosing.
            If Len(mForm.SelectedTableName) = 0 Then Return

            ' Blocks joining a table to itself: the same file and the same table name as the local
            ' data, compared without regard to case.
            If strPath.ToUpper = CurrentDatabasePath.ToUpper AndAlso mForm.SelectedTableName.ToUpper = InputDataTableName.ToUpper Then
                MessageBox.Show("The join database table is the same as selected database table.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If


            ' Picking the already shown path and table returns before ClearJoinSetupInputs, so the
            ' existing joined and calculation fields are kept.
            If txtLinkDBPath.Text.ToUpper = strPath.ToUpper AndAlso
                lblJoinTableName.Text.ToUpper = mForm.SelectedTableName.ToUpper Then Return

            ' The Tag properties hold the previous values so they can be put back below. Only the
            ' path and table name are restored; the lists cleared by ClearJoinSetupInputs stay
            ' empty.
            txtLinkDBPath.Tag = txtLinkDBPath.Text
            ClearJoinSetupInputs()
            txtLinkDBPath.Text = strPath
            lblJoinTableName.Tag = lblJoinTableName.Text
            lblJoinTableName.Text = mForm.SelectedTableName

            If Not RefreshWhenTableChanged() Then
                txtLinkDBPath.Text = txtLinkDBPath.Tag
                lblJoinTableName.Text = lblJoinTableName.Tag
            End If


        Catch ex As Exception
            MessageBox.Show("Open file failed." + vbCrLf + Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub


    ''' <summary>
    ''' Empties the path box and the joined and both calculation lists. The join table label,
    ''' external field list, condition and update lists are left as they are.
    ''' </summary>
    Private Sub ClearJoinSetupInputs()
        Try
            txtLinkDBPath.Text = ""
            lstJoinedFields.Items.Clear()
            lstCalFields2.Items.Clear()
            lstCalFields.Items.Clear()
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Blanks the formula and local condition text boxes only.
    ''' </summary>
    Private Sub ClearCalculationSetupInputs()
        Try
            txtFormular.Text = ""
            txtConditionLocal.Text = ""
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Loads the field list of the table named in lblJoinTableName from the file in txtLinkDBPath.
    ''' Returns False when the file is missing, when the field read reports failure, or on an
    ''' exception, and in each of those cases lstAllFieldsFromOtherTable keeps its old items.
    ''' </summary>
    Private Function RefreshWhenTableChanged() As Boolean
        Try
            If Not File.Exists(txtLinkDBPath.Text) Then
                Return False
            End If

            Dim aEpiData As clsEpiphinyDataset = New EltaTix.clsEpiphinyDataset

            ' InitializeAll runs before the connection settings are assigned, and the file path is
            ' set after ConnectionTypeIndex.
            aEpiData.InitializeAll()
            aEpiData.ConnectionTypeIndex = 0
            aEpiData.EpiAccessDatabase.ConnectionFilePath = txtLinkDBPath.Text

            Dim mResult As New ArrayList

            ' The helper fills mResult; a False result exits before the external list is touched.
            If Not GetFieldsNameFromDatabaseAndMakeVVLArray(aEpiData, lblJoinTableName.Text, mResult, True) Then Return False

            ' The old items are removed only once the new field list has been read successfully.
            lstAllFieldsFromOtherTable.Items.Clear()
            For mCounter As Integer = 0 To mResult.Count - 1
                lstAllFieldsFromOtherTable.Items.Add(mResult(mCounter))
            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Sets the external side of the join. lstJoinedFields keeps at most one field per table:
    ''' entries whose FieldTableName equals the join table name are removed before the selected
    ''' field is added. Example: holding local.ID and ext.CODE, joining ext.KEY leaves local.ID and
    ''' ext.KEY.
    ''' </summary>
    Private Sub btnJoin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJoin.Click
        Try
            If lstAllFieldsFromOtherTable.SelectedIndex = -1 Then Exit Sub

                ' Walking backwards keeps RemoveAt from shifting items the loop has not yet
                ' checked.
                For mCounter As Integer = lstJoinedFields.Items.Count - 1 To 0 Step -1
                    If lstJoinedFields.Items(mCounter).FieldTableName.ToString.ToLower = lblJoinTableName.Text.ToLower Then lstJoinedFields.Items.RemoveAt(mCounter)
                Next

                lstJoinedFields.Items.Add(lstAllFieldsFromOtherTable.SelectedItem)
                ' Clears any validation marker left on the joined list.
                ErrorProvider1.SetError(lstJoinedFields, "")
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Same replacement as btnJoin_Click for the local side, matching on lblTableName and taking
    ''' the item from the local field list.
    ''' </summary>
    Private Sub btnJoinSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJoinSource.Click
        Try
            If lstAllFieldsFromLocalTable.SelectedIndex = -1 Then Exit Sub

                For mCounter As Integer = lstJoinedFields.Items.Count - 1 To 0 Step -1
                    If lstJoinedFields.Items(mCounter).FieldTableName.ToString.ToLower = lblTableName.Text.ToLower Then lstJoinedFields.Items.RemoveAt(mCounter)
                Next
                lstJoinedFields.Items.Add(lstAllFieldsFromLocalTable.SelectedItem)
                ErrorProvider1.SetError(lstJoinedFields, "")
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Adds the selected external field to both calculation lists unless lstCalFields already has
    ''' an item with the same table and field name, compared without case. Only lstCalFields is
    ''' checked, which works because both lists always receive the same items.
    ''' </summary>
    Private Sub btnAddCal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCal.Click
        Try
            If lstAllFieldsFromOtherTable.SelectedIndex = -1 Then Exit Sub
            Dim bAdd As Boolean = True
            If lstCalFields.Items.Count > 0 Then
                For mCounter As Integer = 0 To lstCalFields.Items.Count - 1
                    If lstAllFieldsFromOtherTable.SelectedItem.FieldTableName.ToString.ToLower = lstCalFields.Items(mCounter).FieldTableName.ToString.ToLower AndAlso lstAllFieldsFromOtherTable.SelectedItem.FieldName.ToString.ToLower = lstCalFields.Items(mCounter).FieldName.ToString.ToLower Then
                        bAdd = False
                        Exit For
                    End If
                Next
            End If

            If bAdd = True Then
                lstCalFields.Items.Add(lstAllFieldsFromOtherTable.SelectedItem)
                lstCalFields2.Items.Add(lstAllFieldsFromOtherTable.SelectedItem)

            End If
            ' The validation marker is cleared even when the field was a duplicate and nothing was
            ' added.
            ErrorProvider1.SetError(lstCalFields, "")
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same as btnAddCal_Click for the local field list. Both sources share one duplicate check, so
    ''' a given table and field pair appears once whichever button added it.
    ''' </summary>
    Private Sub btnAddSource_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSource.Click
        Try
            If lstAllFieldsFromLocalTable.SelectedIndex = -1 Then Exit Sub
            Dim bAdd As Boolean = True
            If lstCalFields.Items.Count > 0 Then
                For mCounter As Integer = 0 To lstCalFields.Items.Count - 1
                    If lstAllFieldsFromLocalTable.SelectedItem.FieldTableName.ToString.ToLower = lstCalFields.Items(mCounter).FieldTableName.ToString.ToLower AndAlso lstAllFieldsFromLocalTable.SelectedItem.FieldName.ToString.ToLower = lstCalFields.Items(mCounter).FieldName.ToString.ToLower Then
                        bAdd = False
                        Exit For
                    End If
                Next
            End If

            If bAdd = True Then
                lstCalFields.Items.Add(lstAllFieldsFromLocalTable.SelectedItem)
                lstCalFields2.Items.Add(lstAllFieldsFromLocalTable.SelectedItem)
            End If
            ErrorProvider1.SetError(lstCalFields, "")
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Delete removes the selected update entry; other keys and an empty selection do nothing.
    ''' </summary>
    Private Sub lstUpdateSets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstUpdateSets.KeyDown
        Try
            If lstUpdateSets.SelectedIndex = -1 OrElse lstUpdateSets.Items.Count = 0 Then Exit Sub

            If e.KeyCode = Keys.Delete Then
                Dim i As Integer = lstUpdateSets.SelectedIndex
                lstUpdateSets.Items.RemoveAt(i)
                ErrorProvider1.SetError(lstUpdateSets, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Delete removes the selected external condition and clears its validation marker.
    ''' </summary>
    Private Sub lstConditionExternal_KeyDown(sender As Object, e As KeyEventArgs) Handles lstConditionExternal.KeyDown
        Try
            If lstConditionExternal.SelectedIndex = -1 OrElse lstConditionExternal.Items.Count = 0 Then Exit Sub

            If e.KeyCode = Keys.Delete Then
                Dim i As Integer = lstConditionExternal.SelectedIndex
                lstConditionExternal.Items.RemoveAt(i)
                ErrorProvider1.SetError(lstConditionExternal, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Delete removes the selected local condition; other keys are ignored.
    ''' </summary>
    Private Sub lstCondition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstConditionLocal.KeyDown
        Try
            If lstConditionLocal.SelectedIndex = -1 OrElse lstConditionLocal.Items.Count = 0 Then Exit Sub

            If e.KeyCode = Keys.Delete Then
                Dim i As Integer = lstConditionLocal.SelectedIndex
                lstConditionLocal.Items.RemoveAt(i)
                ErrorProvider1.SetError(lstConditionLocal, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Delete removes the selected joined field, freeing that table's side for a new choice.
    ''' </summary>
    Private Sub lstJoinedFields_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstJoinedFields.KeyDown
        Try
            If lstJoinedFields.SelectedIndex = -1 OrElse lstJoinedFields.Items.Count = 0 Then Exit Sub

            If e.KeyCode = Keys.Delete Then
                lstJoinedFields.Items.RemoveAt(lstJoinedFields.SelectedIndex)
                ErrorProvider1.SetError(lstJoinedFields, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Information.Err.Description, "Error: " + Information.Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
