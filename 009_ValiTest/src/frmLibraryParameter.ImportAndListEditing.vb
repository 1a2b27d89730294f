' Loads a parameter library from an Access database into the source list, and lets the user view
' source items and edit items in the working list. OpenFromAccessTable fills the shared
' aParameterSource collection and lstSource. Selecting a working item fills the edit panel
' read-only, and TurnAllOn then unlocks it. The flags WorkingOnItemDuringEditing and
' WorkingOnItemChangedByUserInput track whether the panel holds pending edits. Those edits are
' written back to aParameterWorkingOn by ReflectSingleItemChange when another item is selected.
' Option Compare Text makes every string "=" in this file case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On 

Imports System.Data.OleDb
Imports EltaTix

Partial Public Class frmLibraryParameter
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after aParameterSource and lstSource have been rebuilt. An empty
    ''' tblParameter returns False before anything is cleared, so the previous list stays on screen.
    ''' Any exception is reported and also returns False. The path is written into the shared
    ''' g_objDbConnString, so later users of that object see the new database.
    ''' </summary>
    Private Function OpenFromAccessTable(ByVal strGivenDBpath As String) As Boolean

        g_objDbConnString.ConnectionFilePath = strGivenDBpath
        Dim strConnection As String = g_objDbConnString.ConnectionString
        Dim objOleDbConnection1 As New OleDbConnection(strConnection)
        Dim Cmd1 As New OleDb.OleDbCommandBuilder()
        Dim Cmd2 As New OleDb.OleDbCommandBuilder()
        Dim Adp1 As New System.Data.OleDb.OleDbDataAdapter()
        Dim Adp2 As New System.Data.OleDb.OleDbDataAdapter()
        Dim dSet1 As New System.Data.DataSet()
        Dim dSet2 As New System.Data.DataSet()
        Dim strParameterCmd As String
        Dim strAliasCmd As String
        Dim aRow1 As DataRow
        Dim aRow2 As DataRow


        Try
            strParameterCmd = "SELECT * FROM tblParameter ORDER BY tblParameter.ParameterName"
            strAliasCmd = "SELECT * FROM tblAlias Where (tblAlias.AliasType = 'Parameter' OR tblAlias.AliasType = 'CasNum') " & _
                           "ORDER BY tblAlias.StandardName, " & _
                           "tblAlias.OtherName "


            ' Both adapters share one connection. Fill opens and closes it on its own when it is
            ' closed, so no explicit Open or Close is made here.
            Adp1.SelectCommand = New System.Data.OleDb.OleDbCommand(strParameterCmd, objOleDbConnection1)
            Adp2.SelectCommand = New System.Data.OleDb.OleDbCommand(strAliasCmd, objOleDbConnection1)

            Cmd1 = New System.Data.OleDb.OleDbCommandBuilder(Adp1)
            Cmd2 = New System.Data.OleDb.OleDbCommandBuilder(Adp2)

            dSet1.Clear()
            dSet2.Clear()

            Adp1.Fill(dSet1, "Parameter")
            Adp2.Fill(dSet2, "ParameterAlias")


            If dSet1.Tables("Parameter").Rows.Count = 0 Then
                MessageBox.Show("Could not read needed Library item from Access table as the table is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            aParameterSource.Clear()
            lstSource.Items.Clear()

            Dim aParameterToReceive As clsParameter
            Dim indx As Integer
            For indx = 0 To dSet1.Tables("Parameter").Rows.Count - 1

                aRow1 = dSet1.Tables("Parameter").Rows(indx)

                ' Rows with a null ParameterName are skipped entirely. A null CasNum leaves the
                ' new object's CasNum as clsParameter sets it.
                If aRow1("ParameterName") Is System.DBNull.Value Then
                Else
                    aParameterToReceive = New clsParameter()
                    aParameterToReceive.ParameterName = CStr(aRow1("ParameterName"))    'Parameter Name
                    If aRow1("CasNum") Is System.DBNull.Value Then 'CAS Number
                    Else
                        aParameterToReceive.CasNum = CStr(aRow1("CasNum"))
                    End If

                    aParameterSource.Add(aParameterToReceive) 'the parameter detail is stored in arraylist aParameterSource
                End If
            Next
            ' An empty alias table is not an error; the parameters are simply listed with no
            ' aliases.
            If dSet2.Tables("ParameterAlias").Rows.Count = 0 Then

            Else

                Dim strParameterNameActual, strParameterNameAlias As String
                Dim indx2 As Integer

                ' The name-alias search resumes at indx2, the index of the last match, rather than
                ' at 0. This relies on both queries being sorted by name. For example, if two
                ' alias rows for one standard name both match the parameter at index 5, the next
                ' standard name is searched from index 5 onward. A standard name with no matching
                ' parameter leaves indx2 unchanged, and its alias is dropped.
                indx2 = 0
                For indx = 0 To dSet2.Tables("ParameterAlias").Rows.Count - 1
                    aRow2 = dSet2.Tables("ParameterAlias").Rows(indx)
                    If aRow2("AliasType").ToString.ToUpper = "Parameter".ToUpper Then 'Add a string which the user defined in a Alias Source
                        strParameterNameActual = CStr(aRow2("StandardName"))
                        strParameterNameAlias = CStr(aRow2("OtherName"))

                        For indx3 As Integer = indx2 To aParameterSource.Count - 1
                            If strParameterNameActual.ToUpper = aParameterSource(indx3).ParameterName.ToString.ToUpper Then
                                indx2 = indx3
                                aParameterSource(indx3).AddAliasParameterName(strParameterNameAlias)
                                Exit For
                            End If
                        Next
                    End If
                Next indx


                ' CAS aliases are scanned from index 0 each time, because the parameters are
                ' ordered by name, not by CAS number. Only the first parameter whose CasNum
                ' matches receives the alias.
                indx2 = 0
                For indx = 0 To dSet2.Tables("ParameterAlias").Rows.Count - 1
                    aRow2 = dSet2.Tables("ParameterAlias").Rows(indx)
                    If aRow2("AliasType").ToString.ToUpper = "CasNum".ToUpper Then 'Add a CAS string which the user defined in a Alias Source

                        strParameterNameActual = CStr(aRow2("StandardName"))
                        strParameterNameAlias = CStr(aRow2("OtherName"))

                        For indx3 As Integer = 0 To aParameterSource.Count - 1
                            If strParameterNameActual.ToUpper = aParameterSource(indx3).CasNum.ToString.ToUpper Then
                                indx2 = indx3
                                aParameterSource(indx3).AddAliasParameterCasNum(strParameterNameAlias)
                                Exit For
                            End If
                        Next
                    End If

                Next indx

            End If

            ' The clsParameter objects themselves are added to the list. The selection handlers
            ' then read their members through late binding, which Option Strict Off allows.
            For indx = 0 To aParameterSource.Count - 1
                lstSource.Items.Add(aParameterSource(indx))
            Next

            InsertMessage("Total Validation items: " & lstSource.Items.Count, False)
            Return True
        Catch ex As Exception
            ' Err.Description and Err.Number carry the caught exception's details into the
            ' message.
            MessageBox.Show("Could not import library from Access table" & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

 

    ''' <summary>
    ''' Does nothing until blnStartSyn is set, so list filling during setup does not drive the
    ''' panel. A real selection first commits any pending edits of the previous item. It then clears
    ''' the panel and refills it read-only from the new item.
    ''' </summary>
    Private Sub lstWorkingOn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWorkingOn.SelectedIndexChanged

        Dim indx2 As Integer

        Try
            If Not blnStartSyn Then
                Exit Sub
            End If

            If lstWorkingOn.SelectedIndex = -1 Then
                TurnAllOff()
                Exit Sub
            Else
                If lstWorkingOn.Items.Count = 0 Then
                    TurnAllOff()
                    Exit Sub
                End If
                'When the selected index is changed automatically from -1 to 0 by VB when the index is given, VB might need to search -1 first
                'but this function is triggered multiple times at the same time. So when the selected index is searched ad -1, there is no item to work on
                'due to the time difference. It causes the error then.
            End If
            TabControl1.SelectedIndex = 0

            ' This must run before SelectedItemIndex is updated. ReflectSingleItemChange writes
            ' the panel back using SelectedItemIndex, which still names the item that was being
            ' edited.
            If WorkingOnItemDuringEditing Then
                ReflectSingleItemChange()
            End If
            SelectedItemIndex = lstWorkingOn.SelectedIndex

            ' TurnAllOff empties both alias trees and the text boxes, so the loops below start
            ' from a blank panel.
            TurnAllOff()

            If lstWorkingOn.SelectedItem.AltNamesTotal > 0 Then
                For indx2 = 0 To lstWorkingOn.SelectedItem.AltNamesTotal - 1
                    treItemAlias.Nodes.Add(lstWorkingOn.SelectedItem.AltNames(indx2).ToString)
                Next indx2
            End If

            ' The CAS box is filled only when CasNum is non-empty and not "N/A". Otherwise it
            ' stays blank after TurnAllOff.
            If Not Len(lstWorkingOn.SelectedItem.CasNum.ToString) = 0 And Not lstWorkingOn.SelectedItem.CasNum.ToString.ToUpper = "N/A".ToUpper Then
                txtCAS.Text = lstWorkingOn.SelectedItem.CasNum.ToString
            End If

            If lstWorkingOn.SelectedItem.AltCasNumsTotal > 0 Then
                For indx2 = 0 To lstWorkingOn.SelectedItem.AltCasNumsTotal - 1
                    treAliasCAS.Nodes.Add(lstWorkingOn.SelectedItem.AltCasNums(indx2).ToString)
                Next indx2
            End If

            txtNewName.Text = lstWorkingOn.SelectedItem.ParameterName.ToString

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Shows the selected library item on the second tab in separate controls. It does not touch
    ''' the working list's edit state.
    ''' </summary>
    Private Sub lstSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSource.SelectedIndexChanged

        Dim indx2 As Integer

        Try
            If lstSource.SelectedIndex = -1 OrElse lstSource.Items.Count = 0 Or blnStartSyn = False Then
                Exit Sub
            End If

            TabControl1.SelectedIndex = 1

            treItemAliasV.Nodes.Clear()
            treAliasCASV.Nodes.Clear()
            txtNewNameV.Text = lstSource.SelectedItem.ParameterName.ToString

            If lstSource.SelectedItem.AltNamesTotal > 0 Then
                For indx2 = 0 To lstSource.SelectedItem.AltNamesTotal - 1
                    treItemAliasV.Nodes.Add(lstSource.SelectedItem.AltNames(indx2).ToString)
                Next indx2

            End If

            If Not Len(lstSource.SelectedItem.CasNum.ToString) = 0 And Not lstSource.SelectedItem.CasNum.ToString.ToUpper = "N/A".ToUpper Then
                txtCASV.Text = lstSource.SelectedItem.CasNum.ToString
            End If


            If lstSource.SelectedItem.AltCasNumsTotal > 0 Then
                For indx2 = 0 To lstSource.SelectedItem.AltCasNumsTotal - 1
                    treAliasCASV.Nodes.Add(lstSource.SelectedItem.AltCasNums(indx2).ToString)
                Next indx2
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Both Delete and Backspace remove the selected working item through DeleteFromWorkingOnList.
    ''' </summary>
    Private Sub lstWorkingOn_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstWorkingOn.KeyDown

        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            DeleteFromWorkingOnList()
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both lists through the late-bound sender. It selects the item under the
    ''' cursor. A click below the last item, where IndexFromPoint gives -1, selects the last item
    ''' instead. Setting SelectedIndex raises the matching SelectedIndexChanged handler. Errors are
    ''' ignored.
    ''' </summary>
    Private Sub listBox_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstWorkingOn.MouseDown, lstSource.MouseDown
        Try
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New System.Drawing.Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Puts the panel into edit mode on the first tab. Setting WorkingOnItemDuringEditing lets the
    ''' key handlers mark user changes.
    ''' </summary>
    Private Sub TurnAllOn()
        If TabControl1.SelectedIndex = 0 Then
        Else
            TabControl1.SelectedIndex = 0
        End If
        WorkingOnItemDuringEditing = True
        txtNewName.ReadOnly = False
        txtCAS.ReadOnly = False
        treAliasCAS.Enabled = True
        btnAddAlias.Enabled = True
        treItemAlias.Enabled = True
        btnAddAliasCas.Enabled = True
    End Sub

    ''' <summary>
    ''' Leaves editing and blanks the panel. WorkingOnItemChangedByUserInput is not reset here.
    ''' </summary>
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
    End Sub

    ''' <summary>
    ''' Writes the edit panel back into the working item only when the user changed something and an
    ''' item is selected. Name and CAS are overwritten. Both alias lists are cleared and rebuilt
    ''' from the trees' top-level nodes, so the trees replace the stored aliases instead of adding
    ''' to them.
    ''' </summary>
    Private Sub ReflectSingleItemChange()

        Dim indx As Integer, indx2 As Integer
        Dim aTreeNode As System.Windows.Forms.TreeNode
        Try
            If WorkingOnItemChangedByUserInput = False Then Exit Sub
            If SelectedItemIndex = -1 Then Exit Sub
            If aParameterWorkingOn.Count = 0 Then Exit Sub

            ' The list position is converted by SearchInArrayListIndex, and its result addresses
            ' aParameterWorkingOn.
            indx = SearchInArrayListIndex(SelectedItemIndex)

            aParameterWorkingOn(indx).ParameterName = txtNewName.Text
            aParameterWorkingOn(indx).CasNum = txtCAS.Text

            aParameterWorkingOn(indx).ClearParameterAlias()
            aParameterWorkingOn(indx).ClearParameterCasAlias()

            If treItemAlias.GetNodeCount(False) = 0 Then
            Else
                For indx2 = 0 To treItemAlias.GetNodeCount(False) - 1
                    aTreeNode = treItemAlias.Nodes(indx2)
                    aParameterWorkingOn(indx).AddAliasParameterName(aTreeNode.Text)
                Next
            End If

            If treAliasCAS.GetNodeCount(False) = 0 Then
            Else
                For indx2 = 0 To treAliasCAS.GetNodeCount(False) - 1
                    aTreeNode = treAliasCAS.Nodes(indx2)
                    aParameterWorkingOn(indx).AddAliasParameterCasNum(aTreeNode.Text)
                Next

            End If

            ' Editing ends for this item. The group is then refreshed through
            ' WhenWorkingOnGroupChanged and flagged as changed.
            WorkingOnItemDuringEditing = False
            WhenWorkingOnGroupChanged()
            WorkingOnGroupHasBeenChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Editing is enabled only when an item is selected in a non-empty list.
    ''' </summary>
    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        If Not lstWorkingOn.SelectedIndex = -1 Then
            If lstWorkingOn.Items.Count = 0 Then
                Exit Sub
            End If
            TurnAllOn()
        End If

    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click

        DeleteFromWorkingOnList()

    End Sub

    ''' <summary>
    ''' Any key press counts as a change, but only while editing is on.
    ''' </summary>
    Private Sub txtNewName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewName.KeyDown
        If WorkingOnItemDuringEditing Then
            WorkingOnItemChangedByUserInput = True
        End If
    End Sub

    Private Sub txtCAS_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCAS.KeyDown
        If WorkingOnItemDuringEditing Then
            WorkingOnItemChangedByUserInput = True
        End If
    End Sub

    ''' <summary>
    ''' Adds a numbered placeholder alias and selects it. With two nodes present it adds "Alias name
    ''' (No.3)". The number comes from the node count, so it can repeat after a node is deleted.
    ''' </summary>
    Private Sub btnAddAlias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAlias.Click

        Dim strNodeName As String

        strNodeName = "Alias name (No." & treItemAlias.GetNodeCount(False) + 1 & ")"
        treItemAlias.Nodes.Add(strNodeName)
        treItemAlias.SelectedNode = treItemAlias.Nodes(treItemAlias.GetNodeCount(False) - 1)
        WorkingOnItemChangedByUserInput = True

    End Sub

    Private Sub btnAddAliasCas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAliasCas.Click
        Dim strNodeName As String


        strNodeName = "Alias CAS (No." & treAliasCAS.GetNodeCount(False) + 1 & ")"
        treAliasCAS.Nodes.Add(strNodeName)
        treAliasCAS.SelectedNode = treAliasCAS.Nodes(treAliasCAS.GetNodeCount(False) - 1)
        WorkingOnItemChangedByUserInput = True
    End Sub


    ''' <summary>
    ''' Delete removes only the selected top-level alias node and marks the item as changed.
    ''' </summary>
    Private Sub treItemAlias_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treItemAlias.KeyDown
        If treItemAlias.SelectedNode Is Nothing Or treItemAlias.GetNodeCount(False) = 0 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Delete Then
            treItemAlias.SelectedNode.Remove()
            WorkingOnItemChangedByUserInput = True
        End If
    End Sub

    Private Sub treAliasCAS_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treAliasCAS.KeyDown
        If treAliasCAS.SelectedNode Is Nothing Or treAliasCAS.GetNodeCount(False) = 0 Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Delete Then
            treAliasCAS.SelectedNode.Remove()
            WorkingOnItemChangedByUserInput = True
        End If
    End Sub

    ''' <summary>
    ''' A Nothing label means the edit ended without a new text, and nothing changes. A blank label
    ''' is rejected and the node goes back into edit mode. Any other label marks the item as being
    ''' edited and changed.
    ''' </summary>
    Private Sub treItemAlias_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treItemAlias.AfterLabelEdit


        If e.Label Is Nothing Then
            e.Node.EndEdit(False)
            Exit Sub
        End If

        If Len(e.Label) = 0 Then
            e.CancelEdit = True
            MessageBox.Show("Invalid name." & Chr(13) & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Node.BeginEdit()
            Exit Sub

        Else
            WorkingOnItemDuringEditing = True
            WorkingOnItemChangedByUserInput = True
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Same checks as the alias-name tree. An accepted CAS label sets only
    ''' WorkingOnItemDuringEditing, not WorkingOnItemChangedByUserInput.
    ''' </summary>
    Private Sub treAliasCAS_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treAliasCAS.AfterLabelEdit

        If e.Label Is Nothing Then
            e.Node.EndEdit(False)
            Exit Sub
        End If

        If Len(e.Label) = 0 Then
            e.CancelEdit = True
            MessageBox.Show("Invalid name." & vbCrLf & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            e.Node.BeginEdit()
            Exit Sub
        Else
            WorkingOnItemDuringEditing = True
            Exit Sub
        End If

    End Sub

    Private Sub btnCopyFromOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyFromOthers.Click

        CopyFromOtherSources()
    End Sub

    ''' <summary>
    ''' The three selection buttons each pass their own code to SelectionAction: 0 here, 1 for none
    ''' and 2 for inverse.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        SelectionAction(0)
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        SelectionAction(1)
    End Sub

    Private Sub btnSelectInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click

        SelectionAction(2)

    End Sub

End Class
