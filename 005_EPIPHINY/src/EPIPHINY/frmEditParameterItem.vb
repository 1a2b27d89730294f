' Edits one parameter of a parameter group. The caller sets the UserPreSelected properties, shows
' the form, and after it closes reads SaveUpdated, UserFinalUpdatedParameter,
' UserFinalUpdatesOptionIndex and the two final collections. Load copies the preselected
' parameter, the sibling names, the groups and the datasets into the controls. The alias trees,
' the library pull, reset and the group and database search links then work on those controls. The
' Closing handler builds every result: it rebuilds a parameter from the controls, compares it with
' the preselected one, checks the name against the siblings and asks the user to confirm before
' setting SaveUpdated. A twenty-slot ring of messages feeds the status bar, which can page back
' and forth through it.
Imports System.IO
Imports System.ComponentModel
Imports EltaTix

Namespace EPIPHINY
Public Class frmEditParameterItem
    ''' <summary>
    ''' Result flag the caller reads after close. Only the Closing handler sets it from the user's
    ''' answers, so it keeps its initial or preset value when no change is detected.
    ''' </summary>
    Dim m_SaveUpdated As Boolean
    ''' <summary>
    ''' Candidate groups listed in chklstGroup at load. lnkGroup reads this collection again to
    ''' search each group for the parameter.
    ''' </summary>
    Dim m_aMetaGroupCollection As New ArrayList              'share or preset one
    ''' <summary>
    ''' Candidate datasets listed in chklstAllDatabase at load. lnkDatabase reads DatasetPath and
    ''' DatasetName from each item late-bound.
    ''' </summary>
    Dim m_aMetaDatabaseCollection As New ArrayList           'share or preset one

    ''' <summary>
    ''' Filled only in Closing, from the checked entries of chklstGroup. This happens only when the
    ''' edit is kept, the scope is 1 or 2, and lnkGroup has enabled the list; otherwise the
    ''' collection keeps its earlier contents.
    ''' </summary>
    Dim m_aMetaGroupCollectionFinal As New ArrayList
    ''' <summary>
    ''' Filled by the same rule from chklstAllDatabase, which lnkDatabase enables.
    ''' </summary>
    Dim m_aMetaDatabaseCollectionFinal As New ArrayList

    ''' <summary>
    ''' The parameter as it was when the dialog opened. It is the baseline for change detection, the
    ''' reset link, the duplicate-name check, the alias placeholders and the source of Medium and
    ''' Unit.
    ''' </summary>
    Dim m_objMyParameter As New clsParameter                 'preselected
    ''' <summary>
    ''' Cleared and rebuilt from the controls on every close attempt, so it reflects the controls at
    ''' the last attempt.
    ''' </summary>
    Dim m_objFinalUpdatedParameter As New clsParameter

    Dim m_objGroup As New clsGeneralGroup                    'share or preset one
    ''' <summary>
    ''' Sibling parameters of the group. Their text feeds autocomplete and their names feed the
    ''' uniqueness check in ChangeValidation.
    ''' </summary>
    Dim m_aParameterGroup As New ArrayList
    ''' <summary>
    ''' Widest update scope the caller allows. A value of 1 enables optAllList, and 2 also enables
    ''' optEntireProject; other values leave the radio buttons as designed.
    ''' </summary>
    Dim intUpdateOptionIndex As Integer = 0
    ''' <summary>
    ''' Scope the user picked, mapped in Closing as 0 session only, 1 all list and 2 entire project.
    ''' </summary>
    Dim intFinalUpdateOptionIndex As Integer = 0

    ''' <summary>
    ''' Ring of twenty message slots (indices 0 to 19) written by InsertMessage and paged by the
    ''' status bar panels.
    ''' </summary>
    Private strAllMsgs(19) As String
    ''' <summary>
    ''' Running count used only to number error messages; unlike the ring index it never wraps.
    ''' </summary>
    Dim intErrMsgCount As Integer
    ''' <summary>
    ''' Slot that InsertMessage writes next. It wraps back to 0 after slot 19 has been written.
    ''' </summary>
    Dim intAllMsgCount As Integer
    ''' <summary>
    ''' Slot currently shown in stpMessage; the back and next panels move it.
    ''' </summary>
    Dim intMsgIndex As Integer
    ''' <summary>
    ''' Set by OK and Cancel just before Close. Load resets it to False, so closing through the
    ''' window frame takes the OK path in Closing.
    ''' </summary>
    Dim blnUserCancel As Boolean

    ''' <summary>
    ''' Autocomplete source, filled once in Load from the sibling parameters.
    ''' </summary>
    Dim strColl As New AutoCompleteStringCollection()

#Region "Public Collections"
    ''' <summary>
    ''' True once Closing has decided the edit is to be kept, either on OK or by answering No to the
    ''' leave-without-saving prompt.
    ''' </summary>
    Public Property SaveUpdated() As Boolean
        Get
            Return m_SaveUpdated
        End Get
        Set(ByVal value As Boolean)
            m_SaveUpdated = value
        End Set
    End Property

    Public Property UserPreSelectedGroupCollection() As ArrayList
        Get
            Return m_aMetaGroupCollection
        End Get
        Set(ByVal value As ArrayList)
            m_aMetaGroupCollection = value
        End Set
    End Property

    Public Property UserPreSelectedDatasetsCollection() As ArrayList
        Get
            Return m_aMetaDatabaseCollection
        End Get
        Set(ByVal value As ArrayList)
            m_aMetaDatabaseCollection = value
        End Set
    End Property

    ''' <summary>
    ''' Read-only because only Closing fills these lists, so they carry results only after the form
    ''' has closed.
    ''' </summary>
    Public ReadOnly Property UserFinalGroupCollection() As ArrayList
        Get
            Return m_aMetaGroupCollectionFinal
        End Get
    End Property

    Public ReadOnly Property UserFinalDatasetsCollection() As ArrayList
        Get
            Return m_aMetaDatabaseCollectionFinal
        End Get
    End Property

    Public Property UserPreSelectedParameter() As clsParameter
        Get
            Return m_objMyParameter
        End Get
        Set(ByVal value As clsParameter)
            m_objMyParameter = value
        End Set
    End Property

    Public Property UserFinalUpdatedParameter() As clsParameter
        Get
            Return m_objFinalUpdatedParameter
        End Get
        Set(ByVal value As clsParameter)
            m_objFinalUpdatedParameter = value
        End Set
    End Property

    Public Property UserPreSelectedGroup() As clsGeneralGroup
        Get
            Return m_objGroup
        End Get
        Set(ByVal value As clsGeneralGroup)
            m_objGroup = value
        End Set
    End Property

    Public Property UserPreSelectedParameterCollection() As ArrayList
        Get
            Return m_aParameterGroup
        End Get
        Set(ByVal value As ArrayList)
            m_aParameterGroup = value
        End Set
    End Property

    ''' <summary>
    ''' Needs to be set before the form loads, because Load reads it once to enable the scope radio
    ''' buttons.
    ''' </summary>
    Public Property UserPreSetUpdatesOptionIndex() As Integer
        Get
            Return intUpdateOptionIndex
        End Get
        Set(ByVal value As Integer)
            intUpdateOptionIndex = value
        End Set
    End Property

    ''' <summary>
    ''' Written by Closing from the checked radio button. If none of the three is checked, the value
    ''' set beforehand stays.
    ''' </summary>
    Public Property UserFinalUpdatesOptionIndex() As Integer
        Get
            Return intFinalUpdateOptionIndex
        End Get
        Set(ByVal value As Integer)
            intFinalUpdateOptionIndex = value
        End Set
    End Property
#End Region

#Region "General Form control"
    ''' <summary>
    ''' Session-only scope clears and locks chkAlwaysUpdate. Closing honours that box only for scope
    ''' 1 or 2, so the box is kept unusable when it would have no effect.
    ''' </summary>
    Private Sub optSessionOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSessionOnly.CheckedChanged
        Try
            If optSessionOnly.Checked Then
                chkAlwaysUpdate.Enabled = False
                chkAlwaysUpdate.Checked = False
            Else
                chkAlwaysUpdate.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Steps run in this order: map the scope, rebuild the parameter from the controls, detect a
    ''' change, take the Cancel or OK branch, then, for a kept edit with a wider scope, confirm and
    ''' collect the checked groups and datasets. Any step that sets e.Cancel keeps the dialog open,
    ''' and the next close attempt repeats every step. Exceptions are swallowed, so the close then
    ''' goes ahead with whatever results were already set.
    ''' </summary>
    Private Sub frmDataEditParameter_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim blnCheckUpdated As Boolean
        Dim blnMademChangeChk As Boolean
        Dim msgRes, msgRes2 As DialogResult
        Dim intA As Integer
        Try
            ' If no radio button is checked, the final scope keeps its earlier value.
            If optSessionOnly.Checked Then
                UserFinalUpdatesOptionIndex = 0
            ElseIf optAllList.Checked Then
                UserFinalUpdatesOptionIndex = 1
            ElseIf optEntireProject.Checked Then
                UserFinalUpdatesOptionIndex = 2
            End If

            UserFinalUpdatedParameter.InitializeAll()

            MakeNewParameterBasedOnUserEntries(UserFinalUpdatedParameter)

            ' Evaluates to True when ParameterAsSameAs reports that the rebuilt parameter differs
            ' from the one the dialog opened with.
            blnMademChangeChk = (Not (UserFinalUpdatedParameter.ParameterAsSameAs(UserPreSelectedParameter)))

            blnCheckUpdated = blnMademChangeChk    'chanllgenge to the input

            ' With scope 1 or 2 and the box ticked, the edit counts as changed even when
            ' identical, so the confirmation and the collection steps below still run.
            If UserFinalUpdatesOptionIndex >= 1 AndAlso chkAlwaysUpdate.Checked Then
                blnCheckUpdated = True
            End If

            If blnUserCancel Then
                If blnCheckUpdated Then       'challenge to the button click
                    ' In the Cancel branch, a duplicate name closes the dialog without a prompt
                    ' and SaveUpdated keeps its earlier value.
                    If ChangeValidation() = False Then
                        'validation failed, leave without saving
                        Exit Sub
                    Else
                        ' Yes discards the edit, No keeps it as if OK had been pressed, and Cancel
                        ' keeps the dialog open for more editing.
                        msgRes = MessageBox.Show("Parameter info has been changed, do you want to leave without saving it?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        If msgRes = DialogResult.Yes Then
                            SaveUpdated = False
                        ElseIf msgRes = DialogResult.No Then
                            SaveUpdated = True
                        ElseIf msgRes = DialogResult.Cancel Then
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If                  'ends of validation failure process
                End If                            'end challenge to user privious btnclick input
            Else                                  'user access OK button
                If blnCheckUpdated Then       'challenge to the input
                    ' On OK, a duplicate name keeps the dialog open so the user can rename. An
                    ' unchanged parameter skips this block, leaving SaveUpdated as it was (False
                    ' unless the caller preset it).
                    If ChangeValidation() = False Then  'validate input parameter
                        MessageBox.Show("Parameter name should be unique in the Parameter group, the new Parameter name: " & UserFinalUpdatedParameter.ParameterName & " is already in the list, please give the selected Parameter a valid name.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        e.Cancel = True
                        Exit Sub
                    Else
                        SaveUpdated = True
                    End If
                End If                  ' ends challenge to the input
            End If

            ' Only kept edits with scope 1 or 2 reach this point. Scope 0 skips the warning and
            ' leaves the final collections untouched.
            If SaveUpdated AndAlso UserFinalUpdatesOptionIndex > 0 Then          'user wants to make the change reflect to db permanently
                msgRes2 = MessageBox.Show("Please be aware of that you choose to apply the change to multiple groups and/or current working on database, the change will be permanent. " & vbNewLine & vbNewLine & _
                                        "Click OK to confirm your action, click Cancel to withdraw. ", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OKCancel, MessageBoxIcon.Warning)
                ' Cancel here keeps the dialog open. The collections below are still rebuilt, and
                ' a later close rebuilds them again.
                If msgRes2 = DialogResult.Cancel Then
                    e.Cancel = True
                End If

                'update final group and database collection
                If chklstGroup.Enabled Then
                    ' The list is enabled only after lnkGroup has narrowed it to groups containing
                    ' the parameter. Until then this collection is not replaced.
                    m_aMetaGroupCollectionFinal.Clear()
                    For intA = 0 To chklstGroup.Items.Count - 1
                        If chklstGroup.GetItemChecked(intA) Then
                            m_aMetaGroupCollectionFinal.Add(chklstGroup.Items(intA))
                        End If
                    Next
                End If

                ' Same rule as the group list: only enabled after lnkDatabase has run its search.
                If chklstAllDatabase.Enabled Then
                    m_aMetaDatabaseCollectionFinal.Clear()
                    For intA = 0 To chklstAllDatabase.Items.Count - 1
                        If chklstAllDatabase.GetItemChecked(intA) Then
                            m_aMetaDatabaseCollectionFinal.Add(chklstAllDatabase.Items(intA))
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Case-insensitive uniqueness check. An unchanged name always passes. Example: original "Lead"
    ''' retyped as "LEAD" gives "lead" on both sides, so it returns True; "Zinc" with a sibling
    ''' named "zinc" returns False. Any exception, such as a Nothing name, returns False, which the
    ''' callers treat like a duplicate.
    ''' </summary>
    Private Function ChangeValidation() As Boolean
        Dim intC As Integer
        Dim strUserInput, strOriginal As String
        Try
            strUserInput = UserFinalUpdatedParameter.ParameterName.ToLower
            strOriginal = UserPreSelectedParameter.ParameterName.ToLower

            If strUserInput = strOriginal Then
                Return True
            Else
                'user did changed information and the name is keep the same as preselected parameter or equal to any other existing items, reject
                For intC = 0 To UserPreSelectedParameterCollection.Count - 1
                    ' Sibling items are read late-bound, so each one needs a ParameterName member.
                    If strUserInput = UserPreSelectedParameterCollection(intC).ParameterName.ToLower Then
                        Return False
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Fills the controls from the preselected properties, so those properties need to be set
    ''' before the form is shown. Nothing or empty collections are skipped, leaving the matching
    ''' control empty.
    ''' </summary>
    Private Sub frmDataEditParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intI As Integer
        Try
            blnUserCancel = False

            If UserPreSetUpdatesOptionIndex = 1 Then
                optAllList.Enabled = True
            ElseIf UserPreSetUpdatesOptionIndex = 2 Then
                optAllList.Enabled = True
                optEntireProject.Enabled = True
            End If

            If Not UserPreSelectedParameterCollection Is Nothing AndAlso UserPreSelectedParameterCollection.Count > 0 Then
                For intI = 0 To UserPreSelectedParameterCollection.Count - 1
                    ' The autocomplete entry is each item's ToString, which need not equal its
                    ' ParameterName.
                    strColl.Add(UserPreSelectedParameterCollection(intI).ToString)
                Next
                txtParameterName.AutoCompleteCustomSource = strColl
            End If

            If Not UserPreSelectedGroupCollection Is Nothing AndAlso UserPreSelectedGroupCollection.Count > 0 Then
                For intI = 0 To UserPreSelectedGroupCollection.Count - 1
                    chklstGroup.Items.Add(UserPreSelectedGroupCollection.Item(intI))
                Next
            End If

            If Not UserPreSelectedDatasetsCollection Is Nothing AndAlso UserPreSelectedDatasetsCollection.Count > 0 Then
                For intI = 0 To UserPreSelectedDatasetsCollection.Count - 1
                    chklstAllDatabase.Items.Add(UserPreSelectedDatasetsCollection.Item(intI))
                Next
            End If

            ' Besides filling the controls, this stores the original name and CAS in the text
            ' boxes' Tag, which lnkPull falls back on.
            RefreshUserInterface(UserPreSelectedParameter)
            InsertMessage("Selected Group: " & UserPreSelectedGroup.GroupListPath, False)
            InsertMessage("Selected Item: " & UserPreSelectedParameter.ParameterName, False)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds objReturnParameter in place from the controls. Closing passes the final parameter
    ''' and lnkPull passes a scratch one. Medium and Unit have no controls here, so they always come
    ''' from the preselected parameter.
    ''' </summary>
    Private Sub MakeNewParameterBasedOnUserEntries(ByRef objReturnParameter As clsParameter)
        Dim intI As Integer
        Try
            objReturnParameter.InitializeAll()
            objReturnParameter.ParameterName = txtParameterName.Text

            objReturnParameter.Medium = UserPreSelectedParameter.Medium
            objReturnParameter.Unit = UserPreSelectedParameter.Unit

            ' An empty CAS box leaves CasNum as InitializeAll set it, rather than writing an empty
            ' string.
            If Len(txtCAS.Text) > 0 Then
                objReturnParameter.CasNum = txtCAS.Text
            End If

            ' Only top-level nodes are read, each node's text becoming one alias in tree order.
            If treParameterAlias.Nodes.Count > 0 Then
                For intI = 0 To treParameterAlias.Nodes.Count - 1
                    objReturnParameter.AddAliasParameterName((treParameterAlias.Nodes(intI).Text))
                Next
            End If

            If treParameterCasAlias.Nodes.Count > 0 Then
                For intI = 0 To treParameterCasAlias.Nodes.Count - 1
                    objReturnParameter.AddAliasParameterCasNum(treParameterCasAlias.Nodes(intI).Text)
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a parameter into the controls and replaces every alias node. It mirrors
    ''' MakeNewParameterBasedOnUserEntries, except for Medium and Unit.
    ''' </summary>
    Private Sub RefreshUserInterface(ByVal objGivenParameter As clsParameter)
        Dim intT As Integer
        Try
            txtParameterName.Text = objGivenParameter.ParameterName
            ' Tag keeps the loaded name so lnkPull still has a name to search when the box is
            ' emptied.
            txtParameterName.Tag = objGivenParameter.ParameterName
            txtCAS.Text = objGivenParameter.CasNum
            txtCAS.Tag = objGivenParameter.CasNum

            treParameterAlias.Nodes.Clear()
            If objGivenParameter.AltNamesTotal > 0 Then
                For intT = 0 To objGivenParameter.AltNamesTotal - 1
                    treParameterAlias.Nodes.Add(objGivenParameter.AltNames(intT).ToString)
                Next
            End If

            treParameterCasAlias.Nodes.Clear()
            If objGivenParameter.AltCasNumsTotal > 0 Then
                For intT = 0 To objGivenParameter.AltCasNumsTotal - 1
                    treParameterCasAlias.Nodes.Add(objGivenParameter.AltCasNums(intT).ToString)
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The flag is set before Close because Closing reads it to choose between the OK and Cancel
    ''' paths.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        blnUserCancel = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        blnUserCancel = True
        Me.Close()
    End Sub

#End Region

#Region "Parameter Alias related"
    ''' <summary>
    ''' Adds a placeholder alias numbered one past the current top-level count and selects it.
    ''' Example: "Lead" with two alias nodes gives "Lead (Alias_3)". Because the number comes from
    ''' the count, numbers can repeat after a deletion. Errors are ignored.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            Dim strAlias As String
            strAlias = UserPreSelectedParameter.ParameterName & " (Alias_" & (treParameterAlias.GetNodeCount(False) + 1) & ")"
            treParameterAlias.Nodes.Add(strAlias)
            treParameterAlias.SelectedNode = treParameterAlias.Nodes.Item(treParameterAlias.GetNodeCount(False) - 1)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If treParameterAlias.SelectedNode Is Nothing Then Exit Sub
        treParameterAlias.Nodes.Remove(treParameterAlias.SelectedNode)
    End Sub

    ''' <summary>
    ''' A blank label is rejected by cancelling the edit and reopening editing on the same node. A
    ''' Nothing label means editing ended without a change, so the edit is simply closed.
    ''' </summary>
    Private Sub treParameterAlias_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treParameterAlias.AfterLabelEdit
        If Not e.Label Is Nothing Then
            If Len(e.Label) = 0 Then
                e.CancelEdit = True
                MessageBox.Show("Invalid input." & vbCr & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Node.BeginEdit()
            End If
        Else
            e.Node.EndEdit(False)
        End If
    End Sub

    Private Sub treParameterAlias_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treParameterAlias.KeyUp
        Try
            ' D, Backspace or Delete ask before removing the selected node. The IsEditing test
            ' keeps these keys from deleting a node while its label is being typed.
            If e.KeyCode = Keys.D Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
                If treParameterAlias.SelectedNode IsNot Nothing AndAlso treParameterAlias.SelectedNode.IsEditing = False Then
                    Dim msgAns As DialogResult
                    msgAns = MessageBox.Show("Do you want to delete the selected item from list?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If msgAns = DialogResult.No Then Exit Sub
                    treParameterAlias.Nodes.Remove(treParameterAlias.SelectedNode)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same numbering scheme as btnAdd_Click, but starting from the preselected CAS number.
    ''' </summary>
    Private Sub btnAddCas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCasAlias.Click
        Try
            Dim strAlias As String
            strAlias = UserPreSelectedParameter.CasNum & " (Alias_" & (treParameterCasAlias.GetNodeCount(False) + 1) & ")"
            treParameterCasAlias.Nodes.Add(strAlias)
            treParameterCasAlias.SelectedNode = treParameterCasAlias.Nodes.Item(treParameterCasAlias.GetNodeCount(False) - 1)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnDeleteCASAlias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteCASAlias.Click
        If treParameterCasAlias.SelectedNode Is Nothing Then Exit Sub
        treParameterCasAlias.Nodes.Remove(treParameterCasAlias.SelectedNode)
    End Sub

    ''' <summary>
    ''' Same blank-label rule as the name alias tree.
    ''' </summary>
    Private Sub treParameterCasAlias_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treParameterCasAlias.AfterLabelEdit
        If Not e.Label Is Nothing Then
            If Len(e.Label) = 0 Then
                e.CancelEdit = True
                MessageBox.Show("Invalid input." & vbCr & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Node.BeginEdit()
            End If
        Else
            e.Node.EndEdit(False)
        End If
    End Sub

    ''' <summary>
    ''' Same key handling and confirmation as the name alias tree.
    ''' </summary>
    Private Sub treParameterCasAlias_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treParameterCasAlias.KeyUp
        Try
            If e.KeyCode = Keys.D Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
                If treParameterCasAlias.SelectedNode IsNot Nothing AndAlso treParameterCasAlias.SelectedNode.IsEditing = False Then
                    Dim msgAns As DialogResult
                    msgAns = MessageBox.Show("Do you want to delete the selected item from list?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If msgAns = DialogResult.No Then Exit Sub
                    treParameterCasAlias.Nodes.Remove(treParameterCasAlias.SelectedNode)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Form tool - populate from library"
    ''' <summary>
    ''' Finds a library parameter and, after confirmation, loads it into the controls only; nothing
    ''' is stored until Closing rebuilds the parameter. The search first looks for an exact
    ''' case-insensitive name match. If none is found and the user agrees, it then tries
    ''' ParameterPossibleEqualsTo against a parameter built from the current entries. LinkVisited
    ''' shows whether a pull was applied or abandoned.
    ''' </summary>
    Private Sub lnkPull_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPull.LinkClicked
        Dim blnFound As Boolean = False
        Dim tmpParameterlist As New ArrayList
        Dim intI As Integer
        Dim msgAns As DialogResult
        Dim objFinalParameter As New clsParameter
        Dim strFile As String
        Dim strName As String
        Try
            'first, get the parameter library file
            strFile = GetParameterLibrary()

            'get parameter name
            If Len(txtParameterName.Text) = 0 Then
                ' An empty name box falls back to the name loaded by RefreshUserInterface.
                strName = txtParameterName.Tag.ToString
            Else
                strName = txtParameterName.Text
            End If

            'verify it is the same as the selectede group
            If UserPreSelectedGroup.GroupListPath.ToLower = strFile.ToLower Then
                ' Refused when the library path equals the group being edited's GroupListPath,
                ' compared case-insensitively.
                MessageBox.Show("The library is the same as the selected group." & vbNewLine & strFile, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            'then load parameter group from library to tmpParameterlist
            'loop through all item in it, if any one match the the current updated parameter name or any alternate names
            'else raise message box asking to search or not search

            'read parameter group
            If ReadParameterGroupAndPopulateArrayList(strFile, tmpParameterlist) = False Then Exit Sub

            'search on parameter name
            For intI = 0 To tmpParameterlist.Count - 1
                ' The first matching entry wins; later entries with the same name are ignored.
                If strName.ToLower = tmpParameterlist.Item(intI).ParameterName.ToLower Then
                    blnFound = True
                    objFinalParameter = tmpParameterlist.Item(intI)
                    Exit For
                End If
            Next

            If blnFound = False Then
                'no match, ask if search based on cas and alias
                msgAns = MessageBox.Show("No direct matching item is found in the Library." & vbNewLine & strFile & vbNewLine & vbNewLine & "Do you want to use AI searching?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If msgAns = DialogResult.No Then
                    lnkPull.LinkVisited = True
                    Exit Sub
                Else
                    'user agree on using AI to search
                    Dim objChangeNewParameter As New clsParameter
                    ' The candidate is built from the controls as they are now, so typed aliases
                    ' and CAS values take part in the search.
                    MakeNewParameterBasedOnUserEntries(objChangeNewParameter)

                    For intI = 0 To tmpParameterlist.Count - 1
                        If objChangeNewParameter.ParameterPossibleEqualsTo(tmpParameterlist.Item(intI), True) Then
                            blnFound = True
                            objFinalParameter = tmpParameterlist.Item(intI)
                            Exit For
                        End If
                    Next

                    If blnFound = False Then
                        msgAns = MessageBox.Show("Still could not find matching item in the Library." & vbNewLine & strFile, g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        lnkPull.LinkVisited = True
                        Exit Sub
                    End If
                End If
            End If

            msgAns = MessageBox.Show("That will overwrite your current parameter, do you want to proceed?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If msgAns = DialogResult.No Then
                ' Declining leaves the controls untouched and marks the link unvisited so the pull
                ' can be retried.
                lnkPull.LinkVisited = False
            Else
                RefreshUserInterface(objFinalParameter)
                InsertMessage("Parameter is replaced by " & objFinalParameter.ParameterName, False)
                lnkPull.LinkVisited = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Restores the controls to the preselected parameter, discarding typed or pulled edits, and
    ''' clears the pull link's visited state.
    ''' </summary>
    Private Sub lnkReset_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReset.LinkClicked
        Try
            RefreshUserInterface(UserPreSelectedParameter)
            InsertMessage("Parameter is reset as " & UserPreSelectedParameter.ParameterName, False)
            lnkReset.LinkVisited = True
            lnkPull.LinkVisited = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Status bar related"
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        If sbdevent.Panel Is stpMessage Then
            Dim r As New Rectangle(sbdevent.Bounds.X, _
            sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
        End If
    End Sub

    ''' <summary>
    ''' The back and next panels page through the message ring. The message and front panels open
    ''' the context menu at the click point.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        ElseIf e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        ElseIf e.StatusBarPanel Is stpEnd Then

        ElseIf e.StatusBarPanel Is stpMessage Then
            ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
        ElseIf e.StatusBarPanel Is stpFront Then
            ctxStatusBar.Show(StatusBar1, New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Joins the non-empty slots in slot order, not arrival order, so after the ring wraps, newer
    ''' messages in low slots come first. Each message is preceded by a newline. Never-used slots
    ''' are skipped because Len of Nothing is 0. Errors are ignored.
    ''' </summary>
    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Dim strAll As String
        Dim intJ As Integer
        Try
            strAll = ""

            For intJ = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(intJ)) > 0 Then
                    strAll = strAll & vbNewLine & strAllMsgs(intJ)
                End If
            Next

            Clipboard.SetDataObject(strAll)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Opens the project's current database file with the application the shell associates with it.
    ''' A missing file does nothing, and errors are ignored.
    ''' </summary>
    Private Sub cmnuOpenDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenDB.Click
        Try
            If File.Exists(MyProject.ProjectCurrentSelectedDB) = True Then
                Process.Start(MyProject.ProjectCurrentSelectedDB)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Writes a message into the ring and shows it at once, moving the shown index to it. Wrap
    ''' example: after slot 19 is written the count is 20, and 20 Mod 19 - 1 = 0, so the next
    ''' message overwrites slot 0.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > (UBound(strAllMsgs)) Then
            intAllMsgCount = intAllMsgCount Mod (UBound(strAllMsgs)) - 1
        End If

        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            ' Errors carry their running number, so the third error reads "Error (3): " followed
            ' by the text.
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    ''' <summary>
    ''' Moves one slot back, wrapping from 0 to 19. It stops at an empty slot, so until the ring
    ''' fills it cannot go back past the first message.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intNextIndex As Integer

        intNextIndex = intMsgIndex
        If intNextIndex = 0 Then
            intNextIndex = UBound(strAllMsgs)
        Else
            intNextIndex = intNextIndex - 1
        End If

        If strAllMsgs(intNextIndex) Is Nothing Or Len(strAllMsgs(intNextIndex)) = 0 Then Exit Sub

        stpMessage.Text = strAllMsgs(intNextIndex)
        intMsgIndex = intNextIndex
    End Sub

    ''' <summary>
    ''' Moves one slot forward, wrapping from 19 to 0. An empty slot stops it, so before the ring
    ''' fills it cannot pass the newest message.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intNextIndex As Integer

        intNextIndex = intMsgIndex
        If intNextIndex = UBound(strAllMsgs) Then
            intNextIndex = 0
        Else
            intNextIndex = intNextIndex + 1
        End If

        If strAllMsgs(intNextIndex) Is Nothing Or Len(strAllMsgs(intNextIndex)) = 0 Then Exit Sub
        stpMessage.Text = strAllMsgs(intNextIndex)
        intMsgIndex = intNextIndex
    End Sub
#End Region

    ''' <summary>
    ''' Searches each preselected group for the preselected parameter (not the edited one) and
    ''' rebuilds chklstGroup with only the groups where it is found, all checked. It then enables
    ''' the list so Closing will copy its checks. Because it exits when the list is empty, a second
    ''' click after a search that found nothing does nothing.
    ''' </summary>
    Private Sub lnkGroup_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkGroup.LinkClicked
        Try
            Dim intJ As Integer
            Dim strMessage As String
            Dim strPath As String
            Dim strFullMsg As String

            If UserPreSelectedGroupCollection.Count = 0 OrElse chklstGroup.Items.Count = 0 Then Exit Sub
            chklstGroup.Items.Clear()
            strPath = ""
            strFullMsg = ""
            strMessage = ""

            Me.Cursor = Cursors.WaitCursor
            For intJ = 0 To UserPreSelectedGroupCollection.Count - 1
                ' Cleared before each search so text from an earlier group does not carry over
                ' into this one's message.
                strPath = ""
                strMessage = "Searching " & UserPreSelectedParameter.ParameterName.ToString & " at group " & UserPreSelectedGroupCollection.Item(intJ).ToString
                If ParameterGroupContainsParameter(UserPreSelectedGroupCollection.Item(intJ), UserPreSelectedParameter, strPath) Then
                    InsertMessage(strPath, False)
                    If Len(strFullMsg) = 0 Then
                        strFullMsg = strMessage & vbNewLine & strPath
                    Else
                        strFullMsg = strFullMsg & vbNewLine & vbNewLine & strMessage & vbNewLine & strPath
                    End If

                    chklstGroup.Items.Add(UserPreSelectedGroupCollection.Item(intJ), True)
                End If
            Next

            If Len(strFullMsg) > 0 Then
                MsgBox(strFullMsg)
            End If

            chklstGroup.Enabled = True
            lnkGroup.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Same search as lnkGroup but over datasets. Each search runs with the global connection path
    ''' pointed at that dataset.
    ''' </summary>
    Private Sub lnkDatabase_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkDatabase.LinkClicked
        ' The flag lets Finally restore the global path only after it has been captured. The early
        ' Exit Sub runs before the capture, so it leaves the global untouched.
        Dim strSavedConnPath As String = Nothing
        Dim blnConnPathSaved As Boolean = False
        Try
            Dim intJ As Integer
            Dim strMessage As String
            Dim strPath As String
            Dim strFullMsg As String

            If UserPreSelectedDatasetsCollection.Count = 0 OrElse chklstAllDatabase.Items.Count = 0 Then Exit Sub
            strSavedConnPath = g_objConnString.ConnectionFilePath
            blnConnPathSaved = True
            chklstAllDatabase.Items.Clear()
            strPath = ""
            strFullMsg = ""
            strMessage = ""

            Me.Cursor = Cursors.WaitCursor
            For intJ = 0 To UserPreSelectedDatasetsCollection.Count - 1
                ' The global connection path must point at each dataset before
                ' DatasetContainsParameter runs. It is put back once the search ends.
                g_objConnString.ConnectionFilePath = UserPreSelectedDatasetsCollection.Item(intJ).DatasetPath
                strPath = ""
                strMessage = "Searching " & UserPreSelectedParameter.ParameterName.ToString & " at dataset " & UserPreSelectedDatasetsCollection.Item(intJ).DatasetName.ToString
                If DatasetContainsParameter(UserPreSelectedDatasetsCollection.Item(intJ).DatasetName.ToString, UserPreSelectedParameter, strPath) Then
                    InsertMessage(strPath, False)
                    If Len(strFullMsg) = 0 Then
                        strFullMsg = strMessage & vbNewLine & strPath
                    Else
                        strFullMsg = strFullMsg & vbNewLine & vbNewLine & strMessage & vbNewLine & strPath
                    End If

                    ' Only the project's current database, matched by path case-insensitively, is
                    ' pre-checked. Other datasets that contain the parameter are listed unchecked.
                    If UserPreSelectedDatasetsCollection.Item(intJ).DatasetPath.ToLower = MyProject.ProjectCurrentSelectedDB.ToLower Then
                        chklstAllDatabase.Items.Add(UserPreSelectedDatasetsCollection.Item(intJ), True)
                    Else
                        chklstAllDatabase.Items.Add(UserPreSelectedDatasetsCollection.Item(intJ), False)
                    End If

                End If
            Next

            If Len(strFullMsg) > 0 Then
                MsgBox(strFullMsg)
            End If

            chklstAllDatabase.Enabled = True
            lnkDatabase.LinkVisited = True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If blnConnPathSaved Then
                g_objConnString.ConnectionFilePath = strSavedConnPath
            End If
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
End Namespace
