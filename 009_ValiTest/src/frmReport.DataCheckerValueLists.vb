' Loads a valid value list template, compares its values with values taken from the tested data,
' and shows all, matched or unmatched values in colour-coded list boxes. blnLoadFinished is a
' shared guard: while it is False, the display routine and the combo handlers return early.
' OpenFileAndRefreshUI_VVL briefly sets it False so its own combo selection does not start a
' second reload. After each reload the calls run in the order MarkMatchedFieldValue,
' ShowVVLsFromLib, ShowVVLsFromDB, so match flags are set before the lists are filled. Option
' Compare Text makes the plain = string comparisons in this file case-insensitive.
Option Compare Text
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.Xml
Imports System.Runtime.InteropServices
Imports System.Windows.Forms


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form


#Region " Common sub/functions for the whole Form "


    ''' <summary>
    ''' Refills lstFieldValueFromVVLLib from aFieldValueVVLFromLib using the option button that is
    ''' checked: all items in black, only items with FieldFlag True in blue, or only the others in
    ''' red. The matched count is taken over every item in every branch, so the three captions
    ''' always show totals for the whole array, not for the filtered view.
    ''' </summary>
    Private Sub ShowVVLsFromLib()
        ' Returns without touching the list while a load is in progress, so half-built data is
        ' never displayed.
        If blnLoadFinished = False Then
            Exit Sub
        End If
        Dim intArrayRecordCount As Integer
        Dim i As Integer
        Dim intMatchedFlag As Integer

        Try
            intArrayRecordCount = aFieldValueVVLFromLib.Count
            lstFieldValueFromVVLLib.Items.Clear()
            intMatchedFlag = 0

            If optShowAllVVL_Lib.Checked = True Then
                lstFieldValueFromVVLLib.ForeColor = Color.Black
                ' Counting here as well as in the other branches keeps the captions the same
                ' whichever filter is chosen.
                For i = 0 To intArrayRecordCount - 1
                    If aFieldValueVVLFromLib.Item(i).FieldFlag = True Then
                        intMatchedFlag = intMatchedFlag + 1
                    End If
                    lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib.Item(i))
                Next
            ElseIf optShowMVVL_Lib.Checked = True Then
                lstFieldValueFromVVLLib.ForeColor = Color.Blue
                For i = 0 To intArrayRecordCount - 1
                    If aFieldValueVVLFromLib.Item(i).FieldFlag = True Then
                        intMatchedFlag = intMatchedFlag + 1
                        lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib.Item(i))
                    End If
                Next
            ElseIf optShowUMVVL_Lib.Checked = True Then
                lstFieldValueFromVVLLib.ForeColor = Color.Red
                For i = 0 To intArrayRecordCount - 1
                    If aFieldValueVVLFromLib.Item(i).FieldFlag = True Then
                        intMatchedFlag = intMatchedFlag + 1
                    Else
                        lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib.Item(i))
                    End If
                Next
            End If
            ' Example: 10 items with 3 flagged give the captions " All (10)", " Matched (3)" and "
            ' Unmatched (7)".
            optShowAllVVL_Lib.Text = " All (" & CStr(intArrayRecordCount) & ")"
            optShowMVVL_Lib.Text = " Matched (" & CStr(intMatchedFlag) & ")"
            optShowUMVVL_Lib.Text = " Unmatched (" & CStr((intArrayRecordCount - intMatchedFlag)) & ")"
            ' Clears the selection so no value from the previous contents stays selected after the
            ' refill.
            lstFieldValueFromVVLLib.SelectedIndex = -1

        Catch oEX As Exception
            ' VB.Err holds the details of the exception caught here.
            MessageBox.Show(VB.Err.Description, "Error number: " & VB.Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Lets the user pick a template file and reloads the comparison from it.
    ''' </summary>
    Private Sub btnOpenVVLTemplateFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenVVLTemplateFile.Click
        Try
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a Meta Valid Value List template or a Valid Value List template"
                .Filter = "VVL Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                ' A path that does not exist leaves the current template and lists as they are.
                If File.Exists(OpenFileDialog1.FileName) = False Then
                    MessageBox.Show("Invalid file path: " & vbNewLine & OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Try
                End If

                ' Choosing the file that is already loaded, compared case-insensitively, skips the
                ' reload.
                If lblVVLTemplatePath.Text.ToUpper = OpenFileDialog1.FileName.ToUpper Then
                    Exit Try
                End If

                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                Call OpenFileAndRefreshUI_VVL(OpenFileDialog1.FileName)

            End If

        Catch eX As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Prescans the file to fill cboFieldNameFromLib and set blnOpenVVLTemplateAsMetaTemplate, then
    ''' loads the values for the first field and redraws both lists. lblVVLTemplatePath is updated
    ''' only when every step succeeds, so a failed or empty file can be chosen again.
    ''' </summary>
    Private Sub OpenFileAndRefreshUI_VVL(ByVal strGivenFilePath As String)

        Dim strSelectedTableName As String
        Dim strSelectedFieldName As String
        Dim strSelectedValueLib As String

        Dim blnPrescanResult As Boolean
        Try
            'Check the given specfiied file, see if it is a VVL template, if it is an metaValidList template
            blnPrescanResult = PreScanTemplateFileAsVVLOrTFD(strGivenFilePath, _
                                                            blnOpenVVLTemplateAsMetaTemplate, _
                                                            aFieldValueVVLFromLib, cboFieldNameFromLib)
            ' When the prescan fails, the method stops before any list or label is changed.
            If blnPrescanResult = False Then
                Exit Try
            End If

            ' A template with no fields clears the value list and leaves the path label unchanged.
            If cboFieldNameFromLib.Items.Count = 0 Then
                InsertMessage("Selected VVL template file " & OpenFileDialog1.FileName & " has no values", True)
                lstFieldValueFromVVLLib.Items.Clear()

                Exit Try
            End If

            ' With no field selected from the data there is nothing to compare against, so only
            ' the data-side array is cleared before matching.
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then
                aFieldValueVVLFromDB.Clear()
            Else
                ' Turning the guard off stops cboFieldNameFromLib_SelectedIndexChanged from
                ' loading the same field a second time while the index is set in code.
                blnLoadFinished = False
                cboFieldNameFromLib.SelectedIndex = 0
                blnLoadFinished = True

                strSelectedTableName = cboFieldNameFromLib.Items.Item(0).TableName.ToString
                strSelectedFieldName = cboFieldNameFromLib.Items.Item(0).FieldName.ToString
                ' For a meta template, the first entry's FieldValue names the value library to
                ' read. For a plain template, the chosen file itself is the library.
                If blnOpenVVLTemplateAsMetaTemplate = True Then
                    strSelectedValueLib = cboFieldNameFromLib.Items.Item(0).FieldValue.ToString
                Else
                    strSelectedValueLib = OpenFileDialog1.FileName
                End If

                ' If loading fails, the array is cleared so values from an earlier template are
                ' not shown as if they came from this one.
                If PopulateVVLArrayListFromLib(strSelectedValueLib, strSelectedTableName, strSelectedFieldName) = False Then
                    aFieldValueVVLFromLib.Clear()
                End If
            End If

            ' Flags must be set before the two display routines run, because those routines filter
            ' and count by them.
            Call MarkMatchedFieldValue()
            Call ShowVVLsFromLib()
            Call ShowVVLsFromDB()
            lblVVLTemplatePath.Text = strGivenFilePath

        Catch eX As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Copies the selected data value into both the label and the text box. The label's previous
    ''' text is kept in its Tag so a double click can switch back to it.
    ''' </summary>
    Private Sub lstAllValuesFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllValuesFromDB.SelectedIndexChanged

        Try
            If lstAllValuesFromDB.SelectedIndex <> -1 Then
                lblSelectedValueFrom.Tag = lblSelectedValueFrom.Text
                lblSelectedValueFrom.Text = lstAllValuesFromDB.SelectedItem.FieldValidValue
                txtSelectedValueTo.Text = lstAllValuesFromDB.SelectedItem.FieldValidValue
                ' Warns about a trailing space, which would otherwise be invisible in the label.
                If Microsoft.VisualBasic.Right(lblSelectedValueFrom.Text, 1) = " " Then
                    ErrorProvider1.SetError(lblSelectedValueFrom, "There is a hidden empty space at the end of the string.")
                Else
                    ErrorProvider1.SetError(lblSelectedValueFrom, "")
                End If

                ' Len is used as a condition, so any non-empty description counts as True and gets
                ' its own tooltip. Errors here, including those from the late-bound member reads,
                ' are ignored.
                If Len(lstAllValuesFromDB.SelectedItem.FieldDescription) Then
                    ToolTip1.SetToolTip(lstAllValuesFromDB, "Field Description: " & lstAllValuesFromDB.SelectedItem.FieldDescription)
                Else
                    ToolTip1.SetToolTip(lstAllValuesFromDB, "Valid Value List from testing data")
                End If
            Else
                ToolTip1.SetToolTip(lstAllValuesFromDB, "Valid Value List from testing data")
            End If
        Catch eX As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Swaps the label's current and previous values, using txtSelectedValueTo.Tag as temporary
    ''' storage. Example: with Tag "A" and Text "B", the label shows "A" and Tag becomes "B"; a
    ''' second double click restores "B".
    ''' </summary>
    Private Sub lblSelectedValueFrom_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelectedValueFrom.DoubleClick
        Try
            txtSelectedValueTo.Tag = lblSelectedValueFrom.Text
            lblSelectedValueFrom.Text = CStr(lblSelectedValueFrom.Tag)
            lblSelectedValueFrom.Tag = txtSelectedValueTo.Tag
            If Microsoft.VisualBasic.Right(lblSelectedValueFrom.Text, 1) = " " Then
                ErrorProvider1.SetError(lblSelectedValueFrom, "There is a hidden empty space at the end of the string.")
            Else
                ErrorProvider1.SetError(lblSelectedValueFrom, "")
            End If
        Catch eX As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the data-side list, choosing a template value only fills the text box and leaves
    ''' lblSelectedValueFrom as it is.
    ''' </summary>
    Private Sub lstFieldValueFromVVLLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFieldValueFromVVLLib.SelectedIndexChanged
        'Sub used to show the current value from VVL Lib into Input Box
        Try
            If lstFieldValueFromVVLLib.SelectedIndex <> -1 Then
                If Len(lstFieldValueFromVVLLib.SelectedItem.FieldDescription) Then
                    ToolTip1.SetToolTip(lstFieldValueFromVVLLib, "Field Description: " & lstFieldValueFromVVLLib.SelectedItem.FieldDescription)
                Else
                    ToolTip1.SetToolTip(lstFieldValueFromVVLLib, "Valid Value List from template")
                End If
                txtSelectedValueTo.Text = lstFieldValueFromVVLLib.SelectedItem.FieldValidValue
            Else
                ToolTip1.SetToolTip(lstFieldValueFromVVLLib, "Valid Value List from template")
            End If
        Catch eX As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Changing the data field rebuilds the whole checker tab, but not while a load is in progress.
    ''' Errors are ignored.
    ''' </summary>
    Private Sub cboSelectedFieldFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSelectedFieldFromDB.SelectedIndexChanged
        Try
            If blnLoadFinished = False Then
                Exit Sub
            Else
                Call RefreshDataCheckerTab()
            End If

        Catch eX As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Loads the valid values for the template field the user chose and redraws both lists.
    ''' Clearing the selection only empties the template side and does not re-mark matches.
    ''' </summary>
    Private Sub cboFieldNameFromLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFieldNameFromLib.SelectedIndexChanged
        Try
            If blnLoadFinished = False Then
                Exit Try
            End If
            If cboFieldNameFromLib.SelectedIndex = -1 Then
                aFieldValueVVLFromLib.Clear()
                lstFieldValueFromVVLLib.Items.Clear()
            Else
                Dim strSelectedTableName As String
                Dim strSelectedFieldName As String
                Dim strSelectedValueLib As String

                strSelectedTableName = cboFieldNameFromLib.SelectedItem.TableName.ToString
                strSelectedFieldName = cboFieldNameFromLib.SelectedItem.FieldName.ToString
                strSelectedValueLib = cboFieldNameFromLib.SelectedItem.FieldValue.ToString

                ' An empty FieldValue means the field has no value library. The array is cleared,
                ' but matching and display still run so the lists show the empty state.
                If Len(strSelectedValueLib) = 0 Then
                    ' ChrW(91) and ChrW(93) are square brackets, which gives a tooltip such as
                    ' "Valid value list template for field [X] is empty".
                    ToolTip1.SetToolTip(cboFieldNameFromLib, "Valid value list template for field " & VB.ChrW(91) & _
                                                    strSelectedFieldName & VB.ChrW(93) & " is empty")
                    aFieldValueVVLFromLib.Clear()
                Else
                    ToolTip1.SetToolTip(cboFieldNameFromLib, "Valid value list template for field " & VB.ChrW(91) & _
                                                    strSelectedFieldName & VB.ChrW(93) & ": " & strSelectedValueLib)
                    If PopulateVVLArrayListFromLib(strSelectedValueLib, strSelectedTableName, strSelectedFieldName) = False Then
                        aFieldValueVVLFromLib.Clear()
                    End If
                End If

                Call MarkMatchedFieldValue()
                Call ShowVVLsFromLib()
                Call ShowVVLsFromDB()
            End If

        Catch eX As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the progress bar in the status bar and sets the wait cursor. The cursor is reset
    ''' first, so an early exit while loading leaves the default cursor and no bar.
    ''' </summary>
    Private Sub GetProgressBarReady(ByVal intGivenMax As Integer, _
                                    ByVal intGivenMargin As Integer, _
                                    ByVal intGivenStep As Integer)
        Try
            Me.Cursor = Cursors.Default
            If Me.blnLoadFinished = False Then
                Exit Try
            End If

            stpMessage.Style = System.Windows.Forms.StatusBarPanelStyle.OwnerDraw
            ProgressBar1.Visible = True
            StatusBar1.Refresh()
            ' The margin leaves room beyond the loop count. Example: max 9, margin 4, step 1 gives
            ' Maximum 13, and the first step brings Value from 1 to 2.
            ProgressBar1.Maximum = intGivenMax + intGivenMargin
            ProgressBar1.Step = intGivenStep
            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()
            Me.Cursor = Cursors.WaitCursor
        Catch eX As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Hides the progress bar again. The Finally block restores the default cursor even if hiding
    ''' the bar throws.
    ''' </summary>
    Private Sub TurnOffProgressbar()
        Try
            stpMessage.Style = System.Windows.Forms.StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
        Catch eX As Exception
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Marks matching locations between the data list and the template list by setting QAFlag on
    ''' both sides. Each data entry stops at its first match, so it flags at most one template
    ''' entry, but one template entry can be flagged by several data entries.
    ''' </summary>
    Private Sub MarkMatchedLocation()

        Dim i As Integer
        Dim ii As Integer
        Dim intLocationListDBCount As Integer
        Dim intLocationListLibCount As Integer
        Dim strFieldValueInDB As String
        Dim strFieldValueInLib As String

        Try
            ' If either list is empty nothing can match, so every flag is cleared. Exit Sub inside
            ' Try still runs the Finally block, which hides the progress bar.
            If aLocationListFromDB.Count = 0 Or aLocationListFromLib.Count = 0 Then
                For ii = 0 To aLocationListFromDB.Count - 1
                    aLocationListFromDB.Item(ii).QAFlag = False
                Next
                For ii = 0 To aLocationListFromLib.Count - 1
                    aLocationListFromLib.Item(ii).QAFlag = False
                Next
                Exit Sub
            End If

            intLocationListDBCount = aLocationListFromDB.Count - 1
            intLocationListLibCount = aLocationListFromLib.Count - 1
            ' Example: 5 data rows give a count of 4 and Maximum 8. The last loop pass sets Value
            ' to 6 and steps it to 7, which stays within range.
            GetProgressBarReady(intLocationListDBCount, 4, 1)
            'Reload default value 
            For ii = 0 To intLocationListLibCount
                aLocationListFromLib.Item(ii).QAFlag = False
            Next

            ' Both branches match in the same way; only this one moves the progress bar, which
            ' GetProgressBarReady shows only when loading has finished.
            If blnLoadFinished Then
                For i = 0 To intLocationListDBCount
                    strFieldValueInDB = aLocationListFromDB.Item(i).LocationName
                    aLocationListFromDB.Item(i).QAFlag = False
                    ProgressBar1.Value = i + 2
                    ProgressBar1.PerformStep()
                    For ii = 0 To intLocationListLibCount
                        strFieldValueInLib = aLocationListFromLib.Item(ii).LocationName
                        ' When chkCompare_L is checked, LocationPossibleEqualsTo decides the
                        ' match. Otherwise the location names must be equal apart from letter
                        ' case.
                        If chkCompare_L.Checked = True Then
                            If aLocationListFromDB.Item(i).LocationPossibleEqualsTo(aLocationListFromLib.Item(ii)) = True Then
                                aLocationListFromDB.Item(i).QAFlag = True
                                aLocationListFromLib.Item(ii).QAFlag = True
                                Exit For
                            End If
                        Else
                            If strFieldValueInDB.ToUpper = strFieldValueInLib.ToUpper Then
                                aLocationListFromDB.Item(i).QAFlag = True
                                aLocationListFromLib.Item(ii).QAFlag = True
                                Exit For
                            End If
                        End If
                    Next
                Next
            Else
                For i = 0 To intLocationListDBCount
                    strFieldValueInDB = aLocationListFromDB.Item(i).LocationName
                    aLocationListFromDB.Item(i).QAFlag = False
                    For ii = 0 To intLocationListLibCount
                        strFieldValueInLib = aLocationListFromLib.Item(ii).LocationName
                        If chkCompare_L.Checked = True Then
                            If aLocationListFromDB.Item(i).LocationPossibleEqualsTo(aLocationListFromLib.Item(ii)) = True Then
                                aLocationListFromDB.Item(i).QAFlag = True
                                aLocationListFromLib.Item(ii).QAFlag = True
                                Exit For
                            End If
                        Else
                            If strFieldValueInDB.ToUpper = strFieldValueInLib.ToUpper Then
                                aLocationListFromDB.Item(i).QAFlag = True
                                aLocationListFromLib.Item(ii).QAFlag = True
                                Exit For
                            End If
                        End If
                    Next
                Next
            End If


        Catch eX As Exception
            MessageBox.Show(VB.Err.Description, "Error number: " & VB.Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit path, including the early return and errors, so the wait cursor
            ' and bar never stay on screen.
            Call TurnOffProgressbar()
        End Try
    End Sub

#End Region

End Class
