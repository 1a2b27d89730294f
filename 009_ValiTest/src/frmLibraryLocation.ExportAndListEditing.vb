' Exports the working location list into a copy of an Access template, and keeps the editing
' panel, the two list boxes and the alias tree in step while the user edits, reorders and selects
' locations. Choosing an item in lstWorkingOn first writes any pending panel edits back to the
' previously selected item through ReflectSingleItemChange, then clears the panel with TurnAllOff
' and reloads it read-only. The panel becomes editable only through the Edit menu (TurnAllOn), and
' the key and alias handlers mark an item as changed only while that editing flag is on.
' aLocationWorkingOn is kept in the same order as lstWorkingOn: the move and sort handlers apply
' every reordering to both.
Option Compare Text
Option Strict Off
Option Explicit On

Imports EltaTix

Partial Public Class frmLibraryLocation
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Each location becomes one tblLocation row, and each of its alternative names becomes one
	''' tblAlias row. For example, a location "Gate A" with two alternative names produces one
	''' Location row with AltNamesTotal 2 and two LocationAlias rows, each with StandardName "Gate
	''' A" and AliasType "Location". Nothing is written until both Update calls at the end, so an
	''' exception partway through the loop leaves the copied template without the new rows.
	''' </summary>
	Private Sub ExportToAccessTable()
		'Purpose: Save the ML to template Library.mdb.
		
		Dim strTemplatePath, strSavePath As String
		Dim dlgDownload As EltaTix.frmDownload
		Dim dlgDownItem As EltaTix.clsDownloadItem
		Dim adap1stData, adapSecData As OleDb.OleDbDataAdapter
		Dim cmd1Builder, cmdSecBuilder As OleDb.OleDbCommandBuilder
		Dim conn1st As OleDb.OleDbConnection
		Dim ds1st, dsSecond As System.Data.DataSet
		Dim drSingleData, drSingleAlias As System.Data.DataRow
		Dim intNameIndex, intAlias As Integer
		Dim clsLoop_SingleData As clsLocation
		Dim strSource1st As String
		Dim strSourceSecond As String
		Dim strSQL_1st As String
		Dim strSQL_Second As String
		
		
		If lstWorkingOn.Items.Count = 0 Then
			MessageBox.Show("Your current Library is empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
			Exit Sub
		End If

        ' If AskIfSave returns False, the export stops before any file is touched.
        If AskIfSave() = False Then Exit Sub

        strTemplatePath = g_strApplPath & "\Templates\Library.mdb"
        ' When the template is missing, the download dialog is given the template path as its
        ' local target, and the export continues only if the dialog reports SuccessfullyDone.
        If System.IO.File.Exists(strTemplatePath) = False Then
            dlgDownload = New EltaTix.frmDownload
            dlgDownItem = New EltaTix.clsDownloadItem
            dlgDownItem.SetValuesByLocalPath(strTemplatePath, "")
            dlgDownload.UserSelectedDownloadItem = dlgDownItem
            dlgDownload.StatusMessage = "The template to make a standard Location or Location Library is missing, please download it from OBVIRO web site."
            dlgDownload.UserURL = gValiTestConst.WebUrl_ObviroWebSite
            dlgDownload.ShowDialog()
            If dlgDownload.SuccessfullyDone = False Then
                MessageBox.Show("The critical component is missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If
        End If

        With SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the current Library As"
            .Filter = "Access database (*.mdb;*.accdb)|*.mdb;*.accdb|All Files (*.*)|*.*"
            .FilterIndex = 1 'set the initial displayed one when you open the dialog
            .FileName = ""
        End With

        Try
            If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            strSavePath = IO.Path.GetFullPath(SaveFileDialog1.FileName)
            ' Overwrite is True, so an existing file at the chosen path is replaced by the
            ' template before the rows are added; the new rows are never appended to an older
            ' library.
            IO.File.Copy(strTemplatePath, strSavePath, True)
            ' The shared connection-string object is repointed at the new file, and this method
            ' does not set it back afterwards.
            g_objDbConnString.ConnectionFilePath = strSavePath
            strSource1st = g_objDbConnString.ConnectionString

            conn1st = New OleDb.OleDbConnection(strSource1st)
            cmd1Builder = New OleDb.OleDbCommandBuilder()
            cmdSecBuilder = New OleDb.OleDbCommandBuilder()
            adap1stData = New OleDb.OleDbDataAdapter()
            adapSecData = New OleDb.OleDbDataAdapter()
            ds1st = New DataSet()
            dsSecond = New DataSet
            strSQL_1st = "SELECT * FROM tblLocation"
            strSQL_Second = "SELECT * FROM tblAlias"
            adap1stData.SelectCommand = New OleDb.OleDbCommand(strSQL_1st, conn1st)
            adapSecData.SelectCommand = New OleDb.OleDbCommand(strSQL_Second, conn1st)
            ' These builders generate the INSERT commands from each SELECT, which the Update calls
            ' below use for the rows added in the loop.
            cmd1Builder = New OleDb.OleDbCommandBuilder(adap1stData)
            cmdSecBuilder = New OleDb.OleDbCommandBuilder(adapSecData)

            'Delete all the row in case there are exist rows.
            ds1st.Clear()
            dsSecond.Clear()

            ' Fill loads any rows the template already holds and creates the tables under the
            ' names "Location" and "LocationAlias", which the loop relies on.
            adap1stData.Fill(ds1st, "Location")
            adapSecData.Fill(dsSecond, "LocationAlias")

            For intNameIndex = 0 To lstWorkingOn.Items.Count - 1
                clsLoop_SingleData = CType(lstWorkingOn.Items(intNameIndex), clsLocation)

                drSingleData = ds1st.Tables("Location").NewRow
                drSingleData("LocationName") = clsLoop_SingleData.LocationName
                drSingleData("LocationEast") = clsLoop_SingleData.LocationEast
                drSingleData("LocationNorth") = clsLoop_SingleData.LocationNorth
                drSingleData("LocationCoordinatesName") = clsLoop_SingleData.LocationCoordinatesName
                drSingleData("LocationDescription") = clsLoop_SingleData.LocationDescription
                ' Alias rows are keyed only by the location's name, so two locations with the same
                ' name would have their aliases mixed together in tblAlias.
                If clsLoop_SingleData.AltNamesTotal > 0 Then
                    For intAlias = 0 To clsLoop_SingleData.AltNamesTotal - 1
                        drSingleAlias = dsSecond.Tables("LocationAlias").NewRow
                        drSingleAlias("StandardName") = clsLoop_SingleData.LocationName
                        drSingleAlias("OtherName") = clsLoop_SingleData.AltNames(intAlias)
                        drSingleAlias("AliasType") = "Location"
                        dsSecond.Tables("LocationAlias").Rows.Add(drSingleAlias)
                    Next
                    drSingleData("AltNamesTotal") = clsLoop_SingleData.AltNamesTotal
                Else
                    drSingleData("AltNamesTotal") = 0
                End If
                ds1st.Tables("Location").Rows.Add(drSingleData)
            Next

            ' Update sends only the rows in the Added state, which are the ones created in the
            ' loop; locations are written before aliases, and the adapters open and close conn1st
            ' themselves.
            adap1stData.Update(ds1st.Tables("Location"))
            adapSecData.Update(dsSecond.Tables("LocationAlias"))

            MessageBox.Show("Current Library was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch excp As Exception
            ' Err.Description and Err.Number are filled in by Visual Basic from the exception that
            ' was caught.
            MessageBox.Show("Could not export the library as Access table" & vbCrLf & Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' Does nothing until blnStartSyn is True. Clearing the selection empties and locks the panel;
    ''' otherwise the panel switches to the edit tab and the item is loaded.
    ''' </summary>
    Private Sub lstWorkingOn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWorkingOn.SelectedIndexChanged
        Dim int_AlIndex As Integer
        Try
            If blnStartSyn = False Then Exit Sub
            If lstWorkingOn.SelectedIndex = -1 OrElse lstWorkingOn.Items.Count = 0 Then
                TurnAllOff()
                Exit Sub
            End If

            TabControl1.SelectedIndex = 0

            ' Pending edits must be written back before SelectedItemIndex is updated, because
            ' ReflectSingleItemChange saves to the item at SelectedItemIndex, which is still the
            ' previous one here.
            If WorkingOnItemDuringEditing = True Then
                ReflectSingleItemChange()
            End If

            SelectedItemIndex = lstWorkingOn.SelectedIndex

            ' TurnAllOff also drops edit mode, so the newly selected item is shown read-only until
            ' Edit is chosen again.
            TurnAllOff()

            'Add Alias 
            If lstWorkingOn.SelectedItem.AltNamesTotal > 0 Then
                For int_AlIndex = 0 To lstWorkingOn.SelectedItem.AltNamesTotal - 1
                    treItemAlias.Nodes.Add(lstWorkingOn.SelectedItem.AltNames(int_AlIndex).ToString)
                Next
            End If

            txtNewName.Text = lstWorkingOn.SelectedItem.LocationName.ToString
            txtCoorSystem.Text = lstWorkingOn.SelectedItem.LocationCoordinatesName.ToString
            txtLocEast.Text = lstWorkingOn.SelectedItem.LocationEast.ToString
            txtLocNorth.Text = lstWorkingOn.SelectedItem.LocationNorth.ToString

            txtLocationDescription.Text = lstWorkingOn.SelectedItem.LocationDescription.ToString

        Catch excp As System.Exception
            MessageBox.Show(Err.Description, "Error" & ": " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the selected source item on the second tab in the V-suffixed controls, which TurnAllOn
    ''' and TurnAllOff never make editable. Nothing here touches the editing flags or
    ''' SelectedItemIndex.
    ''' </summary>
    Private Sub lstSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSource.SelectedIndexChanged
        Dim int_AlIndex As Integer
        Try
            If lstSource.SelectedIndex = -1 OrElse lstSource.Items.Count = 0 Or blnStartSyn = False Then Exit Sub

            TabControl1.SelectedIndex = 1

            treItemAliasV.Nodes.Clear()

            txtNewNameV.Text = lstSource.SelectedItem.LocationName.ToString

            If lstSource.SelectedItem.AltNamesTotal > 0 Then
                For int_AlIndex = 0 To lstSource.SelectedItem.AltNamesTotal - 1
                    treItemAliasV.Nodes.Add(lstSource.SelectedItem.AltNames(int_AlIndex).ToString)
                Next
            End If

            txtNewNameV.Text = lstSource.SelectedItem.LocationName.ToString
            txtCoorSystemV.Text = lstSource.SelectedItem.LocationCoordinatesName.ToString
            txtLocEastV.Text = lstSource.SelectedItem.LocationEast.ToString
            txtLocNorthV.Text = lstSource.SelectedItem.LocationNorth.ToString

            txtLocationDescriptionV.Text = lstSource.SelectedItem.LocationDescription.ToString

        Catch excp As System.Exception
            MessageBox.Show(Err.Description, "Error" & ": " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub lstWorkingOn_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstWorkingOn.KeyDown
        If e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Then
            DeleteFromWorkingOnList()
        End If
    End Sub

    ''' <summary>
    ''' Handles both list boxes through the late-bound sender. When a click falls below the last
    ''' item, IndexFromPoint returns -1 and the last item is selected instead; for example, with
    ''' five items, clicking the empty area selects index 4. Any exception is ignored.
    ''' </summary>
    Private Sub listBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstWorkingOn.MouseDown, lstSource.MouseDown
        Try
            'works with both listboxes
            sender.Focus()
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))
            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch excp As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sets WorkingOnItemDuringEditing, which the key handlers check before they flag a change.
    ''' </summary>
    Private Sub TurnAllOn()
        If TabControl1.SelectedIndex <> 0 Then TabControl1.SelectedIndex = 0
        WorkingOnItemDuringEditing = True
        txtNewName.ReadOnly = False
        txtCoorSystem.ReadOnly = False
        txtLocEast.ReadOnly = False
        txtLocNorth.ReadOnly = False
        
        txtLocationDescription.ReadOnly = False
        
        btnAddAlias.Enabled = True
        treItemAlias.Enabled = True

    End Sub

    ''' <summary>
    ''' Clears the editing flag before it empties the fields. Because the text is set in code rather
    ''' than typed, no KeyDown handler runs and the item is not marked as changed.
    ''' </summary>
    Private Sub TurnAllOff()
        WorkingOnItemDuringEditing = False
        treItemAlias.Nodes.Clear()

        txtNewName.Text = ""
        txtCoorSystem.Text = ""
        txtLocEast.Text = ""
        txtLocNorth.Text = ""
        
        txtLocationDescription.Text = ""

        txtNewName.ReadOnly = True
        txtCoorSystem.ReadOnly = True
        txtLocEast.ReadOnly = True
        txtLocNorth.ReadOnly = True
        
        txtLocationDescription.ReadOnly = True
        
        treItemAlias.Enabled = False
        btnAddAlias.Enabled = False
    End Sub

    ''' <summary>
    ''' Saves the panel values into the matching aLocationWorkingOn entry, but only after some input
    ''' has set WorkingOnItemChangedByUserInput. The target entry is the one at the position
    ''' SearchInArrayListIndex returns for SelectedItemIndex.
    ''' </summary>
    Private Sub ReflectSingleItemChange()
        Dim intIndexInArrayList, intLoop As Integer
        Try
            If WorkingOnItemChangedByUserInput = False Then
                'If the focus is changes without any change, and the focus goes back, 
                'just exit
                Exit Sub
            End If

            If SelectedItemIndex = -1 OrElse aLocationWorkingOn.Count = 0 Then Exit Sub

            intIndexInArrayList = SearchInArrayListIndex(SelectedItemIndex)
            aLocationWorkingOn(intIndexInArrayList).LocationName = txtNewName.Text
            aLocationWorkingOn(intIndexInArrayList).LocationDescription = txtLocationDescription.Text
            aLocationWorkingOn(intIndexInArrayList).LocationCoordinatesName = txtCoorSystem.Text

            aLocationWorkingOn(intIndexInArrayList).LocationEast = txtLocEast.Text
            aLocationWorkingOn(intIndexInArrayList).LocationNorth = txtLocNorth.Text

            ' Aliases are replaced rather than merged: the list is cleared and rebuilt from the
            ' tree's top-level nodes in their displayed order, so deleted nodes disappear from the
            ' item.
            aLocationWorkingOn(intIndexInArrayList).ClearLocationAlias()
            'Reflect the alternated names.
            If treItemAlias.GetNodeCount(False) <> 0 Then
                For intLoop = 0 To treItemAlias.GetNodeCount(False) - 1
                    aLocationWorkingOn(intIndexInArrayList).AddAliasLocationName(treItemAlias.Nodes(intLoop).Text)
                Next
            End If

            ' Leaves edit mode, then calls WhenWorkingOnGroupChanged and sets
            ' WorkingOnGroupHasBeenChanged, so that the group is treated as modified.
            WorkingOnItemDuringEditing = False
            WhenWorkingOnGroupChanged()
            WorkingOnGroupHasBeenChanged = True
        Catch excp As System.Exception
            MessageBox.Show(Err.Description, "Error" & ": " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Moves the selected item up one place in both the list box and aLocationWorkingOn, using the
    ''' same steps on each so they stay aligned. The item is inserted first, which shifts the
    ''' original one place down. For example, with the item at 3, it is inserted at 2, the original
    ''' moves to 4, and index 4 is then removed. The item at index 0 is not moved.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            Dim clsSETInfo As New clsLocation
            Dim intSetIndex As Integer
            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub

            clsSETInfo = lstWorkingOn.SelectedItem
            intSetIndex = lstWorkingOn.SelectedIndex
            If intSetIndex = 0 Then Exit Sub
            
            lstWorkingOn.Items.Insert(intSetIndex - 1, clsSETInfo)
            aLocationWorkingOn.Insert(intSetIndex - 1, clsSETInfo)

            lstWorkingOn.Items.RemoveAt(intSetIndex + 1)
            aLocationWorkingOn.RemoveAt(intSetIndex + 1)

            lstWorkingOn.Refresh()
            If intSetIndex >= 1 Then lstWorkingOn.SelectedIndex = intSetIndex - 1

        Catch excp As System.Exception
            MessageBox.Show(Err.Description, "Error" & ": " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Here the item is removed first and then inserted one place further down. For example, with
    ''' the item at 1 in a four-item list, removing it leaves three items, and inserting at 2 places
    ''' it after the item that was at 2. The last item is not moved.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            Dim clsSETInfo As New clsLocation
            Dim intSetIndex As Integer
            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub

            clsSETInfo = lstWorkingOn.SelectedItem
            intSetIndex = lstWorkingOn.SelectedIndex
            If intSetIndex = lstWorkingOn.Items.Count - 1 Then Exit Sub

            lstWorkingOn.Items.RemoveAt(intSetIndex)
            aLocationWorkingOn.RemoveAt(intSetIndex)

            lstWorkingOn.Items.Insert(intSetIndex + 1, clsSETInfo)
            aLocationWorkingOn.Insert(intSetIndex + 1, clsSETInfo)

            lstWorkingOn.Refresh()
            lstWorkingOn.SelectedIndex = intSetIndex + 1
        Catch excp As System.Exception
            MessageBox.Show(Err.Description, "Error" & ": " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click
        Dim intIndex As Integer
        Dim clsLoop As clsLocation
        Try
            clsLoop = New clsLocation
            ' Setting Sorted reorders the items by their display text. It is turned off again
            ' because a sorted ListBox does not accept Items.Insert, which btnUp and btnDown
            ' depend on.
            lstWorkingOn.Sorted = True
            lstWorkingOn.Refresh()
            lstWorkingOn.Sorted = False

            ' aLocationWorkingOn is rebuilt from the list box, so it takes on the sorted order.
            aLocationWorkingOn.Clear()
            For intIndex = 0 To lstWorkingOn.Items.Count - 1
                aLocationWorkingOn.Add(lstWorkingOn.Items(intIndex))
            Next
            WorkingOnGroupHasBeenChanged = True
        Catch excp As System.Exception
            MessageBox.Show(Err.Description, "Error" & ": " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try
    End Sub

    ''' <summary>
    ''' Enters edit mode only when an item is selected in lstWorkingOn.
    ''' </summary>
    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        If lstWorkingOn.SelectedIndex <> -1 Then
            If lstWorkingOn.Items.Count = 0 Then Exit Sub
            TurnAllOn()
        End If
    End Sub

    Private Sub cmnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuDelete.Click
        DeleteFromWorkingOnList()
    End Sub

    ''' <summary>
    ''' Any key, including arrow keys, marks the item as changed, but only while in edit mode.
    ''' </summary>
    Private Sub txtNewName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNewName.KeyDown
        If WorkingOnItemDuringEditing = True Then WorkingOnItemChangedByUserInput = True
    End Sub

    Private Sub txtAllOther_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtLocationDescription.KeyDown, txtLocNorth.KeyDown, txtCoorSystem.KeyDown, txtLocEast.KeyDown
        If WorkingOnItemDuringEditing = True Then WorkingOnItemChangedByUserInput = True
    End Sub

    ''' <summary>
    ''' The default name is numbered from the current count of top-level nodes; with two aliases
    ''' present, the new node is "Alias name (No.3)". The change flag is set here because adding a
    ''' node does not go through any KeyDown handler.
    ''' </summary>
    Private Sub btnAddAlias_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAlias.Click
        Dim strAliasName As String
        strAliasName = "Alias name (No." & CStr(treItemAlias.GetNodeCount(False) + 1) & ")"
        treItemAlias.Nodes.Add(strAliasName)
        treItemAlias.SelectedNode = treItemAlias.Nodes(treItemAlias.GetNodeCount(False) - 1)
        WorkingOnItemChangedByUserInput = True
    End Sub

    ''' <summary>
    ''' Delete removes only the selected alias node and needs a selection; the item itself is
    ''' updated later, in ReflectSingleItemChange.
    ''' </summary>
    Private Sub treItemAlias_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles treItemAlias.KeyDown
        If treItemAlias.SelectedNode Is Nothing = True Or treItemAlias.GetNodeCount(False) = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            treItemAlias.SelectedNode.Remove()
            WorkingOnItemChangedByUserInput = True
        End If
    End Sub

    ''' <summary>
    ''' Label is Nothing when the edit ended without a new text. An empty label is refused, and
    ''' editing restarts on the same node so that the user must enter a name.
    ''' </summary>
    Private Sub treItemAlias_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles treItemAlias.AfterLabelEdit
        If e.Label Is Nothing = False Then
            If Len(e.Label) = 0 Then
                e.CancelEdit = True
                Windows.Forms.MessageBox.Show("Invalid name." & Microsoft.VisualBasic.Constants.vbCr & "The name cannot be blank.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                e.Node.BeginEdit()
            Else
                WorkingOnItemChangedByUserInput = True
            End If
        Else
            e.Node.EndEdit(False)
        End If
    End Sub

    Private Sub btnCopyFromOthers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopyFromOthers.Click
        CopyFromOtherSources()
    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        SelectionAction(0)
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        SelectionAction(1)
    End Sub

    Private Sub btnSelectInverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectInverse.Click
        SelectionAction(2)
    End Sub

    ''' <summary>
    ''' 0 selects all, 1 deselects all and 2 inverts the selection in lstSource, each only after the
    ''' user answers Yes; any other value does nothing. With an empty list, intNumber is -1 and the
    ''' loops do not run.
    ''' </summary>
    Private Sub SelectionAction(ByVal iOption As Integer)
        Dim strMessage As String
        Dim intIndex, intNumber As Integer
        Dim strCaption As String
        Dim vbsReaction As DialogResult
        Try

            intIndex = 0
            intNumber = lstSource.Items.Count - 1

            Select Case iOption
                Case 0
                    strMessage = "Select all the items?"
                    strCaption = "Select items to edit"
                    vbsReaction = MessageBox.Show(strMessage, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If vbsReaction = Windows.Forms.DialogResult.No Then Exit Sub

                    For intIndex = 0 To intNumber
                        lstSource.SetSelected(intIndex, True)
                    Next
                Case 1
                    strMessage = "Disselect all the items?"
                    strCaption = "Select items to edit"
                    vbsReaction = MessageBox.Show(strMessage, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If vbsReaction = Windows.Forms.DialogResult.No Then Exit Sub
                    For intIndex = 0 To intNumber
                        lstSource.SetSelected(intIndex, False)
                    Next
                Case 2
                    strMessage = "Reverse your selection?"
                    strCaption = "Select items to edit"
                    vbsReaction = MessageBox.Show(strMessage, strCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If vbsReaction = Windows.Forms.DialogResult.No Then Exit Sub
                    For intIndex = 0 To intNumber
                        If lstSource.GetSelected(intIndex) = False Then
                            lstSource.SetSelected(intIndex, True)
                        Else
                            lstSource.SetSelected(intIndex, False)
                        End If
                    Next
                Case Else
                    Exit Sub
            End Select

        Catch excp As System.Exception
            MessageBox.Show(Err.Description, "Error" & ": " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Stop)
        End Try

    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the option is cleared, so the list is reloaded only for the
    ''' option that became checked.
    ''' </summary>
    Private Sub optShowML_DB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optShowML_DB.CheckedChanged
        If optShowML_DB.Checked = True Then
            ShowLocationsFromDB()
        End If
	End Sub
	
	''' <summary>
	''' Same check as above, for the other option: ShowLocationsFromDB runs only when this option
	''' becomes checked.
	''' </summary>
	Private Sub optShowUML_DB_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optShowUML_DB.CheckedChanged
        If optShowUML_DB.Checked = True Then
            ShowLocationsFromDB()
        End If
	End Sub
	
End Class
