' Adds library aliases and renames to a parameter group editor, and runs a status bar that keeps a
' ring of recent messages and can show a progress bar. Alias and rename read the selected items in
' lstWorkingOn and compare them with the library list aParameterSource. Adding an alias saves the
' source group, reloads it and refreshes the form. Renaming only changes the working items in
' memory and flags the group as changed. InsertMessage fills the shared strAllMsgs ring, which the
' Back/Next panels browse and the copy actions join. GetProgressBarReady and TurnOffProgressbar
' must be called as a pair, because they switch the message panel between owner-drawn and text
' styles.
Imports EltaTix
Namespace EPIPHINY
Partial Public Class frmGroupEditorParameter
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds the one selected working parameter's name, and its CAS number when it has one, as an
    ''' alias on the chosen library parameter, then saves, reloads and refreshes. Exactly one
    ''' working item and one library item must be selected, and the user must confirm.
    ''' </summary>
    Private Sub cmnuAddAlias_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAddAlias.Click
        Dim intCurrentIndex As Integer
        Dim nextans As DialogResult
        Dim strSourceParameter, strTargetParameter As String

        Try
            '*** CHECKING AND CONFIRMATION
            If lstWorkingOn.SelectedIndex = -1 Then
                MessageBox.Show("Please select a valid parameter.", "Add Alias", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If lstSource.SelectedIndex = -1 Then
                MessageBox.Show("Please select a valid parameter from the library.", "Add Alias", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            If lstWorkingOn.SelectedItems.Count > 1 Then
                MessageBox.Show("To avoid confusion, please select only ONE parameter at a time.", "Add Alias", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            strSourceParameter = lstWorkingOn.Items(lstWorkingOn.SelectedIndex).ToString
            strTargetParameter = lstSource.Items(lstSource.SelectedIndex).ToString

            nextans = MessageBox.Show("Do you want to add " & vbCrLf & "[" & strSourceParameter & "]" & vbCrLf & "as alternative name to " & vbCrLf & "[" & strTargetParameter & "] ?" & vbCrLf & vbCrLf & "This change on your library will be permanent. ", "Add Alias", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If nextans = DialogResult.No Then
                Exit Sub
            End If


            '*** DO THE ADD ALIAS
            For intCurrentIndex = 0 To (aParameterSource.Count - 1)
                ' Matches the library entry by its display text, ignoring case, and stops at the
                ' first match. If nothing matches, no alias is added, but the group is still
                ' stamped and saved below.
                If aParameterSource(intCurrentIndex).ToString.ToLower = strTargetParameter.ToLower Then
                    aParameterSource(intCurrentIndex).AddAliasParameterName(strSourceParameter)

                    ' Working list items are read late-bound, so CasNum and the other properties
                    ' used here are resolved at run time. An empty CAS number adds no CAS alias.
                    If Len(lstWorkingOn.SelectedItem.CasNum) > 0 Then
                        aParameterSource(intCurrentIndex).AddAliasParameterCasNum(lstWorkingOn.SelectedItem.CasNum)
                    End If
                    Exit For
                End If
            Next

            '*** UPDATE GROUP DETAIL THEN SAVE/REFRESH
            cboOtherSourceGroup.SelectedItem.GroupDescription = cboOtherSourceGroup.SelectedItem.GroupDescription & " (updated) "
            ' Each successful alias adds another " (updated) " suffix to the description, so
            ' repeated aliases make it longer.
            cboOtherSourceGroup.SelectedItem.LastModifiedOn = Now()
            cboOtherSourceGroup.SelectedItem.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

            If SaveParameterGroupSingle(aParameterSource, True, SourceGroupPath, cboOtherSourceGroup.SelectedItem, False) Then
                InsertMessage("Parameter Library was updated :" & SourceGroupPath, False)

                ' The library is reloaded from disk only after the save succeeds. The form is
                ' refreshed and RequestRefreshWhenClose is set only if that reload also succeeds.
                If ReadParameterGroupAndPopulateArrayList(SourceGroupPath, aParameterSource) Then
                    WhenWorkingOnGroupChanged()

                    RequestRefreshWhenClose = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Renames selected working parameters to the first library name that ParameterPossibleEqualsTo
    ''' accepts, in three passes: count candidates, find matches, then apply them after the user
    ''' confirms. Items whose QAFlag is set are already in the library and are only reported.
    ''' Nothing is saved here.
    ''' </summary>
    Private Sub cmnuAIRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuAIRename.Click

        Try
            Dim intCurrentIndex, intListBoxIndex As Integer
            Dim nextans As DialogResult
            Dim strAlreadyInPList As String
            Dim strNeedToRename As String
            Dim strDoRename As String
            Dim intCurrentPCount As Integer


            If lstWorkingOn.SelectedIndex = -1 OrElse cboOtherSourceGroup.SelectedIndex = -1 Then
                Exit Sub
            End If

            intCurrentPCount = 0
            intCurrentIndex = 0
            strAlreadyInPList = ""
            strNeedToRename = ""
            strDoRename = ""
            ' Collects the names of selected items that are already in the library for one notice,
            ' and counts the items that can still be renamed.
            For intCurrentIndex = 0 To lstWorkingOn.SelectedItems.Count - 1
                If CBool(lstWorkingOn.SelectedItems(intCurrentIndex).QAFlag) = True Then
                    If Len(strAlreadyInPList) = 0 Then
                        strAlreadyInPList = lstWorkingOn.SelectedItems(intCurrentIndex).ToString
                    Else
                        strAlreadyInPList = strAlreadyInPList & vbCrLf & lstWorkingOn.SelectedItems(intCurrentIndex).ToString
                    End If
                Else
                    intCurrentPCount = intCurrentPCount + 1
                End If
            Next

            If Len(strAlreadyInPList) > 0 Then
                MessageBox.Show("Parameter " & vbCrLf & strAlreadyInPList & vbCrLf & "is already in the parameter library, no need to rename.", "Rename Parameter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            ' If every selected item is already in the library, there is nothing to rename.
            If intCurrentPCount = 0 Then
                Exit Sub
            End If

            intCurrentPCount = 0
            For intCurrentIndex = 0 To lstWorkingOn.SelectedItems.Count - 1
                ' QAString holds the pending new name between the matching pass and the applying
                ' pass. It is cleared first so an earlier run cannot leave a stale target.
                lstWorkingOn.SelectedItems(intCurrentIndex).QAString = ""

                If lstWorkingOn.SelectedItems(intCurrentIndex).QAFlag = False Then
                    For intListBoxIndex = 0 To (aParameterSource.Count - 1)
                        If lstWorkingOn.SelectedItems(intCurrentIndex).ParameterPossibleEqualsTo(aParameterSource(intListBoxIndex), True) Then

                            lstWorkingOn.SelectedItems(intCurrentIndex).QAString = aParameterSource(intListBoxIndex).ToString

                            If Len(strNeedToRename) = 0 Then
                                strNeedToRename = "[" & lstWorkingOn.SelectedItems(intCurrentIndex).ToString & "]" & " To " & "[" & aParameterSource(intListBoxIndex).ToString & "]"
                            Else
                                strNeedToRename = strNeedToRename & vbCrLf & "[" & lstWorkingOn.SelectedItems(intCurrentIndex).ToString & "]" & " To " & "[" & aParameterSource(intListBoxIndex).ToString & "]"
                            End If

                            intCurrentPCount = intCurrentPCount + 1
                            ' Only the first matching library entry in list order is used, even if
                            ' later entries also match.
                            Exit For
                        End If
                    Next
                End If
            Next ' for all selected items

            If intCurrentPCount = 0 Then
                MessageBox.Show("Could not find any possible matching item from the library.", "Rename", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            nextans = MessageBox.Show("Do you want to rename " & vbCrLf & strNeedToRename & "?", "Rename", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If nextans = DialogResult.No Then
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor

            For intCurrentIndex = 0 To lstWorkingOn.SelectedItems.Count - 1
                ' Only items that got a match above are renamed. Their QAString is cleared
                ' afterwards so it is not reused.
                If lstWorkingOn.SelectedItems(intCurrentIndex).QAFlag = False AndAlso Len(lstWorkingOn.SelectedItems(intCurrentIndex).QAString) > 0 Then

                    lstWorkingOn.SelectedItems(intCurrentIndex).ParameterName = lstWorkingOn.SelectedItems(intCurrentIndex).QAString
                    lstWorkingOn.SelectedItems(intCurrentIndex).QAString = ""
                End If
            Next

            WhenWorkingOnGroupChanged()

            ' Marks the in-memory group as modified so it can be saved later. Unlike adding an
            ' alias, renaming writes nothing to disk here.
            WorkingOnGroupHasBeenChanged = True

            Exit Sub
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'JUST IN CASE AN EVENT WAS LEFT IN WAIT STATE
            Me.Cursor = Cursors.Default
        End Try

    End Sub


    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        CopyAllMesgs()
    End Sub

    ''' <summary>
    ''' Joins every non-empty slot of the message ring in array order, not arrival order. Each
    ''' message gets a leading line break, so the text starts with one, and the result goes to the
    ''' clipboard.
    ''' </summary>
    Private Sub CopyAllMesgs()
        Dim intCurrentIndex As Integer
        Dim strMesgs As String

        Try
            strMesgs = ""
            For intCurrentIndex = 0 To UBound(strAllMsgs)
                ' Len returns 0 for a slot that is Nothing, so unused slots are skipped without a
                ' separate null check.
                If Len(strAllMsgs(intCurrentIndex)) > 0 Then
                    strMesgs = strMesgs & vbCrLf & strAllMsgs(intCurrentIndex)
                End If
            Next

            Clipboard.SetDataObject(strMesgs)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try

    End Sub

    ' Status Bar Section

    Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, ByVal intGivenMargin As Integer, ByVal intGivenStep As Integer)

        ' The progress bar is set up only while blnStartSyn is set. Otherwise the call does
        ' nothing.
        If Not blnStartSyn Then
            Exit Sub
        End If

        ' Owner-draw style makes the status bar raise DrawItem for this panel, where the progress
        ' bar is moved over it.
        Me.stpMessage.Style = StatusBarPanelStyle.OwnerDraw

        Me.ProgressBar1.Visible = True

        Me.StatusBar1.Refresh()

        Me.ProgressBar1.Maximum = intGivenMax + intGivenMargin
        Me.ProgressBar1.Step = intGivenStep
        ' The bar starts at 1 and is stepped once right away, so it shows some progress before the
        ' caller's first step. The margin is added to the maximum.
        Me.ProgressBar1.Value = 1

        Me.ProgressBar1.PerformStep()


    End Sub

    Private Sub TurnOffProgressbar()

        Me.Cursor = Cursors.Default


        ' Going back to text style stops the owner-draw placement, so the panel's message text
        ' shows again.
        Me.stpMessage.Style = StatusBarPanelStyle.Text
        Me.ProgressBar1.Visible = False

    End Sub


    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Dim rc As Rectangle

        If sbdevent.Panel Is stpMessage Then

            ' Copies the panel's bounds so the progress bar covers exactly the message panel. This
            ' also runs on each redraw, for example after a resize.
            rc = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)

            Me.ProgressBar1.Bounds = rc


        End If

    End Sub

    ''' <summary>
    ''' Back and Next browse the message ring, the front and end panels open the status bar menu at
    ''' the click point, and clicking the message panel copies all messages. Any exception here is
    ''' ignored.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        Try
            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpEnd Then
                ctxStatusBar.Show(Me.StatusBar1, New Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                CopyAllMesgs()
            ElseIf e.StatusBarPanel Is stpFront Then
                ctxStatusBar.Show(Me.StatusBar1, New Point(e.X, e.Y))
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Writes the message into the ring at intAllMsgCount, shows it, and makes it the browse
    ''' position. Errors get a running error number, kept in a separate counter.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)

        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Wraps the write position once it passes the last slot. For example, with UBound 99 a
            ' count of 100 gives 100 Mod 99 - 1 = 0, so writing starts over at slot 0.
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If


        If blnIsItAError Then
            intErrMsgCount = intErrMsgCount + 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        Me.stpMessage.Style = StatusBarPanelStyle.Text
        Me.stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount = intAllMsgCount + 1
    End Sub

    Private Sub ShowLastMessage()
        Dim intLocalIndex As Integer

        intLocalIndex = intMsgIndex

        ' Moving back from slot 0 wraps to the last slot.
        If intLocalIndex = 0 Then
            intLocalIndex = UBound(strAllMsgs)
        Else
            intLocalIndex = intLocalIndex - 1
        End If

        ' An empty or unused slot leaves both the display and intMsgIndex as they are, so browsing
        ' stops at the edge of the messages written so far.
        If strAllMsgs(intLocalIndex) Is Nothing OrElse Len(strAllMsgs(intLocalIndex)) = 0 Then
            'do nothing
        Else
            Me.stpMessage.Text = strAllMsgs(intLocalIndex)
            intMsgIndex = intLocalIndex
        End If

    End Sub


    Private Sub ShowNextMessage()
        Dim intLocalIndex As Integer

        intLocalIndex = intMsgIndex

        ' Moving forward from the last slot wraps to slot 0. As when moving back, an empty target
        ' slot is not shown.
        If intLocalIndex = UBound(strAllMsgs) Then 'if the last message was the end of array
            intLocalIndex = 0
        Else
            intLocalIndex = intLocalIndex + 1
        End If

        If strAllMsgs(intLocalIndex) Is Nothing OrElse Len(strAllMsgs(intLocalIndex)) = 0 Then
            'do nothing
        Else
            Me.stpMessage.Text = strAllMsgs(intLocalIndex)
            intMsgIndex = intLocalIndex
        End If

    End Sub


End Class
End Namespace
