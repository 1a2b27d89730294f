' Shows a dialog where the user ticks columns of a second table, named by JoinTableB, and builds a
' list of filter conditions, then hands the choices back through public properties. JoinTableB
' must be set before the form loads, because Load reads that table's column names and types from
' the current project database whenever AllTableFields is empty. OK copies the ticked items into
' SelectedTableFields, rebuilds JoinConditionsList and turns the conditions into a WHERE clause in
' JoinWherePhase, clearing UserCanceled. Cancel, or a failed column read, sets UserCanceled
' instead. The checklist and the condition list can also be saved to an XML template and reloaded
' from it as a flat list of clsValidValueList records.
Imports System.Data.OleDb
Imports EltaTix

Namespace EPIPHINY
Public Class frmSelectOtherFields
    ''' <summary>
    ''' Backing field for UserCanceled. It stays False until Cancel, OK or a failed column read
    ''' assigns it.
    ''' </summary>
    Private m_blnQuit As Boolean
    Private m_strTablenameB As String
    ''' <summary>
    ''' Starts as an empty string, so JoinWherePhase reads as no filter if OK never builds a clause.
    ''' </summary>
    Private m_strJoinWherePhase As String = ""
    ''' <summary>
    ''' Holds the condition strings shown in lstConditions. Load reads them and OK rewrites them, so
    ''' reopening the form with the same list restores the conditions.
    ''' </summary>
    Private m_astrConditions As New ArrayList
    ''' <summary>
    ''' Holds one clsTableField per column of JoinTableB. Load fetches the columns only when this
    ''' list is empty.
    ''' </summary>
    Private aobjTableFields As New ArrayList
    Private aobjTableFieldsSelected As New ArrayList
    Public Property UserCanceled() As Boolean
        Get
            Return m_blnQuit
        End Get
        Set(ByVal Value As Boolean)
            m_blnQuit = Value
        End Set
    End Property

    Public Property JoinTableB() As String
        Get
            JoinTableB = m_strTablenameB
        End Get
        Set(ByVal Value As String)
            m_strTablenameB = Value
        End Set
    End Property

    Public Property JoinWherePhase() As String
        Get
            Return m_strJoinWherePhase
        End Get
        Set(ByVal Value As String)
            m_strJoinWherePhase = Value
        End Set
    End Property

    ''' <summary>
    ''' The setters store the caller's ArrayList reference itself, so Clear and Add calls made by
    ''' this form act directly on the caller's list.
    ''' </summary>
    Public Property JoinConditionsList() As ArrayList
        Get
            JoinConditionsList = m_astrConditions
        End Get
        Set(ByVal Value As ArrayList)
            m_astrConditions = Value
        End Set
    End Property

    Public Property AllTableFields() As ArrayList
        Get
            AllTableFields = aobjTableFields
        End Get
        Set(ByVal Value As ArrayList)
            aobjTableFields = Value
        End Set
    End Property

    Public Property SelectedTableFields() As ArrayList
        Get
            SelectedTableFields = aobjTableFieldsSelected
        End Get
        Set(ByVal Value As ArrayList)
            aobjTableFieldsSelected = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the checklist from AllTableFields, reading columns from the database first if the list
    ''' is empty. Each item's check state comes from its FieldSelected value, and saved conditions
    ''' are reloaded into lstConditions.
    ''' </summary>
    Private Sub frmSelectOtherFields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Try
            chklstTableFields.Items.Clear()
            If AllTableFields.Count = 0 Then
                'read all_field_items array and display in the listbox
                If PopulateAllTableFields() = False Then
                    ' If the columns cannot be read, the form closes and reports itself as
                    ' canceled, so the caller gets no field list.
                    Close()
                    UserCanceled = True
                    Exit Sub
                End If
            End If
            'Fill in the field list
            For i = 0 To (AllTableFields.Count - 1)
                chklstTableFields.Items.Add(AllTableFields.Item(i))
                ' Item i in the checklist matches element i of AllTableFields, because the list
                ' was cleared first and items are added in the same order.
                chklstTableFields.SetItemChecked(i, AllTableFields.Item(i).FieldSelected)
            Next i
            'load the current condition list
            lstConditions.Items.Clear()
            If JoinConditionsList.Count > 0 Then
                For i = 0 To (JoinConditionsList.Count - 1)
                    lstConditions.Items.Add(JoinConditionsList(i))
                Next i
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    'Read one from from the current table
    Private Function PopulateAllTableFields() As Boolean
        g_objConnString.ConnectionFilePath = MyProject.ProjectCurrentSelectedDB
        Dim strConnString As String = g_objConnString.ConnectionString
        Dim cnCurrentDataBase As New OleDbConnection(strConnString)
        Dim da As New OleDbDataAdapter()
        Dim ds As New DataSet
        ' A ] inside the name is doubled so the bracketed identifier stays intact, e.g. a]b
        ' becomes [a]]b].
        Dim strSelect As String = "SELECT * FROM [" + JoinTableB.Replace("]", "]]") + "]"

        Dim intCol As Integer
        Dim objTableField As clsTableField
        Dim strFieldName, strDataType As String

        Try
            da.SelectCommand = New OleDbCommand(strSelect, cnCurrentDataBase)
            ds.Clear()
            ' Asks for at most one record starting at record 0. The DataTable still gets every
            ' column's name and .NET type, so the table schema is read without loading the data.
            da.Fill(ds, 0, 1, "TableHeadersOnly")
            If ds Is Nothing Then Return False
            'Read each item frome the fields and insert into the list box
            AllTableFields.Clear()
            For intCol = 0 To (ds.Tables("TableHeadersOnly").Columns.Count - 1)
                strFieldName = ds.Tables("TableHeadersOnly").Columns(intCol).ColumnName.ToString
                strDataType = ds.Tables("TableHeadersOnly").Columns(intCol).DataType.ToString
                'create one table field class object and add into the list
                objTableField = New clsTableField(JoinTableB, strFieldName, False, intCol, strDataType, "", JoinTableB & vbTab & strFieldName, intCol, False)
                objTableField.OptionalSepertor = "."
                AllTableFields.Add(objTableField)
            Next
            cnCurrentDataBase.Close() 'Close the Database
            Return True
        Catch ex As Exception
            MessageBox.Show("Unable to open the database file: " + MyProject.ProjectCurrentSelectedDB + "  " + JoinTableB + vbCrLf + Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Validates the dialog, then publishes the results. SelectedTableFields gets the ticked items
    ''' in list order, and the WHERE clause and JoinConditionsList are rebuilt from lstConditions.
    ''' The form closes only if at least one field is ticked and no condition text is left typed but
    ''' unadded.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim intRow As Integer
        Try
            ' SelectedTableFields is cleared and refilled on each OK, so ticks from an earlier OK
            ' do not linger.
            SelectedTableFields.Clear()
            For intRow = 0 To (chklstTableFields.Items.Count - 1)
                If chklstTableFields.GetItemCheckState(intRow) = CheckState.Checked Then
                    SelectedTableFields.Add(chklstTableFields.Items(intRow))
                End If
            Next
            If SelectedTableFields.Count = 0 Then
                MessageBox.Show("Please select at least one field from table [" + JoinTableB + "]", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            'Collect conditions
            If lstConditions.Items.Count = 0 And Len(txtCondition.Text) > 0 Then
                MessageBox.Show("Please add the condition (" + txtCondition.Text + ") to list.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            ElseIf lstConditions.Items.Count = 0 Then
                ' With no conditions, the clause is emptied so a clause from an earlier run of
                ' this form is not reused.
                JoinWherePhase = ""
                JoinConditionsList.Clear()
            Else
                JoinConditionsList.Clear()
                For intRow = 0 To (lstConditions.Items.Count - 1)
                    If intRow = 0 Then
                        ' Each condition is wrapped in parentheses and joined with AND. For
                        ' example, A > 1 and B = 2 give " WHERE (A > 1) AND (B = 2) ".
                        JoinWherePhase = " WHERE (" + lstConditions.Items(intRow).ToString + ")"
                    Else
                        JoinWherePhase += " AND (" + lstConditions.Items(intRow).ToString + ") "
                    End If
                    JoinConditionsList.Add(lstConditions.Items(intRow).ToString)
                Next
            End If

            UserCanceled = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Ticks every item. intIndex always equals i, so each index from 0 to Count-1 is visited once.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        Dim i As Integer
        Dim intIndex As Integer
        Try
            intIndex = 0
            For i = 0 To (chklstTableFields.Items.Count - 1)
                chklstTableFields.SetItemChecked(intIndex, True)
                intIndex = intIndex + 1
            Next i
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNone.Click
        Dim i As Integer
        Dim intIndex As Integer
        Try
            intIndex = 0
            For i = 0 To (chklstTableFields.Items.Count - 1)
                chklstTableFields.SetItemChecked(intIndex, False)
                intIndex = intIndex + 1
            Next i
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Flips each item's tick. Any state other than Checked, including Indeterminate, becomes
    ''' checked.
    ''' </summary>
    Private Sub btnInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInverse.Click
        Dim i As Integer
        Dim intIndex As Integer
        Try
            intIndex = 0
            For i = 0 To (chklstTableFields.Items.Count - 1)
                If chklstTableFields.GetItemCheckState(intIndex) = CheckState.Checked Then
                    chklstTableFields.SetItemChecked(intIndex, False)
                Else
                    chklstTableFields.SetItemChecked(intIndex, True)
                End If
                intIndex = intIndex + 1
            Next i
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a condition as the field name, a space, then the condition text, and appends it
    ''' unless an equal condition is already listed. Both text boxes must be non-empty, otherwise
    ''' nothing happens.
    ''' </summary>
    Private Sub btnAddCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCondition.Click
        Dim blnInsertCondition As Boolean
        Dim strConditon As String
        Dim strTemp As String
        Dim strListTemp As String
        Dim i As Integer
        Try
            If Len(txtCondition.Text) = 0 OrElse Len(txtFieldName.Text) = 0 Then Exit Sub
            strConditon = txtFieldName.Text + " " + txtCondition.Text
            blnInsertCondition = True
            ' Duplicates are compared with all spaces removed and case ignored. For example, "Age
            ' >5" and "age > 5" both become "age>5", so the second one is not added.
            strTemp = strConditon.Replace(" ", "")
            If lstConditions.Items.Count = 0 Then
                'Nothing in list, insert the condition
            Else
                For i = 0 To (lstConditions.Items.Count - 1)
                    strListTemp = lstConditions.Items(i).ToString
                    strListTemp = strListTemp.Replace(" ", "")
                    If strListTemp.ToLower = strTemp.ToLower Then
                        blnInsertCondition = False
                        Exit For
                    End If
                Next i
            End If
            If blnInsertCondition Then
                lstConditions.Items.Add(strConditon)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Double-clicking the label clears the condition text box.
    ''' </summary>
    Private Sub Label1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        txtCondition.Text = ""
    End Sub

    ''' <summary>
    ''' Lets the user pick a saved XML template. If the file exists and OpenValidValueListTemplate
    ''' reads it successfully, the records are applied to the checklist and the condition list
    ''' through ApplySetup.
    ''' </summary>
    Private Sub btnOpenTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenTemplate.Click
        'this option for open one template file
        Dim aSavedVVLCollection As ArrayList
        Dim strFilePath As String
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open saved setup template file"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' Reset to an empty string to avoid overwriting the same file as last time.
                .FileName = "" 'reset to null to avoid overwrite the same file last time
            End With
            If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                strFilePath = System.IO.Path.GetFullPath(OpenFileDialog1.FileName)
                If System.IO.File.Exists(strFilePath) = False Then
                    Exit Sub
                End If
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                aSavedVVLCollection = New ArrayList
                If OpenValidValueListTemplate(strFilePath, aSavedVVLCollection) = True Then
                    ApplySetup(aSavedVVLCollection)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from template records in two passes. The first pass adds conditions,
    ''' taken from records whose table name is JoinTableFieldSetup and whose field name is
    ''' JoinFieldsCondition. The second pass adds fields, taken from records whose description is
    ''' SelectedJoinFields. An empty collection leaves both lists untouched and returns False.
    ''' </summary>
    Private Function ApplySetup(ByVal aSavedVVLCollection As ArrayList) As Boolean
        Dim lngIndex As Integer
        Dim objSavedResults As clsValidValueList
        Dim strConditions As String
        Dim objtablefield As clsTableField
        Try

            If aSavedVVLCollection.Count = 0 Then
                MessageBox.Show("Saved setup template is empty.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            Else
                objSavedResults = New clsValidValueList
                '@@@@1:read condtions list first
                strConditions = ""
                strConditions = ""
                lstConditions.Items.Clear()
                For lngIndex = 0 To aSavedVVLCollection.Count - 1
                    'this is condtional 
                    objSavedResults = CType(aSavedVVLCollection(lngIndex), clsValidValueList)
                    If objSavedResults.FieldTableName = "JoinTableFieldSetup" Then
                        If objSavedResults.FieldName = "JoinFieldsCondition" Then
                            strConditions = objSavedResults.FieldValidValue.ToString
                            lstConditions.Items.Add(strConditions)
                        End If
                    End If
                Next lngIndex
                '@@@@2:load defaut selected table fields
                chklstTableFields.Items.Clear()
                For lngIndex = 0 To aSavedVVLCollection.Count - 1
                    'This is fields
                    objSavedResults = CType(aSavedVVLCollection(lngIndex), clsValidValueList)
                    If objSavedResults.FieldDescription = "SelectedJoinFields" Then
                        objtablefield = New clsTableField
                        objtablefield.FieldName = objSavedResults.FieldName
                        objtablefield.TableName = objSavedResults.FieldTableName
                        objtablefield.FieldSelected = objSavedResults.FieldFlag
                        chklstTableFields.Items.Add(objtablefield)
                        ' The tick is set on the item just added, which is the last index, using
                        ' the same saved flag as FieldSelected.
                        chklstTableFields.SetItemChecked(chklstTableFields.Items.Count - 1, objSavedResults.FieldFlag)
                    End If
                Next lngIndex
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the current checklist and condition list to an XML file. It refuses when the checklist
    ''' is empty and reports success only when both ScanSetup and SaveValidValueListCollection
    ''' return True.
    ''' </summary>
    Private Sub btnSaveTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveTemplate.Click
        Dim aSavedVVLCollection As ArrayList
        Dim strFilePath As String

        Try
            'This option for saving template
            If chklstTableFields.Items.Count = 0 Then
                MessageBox.Show("The current Setup is not complete." + vbCrLf + "Table Selection", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the current Setup As"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""  'reset to null to avoid overwrite the same file last time
            End With

            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                strFilePath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(strFilePath, False)

                aSavedVVLCollection = New ArrayList
                If ScanSetup(aSavedVVLCollection) = True Then
                    If SaveValidValueListCollection(aSavedVVLCollection, True, strFilePath) = True Then
                        MessageBox.Show("Current setup was saved successfully.", "Join Table Setup", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Produces the record layout that ApplySetup reads back. First comes one SelectedJoinFields
    ''' record per checklist item, holding its table, its field and whether it is ticked. Then comes
    ''' one record per condition, with the condition text in FieldValidValue. The list is cleared
    ''' first.
    ''' </summary>
    Private Function ScanSetup(ByRef aReturnArrayList As ArrayList) As Boolean
        Dim lngIndex As Integer
        Dim objVVL As clsValidValueList
        Dim objTableField As clsTableField
        Try
            aReturnArrayList.Clear()
            For lngIndex = 0 To chklstTableFields.Items.Count - 1
                'save the selected fields
                objTableField = New clsTableField
                objTableField = CType(chklstTableFields.Items(lngIndex), clsTableField)
                objVVL = New clsValidValueList
                objVVL.FieldTableName = objTableField.TableName
                objVVL.FieldName = objTableField.FieldName
                ' Unticked fields are saved too, with FieldFlag False, so reloading restores the
                ' whole list and not only the ticked part.
                objVVL.FieldFlag = chklstTableFields.GetItemChecked(lngIndex)
                objVVL.FieldDescription = "SelectedJoinFields"
                aReturnArrayList.Add(objVVL)
            Next lngIndex
            'save the condtion list now
            For lngIndex = 0 To lstConditions.Items.Count - 1
                objVVL = New clsValidValueList("JoinTableFieldSetup", "JoinFieldsCondition", "", "", "JoinFieldsCondition", False)
                objVVL.FieldValidValue = lstConditions.Items(lngIndex).ToString
                aReturnArrayList.Add(objVVL)
            Next lngIndex
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Pressing Delete or Backspace removes the selected condition. Nothing happens when no
    ''' condition is selected.
    ''' </summary>
    Private Sub lstConditions_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstConditions.KeyDown
        Try
            If lstConditions.SelectedIndex = -1 Then Exit Sub
            If lstConditions.Items.Count = 0 Then Exit Sub
            If e.KeyCode = Keys.Delete OrElse e.KeyCode = Keys.Back Then
                lstConditions.Items.RemoveAt(lstConditions.SelectedIndex)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the chosen field's display text into txtFieldName, ready to be combined with
    ''' txtCondition by Add Condition.
    ''' </summary>
    Private Sub chklstTableFields_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chklstTableFields.SelectedIndexChanged
        Try
            If chklstTableFields.SelectedIndex = -1 Then Exit Sub
            If chklstTableFields.Items.Count = 0 Then Exit Sub
            ' The text comes from the item's ToString, so the condition uses whatever
            ' clsTableField returns there.
            txtFieldName.Text = chklstTableFields.Items(chklstTableFields.SelectedIndex).ToString
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
End Namespace
