Option Compare Text

Imports EltaTix
Imports EltaTix.modDeclareForAction

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    Private Sub cmnuBatchRenameP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuBatchRenameP.Click
        Try
            ' The handler needs at least one selected entry. Each selected item is accessed
            ' late-bound through its QAFlag, ToString and ParameterPossibleEqualsTo members, so
            ' these are resolved at run time.
            If Me.lstParameterFromDB.SelectedIndex = -1 OrElse Me.lstParameterFromDB.Items.Count = 0 Then Exit Sub

            ' Despite its name, intQAFlagCount first counts the selected items whose QAFlag is
            ' False. It is then reused as the fill index and final count of items that found a
            ' library match.
            Dim intQAFlagCount, i, k As Integer, strExistingName() As String, strNewName() As String, strQAFlagParameter As String = ""
            intQAFlagCount = 0 : i = 0
            Dim strBatchParaRename As String = ""
            Dim result As DialogResult
            Dim strLogicParameterName() As String
            Dim strMessage As String = ""
            Dim strSQL As String

            'Remove those parameter X with QA Flag item
            For i = 0 To Me.lstParameterFromDB.SelectedItems.Count - 1
                ' Flagged items are left out of the rename and only listed for the user. For
                ' example, if four items are selected and one is flagged, the message names that
                ' one and intQAFlagCount ends at 3.
                If Me.lstParameterFromDB.SelectedItems(i).QAFlag Then
                    If Len(strQAFlagParameter) = 0 Then
                        strQAFlagParameter = Me.lstParameterFromDB.SelectedItems(i).ToString
                    Else
                        strQAFlagParameter = strQAFlagParameter & vbNewLine & Me.lstParameterFromDB.SelectedItems(i).ToString
                    End If
                Else
                    intQAFlagCount = intQAFlagCount + 1
                End If
            Next
            ' This note is only informational; the handler goes on with the unflagged items.
            If Len(strQAFlagParameter) > 0 Then
                MessageBox.Show("Parameter " & vbNewLine & strQAFlagParameter & vbNewLine & "is already in the parameter library, no need to rename.", "Rename Parameter", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            If intQAFlagCount = 0 Then
                Exit Sub
            Else
                ' ReDim takes an upper bound, so each array gets intQAFlagCount + 1 slots. The
                ' counter is then reset so it can track how many of those slots are actually
                ' filled by matches.
                ReDim strExistingName(intQAFlagCount), strNewName(intQAFlagCount), strLogicParameterName(intQAFlagCount)
                intQAFlagCount = 0

                ' The second pass visits the same selection, skips flagged items again, and pairs
                ' each remaining item with a library entry.
                For i = 0 To Me.lstParameterFromDB.SelectedItems.Count - 1
                    If Me.lstParameterFromDB.SelectedItems(i).QAFlag = False Then
                        ' The library list is searched in order, and Exit For keeps only the first
                        ' entry that ParameterPossibleEqualsTo accepts. Items with no match leave
                        ' no slot used. For example, 3 unflagged items with 2 matches end with
                        ' intQAFlagCount = 2, and only indices 0 and 1 are read later.
                        For k = 0 To Me.aParameterListFromLib.Count - 1
                            If Me.lstParameterFromDB.SelectedItems(i).ParameterPossibleEqualsTo(aParameterListFromLib.Item(k), True) Then
                                strExistingName(intQAFlagCount) = Me.lstParameterFromDB.SelectedItems(i).ToString & " = " & aParameterListFromLib.Item(k).ToString
                                strNewName(intQAFlagCount) = Me.lstParameterFromDB.SelectedItems(i).ToString
                                strLogicParameterName(intQAFlagCount) = Me.aParameterListFromLib.Item(k).ToString
                                ' The confirmation text is built here as one "[old] To [new]" line
                                ' per matched pair.
                                If Len(strBatchParaRename) = 0 Then
                                    strBatchParaRename = "[" & strNewName(intQAFlagCount) & "] To [" & strLogicParameterName(intQAFlagCount) & "]"
                                Else
                                    strBatchParaRename = strBatchParaRename & vbNewLine & "[" & strNewName(intQAFlagCount) & "] To [" & strLogicParameterName(intQAFlagCount) & "]"
                                End If
                                intQAFlagCount = intQAFlagCount + 1
                                Exit For
                            End If
                        Next
                    End If
                Next

                ' This covers a selection where every item was unflagged but none matched anything
                ' in the library.
                If intQAFlagCount = 0 Then
                    MessageBox.Show("Could not find any possible matching item from the library.", "Rename", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                ' Nothing is written to the database unless the user answers Yes to the full list
                ' of proposed renames.
                result = MessageBox.Show("Do you want to rename " & vbNewLine & strBatchParaRename & "?", "Rename", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                'Start batch update
                If result = DialogResult.No Then Exit Sub

                Me.Cursor = Cursors.WaitCursor
                strSQL = ""

                ' Each matched pair becomes its own UPDATE, run in the order the pairs were
                ' collected.
                For i = 0 To intQAFlagCount - 1
                    ' The log message is built before the names are rewritten into SQL fragments
                    ' below, so it shows the plain names.
                    strMessage = "- Parameter Name Change: [" & strNewName(i) & "] to [" & strLogicParameterName(i) & "]"

                    ' The WHERE clause places strNewName directly after the field name with no
                    ' operator, so the value must carry its own comparison. An empty source name
                    ' becomes " is null", which yields "WHERE table.field is null".
                    If Len(strNewName(i)) = 0 Then
                        strNewName(i) = " is null" 'when user input is null
                    Else
                        g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(SelectedDataset.ConnectionTypeIndex, strNewName(i))
                    End If

                    ' Under Option Compare Text this test matches any casing. A library name of
                    ' NULL is written as the SQL null literal rather than as a quoted string.
                    If strLogicParameterName(i).ToUpper = "NULL" Then
                        strLogicParameterName(i) = " Null"
                    Else
                        g_objDbConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strLogicParameterName(i))
                    End If

                    ' The resulting shape is "Update T SET T.field = <new value> WHERE
                    ' T.field<comparison>". The field is the parameter column named by
                    ' strLogicField_Parameter.
                    strSQL = "Update " & InputDataTableName & " SET " & InputDataTableName & "." & strLogicField_Parameter & " = " & strLogicParameterName(i) _
                                & " WHERE " & InputDataTableName & "." & strLogicField_Parameter & strNewName(i)
                    ' The finished statement is passed through the connection-type handler before
                    ' it runs, so table and field names are adapted to the selected dataset.
                    g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

                    ' Only statements that RunQueryGeneral reports as successful are logged to the
                    ' on-screen log and the message store. A failed pair is not logged, and the
                    ' loop moves on to the next pair.
                    If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString, "") Then
                        rtfLog.Text = rtfLog.Text & vbNewLine & strMessage
                        InsertMessage(strMessage, False)
                    End If
                Next

                ' Both tabs are marked stale and a refresh is forced once every pair has been
                ' attempted. This happens whenever the user confirmed, even if no update
                ' succeeded.
                Me.tabResult.Tag = "Need Refresh"
                Me.tabDate.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()
            End If
        Catch exp As Exception
            ' The message is read from the Err object, which Visual Basic fills from the caught
            ' exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally also runs on the Exit Sub paths inside Try, so the cursor is always restored
            ' after the wait cursor was set.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' This mirrors the parameter batch rename, working on the location list, the location library
    ''' and strLogicField_Location. Library matching here uses LocationPossibleEqualsTo with a
    ''' single argument.
    ''' </summary>
    Private Sub cmnuBatchRenameL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuBatchRenameL.Click
        Try
            If Me.lstLocationFromDB.SelectedIndex = -1 OrElse Me.lstLocationFromDB.Items.Count = 0 Then Exit Sub

            Dim intQAFlagCount, i, k As Integer, strExistingName() As String, strNewName() As String, strQAFlagLocation As String = ""
            intQAFlagCount = 0 : i = 0
            Dim strBatchLocationRename As String = ""
            Dim result As DialogResult
            Dim strLogicLocationName() As String
            Dim strMessage As String = ""
            Dim strSQL As String

            'Remove those Location X with QA Flag item
            For i = 0 To Me.lstLocationFromDB.SelectedItems.Count - 1
                ' As with parameters, flagged locations are reported and skipped. intQAFlagCount
                ' counts only the unflagged ones.
                If Me.lstLocationFromDB.SelectedItems(i).QAFlag Then
                    If Len(strQAFlagLocation) = 0 Then
                        strQAFlagLocation = Me.lstLocationFromDB.SelectedItems(i).ToString
                    Else
                        strQAFlagLocation = strQAFlagLocation & vbNewLine & Me.lstLocationFromDB.SelectedItems(i).ToString
                    End If
                Else
                    intQAFlagCount = intQAFlagCount + 1
                End If
            Next
            If Len(strQAFlagLocation) > 0 Then
                MessageBox.Show("Location " & vbNewLine & strQAFlagLocation & vbNewLine & "is already in the location library, no need to rename.", "Rename Location", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            If intQAFlagCount = 0 Then
                Exit Sub
            Else
                ' The arrays get one slot more than the unflagged count. The counter is reset and
                ' then holds the number of matched pairs.
                ReDim strExistingName(intQAFlagCount), strNewName(intQAFlagCount), strLogicLocationName(intQAFlagCount)
                intQAFlagCount = 0

                For i = 0 To Me.lstLocationFromDB.SelectedItems.Count - 1
                    If Me.lstLocationFromDB.SelectedItems(i).QAFlag = False Then
                        ' Only the first library location accepted by LocationPossibleEqualsTo is
                        ' paired with each selected item.
                        For k = 0 To Me.aLocationListFromLib.Count - 1
                            If Me.lstLocationFromDB.SelectedItems(i).LocationPossibleEqualsTo(aLocationListFromLib.Item(k)) Then
                                strExistingName(intQAFlagCount) = Me.lstLocationFromDB.SelectedItems(i).ToString & " = " & aLocationListFromLib.Item(k).ToString
                                strNewName(intQAFlagCount) = Me.lstLocationFromDB.SelectedItems(i).ToString
                                strLogicLocationName(intQAFlagCount) = Me.aLocationListFromLib.Item(k).ToString
                                If Len(strBatchLocationRename) = 0 Then
                                    strBatchLocationRename = "[" & strNewName(intQAFlagCount) & "] To [" & strLogicLocationName(intQAFlagCount) & "]"
                                Else
                                    strBatchLocationRename = strBatchLocationRename & vbNewLine & "[" & strNewName(intQAFlagCount) & "] To [" & strLogicLocationName(intQAFlagCount) & "]"
                                End If
                                intQAFlagCount = intQAFlagCount + 1
                                Exit For
                            End If
                        Next
                    End If
                Next

                If intQAFlagCount = 0 Then
                    MessageBox.Show("Could not find any possible matching item from the library.", "Rename", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                result = MessageBox.Show("Do you want to rename " & vbNewLine & strBatchLocationRename & "?", "Rename", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                'Start batch update
                If result = DialogResult.No Then Exit Sub

                Me.Cursor = Cursors.WaitCursor
                strSQL = ""

                For i = 0 To intQAFlagCount - 1
                    strMessage = "- Location Name Change: [" & strNewName(i) & "] to [" & strLogicLocationName(i) & "]"

                    ' An empty old name turns into " is null" so the WHERE clause reads "field is
                    ' null". Otherwise the handler supplies the comparison and the quoted value.
                    If Len(strNewName(i)) = 0 Then
                        strNewName(i) = " is null" 'when user input is null
                    Else
                        g_objDbConnString.SingleQuoteHandlderWithEqualSymbol(SelectedDataset.ConnectionTypeIndex, strNewName(i))
                    End If

                    ' A library name of NULL, in any case, is written as the SQL null literal.
                    If strLogicLocationName(i).ToUpper = "NULL" Then
                        strLogicLocationName(i) = " Null"
                    Else
                        g_objDbConnString.SingleQuoteHandlder(SelectedDataset.ConnectionTypeIndex, strLogicLocationName(i))
                    End If

                    strSQL = "Update " & InputDataTableName & " SET " & InputDataTableName & "." & strLogicField_Location & " = " & strLogicLocationName(i) _
                                & " WHERE " & InputDataTableName & "." & strLogicField_Location & strNewName(i)
                    g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

                    ' Only successful updates are written to the log.
                    If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString, "") Then
                        rtfLog.Text = rtfLog.Text & vbNewLine & strMessage
                        InsertMessage(strMessage, False)
                    End If
                Next

                ' Refreshing after the loop makes every result view reload the renamed locations.
                Me.tabResult.Tag = "Need Refresh"
                Me.tabDate.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub chkCompare_P_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompare_P.CheckedChanged
        ' Changes are ignored until the form has finished loading. After that, the checkbox's
        ' marker is cleared and the re-match link shows a prompt. The comparison itself is not
        ' rerun here.
        If blnLoadFinished Then
            Me.ErrorProvider1.SetError(Me.chkCompare_P, "")
            Me.ErrorProvider1.SetError(Me.lnkReMatchParameter, "Click here to refresh the result")
        End If
    End Sub

    Private Sub chkCompare_L_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCompare_L.CheckedChanged
        If blnLoadFinished Then
            Me.ErrorProvider1.SetError(Me.chkCompare_L, "")
            Me.ErrorProvider1.SetError(Me.lnkReMatchLocation, "Click here to refresh the result")
        End If
    End Sub

    ''' <summary>
    ''' The handler strips leading and trailing spaces from parameter names stored in the input
    ''' table. It first scans every list item, not just the selected ones, to decide whether any
    ''' work is needed and how many passes each UPDATE needs.
    ''' </summary>
    Private Sub cmnuTruncate_P_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTruncate_P.Click
        Try
            Dim i, j, k, m1, m2 As Integer
            Dim intSpaceBefore As Integer = 0
            Dim intMaxSpaceBefore As Integer = 0
            Dim intSpaceAfter As Integer = 0
            Dim intMaxSpaceAfter As Integer = 0
            Dim strSpace As String = ""
            Dim strSourceN As String = ""
            Dim blnContinue As Boolean
            Dim strSQL As String

            i = 0 : k = 0
            j = 0 : m1 = 0 : m2 = 0
            strSourceN = "" : strSpace = ""
            ' Two things are measured across all items: how many have a leading or trailing space,
            ' and the longest such run. For example, "  A" and " B " give intSpaceBefore = 2 and
            ' intMaxSpaceBefore = 2, plus intSpaceAfter = 1 and intMaxSpaceAfter = 1.
            For i = 0 To Me.lstParameterFromDB.Items.Count - 1
                strSourceN = Me.lstParameterFromDB.Items(i).ToString
                If Len(strSourceN) > 0 Then
                    If Mid(strSourceN, 1, 1) = " " Then
                        intSpaceBefore = intSpaceBefore + 1
                    End If
                    If Mid(strSourceN, Len(strSourceN), 1) = " " Then
                        intSpaceAfter = intSpaceAfter + 1
                    End If

                    j = 0 : strSpace = strSourceN
                    ' Mid$ on an empty string returns an empty string, so the loop ends once all
                    ' characters are consumed. For example, "   " counts j = 3.
                    While Mid$(strSpace, 1, 1) = " " 'For leading space...In VB, string starts with 1 not 0, follow the logic above.
                        j = j + 1
                        strSpace = Mid(strSpace, 2)
                        If j > intMaxSpaceBefore Then intMaxSpaceBefore = j
                    End While

                    k = 0 : strSpace = strSourceN
                    ' The length check stops the loop once the string is empty, so Mid is never
                    ' asked for position 0.
                    While Len(strSpace) > 0 AndAlso Mid$(strSpace, Len(strSpace), 1) = " " 'For ending space...In VB, string starts with 1 not 0, follow the logic above.
                        k = k + 1
                        strSpace = Mid(strSpace, 1, Len(strSpace) - 1)
                        If k > intMaxSpaceAfter Then intMaxSpaceAfter = k
                    End While

                End If
            Next

            ' When no item has a leading or trailing space, no SQL is run at all.
            If intSpaceBefore = 0 AndAlso intSpaceAfter = 0 Then
                MessageBox.Show("No need to perform the action.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            blnContinue = False : m1 = 0
            If intSpaceBefore > 0 Then
                ' Each run removes exactly one leading character from every non-empty value that
                ' still starts with a space. Rows already trimmed no longer satisfy the WHERE
                ' clause.
                strSQL = "UPDATE [" & InputDataTableName & "] SET [" & Me.strLogicField_Parameter & "] = Mid([" & Me.strLogicField_Parameter & "],2) WHERE [" _
                        & Me.strLogicField_Parameter & "] <> '' AND Mid([" & Me.strLogicField_Parameter & "],1,1)=' '"
                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

                Me.Cursor = Cursors.WaitCursor
                ' The statement is repeated intMaxSpaceBefore times so that the longest leading
                ' run is fully removed. In the example above, 2 passes turn "  A" into "A" and " B
                ' " into "B ".
                For j = 0 To intMaxSpaceBefore - 1
                    If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString, "") Then
                        m1 = m1 + 1 : blnContinue = True
                        ' The thread pauses half a second after each successful pass, so the form
                        ' stays unresponsive for that time. For example, 3 passes add 1.5 seconds.
                        Threading.Thread.Sleep(500)
                    End If
                Next
            End If

            m2 = 0
            If intSpaceAfter > 0 Then
                ' Each run drops one trailing space. Len > 1 means a value that is exactly one
                ' space is never reduced to an empty string by this statement.
                strSQL = "UPDATE [" & InputDataTableName & "] SET [" & Me.strLogicField_Parameter & "] = Mid([" & Me.strLogicField_Parameter & "],1,Len([" & Me.strLogicField_Parameter & "])-1)  WHERE [" _
                        & Me.strLogicField_Parameter & "] <> '' AND Len([" & Me.strLogicField_Parameter & "])>1 AND Mid([" & Me.strLogicField_Parameter & "],Len([" & Me.strLogicField_Parameter & "]), 1)=' '"
                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

                Me.Cursor = Cursors.WaitCursor
                ' The trailing pass count is intMaxSpaceAfter. In the example, 1 pass turns "B "
                ' into "B".
                For j = 0 To intMaxSpaceAfter - 1
                    If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString, "") Then
                        m2 = m2 + 1 : blnContinue = True
                        Threading.Thread.Sleep(500)
                    End If
                Next
            End If

            ' blnContinue is True only if at least one pass in either loop succeeded, and only
            ' then are the views refreshed and the action logged.
            If blnContinue Then
                Me.tabResult.Tag = "Need Refresh"
                Me.tabDate.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()

                ' m1 + m2 counts successful UPDATE passes, not rows changed. The example above
                ' logs 3 times.
                rtfLog.Text = rtfLog.Text & vbNewLine & " - Parameter Name Truncated " & m1 + m2 & " times."
                InsertMessage(" - Parameter Name Truncate " & m1 + m2 & " times.", False)
            End If

        Catch exp As Exception
            ' Unlike the rename handlers, this one also writes the error to the message store,
            ' flagged as an error.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' This mirrors the parameter truncation for the location list and the strLogicField_Location
    ''' column. It uses the same counting scan, repeated single-character UPDATE passes and
    ''' half-second pauses.
    ''' </summary>
    Private Sub cmnuTruncate_L_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuTruncate_L.Click
        Try
            Dim i, j, k, m1, m2 As Integer
            Dim intSpaceBefore As Integer = 0
            Dim intMaxSpaceBefore As Integer = 0
            Dim intSpaceAfter As Integer = 0
            Dim intMaxSpaceAfter As Integer = 0
            Dim strSpace As String = ""
            Dim strSourceN As String = ""
            Dim blnContinue As Boolean
            Dim strSQL As String

            i = 0 : k = 0
            j = 0 : m1 = 0 : m2 = 0
            strSourceN = "" : strSpace = ""
            For i = 0 To Me.lstLocationFromDB.Items.Count - 1
                strSourceN = Me.lstLocationFromDB.Items(i).ToString
                If Len(strSourceN) > 0 Then
                    If Mid(strSourceN, 1, 1) = " " Then
                        intSpaceBefore = intSpaceBefore + 1
                    End If
                    If Mid(strSourceN, Len(strSourceN), 1) = " " Then
                        intSpaceAfter = intSpaceAfter + 1
                    End If

                    j = 0 : strSpace = strSourceN
                    ' The length check ends the loop once the string is empty. An all-space item
                    ' such as "  " counts 2.
                    While Len(strSpace) > 0 AndAlso Mid$(strSpace, 1, 1) = " " 'For leading space...In VB, string starts with 1 not 0, follow the logic above.
                        j = j + 1
                        strSpace = Mid(strSpace, 2)
                        If j > intMaxSpaceBefore Then intMaxSpaceBefore = j
                    End While

                    k = 0 : strSpace = strSourceN
                    While Len(strSpace) > 0 AndAlso Mid$(strSpace, Len(strSpace), 1) = " " 'For ending space...In VB, string starts with 1 not 0, follow the logic above.
                        k = k + 1
                        strSpace = Mid(strSpace, 1, Len(strSpace) - 1)
                        If k > intMaxSpaceAfter Then intMaxSpaceAfter = k
                    End While
                End If
            Next

            ' With no leading or trailing spaces on any location, the user is told and nothing
            ' runs.
            If intSpaceBefore = 0 AndAlso intSpaceAfter = 0 Then
                MessageBox.Show("No need to perform the action.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            blnContinue = False : m1 = 0
            If intSpaceBefore > 0 Then
                ' Each run removes one leading space from every non-empty location that still
                ' starts with one.
                strSQL = "UPDATE [" & InputDataTableName & "] SET [" & Me.strLogicField_Location & "] = Mid([" & Me.strLogicField_Location & "],2) WHERE [" _
                        & Me.strLogicField_Location & "] <> '' AND Mid([" & Me.strLogicField_Location & "],1,1)=' '"
                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

                Me.Cursor = Cursors.WaitCursor
                ' The number of passes equals the longest leading run found in the scan.
                For j = 0 To intMaxSpaceBefore - 1
                    If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString, "") Then
                        m1 = m1 + 1 : blnContinue = True
                        Threading.Thread.Sleep(500)
                    End If
                Next
            End If

            m2 = 0
            If intSpaceAfter > 0 Then
                ' Each run removes one trailing space from values longer than one character that
                ' end in a space.
                strSQL = "UPDATE [" & InputDataTableName & "] SET [" & Me.strLogicField_Location & "] = Mid([" & Me.strLogicField_Location & "],1,Len([" & Me.strLogicField_Location & "])-1)  WHERE [" _
                        & Me.strLogicField_Location & "] <> '' AND Len([" & Me.strLogicField_Location & "])>1 AND Mid([" & Me.strLogicField_Location & "], LEN([" & Me.strLogicField_Location & "]), 1)=' '"
                g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)

                Me.Cursor = Cursors.WaitCursor
                ' The number of passes equals the longest trailing run found in the scan.
                For j = 0 To intMaxSpaceAfter - 1
                    If RunQueryGeneral(strSQL, Me.SelectedDataset.ConnectionString, "") Then
                        m2 = m2 + 1 : blnContinue = True
                        Threading.Thread.Sleep(500)
                    End If
                Next
            End If

            If blnContinue Then
                Me.tabResult.Tag = "Need Refresh"
                Me.tabDate.Tag = "Need Refresh"
                Me.ForceRefreshWhenDatabaseChanged()

                ' The total reports successful passes from both loops, such as 2 leading plus 1
                ' trailing = 3.
                rtfLog.Text = rtfLog.Text & vbNewLine & " - Location Name Truncated " & m1 + m2 & " times."
                InsertMessage(" - Location Name Truncate " & m1 + m2 & " times.", False)
            End If

        Catch exp As Exception
            ' The error is shown to the user and also recorded in the message store as an error.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
