' Drives the report form's context-menu popups, status bar and message history. Each Popup handler
' builds an info caption from the selected list item and enables edit actions only when their
' conditions hold; the round and statistics actions work on the field selected in
' cboSelectedFieldFromDB. Messages pass through InsertMessage into the circular strAllMsgs buffer,
' whose write slot intAllMsgCount and browse slot intMsgIndex are shared with ShowLastMessage, the
' clipboard copy and the status bar clicks. Option Compare Text makes every = and <> string
' comparison here case-insensitive, which affects the field-name and label checks. Most handlers
' show failures in a message box, some also log them, and a few ignore them.
Option Compare Text

Imports System.IO
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Data.OleDb
Imports System.ComponentModel
Imports Gigasoft.ProEssentials
Imports Gigasoft.ProEssentials.Enums
Imports VB = Microsoft.VisualBasic
Imports EltaTix


Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills each logic field name that is still empty with the translated reserved name for that
    ''' column, so later lookups always have a name; names already set are kept. It then ties the
    ''' unit-convert button to whether the unit field is still the reserved Unit column.
    ''' </summary>
    Private Sub ResetLogicField()
        Try

            If Len(strLogicField_SampleDate) = 0 Then strLogicField_SampleDate = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate)
            If Len(strLogicField_Location) = 0 Then strLogicField_Location = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location)
            If Len(strLogicField_Parameter) = 0 Then strLogicField_Parameter = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter)
            If Len(strLogicField_CAS) = 0 Then strLogicField_CAS = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.CAS)
            If Len(strLogicField_Medium) = 0 Then strLogicField_Medium = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Medium)
            If Len(strLogicField_Unit) = 0 Then strLogicField_Unit = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Unit)
            ' Case-insensitive under Option Compare Text, so "unit" and "Unit" both count as the
            ' reserved column and enable conversion.
            If strLogicField_Unit = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Unit) Then
                btnAdvUnitConvert.Enabled = True
            Else
                btnAdvUnitConvert.Enabled = False
            End If
        Catch ex As Exception
            ' Errors are both shown and logged through InsertMessage, so they also enter the
            ' status bar history.
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs as the unit context menu opens, refreshing its caption and deciding whether the unit
    ''' library can be edited.
    ''' </summary>
    Private Sub ctxEdit_Unit_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxEdit_Unit.Popup
        Try

            Dim strTempVVL As String
            Dim strTempVVLDescipt As String
            Dim strTempVVLValue As String

            If lstUnitsFromLib.SelectedIndex <> -1 Then
                strTempVVLDescipt = lstUnitsFromLib.SelectedItem.FieldDescription.ToString
                strTempVVLValue = lstUnitsFromLib.SelectedItem.FieldValidValue
                ' Unlike the other popups, the description is joined even when empty, so an item
                ' without one shows as "value/".
                cmnuInfo_Unit.Text = strTempVVLValue & "/" & strTempVVLDescipt
            Else
                cmnuInfo_Unit.Text = "Units/Medium"
            End If

            strTempVVL = lblVVL_Unit.Text

            ' Editing is enabled only when all three tests fail: the list is not both empty and in
            ' show-all view, the label text differs from its Tag (case-insensitively), and the
            ' text names an existing file. An empty list in the matched view still goes on to the
            ' other checks.
            If lstUnitsFromLib.Items.Count = 0 AndAlso optShowAllU_Lib.Checked Then
                cmnuEditLibraryU.Enabled = False
            ElseIf strTempVVL = lblVVL_Unit.Tag.ToString Then
                cmnuEditLibraryU.Enabled = False
            ElseIf Not File.Exists(strTempVVL) Then
                cmnuEditLibraryU.Enabled = False
            Else
                cmnuEditLibraryU.Enabled = True
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub ctxShowMoreInfo_VVL_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreInfo_VVL.Popup
        Try

            ' Shows "value/description", or only the value when the description is empty; with no
            ' selection the caption falls back to a fixed label.
            If lstFieldValueFromVVLLib.SelectedIndex <> -1 Then
                Dim strTempVVLDescipt As String = lstFieldValueFromVVLLib.SelectedItem.FieldDescription.ToString
                Dim strTempVVLValue As String = lstFieldValueFromVVLLib.SelectedItem.FieldValidValue
                If Len(strTempVVLDescipt) = 0 Then
                    cmnuInfo_VVL.Text = strTempVVLValue
                Else
                    cmnuInfo_VVL.Text = strTempVVLValue & "/" & strTempVVLDescipt
                End If
            Else
                cmnuInfo_VVL.Text = "Field Value"
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub ctxEdit_QualifierList_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxEdit_QualifierList.Popup
        Try

            If lstPresetQDL.SelectedIndex <> -1 Then

                Dim strTempVVLDescipt As String
                Dim strTempVVLValue As String = lstPresetQDL.SelectedItem.FieldValidValue
                strTempVVLDescipt = lstPresetQDL.SelectedItem.FieldDescription.ToString
                ' Same caption rule as the VVL popup, but with spaces around the slash.
                If Len(strTempVVLDescipt) = 0 Then
                    cmnuInfo_QList.Text = strTempVVLValue
                Else
                    cmnuInfo_QList.Text = strTempVVLValue & " / " & strTempVVLDescipt
                End If
            Else
                cmnuInfo_QList.Text = "Qualifier/DetectionLimit"
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Qualifier counterpart of ctxEdit_Unit_Popup: builds the caption from the selected library
    ''' qualifier and gates the library edit item with the same three checks on lblVVL_Qualifier.
    ''' </summary>
    Private Sub ctxEdit_Qualifier_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxEdit_Qualifier.Popup
        Try
            Dim strTempVVL As String
            If lstQualifierFromLib.SelectedIndex <> -1 Then

                Dim strTempVVLDescipt As String
                Dim strTempVVLValue As String = lstQualifierFromLib.SelectedItem.FieldValidValue
                strTempVVLDescipt = lstQualifierFromLib.SelectedItem.FieldDescription.ToString
                If Len(strTempVVLDescipt) = 0 Then
                    cmnuInfo_Q.Text = strTempVVLValue
                Else
                    cmnuInfo_Q.Text = strTempVVLValue & " / " & strTempVVLDescipt
                End If
            Else
                cmnuInfo_Q.Text = "Qualifier/DetectionLimit"
            End If

            strTempVVL = lblVVL_Qualifier.Text

            If lstQualifierFromLib.Items.Count = 0 AndAlso optShowAllQ_Lib.Checked Then
                cmnuEditLibraryQ.Enabled = False
            ElseIf strTempVVL = lblVVL_Qualifier.Tag.ToString Then
                cmnuEditLibraryQ.Enabled = False
            ElseIf Not File.Exists(strTempVVL) Then
                cmnuEditLibraryQ.Enabled = False
            Else
                cmnuEditLibraryQ.Enabled = True
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Database-side qualifier caption; any exception here is dropped without a message, leaving
    ''' the previous caption.
    ''' </summary>
    Private Sub ctxShowMoreActions_Qualifier_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreActions_Qualifier.Popup
        Try

            If lstQualifierFromDB.SelectedIndex <> -1 Then
                Dim strTempVVLDescipt As String
                Dim strTempVVLValue As String = lstQualifierFromDB.SelectedItem.FieldValidValue
                strTempVVLDescipt = lstQualifierFromDB.SelectedItem.FieldDescription.ToString
                If Len(strTempVVLDescipt) = 0 Then
                    cmnuInfo_Q_DB.Text = strTempVVLValue
                Else
                    cmnuInfo_Q_DB.Text = strTempVVLValue & " / " & strTempVVLDescipt
                End If
            Else
                cmnuInfo_Q_DB.Text = "Qualifier/DetectionLimit"
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub ctxShowMoreActions_Filters_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreActions_Filters.Popup
        Try

            ' The first filter entries are fixed: index 0 and 2, and no selection (-1), read as
            ' "None", index 1 as "All"; only later entries show their FieldDescription.
            If cboFilters.SelectedIndex <= 0 OrElse cboFilters.SelectedIndex = 2 Then
                cmnuShowSelectedItem.Text = "Selected Filter (None) "
            ElseIf cboFilters.SelectedIndex = 1 Then
                cmnuShowSelectedItem.Text = "Selected Filter (All) "
            Else
                Dim strTempFieldDescipt As String = cboFilters.Items(cboFilters.SelectedIndex).FieldDescription.ToString
                cmnuShowSelectedItem.Text = strTempFieldDescipt
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub ctxShowMoreActions_DBField_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxShowMoreActions_DBField.Popup
        Try

            ' With no field selected the handler returns early, so cmnuNH keeps whatever enabled
            ' state it had from the previous popup.
            If cboSelectedFieldFromDB.SelectedIndex = -1 Then Exit Sub

            Dim newVVL As New clsValidValueList
            ' The selected item goes through CopyFrom into a fresh clsValidValueList before
            ' IsNumericField tests it; the NH item is enabled only for numeric fields.
            newVVL.CopyFrom(cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex))

            If IsNumericField(newVVL) Then
                cmnuNH.Enabled = True
            Else
                cmnuNH.Enabled = False
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the preset qualifier list with the items of the library qualifier list, switching
    ''' that list to its matched view first.
    ''' </summary>
    Private Sub cmnuTransferQList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuTransferQList.Click
        Try
            ' An empty library list stops at once, whichever view is selected.
            If lstQualifierFromLib.Items.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("The list is empty.", EPI_ProductName_VT, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            ElseIf Not optShowMQ_Lib.Checked Then
                optShowMQ_Lib.Checked = True
            End If

            ' Tested again after the matched option may have been turned on, as the message refers
            ' to the matched list; in either empty case the preset list is left untouched.
            If lstQualifierFromLib.Items.Count = 0 Then
                System.Windows.Forms.MessageBox.Show("The matched list is empty.", EPI_ProductName_VT, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Dim intCount As Integer

            ' Cleared before filling, so items are replaced rather than appended; each one is
            ' added as a new clsValidValueList filled by CopyFrom.
            lstPresetQDL.Items.Clear()

            For intCount = 0 To lstQualifierFromLib.Items.Count - 1
                Dim newVVL As New clsValidValueList
                newVVL.CopyFrom(lstQualifierFromLib.Items(intCount))
                lstPresetQDL.Items.Add(newVVL)
            Next

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Rounds every row of the selected field in the input table to the number of decimals chosen
    ''' in frmAskForUserOptions, after a Yes/No confirmation.
    ''' </summary>
    Private Sub cmnuRoundAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRoundAction.Click
        Try
            Dim objUserOptions As frmAskForUserOptions
            Dim intRoundOption As Integer
            Dim result As System.Windows.Forms.DialogResult
            Dim strFieldName As String
            Dim strRoundQuery As String

            objUserOptions = New frmAskForUserOptions
            objUserOptions.ShowDialog()
            If objUserOptions.UserCanceled Then Exit Sub
            ' Relies on a field being selected; with SelectedIndex at -1 the lookup throws and the
            ' Catch reports it.
            strFieldName = cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex).ToString
            intRoundOption = objUserOptions.UserOptionIndex
            result = System.Windows.Forms.MessageBox.Show("Do you want to set the precision of whole column [" & strFieldName & "] as " & CStr(intRoundOption) & "?", EPI_ProductName_VT, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
            If result = System.Windows.Forms.DialogResult.No Then Exit Sub
            ' For field Result and option 2 this builds: Update [table] SET [Result] =
            ' ROUND([Result], 2), with the table name taken from InputDataTableName.
            strRoundQuery = "Update [" & InputDataTableName & "] SET [" & strFieldName & "] = ROUND([" & strFieldName & "], " & CStr(intRoundOption) & ")"
            ' The query goes through the connection string object's date-time and table/field name
            ' handlers for the dataset's connection type before it is run.
            g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strRoundQuery)
            g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strRoundQuery)
            Cursor = System.Windows.Forms.Cursors.WaitCursor

            ' Tabs are flagged and the query logged only after a successful run; a failed run
            ' leaves the tabs as they are.
            If RunQueryGeneral(strRoundQuery, SelectedDataset.ConnectionString, "") Then
                ' The parameter, location and date tabs are flagged only when the rounded field is
                ' that column under its reserved or logic name; the qualifier, unit, result and
                ' data-checker tabs are flagged on every successful round.
                If strFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) OrElse strFieldName = strLogicField_Parameter Then tabParameter.Tag = "Need Refresh"
                If strFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) OrElse strFieldName = strLogicField_Location Then tabLocation.Tag = "Need Refresh"
                If strFieldName = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) OrElse strFieldName = strLogicField_SampleDate Then tabDate.Tag = "Need Refresh"
                tabQualifier.Tag = "Need Refresh"
                tabUnit.Tag = "Need Refresh"
                tabResult.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"
                Call ForceRefreshWhenDatabaseChanged()
                ' The query text is added to both the log box and the message history, so the
                ' change is recorded in each.
                rtfLog.Text = rtfLog.Text & vbCrLf & strRoundQuery
                InsertMessage(" -" & strRoundQuery, False)
            End If

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            InsertMessage(Err.Description, True)
        Finally
            ' Finally restores the cursor on every exit, including the early Exit Sub returns and
            ' errors.
            Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the numeric-field statistics window for the field selected in cboSelectedFieldFromDB,
    ''' passing it the numeric fields, all listed values and the dataset.
    ''' </summary>
    Private Sub cmnuShowStatistics_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuShowStatistics.Click
        Try
            Dim intCount As Integer = 0
            Dim intIndex As Integer = 0
            Dim intPointer As Integer = -1
            Dim arrIsNumericField As ArrayList

            arrIsNumericField = New ArrayList
            arrIsNumericField.Clear()

            For intCount = 0 To aFiledNamesListFromDB.Count - 1
                ' The ID column is skipped, compared in lower case, so it never appears among the
                ' numeric fields.
                If aFiledNamesListFromDB(intCount).FieldValidValue.ToLower = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.ID).ToLower Then
                    Continue For
                End If
                If IsNumericField(aFiledNamesListFromDB(intCount)) Then
                    arrIsNumericField.Add(aFiledNamesListFromDB(intCount))
                    ' intPointer records the selected field's position within the numeric list,
                    ' not within aFiledNamesListFromDB. Example: fields ID, Name (text), pH, Temp
                    ' with Temp selected give a list of pH, Temp and intPointer 1.
                    If aFiledNamesListFromDB(intCount).ToString.ToUpper = cboSelectedFieldFromDB.Items(cboSelectedFieldFromDB.SelectedIndex).ToString.ToUpper Then
                        intPointer = intIndex
                    End If
                    intIndex += 1
                End If
            Next

            ' Nothing opens when no field is numeric or the selected field is not one of them, and
            ' the user gets no message.
            If arrIsNumericField.Count = 0 Or intPointer = -1 Then
                Exit Sub
            End If

            Dim arrAllValue As ArrayList
            Dim objData_Analysis As frmReport_DataChecker_NH

            arrAllValue = New ArrayList
            arrAllValue.Clear()

            ' Values are copied from lstAllValuesFromDB into an ArrayList one item at a time.
            For intCount = 0 To lstAllValuesFromDB.Items.Count - 1
                arrAllValue.Add(lstAllValuesFromDB.Items(intCount))
            Next

            objData_Analysis = New frmReport_DataChecker_NH
            objData_Analysis.UserPreSelectedFieldIndex = intPointer
            objData_Analysis.FieldsArrayList = arrIsNumericField
            objData_Analysis.FieldsValueArrayList = arrAllValue
            objData_Analysis.SelectedDataset = SelectedDataset
            objData_Analysis.InputDataTableName = InputDataTableName
            ' Shown with Show rather than ShowDialog, so this handler returns at once and the
            ' window stays open beside the report.
            objData_Analysis.Show()

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' StatusBar raises DrawItem only for owner-drawn panels; for stpMessage it sets ProgressBar1
    ''' to the panel's bounds so the bar sits over that panel. InsertMessage switches the panel to
    ''' Text style, after which this handler no longer fires for it.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        Try
            If sbdevent.Panel Is stpMessage Then

                Dim r As New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
                ProgressBar1.Bounds = r

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Dispatches status bar clicks: the back and next panels browse the message history, the
    ''' options and front panels open ctxStatusBar at the click point unless g_blnOpenAsQA is set,
    ''' and a right-click on the message panel copies its text to the clipboard. Errors are ignored.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, ByVal e As System.Windows.Forms.StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick
        Try

            If e.StatusBarPanel Is stpBack Then
                ShowLastMessage()
            ElseIf e.StatusBarPanel Is stpNext Then
                ShowNextMessage()
            ElseIf e.StatusBarPanel Is stpOptions Then
                If Not g_blnOpenAsQA Then ctxStatusBar.Show(StatusBar1, New System.Drawing.Point(e.X, e.Y))
            ElseIf e.StatusBarPanel Is stpMessage Then
                If e.Button = System.Windows.Forms.MouseButtons.Right Then System.Windows.Forms.Clipboard.SetDataObject(stpMessage.Text)
            ElseIf e.StatusBarPanel Is stpFront Then
                If Not g_blnOpenAsQA Then ctxStatusBar.Show(StatusBar1, New System.Drawing.Point(e.X, e.Y))
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Saves the field matching template by copying the XML file kept beside the working database
    ''' to the chosen file.
    ''' </summary>
    Private Sub cmnuSaveFieldMatchingTemplate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveFieldMatchingTemplate.Click
        Try

            Dim strFileResource As String
            Dim strFileTarget As String

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the current field matching template as"
                .Filter = "xml file (*.xml)|*.xml"
                .FilterIndex = 1
            End With

            If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

            ' The source is the database path with "_Fields.xml" in place of its extension:
            ' ...\Site.mdb gives ...\Site_Fields.xml.
            strFileResource = Path.GetDirectoryName(CurrentWorkingOnDatabasePath) & "\" & Path.GetFileNameWithoutExtension(CurrentWorkingOnDatabasePath) & "_Fields.xml"
            strFileTarget = SaveFileDialog1.FileName

            ' When that file does not exist nothing is copied and no message is shown; an existing
            ' target is overwritten.
            If File.Exists(strFileResource) Then
                File.Copy(strFileResource, strFileTarget, True)
            End If

            Call ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens in the shell the folder holding the working database, or the user temp folder when no
    ''' database path is set; a folder that does not exist is skipped.
    ''' </summary>
    Private Sub cmnuOpenTempFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpenTempFolder.Click
        Try
            If VB.Len(CurrentWorkingOnDatabasePath) > 0 Then
                Dim strDir As String

                strDir = Path.GetDirectoryName(CurrentWorkingOnDatabasePath)
                If Directory.Exists(strDir) Then Process.Start(strDir)
            Else
                If Directory.Exists(g_strUserTempFolder) Then Process.Start(g_strUserTempFolder)
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Joins every non-empty slot in array order, each preceded by a line break, so the text starts
    ''' with a blank line and, once the buffer has wrapped, is not in time order.
    ''' </summary>
    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Try
            Dim strTotal As String = ""
            Dim intCount As Integer

            For intCount = 0 To UBound(strAllMsgs)
                ' VB Len returns 0 for Nothing, so unused slots are skipped without a separate
                ' null check.
                If VB.Len(strAllMsgs(intCount)) > 0 Then
                    strTotal = strTotal & vbCrLf & strAllMsgs(intCount)
                End If
            Next
            System.Windows.Forms.Clipboard.SetDataObject(strTotal)

        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a message into the circular strAllMsgs buffer at intAllMsgCount, shows it in the
    ''' status bar and makes it the current browse position. Any exception is dropped, so a logging
    ''' failure never reaches the caller.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, Optional ByVal blnIsItAError As Boolean = False)
        Try
            ' Wraps the write slot back to the start. With UBound 99 the count reaches 100 after
            ' slot 99 is written, and (100 Mod 99) - 1 gives 0; the same holds for any UBound of 2
            ' or more, so the oldest message is overwritten.
            If intAllMsgCount > UBound(strAllMsgs) Then
                intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
            End If

            If blnIsItAError Then
                ' Errors carry their own running number, so the third error becomes "Error (3):
                ' text"; this count is never reset here.
                intErrMsgCount += 1
                strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
            Else
                strAllMsgs(intAllMsgCount) = strGivenMessage
            End If

            stpMessage.Style = System.Windows.Forms.StatusBarPanelStyle.Text
            stpMessage.Text = strAllMsgs(intAllMsgCount)
            ' Browsing restarts from the newest message each time one is inserted.
            intMsgIndex = intAllMsgCount
            intAllMsgCount += 1

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Steps the browse position back one slot, wrapping from 0 to the last slot, and moves only if
    ''' that slot holds text. Example: with messages in slots 0 to 2, Back shows 1, then 0, then
    ''' stays because the last slot is still empty.
    ''' </summary>
    Private Sub ShowLastMessage()
        Try
            Dim tempIndex As Integer = intMsgIndex

            If tempIndex = 0 Then
                tempIndex = UBound(strAllMsgs)
            Else
                tempIndex -= 1
            End If

            If Not strAllMsgs(tempIndex) Is Nothing AndAlso Len(strAllMsgs(tempIndex)) <> 0 Then
                stpMessage.Text = strAllMsgs(tempIndex)
                intMsgIndex = tempIndex
            End If

        Catch ex As Exception
        End Try
    End Sub

End Class
