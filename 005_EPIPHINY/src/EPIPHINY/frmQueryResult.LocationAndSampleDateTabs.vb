' Fills the location and sample-date tabs of the query result form with the distinct values of the
' current query, and lets the user act on those lists. The user can save checked locations as an
' XML location group, copy checked parameters, locations or dates with their counts to the
' clipboard, stamp one report date onto the rows of the result, and open the selected grid rows as
' a new table in another result form. Both tab loaders build a SELECT DISTINCT over one reserved
' field from the SQL fragments kept in QueryCurrent, pass it through the g_objConnString handlers,
' and load every returned value into a checked list box with all items checked. Each loader caches
' its work in a visited flag (blnTabVistiedL, blnTabVistiedD) that is set only on success, so
' later tab switches and callers reuse the list instead of querying again. Tab and option events
' do nothing until blnStartReact is True.
Imports EltaTix
Imports System.Data.OleDb

Namespace EPIPHINY

    Partial Public Class frmQueryResult
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Loads the distinct values of reserved field 2 of the current query into chklstLocation,
        ''' every item checked. For source S and field F the statement is "SELECT DISTINCT [S].[F] "
        ''' followed by the query's FROM, WHERE and HAVING text and " ORDER BY [S].[F] ". The list
        ''' therefore comes back sorted and keeps the filters of the visible result. Returns at once
        ''' while blnTabVistiedL is True; the Catch clears the flag, so the next visit retries.
        ''' </summary>
        Private Sub FillOutLocationTab()
            If blnTabVistiedL Then Exit Sub
            ' Create OLDDB Connection
            Dim cnADONetDonors As New OleDbConnection(strConnection_localPublic)
            Dim dapDonors As New OleDbDataAdapter
            Dim dstDonors As New DataSet

            Try
                ' Open Connection to the database
                Dim strFieldArray As String
                Dim strSQLstring As String

                strFieldArray = "[" & QueryCurrent.SQL_SingleFromSource & "]." & _
                                "[" & astrReservedFieldTranslated_tData(2) & "] "

                strSQLstring = "SELECT DISTINCT " & strFieldArray & _
                            QueryCurrent.SQL_From & _
                            QueryCurrent.SQL_Where & _
                            QueryCurrent.SQL_Having & _
                               " ORDER BY " & strFieldArray
                ' Both handlers rewrite strSQLstring in place for the selected dataset's
                ' connection type, date literals first and then table and field names; they must
                ' run before the command is built from the string.
                g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQLstring)
                g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQLstring)

                Me.Cursor = Cursors.WaitCursor
                cnADONetDonors.Open()
                dapDonors.SelectCommand = New OleDbCommand(strSQLstring, cnADONetDonors)

                dstDonors.Clear()
                ' Fill the DataSet.
                dapDonors.Fill(dstDonors, "DistinctLocation")
                ' Get the DataRowCollection.
                Dim drDonorRow As DataRow
                Dim intCounter As Integer

                ' Clearing the items before the loop keeps each item index equal to its row index,
                ' which SetItemChecked(intCounter, True) relies on.
                chklstLocation.Items.Clear()
                chklstLocation.ClearSelected()
                For intCounter = 0 To dstDonors.Tables("DistinctLocation").Rows.Count - 1
                    ' Get a row from the DataTable within the DataSet.
                    drDonorRow = dstDonors.Tables("DistinctLocation").Rows(intCounter)
                    chklstLocation.Items.Add(drDonorRow(0).ToString)
                    chklstLocation.SetItemChecked(intCounter, True)
                Next

                InsertMessage("Total distinct locations: " & dstDonors.Tables("DistinctLocation").Rows.Count, False)
                dstDonors.Dispose()
                dapDonors.Dispose()

                blnTabVistiedL = True
            Catch ex As Exception
                blnTabVistiedL = False
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                ' The connection is closed and the cursor restored on success and failure alike,
                ' so no connection is held between tab visits.
                cnADONetDonors.Close()
                Me.Cursor = Cursors.Default
            End Try
        End Sub

#Region "Export precise parameter alias to a external file"

        Private Sub lnkSaveL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSaveL.LinkClicked
            SaveLocationAsGroup()
        End Sub

        ''' <summary>
        ''' Asks for a group name, then a target file, and writes the checked locations as a new
        ''' location group. The name only fills the group's metadata and the default file name: a
        ''' name of North suggests North.xml, but the user may pick any other file. Cancelling
        ''' either dialog, or entering an empty name, ends the sub before anything is written.
        ''' </summary>
        Private Sub SaveLocationAsGroup()
            Try
                '//Location group is pure XML format.
                Dim frm As New frmAskForUserTextInput
                frm.UserPredefinedTitle = "User Input"
                frm.UserPredefinedLabel = "Please enter a location group name. It's not required to be the same as the file name."
                frm.ShowDialog()
                If frm.UserCanceled Then Exit Sub
                Dim strLocationGroupName As String = frm.UserInputText
                If Len(strLocationGroupName) = 0 Then
                    MessageBox.Show("Please input a valid group name.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If

                ' The group is built from chklstLocation, so the list is loaded first if it is
                ' empty. If an earlier load already set blnTabVistiedL, the call returns without
                ' querying and an empty list stays empty.
                If chklstLocation.Items.Count = 0 Then FillOutLocationTab()

                With Me.SaveFileDialog1
                    ' Set Save File Dialog Properties
                    .InitialDirectory = g_objAiFolder.SelectFolder
                    .Title = "Create a new location group based on current query result"
                    .Filter = "XML File (*.xml)|*.xml|All Files (*.*)|*.*"
                    .FilterIndex = 1
                    .FileName = strLocationGroupName & ".xml"
                End With

                If (SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel) Then

                    Exit Sub
                End If

                ' Runs right after the dialog returns and before GetFullPath, which resolves a
                ' relative file name against the current directory.
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                Dim strNewLocationGroupPath As String = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)

                ' The template copy must succeed before the group is written into the new file; on
                ' False nothing more is written, though the link is still marked visited.
                If MakeCopyFromTemplate_LocationGroupSingle(strNewLocationGroupPath) Then
                    MakeNewLocationGroupFromQueryResult(strLocationGroupName, strNewLocationGroupPath)
                End If
                lnkSaveL.LinkVisited = True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try

        End Sub

        ''' <summary>
        ''' Turns each checked, non-Nothing item of chklstLocation into a clsLocation built from its
        ''' text and saves them as a group at strGivenGroupPath. Unchecked items are dropped, so
        ''' with 10 locations listed and 4 checked the group holds 4. The metadata is fixed: not
        ''' calibrated, not default, not library, not shared, tied to the selected dataset's path
        ''' and credited to the configured default user.
        ''' </summary>
        Private Sub MakeNewLocationGroupFromQueryResult(ByVal strGivenGroupName As String, _
                                                        ByVal strGivenGroupPath As String)
            '//This sub is more like to import data, b/c it only requires a new group but with limited
            '//available paramters to complie the location group

            Try
                Dim locList As New ArrayList
                Dim locCurrent As clsLocation
                Dim intCounter As Integer

                locList.Clear()
                For intCounter = 0 To chklstLocation.Items.Count - 1
                    If chklstLocation.Items.Item(intCounter) IsNot Nothing Then
                        If chklstLocation.GetItemChecked(intCounter) Then
                            locCurrent = New clsLocation(chklstLocation.Items.Item(intCounter).ToString)
                            locList.Add(locCurrent)
                        End If
                    End If
                Next

                Dim strLocationGroupListName As String = strGivenGroupName
                Dim objGroup As New clsGeneralGroup
                objGroup.GroupListName = strLocationGroupListName
                objGroup.GroupListPath = strGivenGroupPath
                objGroup.GroupListCalibrated = False
                objGroup.GroupListAsDefault = False
                objGroup.GroupListAsLibrary = False
                objGroup.GroupListAsShared = False
                objGroup.DataSetPath = SelectedDataset.EpiDatasetPath
                objGroup.GroupDescription = "Based on query result"
                objGroup.CreatedBy = g_objEpiphinyConfig.DefaultUserName
                objGroup.LastModifiedBy = g_objEpiphinyConfig.DefaultUserName

                ' AndAlso orders the two writes: the group enters the LocationListMeta list only
                ' after its own file saved, and listeners are signalled only when both succeed. A
                ' failure in the second step leaves the saved file in place.
                If SaveLocationGroupSingle(locList, True, strGivenGroupPath, objGroup, False) AndAlso _
                    InsertAndSaveSingleGroupListToMeta("LocationListMeta", objGroup, MyProject.MetaLocationTemplate) Then

                    InsertMessage("New Location Group is saved as: " & strGivenGroupPath, False)
                    SendSignal_WhenLocationChanges()
                End If
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

#End Region

#Region "Export result metadata to Locations and SampleDate table in active data file"

#Region "SampleDate Tab"

        ''' <summary>
        ''' Loads the date list on demand; a second click does not query again, because
        ''' FillOutSampleDateTab checks blnTabVistiedD.
        ''' </summary>
        Private Sub lnkLoadD_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkLoadD.LinkClicked
            FillOutSampleDateTab()
            lnkLoadD.LinkVisited = True
        End Sub

        ''' <summary>
        ''' Same shape as FillOutLocationTab, but reads reserved field 1 into chklstSampleDate and
        ''' is cached by blnTabVistiedD. The column is aliased Expr1 while ORDER BY still names the
        ''' bracketed source and field; only column 0 is read below, so the alias name is never used
        ''' here.
        ''' </summary>
        Private Sub FillOutSampleDateTab()
            If blnTabVistiedD Then Exit Sub
            ' Create OLDDB Connection
            Dim cnADONetDonors As New OleDbConnection(strConnection_localPublic)
            Dim dapDonors As New OleDbDataAdapter
            Dim dstDonors As New DataSet

            Try
                ' Open Connection to the database
                Dim strFieldArray As String
                Dim strSQLstring As String

                strFieldArray = "[" & QueryCurrent.SQL_SingleFromSource & "]." & _
                                "[" & astrReservedFieldTranslated_tData(1) & "] "

                strSQLstring = "SELECT DISTINCT " & strFieldArray & " AS Expr1 " & _
                            QueryCurrent.SQL_From & _
                            QueryCurrent.SQL_Where & _
                            QueryCurrent.SQL_Having & _
                               " ORDER BY " & strFieldArray
                g_objConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strSQLstring)
                g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQLstring)

                Me.Cursor = Cursors.WaitCursor
                cnADONetDonors.Open()
                dapDonors.SelectCommand = New OleDbCommand(strSQLstring, cnADONetDonors)

                dstDonors.Clear()
                ' Fill the DataSet.
                dapDonors.Fill(dstDonors, "DistinctSampleDate")
                ' Get the DataRowCollection.
                Dim drDonorRow As DataRow
                Dim intCounter As Integer

                chklstSampleDate.Items.Clear()
                chklstSampleDate.ClearSelected()
                For intCounter = 0 To dstDonors.Tables("DistinctSampleDate").Rows.Count - 1
                    ' Get a row from the DataTable within the DataSet.
                    drDonorRow = dstDonors.Tables("DistinctSampleDate").Rows(intCounter)
                    ' Each date is kept as its ToString text; lnkAssignReportDate_LinkClicked
                    ' later converts these strings back to Date.
                    chklstSampleDate.Items.Add(drDonorRow(0).ToString)
                    chklstSampleDate.SetItemChecked(intCounter, True)
                Next

                InsertMessage("Total distinct sampleDates: " & dstDonors.Tables("DistinctSampleDate").Rows.Count, False)
                dstDonors.Dispose()
                dapDonors.Dispose()

                cnADONetDonors.Close()
                blnTabVistiedD = True
            Catch ex As Exception
                blnTabVistiedD = False
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                cnADONetDonors.Close()
                Me.Cursor = Cursors.Default
            End Try
        End Sub

        ''' <summary>
        ''' Lets the user type or pick one date and writes it as the report date of the current
        ''' result through AssignReportDate with a refresh. FeatureAvailAbleToSqlChecking must pass
        ''' before any dialog appears. The dialog is pre-filled with the highlighted date, or with
        ''' the first date when none is highlighted, and is given the full date list as choices.
        ''' </summary>
        Private Sub lnkAssignReportDate_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAssignReportDate.LinkClicked
            '//Let user so he can manually input the sampleDate

            Try
                '//Most showsheet reading in the filter will support this feature: these filter select sampleDate as output columns.
                If FeatureAvailAbleToSqlChecking() = False Then Exit Sub

                Dim dteDefault As Date
                ' The dates are loaded first so the default can be read from the list. If the
                ' query returns no dates, Items(0) throws and the Catch reports it. The item
                ' string is converted to Date implicitly.
                FillOutSampleDateTab()
                If chklstSampleDate.SelectedIndex = -1 Then
                    dteDefault = chklstSampleDate.Items(0)
                Else
                    dteDefault = chklstSampleDate.Items(chklstSampleDate.SelectedIndex)
                End If

                '//Prepare an ArrayList which may help speed up when user change the sample date and which
                '//used to pop a combo-box for user to re-select the same items.
                Dim aprSampleDate As New ArrayList
                ' When the call above succeeded, blnTabVistiedD is already True, so this call
                ' returns at once and the loop copies the list just loaded.
                FillOutSampleDateTab()
                Dim intCounter As Integer
                For intCounter = 0 To chklstSampleDate.Items.Count - 1
                    aprSampleDate.Add(chklstSampleDate.Items(intCounter).ToString)
                Next

                Dim frm As New frmAskForUserTextInput
                frm.UserPredefinedTitle = "Assign ReportDate"
                frm.UserPredefinedLabel = "Please enter a valid date/time value for the ReportDate."
                frm.UserInputText = dteDefault.ToString
                frm.UserPredefinedArrayList = aprSampleDate
                frm.ShowDialog()
                If frm.UserCanceled Then Exit Sub
                Dim strInputDate As String = frm.UserInputText
                ' The text goes in unparsed; AssignReportDate does the empty and date-format
                ' checks and shows its own message, so a bad entry does not reach the Catch here.
                AssignReportDate(strInputDate, True)
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' Writes strGivenDateValue into reserved field 19 of the rows of the current query in the
        ''' dataset file, and returns True only when every step succeeded. In order: validate the
        ''' text, save QueryCurrent.SQL_Statement as the stored query qryQueryResult, update field
        ''' 19 through that query, then, when the query's single source is not gTDATA, copy the
        ''' value into gTDATA. A False return can come after earlier updates already ran; they are
        ''' not rolled back.
        ''' </summary>
        Private Function AssignReportDate(ByVal strGivenDateValue As String, ByVal blnGivenUserRequestRefresh As Boolean) As Boolean
            Try
                If Len(strGivenDateValue) = 0 Then
                    MessageBox.Show("The ReportDate can't be empty.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                If Not IsDate(strGivenDateValue) Then
                    MessageBox.Show("The format of ReportDate is not valid.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If

                Dim strQueryName As String = "qryQueryResult"
                Dim strErrorMessage As String = ""
                ' Saving the query under a fixed name lets the UPDATE statements below address the
                ' current result by that name; on failure the helper fills strErrorMessage, which
                ' is logged as an error.
                If Not SaveSQLAsQuerySilentlyInAccess(QueryCurrent.SQL_Statement, strQueryName, SelectedDataset.EpiDatasetPath, strErrorMessage) Then
                    InsertMessage(strErrorMessage, True)
                    Return False
                End If

                ' The typed text is parsed with CDate and reformatted by
                ' DateTimeFormatHandler_YYYYMMDD_HHMMSS, then wrapped in # delimiters as a date
                ' literal, so the stored value does not depend on how the user wrote it.
                Dim strDateValue As String = g_objConnString.DateTimeFormatHandler_YYYYMMDD_HHMMSS(CDate(strGivenDateValue))
                Dim strSQL As String = "UPDATE [qryQueryResult] SET qryQueryResult." & _
                                       astrReservedFieldTranslated_tData(19) & " = #" & strDateValue & "#"
                g_objConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strSQL)
                If Not RunQueryInAccess(strSQL, SelectedDataset.EpiDatasetPath) Then
                    Return False
                End If

                ' Compared without regard to case. When the result comes from another source, this
                ' joins qryQueryResult to gTDATA on reserved field 0 and copies field 19 from the
                ' query into the matching gTDATA rows; when the source is gTDATA, the first UPDATE
                ' is the only one.
                If QueryCurrent.SQL_SingleFromSource.ToLower <> gTDATA.ToLower Then
                    strSQL = "UPDATE " & strQueryName & " INNER JOIN " & gTDATA & _
                             " ON " & strQueryName & "." & astrReservedFieldTranslated_tData(0) & _
                             " = " & gTDATA & "." & astrReservedFieldTranslated_tData(0) & _
                             " SET " & gTDATA & "." & astrReservedFieldTranslated_tData(19) & _
                             " = [" & strQueryName & "].[" & astrReservedFieldTranslated_tData(19) & "]"
                    If Not RunQueryInAccess(strSQL, SelectedDataset.EpiDatasetPath) Then
                        Return False
                    End If
                End If

                InsertMessage("ReportDate: " & strDateValue, False)
                ' Passing False lets a caller apply the date without reloading the grid.
                If blnGivenUserRequestRefresh Then ShowCurrentQueryResult()
                Return True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End Try
        End Function

#End Region

#End Region

#Region "Export result metadata to clipboard"

        ''' <summary>
        ''' Copies the checked parameters to the clipboard as plain text: the query's general
        ''' remarks, then two count lines, then one checked item per line. With 12 parameters listed
        ''' and 3 checked, the counts read 12 and 3 and three item lines follow. The list is read as
        ''' it stands; nothing is loaded first.
        ''' </summary>
        Private Sub lnkCopyP_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCopyP.LinkClicked
            '//Assume only analyte alias will be copied
            Try
                Dim strListOfItems As String = ""
                Dim intCounter As Integer
                Dim intPar As Integer = 0
                For intCounter = 0 To chklstParameter.Items.Count - 1
                    If chklstParameter.GetItemChecked(intCounter) = True Then
                        strListOfItems &= chklstParameter.Items.Item(intCounter) & vbCrLf
                        intPar = intPar + 1
                    End If
                Next

                Dim strStatistic As String = "Total number of distinct parameters from your query result is " & _
                                            chklstParameter.Items.Count.ToString & vbCrLf & " Selected number of distinct parameters is " & _
                                            intPar & vbCrLf & vbCrLf

                ' The parts are joined with no separator, so any line break between the remarks
                ' and the counts has to come from the remarks text itself.
                Dim strFullContext As String = _
                    QueryCurrent.Advanced_GeneralRemarks & _
                    strStatistic & _
                    strListOfItems

                Clipboard.SetDataObject(strFullContext)
                lnkCopyP.LinkVisited = True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' Same layout as lnkCopyP_LinkClicked, built from chklstLocation; it does not load the
        ''' list first and copies whatever chklstLocation holds at the moment.
        ''' </summary>
        Private Sub lnkCopyL_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCopyL.LinkClicked
            Try
                Dim strListOfItems As String = ""
                Dim intCounter As Integer
                Dim intPar As Integer = 0
                For intCounter = 0 To chklstLocation.Items.Count - 1
                    If chklstLocation.GetItemChecked(intCounter) = True Then
                        strListOfItems &= chklstLocation.Items.Item(intCounter) & vbCrLf
                        intPar = intPar + 1
                    End If
                Next

                Dim strStatistic As String = "Total distinct sampleLocations from your query result is " & _
                                            chklstLocation.Items.Count.ToString & vbCrLf & " Selected number of distinct locations is " & _
                                            intPar & vbCrLf & vbCrLf

                Dim strFullContext As String = _
                    QueryCurrent.Advanced_GeneralRemarks & _
                    strStatistic & _
                    strListOfItems

                Clipboard.SetDataObject(strFullContext)
                lnkCopyL.LinkVisited = True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' Same layout again, built from chklstSampleDate and, like the others, without loading the
        ''' list first.
        ''' </summary>
        Private Sub lnkCopyD_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkCopyD.LinkClicked
            Try
                Dim strListOfItems As String = ""
                Dim intCounter As Integer
                Dim intPar As Integer = 0
                For intCounter = 0 To chklstSampleDate.Items.Count - 1
                    If chklstSampleDate.GetItemChecked(intCounter) = True Then
                        strListOfItems &= chklstSampleDate.Items.Item(intCounter) & vbCrLf
                        intPar = intPar + 1
                    End If
                Next

                Dim strStatistic As String = "Total distinct sampleDate from your query result is " & _
                                            chklstSampleDate.Items.Count.ToString & vbCrLf & " Selected number of distinct sampleDate is " & _
                                            intPar & vbCrLf & vbCrLf

                Dim strFullContext As String = _
                    QueryCurrent.Advanced_GeneralRemarks & _
                    strStatistic & _
                    strListOfItems

                Clipboard.SetDataObject(strFullContext)
                lnkCopyD.LinkVisited = True
            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub
#End Region

#Region "User Interface Components"

        Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
            '//If blnstartReact=false, the SelectedIndexChanged Event will also be started ahead of time.
            '//So, here needs to create a "lock".
            If blnStartReact = False Then Exit Sub


            ' Loads the list for the tab being opened; the loaders' visited flags make repeat
            ' visits return without a query.
            Select Case TabControl1.SelectedTab.Name
                Case tabParameter.Name '//"tabParameter"
                    FillOutParameterTab()
                Case tabLocation.Name '//"tabLocation"
                    FillOutLocationTab()
                Case tabDate.Name '//"tabDate"
                    FillOutSampleDateTab()
                Case tabColumns.Name '//"tabColumns"
                    '//Leave blank
                Case tabFilter.Name '//"tabFilter"
                    '//Leave blank
            End Select
        End Sub

        Private Sub optShowSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optShowSelected.CheckedChanged

            ' RefreshTheShow reads optShowAll itself, so this handler serves whenever this option
            ' is checked or cleared.
            If blnStartReact = True Then RefreshTheShow()
        End Sub

        ''' <summary>
        ''' Shows every grid row when optShowAll is checked, and otherwise hides each row that is
        ''' not selected. For example, 20 rows with 5 selected leaves 5 visible and logs (5). In
        ''' show-selected mode with no row selected nothing changes, so rows hidden by an earlier
        ''' run stay hidden and no message is written.
        ''' </summary>
        Private Sub RefreshTheShow()

            Try
                Dim intIndex As Integer = 0
                Dim intCounter As Integer = 0

                If optShowAll.Checked = True Then
                    For intIndex = 0 To DataGridView1.Rows.Count - 1
                        DataGridView1.Rows(intIndex).Visible = True
                    Next
                    InsertMessage("Showing all records (" & DataGridView1.Rows.Count & ").", False)
                Else
                    If DataGridView1.SelectedRows.Count > 0 Then
                        For intIndex = 0 To DataGridView1.Rows.Count - 1

                            If DataGridView1.Rows(intIndex).Selected Then
                                DataGridView1.Rows(intIndex).Visible = True
                                intCounter = intCounter + 1
                            Else
                                DataGridView1.Rows(intIndex).Visible = False
                            End If
                        Next
                        If intCounter = 0 Then
                            InsertMessage("Showing selected records only. No records are selected. ", False)
                        Else
                            InsertMessage("Showing selected records only (" & intCounter & ").", False)
                        End If
                    End If

                End If

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Sub

        ''' <summary>
        ''' Copies the selected grid rows into a new table and opens it in a second frmQueryResult.
        ''' The table builder for connection type 0 or 1 returns the table name and record count
        ''' through its ByRef arguments, and a False return stops here. The new form gets a SELECT *
        ''' over that table as its whole query, with no WHERE or HAVING. It inherits this form's
        ''' group paths, date range, dataset and local data table.
        ''' </summary>
        Private Sub lnkOpenSelectedAsNewWindow_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOpenSelectedAsNewWindow.LinkClicked
            '//Use selected record to generate a new table
            '//Then open the new table in current interface

            Try
                '================== Step 1. Create new table (if not exists)===========================


                Dim strTableName As String = ""
                Dim intRecordNumber As Integer = 0

                If SelectedDataset.ConnectionTypeIndex = 0 Then
                    '//Access
                    If MakeNewTableByUserSelectionInAccess(strTableName, intRecordNumber) = False Then Exit Sub
                ElseIf SelectedDataset.ConnectionTypeIndex = 1 Then
                    '//SQL Server
                    If MakeNewTableByUserSelectionInSQL(strTableName, intRecordNumber) = False Then Exit Sub
                End If


                '================== Step 2. Open a new interface and viewing the result===========================

                Dim strSQL As String = "SELECT * FROM " & strTableName

                Me.Cursor = Cursors.WaitCursor

                Dim frm As New frmQueryResult

                frm.SelectedParameterGroupPathCurrent = Me.SelectedParameterGroupPathCurrent
                frm.SelectedLocationGroupPathCurrent = Me.SelectedLocationGroupPathCurrent
                frm.SelectedSampleDateStart = Me.SelectedSampleDateStart
                frm.SelectedSampleDateEnd = Me.SelectedSampleDateEnd

                frm.QueryCurrent.SQL_Statement = strSQL
                frm.QueryCurrent.SQL_Select = "SELECT * "
                frm.QueryCurrent.SQL_From = " FROM [" & strTableName & "] "
                frm.QueryCurrent.SQL_SingleFromSource = strTableName
                frm.QueryCurrent.SQL_Description = "Result is based on previous returned query result (User Selected)."

                frm.Tag = strTableName
                frm.Text = strTableName & " (Query result view as a table)"

                frm.SelectedDataset = Me.SelectedDataset
                frm.MyLocalDataTable = MyLocalDataTable


                frm.Show()


                ' The form is registered after Show; once two or more result forms exist and the
                ' window listing them is not loaded, that window is opened too.
                g_aFrmResult.Add(frm)

                If g_aFrmResult.Count > 1 And frmAllResultForms.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                    frmAllResultForms.Show()
                End If

                InsertMessage("Open selected records in a new table [" & strTableName & "], total records: " & intRecordNumber, False)

            Catch ex As Exception
                MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                InsertMessage(Err.Description, True)
            Finally
                Me.Cursor = Cursors.Default
            End Try

        End Sub


#End Region

    End Class

End Namespace
