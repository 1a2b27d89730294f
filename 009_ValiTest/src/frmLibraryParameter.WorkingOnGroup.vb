' Edits one parameter group file in frmLibraryParameter. Load reads the file into
' aParameterWorkingOn through clsGroupOperation and mirrors it into lstWorkingOn. Items picked in
' lstSource can then be inserted or swapped in, and working items can be removed; both kinds of
' edit change aParameterWorkingOn first, refresh through WhenWorkingOnGroupChanged, and set
' WorkingOnGroupHasBeenChanged. Both buttons only close the form, so the Closing handler asks
' whether to save, and a save writes the list box contents back to the file, or deletes the file
' when the list is empty. MarkMatchedParameter flags each working item that has a counterpart in
' aParameterSource. Option Compare Text makes plain = on strings case-insensitive in this file.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports Microsoft.Office.Interop
Imports EltaTix

Partial Public Class frmLibraryParameter
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Path of the group file being edited; it must name an existing file before the form loads, or
    ''' Load closes the form.
    ''' </summary>
    Public Property WorkingOnGroupPath() As String
        Get
            WorkingOnGroupPath = m_strXmlPath
        End Get
        Set(ByVal Value As String)
            m_strXmlPath = Value
        End Set
    End Property

    ''' <summary>
    ''' List box index to preselect after loading; -1 leaves nothing selected.
    ''' </summary>
    Public Property SelectedItemIndex() As Integer
        Get
            SelectedItemIndex = m_strItemIndex
        End Get
        Set(ByVal Value As Integer)
            m_strItemIndex = Value
        End Set
    End Property

    ''' <summary>
    ''' Reset to an empty string on every load.
    ''' </summary>
    Public Property CurrentExternalSourcePath() As String
        Get
            CurrentExternalSourcePath = m_strExtLibPath
        End Get
        Set(ByVal Value As String)
            m_strExtLibPath = Value
        End Set
    End Property

    ''' <summary>
    ''' Set when the working list is altered and cleared after a successful save; while True,
    ''' closing the form asks whether to save.
    ''' </summary>
    Public Property WorkingOnGroupHasBeenChanged() As Boolean
        Get
            WorkingOnGroupHasBeenChanged = m_blnWorkingOnGroupChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnWorkingOnGroupChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' Set True by every save attempt, whether it succeeds, fails or throws.
    ''' </summary>
    Public Property RequestRefreshWhenClose() As Boolean
        Get
            RequestRefreshWhenClose = m_blnRequestRefresh
        End Get
        Set(ByVal Value As Boolean)
            m_blnRequestRefresh = Value
        End Set
    End Property

    ''' <summary>
    ''' When True at closing, ReflectSingleItemChange runs before the save prompt.
    ''' </summary>
    Public Property WorkingOnItemDuringEditing() As Boolean
        Get
            WorkingOnItemDuringEditing = m_blnItemDuringEditing
        End Get
        Set(ByVal Value As Boolean)
            m_blnItemDuringEditing = Value
        End Set
    End Property

    ''' <summary>
    ''' Cleared on load and after a save, together with WorkingOnGroupHasBeenChanged.
    ''' </summary>
    Public Property WorkingOnItemChangedByUserInput() As Boolean
        Get
            WorkingOnItemChangedByUserInput = m_blnWorkingOnItemChanged
        End Get
        Set(ByVal Value As Boolean)
            m_blnWorkingOnItemChanged = Value
        End Set
    End Property

    ''' <summary>
    ''' OK and Cancel both only close the form; whether changes are kept is decided by the prompt in
    ''' the Closing handler.
    ''' </summary>
    Private Sub btnOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmLibraryParameter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Try
            Dim blnGoodToGo As Boolean
            Dim myLogString As String
            Dim dbOpraXmlRW As EltaTix.clsGroupOperation

            ' Held False until the list is loaded; while False, MarkMatchedParameter matches
            ' without touching the progress bar.
            blnStartSyn = False

            ' Puts the progress bar inside the status bar; it stays hidden until needed.
            StatusBar1.Controls.Add(ProgressBar1)
            stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False

            ' Flags are cleared before the path check, so a Close from a failed load reaches the
            ' Closing handler with nothing to save and shows no prompt.
            WorkingOnGroupHasBeenChanged = False
            WorkingOnItemChangedByUserInput = False
            WorkingOnItemDuringEditing = False
            CurrentExternalSourcePath = ""

            ' Len treats Nothing as zero, so an unset path is rejected as well as one naming a
            ' missing file.
            If Len(WorkingOnGroupPath) = 0 Or Not System.IO.File.Exists(WorkingOnGroupPath) Then
                MessageBox.Show("The Library file path is invalid", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            myLogString = "Selected Library file path: " & WorkingOnGroupPath
            dbOpraXmlRW = New EltaTix.clsGroupOperation
            ' Fills aParameterWorkingOn from the file and reports success; only then is the list
            ' box built from it.
            blnGoodToGo = dbOpraXmlRW.ReadParameterGroupAndPopulateArrayList(WorkingOnGroupPath, aParameterWorkingOn)
            If blnGoodToGo Then
                PopulateWorkingOnListBox()
                InsertMessage(myLogString, False)
            Else
                MessageBox.Show("Could not open the Library file", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Close()
                Exit Sub
            End If

            blnStartSyn = True

            ' Runs after blnStartSyn is True, so the SelectedIndexChanged raised by this
            ' assignment sees the loaded state.
            If SelectedItemIndex <> -1 Then
                lstWorkingOn.SelectedIndex = SelectedItemIndex
            End If

        Catch excep As Exception
            ' Err is filled from the caught exception, so its description and number are what the
            ' box shows.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmLibraryParameter_Closing(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Any exception here is swallowed, so the form closes unless Cancel had already been set.
        Try
            ' Pending edits on the current item are applied before the save question is asked.
            If WorkingOnItemDuringEditing Then
                ReflectSingleItemChange()
            End If
            If WorkingOnGroupHasBeenChanged Then
                ' Yes saves and keeps the form open only if saving fails; No closes without
                ' saving; Cancel keeps the form open.
                Dim responseR As DialogResult = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If responseR = Windows.Forms.DialogResult.Yes Then
                    If Not SaveWorkingOnGroup() Then
                        MessageBox.Show("Save parameter list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        eventArgs.Cancel = True
                    End If
                End If
                If responseR = Windows.Forms.DialogResult.No Then
                    eventArgs.Cancel = False
                End If
                If responseR = Windows.Forms.DialogResult.Cancel Then
                    eventArgs.Cancel = True
                    Exit Sub
                End If
            Else
                eventArgs.Cancel = False
            End If
        Catch excep As Exception
        End Try
    End Sub

    Private Function SaveWorkingOnGroup() As Boolean
        Try
            ' The option is switched on before the list box is read, so any handler tied to it has
            ' run by then.
            If Not optShowAllP_DB.Checked Then
                optShowAllP_DB.Checked = True
            End If

            Dim myOPRAXML As EltaTix.clsGroupOperation
            If lstWorkingOn.Items.Count > 0 Then
                ' The save is taken from the list box, not the loaded array: aParameterWorkingOn
                ' is rebuilt from its items in display order.
                aParameterWorkingOn.Clear()
                For i As Integer = 0 To lstWorkingOn.Items.Count - 1
                    aParameterWorkingOn.Add(lstWorkingOn.Items(i))
                Next
                myOPRAXML = New EltaTix.clsGroupOperation
                Dim tmpClass As New EltaTix.clsGeneralGroup
                ' Header info from the existing file is read first so it can be restamped and
                ' written back after the parameter list is saved.
                myOPRAXML.ReadAssociatedInfoFromAnySingleGroupFile(WorkingOnGroupPath, tmpClass)
                tmpClass.LastModifiedOn = Now
                ' Chr(95) is an underscore, so the stamp reads as the product name followed by
                ' _QA/QC.
                tmpClass.LastModifiedBy = EPI_ProductName_VT & Chr(95) & "QA/QC"
                ' Only a successful write clears the change flags and writes the header info back;
                ' on failure the flags stay set, so the next close prompts again.
                If myOPRAXML.SaveParameterGroupSingleX(aParameterWorkingOn, True, WorkingOnGroupPath) Then
                    WorkingOnGroupHasBeenChanged = False
                    WorkingOnItemChangedByUserInput = False
                    myOPRAXML.SetAssociatedInfoToAnySingleGroupFile(WorkingOnGroupPath, tmpClass.DataSetPath, tmpClass)
                    Return True
                Else
                    InsertMessage("Save parameter list change failed.", True)
                    Return False
                End If
            Else
                ' An empty list deletes the group file instead of writing an empty one, and this
                ' still counts as a successful save.
                System.IO.File.Delete(WorkingOnGroupPath)
                WorkingOnGroupHasBeenChanged = False
                WorkingOnItemChangedByUserInput = False
            End If
            Return True
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Runs on success, failure and exception alike.
            RequestRefreshWhenClose = True
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds lstWorkingOn from aParameterWorkingOn in array order; with an empty array the list
    ''' stays cleared and no count is logged.
    ''' </summary>
    Private Sub PopulateWorkingOnListBox()
        Try
            Dim j As Integer
            lstWorkingOn.Items.Clear()
            If aParameterWorkingOn.Count = 0 Then
                Exit Sub
            End If

            For j = 0 To aParameterWorkingOn.Count - 1
                lstWorkingOn.Items.Add(aParameterWorkingOn.Item(j))
            Next

            InsertMessage("Selected group total items: " & lstWorkingOn.Items.Count, False)
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lstSource from aParameterSource the same way, logging the count only when there are
    ''' items.
    ''' </summary>
    Private Sub PopulateOtherSourceListBox()
        Try
            Dim i As Integer
            lstSource.Items.Clear()
            If aParameterSource.Count = 0 Then
                Exit Sub
            End If

            For i = 0 To aParameterSource.Count - 1
                lstSource.Items.Add(aParameterSource.Item(i))
            Next

            InsertMessage("Selected validation group items: " & lstSource.Items.Count, False)
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the index of the first entry whose ParameterName matches ignoring case through
    ''' intReturnPosition; on False (empty array, no match or exception) intReturnPosition is left
    ''' as it was.
    ''' </summary>
    Private Function FindOriginalArrayListPosition(ByVal objTempParameter As EltaTix.clsParameter, ByRef intReturnPosition As Integer) As Boolean
        Try
            Dim i As Integer
            If aParameterWorkingOn.Count = 0 Then
                Return False
            End If
            For i = 0 To aParameterWorkingOn.Count - 1
                If objTempParameter.ParameterName.ToUpper = aParameterWorkingOn(i).ParameterName.ToUpper Then
                    intReturnPosition = i
                    Return True
                End If
            Next
            Return False
        Catch excep As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Maps a list box index to the array index of the first entry whose ToString matches ignoring
    ''' case. Returns -1 for -1 or on an exception, and 0 when nothing matches.
    ''' </summary>
    Private Function SearchInArrayListIndex(iGivenIndex As Integer) As Integer
        Try
            Dim i As Integer
            Dim strTargetString As String
            If iGivenIndex = -1 Then
                Return (-1)
            End If

            strTargetString = lstWorkingOn.Items(iGivenIndex).ToString

            For i = 0 To aParameterWorkingOn.Count - 1
                If strTargetString.ToLower = aParameterWorkingOn(i).ToString.ToLower Then
                    Return i
                End If
            Next
            Return 0
        Catch excep As Exception
            Return (-1)
        End Try
    End Function

    Private Sub CopyFromOtherSources()
        If lstSource.SelectedIndex = -1 Then
            Exit Sub
        End If

        If lstSource.Items.Count = 0 Then
            Exit Sub
        End If

        Dim iTotalDBs As Integer
        Dim i As Integer
        Dim j As Integer
        Dim iInsertposition As Integer

        Dim aTargetD_P As EltaTix.clsParameter
        Dim atmpD_P As EltaTix.clsParameter
        Dim s_Message As String


        ' With nothing selected in the working list, new items go to the top; otherwise they go in
        ' at the selected item's array position, pushing it down.
        If lstWorkingOn.SelectedIndex = -1 Then
            iInsertposition = 0
        Else
            iInsertposition = SearchInArrayListIndex(lstWorkingOn.SelectedIndex)
        End If

        Dim blnInsertItem As Boolean
        Dim iExistingItemIndex As Integer
        Dim eResponse As System.Windows.Forms.DialogResult
        Dim blnDialogShown As Boolean

        aTargetD_P = New EltaTix.clsParameter
        atmpD_P = New EltaTix.clsParameter

        Try
            Dim sExistingMessage As String
            Dim sTitle As String
            Dim frmConfirm As EltaTix.frmConfirmReplace

            lstWorkingOn.SuspendLayout()

            ' True while the confirm dialog should still be shown; once the user turns off asking
            ' again, the last answer is reused for every later conflict.
            blnDialogShown = True

            iTotalDBs = 0

            ' Selected items are walked from last to first and each is inserted at the same
            ' position, so they end up in selection order: with A, B, C selected and position 2, C
            ' goes to 2, then B to 2 pushing C to 3, then A to 2, giving A, B, C.
            For i = lstSource.SelectedIndices.Count - 1 To 0 Step -1
                aTargetD_P = lstSource.SelectedItems(i)
                blnInsertItem = True
                iExistingItemIndex = -1

                ' Each working entry is checked against the incoming item; the first conflict
                ' answered Yes or No decides, and any other dialog result keeps scanning.
                For j = 0 To aParameterWorkingOn.Count - 1
                    atmpD_P = aParameterWorkingOn(j)
                    sExistingMessage = ""
                    If aTargetD_P.ParameterPossibleEqualsCheck(atmpD_P, False, sExistingMessage) Then
                        ' Under Option Strict Off the length converts to Boolean, so only a match
                        ' that produced a non-empty message is treated as a conflict.
                        If Len(sExistingMessage) Then
                            sTitle = "You have the Parameter [" & aTargetD_P.ParameterName & "] found in the target list." & vbCrLf & vbCrLf & sExistingMessage & _
                                    vbCrLf & vbCrLf & "Do you want to replace the existing one?" & vbCrLf & vbCrLf & _
                                    "Click on 'Yes' to replace the target with selected item; " & vbCrLf & _
                                    "Click on 'No' to Not add the selected item; " & vbCrLf & _
                                    "Click on 'Cancel' to stop."

                            If blnDialogShown Then
                                frmConfirm = New EltaTix.frmConfirmReplace
                                frmConfirm.ShowMessage = sTitle
                                frmConfirm.ShowDialog()
                                eResponse = frmConfirm.UserConfirmedAction
                                blnDialogShown = frmConfirm.AskAgain
                                frmConfirm.Dispose()
                            End If

                            If eResponse = DialogResult.Cancel Then
                                ' Exit Sub still runs the Finally block, so layout resumes. Items
                                ' inserted before the Cancel stay in aParameterWorkingOn and the
                                ' list is refreshed.
                                If iTotalDBs > 0 Then WhenWorkingOnGroupChanged()
                                Exit Sub
                            End If

                            ' Yes records the conflicting entry so it is removed just before the
                            ' new item is inserted.
                            If eResponse = DialogResult.Yes Then
                                iExistingItemIndex = j
                                Exit For
                            End If

                            If eResponse = DialogResult.No Then
                                blnInsertItem = False
                                Exit For
                            End If
                        End If
                    End If
                Next

                If blnInsertItem Then
                    If Not iExistingItemIndex = -1 Then
                        ' The removal happens before the insert; when the removed entry sat above
                        ' the insert position, the later entries shift up one, so the new item
                        ' lands one place lower among its neighbours.
                        aParameterWorkingOn.RemoveAt(iExistingItemIndex)
                    End If
                    aParameterWorkingOn.Insert(iInsertposition, aTargetD_P)
                    WorkingOnGroupHasBeenChanged = True
                    iTotalDBs = iTotalDBs + 1
                End If
            Next

            ' The list is refreshed once after the loop rather than per item; the count message is
            ' logged even when it is zero.
            If iTotalDBs > 0 Then
                WhenWorkingOnGroupChanged()
            End If
            s_Message = CStr(iTotalDBs) & " items are added/replaced. "
            InsertMessage(s_Message, False)
        Catch excep As Exception
            Dim s_Temp As String = Err.Description
            s_Message = "Insert new Parameter failed." & vbCrLf & s_Temp
            MessageBox.Show(s_Message, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Also runs on the Cancel exit, so layout is always resumed.
            lstWorkingOn.ResumeLayout()
        End Try
    End Sub

    Private Sub DeleteFromWorkingOnList()
        Try
            Dim i As Integer
            Dim iSelectedCount As Integer
            Dim eResponse As System.Windows.Forms.DialogResult
            Dim aSelectedItems As ArrayList
            Dim iArrayListIndex As Integer

            If lstWorkingOn.SelectedIndex = -1 Then
                Exit Sub
            End If

            If lstWorkingOn.Items.Count = 0 Then
                Exit Sub
            End If

            iSelectedCount = lstWorkingOn.SelectedIndices.Count

            If iSelectedCount = 0 Then
                Exit Sub
            End If

            eResponse = MessageBox.Show("Do you want to delete the item(s) from WorkingOn group?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If eResponse = DialogResult.No Then
                Exit Sub
            End If

            ' The selection is copied first, so removals work from a fixed set of items.
            aSelectedItems = New ArrayList

            For i = 0 To iSelectedCount - 1
                aSelectedItems.Add(lstWorkingOn.SelectedItems(i))
            Next

            If aSelectedItems.Count > 0 Then
                For i = 0 To aSelectedItems.Count - 1
                    ' Items are matched back by ParameterName, so each selected item removes the
                    ' first array entry with that name, ignoring case.
                    If FindOriginalArrayListPosition(aSelectedItems(i), iArrayListIndex) Then
                        aParameterWorkingOn.RemoveAt(iArrayListIndex)
                    End If
                Next
            End If

            ' The refresh and the change flag happen even if no selected item was found in the
            ' array.
            WhenWorkingOnGroupChanged()
            WorkingOnGroupHasBeenChanged = True

        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Like the closing prompt but with no Cancel. Returns True when nothing changed, the user
    ''' declines, or the save succeeds; returns False only when saving fails or an exception occurs.
    ''' </summary>
    Private Function AskIfSave() As Boolean
        Try
            If WorkingOnGroupHasBeenChanged Then
                Dim responseR As DialogResult = MessageBox.Show("Do you want to save the change?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If responseR = Windows.Forms.DialogResult.Yes Then
                    If Not SaveWorkingOnGroup() Then
                        MessageBox.Show("Save parameter list change failed.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    End If
                End If
            End If
            Return True
        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub MarkMatchedParameter()
        Dim i As Integer, j As Integer
        Dim iWO As Integer
        Dim iSour As Integer
        Dim tmpWO As EltaTix.clsParameter, tmpSour As EltaTix.clsParameter
        Dim strWO As String, strSour As String

        Try
            ' If either list is empty nothing is reset, so flags from an earlier run stay on the
            ' working items.
            If aParameterWorkingOn.Count = 0 Or aParameterSource.Count = 0 Then
                Exit Sub
            End If
            iWO = aParameterWorkingOn.Count - 1
            iSour = aParameterSource.Count - 1

            ' Each entry is copied into a scratch parameter before comparing; the flags are
            ' written to the originals.
            tmpSour = New EltaTix.clsParameter("", False)
            tmpWO = New EltaTix.clsParameter("", False)

            GetProgressBarReady(iWO, 4, 1)

            ' All source flags are cleared first; a source entry ends flagged only if some working
            ' item matched it.
            For j = 0 To iSour
                aParameterSource.Item(j).QAFlag = False
            Next

            ' Both loops apply the same match; this one also advances the progress bar and runs
            ' only once loading has set blnStartSyn. Each working item is compared with source
            ' entries until its first match, so 3 working and 5 source items take at most 15
            ' comparisons.
            If blnStartSyn Then
                For i = 0 To iWO
                    tmpWO.CopyParameterPropertiesFrom(aParameterWorkingOn(i))
                    strWO = tmpWO.ParameterName
                    aParameterWorkingOn(i).QAFlag = False
                    aParameterWorkingOn(i).QAString = ""

                    ProgressBar1.Value = i + 2
                    ProgressBar1.PerformStep()

                    For j = 0 To iSour
                        tmpSour.CopyParameterPropertiesFrom(aParameterSource(j))
                        strSour = tmpSour.ParameterName

                        ' With chkCompare_P unchecked, a match is an equal ParameterName ignoring
                        ' case; when it is checked, ParameterPossibleEqualsTo decides. The first
                        ' match flags both sides, copies the source CasNum into QAString, and
                        ' stops the inner scan.
                        If Not chkCompare_P.Checked Then
                            If strWO.ToUpper = strSour.ToUpper Then
                                aParameterWorkingOn(i).QAFlag = True
                                aParameterSource(j).QAFlag = True
                                aParameterWorkingOn(i).QAString = tmpSour.CasNum
                                Exit For
                            End If
                            Continue For
                        End If

                        If tmpWO.ParameterPossibleEqualsTo(tmpSour, True) Then
                            aParameterWorkingOn(i).QAFlag = True
                            aParameterSource(j).QAFlag = True
                            aParameterWorkingOn(i).QAString = tmpSour.CasNum
                            Exit For
                        End If
                    Next
                Next
                Exit Sub
            End If

            ' Same matching without progress updates, used while blnStartSyn is False.
            For i = 0 To iWO
                tmpWO.CopyParameterPropertiesFrom(aParameterWorkingOn(i))
                strWO = tmpWO.ParameterName
                aParameterWorkingOn(i).QAFlag = False
                aParameterWorkingOn(i).QAString = ""
                For j = 0 To iSour
                    tmpSour.CopyParameterPropertiesFrom(aParameterSource(j))
                    strSour = tmpSour.ParameterName
                    If Not chkCompare_P.Checked Then
                        If strWO.ToUpper = strSour.ToUpper Then
                            aParameterWorkingOn(i).QAFlag = True
                            aParameterSource(j).QAFlag = True
                            aParameterWorkingOn(i).QAString = tmpSour.CasNum
                            Exit For
                        End If
                        Continue For
                    End If

                    If tmpWO.ParameterPossibleEqualsTo(tmpSour, True) Then
                        aParameterWorkingOn(i).QAFlag = True
                        aParameterSource(j).QAFlag = True
                        aParameterWorkingOn(i).QAString = tmpSour.CasNum
                        Exit For
                    End If
                Next
            Next


        Catch excep As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The progress bar is turned off however the method leaves, including the early exit
            ' for empty lists.
            TurnOffProgressbar()
        End Try
    End Sub

End Class
