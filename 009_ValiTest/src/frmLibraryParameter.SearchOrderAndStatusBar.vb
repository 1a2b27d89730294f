' Supports the parameter library form's list handling: bulk selection in the source list, a
' three-pass search that finds a source entry matching the selected working-on parameter,
' reordering and sorting of the working-on list, switching between library and database views, a
' progress bar hosted in the status bar, and a wrap-around message history. The working-on list
' box and the aParameterWorkingOn collection are kept in the same order by every move and sort
' here. The search and other handlers report results through InsertMessage. Those messages land in
' the strAllMsgs ring buffer, which the status bar's back and next panels page through. Option
' Compare Text makes the = and InStr comparisons in this file ignore case.
Option Compare Text

Imports System.Data.Odbc
Imports System.Data.OleDb
Imports EltaTix.modCommonTools
Imports EltaTix.modSQLTools

Partial Public Class frmLibraryParameter
    Inherits System.Windows.Forms.Form

#Region "Listbox Related Function"

    ''' <summary>
    ''' Applies a bulk selection change to lstSource after a Yes/No confirmation: 0 selects every
    ''' item, 1 clears every item, 2 flips each item's state; any other option, or a No answer,
    ''' leaves the selection untouched.
    ''' </summary>
    Private Sub SelectionAction(ByVal iOption As Integer)
        '0 select all
        '1 disselection all
        '2 reverse item

        If lstSource.Items.Count = 0 Then Exit Sub

        Dim i As Integer = 0
        Dim iUBound As Integer = lstSource.Items.Count - 1

        Select Case iOption
            Case 0
                Dim strGivenMsg As String = "Select all the items?"
                Dim strGivenTitle As String = "Select items to edit"
                Dim iAnswer As DialogResult = MessageBox.Show(strGivenMsg, strGivenTitle, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If iAnswer = Windows.Forms.DialogResult.No Then Exit Sub

                For i = 0 To iUBound
                    lstSource.SetSelected(i, True)
                Next
            Case 1
                Dim strGivenMsg As String = "Disselect all the items?"
                Dim strGivenTitle As String = "Select items to edit"
                Dim iAnswer As DialogResult = MessageBox.Show(strGivenMsg, strGivenTitle, _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If iAnswer = Windows.Forms.DialogResult.No Then Exit Sub

                For i = 0 To iUBound
                    lstSource.SetSelected(i, False)
                Next
            Case 2
                Dim strGivenMsg As String = "Reverse your selection?"
                Dim strGivenTitle As String = "Select items to edit"
                Dim iAnswer As DialogResult = MessageBox.Show(strGivenMsg, strGivenTitle, _
               MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If iAnswer = Windows.Forms.DialogResult.No Then Exit Sub

                ' Toggling each index in turn reverses the selection, so with items 0 and 2 of
                ' four selected the result is items 1 and 3.
                For i = 0 To iUBound
                    If lstSource.GetSelected(i) = False Then
                        lstSource.SetSelected(i, True)
                    Else
                        lstSource.SetSelected(i, False)
                    End If
                Next
            Case Else
                Exit Sub

        End Select

    End Sub

#End Region


#Region "Searching Elments Related Sub Function"


    Private Sub cmnuFindMatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuFindMatch.Click

        '----------------------------------------------------------
        'make sure that there's something avaliable to use
        'if function here, then there's something in WorkingOn list and source list
        '----------------------------------------------------------
        AiSearch()

    End Sub


    ''' <summary>
    ''' Looks for the first lstSource entry after the start point that matches the selected
    ''' lstWorkingOn parameter, stopping at the first hit. It tries ParameterPossibleEqualsTo first,
    ''' then a substring test between the two names, then an optional user keyword. It selects the
    ''' hit and logs it through InsertMessage, or logs that nothing was found. Items are read
    ''' late-bound, because ListBox.Items returns Object.
    ''' </summary>
    Private Sub AiSearch()

        '----------------------------------------------------------
        ' only to find one match, and use first selection match, not best match
        ' but user can use ESC and shift ESC method to adjust it
        ' first of all : word contained
        ' second : has been contained
        ' third : multi words situation word contained
        '----------------------------------------------------------
        If lstWorkingOn.SelectedIndex <> -1 Then

            If lstWorkingOn.Items.Count = 0 Then Exit Sub
            If lstSource.Items.Count = 0 Then Exit Sub

            Dim iCurr As Integer
            Dim iNext As Integer
            Dim iFrom As Integer

            Try

                'initialise
                iCurr = lstWorkingOn.SelectedIndex

                'as selected source follow be
                If lstWorkingOn.Items(iCurr).QAFlag Then
                    optShowMP_Lib.Checked = True
                Else
                    optShowALLP_Lib.Checked = True
                End If

                'searching
                iFrom = 0

                Dim strParaCompare As String = lstWorkingOn.Items(lstWorkingOn.SelectedIndex).ToString

                Dim iStartIndex As Integer = lstSource.SelectedIndex

                ' A multi-selection is collapsed to the first selected index so the search has a
                ' single starting point.
                If lstSource.SelectedItems.Count > 1 Then
                    lstSource.SelectedItems.Clear()
                    lstSource.SelectedIndex = iStartIndex
                End If

                ' The prompt only appears when the selection is strictly inside the list; with no
                ' selection, the first item or the last item selected, the search starts at 0.
                If lstSource.SelectedIndex > 0 And lstSource.SelectedIndex < lstSource.Items.Count - 1 Then
                    Dim iAns As DialogResult = MessageBox.Show("Start from top?", "Searching", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If iAns = Windows.Forms.DialogResult.No Then
                        ' Starting just past the current match lets repeated clicks step on to the
                        ' next candidate instead of finding the same one again.
                        iFrom = lstSource.SelectedIndex + 1
                    Else
                        iFrom = 0
                    End If
                End If

                ' contained, find full info matched then this search over
                For iNext = iFrom To lstSource.Items.Count - 1
                    If lstWorkingOn.Items(iCurr).ParameterPossibleEqualsTo(lstSource.Items.Item(iNext), True) Then

                        lstSource.SelectedItems.Clear()
                        lstSource.SelectedIndex = iNext

                        InsertMessage("Found possible matching item [" & strParaCompare & "] : [" & _
                        lstSource.Items(iNext).ParameterName.ToString & "]", False)

                        Exit Sub
                    End If
                Next iNext

                'partial contained, find first appeared words 
                Dim strSrcWords As String
                Dim strSrcParam As String
                strSrcParam = lstWorkingOn.Items(iCurr).ParameterName.ToString.ToUpper

                For iNext = iFrom To lstSource.Items.Count - 1
                    strSrcWords = lstSource.Items(iNext).ParameterName.ToString.ToUpper

                    ' Matches when either upper-cased name contains the other, so a working name
                    ' TEMP matches a source TEMP SENSOR and the reverse.
                    If InStr(strSrcParam, strSrcWords) > 0 Or _
                            InStr(strSrcWords, strSrcParam) > 0 Then

                        lstSource.SelectedItems.Clear()
                        lstSource.SelectedIndex = iNext

                        InsertMessage("Found partially possible matching item [" & strParaCompare & "] : [" & _
                        lstSource.Items(iNext).ParameterName.ToString & "]", False)
                        Exit Sub
                    End If
                Next iNext

                'else look up at multi words, search any words
                Dim strPair_Words As String
                Dim strKeyword_Input As String
                strPair_Words = lstWorkingOn.Items(iCurr).ParameterName.ToString

                ' The keyword pass is offered only for names containing a space; InputBox returns
                ' an empty string on cancel, which ends the search.
                If InStr(strPair_Words, " ") > 0 Then

                    strKeyword_Input = InputBox("Please define the key word you want to search.", "Advanced search", strPair_Words)
                    If Len(strKeyword_Input) = 0 Then Exit Sub

                    ' A keyword equal to the full name would repeat the second pass, so it is
                    ' rejected.
                    If strKeyword_Input.ToLower = strPair_Words.ToLower Then
                        MessageBox.Show("Please use a different key word", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If

                    strKeyword_Input = strKeyword_Input.ToUpper

                    ' Leading spaces are stripped one character at a time; an all-blank keyword
                    ' becomes empty and exits on the next check.
                    Do While Mid(strKeyword_Input, 1, 1) = " "
                        strKeyword_Input = Mid(strKeyword_Input, 2)
                    Loop
                    If Len(strKeyword_Input) = 0 Then Exit Sub

                    ' Mid with only a start of Len returns the last character, so trailing spaces
                    ' are removed until the keyword ends in a non-space.
                    Do While Mid(strKeyword_Input, Len(strKeyword_Input)) = " "
                        strKeyword_Input = Mid(strKeyword_Input, 1, Len(strKeyword_Input) - 1)
                    Loop

                    For iNext = iFrom To lstSource.Items.Count - 1
                        strSrcWords = lstSource.Items(iNext).ParameterName.ToString.ToUpper
                        If InStr(strSrcWords, strKeyword_Input) > 0 Then

                            lstSource.SelectedItems.Clear()
                            lstSource.SelectedIndex = iNext

                            InsertMessage("Found partially possible matching item [" & strParaCompare & "] : [" & _
                            lstSource.Items(iNext).ParameterName.ToString & "]", False)

                            Exit Sub
                        End If
                    Next iNext
                End If

                'if still find nothing, means no match matched match
                InsertMessage("Could not find possible matching item of " & strParaCompare, False)

            Catch ex As Exception
                MessageBox.Show("Could not find possible matching library item." & _
                 vbCrLf & Err.Description, _
                 "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End If

    End Sub

#End Region


#Region "Ordering Working On Lists Elements Related Subs"


    ''' <summary>
    ''' Moves the selected working-on item up one place in both the list box and
    ''' aParameterWorkingOn, keeping the two in the same order, and reselects it at its new
    ''' position.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUp.Click

        Try

            Dim iCurrentSelelctedIndex As Integer
            Dim Item As New EltaTix.clsParameter

            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
            Item = CType(lstWorkingOn.SelectedItem, EltaTix.clsParameter) 'store top item first
            iCurrentSelelctedIndex = lstWorkingOn.SelectedIndex

            'zero check
            If iCurrentSelelctedIndex = 0 Then Exit Sub

            ' Inserting the item above shifts the original down by one, so it is removed at index
            ' + 1; for index 3 the item goes in at 2 and the old copy leaves from 4.
            lstWorkingOn.Items.Insert(iCurrentSelelctedIndex - 1, Item)
            aParameterWorkingOn.Insert(iCurrentSelelctedIndex - 1, Item)

            lstWorkingOn.Items.RemoveAt(iCurrentSelelctedIndex + 1)
            aParameterWorkingOn.RemoveAt(iCurrentSelelctedIndex + 1)

            lstWorkingOn.Refresh()

            If iCurrentSelelctedIndex >= 1 Then
                lstWorkingOn.SelectedIndex = iCurrentSelelctedIndex - 1
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Moves the selected working-on item down one place in both the list box and
    ''' aParameterWorkingOn and reselects it; the last item stays put.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDown.Click

        Try

            Dim iCurrentSelelctedIndex As Integer
            Dim Item As New EltaTix.clsParameter

            If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
            Item = CType(lstWorkingOn.SelectedItem, EltaTix.clsParameter) 'store top item first
            iCurrentSelelctedIndex = lstWorkingOn.SelectedIndex

            'last item check
            If iCurrentSelelctedIndex = lstWorkingOn.Items.Count - 1 Then Exit Sub

            ' Removing first shifts the item below up into this index, so inserting at index + 1
            ' swaps the two; for index 2 the old item 3 ends at 2 and the moved one at 3.
            lstWorkingOn.Items.RemoveAt(iCurrentSelelctedIndex)
            aParameterWorkingOn.RemoveAt(iCurrentSelelctedIndex)

            lstWorkingOn.Items.Insert(iCurrentSelelctedIndex + 1, Item)
            aParameterWorkingOn.Insert(iCurrentSelelctedIndex + 1, Item)
            lstWorkingOn.Refresh()

            lstWorkingOn.SelectedIndex = iCurrentSelelctedIndex + 1

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Sorts the working-on list by each item's display text, then rebuilds aParameterWorkingOn
    ''' from the new list order so both stay aligned.
    ''' </summary>
    Private Sub btnSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSort.Click

        Try

            Dim i As Integer
            Dim item As New EltaTix.clsParameter

            lstWorkingOn.Sorted = True
            lstWorkingOn.Refresh()
            ' Turning Sorted back off keeps the sorted order but stops automatic sorting, so the
            ' index-based Insert calls in btnUp and btnDown still place items where asked.
            lstWorkingOn.Sorted = False

            aParameterWorkingOn.Clear()
            For i = 0 To lstWorkingOn.Items.Count - 1
                aParameterWorkingOn.Add(lstWorkingOn.Items(i))
            Next

            ' Marks the working-on group as changed for code elsewhere in the form.
            WorkingOnGroupHasBeenChanged = True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region


#Region "Show Parameter model changes"

    ''' <summary>
    ''' Up, Down and Sort are enabled only while the all-parameters database view is chosen; this
    ''' and the next handler disable them before reloading.
    ''' </summary>
    Private Sub optShowMP_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMP_DB.CheckedChanged

        ' CheckedChanged fires for the button being cleared as well as the one being set, so the
        ' Checked test makes only the newly chosen view reload.
        If optShowMP_DB.Checked Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            btnSort.Enabled = False

            ShowParametersFromDB()
        End If

    End Sub

    Private Sub optShowUMP_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMP_DB.CheckedChanged

        If optShowUMP_DB.Checked Then
            btnUp.Enabled = False
            btnDown.Enabled = False
            btnSort.Enabled = False

            ShowParametersFromDB()
        End If

    End Sub

    Private Sub optShowAllP_DB_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowAllP_DB.CheckedChanged

        If optShowAllP_DB.Checked Then
            btnUp.Enabled = True
            btnDown.Enabled = True
            btnSort.Enabled = True

            ShowParametersFromDB()
        End If

    End Sub

    ''' <summary>
    ''' Each library view button reloads the source list only when it becomes checked, which also
    ''' happens when AiSearch sets it in code.
    ''' </summary>
    Private Sub optShowMP_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowMP_Lib.CheckedChanged

        If optShowMP_Lib.Checked Then
            ShowParametersFromLib()
        End If

    End Sub

    Private Sub optShowUMP_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowUMP_Lib.CheckedChanged

        If optShowUMP_Lib.Checked Then
            ShowParametersFromLib()
        End If

    End Sub

    Private Sub optShowALLP_Lib_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowALLP_Lib.CheckedChanged
        If optShowALLP_Lib.Checked Then
            ShowParametersFromLib()
        End If
    End Sub

#End Region

#Region "Progess bar Related Subs"

    ''' <summary>
    ''' Shows ProgressBar1 over the message panel and primes it, doing nothing unless blnStartSyn is
    ''' set. Maximum is the given max plus margin, and the bar starts at 1 plus one step; for max
    ''' 100, margin 10 and step 5 that gives Maximum 110 and Value 6.
    ''' </summary>
    Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, ByVal intGivenMargin As Integer, ByVal intGivenStep As Integer)

        If blnStartSyn = False Then Exit Sub
        ' OwnerDraw makes the status bar raise DrawItem for this panel, and the Refresh triggers
        ' it so StatusBar1_DrawItem can size the bar to the panel before it is filled.
        stpMessage.Style = StatusBarPanelStyle.OwnerDraw
        ProgressBar1.Visible = True
        StatusBar1.Refresh()
        ProgressBar1.Maximum = intGivenMax + intGivenMargin
        ProgressBar1.Step = intGivenStep
        ProgressBar1.Value = 1
        ProgressBar1.PerformStep()

    End Sub

    ''' <summary>
    ''' Restores the default cursor and returns the message panel to text style so InsertMessage
    ''' text shows again in place of the bar.
    ''' </summary>
    Private Sub TurnOffProgressbar()
        Me.Cursor = Cursors.Default
        stpMessage.Style = StatusBarPanelStyle.Text
        ProgressBar1.Visible = False
    End Sub

    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        'attach process bar into statusbar
        If sbdevent.Panel Is stpMessage Then
            Dim rect As Rectangle = New Rectangle(sbdevent.Bounds.X, _
                                       sbdevent.Bounds.Y, _
                                       sbdevent.Bounds.Width, _
                                       sbdevent.Bounds.Height)
            ProgressBar1.Bounds = rect
        End If
    End Sub

#End Region


#Region "Status Bar Elements Related Subs"


    ''' <summary>
    ''' Routes clicks on the back and next panels to the message history; the options, message and
    ''' front panels have no action.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        If e.StatusBarPanel Is stpBack Then
            ShowLastMessage()
        End If

        If e.StatusBarPanel Is stpNext Then
            ShowNextMessage()
        End If

        If e.StatusBarPanel Is stpOptions Then
        End If

        If e.StatusBarPanel Is stpMessage Then
        End If

        If e.StatusBarPanel Is stpFront Then
        End If
    End Sub

#End Region

#Region "message recording and show back"

    ''' <summary>
    ''' Stores a message in the strAllMsgs ring buffer and shows it in the message panel.
    ''' intAllMsgCount is the next slot to write, and intMsgIndex is the slot on display. Errors get
    ''' a running number from intErrMsgCount.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)

        'to insert the new message
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Wraps the write slot once it passes the array's upper bound; Mod binds tighter than
            ' the minus, so with an upper bound of 99 a count of 100 gives 100 Mod 99 - 1 = 0 and
            ' the oldest slot is overwritten.
            intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
        End If

        If blnIsItAError Then
            intErrMsgCount += 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount
        intAllMsgCount += 1

    End Sub

    ''' <summary>
    ''' Steps the displayed message back one slot, wrapping from 0 to the upper bound; an empty or
    ''' unset slot leaves the display and intMsgIndex unchanged, so browsing stops at slots never
    ''' written.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim iTemp As Integer = intMsgIndex
        If iTemp = 0 Then
            iTemp = UBound(strAllMsgs)
        Else
            iTemp -= 1
        End If
        If strAllMsgs(iTemp) IsNot Nothing AndAlso _
                Len(strAllMsgs(iTemp)) <> 0 Then
            stpMessage.Text = strAllMsgs(iTemp)
            intMsgIndex = iTemp
        End If
    End Sub

    ''' <summary>
    ''' Steps the displayed message forward one slot, wrapping from the upper bound to 0, with the
    ''' same rule that an empty slot is not shown.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim iTemp As Integer = intMsgIndex
        If iTemp = UBound(strAllMsgs) Then
            iTemp = 0
        Else
            iTemp += 1
        End If
        If strAllMsgs(iTemp) IsNot Nothing AndAlso _
                Len(strAllMsgs(iTemp)) <> 0 Then
            stpMessage.Text = strAllMsgs(iTemp)
            intMsgIndex = iTemp
        End If
    End Sub

#End Region

End Class
