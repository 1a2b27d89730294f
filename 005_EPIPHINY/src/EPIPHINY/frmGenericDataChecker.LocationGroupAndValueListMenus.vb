' Shortcut-menu, context-menu and mouse handlers for the data checker form's grid, its four
' filter/flag field rows, and its value-list panels (one read from a library template, one read
' from the database). Grid right-clicks open cmsShortcut on cells or ctxCalculation on column
' headers, with the column index handed over through the menu's Tag. The filter-row handlers find
' the row to act on from the number stored in ctxSelectFFField.Tag. The library-editing path runs
' EditSelectedLibrary_VVL, then EditSelectedLibraryAsVVL, then OpenFileAndRefreshUI_VVL, and
' reloads the template only when the editor reports a change. The copy and save commands for both
' value lists use the list box's current contents, joined or collected item by item.
Imports EltaTix
Imports ValiTest

Namespace EPIPHINY
Partial Public Class frmGenericDataChecker
    Inherits System.Windows.Forms.Form


   ''' <summary>
   ''' Builds one line per selected grid row from the strBasket column and hands the text to the
   ''' clipboard dialog. A row counts as selected when any of its cells is selected. Rows whose
   ''' strBasket value is Nothing or DBNull are skipped even when selected. Example: rows 0 and 2
   ''' selected with values "A" and "B", row 1 unselected, gives "A" &amp; vbCrLf &amp; "B".
   ''' </summary>
   Private Sub cmnuExportSelectedRowsAsLocGroup_Click( _
      ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuExportSelectedRowsAsLocGroup.Click

      Try
       Dim strBasket As String = ""
         ' strBasket is used as the column key for every cell lookup below, so the check must pass
         ' before any cell is read.
         If Not SiteNameFieldNameChecking(strBasket) Then
            Exit Sub
         End If

         Dim intCurrentRowIndex As Integer = 0
         Dim intSelectedRowCount As Integer = 0
         Dim intTotalRowCount As Integer = Me.DataGridView1.RowCount

       ' Location group coordinates are previously saved and they are lost when migrating
       ' to other places.
         If InputDataTableName.ToLower = gTLOCATION.ToLower AndAlso Me.DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLocation(2)) _
         AndAlso Me.DataGridView1.Columns.Contains(astrReservedFieldTranslated_tblLocation(3)) Then
            ' Location-table grids that contain both reserved columns at positions 2 and 3 take
            ' the coordinate-preserving export and return here. The loop below runs only for other
            ' tables or for grids that lack those columns.
            ExpoerAsLocationGroupWithCoordinates(False)
            Exit Sub
         End If

       Dim strAllSelectedCells As String = ""
             Dim intSelectCellIndex As Integer = 0
             Dim blnIsInSelectedRow As Boolean = False

             ' The inner loop stops at the first selected cell, so each row adds at most one line
             ' however many of its cells are selected.
             For intCurrentRowIndex = 0 To intTotalRowCount - 1
             If Not DataGridView1.Rows(intCurrentRowIndex).Cells(strBasket).Value Is Nothing AndAlso Not DataGridView1.Rows(intCurrentRowIndex).Cells(strBasket).Value Is DBNull.Value Then
               blnIsInSelectedRow = False
               For intSelectCellIndex = 0 To DataGridView1.ColumnCount - 1
                  If DataGridView1.Rows(intCurrentRowIndex).Cells(intSelectCellIndex).Selected Then
                     blnIsInSelectedRow = True
                     Exit For
                  End If
               Next

              If blnIsInSelectedRow Then
                     ' The first value goes in without a delimiter so the text never starts with a
                     ' line break.
                     If intSelectedRowCount = 0 Then
                        strAllSelectedCells = Me.DataGridView1.Rows(intCurrentRowIndex).Cells(strBasket).Value.ToString

                     Else
                     ' modify delimiter to include \r\n
                        strAllSelectedCells = strAllSelectedCells & vbCrLf & _
                     Me.DataGridView1.Rows(intCurrentRowIndex).Cells(strBasket).Value.ToString
                     End If
                  intSelectedRowCount = intSelectedRowCount + 1
                  End If
             End If
         Next

         ' This also triggers when every selected row had an empty strBasket value, because only
         ' rows that passed the null check are counted.
         If intSelectedRowCount = 0 Then
         MessageBox.Show("Selection is empty", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
         Exit Sub
         End If

            ' The dialog is modal; the location-change signal is sent only if it closes asking for
            ' updates.
            Dim frmClipBoardv As New frmClipBoard
            frmClipBoardv.PanelCallerIndex = 1
         frmClipBoardv.OpenAsDialog = True
         frmClipBoardv.UserPreDefinedText = strAllSelectedCells
         frmClipBoardv.ShowDialog()
         If frmClipBoardv.FormClosedAndRequestUpdates Then
            SendSignal_WhenLocationChanges()
         End If

      Catch Excep As Exception
         ' Err.Description and Err.Number mirror the caught exception; the error is shown to the
         ' user and also written to the message log.
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
         InsertMessage(Err.Description, True)
      End Try

   End Sub

   ''' <summary>
   ''' Prompts for a free-text condition prefilled with "[FieldName] ", stores the text in the value
   ''' combo's Tag and selects the "Multiple Selection" entry at index 2. Returns False on cancel or
   ''' any exception. Returns True otherwise, including for empty input, which leaves the combo
   ''' unchanged. The value combo needs at least three items, or Items(2) throws and the function
   ''' returns False.
   ''' </summary>
   Private Function SetMultipleFieldsWithConditions(ByRef cboGivenFieldName As ComboBox, _
                                                  ByRef cboGivenFieldValue As ComboBox) As Boolean
      Try
         ' The name combo holds late-bound items that expose FieldValidValue; with no selection,
         ' SelectedIndex is -1 and the lookup throws into the Catch.
         Dim strFieldName As String = cboGivenFieldName.Items(cboGivenFieldName.SelectedIndex).FieldValidValue.ToString()
         Dim frmAskForUserTextInputv As New frmAskForUserTextInput
         frmAskForUserTextInputv.UserInputText = "[" + strFieldName + "] "
         frmAskForUserTextInputv.ShowDialog()
         Dim strWhereClause As String
         If frmAskForUserTextInputv.UserCanceled Then
            Return False
         Else
            strWhereClause = frmAskForUserTextInputv.UserInputText
         End If

         If Len(strWhereClause) > 0 Then
            ' Wildcards are translated only when the text contains "Like" anywhere, matched
            ' case-insensitively through CompareMethod.Text. Example: "[Site] like 'AB*C?'"
            ' becomes "[Site] like 'AB%C_'". Without "Like", * and ? are left as typed.
            If InStr(strWhereClause, "*", CompareMethod.Text) > 0 AndAlso InStr(strWhereClause, "Like", CompareMethod.Text) > 0 Then
               strWhereClause = strWhereClause.Replace("*", "%")
            End If
            If InStr(strWhereClause, "?", CompareMethod.Text) > 0 AndAlso InStr(strWhereClause, "Like", CompareMethod.Text) > 0 Then
               strWhereClause = strWhereClause.Replace("?", "_")
            End If

            ' The marker is inserted only if index 2 does not already hold it, so repeated calls
            ' do not stack duplicate entries.
            If cboGivenFieldValue.Items(2).ToString <> "Multiple Selection" Then
               cboGivenFieldValue.Items.Insert(2, "Multiple Selection")
            End If

            cboGivenFieldValue.Tag = strWhereClause
            cboGivenFieldValue.SelectedIndex = 2
         End If
         Return True
      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
         Return False
      End Try
   End Function

   ''' <summary>
   ''' Resolves which of the four filter rows the menu was opened for, then runs the condition
   ''' prompt against that row's combos. Any Tag value outside 1 to 4 ends the handler without
   ''' action.
   ''' </summary>
   Private Sub cmnuSetConditions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetConditions.Click
      Try
         Dim cboFFFieldNameAsLocal As ComboBox
         Dim cboFFFieldValueAsLocal As ComboBox
         Dim chkFilterFieldAsLocal As CheckBox
         Dim chkFlagFieldAsLocal As CheckBox
         Dim chkNullFieldAsLocal As CheckBox

         ' The Tag must hold a numeric string; CInt on anything else throws and is reported
         ' through the Catch.
         Select Case CInt(Me.ctxSelectFFField.Tag.ToString)
            Case 1
               chkFilterFieldAsLocal = Me.chkFilterField1
               chkFlagFieldAsLocal = Me.chkFlagField1
               chkNullFieldAsLocal = Me.chkNullField1
               cboFFFieldNameAsLocal = Me.cboFFFieldName1
               cboFFFieldValueAsLocal = Me.cboFFFieldValue1
            Case 2
               chkFilterFieldAsLocal = Me.chkFilterField2
               chkFlagFieldAsLocal = Me.chkFlagField2
               chkNullFieldAsLocal = Me.chkNullField2
               cboFFFieldNameAsLocal = Me.cboFFFieldName2
               cboFFFieldValueAsLocal = Me.cboFFFieldValue2
            Case 3
               chkFilterFieldAsLocal = Me.chkFilterField3
               chkFlagFieldAsLocal = Me.chkFlagField3
               chkNullFieldAsLocal = Me.chkNullField3
               cboFFFieldNameAsLocal = Me.cboFFFieldName3
               cboFFFieldValueAsLocal = Me.cboFFFieldValue3
            Case 4
               chkFilterFieldAsLocal = Me.chkFilterField4
               chkFlagFieldAsLocal = Me.chkFlagField4
               chkNullFieldAsLocal = Me.chkNullField4
               cboFFFieldNameAsLocal = Me.cboFFFieldName4
               cboFFFieldValueAsLocal = Me.cboFFFieldValue4
            Case Else
               Exit Sub
         End Select
         ' A successful prompt switches the row into flag mode: the null check box is cleared and
         ' the flag check box is set.
         Dim boolIsConditionSet As Boolean = SetMultipleFieldsWithConditions(cboFFFieldNameAsLocal, cboFFFieldValueAsLocal)
         If boolIsConditionSet Then
            chkNullFieldAsLocal.Checked = False
            chkFlagFieldAsLocal.Checked = True
         End If
      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Clears the field-name selection of the row named by ctxSelectFFField.Tag; exceptions,
   ''' including a non-numeric Tag, are swallowed silently.
   ''' </summary>
   Private Sub cmnuResetSingleField_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuResetSingleField.Click
      ' To reset single field and unselect it.
      Try
         Select Case CInt(Me.ctxSelectFFField.Tag.ToString)
            Case 1
               Me.cboFFFieldName1.SelectedIndex = -1
            Case 2
               Me.cboFFFieldName2.SelectedIndex = -1
            Case 3
               Me.cboFFFieldName3.SelectedIndex = -1
            Case 4
               Me.cboFFFieldName4.SelectedIndex = -1
            Case Else
               Exit Sub
         End Select
      Catch ex As Exception
      End Try
   End Sub

   ' @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
   ' @@@@@@@@@@@@@@@@@@@@ Valid Value Library Editor    @@@@@@@@@@@@@@@@@@@
   ' @@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@@
   Private Sub ctxShowMoreInfo_VVL_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxShowMoreInfo_VVL.Popup
      ' Sets the menu caption to "value/description" for the selected library item, or to a
      ' generic caption when nothing is selected.
      Try
         If Me.lstFieldValueFromVVLLib.SelectedIndex <> -1 Then
            Dim strFieldDescription As String = Me.lstFieldValueFromVVLLib.SelectedItem.FieldDescription.ToString
           Dim strFieldValue As String = CStr(Me.lstFieldValueFromVVLLib.SelectedItem.FieldValidValue)
          Me.cmnuInfo_VVL.Text = strFieldValue + "/" + strFieldDescription
        Else
            Me.cmnuInfo_VVL.Text = "Field Value"
        End If
      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End Try
   End Sub

   Private Sub cmnuEditLibraryVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEditLibraryVVL.Click
      Call EditSelectedLibrary_VVL()
   End Sub

   ''' <summary>
   ''' Opens the current library template in the value-list editor and reloads it afterwards if the
   ''' editor reports changes.
   ''' </summary>
   Private Sub EditSelectedLibrary_VVL()
      ' Open the default TFD or VVL tempalte for standalone Valid Value List Management.
      Try
         Dim strExistingVvlTemplate As String = Me.lblVVLTemplatePath.Text
         ' The label doubles as the library's state: an empty path, the "Empty, error!" marker or
         ' a missing file all mean no usable library is loaded.
         If Len(strExistingVvlTemplate) = 0 OrElse (Me.lblVVLTemplatePath.Text = "Empty, error!" OrElse (Not IO.File.Exists(strExistingVvlTemplate))) Then
            MessageBox.Show("Please set up a Valid Value Library first.", "ERROR", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
            Exit Sub
         End If
         If Len(strExistingVvlTemplate) <= 0 OrElse Not IO.File.Exists(strExistingVvlTemplate) Then Exit Sub

         ' With no list selection, a fresh empty clsValidValueList is passed, so the editor always
         ' receives an object to highlight.
         Dim objSelectVvl As New EltaTix.clsValidValueList
         If Me.lstFieldValueFromVVLLib.SelectedIndex <> -1 Then
            objSelectVvl = CType(Me.lstFieldValueFromVVLLib.Items(Me.lstFieldValueFromVVLLib.SelectedIndex), clsValidValueList)
         End If
         If EditSelectedLibraryAsVVL(strExistingVvlTemplate, objSelectVvl) Then
           OpenFileAndRefreshUI_VVL(strExistingVvlTemplate)
         End If
      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      End Try
   End Sub

   ''' <summary>
   ''' Shows the value-list editor modally for a single template and returns its refresh flag once
   ''' the dialog closes. Returns False if setup or display throws.
   ''' </summary>
   Private Function EditSelectedLibraryAsVVL(ByVal strGivenFilePath As String, ByVal objGivenSelectedItem As clsValidValueList) As Boolean
      ' Use instance solution to open this form.
      Try
         Dim frmValueListManagementv As New EltaTix.frmValidValueListManagement
         With frmValueListManagementv
            .UserOpenAsSingle = True
            .UserCurrentWorkingOnTemplateFilePath = strGivenFilePath
            .SelectedValidValueListItem = objGivenSelectedItem    ' Highlight selected item.
            .SelectedDialogueTitle = g_objPublic.EPI_PRODUCTNAME
            .SelectedLocalAiFolder = g_objAiFolder
            .ShowDialog()
      Return .UserUpdatedInfoAndNeedRefresh
      End With
      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Return False
      End Try
   End Function

   ''' <summary>
   ''' Loads a template into the library combo and list, then redraws both value lists and records
   ''' the path in lblVVLTemplatePath. Every early exit leaves the label holding its previous path,
   ''' because the label is set only as the last step.
   ''' </summary>
   Private Sub OpenFileAndRefreshUI_VVL(ByVal strGivenFilePath As String)
      Try
         ' By selecting field from library combo box, VVL from library list will be generated.
         If objValiTestActions.ValiTest_PreScanTemplateAsVVLorTFD(strGivenFilePath, Me.blnOpenVVLTemplateAsMetaTemplate, aFieldValueVVLFromLib, Me.cboFieldNameFromLib) = False Then
            Exit Sub
         End If
         ' VVL not found
         If Me.cboFieldNameFromLib.Items.Count = 0 Then
            InsertMessage("Selected VVL template file " + strGivenFilePath + " has no values", True)
            Me.lstFieldValueFromVVLLib.Items.Clear()
            Exit Sub
         End If

         ' With no database field selected there is nothing to match against, so the database list
         ' is emptied and only the display steps run.
         If Me.cboSelectedFieldFromDB.SelectedIndex = -1 Then
            aFieldValueVVLFromDB.Clear()
            GoTo GOTO_ShowVVLsFromDB   ' For now, postpone to the next step.
         End If

         Dim strTableNameTFD As String
         Dim strFieldNameTFD As String
         Dim strFiledValueTFD As String

         ' blnStartReact is held False only while the first library field is selected from code,
         ' then restored at once.
         blnStartReact = False
         Me.cboFieldNameFromLib.SelectedIndex = 0
         blnStartReact = True
         strTableNameTFD = Me.cboFieldNameFromLib.Items(0).TableName.ToString
         strFieldNameTFD = Me.cboFieldNameFromLib.Items(0).FieldName.ToString

         ' Meta templates carry their value source in the first combo item's FieldValue. Other
         ' templates use the template file itself, so strFiledValueTFD equals strGivenFilePath.
         If Me.blnOpenVVLTemplateAsMetaTemplate Then
           strFiledValueTFD = Me.cboFieldNameFromLib.Items(0).FieldValue.ToString
        Else
           strFiledValueTFD = strGivenFilePath
        End If

      ' A failed population empties the library list, so the display steps below show no library
      ' values instead of stale ones.
      If Not PopulateVVLArrayListFromLib(strFiledValueTFD, strTableNameTFD, strFieldNameTFD) Then
        aFieldValueVVLFromLib.Clear()
      End If

GOTO_ShowVVLsFromDB:
         ' Matching runs before either list is drawn, so both displays reflect the same matched
         ' and unmatched state.
         Call MarkMatchedFieldValue()
         Call ShowVVLsFromLib()
         Call ShowVVLsFromDB()

         Me.lblVVLTemplatePath.Text = strGivenFilePath

      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Copies every item currently shown in the library list, one per line via ToString, to the
   ''' system clipboard. The log text only names the current show mode (matched, all or unmatched);
   ''' the content is whatever that mode left in the list.
   ''' </summary>
   Private Sub cmnuCopyToClipboard_VVL_Library_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_VVL_Library.Click
      Try
         If Me.lstFieldValueFromVVLLib.Items.Count = 0 Then Exit Sub

         Dim strMsg As String = ""
         If Me.optShowM_VVL.Checked Then strMsg = "Copy matched field values to system clipboard"
         If Me.optShowAll_VVL.Checked Then strMsg = "Copy all field values to system clipboard"
         If Me.optShowUM_VVL.Checked Then strMsg = "Copy unmatched field values to system clipboard"
         Dim strAllItemsAsString As String = Me.lstFieldValueFromVVLLib.Items(0).ToString
         For intIndex As Integer = 1 To Me.lstFieldValueFromVVLLib.Items.Count - 1
            strAllItemsAsString = strAllItemsAsString + vbCrLf + Me.lstFieldValueFromVVLLib.Items(intIndex).ToString
         Next
         ' SetDataObject places the joined string on the clipboard; an empty list never reaches
         ' here because of the early exit.
         Clipboard.SetDataObject(strAllItemsAsString)
         InsertMessage(strMsg, False)
      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Saves the library list's current items as a new value-list file. Exceptions here are ignored,
   ''' while SaveListItemAsGroup_VVL reports its own.
   ''' </summary>
   Private Sub cmnuSaveGroupVVL_Library_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupVVL_Library.Click
      Try
         Dim strMsg As String = ""
         If Me.optShowM_VVL.Checked Then strMsg = "Save matched items as a new Valid Value List File"
         If Me.optShowAll_VVL.Checked Then strMsg = "Save all items as a new Valid Value List File"
         If Me.optShowUM_VVL.Checked Then strMsg = "Save unmatched items as a new Valid Value List File"
         SaveListItemAsGroup_VVL(Me.lstFieldValueFromVVLLib, strGivenMsg:=strMsg)
      Catch Excep As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Asks for an XML file name starting in g_objAiFolder.SelectFolder, copies the list box items
   ''' into an ArrayList in display order and passes them to SaveValidValueListCollection. A success
   ''' message is logged only when that call returns True.
   ''' </summary>
   Private Sub SaveListItemAsGroup_VVL(ByVal lstGivenListBox As ListBox, ByVal strGivenMsg As String)
      Try
         If lstGivenListBox.Items.Count = 0 Then
            MessageBox.Show("The current Value List is empty.", "User Error", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Exit Sub
         End If

         With Me.SaveFileDialog1
         .InitialDirectory = g_objAiFolder.SelectFolder
         .Title = strGivenMsg
         .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
         .FilterIndex = 1
         .FileName = ""
      End With
         ' Cancelling the dialog ends the method before the folder reset and before anything is
         ' written.
         If Me.SaveFileDialog1.ShowDialog <> System.Windows.Forms.DialogResult.OK Then Exit Sub

         ' If selected folder is an accpetable not default one, then add it to the list,
         ' If VvlFolder is the default one, then reset them back.
         Call ResetCurrentDirectory_AfterFileReturned(Me.SaveFileDialog1.FileName, False)

      Dim strVvlFilePath As String = Me.SaveFileDialog1.FileName
         Dim aVvlArrayList As New ArrayList

         ' Prepare to save current VVL items in the library.
         aVvlArrayList.Clear()
         For index As Integer = 0 To lstGivenListBox.Items.Count - 1
            aVvlArrayList.Add(lstGivenListBox.Items(index))
         Next

         If SaveValidValueListCollection(aVvlArrayList, True, strVvlFilePath) Then
            InsertMessage("Valid Value List saved as :" + strVvlFilePath, False)
         End If
      Catch Excep As Exception
         MessageBox.Show("Could not save the Valid Value List " + vbCrLf + Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Opens the range dialog with the database field list, the current field and value selections,
   ''' the table name and the dataset's connection details. On confirmation the dialog's result is
   ''' added as a new filter unless an equal filter already exists.
   ''' </summary>
   Private Sub cmnuSetUpRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetUpRange.Click
      Try
         Dim frmSetUpFieldRangeSelection As New frmSetFieldRange
         frmSetUpFieldRangeSelection.UserAllFieldList = Me.aFiledNamesListFromDB
         frmSetUpFieldRangeSelection.UserFieldSelectedIndex = Me.cboSelectedFieldFromDB.SelectedIndex
         frmSetUpFieldRangeSelection.UserPresetFieldValueVVLFromDB = Me.aFieldValueVVLFromDB
         frmSetUpFieldRangeSelection.UserFieldValueSelectedIndex = Me.lstAllValuesFromDB.SelectedIndex
         frmSetUpFieldRangeSelection.InputDataTableName = Me.InputDataTableName
      ' pass in connection string
      frmSetUpFieldRangeSelection.ConnectionString = SelectedDataset.ConnectionString
   frmSetUpFieldRangeSelection.ConnectionTypeIndex = SelectedDataset.ConnectionTypeIndex
         frmSetUpFieldRangeSelection.ShowDialog()
         If frmSetUpFieldRangeSelection.UserCanceled Then Exit Sub

         Dim objNewFilterSelection As New clsValidValueList
         ' The dialog's result is taken in through CopyFrom on a new object, and that new object
         ' is what gets stored in the filter list and combo.
         objNewFilterSelection.CopyFrom(frmSetUpFieldRangeSelection.UserSelectedFilterSavedAsVVL)
         Dim blnIsNewFilter As Boolean = True
         ' A filter counts as a duplicate only when FieldName, FieldValidValue and
         ' FieldDescription all match. Example: the same field and value with a different
         ' description is added as a new filter.
         For intIndex As Integer = 0 To Me.aFieldValueFilters.Count - 1
            If Me.aFieldValueFilters(intIndex).FieldName = objNewFilterSelection.FieldName AndAlso _
            Me.aFieldValueFilters(intIndex).FieldValidValue = objNewFilterSelection.FieldValidValue AndAlso _
            Me.aFieldValueFilters(intIndex).FieldDescription = objNewFilterSelection.FieldDescription Then
               blnIsNewFilter = False
               Exit For
            End If
         Next

         ' aFieldValueFilters and cboFilters are appended together, so their entries keep the same
         ' order and index.
         If blnIsNewFilter Then
            Me.aFieldValueFilters.Add(objNewFilterSelection)
            Me.cboFilters.Items.Add(objNewFilterSelection)
         End If

      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
         InsertMessage(Err.Description, True)
      End Try
   End Sub

   ''' <summary>
   ''' Same as the library copy, but joins the database value list and takes the log text from the
   ''' database option buttons.
   ''' </summary>
   Private Sub cmnuCopyToClipboard_VVL_DB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuCopyToClipboard_VVL_DB.Click
      Try
         If Me.lstAllValuesFromDB.Items.Count = 0 Then Exit Sub

         Dim strMsg As String = ""
         If Me.optShowM_DB.Checked Then strMsg = "Copy matched field values to system clipboard"
         If Me.optShowAll_DB.Checked Then strMsg = "Copy all field values to system clipboard"
         If Me.optShowUM_DB.Checked Then strMsg = "Copy unmatched field values to system clipboard"
         Dim strAllItemsAsString As String = Me.lstAllValuesFromDB.Items(0).ToString
         For intIndex As Integer = 1 To Me.lstAllValuesFromDB.Items.Count - 1
            strAllItemsAsString = strAllItemsAsString + vbCrLf + Me.lstAllValuesFromDB.Items(intIndex).ToString
         Next
         Clipboard.SetDataObject(strAllItemsAsString)
         InsertMessage(strMsg, False)
      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try
   End Sub

   ''' <summary>
   ''' Saves the database value list's current items as a new value-list file; the message follows
   ''' the database option buttons.
   ''' </summary>
   Private Sub cmnuSaveGroupVVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveGroupVVL.Click
      Try
         Dim strMsg As String = ""
         If Me.optShowM_DB.Checked Then strMsg = "Save matched items as a new Valid Value List File"
         If Me.optShowAll_DB.Checked Then strMsg = "Save all items as a new Valid Value List File"
         If Me.optShowUM_DB.Checked Then strMsg = "Save unmatched items as a new Valid Value List File"
         SaveListItemAsGroup_VVL(Me.lstAllValuesFromDB, strGivenMsg:=strMsg)
      Catch Excep As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Labels the header menu with the column's field name and whether its type is numeric. The
   ''' column index comes from the Tag set by the header right-click, and the field name is stored
   ''' in cmnuFieldName.Tag for the menu's commands.
   ''' </summary>
   Private Sub ctxCalculation_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ctxCalculation.Opening
      Try
         Dim intFieldIndex As Integer = CInt(Me.ctxCalculation.Tag.ToString)
         Dim strFieldName As String = Me.DataGridView1.Columns(intFieldIndex).DataPropertyName.ToString
      ' just determine if field is numeric. Use fieldQuick offline data is compromised.
      Dim strFieldType As String = Me.DataGridView1.Columns(intFieldIndex).ValueType.ToString
      If IsNumericField(strFieldType) Then
         Me.cmnuFieldName.Text = strFieldName + " : All Numeric Values "
      Else
         Me.cmnuFieldName.Text = strFieldName + " : Non-Numeric Data Type "
      End If
      Me.cmnuFieldName.Tag = strFieldName
      Catch Excep As Exception
         MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
      InsertMessage(Err.Description, True)
   End Try
   End Sub

   Private Sub DataGridView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridView1.MouseDown
      ' Mono's grid moves the selection to a right-clicked cell after this event. A right click on a
      ' selected cell gets the selection back, so the shortcut menu acts on all the selected rows.
      Dim objHit As DataGridView.HitTestInfo = Me.DataGridView1.HitTest(e.X, e.Y)
      If e.Button = Windows.Forms.MouseButtons.Right AndAlso objHit.Type = DataGridViewHitTestType.Cell AndAlso Me.DataGridView1(objHit.ColumnIndex, objHit.RowIndex).Selected Then
         ' The snapshot must be taken now, because the grid has already changed the selection by
         ' the time the queued delegate runs.
         Dim aKept() As DataGridViewCell = Me.DataGridView1.SelectedCells.Cast(Of DataGridViewCell).ToArray()
         ' BeginInvoke queues the reselection until after the grid finishes handling this click.
         Me.BeginInvoke(New Action(Sub() Array.ForEach(aKept, Sub(c) c.Selected = True)))
      End If
   End Sub

   ''' <summary>
   ''' Opens the cell shortcut menu at the cursor's screen position on a right-click; RowIndex -1 is
   ''' the header row, which the header handler covers instead.
   ''' </summary>
   Private Sub DataGridView1_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseDown
      Try
         If e.Button = Windows.Forms.MouseButtons.Right AndAlso e.RowIndex <> -1 Then
            Me.cmsShortcut.Show(MousePosition.X, MousePosition.Y)
         End If
      Catch Excep As Exception
      End Try
   End Sub

   ''' <summary>
   ''' Stores the clicked column index for the Opening handler and clears the field-name Tag first.
   ''' If the Opening handler throws before setting it, no name from an earlier column remains.
   ''' </summary>
   Private Sub DataGridView1_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles DataGridView1.ColumnHeaderMouseClick
      Try
         If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.ctxCalculation.Tag = e.ColumnIndex
            Me.cmnuFieldName.Tag = ""
            Me.ctxCalculation.Show(MousePosition.X, MousePosition.Y)
         End If
      Catch Excep As Exception
   End Try
   End Sub

   ''' <summary>
   ''' Handling this event stops the grid's default error dialog; the user sees the exception
   ''' message and a hint that Esc undoes the edit.
   ''' </summary>
   Private Sub DataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
      Try
         MsgBox(e.Exception.Message + vbCrLf + vbCrLf + "Press ESC key to undo the change.")
      Catch Excep As Exception
   End Try
   End Sub
End Class
End Namespace
