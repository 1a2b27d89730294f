' Maintains a list of unit conversion entries, each pairing a name with a formula, that are loaded
' from an XML template at SelectedTemplatePath. The ArrayList aUCF_AllList and the lstAll list box
' hold the same entries in the same order, so each move, insert, delete, sort and merge updates
' both, and saving first rebuilds the ArrayList from the list box. Selecting an entry shows it in
' two text boxes that become editable only after Edit, and the next selection change writes the
' edits back into the previously selected entry. WorkingOnGroupHasBeenChanged marks unsaved work
' for the close prompt, and status messages go into a 20-slot ring that the status bar can page
' through. Option Compare Text makes the = string comparisons below case-insensitive.
Option Compare Text
Option Explicit On
Imports System.Collections
Imports System.Data.OleDb
Imports System.Security.Permissions
Imports EltaTix.clsLibrary
Imports EltaTix.clsParameterWizardData
Imports System.String
Imports System.Text.StringBuilder
Imports EltaTix.clsGX300
Imports EltaTix.clsField

Public Class frmUnitConversionManagement

#Region "Global Variables definitions"

  ''' <summary>
  ''' Set by the Cancel and OK buttons; when True, closing skips the save prompt.
  ''' </summary>
  Public Property UserCancel() As Boolean
  ''' <summary>
  ''' Unsaved-changes flag, set by every list change and cleared only by a successful save.
  ''' </summary>
  Public Property WorkingOnGroupHasBeenChanged() As Boolean
  ''' <summary>
  ''' Output for the caller, taken from the formula text box whenever the form closes, including
  ''' after Cancel.
  ''' </summary>
  Public Property SelectedUnitConversionFormula() As String
  ''' <summary>
  ''' Input path loaded on Load; after a successful save it holds the newly saved path.
  ''' </summary>
  Public Property SelectedTemplatePath() As String

  ''' <summary>
  ''' Working copy of the entries, kept index for index in step with lstAll.Items.
  ''' </summary>
  Dim aUCF_AllList As New System.Collections.ArrayList
  Dim blnEditingNow As Boolean = False
  ''' <summary>
  ''' Index whose values the text boxes currently show, so edits can be written back to it after the
  ''' selection has already moved.
  ''' </summary>
  Dim intLastSelectedIndex As Integer = -1
  ''' <summary>
  ''' Stays False while the list is first filled so SelectedIndexChanged ignores those events.
  ''' </summary>
  Dim blnStartReact As Boolean = False

  'FOR THE STATUSBAR
  Dim strAllMsgs(19) As String
  ''' <summary>
  ''' Running count of error messages, used to number them; it is never reset when the ring wraps.
  ''' </summary>
  Dim intErrMsgCount As Integer
  Dim intAllMsgCount As Integer
  ''' <summary>
  ''' Slot of the message currently shown, moved by the Back and Next panels.
  ''' </summary>
  Dim intMsgIndex As Integer

#End Region

#Region "Form Related Events"

  Private Sub frmUnitConversionManagement_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    ' Captured before the UserCancel check so the caller gets the formula whichever button closed
    ' the form.
    SelectedUnitConversionFormula = txtUnitUserFormula.Text

    If UserCancel Then Exit Sub

    Try
      'Check if template has been changed yet.
      If WorkingOnGroupHasBeenChanged Then
        Dim loDialogResult As DialogResult = MessageBox.Show("Do you want to save the changes before closing the window?", "Exit", MessageBoxButtons.YesNoCancel)

        ' Cancel in the prompt keeps the form open; No closes without saving.
        If loDialogResult = DialogResult.Cancel Then
          e.Cancel = True
          Exit Sub
        End If

        If loDialogResult = DialogResult.Yes Then SaveTheTemplate()
      End If
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub frmUnitConversionManagement_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    UserCancel = False
    blnStartReact = False

    Try
      InsertMessage("Unit Conversion Template: " & SelectedTemplatePath, False)

      If OpenValidValueListTemplate(SelectedTemplatePath, aUCF_AllList, False) Then 'The template items will be appended into the list.
        Call RefreshListBox()
      End If

      ' Enabled before selecting the first item so that this selection fills the text boxes.
      blnStartReact = True
      If lstAll.Items.Count > 0 Then lstAll.SelectedIndex = 0

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    UserCancel = True
    Me.Close()
  End Sub

  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    UserCancel = False
    Me.Close()
  End Sub

  Private Sub btnSaveUnit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveUnit.Click
    SaveTheTemplate()
  End Sub

  Private Sub SaveTheTemplate()
    Dim i As Integer
    Dim strUnitPath As String
    Try
      With SaveFileDialog1
        .InitialDirectory = g_objAiFolder.SelectFolder
        .Title = "Save Current Unit Conversion Template"
        .Filter = "Unit Conversion Template (*.xml)|*.xml|All Files (*.*)|*.*"
        .FilterIndex = 1
        .FileName = ""
      End With
      ' A cancelled dialog leaves the list and the changed flag untouched.
      If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
      strUnitPath = SaveFileDialog1.FileName()
      Call ResetCurrentDirectory_AfterFileReturned(strUnitPath, False)

      ' The list box order is authoritative, since sorting reorders only the list box, so the
      ' ArrayList is rebuilt from it before saving.
      aUCF_AllList.Clear()
      For i = 0 To lstAll.Items.Count - 1
        aUCF_AllList.Add(lstAll.Items(i))
      Next i

      If SaveValidValueListCollection(aUCF_AllList, True, strUnitPath) Then
        InsertMessage("Unit conversion template is saved as " & strUnitPath, False)
        SelectedTemplatePath = strUnitPath
        WorkingOnGroupHasBeenChanged = False
      End If

    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region

#Region "List Control Related Events"

  ''' <summary>
  ''' Rebuilds lstAll from aUCF_AllList. Clearing drops the selection to -1, which the selection
  ''' handler ignores, so callers must reselect afterwards.
  ''' </summary>
  Private Sub RefreshListBox()
    Try
      Dim i As Integer

      lstAll.SuspendLayout()
      lstAll.Items.Clear()

      For i = 0 To aUCF_AllList.Count - 1
        lstAll.Items.Add(aUCF_AllList(i))
      Next i

      Me.InsertMessage("Unit Conversion Template Refreshed at " & Now().ToString, False)
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    Finally
      lstAll.ResumeLayout()
    End Try
  End Sub

  Private Sub lstAll_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAll.KeyDown
    ' Delete and Backspace act only when an item is selected.
    If lstAll.SelectedIndex = -1 Then Exit Sub
    If lstAll.Items.Count = 0 Then Exit Sub

    Try
      If e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then DeleteSelectedEntry()
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub DeleteSelectedEntry()
    Try
      Dim intDeleteIndex As Integer

      ' The selected item's text is used in the prompt, so an item must be selected before this is
      ' called.
      Dim loDialogResult As DialogResult = MessageBox.Show("Do you want to delete item: " & lstAll.SelectedItem.ToString, "Unit Conversion", MessageBoxButtons.YesNo)
      If loDialogResult = DialogResult.No Then Exit Sub

      ' Edit mode is cancelled without writing back, so pending text box edits for the deleted
      ' item are discarded.
      intDeleteIndex = lstAll.SelectedIndex
      blnEditingNow = False
      TurnControlOff()
      btnEdit.Enabled = True
      ' Removes the first equal object from the ArrayList, then the same position from the list
      ' box.
      aUCF_AllList.Remove(lstAll.Items(intDeleteIndex))
      lstAll.Items.RemoveAt(intDeleteIndex)
      ' Keeps the selection at the same position, which now holds the next item; if the last item
      ' was deleted it moves up. For example, deleting index 2 of 3 leaves 2 items, so index 1 is
      ' selected; deleting the only item selects -1.
      If intDeleteIndex <= lstAll.Items.Count - 1 Then
        lstAll.SelectedIndex = intDeleteIndex
      Else
        lstAll.SelectedIndex = lstAll.Items.Count - 1
      End If
      WorkingOnGroupHasBeenChanged = True
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub lstAll_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAll.SelectedIndexChanged
    If blnStartReact = False Then Exit Sub

    If lstAll.SelectedIndex = -1 Then Exit Sub

    Try
      ' In edit mode the text boxes still hold values for intLastSelectedIndex, not for the new
      ' selection, so they are written back there first.
      If blnEditingNow Then
        lstAll.Items.Item(intLastSelectedIndex).FieldValidValue = txtName.Text
        lstAll.Items.Item(intLastSelectedIndex).FieldDescription = txtUnitUserFormula.Text
        WorkingOnGroupHasBeenChanged = True
        intLastSelectedIndex = lstAll.SelectedIndex

        blnEditingNow = False
        TurnControlOff()
        btnEdit.Enabled = True

        ' Rebuilding the list makes the edited text show; reselecting then re-enters this handler
        ' with blnEditingNow False, which loads the new selection into the text boxes.
        Me.RefreshListBox()
        lstAll.SelectedIndex = intLastSelectedIndex
      Else
        ' Plain selection change: show the entry's name and formula read-only.
        txtName.Text = lstAll.Items(lstAll.SelectedIndex).FieldValidValue.ToString
        txtUnitUserFormula.Text = lstAll.Items(lstAll.SelectedIndex).FieldDescription.ToString
        intLastSelectedIndex = lstAll.SelectedIndex

        blnEditingNow = False
        TurnControlOff()
        btnEdit.Enabled = True
      End If
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region

#Region "Manipulate List Buttons Related Events"

  Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
    Try
      Dim intMoveToItem As Integer
      Dim objValidValueList As New EltaTix.clsValidValueList

      If lstAll.SelectedIndex = -1 Then Exit Sub

      objValidValueList = lstAll.SelectedItem
      intMoveToItem = lstAll.SelectedIndex
      If intMoveToItem = 0 Then Exit Sub

      ' Inserting a copy of the reference one slot higher pushes the original down to
      ' intMoveToItem + 1, where it is removed. For example, moving index 3: insert at 2, the
      ' original shifts to 4, remove 4.
      lstAll.Items.Insert(intMoveToItem - 1, objValidValueList)
      aUCF_AllList.Insert(intMoveToItem - 1, objValidValueList)
      lstAll.Items.RemoveAt(intMoveToItem + 1)
      aUCF_AllList.RemoveAt(intMoveToItem + 1)

      lstAll.Refresh()

      If intMoveToItem >= 1 Then lstAll.SelectedIndex = intMoveToItem - 1
      WorkingOnGroupHasBeenChanged = True
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
    Try
      Dim intMoveToItem As Integer
      Dim objValidValueList As New EltaTix.clsValidValueList

      If lstAll.SelectedIndex = -1 Then Exit Sub

      objValidValueList = lstAll.SelectedItem
      intMoveToItem = lstAll.SelectedIndex
      ' The last item cannot move down.
      If intMoveToItem = lstAll.Items.Count - 1 Then Exit Sub

      ' Removal happens first here, so inserting at intMoveToItem + 1 lands after the item that
      ' moved up. For example, with index 1 of 4: remove 1, the old index 2 becomes 1, insert at
      ' 2.
      lstAll.Items.RemoveAt(intMoveToItem)
      aUCF_AllList.RemoveAt(intMoveToItem)
      lstAll.Items.Insert(intMoveToItem + 1, objValidValueList)
      aUCF_AllList.Insert(intMoveToItem + 1, objValidValueList)

      lstAll.Refresh()

      lstAll.SelectedIndex = intMoveToItem + 1
      WorkingOnGroupHasBeenChanged = True
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click
    Try
      Dim i As Integer
      Dim objValidValueList As New EltaTix.clsValidValueList

      ' Turning Sorted on sorts the items by their displayed text; turning it off again keeps that
      ' order while allowing later inserts at given positions.
      lstAll.Sorted = True
      lstAll.Refresh()
      lstAll.Sorted = False

      ' Copies the new order back so aUCF_AllList matches the list box.
      aUCF_AllList.Clear()
      For i = 0 To lstAll.Items.Count - 1
        aUCF_AllList.Add(lstAll.Items(i))
      Next i

      WorkingOnGroupHasBeenChanged = True
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
    If lstAll.SelectedIndex = -1 Then Exit Sub
    If lstAll.Items.Count = 0 Then Exit Sub

    Call DeleteSelectedEntry()
  End Sub

#End Region

#Region "Edit Related Subs and Events"

  ''' <summary>
  ''' Makes the text boxes editable; the edits are committed by the next selection change or used by
  ''' Insert.
  ''' </summary>
  Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
    blnEditingNow = True
    TurnControlOn()
    btnEdit.Enabled = False
  End Sub

  Private Sub TurnControlOn()
    txtName.ReadOnly = False
    txtUnitUserFormula.ReadOnly = False
    btnInsert.Enabled = True
  End Sub

  Private Sub TurnControlOff()
    txtName.ReadOnly = True
    txtUnitUserFormula.ReadOnly = True
    btnInsert.Enabled = False
  End Sub

  ''' <summary>
  ''' Builds a new entry from the selected one plus the text box values and inserts it before the
  ''' selected item, so an item must be selected.
  ''' </summary>
  Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
    Try
      Dim objValidValueList As New EltaTix.clsValidValueList
      objValidValueList.CopyFrom(lstAll.SelectedItem)
      objValidValueList.FieldValidValue = txtName.Text
      objValidValueList.FieldDescription = txtUnitUserFormula.Text

      ' The ArrayList is updated first, while SelectedIndex still refers to the original position,
      ' so both lists insert at the same index.
      aUCF_AllList.Insert(lstAll.SelectedIndex, objValidValueList)
      lstAll.Items.Insert(lstAll.SelectedIndex, objValidValueList)

      ' Edit mode ends without writing back into the original entry; btnEdit stays disabled until
      ' the selection changes.
      blnEditingNow = False
      TurnControlOff()

      WorkingOnGroupHasBeenChanged = True
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region

#Region "Open and Merge Template"

  Private Sub btnOpenAndMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenAndMerge.Click
    Try
      Dim oNewList As Collections.ArrayList
      Dim intOriginalCount As Integer

      With OpenFileDialog1
        .InitialDirectory = g_objAiFolder.SelectFolder
        .Title = "Open Unit Conversion Template"
        .Filter = "Unit Conversion Template (*.xml)|*.xml|All Files (*.*)|*.*"
        .FilterIndex = 1
        .FileName = ""
      End With
      If OpenFileDialog1.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
      Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

      oNewList = New Collections.ArrayList

      ' The chosen file is read into a separate list and only its new entries are appended to the
      ' current ones.
      If OpenValidValueListTemplate(OpenFileDialog1.FileName, oNewList, False) Then
        intOriginalCount = Me.aUCF_AllList.Count
        Call MergeTwoVVL(Me.aUCF_AllList, oNewList)

        ' The list box is rebuilt and the changed flag set only when the merge added at least one
        ' entry.
        If intOriginalCount < Me.aUCF_AllList.Count Then
          WorkingOnGroupHasBeenChanged = True
          Me.RefreshListBox()
        End If
      End If
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Appends each entry of aGivenNewList unless aReturnList already has one with the same name
  ''' ignoring case and the same formula ignoring case and spaces. For example, "kPa" with "x *
  ''' 1000" matches an existing "KPA" with "X*1000" and is skipped.
  ''' </summary>
  Private Sub MergeTwoVVL(ByRef aReturnList As Collections.ArrayList, ByVal aGivenNewList As Collections.ArrayList)
    Try
      Dim blnToAdd As Boolean
      Dim i, j As Integer
      Dim strCompare As String = ""
      Dim strDescription As String = ""

      For i = 0 To aGivenNewList.Count - 1
        blnToAdd = True
        strCompare = aGivenNewList(i).FieldValidValue.ToString.ToLower
        strDescription = aGivenNewList(i).FieldDescription.ToString.ToLower.Replace(" ", "")

        ' The inner bound is read anew for each i, so entries appended earlier in this loop also
        ' count, and duplicates within the new file are dropped too.
        For j = 0 To aReturnList.Count - 1
          If strCompare = aReturnList(j).FieldValidValue.ToString.ToLower Then
            If strDescription = aReturnList(j).FieldDescription.ToString.ToLower.Replace(" ", "") Then
              blnToAdd = False
              Exit For
            End If
          End If
        Next j
        If blnToAdd Then aReturnList.Add(aGivenNewList(i))
      Next i
    Catch ex As Exception
      MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

#End Region

#Region "The StatusBar Control"

  ''' <summary>
  ''' Only the Back and Next panels act; the other panel branches do nothing.
  ''' </summary>
  Private Sub StatusBar1_PanelClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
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

  ''' <summary>
  ''' Stores a message in the 20-slot ring strAllMsgs and shows it; errors get a running error
  ''' number prefix.
  ''' </summary>
  Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
    If intAllMsgCount > UBound(strAllMsgs) Then
      ' Reached only when the count reaches 20, where 20 Mod 19 - 1 gives 0, so writing wraps to
      ' the first slot and overwrites the oldest messages.
      intAllMsgCount = intAllMsgCount Mod UBound(strAllMsgs) - 1
    End If

    If blnIsItAError Then
      intErrMsgCount = intErrMsgCount + 1
      strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
    Else
      strAllMsgs(intAllMsgCount) = strGivenMessage
    End If

    stpMessage.Style = StatusBarPanelStyle.Text
    stpMessage.Text = strAllMsgs(intAllMsgCount)
    ' The shown message becomes the starting point for Back and Next browsing.
    intMsgIndex = intAllMsgCount
    intAllMsgCount = intAllMsgCount + 1
  End Sub

  ''' <summary>
  ''' Steps back one slot, wrapping from 0 to 19; an empty or unused slot leaves the display and
  ''' position unchanged, so Back stops at the oldest message until the ring has wrapped.
  ''' </summary>
  Private Sub ShowLastMessage()
    Dim intPrevious As Integer

    intPrevious = intMsgIndex
    If intPrevious = 0 Then
      intPrevious = UBound(strAllMsgs)
    Else
      intPrevious = intPrevious - 1
    End If

    If strAllMsgs(intPrevious) IsNot Nothing Then
      If Len(strAllMsgs(intPrevious)) <> 0 Then
        stpMessage.Text = strAllMsgs(intPrevious)
        intMsgIndex = intPrevious
      End If
    End If
  End Sub

  ''' <summary>
  ''' Steps forward one slot, wrapping from 19 to 0; an empty slot stops movement. For example,
  ''' after three messages in slots 0 to 2, Next from slot 2 finds slot 3 unused and stays.
  ''' </summary>
  Private Sub ShowNextMessage()
    Dim intNext As Integer

    intNext = intMsgIndex
    If intNext = UBound(strAllMsgs) Then
      intNext = 0
    Else
      intNext = intNext + 1
    End If

    If strAllMsgs(intNext) IsNot Nothing Then
      If Len(strAllMsgs(intNext)) <> 0 Then
        stpMessage.Text = strAllMsgs(intNext)
        intMsgIndex = intNext
      End If
    End If
  End Sub

#End Region

End Class
