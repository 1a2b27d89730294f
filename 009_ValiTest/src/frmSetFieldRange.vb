' A dialog for choosing one field of an input table and building a range or condition expression
' on that field's values. The caller fills the field list, the preset value list, both selected
' indexes, the table name and the connection settings before showing the form. Load fills the
' combo and list from those inputs, and changing the field reloads its values through
' PopulateVVLArrayListFromDB. The Auto button writes OR-joined conditions for text fields, or
' ranges over consecutive list positions for other fields, into the text box. On closing, the text
' is checked and written into UserSelectedFilterSavedAsVVL, and UserCanceled tells the caller
' which way the dialog ended.
Option Compare Text

#Region " Imports "

Imports EltaTix

#End Region

Public Class frmSetFieldRange

#Region " Private Members "

    ''' <summary>
    ''' Load sets this True, and only btnOK and a FormClosing that passes validation set it False,
    ''' so closing the window by any other route reads as a cancel.
    ''' </summary>
    Private m_blnUserCancel As Boolean

    '===== USER SELECTED RESULTS
    Private m_objSelectedFilerSavedAsVVL As New clsValidValueList

    ''' <summary>
    ''' Index into the combo items, not into UserAllFieldList: Load leaves out the reserved ID
    ''' field, so positions after it are one lower in the combo than in the list.
    ''' </summary>
    Private m_strFieldSelectedIndex As Integer = -1
    Private m_aFieldList As New ArrayList

    ''' <summary>
    ''' Index into lstAllValuesFromDB, which Load fills with copies of the preset values in the same
    ''' order.
    ''' </summary>
    Private m_strFieldValueSelectedIndex As Integer = -1
    Private m_aFieldValueList As New ArrayList

    '===== TEMPORAL RESULTS
    Private m_strResultTableName As String = ""

    '===== ADO.NET CONNECTION
    Private m_strConnectionString As String = ""
    ''' <summary>
    ''' Passed unchanged to PopulateVVLArrayListFromDB and GetSQL_InConditionPhase.
    ''' </summary>
    Private m_strConnectionTypeIndex As Integer = 0

    ''' <summary>
    ''' Stays False while Load fills the controls, so the SelectedIndexChanged handlers return at
    ''' once instead of querying the database or rewriting the status. It stays False if Load
    ''' throws, which leaves those handlers inert.
    ''' </summary>
    Private blnStartReact As Boolean = False
    ''' <summary>
    ''' Working value list behind the list box; its count feeds every status line, and a field
    ''' change passes it to PopulateVVLArrayListFromDB to be refilled.
    ''' </summary>
    Private aFieldValueVVLFromDB As New ArrayList

#End Region


#Region " Properties "

    Public Property UserCanceled() As Boolean
        Get
            Return m_blnUserCancel
        End Get
        Set(ByVal Value As Boolean)
            m_blnUserCancel = Value
        End Set
    End Property

    ''' <summary>
    ''' MakeupRangeCondition fills this object while the form closes; the caller reads it
    ''' afterwards.
    ''' </summary>
    Public Property UserSelectedFilterSavedAsVVL() As clsValidValueList
        Get
            Return m_objSelectedFilerSavedAsVVL
        End Get
        Set(ByVal Value As clsValidValueList)
            m_objSelectedFilerSavedAsVVL = Value
        End Set
    End Property

    Public Property UserFieldSelectedIndex() As Integer
        Get
            Return m_strFieldSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            m_strFieldSelectedIndex = Value
        End Set
    End Property

    Public Property UserAllFieldList() As ArrayList
        Get
            Return m_aFieldList
        End Get
        Set(ByVal Value As ArrayList)
            m_aFieldList = Value
        End Set
    End Property

    Public Property UserFieldValueSelectedIndex() As Integer
        Get
            Return m_strFieldValueSelectedIndex
        End Get
        Set(ByVal Value As Integer)
            m_strFieldValueSelectedIndex = Value
        End Set
    End Property

    Public Property UserPresetFieldValueVVLFromDB() As ArrayList
        Get
            Return m_aFieldValueList
        End Get
        Set(ByVal Value As ArrayList)
            m_aFieldValueList = Value
        End Set
    End Property

    Public Property InputDataTableName() As String
        Get
            Return m_strResultTableName
        End Get
        Set(ByVal Value As String)
            m_strResultTableName = Value
        End Set
    End Property

    Public Property ConnectionString() As String
        Get
            Return m_strConnectionString
        End Get
        Set(ByVal Value As String)
            m_strConnectionString = Value
        End Set
    End Property

    Public Property ConnectionTypeIndex() As Integer
        Get
            Return m_strConnectionTypeIndex
        End Get
        Set(ByVal Value As Integer)
            m_strConnectionTypeIndex = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' UserCanceled is set before Close so that FormClosing takes the validation path rather than
    ''' the discard prompt.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        UserCanceled = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        UserCanceled = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel path: if the text is empty or still equals its Tag baseline, the form closes with
    ''' nothing saved. Otherwise the user is asked: Cancel keeps the form open, Yes closes as
    ''' canceled, and No falls through to the same validation as OK, so the entry is saved.
    ''' </summary>
    Private Sub frmSetFieldRange_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If UserCanceled = True Then
                ' Option Compare Text makes this comparison case-insensitive, so "[amount]" counts
                ' as unchanged from a "[Amount]" baseline.
                If Len(txtUserInput.Text) = 0 OrElse (txtUserInput.Text = txtUserInput.Tag.ToString) = True Then
                    Exit Sub
                End If

                Dim dlgResult As DialogResult
                dlgResult = System.Windows.Forms.MessageBox.Show("Exit without saving the changes?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If dlgResult = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                ElseIf dlgResult = Windows.Forms.DialogResult.Yes Then
                    Exit Sub
                End If
            End If

            If Len(txtUserInput.Text) = 0 Then
                System.Windows.Forms.MessageBox.Show("Invalid range/condition value (empty entry).", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If

            ' MakeupRangeCondition shows its own errors and does not rethrow, so this method
            ' always goes on to the check below.
            MakeupRangeCondition()

            ' Rejects an entry left at its baseline. Right after Load, the text "[Amount]" equals
            ' its Tag, so pressing OK without building a condition keeps the form open.
            If Len(txtUserInput.Text) = 0 OrElse (txtUserInput.Text = txtUserInput.Tag.ToString) = True Then
                System.Windows.Forms.MessageBox.Show("Invalid range/condition value (empty entry).", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Error)
                e.Cancel = True
                Exit Sub
            End If

            ' Also reached after a No at the discard prompt, so that answer saves the entry.
            UserCanceled = False

        Catch ex As Exception
            ' The form closes after an error, because e.Cancel is not set here.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmSetFieldRange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Dim strSelectedItem As String
        Dim objVVL As clsValidValueList
        Try
            UserCanceled = True
            blnStartReact = False
            ' With no fields there is nothing to choose from, so the form closes at once as
            ' canceled.
            If UserAllFieldList Is Nothing OrElse UserAllFieldList.Count = 0 Then
                UserCanceled = True
                Me.Close()
                Exit Sub
            End If

            lstAllValuesFromDB.Items.Clear()
            For i = 0 To UserAllFieldList.Count - 1
                ' Leaves out the reserved ID field, comparing in upper case. The list items are
                ' read late-bound through FieldValidValue.
                If UserAllFieldList(i).FieldValidValue.ToUpper = astrReservedFieldTranslated_tData(frmReport.enuReportReservedFieldName_tData.ID).ToUpper Then
                    Continue For
                Else
                    cboSelectedFieldFromDB.Items.Add(UserAllFieldList(i))
                End If
            Next

            For i = 0 To UserPresetFieldValueVVLFromDB.Count - 1
                objVVL = New clsValidValueList
                ' The list shows new objects filled by CopyFrom rather than the caller's entries.
                objVVL.CopyFrom(CType(UserPresetFieldValueVVLFromDB(i), clsValidValueList))

                aFieldValueVVLFromDB.Add(objVVL)
                lstAllValuesFromDB.Items.Add(objVVL)
            Next

            ' These assignments raise SelectedIndexChanged, but blnStartReact is still False, so
            ' no database reload happens while the form opens.
            cboSelectedFieldFromDB.SelectedIndex = UserFieldSelectedIndex
            lstAllValuesFromDB.SelectedIndex = UserFieldValueSelectedIndex
            strSelectedItem = cboSelectedFieldFromDB.Items.Item(UserFieldSelectedIndex).FieldValidValue.ToString
            ' With field "Amount" the text and its Tag become "[Amount]", which is the baseline
            ' that FormClosing and the Auto builders compare against.
            txtUserInput.Text = "[" & strSelectedItem & "]"
            txtUserInput.Tag = txtUserInput.Text
            ' For example "Amount : (12)" when 12 preset values were loaded.
            lblStatus.Text = strSelectedItem & " : (" & aFieldValueVVLFromDB.Count.ToString & ")"

            blnStartReact = True
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Example: table "Sales", field "Amount", text "x" give FieldTableName "[Sales]", FieldName
    ''' "Amount", FieldValidValue "*Amount" and FieldDescription "(x)". It reads the combo's current
    ''' item, so a field must be selected.
    ''' </summary>
    Private Sub MakeupRangeCondition()
        Try
            UserSelectedFilterSavedAsVVL.FieldTableName = "[" & InputDataTableName & "]"
            UserSelectedFilterSavedAsVVL.FieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            UserSelectedFilterSavedAsVVL.FieldValidValue = "*" & UserSelectedFilterSavedAsVVL.FieldName
            UserSelectedFilterSavedAsVVL.FieldDescription = "(" & txtUserInput.Text & ")"

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cboSelectedFieldFromDB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSelectedFieldFromDB.SelectedIndexChanged
        Dim i As Integer
        Dim strFieldName As String
        Try
            ' Returns during Load, and while the combo is cleared, when SelectedIndex is -1.
            If blnStartReact = False OrElse cboSelectedFieldFromDB.SelectedIndex = -1 Then Exit Sub

            strFieldName = cboSelectedFieldFromDB.SelectedItem.FieldValidValue
            'Load the values of the newly selected field from the input table; if that
            'fails, the value list is cleared.
            If PopulateVVLArrayListFromDB(ConnectionString, ConnectionTypeIndex, InputDataTableName, strFieldName, aFieldValueVVLFromDB) = False Then aFieldValueVVLFromDB.Clear()

            lstAllValuesFromDB.Items.Clear()
            For i = 0 To aFieldValueVVLFromDB.Count - 1
                lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB(i))
            Next

            ' The combo stays locked after one change until lnkSelectedField is clicked, so each
            ' field change reloads the values once before another change is possible.
            cboSelectedFieldFromDB.Enabled = False
            lnkSelectedField.Enabled = True
            lblStatus.Text = strFieldName & " : (" & aFieldValueVVLFromDB.Count.ToString & ")"
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region " Manual Range "

    Private Sub lstAllValuesFromDB_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstAllValuesFromDB.SelectedIndexChanged
        Try
            If blnStartReact = False OrElse lstAllValuesFromDB.SelectedIndex = -1 Then Exit Sub

            If lstAllValuesFromDB.SelectedItems.Count = 1 Then
                ' Example with 12 values: one selection at position 3 shows "No.3 / 12", and four
                ' selections show "Count: 4 / 12".
                lblStatus.Text = "No." & (lstAllValuesFromDB.SelectedIndex + 1) & " / " & aFieldValueVVLFromDB.Count
            Else
                lblStatus.Text = "Count: " & lstAllValuesFromDB.SelectedItems.Count & " / " & aFieldValueVVLFromDB.Count
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the combo that a field change disabled, and disables itself until the next change.
    ''' </summary>
    Private Sub lnkSelectedField_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectedField.LinkClicked
        Try
            cboSelectedFieldFromDB.Enabled = True
            lnkSelectedField.Enabled = False
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region " Auto Range "

    ''' <summary>
    ''' Needs at least one selected value. A FieldDataFormat of "system.string" (compared in lower
    ''' case) gets an OR list of single-value conditions; any other format gets ranges. Either
    ''' builder replaces the text rather than appending to it.
    ''' </summary>
    Private Sub btnAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAI.Click
        Try
            If lstAllValuesFromDB.SelectedIndex = -1 OrElse lstAllValuesFromDB.Items.Count = 0 Then
                Exit Sub
            End If
            If cboSelectedFieldFromDB.SelectedItem.FieldDataFormat.ToString.ToLower = "system.string" Then
                Call MakeUpTextOrCondition()
            Else
                Call MakeUpNonTextRange()
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub lnkClear_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkClear.LinkClicked
        ' Resets both the text and its Tag to the bracketed table name, so the cleared state
        ' counts as unchanged in FormClosing.
        txtUserInput.Text = "[" & InputDataTableName & "]"
        txtUserInput.Tag = txtUserInput.Text
    End Sub

    ''' <summary>
    ''' Builds one condition per selected value through GetSQL_InConditionPhase and joins them with
    ''' OR, in the order SelectedItems gives: values A, B and C give cA OR cB OR cC. Later values
    ''' whose call fails are skipped.
    ''' </summary>
    Private Sub MakeUpTextOrCondition()
        Dim strFieldValue As String = ""
        Dim strCondition As String = ""
        Dim i As Integer
        Try
            ' If the first call below fails, the method exits and the text stays as left here,
            ' which is empty when it still held the baseline.
            If txtUserInput.Text = txtUserInput.Tag.ToString Then txtUserInput.Text = ""
            strCondition = ""
            strFieldValue = lstAllValuesFromDB.SelectedItems(0).FieldValidValue
            If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strCondition, ConnectionTypeIndex) = False Then Exit Sub
            txtUserInput.Text = strCondition


            If lstAllValuesFromDB.SelectedItems.Count > 1 Then
                For i = 1 To lstAllValuesFromDB.SelectedItems.Count - 1
                    strCondition = ""
                    strFieldValue = lstAllValuesFromDB.SelectedItems(i).FieldValidValue.ToString
                    If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strCondition, ConnectionTypeIndex) = True Then
                        txtUserInput.Text = txtUserInput.Text & " OR " & strCondition
                    End If
                Next
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub MakeUpNonTextRange()
        Dim aGroup, aList As ArrayList
        Dim i, j, k, l As Integer
        Dim strFieldValue As String
        Dim strAllConditions As String
        Dim strGroupCondition As String
        Dim strCondition As String
        Dim objVVL As clsValidValueList
        Dim aV As ArrayList
        Dim objV As clsValidValueList
        Dim aW As ArrayList
        Dim [aS], aT As ArrayList
        Dim objS As clsValidValueList
        Dim aOuterGroup As ArrayList

        Try
            If txtUserInput.Text = txtUserInput.Tag.ToString Then txtUserInput.Text = ""

            '==============================================================================
            ' *** PROCEDURE ***
            ' 1. SCAN THE SELECTED VALID VALUES FOR CONSECUTIVE GROUPS. EACH GROUP IS
            '   APPENDED TO THE OUTER GROUP.
            ' 2. THE OUTER GROUP MAY BE COMPOSED OF SEVERAL GROUPS WITH GROWING RANGES.
            ' 3. GENERATE A RANGE CONDITION STRING FOR EACH GROUP IN THE OUTER GROUP.
            '   CONNECT THE STRINGS BY AN SQL "OR".
            ' 4. UPDATE THE VALUE BOX.
            ' **NOTE**
            ' THE LAST CONSECUTIVE GROUP IS APPENDED WHEN THE LOOP REACHES THE LAST
            ' SELECTED ELEMENT (If i = SelectedItems.Count - 1 Then).
            '==============================================================================
            strCondition = ""
            strFieldValue = lstAllValuesFromDB.SelectedItems(0).FieldValidValue
            If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strCondition, ConnectionTypeIndex) = False Then Exit Sub
            txtUserInput.Text = strCondition

            ' A single selection needs no grouping; the equality condition just written is the
            ' result.
            If lstAllValuesFromDB.SelectedItems.Count = 1 Then Exit Sub

            aOuterGroup = New ArrayList()
            aList = New ArrayList()
            ' j holds the list position of the previous selected item and k the current one. Runs
            ' are built from list positions, not values, so selected positions 2,3,4,7,9,10 give
            ' the groups [2,3,4], [7] and [9,10].
            j = lstAllValuesFromDB.Items.IndexOf(lstAllValuesFromDB.SelectedItems(0))
            k = j
            For i = 0 To lstAllValuesFromDB.SelectedItems.Count - 1
                k = lstAllValuesFromDB.Items.IndexOf(lstAllValuesFromDB.SelectedItems(i))
                objVVL = New clsValidValueList
                objVVL.CopyFrom(CType(lstAllValuesFromDB.SelectedItems(i), clsValidValueList))
                ' On the first pass k equals j, so this test fails and the i = 0 branch starts the
                ' first run.
                If k = (j + 1) Then
                    aList.Add(objVVL)
                ElseIf i = 0 Then
                    aList.Add(objVVL)
                Else
                    ' A gap in positions closes the current run: its items are copied into a new
                    ' group, and the current item starts a new run.
                    aGroup = New ArrayList()
                    For l = 0 To aList.Count - 1
                        objV = New clsValidValueList
                        objV.CopyFrom(CType(aList(l), clsValidValueList))
                        aGroup.Add(objV)
                    Next
                    aOuterGroup.Add(aGroup)
                    aList.Clear()
                    aList.Add(objVVL)
                End If

                '----- WHEN THE LAST ELEMENT IS REACHED, THE CURRENT CONSECUTIVE
                ' GROUP IS APPENDED TO THE OUTER GROUP
                '-----------------------------------------------------------------
                j = k
                ' The last item never meets a gap, so the open run is flushed here.
                If i = lstAllValuesFromDB.SelectedItems.Count - 1 Then
                    aW = New ArrayList()
                    For l = 0 To aList.Count - 1
                        objV = New clsValidValueList
                        objV.CopyFrom(CType(aList(l), clsValidValueList))
                        aW.Add(objV)
                    Next
                    aOuterGroup.Add(aW)
                End If
            Next

            '------ END OF SCANNING THE SELECTED SET OF VALUES
            ' RESULT IN OUTER GROUP IS AN ARRAY CONTAINING A NUMBER OF
            ' CONSECUTIVE GROUPS
            '---------------------------------------------------------
            strAllConditions = ""
            strGroupCondition = ""
            [aS] = New ArrayList()
            aT = New ArrayList()
            aV = New ArrayList()
            ' When the first group has more than one item, an empty value at its front is split
            ' into a group of its own, and the non-empty rest becomes the next group. Empty values
            ' at other positions in that group are dropped. Example: ["", "1", "2"] becomes [""]
            ' and ["1", "2"], so the empty value is never the lower bound of a range. If the front
            ' value is not empty, the group stays unchanged.
            aV = CType(aOuterGroup.Item(0), ArrayList)
            If aV.Count > 1 Then
                For i = 0 To aV.Count - 1
                    strFieldValue = aV.Item(i).FieldValidValue.ToString
                    objS = New clsValidValueList
                    objS.CopyFrom(CType(aV.Item(i), clsValidValueList))
                    If Len(strFieldValue) = 0 Then
                        If i = 0 Then
                            [aS].Add(objS)
                        End If
                    Else
                        aT.Add(objS)
                    End If
                Next

                ' Only index 0 can enter [aS], so its count is 0 or 1.
                If [aS].Count = 1 Then
                    aOuterGroup.RemoveAt(0)
                    aOuterGroup.Insert(0, aT)
                    aOuterGroup.Insert(0, [aS])
                End If
            End If

            '------ EACH GROUP WITH MORE THAN ONE ITEM BECOMES A RANGE BOUNDED BY
            ' ITS FIRST (>=) AND LAST (<=) ITEMS
            For i = 0 To aOuterGroup.Count - 1
                aW = New ArrayList()
                aW = CType(aOuterGroup.Item(i), ArrayList)
                strCondition = ""
                strFieldValue = aW.Item(0).FieldValidValue.ToString
                If aW.Count = 1 Then
                    ' Any failing call exits before the final assignment, so the text keeps the
                    ' single condition written for the first selected value.
                    If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strCondition, ConnectionTypeIndex) = False Then Exit Sub
                    strGroupCondition = strCondition
                Else
                    strGroupCondition = ""
                    strCondition = ""
                    strFieldValue = aW.Item(0).FieldValidValue.ToString
                    If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strCondition, ConnectionTypeIndex) = False Then Exit Sub
                    ' Replace changes every "=" in the returned condition. With conditions c5 and
                    ' c9 for the end values, the group becomes (c5 AND c9), where each "=" in c5
                    ' became ">=" and each "=" in c9 became "<=".
                    strCondition = strCondition.Replace("=", ">=")
                    strGroupCondition = "(" & strCondition

                    strCondition = ""
                    strFieldValue = aW.Item(aW.Count - 1).FieldValidValue.ToString
                    If GetSQL_InConditionPhase(cboSelectedFieldFromDB.SelectedItem, strFieldValue, strCondition, ConnectionTypeIndex) = False Then Exit Sub
                    strCondition = strCondition.Replace("=", "<=")
                    strGroupCondition = strGroupCondition & " AND " & strCondition & ")"
                End If
                If Len(strAllConditions) = 0 Then
                    strAllConditions = strGroupCondition
                Else
                    ' Groups are joined with OR: [7] and [9,10] give c7 OR (c9 AND c10), with the
                    ' range operators applied as above.
                    strAllConditions = strAllConditions & " OR " & strGroupCondition
                End If
            Next

            txtUserInput.Text = strAllConditions

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
