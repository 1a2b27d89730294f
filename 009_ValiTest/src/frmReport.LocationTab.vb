' Drives the location and parameter matching tab of the report form: each side lists items read
' from the database or from an XML library chosen by the user, filtered into All, Matched or
' Unmatched views by each item's QAFlag. Loading a library or re-reading the database is always
' followed by a matching call and then a redraw of the list boxes, so the lists and their counts
' reflect the latest match. Selecting a location copies its name into a source label and a target
' text box, and the label's Tag keeps the previous name so a double-click can swap them. Option
' Compare Text makes every plain string comparison here case-insensitive.
Option Compare Text

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region "Private Variables"


#End Region

    ''' <summary>
    ''' Rebuilds the depth-field combo from the field list, adding each field's valid value except
    ''' the reserved ID field; the combo is cleared first so repeated calls do not duplicate
    ''' entries, and an empty field list leaves it empty.
    ''' </summary>
    Private Sub UpdateUIWithFieldName()
        Try
            Dim i As Integer
            Dim strSubValidValue As String

            cboDepthField.Items.Clear()

            For i = 0 To (aFiledNamesListFromDB.Count - 1)

                strSubValidValue = aFiledNamesListFromDB.Item(i).FieldValidValue.ToString
                ' The empty Then branch is what skips the ID field; both sides are upper-cased, so
                ' a translated name "ID" also excludes "id" or "Id".
                If strSubValidValue.ToUpper = (modSystem_ValiTest.astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID)).ToUpper Then
                Else
                    cboDepthField.Items.Add(strSubValidValue)
                End If
            Next

        Catch ex As Exception
            ' Err.Description and Err.Number are filled from the caught exception, so the box
            ' shows its message.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a location library and then runs the fixed sequence load, match, redraw database list,
    ''' redraw library list.
    ''' </summary>
    Private Sub btnSetLib_L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetLib_L.Click
        Try

            With OpenFileDialog1
                ' The dialog opens in the folder given by g_objAiFolder, and FileName is blanked
                ' so the previous pick is not pre-filled.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a Location Library"
                .Filter = "Location Library (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                lblPath_L.Text = OpenFileDialog1.FileName
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            Else
                ' Cancelling leaves the path label, the library list and both list boxes
                ' untouched.
                Exit Sub
            End If


            ' The path is read back from the label just set, and the loaded locations end up in
            ' aLocationListFromLib.
            FindAllLocationsFromLib(lblPath_L.Text, aLocationListFromLib, True)
            ' Matching runs before either redraw so that the matched and unmatched counts and
            ' filters use the new library.
            MarkMatchedLocation()

            ShowLocationsFromDB()
            ShowLocationsFromLib()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Refills the database location list box for the checked view: All in black, Matched (QAFlag
    ''' set) in blue, Unmatched in red. Counts are taken over the whole list whatever the view, e.g.
    ''' 10 locations with 4 flagged give "All (10)", "Matched (4)", "Unmatched (6)", and the
    ''' Unmatched view shows those 6.
    ''' </summary>
    Private Sub ShowLocationsFromDB()
        Dim i As Integer
        Dim iCount As Integer
        Dim iMatchedCount As Integer
        Dim iSelectedIndex As Integer
        Dim strPreSelectedItem As String

        Try
            iCount = aLocationListFromDB.Count
            ' With no locations the method returns before clearing, so the list box and option
            ' captions keep their previous contents.
            If iCount = 0 Then
                Exit Sub
            End If

            ' Layout is resumed in Finally, so an exception while filling still lets the form lay
            ' out again.
            Me.SuspendLayout()
            iSelectedIndex = -1
            strPreSelectedItem = ""

            ' The selection is kept as text, not index, because Clear and the filter change item
            ' positions.
            If lstLocationFromDB.SelectedIndex <> -1 Then
                'Save the current selected item 
                strPreSelectedItem = lstLocationFromDB.Items.Item(lstLocationFromDB.SelectedIndex).ToString
            End If
            lstLocationFromDB.Items.Clear()

            iMatchedCount = 0

            ' If none of the three options is checked, the list stays empty, the matched count
            ' stays 0 and the captions show Unmatched equal to All.
            If optShowAllL_DB.Checked = True Then
                lstLocationFromDB.ForeColor = Color.Black
                For i = 0 To iCount - 1
                    If aLocationListFromDB.Item(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    End If
                    lstLocationFromDB.Items.Add(aLocationListFromDB.Item(i))

                Next

            ElseIf optShowML_DB.Checked = True Then
                lstLocationFromDB.ForeColor = Color.Blue
                For i = 0 To iCount - 1
                    If aLocationListFromDB.Item(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                        lstLocationFromDB.Items.Add(aLocationListFromDB.Item(i))
                    End If
                Next
            ElseIf optShowUML_DB.Checked = True Then
                lstLocationFromDB.ForeColor = Color.Red
                For i = 0 To iCount - 1
                    If aLocationListFromDB.Item(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    Else
                        lstLocationFromDB.Items.Add(aLocationListFromDB.Item(i))
                    End If
                Next
            End If
            optShowAllL_DB.Text = " All (" & iCount & ")"
            optShowML_DB.Text = " Matched (" & iMatchedCount & ")"
            ' Unmatched is derived as total minus matched rather than counted separately.
            optShowUML_DB.Text = " Unmatched (" & iCount - iMatchedCount & ")"

            ' The first item whose text equals the saved text is reselected, case-insensitively;
            ' if it was filtered out the index stays -1 and the selection is cleared.
            If Len(strPreSelectedItem) <> 0 Then
                'Restore the current selected item if there is one.
                For i = 0 To lstLocationFromDB.Items.Count - 1

                    If strPreSelectedItem = lstLocationFromDB.Items.Item(i).ToString Then
                        iSelectedIndex = i
                        Exit For
                    End If
                Next
            End If
            ' Changing SelectedIndex raises SelectedIndexChanged, so restoring a selection also
            ' refreshes the source label and target text box.
            lstLocationFromDB.SelectedIndex = iSelectedIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' Library counterpart of ShowLocationsFromDB, driven by the library option buttons and
    ''' aLocationListFromLib, with the same counting, colours and selection restore.
    ''' </summary>
    Private Sub ShowLocationsFromLib()
        Dim i As Integer
        Dim iCount As Integer
        Dim iMatchedCount As Integer
        Dim iSelectedIndex As Integer
        Dim strPreSelectedItem As String

        Try
            iCount = aLocationListFromLib.Count
            If iCount = 0 Then
                Exit Sub
            End If

            Me.SuspendLayout()
            iSelectedIndex = -1
            strPreSelectedItem = ""

            ' Saved by text so the selection can be found again after the list is refilled below.
            If lstLocationFromLib.SelectedIndex <> -1 Then
                strPreSelectedItem = lstLocationFromLib.Items.Item(lstLocationFromLib.SelectedIndex).ToString
            End If
            lstLocationFromLib.Items.Clear()

            iMatchedCount = 0

            If optShowAllL_Lib.Checked = True Then
                lstLocationFromLib.ForeColor = Color.Black
                For i = 0 To iCount - 1
                    If aLocationListFromLib.Item(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    End If
                    lstLocationFromLib.Items.Add(aLocationListFromLib.Item(i))

                Next
            ElseIf optShowML_Lib.Checked = True Then
                lstLocationFromLib.ForeColor = Color.Blue
                For i = 0 To iCount - 1
                    If aLocationListFromLib.Item(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                        lstLocationFromLib.Items.Add(aLocationListFromLib.Item(i))
                    End If
                Next

            ElseIf optShowUML_Lib.Checked = True Then
                lstLocationFromLib.ForeColor = Color.Red
                For i = 0 To iCount - 1
                    If aLocationListFromLib.Item(i).QAFlag = True Then
                        iMatchedCount += 1
                    Else
                        lstLocationFromLib.Items.Add(aLocationListFromLib.Item(i))
                    End If
                Next
            End If
            optShowAllL_Lib.Text = " All (" & iCount & ")"
            optShowML_Lib.Text = " Matched (" & iMatchedCount & ")"
            optShowUML_Lib.Text = " Unmatched (" & iCount - iMatchedCount & ")"

            If Len(strPreSelectedItem) <> 0 Then

                For i = 0 To lstLocationFromLib.Items.Count - 1

                    If strPreSelectedItem = lstLocationFromLib.Items.Item(i).ToString Then
                        iSelectedIndex = i
                        Exit For
                    End If
                Next
            End If
            lstLocationFromLib.SelectedIndex = iSelectedIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub

    ''' <summary>
    ''' A database selection sets both the source label and the target text box to the location
    ''' name; the label's old text goes into its Tag first so a double-click can bring it back.
    ''' LocationName is reached late-bound on the selected item.
    ''' </summary>
    Private Sub lstLocationFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLocationFromDB.SelectedIndexChanged
        Try
            If lstLocationFromDB.SelectedIndex <> -1 Then
                lblSelectedLocationFrom.Tag = lblSelectedLocationFrom.Text
                lblSelectedLocationFrom.Text = lstLocationFromDB.SelectedItem.LocationName
                txtSelectedLocationTo.Text = lstLocationFromDB.SelectedItem.LocationName

                ' A name ending in a space gets an error icon beside the label; setting an empty
                ' message clears any earlier icon.
                If Strings.Right(lblSelectedLocationFrom.Text, 1) = " " Then
                    ErrorProvider1.SetError(lblSelectedLocationFrom, "There is a hidden empty space at the end of the string.")
                Else
                    ErrorProvider1.SetError(lblSelectedLocationFrom, "")
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A library selection changes only the target name, leaving the database source label as it
    ''' was.
    ''' </summary>
    Private Sub lstLocationFromLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLocationFromLib.SelectedIndexChanged
        Try
            If lstLocationFromLib.SelectedIndex <> -1 Then
                txtSelectedLocationTo.Text = lstLocationFromLib.SelectedItem.LocationName
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the label's text with its Tag, using the text box's Tag as temporary storage, e.g.
    ''' label "B", Tag "A" becomes label "A", Tag "B", and a second double-click swaps back. The
    ''' text box's Tag is overwritten as a side effect.
    ''' </summary>
    Private Sub lblSelectedLocationFrom_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelectedLocationFrom.DoubleClick
        Try
            txtSelectedLocationTo.Tag = lblSelectedLocationFrom.Text
            lblSelectedLocationFrom.Text = lblSelectedLocationFrom.Tag
            lblSelectedLocationFrom.Tag = txtSelectedLocationTo.Tag

            ' Same trailing-space check as on list selection, applied to the name now shown.
            If Strings.Right(lblSelectedLocationFrom.Text, 1) = " " Then
                ErrorProvider1.SetError(lblSelectedLocationFrom, "There is a hidden empty space at the end of the string.")
            Else
                ErrorProvider1.SetError(lblSelectedLocationFrom, "")
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the depth dialog modally for the field chosen in the combo, passing it the dataset,
    ''' database path, table name and field list, and logs the result only if the dialog reports
    ''' changes.
    ''' </summary>
    Private Sub lnkSetDepth_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetDepth.LinkClicked
        Try
            If Len(cboDepthField.Text) = 0 Then
                Exit Sub
            End If

            Dim strFieldName As String
            strFieldName = cboDepthField.Text

            If Len(strFieldName) = 0 Then
                InsertMessage("Invalid field", True)
                Exit Sub
            End If


            Dim obj As frmShowTableDepth

            ' The wait cursor is set before the dialog is built; Finally restores the default
            ' cursor even if construction or ShowDialog throws.
            Me.Cursor = Cursors.WaitCursor

            obj = New frmShowTableDepth
            obj.SelectedDataset = Me.SelectedDataset
            obj.CurrentDatabasePath = Me.CurrentWorkingOnDatabasePath
            obj.InputDataTableName = Me.InputDataTableName


            obj.aFiledNamesListFromDB = aFiledNamesListFromDB

            obj.SelectedField = strFieldName
            obj.ShowDialog()
            Me.Cursor = Cursors.Default

            ' The log box and the message list both get an entry only when changes were made;
            ' cancelling the dialog logs nothing.
            If obj.UpdatedChanges Then
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Setup Sample Begin/End Depth info based on: " & _
                                    cboDepthField.Text & vbCrLf & _
                                    "     " & obj.UpdatedRowsDescription & vbCrLf
                InsertMessage(" - Setup Sample Begin/End Depth info based on " & cboDepthField.Text, False)
            End If
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
            ' after its results have been read.
            obj.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub lnkSetDepthMoreOptions_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSetDepthMoreOptions.LinkClicked
        ' Runs outside the Try: connection type index 0 continues, while 1 or higher shows a
        ' warning and returns.
        If SelectedDataset.ConnectionTypeIndex >= 1 Then
            'this it a sql database
            MessageBox.Show("This feature is not available to SQL Database yet.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Try
            Dim objDepthSyncFromDatabase As frmLocationMoreOptions
            objDepthSyncFromDatabase = New frmLocationMoreOptions
            objDepthSyncFromDatabase.InputDataTableName = Me.InputDataTableName
            objDepthSyncFromDatabase.CurrentWorkingOnDatabasePath = Me.CurrentWorkingOnDatabasePath
            objDepthSyncFromDatabase.ShowDialog()

            ' The dialog's MemoToSave text is appended to the log only when it reports changes.
            If objDepthSyncFromDatabase.UpdatedChanges Then
                Me.rtfLog.Text = Me.rtfLog.Text & vbCrLf & " - Setup Sample Begin/End Depth info based on: " & _
                                    objDepthSyncFromDatabase.MemoToSave & vbCrLf

                InsertMessage(" - Setup Sample Begin/End Depth info based on external EPIPHINY database", False)
            End If
            objDepthSyncFromDatabase.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Re-reads database locations from the dataset's connection string, the input table and
    ''' strLogicField_Location, clears the error icons on the compare box and this link, then
    ''' matches and redraws both lists.
    ''' </summary>
    Private Sub lnkReMatchLocation_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReMatchLocation.LinkClicked
        Try
            ErrorProvider1.SetError(chkCompare_L, "")
            ErrorProvider1.SetError(lnkReMatchLocation, "")

            FindAllLocationsFromDB(SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Location)

            MarkMatchedLocation()

            ShowLocationsFromDB()
            ShowLocationsFromLib()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Parameter counterpart of btnSetLib_L_Click: pick a library, load it into
    ''' aParameterListFromLib, match, then redraw, with the library list drawn before the database
    ''' list.
    ''' </summary>
    Private Sub btnSetLib_P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetLib_P.Click
        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a Parameter Library"
                .Filter = "Parameter Library (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                lblPath_P.Text = OpenFileDialog1.FileName

                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            Else
                Exit Sub
            End If


            FindAllParametersFromLib(lblPath_P.Text, aParameterListFromLib, True)

            MarkMatchedParameter()

            ShowParametersFromLib()
            ShowParametersFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Parameter version of ShowLocationsFromDB: the same view filters, colours and counts over
    ''' aParameterListFromDB, e.g. 8 parameters with 8 flagged show "Unmatched (0)" and an empty
    ''' Unmatched view.
    ''' </summary>
    Private Sub ShowParametersFromDB()
        Dim i As Integer
        Dim iCount As Integer
        Dim iMatchedCount As Integer
        Dim iSelectedIndex As Integer
        Dim strPreSelectedItem As String

        Try
            iCount = aParameterListFromDB.Count
            ' An empty parameter list returns early, leaving the previous items and captions on
            ' screen.
            If iCount = 0 Then
                Exit Sub
            End If

            Me.SuspendLayout()
            iSelectedIndex = -1
            strPreSelectedItem = ""

            If lstParameterFromDB.SelectedIndex <> -1 Then
                strPreSelectedItem = lstParameterFromDB.Items.Item(lstParameterFromDB.SelectedIndex).ToString
            End If

            lstParameterFromDB.Items.Clear()

            iMatchedCount = 0

            If optShowAllP_DB.Checked = True Then
                lstParameterFromDB.ForeColor = Color.Black
                For i = 0 To iCount - 1
                    If aParameterListFromDB.Item(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    End If
                    lstParameterFromDB.Items.Add(aParameterListFromDB.Item(i))

                Next
            ElseIf optShowMP_DB.Checked = True Then
                lstParameterFromDB.ForeColor = Color.Blue
                For i = 0 To iCount - 1
                    If aParameterListFromDB.Item(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                        lstParameterFromDB.Items.Add(aParameterListFromDB.Item(i))
                    End If
                Next

            ElseIf optShowUMP_DB.Checked = True Then
                lstParameterFromDB.ForeColor = Color.Red
                For i = 0 To iCount - 1
                    If aParameterListFromDB.Item(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    Else
                        lstParameterFromDB.Items.Add(aParameterListFromDB.Item(i))
                    End If
                Next
            End If
            optShowAllP_DB.Text = " All (" & iCount & ")"
            optShowMP_DB.Text = " Matched (" & iMatchedCount & ")"
            optShowUMP_DB.Text = " Unmatched (" & iCount - iMatchedCount & ")"

            ' Reselection matches on item text; when no item matches, the -1 below clears the
            ' selection.
            If Len(strPreSelectedItem) <> 0 Then
                'Restore the current selected item if there is one.
                For i = 0 To lstParameterFromDB.Items.Count - 1

                    If strPreSelectedItem = lstParameterFromDB.Items.Item(i).ToString Then
                        iSelectedIndex = i
                        Exit For
                    End If
                Next
            End If

            lstParameterFromDB.SelectedIndex = iSelectedIndex
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.ResumeLayout()
        End Try
    End Sub
End Class
