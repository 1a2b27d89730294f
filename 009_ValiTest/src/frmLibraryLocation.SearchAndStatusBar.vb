' Finds a library location matching the selected working item and keeps the status bar's progress
' bar and message history. AiSearch tries three passes over lstSource: the item's own
' LocationPossibleEqualsTo test, then containment either way between location names, then a
' keyword the user types. Each hit selects the row and reports through InsertMessage.
' InsertMessage, ShowLastMessage and ShowNextMessage share the circular strAllMsgs buffer, with
' intAllMsgCount as the next write slot and intMsgIndex as the shown slot. Option Compare Text
' makes string "=" and InStr ignore case.
Option Compare Text

Partial Public Class frmLibraryLocation
	Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region


	''' <summary>
	''' Each radio button reloads a list only when it becomes checked, so the matching unchecked
	''' event does not load it twice.
	''' </summary>
	Private Sub optShowAllL_DB_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAllL_DB.CheckedChanged
		If optShowAllL_DB.Checked = True Then
			ShowLocationsFromDB()
		End If
	End Sub
	Private Sub optShowML_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowML_Lib.CheckedChanged
		If optShowML_Lib.Checked = True Then
			ShowLocationsFromLib()
		End If
	End Sub
	Private Sub optShowUML_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowUML_Lib.CheckedChanged
		If optShowUML_Lib.Checked = True Then
			ShowLocationsFromLib()
		End If
	End Sub
	Private Sub optShowAllL_Lib_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optShowAllL_Lib.CheckedChanged
		If optShowAllL_Lib.Checked = True Then
			ShowLocationsFromLib()
		End If
	End Sub

	Private Sub cmnuFindItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuFindItem.Click
		AiSearch()
	End Sub
	Private Sub AiSearch()
		Dim intLWOIndex, intSource, intStartPosition As Integer, intPos As Integer
		Dim msg As DialogResult
		Dim strLWO, strSource, strKeyWord As String
		If lstWorkingOn.SelectedIndex = -1 Then Exit Sub
		If lstSource.Items.Count = 0 Then Exit Sub
		Try ' set up
			intLWOIndex = lstWorkingOn.SelectedIndex
			' Setting Checked raises the CheckedChanged handler, which calls ShowLocationsFromLib
			' before the passes below read lstSource. A button that is already checked raises no
			' event.
			If lstWorkingOn.Items.Item(intLWOIndex).QAFlag Then
				optShowML_Lib.Checked = True
			Else
				optShowAllL_Lib.Checked = True
			End If
			intStartPosition = 0
			strLWO = lstWorkingOn.Items(lstWorkingOn.SelectedIndex).ToString
			intSource = lstSource.SelectedIndex
			' A multi-selection is cut down to the one row SelectedIndex reports, so that row is
			' the start point.
			If lstSource.SelectedItems.Count > 1 Then
				lstSource.SelectedItems.Clear()
				lstSource.SelectedIndex = intSource
			End If
			' The prompt appears only when the selection is strictly inside the list. No selection
			' (-1), the first row or the last row all search from row 0.
			If lstSource.SelectedIndex > 0 And lstSource.SelectedIndex < lstSource.Items.Count - 1 Then
				msg = MessageBox.Show("Start from top?", "Searching", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
				If msg = Windows.Forms.DialogResult.No Then
					intStartPosition = lstSource.SelectedIndex + 1
				Else
					intStartPosition = 0
				End If
			End If
			' search possible matched items
			For intPos = intStartPosition To lstSource.Items.Count - 1
				' The item's own equality test wins over name matching, so this pass runs over all
				' rows before any keyword pass.
				If lstWorkingOn.Items.Item(intLWOIndex).LocationPossibleEqualsTo(lstSource.Items.Item(intPos)) Then
					lstSource.SelectedItems.Clear()
					lstSource.SelectedIndex = intPos
					InsertMessage("Found possible matching item of " & strLWO, False)
					Exit Sub ' finish searching because this is the important one
				End If
			Next
			' search wanted item by keyword
			strKeyWord = lstWorkingOn.Items.Item(intLWOIndex).LocationName.ToString.ToUpper
			For intPos = intStartPosition To lstSource.Items.Count - 1
				strSource = lstSource.Items.Item(intPos).LocationName.ToString.ToUpper
				' A match in either direction counts: keyword "MAIN HALL" and source "HALL" give
				' InStr = 6, so that row is selected.
				If (InStr(strKeyWord, strSource) > 0) Or (InStr(strSource, strKeyWord) > 0) Then
					lstSource.SelectedItems.Clear()
					lstSource.SelectedIndex = intPos
					InsertMessage("Found partially possible matching item of " & strLWO, False)
					Exit Sub
				End If
			Next
			strKeyWord = lstWorkingOn.Items.Item(intLWOIndex).LocationName.ToString
			' Manual keywords are offered only for multi-word names, where part of the name may
			' match better than the whole.
			If InStr(strKeyWord, " ") > 0 Then
				Dim strInput As String
				strInput = InputBox("Please define the key word you want to search.", "Advanced search", strKeyWord)
				If Len(strInput) = 0 Then Exit Sub
				' The full name was already tried in the pass above, so the same text would find
				' nothing new.
				If strInput.ToLower = strKeyWord.ToLower Then
					MessageBox.Show("Please use a different key word", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
					Exit Sub
				End If
				strInput = strInput.ToUpper
				Do Until Mid(strInput, 1, 1) <> " "
					strInput = Mid(strInput, 2)
				Loop
				' An entry of only spaces stops here, since the trailing loop would otherwise call
				' Mid with a start of 0.
				If Len(strInput) = 0 Then Exit Sub
				Do Until Mid(strInput, Len(strInput)) <> " "
					strInput = Mid(strInput, 1, Len(strInput) - 1)
				Loop
				For intPos = intStartPosition To lstSource.Items.Count - 1
					strSource = lstSource.Items.Item(intPos).LocationName.ToString.ToUpper
					If InStr(strSource, strInput) > 0 Then
						lstSource.SelectedItems.Clear()
						lstSource.SelectedIndex = intPos
						InsertMessage("Found partially possible matching item of " & strLWO, False)
						Exit Sub
					End If
				Next
			End If
			InsertMessage("Could not find possible matching item of " & strLWO, False)
		Catch Excpt As Exception
			' Err.Description and Err.Number carry the caught exception's details.
			MessageBox.Show("Could not find possible matching library item." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	''' <summary>
	''' Works only while blnStartSyn is set. OwnerDraw makes StatusBar1 raise DrawItem, which places
	''' ProgressBar1 over the message panel. Max 100, margin 5, step 1 gives Maximum 105 and Value 2
	''' after the first step.
	''' </summary>
	Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, ByVal intGivenMargin As Integer, ByVal intGivenStep As Integer)
		If blnStartSyn = False Then Exit Sub
		stpMessage.Style = StatusBarPanelStyle.OwnerDraw
		ProgressBar1.Visible = True
		StatusBar1.Refresh()
		ProgressBar1.Maximum = intGivenMax + intGivenMargin
		ProgressBar1.Step = intGivenStep
		ProgressBar1.Value = 1
		ProgressBar1.PerformStep()
	End Sub
	''' <summary>
	''' Going back to the Text style stops DrawItem, so the panel shows message text again.
	''' </summary>
	Private Sub TurnOffProgressbar()
		Me.Cursor = Cursors.Default
		stpMessage.Style = StatusBarPanelStyle.Text
		ProgressBar1.Visible = False
	End Sub
	Private Sub StatusBar1_DrawItem(ByVal sender As System.Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
		If sbdevent.Panel Is stpMessage Then
			Dim rect As New Rectangle(sbdevent.Bounds.X, _
			sbdevent.Bounds.Y, _
			sbdevent.Bounds.Width, _
			sbdevent.Bounds.Height)
			ProgressBar1.Bounds = rect
		End If
	End Sub

	''' <summary>
	''' Back and Next panels browse the message history.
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
	Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
		' Wraps the write slot once it passes the end. With an upper bound of 9, a count of 10
		' gives 10 Mod 9 - 1 = 0, so writing restarts at the first slot.
		If intAllMsgCount > UBound(strAllMsgs) Then intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
		If blnIsItAError Then
			intErrMsgCount += 1
			' Errors get a running number that is never reset.
			strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
		Else
			strAllMsgs(intAllMsgCount) = strGivenMessage
		End If
		stpMessage.Style = StatusBarPanelStyle.Text
		stpMessage.Text = strAllMsgs(intAllMsgCount)
		' Browsing starts from the newest message.
		intMsgIndex = intAllMsgCount
		intAllMsgCount += 1
	End Sub
	''' <summary>
	''' Moves one slot back, going from 0 round to the last slot. An empty or Nothing slot leaves
	''' the display and intMsgIndex unchanged, so browsing stops at the oldest message.
	''' </summary>
	Private Sub ShowLastMessage()
		Dim intLastMsgIndex As Integer
		intLastMsgIndex = intMsgIndex
		If intLastMsgIndex = 0 Then
			intLastMsgIndex = UBound(strAllMsgs)
		Else
			intLastMsgIndex -= 1
		End If
		If (strAllMsgs(intLastMsgIndex) IsNot Nothing) AndAlso (Len(strAllMsgs(intLastMsgIndex)) <> 0) Then
			stpMessage.Text = strAllMsgs(intLastMsgIndex)
			intMsgIndex = intLastMsgIndex
		End If
	End Sub
	''' <summary>
	''' Mirrors ShowLastMessage going forward, wrapping from the last slot to 0, and stops at
	''' unwritten slots.
	''' </summary>
	Private Sub ShowNextMessage()
		Dim intNextMsgIndex As Integer

		intNextMsgIndex = intMsgIndex
		If intNextMsgIndex = UBound(strAllMsgs) Then
			intNextMsgIndex = 0
		Else
			intNextMsgIndex += 1
		End If
		If (strAllMsgs(intNextMsgIndex) IsNot Nothing) AndAlso (Len(strAllMsgs(intNextMsgIndex)) <> 0) Then
			stpMessage.Text = strAllMsgs(intNextMsgIndex)
			intMsgIndex = intNextMsgIndex
		End If
	End Sub

End Class
