Option Compare Text
Option Explicit On

Imports Microsoft.Office.Interop
Imports System.Data
Imports System.Data.OleDb
Imports MathParser

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the library parameter list from aParameterListFromLib, filtered by the three radio
    ''' buttons: all, matched (QAFlag True) or unmatched. The radio captions then show the counts,
    ''' and the previous selection is restored by text where it survives the filter.
    ''' </summary>
    Private Sub ShowParametersFromLib()
        Dim i As Integer
        Dim iMatchedCount As Integer
        Dim iTotal As Integer
        Dim iSelectedParameterAfterRefresh As Integer
        Dim strSelectedParam As String
        Dim ex As Exception

        Try
            ' aParameterListFromLib must not be Nothing, because Count is read directly. An empty
            ' list exits at once and leaves the list box and the captions as they were.
            iTotal = aParameterListFromLib.Count

            If iTotal = 0 Then Exit Sub

            ' Suspend graph layout
            Me.SuspendLayout()

            ' A value of -1 means no item is selected. It stays -1 unless the old text is found
            ' again after the refresh.
            iSelectedParameterAfterRefresh = -1
            strSelectedParam = ""

            ' Get the selected text
            If lstParameterFromLib.SelectedIndex <> -1 Then
                ' The selected text is captured before the Clear below, because clearing the items
                ' drops the selection.
                strSelectedParam = lstParameterFromLib.Items.Item(lstParameterFromLib.SelectedIndex).ToString
            End If

            ' Clear everything
            lstParameterFromLib.Items.Clear()

            ' Matches are counted over the whole list in every mode, so the captions do not depend
            ' on the filter. For example, 10 parameters with 4 flagged give "All (10)", "Matched
            ' (4)" and "Unmatched (6)" in every mode. If no radio button is checked, the list
            ' stays empty and the caption reads "Matched (0)".
            iMatchedCount = 0
            If optShowALLP_Lib.Checked = True Then
                lstParameterFromLib.ForeColor = Color.Black

                ' Populate the list box with all loaded library parameter
                For i = 0 To iTotal - 1
                    If aParameterListFromLib(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    End If
                    lstParameterFromLib.Items.Add(aParameterListFromLib(i))
                Next i
            ElseIf optShowMP_Lib.Checked = True Then
                lstParameterFromLib.ForeColor = Color.Blue

                ' Populate the list box with all library parameters that ARE matched
                For i = 0 To iTotal - 1
                    If aParameterListFromLib(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                        lstParameterFromLib.Items.Add(aParameterListFromLib(i))
                    End If
                Next i
            ElseIf optShowUMP_Lib.Checked = True Then
                lstParameterFromLib.ForeColor = Color.Red

                ' Populate the list box with all library parameters that ARE NOT matched
                For i = 0 To iTotal - 1
                    If aParameterListFromLib(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    Else
                        lstParameterFromLib.Items.Add(aParameterListFromLib(i))
                    End If
                Next i
            End If


            ' Show the count number
            optShowALLP_Lib.Text = " All (" & iTotal & ")"
            optShowMP_Lib.Text = " Matched (" & iMatchedCount & ")"
            ' Concatenation binds more loosely than subtraction, so iTotal - iMatchedCount is
            ' worked out first. With 10 and 4 this gives "Unmatched (6)".
            optShowUMP_Lib.Text = " Unmatched (" & iTotal - iMatchedCount & ")"

            ' Figure out which item should be selected
            ' Reset
            If Len(strSelectedParam) <> 0 Then
                For i = 0 To lstParameterFromLib.Items.Count - 1
                    ' Option Compare Text already makes "=" ignore case, and ToLower gives the
                    ' same result. The first item whose text matches wins. If the old item was
                    ' filtered out, the selection stays -1.
                    If strSelectedParam.ToLower = lstParameterFromLib.Items.Item(i).ToString.ToLower Then
                        iSelectedParameterAfterRefresh = i
                        Exit For
                    End If
                Next i
            End If

            ' Setting SelectedIndex can raise SelectedIndexChanged, which refreshes the tooltip
            ' and txtSelectedParameterTo through the handler below.
            lstParameterFromLib.SelectedIndex = iSelectedParameterAfterRefresh

        Catch ex
            ' The exception is reported through Err, which holds the same error. The Finally still
            ' resumes layout.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Resume graph layout
            Me.ResumeLayout()
        End Try

    End Sub
    ''' <summary>
    ''' Clears the error mark on the button, stamps the refresh time and then forces the dataset
    ''' reload.
    ''' </summary>
    Private Sub btnRefreshFromDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshFromDB.Click
        Try
            ErrorProvider1.SetError(btnRefreshFromDB, "")
            datTimeStampWhenDataFromDBChanged = Now

            ForceRefreshWhenDatabaseChanged()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub lstParameterFromLib_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstParameterFromLib.SelectedIndexChanged
        Dim strParam As String

        If lstParameterFromLib.SelectedIndex <> -1 Then
            strParam = lstParameterFromLib.SelectedItem.ToString

            ' SelectedItem is an Object, so CasNum and ParameterName are resolved at run time.
            ' Each item must expose them. Len returns 0 for both Nothing and an empty string.
            If Len(lstParameterFromLib.SelectedItem.CasNum) <> 0 Then
                ToolTip1.SetToolTip(lstParameterFromLib, strParam & " CAS: " & lstParameterFromLib.SelectedItem.CasNum)
            Else
                ToolTip1.SetToolTip(lstParameterFromLib, strParam & " CAS: N/A")
            End If

            ' The target box receives ParameterName, not the display text from ToString.
            txtSelectedParameterTo.Text = lstParameterFromLib.SelectedItem.ParameterName
        Else
            ToolTip1.SetToolTip(lstParameterFromLib, "Parameter Library")
        End If

    End Sub
    ''' <summary>
    ''' Keeps the source label, the target box and the tooltip in step with the dataset list. The
    ''' label's Tag keeps the previous name, so a double-click on the label can swap the two back.
    ''' </summary>
    Private Sub lstParameterFromDB_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstParameterFromDB.SelectedIndexChanged
        Dim strParam As String

        Try
            If lstParameterFromDB.SelectedIndex <> -1 Then

                ' The label is rewritten only when the name really changes, ignoring case.
                ' Reselecting the same name therefore keeps the older name in Tag.
                If lblSelectedParameterFrom.Text.ToLower <> lstParameterFromDB.SelectedItem.ParameterName.ToLower Then

                    lblSelectedParameterFrom.Tag = lblSelectedParameterFrom.Text
                    lblSelectedParameterFrom.Text = lstParameterFromDB.SelectedItem.ParameterName

                    ' Sync from source to target
                    txtSelectedParameterTo.Text = lstParameterFromDB.SelectedItem.ParameterName

                    ' Check error
                    If Microsoft.VisualBasic.Right(lblSelectedParameterFrom.Text, 1) = " " Then
                        ' Right(..., 1) looks only at the last character. A trailing space makes
                        ' the name differ from an otherwise equal value.
                        ErrorProvider1.SetError(lblSelectedParameterFrom, "There is a hidden empty space at the end of the string.")
                    Else
                        ErrorProvider1.SetError(lblSelectedParameterFrom, "")
                    End If

                End If

                strParam = lstParameterFromDB.SelectedItem.ToString

                ' With no main CAS number, the tooltip falls back to the first alternative CAS.
                ' lblHiddenCas.Tag is then cleared, so an alternative number is never stored
                ' there.
                If Len(lstParameterFromDB.SelectedItem.CasNum) = 0 Then
                    ' Deal with alternative CAS number
                    If lstParameterFromDB.SelectedItem.AltCasNumsTotal = 0 Then
                        ' Just in case
                        ToolTip1.SetToolTip(lstParameterFromDB, strParam & " CAS: N/A")
                    Else
                        ' AltCasNums(0) is read only after AltCasNumsTotal has been checked as
                        ' nonzero.
                        ToolTip1.SetToolTip(lstParameterFromDB, strParam & " CAS: " & lstParameterFromDB.SelectedItem.AltCasNums(0))

                    End If

                    lblHiddenCas.Tag = ""
                Else
                    ToolTip1.SetToolTip(lstParameterFromDB, strParam & " CAS: " & lstParameterFromDB.SelectedItem.CasNum)

                    ' Tag it to the lable for searching faster
                    lblHiddenCas.Tag = lstParameterFromDB.SelectedItem.CasNum.ToString

                End If

            Else
                ' Any error in this handler is silently ignored by the empty Catch.
                ToolTip1.SetToolTip(lstParameterFromDB, "Parameter List from dataset")

            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Swaps the label's Text and Tag, with txtSelectedParameterTo.Tag as a temporary holder. That
    ''' Tag is left with the label's old text. A second double-click restores the first state.
    ''' </summary>
    Private Sub lblSelectedParameterFrom_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblSelectedParameterFrom.DoubleClick

        Try
            ' Swap
            txtSelectedParameterTo.Tag = lblSelectedParameterFrom.Text
            lblSelectedParameterFrom.Text = lblSelectedParameterFrom.Tag
            lblSelectedParameterFrom.Tag = txtSelectedParameterTo.Tag

            ' Check error
            If Microsoft.VisualBasic.Right(lblSelectedParameterFrom.Text, 1) = " " Then
                ErrorProvider1.SetError(lblSelectedParameterFrom, "There is a hidden empty space at the end of the string.")
            Else
                ErrorProvider1.SetError(lblSelectedParameterFrom, "")
            End If

        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For each dataset parameter flagged as matched, writes its QAString into the CAS field of
    ''' every table row with that parameter name. It then reloads, re-marks and redisplays both
    ''' lists and logs each change.
    ''' </summary>
    Private Sub lnkPopulateCAS_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPopulateCAS.LinkClicked
        Dim i As Integer
        Dim strDB As String
        Dim strCAS As String
        Dim strParameterName As String
        Dim strQueryString As String
        Dim ex As Exception

        Try
            strDB = ""

            ' aParameterListFromDB must already be loaded and marked, because QAFlag and QAString
            ' are read from it.
            For i = 0 To aParameterListFromDB.Count - 1
                If aParameterListFromDB(i).QAFlag = True Then
                    strCAS = aParameterListFromDB(i).QAString
                    strParameterName = aParameterListFromDB(i).ParameterName


                    ' Try to handler single quote with equal symbol before punching into SQL statement
                    g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(SelectedDataset.ConnectionTypeIndex, strCAS)
                    ' The statement below has no "=" of its own, so these calls must rewrite
                    ' strCAS and strParameterName in place with the comparison and the quoted
                    ' value. Any quotes inside the value are handled before it is placed into the
                    ' SQL.
                    g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(SelectedDataset.ConnectionTypeIndex, strParameterName)

                    ' The default update overwrites every CAS value for the matching name.
                    strQueryString = "UPDATE [" & InputDataTableName & "] SET [" & strLogicField_CAS & "] " & strCAS & " WHERE ([" & strLogicField_Parameter & "] " & strParameterName & ")"
                    If chkKeepCAS.Checked = True Then
                        ' With chkKeepCAS checked, only rows whose CAS is Null or empty are
                        ' filled, so existing CAS numbers stay unchanged.
                        strQueryString = "UPDATE [" & InputDataTableName & "] SET [" & strLogicField_CAS & "] " & strCAS & " WHERE ([" & strLogicField_Parameter & "] " & strParameterName & ") AND (([" & strLogicField_CAS & "] Is Null) OR ([" & strLogicField_CAS & "] = ''))"
                    End If

                    ' Add delimited character if necessary
                    g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strQueryString)

                    ' Only statements that succeed are added to the log text. Each new line is put
                    ' at the front, so the last parameter processed is listed first.
                    If RunQueryGeneral(strQueryString, SelectedDataset.ConnectionString, "") = True Then
                        strDB = " -  " & strParameterName & "(" & strCAS & ")" & vbCrLf & strDB
                    End If
                End If
            Next

            ' The order matters: the data is re-read, flags are recomputed from it, and then both
            ' lists are redrawn so their counts reflect the updates.
            FindAllParametersFromDB(SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Parameter, strLogicField_CAS)
            MarkMatchedParameter()
            ShowParametersFromDB()
            ShowParametersFromLib()

            ' These summary lines are written even when no rows were updated, in which case strDB
            ' stays empty.
            rtfLog.Text = rtfLog.Text & vbCrLf & " - Parameter CAS number changed: based on matching name from Library."
            InsertMessage(" - Parameter CAS number changed: based on matching name from Library.", False)
            If chkKeepCAS.Checked = True Then
                rtfLog.Text = rtfLog.Text & vbCrLf & "                                 original CAS was not changed."
            End If
            rtfLog.Text = rtfLog.Text & vbCrLf & strDB

        Catch ex
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Clears the error marks and reruns the same load, mark and show sequence, without changing
    ''' the data.
    ''' </summary>
    Private Sub lnkReMatchParameter_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkReMatchParameter.LinkClicked
        Dim ex As Exception

        Try
            ' Refresh errorprovider
            ErrorProvider1.SetError(chkCompare_P, "")
            ErrorProvider1.SetError(lnkReMatchParameter, "")

            FindAllParametersFromDB(SelectedDataset.ConnectionString, InputDataTableName, strLogicField_Parameter, strLogicField_CAS)
            MarkMatchedParameter()
            ShowParametersFromDB()
            ShowParametersFromLib()
        Catch ex
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets QAFlag on the first entry and on each entry whose calendar day, as short-date text,
    ''' differs from the entry before it. On a list sorted by date this marks one entry per day. For
    ''' example, 1 Jan 08:00, 1 Jan 14:00 and 2 Jan 09:00 flag indexes 0 and 2. Flags already True
    ''' are never cleared here.
    ''' </summary>
    Private Sub MarkSampleDate()
        Dim i As Integer
        Dim strFirstDate As String
        Dim strCurrentDate As String
        Dim ex As Exception

        Try
            If aSampleDateListFromDB.Count = 0 Then Exit Sub

            strFirstDate = ""
            strCurrentDate = ""

            If aSampleDateListFromDB.Count >= 1 Then
                ' Catch the first date
                aSampleDateListFromDB(0).QAFlag = True
                strFirstDate = aSampleDateListFromDB(0).StartDate.ToShortDateString
            End If

            ' Loop over the dates and mark each change of the date
            For i = 1 To aSampleDateListFromDB.Count - 1
                ' Comparing ToShortDateString text drops the time, so entries on the same day
                ' compare equal.
                strCurrentDate = aSampleDateListFromDB(i).StartDate.ToShortDateString

                If strCurrentDate = strFirstDate Then
                Else
                    aSampleDateListFromDB(i).QAFlag = True
                    strFirstDate = strCurrentDate
                End If
            Next

        Catch ex
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the sample-date list in full date-time form or as one entry per flagged day. Unless
    ''' blnShowAllDateTime is set, only the first cint_BigNumberForDate entries are looked at.
    ''' MarkSampleDate must run first for the date-only view to show anything.
    ''' </summary>
    Private Sub ShowSampleDateFromDB()
        Dim i As Integer
        Dim iMatchedCount As Integer
        Dim iTotal As Integer
        Dim iTotalToBeShown As Integer
        Dim ex As Exception

        Try
            iTotal = aSampleDateListFromDB.Count

            ' Clear everything
            lstSampleDateFromDB.Items.Clear()

            ' Suspend the layout
            lstSampleDateFromDB.SuspendLayout()

            ' Quit if nothing is in the list
            If iTotal = 0 Then Exit Sub

            iMatchedCount = 0

            ' The cap applies only while blnShowAllDateTime is False. btnRefreshDate_Click sets
            ' that flag once the full list has been shown.
            If iTotal > cint_BigNumberForDate And blnShowAllDateTime = False Then
                iTotalToBeShown = cint_BigNumberForDate
            Else
                iTotalToBeShown = iTotal
            End If

            If optShowDataAndTime.Checked = True Then
                lstSampleDateFromDB.ForeColor = Color.Black

                ' Populate the list box with all loaded sample dates
                For i = 0 To iTotalToBeShown - 1
                    ' Set the format
                    aSampleDateListFromDB(i).ShowLongDateAndTime = True

                    If aSampleDateListFromDB(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    End If
                    lstSampleDateFromDB.Items.Add(aSampleDateListFromDB(i))
                Next i
            ElseIf optShowDateOnly.Checked = True Then
                lstSampleDateFromDB.ForeColor = Color.Blue

                ' Populate the list box with the change of the date
                For i = 0 To iTotalToBeShown - 1
                    ' Set the format
                    aSampleDateListFromDB(i).ShowLongDateAndTime = False

                    ' In date-only mode, only flagged entries inside the capped range are added
                    ' and counted.
                    If aSampleDateListFromDB(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                        lstSampleDateFromDB.Items.Add(aSampleDateListFromDB(i))
                    End If
                Next i
            End If


            ' Show the count number
            If iTotal > cint_BigNumberForDate And blnShowAllDateTime = False Then
                optShowDataAndTime.Text = " Date and Time (First " & cint_BigNumberForDate & ")"
                ' When capped, the date-only count covers only days found within that first block.
                ' The label therefore says "First" with that count.
                optShowDateOnly.Text = " Date Only (First " & iMatchedCount & ")"
            Else
                optShowDataAndTime.Text = " Date and Time (" & iTotal & ")"
                optShowDateOnly.Text = " Date Only (" & iMatchedCount & ")"
            End If

        Catch ex
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Resume the layout
            lstSampleDateFromDB.ResumeLayout()
        End Try
    End Sub
    ''' <summary>
    ''' The same as ShowSampleDateFromDB but with no cap and no layout suspension. Any state other
    ''' than date-and-time falls to the date-only branch.
    ''' </summary>
    Private Sub ShowAllSampleDateFromDB()
        Dim i As Integer
        Dim iMatchedCount As Integer
        Dim iTotal As Integer
        Dim ex As Exception

        Try
            iTotal = aSampleDateListFromDB.Count

            ' Clear everything
            lstSampleDateFromDB.Items.Clear()

            ' Quit if nothing is in the list
            If iTotal = 0 Then Exit Sub

            iMatchedCount = 0

            If optShowDataAndTime.Checked = True Then
                lstSampleDateFromDB.ForeColor = Color.Black

                ' Populate the list box with all loaded sample dates
                For i = 0 To iTotal - 1
                    ' Set the format
                    aSampleDateListFromDB(i).ShowLongDateAndTime = True

                    If aSampleDateListFromDB(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                    End If
                    lstSampleDateFromDB.Items.Add(aSampleDateListFromDB(i))
                Next i
            Else
                lstSampleDateFromDB.ForeColor = Color.Blue

                ' Populate the list box with the change of the date
                For i = 0 To iTotal - 1
                    ' Set the format
                    aSampleDateListFromDB(i).ShowLongDateAndTime = False

                    If aSampleDateListFromDB(i).QAFlag = True Then
                        iMatchedCount = iMatchedCount + 1
                        lstSampleDateFromDB.Items.Add(aSampleDateListFromDB(i))
                    End If
                Next i
            End If


            ' Show the count number
            optShowDataAndTime.Text = " Date and Time (" & iTotal & ")"
            optShowDateOnly.Text = " Date Only (" & iMatchedCount & ")"

        Catch ex
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Shows every sample date after the user confirms. ResetLogicField runs before the Try, so its
    ''' errors are not caught here.
    ''' </summary>
    Private Sub btnRefreshDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshDate.Click
        Dim strConfirmationMsg As String
        Dim dlgResult As System.Windows.Forms.DialogResult
        Dim ex As Exception

        ResetLogicField()

        Try
            ' At or above the highest limit, the dates are read again from the database with the
            ' flag argument True and re-marked before they are shown. Below it, the list already
            ' loaded is shown as is.
            If aSampleDateListFromDB.Count >= cint_BigNumberForDateTheHighestLimit Then
                strConfirmationMsg = "You have totally more than " & cint_BigNumberForDateTheHighestLimit & " unique " & strLogicField_SampleDate & ", are you sure you want to load up all of them?" & vbCrLf & "Please notice it may take long time to complete."

                dlgResult = MessageBox.Show(strConfirmationMsg, "QA/QC", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                ' Answering No leaves the button visible and blnShowAllDateTime unchanged. The
                ' Finally still resets the cursor.
                If dlgResult = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If

                FindAllSampleDateFromDB(SelectedDataset.ConnectionString, True, InputDataTableName, strLogicField_SampleDate)
                MarkSampleDate()
            Else
                strConfirmationMsg = "You have totally " & aSampleDateListFromDB.Count & " unique " & strLogicField_SampleDate & ", are you sure you want to show the graph?" & vbCrLf & "Please notice it will take quite a while to complete."

                dlgResult = MessageBox.Show(strConfirmationMsg, "QA/QC", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If dlgResult = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' Change cursor setting
            Me.Cursor = Cursors.WaitCursor

            ' Show everything
            ShowAllSampleDateFromDB()

            ' Hide the button
            btnRefreshDate.Visible = False

            ' Change flag
            blnShowAllDateTime = True

        Catch ex
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Change cursor setting
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
