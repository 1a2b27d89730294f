' Lets the user build a WHERE clause for one table by attaching value conditions to its fields,
' shown as a tree with a "Fields" root, one node per field, one node per OR group under each
' field, and AND conditions under the group they join. Load reads the field list into
' aAllFieldsList, and the SqlCondition list of each entry holds the conditions that the tree and
' the SQL are built from. Each edit handler changes those lists, most rebuild the tree with
' PopulateTreeNodeOfFields, and each calls FinalizeMyQuery, which writes the SELECT, FROM and
' WHERE parts into QueryCurrent. Tree nodes map back to list entries through
' ReturnArrayListIndexByNodeClick, which uses node depth and the condition index stored in each
' node's Tag. Values for a field can be read from the table into a pick list and moved into a
' selected list to become equality conditions, and a 100-slot ring of status messages can be
' browsed from the status bar.
Imports System.ComponentModel
Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' Load reads SelectedTableName and SelectedDataset, and FinalizeMyQuery writes into the object
''' held by QueryCurrent, so these properties need their values before the form is shown.
''' </summary>
Public Class frmAttributeFilter
    ''' <summary>
    ''' Table name used for field and value reads and, bracketed with any ']' doubled, in the FROM
    ''' part.
    ''' </summary>
    Private m_strDB_Table As String = ""
    Private m_strSQL As String = ""
    Private m_blnUserCanceled As Boolean
    Private m_blnUserMadeChanges As Boolean
    ''' <summary>
    ''' FinalizeMyQuery overwrites its select, from and where parts, and btnShowResult_Click hands
    ''' it to each result window through Advanced_Copy.
    ''' </summary>
    Private m_CurrentQuery As New clsQuerySqlStatement
    ''' <summary>
    ''' Load fills this from MyProject when its ConnectionTypeIndex is -1, and renames it after the
    ''' form caption.
    ''' </summary>
    Private m_objCurrentEpiDB As New clsEpiphinyDataset

    'Error/Message display
    Private strConnection_localPublic As String
    ''' <summary>
    ''' One entry per table field, filled in Load; entries are plain Objects, so ToString,
    ''' Fieldname, FieldDataType and SqlCondition are resolved at run time, and their positions
    ''' match the field nodes under the tree root.
    ''' </summary>
    Private aAllFieldsList As New ArrayList
    ''' <summary>
    ''' Ring of 100 status messages, indices 0 to 99, written by InsertMessage and browsed by
    ''' ShowLastMessage and ShowNextMessage.
    ''' </summary>
    Private strAllMsgs(99) As String
    ''' <summary>
    ''' intErrMsgCount numbers error messages, intAllMsgCount is the next slot to write, and
    ''' intMsgIndex is the slot currently shown in stpMessage.
    ''' </summary>
    Private intErrMsgCount, intAllMsgCount, intMsgIndex As Integer
    Private blnTreeNodeStartReact As Boolean                            'just to make sure the tree node event only start to react after load complete
    Public Property SelectedTableName() As String
        Get
            Return m_strDB_Table
        End Get
        Set(ByVal value As String)
            m_strDB_Table = value
        End Set
    End Property
    Public Property ConditionInSqlFormat() As String
        Get
            Return m_strSQL
        End Get
        Set(ByVal value As String)
            m_strSQL = value
        End Set
    End Property
    ''' <summary>
    ''' Set True only by the Cancel button; FormClosing uses it to decide whether to prompt about
    ''' unsaved changes.
    ''' </summary>
    Public Property UserRequestCancel() As Boolean
        Get
            Return m_blnUserCanceled
        End Get
        Set(ByVal value As Boolean)
            m_blnUserCanceled = value
        End Set
    End Property
    ''' <summary>
    ''' Nothing in this form sets it, so the closing prompt appears only when True has been supplied
    ''' through this property.
    ''' </summary>
    Public Property UserMadeChanges() As Boolean
        Get
            Return m_blnUserMadeChanges
        End Get
        Set(ByVal value As Boolean)
            m_blnUserMadeChanges = value
        End Set
    End Property
    Public Property QueryCurrent() As clsQuerySqlStatement
        Get
            Return m_CurrentQuery
        End Get
        Set(ByVal value As clsQuerySqlStatement)
            m_CurrentQuery = value
        End Set
    End Property
    Public Property SelectedDataset() As clsEpiphinyDataset
        Get
            Return m_objCurrentEpiDB
        End Get
        Set(ByVal value As clsEpiphinyDataset)
            m_objCurrentEpiDB = value
        End Set
    End Property
    ''' <summary>
    ''' A close requested by the Cancel button with changes pending asks the user: Yes closes
    ''' without saving, Cancel keeps the form open by cancelling the close, and No runs
    ''' SaveTheChanges before the form closes. A close by OK, or any close while UserRequestCancel
    ''' is False, passes straight through.
    ''' </summary>
    Private Sub frmAttributeFilter_FormClosing(ByVal sender As Object, _
                    ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If UserRequestCancel Then
            If UserMadeChanges Then
                Dim intRet As DialogResult = MessageBox.Show("Do you want to close the window without saving the changes?", _
                    "Exit", MessageBoxButtons.YesNoCancel, _
                    MessageBoxIcon.Question)
                Select Case intRet
                    Case Windows.Forms.DialogResult.Yes
                        Exit Sub
                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                    Case Else
                        SaveTheChanges(False)
                End Select
            End If
        End If
    End Sub
    Private Sub frmAttributeFilter_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            UserRequestCancel = False       'initialize it.. so that when form is loading it can be closed.
            ' populate the tree as per field list
            Me.treShowAll.Nodes.AddRange(New System.Windows.Forms.TreeNode() _
                {New System.Windows.Forms.TreeNode("Fields")})

            'corresponding datset info via database/table selected.
            If SelectedDataset.ConnectionTypeIndex = -1 Then InitializeEpiDatasetByEpiProject(SelectedDataset, MyProject)
            ' The dataset name follows the form caption, so Text must be set before the form
            ' loads.
            SelectedDataset.EpiDatasetName = Me.Text
            ' Cached because every field and value read in this form uses it.
            strConnection_localPublic = SelectedDataset.ConnectionString

            'Start general user Interface initialization.
            GeneralUserInterfaceInitialize()

            ' Fills aAllFieldsList for the selected table; the field nodes are built only when
            ' this read succeeds, otherwise the root stays empty.
            If InitializeFieldsArrayListGeneralByReadingDataRow(SelectedDataset.ConnectionTypeIndex, _
                                        strConnection_localPublic, SelectedTableName, aAllFieldsList) Then
                ' An index of -1 makes PopulateTreeNodeOfFields select the root.
                PopulateTreeNodeOfFields(aAllFieldsList, -1)
            End If
            'Check if there is any existing  query filter.. pop up to the screen.
            FinalizeMyQuery()

            ' Set only after PopulateTreeNodeOfFields has selected a node, which raised
            ' AfterSelect; until now that handler returned at once, so it did no work against a
            ' half-built form.
            blnTreeNodeStartReact = True        'start to react now.. 

        Catch ex As Exception
            ' Most methods here report errors in a message box built from the Err object and then
            ' carry on, so the form stays open in whatever state it had reached.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "SHOW ALL TAB"
    ''' <summary>
    ''' Clearing the cancel flag makes FormClosing skip the unsaved-changes prompt; QueryCurrent
    ''' already holds the latest statement because each edit calls FinalizeMyQuery.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        UserRequestCancel = False
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        'we need to dither the user about the changes.
        UserRequestCancel = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Empties both SQL boxes and both value lists, then posts the dataset path and table name to
    ''' the status bar.
    ''' </summary>
    Private Sub GeneralUserInterfaceInitialize()
        'Start general user Interface initialization.
        Try
            Me.SuspendLayout()              'activate the drawing suspension mode.

            rtfFinalSQL_ALL.Text = ""
            rtfFinalSQL_Field.Text = ""

            lstValidValueList.Items.Clear()
            lstSelectedValues.Items.Clear()
            InsertMessage(SelectedDataset.EpiDatasetPath & "   " & SelectedTableName, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()               'get activated.
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds every field node from aAllFieldsList in two passes. The first pass adds, under each
    ''' field, one group node for condition 0 and for each later condition whose ConditionLogicAsAnd
    ''' is False; the second hangs each later AND condition under the group node at its
    ''' ConditionGroupIndex. Each condition node's Tag is its index in SqlCondition as text. For
    ''' conditions 0 "=5", 1 "=7" (OR) and 2 "&gt;1" (AND, group 0), the field gets children "=5"
    ''' with Tag 0 and "=7" with Tag 1, and "=5" gets the child "&gt;1" with Tag 2.
    ''' </summary>
    Private Sub PopulateTreeNodeOfFields(ByVal aGivenFieldsArrayList As ArrayList, _
                                        ByVal intGivenAssignedIndex As Integer)
        ' A null or empty list leaves the existing tree as it is.
        If aGivenFieldsArrayList Is Nothing Then Exit Sub   'nobody there.. 
        If aGivenFieldsArrayList.Count = 0 Then Exit Sub    'nobody there.. 
        Try
            Me.SuspendLayout()
            Me.treShowAll.Nodes(0).Nodes.Clear()        'refresh them all.

            Dim intLoopFirst, intLoopSecond, intLoopThird As Integer
            For intLoopFirst = 0 To aGivenFieldsArrayList.Count - 1
                treShowAll.Nodes(0).Nodes.Add(aGivenFieldsArrayList(intLoopFirst).ToString)
                If aGivenFieldsArrayList(intLoopFirst).SqlCondition.count > 0 Then
                    'There is condition here.. 
                    For intLoopSecond = 0 To aGivenFieldsArrayList(intLoopFirst).SqlCondition.count - 1
                        ' Condition 0 always opens group node 0 whatever its logic flag, so group
                        ' numbering starts from it.
                        If intLoopSecond = 0 Then
                            treShowAll.Nodes(0).LastNode.Nodes.Add(aGivenFieldsArrayList(intLoopFirst).SqlCondition(intLoopSecond).ConditionText.ToString)
                            treShowAll.Nodes(0).LastNode.LastNode.Tag = intLoopSecond.ToString
                        Else
                            If aGivenFieldsArrayList(intLoopFirst).SqlCondition(intLoopSecond).ConditionLogicAsAnd = False Then
                                treShowAll.Nodes(0).LastNode.Nodes.Add(aGivenFieldsArrayList(intLoopFirst).SqlCondition(intLoopSecond).ConditionText.ToString)
                                treShowAll.Nodes(0).LastNode.LastNode.Tag = intLoopSecond.ToString
                            End If
                        End If
                    Next
                    For intLoopSecond = 0 To aGivenFieldsArrayList(intLoopFirst).SqlCondition.count - 1
                        If intLoopSecond <> 0 Then
                            ' The group index is used as a position among the field's child nodes,
                            ' so it must be less than the number of group nodes the first pass
                            ' made or the lookup throws.
                            intLoopThird = aGivenFieldsArrayList(intLoopFirst).SqlCondition(intLoopSecond).ConditionGroupIndex
                            If aGivenFieldsArrayList(intLoopFirst).SqlCondition(intLoopSecond).ConditionLogicAsAnd Then
                                treShowAll.Nodes(0).LastNode.Nodes(intLoopThird).Nodes.Add(aGivenFieldsArrayList(intLoopFirst).SqlCondition(intLoopSecond).ConditionText.ToString)
                                treShowAll.Nodes(0).LastNode.Nodes(intLoopThird).LastNode.Tag = intLoopSecond.ToString
                            End If
                        End If
                    Next
                End If
            Next

            Me.ResumeLayout()

            'keep the tree view expanded.
            treShowAll.ExpandAll()

            'Setting up the selection node.
            If intGivenAssignedIndex = -1 Then  'select root
                treShowAll.SelectedNode = treShowAll.Nodes(0)
            Else
                ' Once the form has finished loading, selecting the field node raises AfterSelect,
                ' which refreshes the labels and the SQL preview for that field.
                treShowAll.SelectedNode = treShowAll.Nodes(0).Nodes(intGivenAssignedIndex)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub
    Private Function SaveTheChanges(ByVal blnGivenApplyTheChangesInstantly As Boolean) As Boolean
        ' write the changes to "m_CurrentQuery"
        Dim blnRet As Boolean = True
        Try
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            blnRet = False
        End Try
        Return blnRet
    End Function
    Private Sub treShowAll_AfterSelect(ByVal sender As Object, _
                            ByVal e As TreeViewEventArgs) Handles treShowAll.AfterSelect
        ' if the selected node is a filter (condition) of a field 
        ' but ignore the root/NON-field
        If Not blnTreeNodeStartReact Then Exit Sub
        ' Resolves the selected node to a field index plus, for condition nodes, the group
        ' position and condition index; the root gives -1 and is ignored.
        Dim intFieldArrayListIndex, intFieldNodeIndex, intFieldSqlConditionIndex As Integer
        intFieldArrayListIndex = ReturnArrayListIndexByNodeClick(intFieldNodeIndex, intFieldSqlConditionIndex)
        If intFieldArrayListIndex = -1 Then Exit Sub

        Dim strFinal, strSegment, strFieldName As String

        'Harvest the final SQL 
        Try
            strFinal = ""

            strFieldName = "[" & aAllFieldsList(intFieldArrayListIndex).ToString & "]"
            ' The label text from before this selection is kept in lblFieldName1.Tag, so the value
            ' lists are cleared only when the user moves to a different field, not between
            ' conditions of the same field.
            lblFieldName1.Tag = lblFieldName1.Text
            lblFieldName1.Text = strFieldName
            lblFieldName2.Text = strFieldName
            lblFieldName3.Text = "Set up field " & strFieldName

            If lblFieldName1.Tag.ToString <> lblFieldName1.Text Then
                lstValidValueList.Items.Clear()
                lstSelectedValues.Items.Clear()
            End If
            InsertMessage(strFieldName, False)
            ' The trailing space separates the bracketed name from the condition text, as in
            ' "[Age] =5".
            strFieldName = strFieldName & " "
            ' Looking for specific condition..
            Dim intArrayIndex As Integer
            If intFieldSqlConditionIndex = -1 Then      ' want to relate only to the field
                If aAllFieldsList(intFieldArrayListIndex).SqlCondition.Count > 0 Then
                    ' Sized by the index of the last group node, giving one slot per OR group
                    ' under the field; the condition index variable is reused here only as a loop
                    ' counter.
                    Dim aSegmentArray(treShowAll.SelectedNode.LastNode.Index) As String
                    For intFieldSqlConditionIndex = 0 To treShowAll.SelectedNode.LastNode.Index
                        aSegmentArray(intFieldSqlConditionIndex) = ""
                    Next
                    ' Joins the conditions of each group with AND, then wraps each group in
                    ' parentheses and joins the groups with OR. With groups 0 {=5, >1} and 1 {=7}
                    ' on Age this gives "([Age] =5 AND [Age] >1) OR ([Age] =7)", which, unlike
                    ' FinalizeMyQuery, has no outer parentheses.
                    For intArrayIndex = 0 To aAllFieldsList(intFieldArrayListIndex).SqlCondition.Count - 1
                        strSegment = strFieldName & _
                                    aAllFieldsList(intFieldArrayListIndex).SqlCondition(intArrayIndex).ConditionText.ToString
                        intFieldNodeIndex = aAllFieldsList(intFieldArrayListIndex).SqlCondition(intArrayIndex).ConditionGroupIndex
                        If Len(aSegmentArray(intFieldNodeIndex)) = 0 Then
                            aSegmentArray(intFieldNodeIndex) = strSegment
                        Else
                            aSegmentArray(intFieldNodeIndex) &= " AND " & strSegment
                        End If
                    Next
                    For intFieldSqlConditionIndex = 0 To treShowAll.SelectedNode.LastNode.Index
                        If Len(strFinal) = 0 Then
                            strFinal = "(" & aSegmentArray(intFieldSqlConditionIndex) & ")"
                        Else
                            strFinal &= " OR (" & aSegmentArray(intFieldSqlConditionIndex) & ")"
                        End If
                    Next
                End If
                ' Stays empty when the field has no conditions.
                rtfFinalSQL_Field.Text = strFinal
            Else    'want to show only the condition.. 
                ' A condition node only posts its field and condition text to the status bar; the
                ' field preview keeps its previous text.
                strSegment = strFieldName & _
                            aAllFieldsList(intFieldArrayListIndex).SqlCondition(intFieldSqlConditionIndex).ConditionText.ToString
                InsertMessage(strSegment, False)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A null Label means the edit ended with no change, so the node just leaves edit mode. A blank
    ''' label is rejected and editing restarts on the same node. Otherwise the text replaces
    ''' ConditionText of the condition named by the node's Tag and the query is rebuilt; the tree is
    ''' not rebuilt because the node already shows the new text.
    ''' </summary>
    Private Sub treShowAll_AfterLabelEdit(ByVal sender As Object, _
                                          ByVal e As NodeLabelEditEventArgs) Handles treShowAll.AfterLabelEdit
        Try
            If e.Label IsNot Nothing Then
                If Len(e.Label) = 0 Then
                    e.CancelEdit = True
                    MessageBox.Show("Invalid input." & Chr(13) & _
                        "The condition/value-filter cannot be blank", _
                        "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)          'The value of the attribute may be NULL
                    e.Node.BeginEdit()
                Else
                    Dim strHoldSqlCondition As String = e.Label
                    'Harvest the corresponding XML into the field ArrayList.
                    Dim intFieldArrayListIndex, intFieldNodeIndex, intFieldSqlConditionIndex As Integer

                    ' Relies on the edited node being the selected node, which MouseDown sees to
                    ' by selecting the node under the pointer.
                    intFieldArrayListIndex = ReturnArrayListIndexByNodeClick(intFieldNodeIndex, intFieldSqlConditionIndex)

                    If intFieldArrayListIndex = -1 Then Exit Sub
                    ' Only condition nodes reach this point, since MouseDown enables label editing
                    ' only below field level.
                    aAllFieldsList(intFieldArrayListIndex).SqlCondition(intFieldSqlConditionIndex).ConditionText = strHoldSqlCondition
                    InsertMessage(lblFieldName1.Text & strHoldSqlCondition, False)
                    'write the changes to "m_CurrentQuery"
                    FinalizeMyQuery()
                End If
            Else
                e.Node.EndEdit(False)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub treShowAll_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles treShowAll.MouseDown
        'control all the right click on a node function (13-Nov-2009)
        Try
            treShowAll.Focus()
            ' Selects whatever node is under the pointer, so right-clicks and later handlers act
            ' on it; clicks on empty space or on the root stop here.
            treShowAll.SelectedNode = treShowAll.GetNodeAt(e.X, e.Y)
            If treShowAll.SelectedNode Is Nothing Then Exit Sub                     'anchor point non-existent
            If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub                   'less than treshold

            If e.Button = Windows.Forms.MouseButtons.Right Then    'Let's roll anything from level more than root node.
                ' Places the context menu just past the node's bottom-right corner, offset by 4
                ' and 2 pixels.
                Dim intXPos As Integer = treShowAll.SelectedNode.Bounds.X + treShowAll.SelectedNode.Bounds.Width
                Dim intYPos As Integer = treShowAll.SelectedNode.Bounds.Y + treShowAll.SelectedNode.Bounds.Height
                If treShowAll.SelectedNode IsNot Nothing Then
                    If treShowAll.SelectedNode.Parent IsNot Nothing Then
                        ctxNodeActions.Show(treShowAll, New System.Drawing.Point(intXPos + 4, intYPos + 2))
                        Exit Sub
                    End If
                End If
            End If

            If e.Button = Windows.Forms.MouseButtons.Left Then    'only the field level or filter can receive a second click for editing
                ' Field nodes, whose parent is the root, stay read-only; only condition nodes can
                ' be renamed in place.
                If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                    treShowAll.LabelEdit = False
                Else
                    treShowAll.LabelEdit = True
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub treShowAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treShowAll.KeyDown
        Try
            Dim intFieldArrayListIndex, intFieldNodeIndex, intFieldSqlConditionIndex As Integer
            intFieldArrayListIndex = ReturnArrayListIndexByNodeClick(intFieldNodeIndex, intFieldSqlConditionIndex)
            If intFieldArrayListIndex = -1 Then Exit Sub                        'out of boundry
            If intFieldSqlConditionIndex = -1 Then Exit Sub                   'condition/filter related only.
            ' D, Backspace and Delete all delete the selected condition; root and field nodes were
            ' filtered out above.
            If e.KeyCode = Keys.D OrElse e.KeyCode = Keys.Back OrElse _
                e.KeyCode = Keys.Delete Then
                ' While a label is being edited these keys belong to the text box, so nothing is
                ' deleted.
                If treShowAll.SelectedNode.IsEditing Then Exit Sub
                'confirm to delete the node
                Dim msgReturn As DialogResult = MessageBox.Show("Do you want to delete the" & _
                    " selected condition/filter?", g_objPublic.EPI_PRODUCTNAME, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                'remove the filter from the arraylist.
                If msgReturn = DialogResult.No Then Exit Sub
                ' The tree is rebuilt with the owning field selected so every node and Tag matches
                ' the list again after the removal.
                aAllFieldsList(intFieldArrayListIndex).RemoveSqlConditionAt(intFieldSqlConditionIndex)
                PopulateTreeNodeOfFields(aAllFieldsList, intFieldArrayListIndex)
                FinalizeMyQuery()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Moves the clicked value to the selected list, then turns the whole selected list into
    ''' conditions on the field chosen in the tree.
    ''' </summary>
    Private Sub lstValidValueList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstValidValueList.DoubleClick
        Try
            If lstValidValueList.SelectedIndex = -1 Then Exit Sub
            lstSelectedValues.Items.Add(lstValidValueList.Items(lstValidValueList.SelectedIndex))
            lstValidValueList.Items.RemoveAt(lstValidValueList.SelectedIndex)
            ReflectTheSelectedValueChangeToTreeNode()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstSelectedValues_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstSelectedValues.DoubleClick
        'This routine moved a selected item back to the unqique list 
        RemoveAFilter()
    End Sub
    Private Sub cmnuLoadFromTable_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuLoadFromTable.Click
        ReadValueListFromTable()
    End Sub
    Private Sub InsertAsValueFilterToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles InsertAsValueFilterToolStripMenuItem.Click
        Try
            If lstValidValueList.Items.Count = 0 Then Exit Sub
            If lstValidValueList.SelectedIndex = -1 Then Exit Sub

            If lstValidValueList.SelectedIndices.Count > 0 Then '2-Sep-2009
                Dim intLoop As Integer
                ' Walks the selected indices from highest to lowest so each RemoveAt leaves the
                ' lower indices still to be processed unchanged; the values therefore arrive in
                ' lstSelectedValues in reverse order.
                For intLoop = lstValidValueList.SelectedIndices.Count - 1 To 0 Step -1
                    lstSelectedValues.Items.Add(lstValidValueList.Items(lstValidValueList.SelectedIndices.Item(intLoop)))
                    lstValidValueList.Items.RemoveAt(lstValidValueList.SelectedIndices.Item(intLoop))
                Next
            End If
            ReflectTheSelectedValueChangeToTreeNode()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' This button and the context menu entry both reload the pick list for the field chosen in the
    ''' tree.
    ''' </summary>
    Private Sub btnRefreshVVL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefreshVVL.Click
        ReadValueListFromTable()
    End Sub
    Private Sub ReadValueListFromTable()
        'ReReads the the value list into it
        ' Collection the variables
        Dim strHoldCol As String
        Dim aValueArrayList As ArrayList
        Dim blnBeyondLimit As Boolean = False
        Try
            If treShowAll.SelectedNode Is Nothing Then
                MessageBox.Show("Please select a field", "ERROR", _
                                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            Else
                If treShowAll.SelectedNode.Parent Is Nothing Then Exit Sub
                ' The column name comes from the field node itself, from the parent of a group
                ' condition, or from the grandparent of an AND condition.
                If treShowAll.SelectedNode.Parent.Parent Is Nothing Then
                    strHoldCol = treShowAll.SelectedNode.Text
                Else
                    If treShowAll.SelectedNode.Parent.Parent.Parent Is Nothing Then
                        strHoldCol = treShowAll.SelectedNode.Parent.Text
                    Else
                        strHoldCol = treShowAll.SelectedNode.Parent.Parent.Text
                    End If
                End If
                InsertMessage("Populate value list of [" & strHoldCol & "]", False)
            End If

            aValueArrayList = New ArrayList
            ' On a failed read or an empty result the current pick list is kept as it is.
            If Not ReadValidValueListFromTableGeneral(SelectedDataset.ConnectionTypeIndex, _
                        strConnection_localPublic, SelectedTableName, _
                        strHoldCol, aValueArrayList, blnBeyondLimit) Then Exit Sub
            If aValueArrayList.Count = 0 Then Exit Sub

            Me.SuspendLayout()
            lstValidValueList.Items.Clear()
            ' When the read reports more than g_objPublic.UI_BigNumber unique values, the values
            ' it returned are still listed and a note is posted to the status bar.
            If blnBeyondLimit Then      'this field has been identified.. (18-Aug-2009)
                InsertMessage("Field [" & strHoldCol & "] has more than " & _
                    g_objPublic.UI_BigNumber & " unique values.", False)
            End If
            Dim intLoop As Integer
            For intLoop = 0 To aValueArrayList.Count - 1
                lstValidValueList.Items.Add(aValueArrayList(intLoop))
            Next
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub
    Private Sub cmnuRemoveFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuRemoveFilter.Click
        RemoveAFilter()
    End Sub
    ''' <summary>
    ''' Converts every value now in lstSelectedValues, not only the one just moved, into a condition
    ''' on the field resolved from the tree selection. An empty value becomes an OR " IS NULL "
    ''' condition; any other value is passed with the field's FieldDataType to
    ''' GetSimpleSQLPhaseDoneByDateType and, when that returns True, prefixed with "=" and added as
    ''' AND if the field has no conditions yet, else as OR. Values for which it returns False are
    ''' skipped.
    ''' </summary>
    Private Sub ReflectTheSelectedValueChangeToTreeNode()
        Try
            If lstSelectedValues.Items.Count = 0 Then Exit Sub
            Dim intArrayIndex As Integer
            Dim intFieldArrayListIndex, intFieldNodeIndex, intFieldSqlConditionIndex As Integer
            intFieldArrayListIndex = ReturnArrayListIndexByNodeClick(intFieldNodeIndex, intFieldSqlConditionIndex)
            If intFieldArrayListIndex = -1 Then Exit Sub
            Dim strHoldDataType As String
            Dim strSqlCondition As String
            For intArrayIndex = 0 To lstSelectedValues.Items.Count - 1
                strSqlCondition = lstSelectedValues.Items(intArrayIndex).ToString
                If Len(strSqlCondition) = 0 Then
                    strSqlCondition = " IS NULL "
                    aAllFieldsList(intFieldArrayListIndex).InsertSimpleaSqlConditionAsOR(strSqlCondition)
                Else
                    strHoldDataType = aAllFieldsList(intFieldArrayListIndex).FieldDataType
                    If GetSimpleSQLPhaseDoneByDateType(strHoldDataType, strSqlCondition) Then    'Dfferent Connection type will need different translation.
                        strSqlCondition = "=" & strSqlCondition
                        If aAllFieldsList(intFieldArrayListIndex).SqlCondition.count = 0 Then      ' First good Sql statment
                            aAllFieldsList(intFieldArrayListIndex).InsertSimpleaSqlConditionAsAND(strSqlCondition)
                        Else
                            aAllFieldsList(intFieldArrayListIndex).InsertSimpleaSqlConditionAsOR(strSqlCondition)
                        End If
                    End If
                End If
            Next
            ' Rebuilding with the field selected refreshes its nodes and, through AfterSelect, its
            ' SQL preview.
            PopulateTreeNodeOfFields(aAllFieldsList, intFieldArrayListIndex)
            FinalizeMyQuery()   '9-jul-2009
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Undoes one selected value: it finds the field by name, rebuilds the condition text the same
    ''' way ReflectTheSelectedValueChangeToTreeNode does, removes the first stored condition that a
    ''' throwaway clsSqlCondition reports as SimpleSameAs, and moves the value back to the pick
    ''' list.
    ''' </summary>
    Private Sub RemoveAFilter()
        Try
            If lstSelectedValues.SelectedIndex = -1 Then Exit Sub
            ' Strips the brackets AfterSelect put around the name, so "[Age]" gives "Age"; the
            ' label must already hold such a bracketed name.
            Dim strFilterFieldName As String = Mid(lblFieldName2.Text, 2, Len(lblFieldName2.Text) - 2)
            Dim strDataType As String
            Dim strStriped_sqlcondignsqlfrmt As String = lstSelectedValues.Items(lstSelectedValues.SelectedIndex).ToString

            Dim intFieldArrayListIndex, intFieldArrayListIndexHold, intFieldSqlConditionIndexHold As Integer  'arrayindexPointer

            intFieldArrayListIndex = 0
            intFieldArrayListIndexHold = 0
            intFieldSqlConditionIndexHold = -1
            ' Matches Fieldname without regard to case; if no field matches, the hold index stays
            ' 0 and the first field is used.
            For intFieldArrayListIndex = 0 To aAllFieldsList.Count - 1
                If aAllFieldsList(intFieldArrayListIndex).Fieldname.ToLower = strFilterFieldName.ToLower Then
                    intFieldArrayListIndexHold = intFieldArrayListIndex
                    Exit For
                End If
            Next
            strDataType = aAllFieldsList(intFieldArrayListIndexHold).FieldDataType
            'Base value 3-May-2009
            If GetSimpleSQLPhaseDoneByDateType(strDataType, strStriped_sqlcondignsqlfrmt) Then strStriped_sqlcondignsqlfrmt = "=" & strStriped_sqlcondignsqlfrmt
            'Creating one short lived class to sort this problem, uah........ need to have a chomp class to solve this. the chomp is self taught (18-Jan-2010) 
            Dim aScrapAttributeFilter As New clsSqlCondition
            ' The scratch condition carries the OR flag and group 0 so SimpleSameAs has a complete
            ' condition to compare against each stored one.
            aScrapAttributeFilter.ConditionText = strStriped_sqlcondignsqlfrmt
            aScrapAttributeFilter.ConditionLogicAsAnd = False
            aScrapAttributeFilter.ConditionGroupIndex = 0
            For intFieldArrayListIndex = 0 To aAllFieldsList(intFieldArrayListIndexHold).SqlCondition.count - 1 'arrayindexPointer
                If aScrapAttributeFilter.SimpleSameAs( _
                    aAllFieldsList(intFieldArrayListIndexHold).SqlCondition(intFieldArrayListIndex)) Then
                    ' If no condition matches, the hold index stays -1 and no condition is
                    ' removed.
                    intFieldSqlConditionIndexHold = intFieldArrayListIndex
                    Exit For
                End If
            Next
            If intFieldSqlConditionIndexHold <> -1 Then aAllFieldsList(intFieldArrayListIndexHold).RemoveSqlConditionAt(intFieldSqlConditionIndexHold)
            ' The list item moves back whether or not a matching condition was found.
            lstValidValueList.Items.Add(lstSelectedValues.Items(lstSelectedValues.SelectedIndex))
            lstSelectedValues.Items.RemoveAt(lstSelectedValues.SelectedIndex)
            PopulateTreeNodeOfFields(aAllFieldsList, intFieldArrayListIndexHold)
            FinalizeMyQuery()   '9-jul-2009
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Field nodes allow neither delete nor Add AND, group condition nodes allow both, and AND
    ''' conditions one level deeper allow delete only, so AND conditions cannot be nested. Add OR is
    ''' not touched here and stays enabled at every level.
    ''' </summary>
    Private Sub ctxNodeActions_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ctxNodeActions.Opening
        Try
            If treShowAll.SelectedNode.Parent.Parent Is Nothing Then        ' field level
                cmnuDeleteFilter.Enabled = False
                cmnuAddAnd.Enabled = False
            Else
                cmnuDeleteFilter.Enabled = True
                cmnuAddAnd.Enabled = True
                If treShowAll.SelectedNode.Parent.Parent.Parent Is Nothing Then         ' condition
                Else
                    cmnuAddAnd.Enabled = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the placeholder "NewValue", converted for the field's data type, by passing True and
    ''' intFieldNodeIndex, the selected group node's position under the field, to
    ''' InsertSqlCondition; the user can then rename it by editing the node label.
    ''' </summary>
    Private Sub cmnuAddAnd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuAddAnd.Click
        Try
            Dim intFieldArrayListIndex, intFieldNodeIndex, intFieldSqlConditionIndex As Integer
            intFieldArrayListIndex = ReturnArrayListIndexByNodeClick(intFieldNodeIndex, intFieldSqlConditionIndex)
            If intFieldArrayListIndex = -1 Then Exit Sub
            Dim strDataType, strAddedCondition As String
            strAddedCondition = "NewValue"
            strDataType = aAllFieldsList(intFieldArrayListIndex).FieldDataType
            If GetSimpleSQLPhaseDoneByDateType(strDataType, strAddedCondition) Then    'Dfferent Connection type will need different translation.
                strAddedCondition = "=" & strAddedCondition
                aAllFieldsList(intFieldArrayListIndex).InsertSqlCondition(strAddedCondition, True, intFieldNodeIndex)
                PopulateTreeNodeOfFields(aAllFieldsList, intFieldArrayListIndex)
                FinalizeMyQuery()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Adds the same placeholder as a new OR condition on the field that owns the selected node;
    ''' the two index outputs are not used afterwards.
    ''' </summary>
    Private Sub cmnuAddOR_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuAddOR.Click
        Try
            Dim intFieldArrayListIndex, intFieldNodeIndex, intFieldSqlConditionIndex As Integer
            intFieldArrayListIndex = ReturnArrayListIndexByNodeClick(intFieldSqlConditionIndex, intFieldNodeIndex)
            If intFieldArrayListIndex = -1 Then Exit Sub
            Dim strDataType, strAddedCondition As String
            strAddedCondition = "NewValue"
            strDataType = aAllFieldsList(intFieldArrayListIndex).FieldDataType
            If GetSimpleSQLPhaseDoneByDateType(strDataType, strAddedCondition) Then    'Dfferent Connection type will need different translation.
                strAddedCondition = "=" & strAddedCondition
                aAllFieldsList(intFieldArrayListIndex).InsertSimpleaSqlConditionAsOR(strAddedCondition)
                PopulateTreeNodeOfFields(aAllFieldsList, intFieldArrayListIndex)
                FinalizeMyQuery()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Removes the condition behind the selected node after confirmation; on a field node nothing
    ''' happens because its condition index is -1.
    ''' </summary>
    Private Sub cmnuDeleteFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuDeleteFilter.Click
        Try
            Dim intFieldArrayListIndex, intFieldNodeIndex, intFieldSqlConditionIndex As Integer
            intFieldArrayListIndex = ReturnArrayListIndexByNodeClick(intFieldNodeIndex, intFieldSqlConditionIndex)
            If intFieldArrayListIndex = -1 Then Exit Sub
            If intFieldSqlConditionIndex = -1 Then Exit Sub
            'confirm to delete the node
            Dim msgReturn As DialogResult = MessageBox.Show("Do you want to delete the" & _
                " selected condition/filter?", g_objPublic.EPI_PRODUCTNAME, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgReturn = DialogResult.No Then Exit Sub
            aAllFieldsList(intFieldArrayListIndex).RemoveSqlConditionAt(intFieldSqlConditionIndex)
            PopulateTreeNodeOfFields(aAllFieldsList, intFieldArrayListIndex)
            FinalizeMyQuery()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnFieldsAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFieldsAdd.Click
        Try
            If lstValidValueList.Items.Count = 0 Then Exit Sub
            If lstValidValueList.SelectedIndex = -1 Then Exit Sub

            If lstValidValueList.SelectedIndices.Count > 0 Then '2-Sep-2009
                Dim intLoop As Integer
                For intLoop = lstValidValueList.SelectedIndices.Count - 1 To 0 Step -1
                    lstSelectedValues.Items.Add(lstValidValueList.Items(lstValidValueList.SelectedIndices.Item(intLoop)))
                    lstValidValueList.Items.RemoveAt(lstValidValueList.SelectedIndices.Item(intLoop))
                Next
            End If
            ReflectTheSelectedValueChangeToTreeNode()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnFieldsRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFieldsRemove.Click
        RemoveAFilter()
    End Sub
    ''' <summary>
    ''' The statement is rebuilt first and the window is not opened if that fails, so the result
    ''' starts from the current conditions.
    ''' </summary>
    Private Sub btnShowResult_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowResult.Click
        If Not FinalizeMyQuery() Then Exit Sub
        Try
            Dim frmResult As New frmQueryResult
            frmResult.QueryCurrent.Advanced_Copy(QueryCurrent)
            frmResult.QueryCurrent.SQL_Description = "Result is based on User defined query."
            frmResult.SelectedDataset = SelectedDataset
            frmResult.MyLocalDataTable = GlobalCurrentDataTable
            ' g_intSQLID numbers each result window's tag and caption and is advanced after use,
            ' so the next window gets a new number.
            frmResult.Tag = TEMPQUERYNAME & g_intSQLID
            frmResult.Text = "Query_" & g_intSQLID & " (Query result view as a table)"
            g_intSQLID += 1
            frmResult.Show()
            g_aFrmResult.Add(frmResult)
            ' The window listing all results is shown once a second result window exists, if it is
            ' not already loaded.
            If g_aFrmResult.Count > 1 And frmAllResultForms.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                frmAllResultForms.Show()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Maps the selected node to positions by depth: no selection or the root gives -1; a field
    ''' node gives its own index with both outputs -1; a group condition gives its parent's index,
    ''' its own position under the field and the condition index from its Tag; an AND condition
    ''' gives its grandparent's index, its position within the group and its Tag. Field positions
    ''' equal aAllFieldsList indices because PopulateTreeNodeOfFields adds one node per entry in
    ''' list order.
    ''' </summary>
    Private Function ReturnArrayListIndexByNodeClick(ByRef intReturnNodeIndex As Integer, _
                                                    ByRef intReturnSqlIndex As Integer) As Integer
        'Resolve the node clicked into a field index in the arrayList
        Try
            intReturnNodeIndex = -1
            intReturnSqlIndex = -1
            Dim intRet As Integer = -1              'signifiy error values
            If treShowAll.SelectedNode Is Nothing Then Return intRet
            If treShowAll.SelectedNode.Parent Is Nothing Then Return intRet
            If treShowAll.SelectedNode.Parent.Parent Is Nothing Then            'Field treeNode
                intRet = treShowAll.SelectedNode.Index
                Return intRet
            End If
            If treShowAll.SelectedNode.Parent.Parent.Parent Is Nothing Then      'sqlcondition value level
                intRet = treShowAll.SelectedNode.Parent.Index               'figure out which one is the parent.. easier that way.
                intReturnNodeIndex = treShowAll.SelectedNode.Index
                ' A node without a Tag leaves the condition index at -1.
                If treShowAll.SelectedNode.Tag Is Nothing Then
                Else
                    intReturnSqlIndex = CInt(treShowAll.SelectedNode.Tag)
                End If
                Return intRet
            End If
            If treShowAll.SelectedNode.Parent.Parent.Parent.Parent Is Nothing Then  'sqlcondition extra filter level
                intRet = treShowAll.SelectedNode.Parent.Parent.Index
                intReturnNodeIndex = treShowAll.SelectedNode.Index
                If treShowAll.SelectedNode.Tag Is Nothing Then
                Else
                    intReturnSqlIndex = CInt(treShowAll.SelectedNode.Tag)
                End If
                Return intRet
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Builds the WHERE text field by field: a field's conditions are grouped by
    ''' ConditionGroupIndex, the members of each group are joined with AND, the groups with OR, and
    ''' each field's block is wrapped and joined to the others with AND. For Age with {=5, &gt;1} in
    ''' group 0 and {=7} in group 1, plus City with {='X'}, the result is "(([Age] =5 AND [Age]
    ''' &gt;1) OR ([Age] =7)) AND (([City] ='X'))". Returns False after showing any error.
    ''' </summary>
    Private Function FinalizeMyQuery() As Boolean
        'creates the full SQL statement as will be applied to the database.
        Try
            QueryCurrent.SQL_Select = "SELECT * "
            ' Table and field names are bracketed with any ']' doubled, so a name such as a]b
            ' becomes [a]]b].
            QueryCurrent.SQL_From = " FROM [" & Replace(SelectedTableName, "]", "]]") & "] "
            Dim strSegment As String = ""
            Dim strFinal As String = ""
            Dim strCondition, strFieldName As String
            Dim intLoop, intSqlLoop, intGroupIndex As Integer
            Dim intMaxGroup As Integer
            For intLoop = 0 To aAllFieldsList.Count - 1
                If aAllFieldsList(intLoop).SqlCondition.Count > 0 Then  'found one
                    intMaxGroup = 0
                    strSegment = ""
                    strFieldName = "[" & Replace(aAllFieldsList(intLoop).ToString, "]", "]]") & "] "
                    For intSqlLoop = 0 To aAllFieldsList(intLoop).SqlCondition.Count - 1
                        intGroupIndex = aAllFieldsList(intLoop).SqlCondition(intSqlLoop).ConditionGroupIndex
                        If intMaxGroup <= intGroupIndex Then
                            intMaxGroup = intGroupIndex
                        End If
                    Next
                    ' The highest group index found above sizes the per-group array, and each
                    ' group index is used directly as its slot.
                    Dim aSegmentArray(intMaxGroup) As String
                    For intSqlLoop = 0 To intMaxGroup
                        aSegmentArray(intSqlLoop) = ""
                    Next
                    For intSqlLoop = 0 To aAllFieldsList(intLoop).SqlCondition.Count - 1
                        strCondition = strFieldName & _
                                    aAllFieldsList(intLoop).SqlCondition(intSqlLoop).ConditionText.ToString
                        intGroupIndex = aAllFieldsList(intLoop).SqlCondition(intSqlLoop).ConditionGroupIndex
                        If Len(aSegmentArray(intGroupIndex)) = 0 Then
                            aSegmentArray(intGroupIndex) = strCondition
                        Else
                            aSegmentArray(intGroupIndex) &= " AND " & strCondition
                        End If
                    Next
                    For intSqlLoop = 0 To intMaxGroup
                        If Len(strSegment) = 0 Then
                            strSegment = "(" & aSegmentArray(intSqlLoop) & ")"
                        Else
                            strSegment &= " OR (" & aSegmentArray(intSqlLoop) & ")"
                        End If
                    Next
                    If Len(strFinal) = 0 Then
                        strFinal = "(" & strSegment & ")"
                    Else    'there is already something present.. find the condition field type for handling
                        strFinal &= " AND (" & strSegment & ")"
                    End If
                End If
            Next
            QueryCurrent.SQL_Where = " WHERE " & strFinal
            ' The same WHERE text is shown in rtfFinalSQL_ALL before QueryCurrent is asked to
            ' assemble its statement from the three parts set above.
            rtfFinalSQL_ALL.Text = strFinal
            QueryCurrent.SQL_GenerateSQLFromPahse()
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function
#End Region
    ''' <summary>
    ''' The Back and Next panels browse the message ring; clicks on the other named panels do
    ''' nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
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
    End Sub
    ''' <summary>
    ''' Writes into the 100-slot ring and shows the new text. When the write position passes 99 it
    ''' wraps: at 100, (100 Mod 99) - 1 = 0, so slot 0 is written next. Error messages get a running
    ''' "Error (n): " prefix, and the shown index moves to the slot just written.
    ''' </summary>
    Public Sub InsertMessage(ByVal strGivenMessage As String, _
                            ByVal blnIsItAError As Boolean)
        'It is a circular record of all the message.. very dodgy style rollover
        If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        If blnIsItAError Then
            intErrMsgCount += 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount += 1
    End Sub
    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 99, and moves only if that slot holds text; before
    ''' the ring has wrapped, Back at slot 0 finds slot 99 empty and stays put.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intMsgIndexLocal As Integer = intMsgIndex
        If intMsgIndexLocal = 0 Then
            intMsgIndexLocal = UBound(strAllMsgs)
        Else
            intMsgIndexLocal -= 1
        End If
        If Not strAllMsgs(intMsgIndexLocal) Is Nothing Then
            If Len(strAllMsgs(intMsgIndexLocal)) <> 0 Then
                stpMessage.Text = strAllMsgs(intMsgIndexLocal)
                intMsgIndex = intMsgIndexLocal
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of ShowLastMessage: steps forward, wrapping from 99 to 0, and stays on the current
    ''' message when the next slot is empty, as it is just past the newest message until the ring
    ''' has filled.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intMsgIndexLocal As Integer = intMsgIndex
        If intMsgIndexLocal = UBound(strAllMsgs) Then
            intMsgIndexLocal = 0
        Else
            intMsgIndexLocal += 1
        End If
        If Not strAllMsgs(intMsgIndexLocal) Is Nothing Then
            If Len(strAllMsgs(intMsgIndexLocal)) <> 0 Then
                stpMessage.Text = strAllMsgs(intMsgIndexLocal)
                intMsgIndex = intMsgIndexLocal
            End If
        End If
    End Sub
End Class
End Namespace
