' Edits one parameter of the working list on the group editor form. Selecting an item in
' lstWorkingOn first writes back any pending edit of the previously selected item through
' ReflectSingleItemChange, then loads the new item's name, CAS number and alias trees into locked
' controls. Selecting in lstSource fills the second tab's controls, whose names end in V. The Edit
' menu item unlocks the controls through TurnAllOn. Keystrokes, alias additions, deletions and
' label edits set WorkingOnItemChangedByUserInput, and ReflectSingleItemChange copies the controls
' back into aParameterWorkingOn only when that flag is set.
Namespace EPIPHINY
Partial Public Class frmGroupEditorParameter
    Inherits System.Windows.Forms.Form

#Region "Declares"

#End Region

#Region "ParameterWorkingOn"
    Private Sub lstWorkingOn_SelectedIndexChanged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles lstWorkingOn.SelectedIndexChanged
        Try
            ' Selection changes are ignored entirely while blnStartSyn is False.
            If Not blnStartSyn Then Exit Sub

            If lstWorkingOn.SelectedIndex = -1 Then
                TurnAllOff()
                Exit Sub
            End If
            If lstWorkingOn.Items.Count = 0 Then
                TurnAllOff()
                Exit Sub
            End If
            TabControl1.SelectedIndex = 0

            ' This must run before SelectedItemIndex is overwritten below, because
            ' ReflectSingleItemChange uses SelectedItemIndex to find the item that was being
            ' edited, not the newly selected one.
            If WorkingOnItemDuringEditing = True Then
                ReflectSingleItemChange()
            End If
            SelectedItemIndex = Me.lstWorkingOn.SelectedIndex

            ' Clears the fields and leaves the new item in the locked, read-only state until Edit
            ' is chosen from the menu.
            TurnAllOff()

            Dim intNoAlt As Integer

            If lstWorkingOn.SelectedItem.AltNamesTotal > 0 Then
                For intNoAlt = 0 To lstWorkingOn.SelectedItem.AltNamesTotal - 1
                    treItemAlias.Nodes.Add(lstWorkingOn.SelectedItem.AltNames(intNoAlt).ToString)
                Next
            End If

            ' The CAS number is shown only when it is non-empty and not "N/A" in any letter case;
            ' otherwise txtCAS keeps the empty text set by TurnAllOff.
            If Not (Len(lstWorkingOn.SelectedItem.CasNum.ToString) = 0) And Not lstWorkingOn.SelectedItem.CasNum.ToString.ToUpper = "N/A".ToUpper Then
                Me.txtCAS.Text = lstWorkingOn.SelectedItem.CasNum.ToString
            End If
            If lstWorkingOn.SelectedItem.AltCasNumsTotal > 0 Then
                For intNoAlt = 0 To lstWorkingOn.SelectedItem.AltCasNumsTotal - 1
                    treAliasCAS.Nodes.Add(lstWorkingOn.SelectedItem.AltCasNums(intNoAlt).ToString)
                Next
            End If
            Me.txtNewName.Text = lstWorkingOn.SelectedItem.ParameterName.ToString
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "ParameterSource"
    Private Sub lstSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSource.SelectedIndexChanged
        Try
            ' TurnAllOff does not touch the V controls, so they are cleared explicitly below
            ' before the selected source item is loaded.
            If lstSource.SelectedIndex = -1 Then Exit Sub
            If lstSource.Items.Count = 0 Then Exit Sub
            If Not blnStartSyn Then Exit Sub

            TabControl1.SelectedIndex = 1
            treItemAliasV.Nodes.Clear()
            treAliasCASV.Nodes.Clear()
            txtCASV.Text = ""

            Me.txtNewNameV.Text = lstSource.SelectedItem.ParameterName.ToString
            Dim intNoAlt As Integer
            If lstSource.SelectedItem.AltNamesTotal > 0 Then
                For intNoAlt = 0 To lstSource.SelectedItem.AltNamesTotal - 1
                    treItemAliasV.Nodes.Add(lstSource.SelectedItem.AltNames(intNoAlt).ToString)
                Next
            End If
            If Not (Len(lstSource.SelectedItem.CasNum.ToString) = 0) And Not lstSource.SelectedItem.CasNum.ToString.ToUpper = "N/A".ToUpper Then
                Me.txtCASV.Text = lstSource.SelectedItem.CasNum.ToString
            End If
            If lstSource.SelectedItem.AltCasNumsTotal > 0 Then
                For intNoAlt = 0 To lstSource.SelectedItem.AltCasNumsTotal - 1
                    treAliasCASV.Nodes.Add(lstSource.SelectedItem.AltCasNums(intNoAlt).ToString)
                Next
            End If
        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Mouse Bindings"
    Private Sub lstWorkingOn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstWorkingOn.KeyDown
        Try
            ' Delete and Backspace both remove the selected item. With Ctrl+C the key press is
            ' suppressed before copying, so the list box does not also handle the keystroke. Any
            ' exception from either action is silently discarded.
            If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
                DeleteFromWorkingOnList()
            ElseIf e.Control And e.KeyCode = Keys.C Then
                e.SuppressKeyPress = True
                CopyToClipboard_P()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both list boxes through the late-bound sender. A right click selects the item
    ''' under the pointer, which raises SelectedIndexChanged and loads that item before the context
    ''' menu acts on it. When the click falls below the last item, IndexFromPoint yields -1 and the
    ''' last item is chosen instead; for example, with 3 items, index 2 is selected.
    ''' </summary>
    Private Sub listBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstWorkingOn.MouseDown, lstSource.MouseDown
        Try
            sender.Focus()
            If e.Button = MouseButtons.Right Then
                sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
                If sender.SelectedIndex = -1 Then
                    If sender.Items.Count > 0 Then
                        sender.SelectedIndex = sender.Items.Count - 1
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "ParameterControls"
    ''' <summary>
    ''' Switches to the first tab and marks the item as being edited. Remove, Up, Down and Sort are
    ''' disabled, so the list order that SelectedItemIndex refers to cannot change until the edit is
    ''' written back.
    ''' </summary>
    Private Sub TurnAllOn()
        If TabControl1.SelectedIndex <> 0 Then
            TabControl1.SelectedIndex = 0
        End If
        WorkingOnItemDuringEditing = True
        txtNewName.ReadOnly = False
        txtCAS.ReadOnly = False
        treAliasCAS.Enabled = True
        btnAddAlias.Enabled = True
        treItemAlias.Enabled = True
        btnAddAliasCas.Enabled = True
        btnRemove.Enabled = False
        btnUp.Enabled = False
        btnDown.Enabled = False
        btnSort.Enabled = False
    End Sub
    Private Sub TurnAllOff()
        WorkingOnItemDuringEditing = False
        treItemAlias.Nodes.Clear()
        treAliasCAS.Nodes.Clear()
        txtCAS.Text = ""
        txtNewName.Text = ""
        txtNewName.ReadOnly = True
        txtCAS.ReadOnly = True
        treAliasCAS.Enabled = False
        btnAddAlias.Enabled = False
        treItemAlias.Enabled = False
        btnAddAliasCas.Enabled = False
        btnRemove.Enabled = True
        btnUp.Enabled = True
        btnDown.Enabled = True
        btnSort.Enabled = True
    End Sub
    ''' <summary>
    ''' Exits without saving unless the user changed something, an index is remembered and the
    ''' working array is not empty. The list index is mapped to the array position through
    ''' SearchInArrayListIndex. Name and CAS are then overwritten, and both alias lists are rebuilt
    ''' from scratch in tree order.
    ''' </summary>
    Private Sub ReflectSingleItemChange()
        Try
            If WorkingOnItemChangedByUserInput = False Then Exit Sub
            If SelectedItemIndex = -1 Then Exit Sub
            If aParameterWorkingOn.Count = 0 Then Exit Sub

            Dim intLoop1 As Integer = SearchInArrayListIndex(SelectedItemIndex)
            aParameterWorkingOn(intLoop1).ParameterName = txtNewName.Text
            ' The raw text is stored, so an edited item whose CAS was "N/A", and was therefore
            ' shown as blank, is saved with an empty CAS.
            aParameterWorkingOn(intLoop1).CasNum = txtCAS.Text
            aParameterWorkingOn(intLoop1).ClearParameterAlias()
            aParameterWorkingOn(intLoop1).ClearParameterCasAlias()

            Dim intLoop2 As Integer

            ' GetNodeCount(False) counts only top-level nodes, and comparing it with Nothing
            ' compares it with 0, so an empty tree skips the loop. With 2 nodes,
            ' AddAliasParameterName is called for nodes 0 and 1.
            If treItemAlias.GetNodeCount(False) <> Nothing Then
                For intLoop2 = 0 To treItemAlias.GetNodeCount(False) - 1
                    aParameterWorkingOn(intLoop1).AddAliasParameterName(treItemAlias.Nodes(intLoop2).Text)
                Next
            End If
            If treAliasCAS.GetNodeCount(False) <> Nothing Then
                For intLoop2 = 0 To treAliasCAS.GetNodeCount(False) - 1
                    aParameterWorkingOn(intLoop1).AddAliasParameterCasNum(treAliasCAS.Nodes(intLoop2).Text)
                Next
            End If
            ' Leaves editing mode and notifies the group-level handler, then flags the whole group
            ' as modified.
            WorkingOnItemDuringEditing = False
            WhenWorkingOnGroupChanged()
            WorkingOnGroupHasBeenChanged = True

        Catch ex As System.Exception
            MessageBox.Show(Err.Description, "Error: " + Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Any key pressed while editing, including navigation keys, counts as a change.
    ''' </summary>
    Private Sub txtNewName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewName.KeyDown
        If WorkingOnItemDuringEditing Then
            WorkingOnItemChangedByUserInput = True
        End If
    End Sub
    Private Sub txtCAS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCAS.KeyDown
        If WorkingOnItemDuringEditing Then
            WorkingOnItemChangedByUserInput = True
        End If
    End Sub
    Private Sub btnAddAlias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAlias.Click
        ' The placeholder is numbered from the current top-level count; with 2 aliases present,
        ' the new node is "Alias name (No.3)". It is selected but not put into label-edit mode.
        Dim txtAlias As String = "Alias name (No." & CStr(treItemAlias.GetNodeCount(False) + 1) & ")"
        treItemAlias.Nodes.Add(txtAlias)
        treItemAlias.SelectedNode = treItemAlias.Nodes(treItemAlias.GetNodeCount(False) - 1)
        WorkingOnItemChangedByUserInput = True
    End Sub
    Private Sub btnAddAliasCas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAliasCas.Click
        ' Same numbering as the name aliases; with no CAS aliases present, the new node reads
        ' "Alias CAS (No.1)".
        Dim txtAlias As String = "Alias CAS (No." & CStr(treAliasCAS.GetNodeCount(False) + 1) & ")"
        treAliasCAS.Nodes.Add(txtAlias)
        treAliasCAS.SelectedNode = treAliasCAS.Nodes(treAliasCAS.GetNodeCount(False) - 1)
        WorkingOnItemChangedByUserInput = True
    End Sub
    Private Sub treItemAlias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treItemAlias.KeyDown
        ' Only the Delete key acts here, and only when a node is selected in a non-empty tree.
        If treItemAlias.SelectedNode Is Nothing Or treItemAlias.GetNodeCount(False) = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            treItemAlias.SelectedNode.Remove()
            WorkingOnItemChangedByUserInput = True
        End If

    End Sub
    Private Sub treAliasCAS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treAliasCAS.KeyDown
        If treAliasCAS.SelectedNode Is Nothing Or treAliasCAS.GetNodeCount(False) = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            treAliasCAS.SelectedNode.Remove()
            WorkingOnItemChangedByUserInput = True
        End If

    End Sub

    ''' <summary>
    ''' A Nothing label means the text was left unchanged, so editing simply ends. An empty label
    ''' cancels the edit, warns, and reopens editing on the same node, so the user cannot commit a
    ''' blank alias.
    ''' </summary>
    Private Sub treItemAlias_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treItemAlias.AfterLabelEdit
        If Not e.Label Is Nothing Then
            If Len(e.Label) = 0 Then
                e.CancelEdit = True
                MessageBox.Show("Invalid name." & ChrW(13) & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Node.BeginEdit()
            Else
                WorkingOnItemChangedByUserInput = True
            End If

        Else
            e.Node.EndEdit(False)
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the name-alias handler; a non-empty new label marks the item as changed.
    ''' </summary>
    Private Sub treAliasCAS_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treAliasCAS.AfterLabelEdit
        If Not e.Label Is Nothing Then
            If Len(e.Label) = 0 Then
                e.CancelEdit = True
                MessageBox.Show("Invalid name." & ChrW(13) + ChrW(10) & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Node.BeginEdit()
            Else
                WorkingOnItemChangedByUserInput = True
            End If

        Else
            e.Node.EndEdit(False)
        End If
    End Sub
#End Region

#Region "Right-click menu"
    ''' <summary>
    ''' Editing requires a selected item in a non-empty working list; the fields were already loaded
    ''' by the selection handler.
    ''' </summary>
    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
        If lstWorkingOn.Items.Count = 0 Then Exit Sub
        TurnAllOn()
    End Sub
    Private Sub cmnuInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuInsert.Click
        AddParameterAsNew()
    End Sub
    Private Sub cmnuFindMatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFindMatch.Click
        AiSearch()
    End Sub
#End Region

End Class
End Namespace
