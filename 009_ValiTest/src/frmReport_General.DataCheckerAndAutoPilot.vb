' Supports a report form's data checker tab, its tab refreshing, Autopilot template saving and a
' few menu actions. The checker first flags database and library valid values as matched or
' unmatched, then fills two list boxes filtered by option buttons that also show the counts. Tabs
' record in their Tag the change stamp they last loaded, so changing tabs reloads only tabs whose
' stamp is out of date. Saving an Autopilot template writes five rows into a template XML file,
' creating the file from the latest template when it does not exist yet. With Option Compare Text,
' string comparisons in this file, such as tab names and Tag stamps, ignore case.
Option Compare Text
Imports Epi = EltaTix
Imports Xcl = Microsoft.Office.Interop.Excel
Imports System.IO
Partial Public Class frmReport_General


    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "

#End Region

#Region " Datachecker "

    ''' <summary>
    ''' Rebuilds lstAllValuesFromDB from aFieldValueVVLFromDB using the flags set by
    ''' MarkMatchedFieldValue, so that method must run first for the Matched and Unmatched views to
    ''' mean anything. Nothing happens until blnLoadFinished is set.
    ''' </summary>
    Private Sub ShowVVLsFromDB()
        Dim i As Integer, j As Integer, k As Integer
        If blnLoadFinished = False Then Return
        Try
            ' The matched count j is taken over every item, whatever the filter, so the three
            ' captions always add up: 10 items with 4 flagged give All (10), Matched (4),
            ' Unmatched (6).
            k = aFieldValueVVLFromDB.Count
            lstAllValuesFromDB.Items.Clear()
            ' An empty list returns after clearing, so the option captions keep the counts from
            ' the previous run.
            If k = 0 Then Return
            j = 0
            For i = 0 To k - 1
                If aFieldValueVVLFromDB.Item(i).FieldFlag = True Then j += 1  'Count the ones marked as Matched
                ' ForeColor applies to the whole list box, so the chosen view colours every line
                ' the same: black for all, blue for matched, red for unmatched.
                If optShowAll_DB.Checked = True Then
                    lstAllValuesFromDB.ForeColor = Color.Black
                    lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB.Item(i))
                ElseIf optShowM_DB.Checked = True Then
                    lstAllValuesFromDB.ForeColor = Color.Blue
                    If aFieldValueVVLFromDB.Item(i).FieldFlag = True Then
                        lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB.Item(i))
                    End If
                ElseIf optShowUM_DB.Checked = True Then
                    lstAllValuesFromDB.ForeColor = Color.Red
                    If aFieldValueVVLFromDB.Item(i).FieldFlag = False Then
                        lstAllValuesFromDB.Items.Add(aFieldValueVVLFromDB.Item(i))
                    End If
                End If
            Next
            optShowAll_DB.Text = " All " & "(" & k & ")"
            optShowM_DB.Text = " Matched " & "(" & j & ")"
            optShowUM_DB.Text = " Unmatched " & "(" & k - j & ")"
        Catch exp As Exception
            ' Err is filled from the caught exception, so its Description and Number describe the
            ' failure.
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors ShowVVLsFromDB for the library list and its three option buttons, and also clears
    ''' the selection afterwards so that no library value stays highlighted.
    ''' </summary>
    Private Sub ShowVVLsFromLib()
        Dim i As Integer, j As Integer, k As Integer
        If blnLoadFinished = False Then Return
        Try
            k = aFieldValueVVLFromLib.Count
            lstFieldValueFromVVLLib.Items.Clear()
            If k = 0 Then Return
            j = 0
            For i = 0 To k - 1
                If aFieldValueVVLFromLib.Item(i).FieldFlag = True Then j += 1  'Count the ones marked as Matched
                If optShowAllVVL_Lib.Checked = True Then
                    lstFieldValueFromVVLLib.ForeColor = Color.Black
                    lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib.Item(i))
                ElseIf optShowMVVL_Lib.Checked = True Then
                    lstFieldValueFromVVLLib.ForeColor = Color.Blue
                    If aFieldValueVVLFromLib.Item(i).FieldFlag = True Then
                        lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib.Item(i))
                    End If
                ElseIf optShowUMVVL_Lib.Checked = True Then
                    lstFieldValueFromVVLLib.ForeColor = Color.Red
                    If aFieldValueVVLFromLib.Item(i).FieldFlag = False Then
                        lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib.Item(i))
                    End If
                End If
            Next
            optShowAllVVL_Lib.Text = " All " & "(" & k & ")"
            optShowMVVL_Lib.Text = " Matched " & "(" & j & ")"
            optShowUMVVL_Lib.Text = " Unmatched " & "(" & k - j & ")"
            lstFieldValueFromVVLLib.SelectedIndex = -1
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Matching is greedy and one to one. Each database value takes the first library value that is
    ''' equal ignoring case and is not yet flagged, and stops there. With DB "A","A" and library
    ''' "A", only the first DB "A" is matched and the second stays unmatched.
    ''' </summary>
    Private Sub MarkMatchedFieldValue()
        'This function is to mark each database valid value with boolean value (TRUE or FALSE) to determine
        'whether this value is matched or unmatched to its counter part in VVL template from library

        Dim intIndexOfFieldDB As Integer                 'Keep track of current loop with Db valid value list
        Dim intIndexOfFieldLib As Integer                'keep track of current loop while checking each Item for Validvalue list in Lib
        Dim intDBIndexMost As Integer                    'Large index of the DB list
        Dim intVVLIndexMost As Integer                   'Large index of the VVL List

        ' When either list is empty the flags from the previous run are cleared and the method
        ' returns.
        If aFieldValueVVLFromDB.Count = 0 Or aFieldValueVVLFromLib.Count = 0 Then
            For intIndexOfFieldDB = 0 To aFieldValueVVLFromDB.Count - 1
                aFieldValueVVLFromDB(intIndexOfFieldDB).FieldFlag = False
            Next
            For intIndexOfFieldLib = 0 To aFieldValueVVLFromLib.Count - 1
                aFieldValueVVLFromLib(intIndexOfFieldLib).FieldFlag = False
            Next
            Exit Sub
        End If
        ' These upper indices are -1 free here because both lists were checked as non-empty above.
        intDBIndexMost = aFieldValueVVLFromDB.Count - 1
        intVVLIndexMost = aFieldValueVVLFromLib.Count - 1
        Try
            Dim objValidValueFromDB As Epi.clsValidValueList                  'Instance of a validvalue object of database Fields File
            Dim objValidValueFromLib As Epi.clsValidValueList                  'Instance of a validvalue object of VVL Lib File
            Dim strDBFieldValue_Old As String                'Temp var stores item from DB list while looping
            Dim strVVLFieldValue As String               'Temp var stores item from VVL Lib while looping
            objValidValueFromLib = New EltaTix.clsValidValueList
            objValidValueFromDB = New EltaTix.clsValidValueList
            objValidValueFromLib.FieldFlag = False
            objValidValueFromDB.FieldFlag = False
            ' Switching stpMessage to OwnerDraw makes StatusBar1 raise DrawItem, where
            ' ProgressBar1 is laid over that panel.
            Me.Cursor = Cursors.WaitCursor
            stpMessage.Style = StatusBarPanelStyle.OwnerDraw
            ProgressBar1.Visible = True
            StatusBar1.Refresh()
            ' The maximum is the DB count plus three, which leaves room for the +2 offset and the
            ' step. With 5 DB items the maximum is 8, and the last pass sets 6 and steps to 7.
            ProgressBar1.Maximum = intDBIndexMost + 4
            ProgressBar1.Step = 1
            ProgressBar1.Value = 1
            ProgressBar1.PerformStep()
            ' Library flags are reset before the loop because a flagged library value is skipped,
            ' and stale flags would block matches.
            For intIndexOfFieldLib = 0 To intVVLIndexMost
                aFieldValueVVLFromLib.Item(intIndexOfFieldLib).FieldFlag = False
            Next
            For intIndexOfFieldDB = 0 To intDBIndexMost
                strDBFieldValue_Old = aFieldValueVVLFromDB.Item(intIndexOfFieldDB).FieldValidValue 'Get item from DB ValidValue List
                ' Each DB flag starts False, so a value with no partner ends unmatched.
                aFieldValueVVLFromDB.Item(intIndexOfFieldDB).FieldFlag = False                     'set the FieldFlag (Matched) of this DB ValidValue list to False
                objValidValueFromDB.CopyFrom(aFieldValueVVLFromDB.Item(intIndexOfFieldDB))                  'This ValidValue of DB will be compared with counter part in VVL Lib list
                ProgressBar1.Value = intIndexOfFieldDB + 2
                ProgressBar1.PerformStep()
                For intIndexOfFieldLib = 0 To intVVLIndexMost  'Loop through each Item in VVL list from Library
                    ' Skipping library values that are already matched keeps any one of them from
                    ' pairing with two database values.
                    If aFieldValueVVLFromLib.Item(intIndexOfFieldLib).FieldFlag = False Then 'Only check when this value is not marked Matched
                        strVVLFieldValue = aFieldValueVVLFromLib.Item(intIndexOfFieldLib).FieldValidValue 'Get item from VVL list in library
                        objValidValueFromLib.CopyFrom(aFieldValueVVLFromLib.Item(intIndexOfFieldLib))
                        ' ToUpper on both sides makes the match ignore case, so "abc" and "ABC"
                        ' pair.
                        If strDBFieldValue_Old.ToUpper = strVVLFieldValue.ToUpper Then
                            aFieldValueVVLFromDB.Item(intIndexOfFieldDB).FieldFlag = True
                            aFieldValueVVLFromLib.Item(intIndexOfFieldLib).FieldFlag = True
                            Exit For
                        End If
                    End If
                Next
            Next
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
            stpMessage.Style = StatusBarPanelStyle.Text
            ProgressBar1.Visible = False
            If Not cboFieldNameFromLib.SelectedIndex = -1 Then
                ' The count reported is the library list size, intVVLIndexMost + 1.
                InsertMessage("Showing Valid Value List " & "(" & intVVLIndexMost + 1 & ")" & " of field [" & cboFieldNameFromLib.SelectedItem.ToString & "] from VVL template.", False)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button being cleared and the one being set. Acting only
    ''' when Checked is True rebuilds the list once per change.
    ''' </summary>
    Private Sub optShowM_DB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optShowM_DB.CheckedChanged
        If optShowM_DB.Checked = True Then ShowVVLsFromDB()
    End Sub

    Private Sub optShowUM_DB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optShowUM_DB.CheckedChanged
        If optShowUM_DB.Checked = True Then ShowVVLsFromDB()
    End Sub

    Private Sub optShowAll_DB_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optShowAll_DB.CheckedChanged
        If optShowAll_DB.Checked = True Then ShowVVLsFromDB()
    End Sub

    Private Sub optShowMVVL_Lib_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optShowMVVL_Lib.CheckedChanged
        If optShowMVVL_Lib.Checked = True Then ShowVVLsFromLib()
    End Sub

    Private Sub optShowUMVVL_Lib_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optShowUMVVL_Lib.CheckedChanged
        If optShowUMVVL_Lib.Checked = True Then ShowVVLsFromLib()
    End Sub

    Private Sub RoptShowAllVVL_Lib_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optShowAllVVL_Lib.CheckedChanged
        If optShowAllVVL_Lib.Checked = True Then ShowVVLsFromLib()
    End Sub
#End Region

    ''' <summary>
    ''' Reloads the selected tab and stamps its Tag with the current change stamp.
    ''' TabControl1_SelectedIndexChanged compares that Tag to tell whether the tab is stale.
    ''' </summary>
    Private Sub ForceRefreshWhenDatabaseChanged()
        'overlogging tab
        Dim s As String

        s = TabControl1.SelectedTab.Name
        ' The two overlap tabs share one reload, so both Tags are stamped, and moving between them
        ' afterwards does not reload again.
        If s = tabNew.Name Then    'Overlap Message tab
            RefreshDBAndOverlapSelection()
            tabNew.Tag = CStr(datTimeStampWhenDataFromDBChanged)
            tabOld.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        ElseIf s = tabOld.Name Then
            RefreshDBAndOverlapSelection()
            tabNew.Tag = CStr(datTimeStampWhenDataFromDBChanged)
            tabOld.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        ElseIf s = tabLocationGroup.Name Then      'tab with location group 
            ' The location group tab only takes the new stamp here, with no reload call.
            tabLocationGroup.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        ElseIf s = tabDataChecker.Name Then  'Datachecker tab handling
            ' False is passed through to RefreshVVLWindow unchanged.
            RefreshVVLWindow(False)         'Show VVLs from DB
            tabDataChecker.Tag = CStr(datTimeStampWhenDataFromDBChanged)
        End If
    End Sub

    ''' <summary>
    ''' Refreshes a tab only when its Tag differs from the string form of
    ''' datTimeStampWhenDataFromDBChanged. A tab whose Tag was never stamped differs too, so its
    ''' first visit after loading triggers a refresh.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        Dim strName As String


        ' Selection changes while the form is still loading are ignored.
        If blnLoadFinished = False Then Exit Sub

        strName = TabControl1.SelectedTab.Name
        If strName = tabNew.Name Then    'Overlap message tab handling
            If tabNew.Tag <> CStr(datTimeStampWhenDataFromDBChanged) Then
                ForceRefreshWhenDatabaseChanged()
            End If
        ElseIf strName = tabOld.Name Then 'overlap observation tab handling
            If tabOld.Tag <> CStr(datTimeStampWhenDataFromDBChanged) Then
                ForceRefreshWhenDatabaseChanged()
            End If
        ElseIf strName = tabLocationGroup.Name Then      'tab with location group 
            If tabLocationGroup.Tag <> CStr(datTimeStampWhenDataFromDBChanged) Then
                ForceRefreshWhenDatabaseChanged()
            End If
        ElseIf strName = tabDataChecker.Name Then  'Datachecker tab handling
            If tabDataChecker.Tag <> CStr(datTimeStampWhenDataFromDBChanged) Then
                ForceRefreshWhenDatabaseChanged()
            End If
        End If
  
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Try
            ' CloseAndBack is set before Close so that it already holds True while the form is
            ' closing.
            CloseAndBack = True
            Me.Close()
            GC.Collect()
        Catch exp As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnRefreshFromDB_Click(sender As Object, e As EventArgs) Handles btnRefreshFromDB.Click
        Try
            ' Any exception from the reload is caught and dropped, with no message shown.
            RefreshDBAndOverlapSelection()
        Catch exp As Exception
        End Try
    End Sub

    Private Sub btnSaveAutoPilot_Click(sender As Object, e As EventArgs) Handles btnSaveAutoPilot.Click
        Dim strFileName As String, strFilePath As String, strSuggestFileName As String, strTempName As String

        ' With no name typed, the dialog opens on the "*.vat" pattern and the template name is
        ' later taken from the file the user picks.
        If Len(txtPilotName.Text) = 0 Then
            strFileName = "*.vat"
            strTempName = ""
        Else
            strTempName = txtPilotName.Text
            strFileName = txtPilotName.Text & ".vat"
        End If

        With SaveFileDialog1
            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Save the current " & EPI_ProductName_VT & " Autopilot Template As"
            .Filter = EPI_ProductName_VT & " Autopilot Template File (*.vat)|*.vat"
            .FilterIndex = 1
            .FileName = strFileName
        End With

        Try
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                strFilePath = System.IO.Path.GetFullPath(SaveFileDialog1.FileName)  'Get full path from the filename selected
                ' ResetCurrentDirectory_AfterFileReturned receives the chosen file name right
                ' after the dialog returns and before the file is written.
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)
                If Len(strTempName) = 0 Then
                    ' For example, choosing "Night.vat" with an empty name box names the template
                    ' "Night".
                    strSuggestFileName = IO.Path.GetFileNameWithoutExtension(SaveFileDialog1.FileName)
                Else
                    strSuggestFileName = strTempName
                End If
                ' The log, status message and name box change only when the write reports success,
                ' so a failed write leaves them as they were.
                If WriteBackAutopilotAsXML(strFilePath, strSuggestFileName) Then
                    MessageBox.Show("Current " & EPI_ProductName_VT & " Autopilot Template was saved successfully.", "Export", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    rtfLog.Text = rtfLog.Text & vbNewLine & EPI_ProductName_VT & " Autopilot Template was saved as " & strFilePath
                    InsertMessage(EPI_ProductName_VT & " Autopilot Template was saved as " & strFilePath, False)
                    ' Writing the name back means the next save reuses it instead of the file
                    ' name.
                    txtPilotName.Text = strSuggestFileName
                End If
            End If
        Catch exp As Exception

            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only after the file is written. A missing file is first made from the latest
    ''' template, because the rows need the "FieldsValidValueList" table and its columns. Any
    ''' failure shows a warning and returns False.
    ''' </summary>
    Private Function WriteBackAutopilotAsXML(ByVal strGivenPath As String, ByVal strGivenName As String) As Boolean
        Dim DatSetAllValueList As DataSet = New DataSet
        Dim datTblVVL As DataTable = New DataTable
        Dim objRow As DataRow
        Dim objXmlReader As System.Xml.XmlTextReader
        Dim strSourceFile As String = ""

        If Not IO.File.Exists(strGivenPath) Then
            Dim blnCreateDefaultTemplateOK = MakeCopyFromLatestTemplate_ValiValueList(strGivenPath)
            If blnCreateDefaultTemplateOK = False Then Return False
        End If

        strSourceFile = strGivenPath    'ValueListtemplatePath

        Try
            objXmlReader = New System.Xml.XmlTextReader(strSourceFile)
            ' With no resolver, external resources that the file refers to are not fetched while
            ' it is read.
            objXmlReader.XmlResolver = Nothing
            DatSetAllValueList.Clear()   'Clear the dataset
            ' The whole file goes into the DataSet, so WriteXml later writes every table back and
            ' only the valid value table is replaced.
            DatSetAllValueList.ReadXml(objXmlReader)
            ' If the file has no such table this is Nothing, and Rows.Clear below throws into the
            ' second handler, which returns False.
            datTblVVL = DatSetAllValueList.Tables("FieldsValidValueList")
            objXmlReader.Close()
        Catch exp As Exception
            If objXmlReader IsNot Nothing Then objXmlReader.Close()

            MessageBox.Show("XML file handler failed." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False

        End Try
        Try
            ' Clearing first leaves exactly the five Autopilot rows below, each tagged with
            ' strGivenName, in the order Range, Header, Field, Calculation, MasterFolder.
            datTblVVL.Rows.Clear()  'Empty it

            'Range
            objRow = datTblVVL.NewRow()
            objRow.Item("FieldTableName") = "Autopilot"
            objRow.Item("FieldName") = strGivenName
            objRow.Item("FieldDataFormat") = "Range"
            objRow.Item("FieldValidValue") = g_RangeAutoPilot.AutoPilotPath
            objRow.Item("FieldDescription") = g_RangeAutoPilot.AutoPilotName
            ' Each kind takes its path, name and enabled flag from the matching global Autopilot
            ' object.
            objRow.Item("FieldFlag") = g_RangeAutoPilot.Enabled
            datTblVVL.Rows.Add(objRow)

            'Headers
            objRow = datTblVVL.NewRow()
            objRow.Item("FieldTableName") = "Autopilot"
            objRow.Item("FieldName") = strGivenName
            objRow.Item("FieldDataFormat") = "Header"
            objRow.Item("FieldValidValue") = g_HeaderAutoPilot.AutoPilotPath
            objRow.Item("FieldDescription") = g_HeaderAutoPilot.AutoPilotName
            objRow.Item("FieldFlag") = g_HeaderAutoPilot.Enabled
            datTblVVL.Rows.Add(objRow)

            'Fields
            objRow = datTblVVL.NewRow()
            objRow.Item("FieldTableName") = "Autopilot"
            objRow.Item("FieldName") = strGivenName
            objRow.Item("FieldDataFormat") = "Field"
            objRow.Item("FieldValidValue") = g_FieldAutoPilot.AutoPilotPath
            objRow.Item("FieldDescription") = g_FieldAutoPilot.AutoPilotName
            objRow.Item("FieldFlag") = g_FieldAutoPilot.Enabled
            datTblVVL.Rows.Add(objRow)

            'Calculations
            objRow = datTblVVL.NewRow()
            objRow.Item("FieldTableName") = "Autopilot"
            objRow.Item("FieldName") = strGivenName
            objRow.Item("FieldDataFormat") = "Calculation"
            objRow.Item("FieldValidValue") = g_CalculationAutoPilot.AutoPilotPath
            objRow.Item("FieldDescription") = g_CalculationAutoPilot.AutoPilotName
            objRow.Item("FieldFlag") = g_CalculationAutoPilot.Enabled
            datTblVVL.Rows.Add(objRow)

            'Master folder (for NS)
            objRow = datTblVVL.NewRow()
            objRow.Item("FieldTableName") = "Autopilot"
            objRow.Item("FieldName") = strGivenName
            objRow.Item("FieldDataFormat") = "MasterFolder"
            ' The MasterFolder row is always written empty and disabled.
            objRow.Item("FieldValidValue") = ""
            objRow.Item("FieldDescription") = ""
            objRow.Item("FieldFlag") = False
            datTblVVL.Rows.Add(objRow)

            ' The file is written before AcceptChanges, so the rows added above are included in
            ' the output.
            DatSetAllValueList.WriteXml(strGivenPath)
            datTblVVL.AcceptChanges()
            DatSetAllValueList.AcceptChanges()
            DatSetAllValueList.Dispose()
            Return True

        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try

    End Function

    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem

        ' Only the owner-drawn stpMessage panel raises this. Fitting ProgressBar1 to its bounds
        ' makes the bar appear inside the status bar while MarkMatchedFieldValue runs.
        If sbdevent.Panel Is stpMessage Then 'We are drawng the customized content
            Dim rect As Rectangle = New Rectangle(sbdevent.Bounds.X, sbdevent.Bounds.Y, sbdevent.Bounds.Width, sbdevent.Bounds.Height)
            ProgressBar1.Bounds = rect
        End If

    End Sub

    ''' <summary>
    ''' Copies the field file beside the current database to the chosen path. For
    ''' "D:\data\Trial.mdb" the source is "D:\data\Trial_Fields.xml".
    ''' </summary>
    Private Sub cmnuSaveFieldMatchingTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuSaveFieldMatchingTemplate.Click

        Dim strXmlPath As String, strSuggestName As String

        Try

            With SaveFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save the current field matching template as"
                .Filter = "xml file (*.xml)|*.xml"
                .FilterIndex = 1
            End With

            ' Cancelling the dialog leaves before anything is copied or reset.
            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            strSuggestName = Path.GetDirectoryName(CurrentWorkingOnDatabasePath) & "\" & Path.GetFileNameWithoutExtension(CurrentWorkingOnDatabasePath) & "_Fields.xml"
            strXmlPath = SaveFileDialog1.FileName
            ' If the source file is missing, nothing is copied and no message is shown.
            If File.Exists(strSuggestName) Then
                ' True overwrites a file already at the chosen path.
                File.Copy(strSuggestName, strXmlPath, True)
            End If

            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

        Catch exp As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub

    ''' <summary>
    ''' Opens a folder in the shell through Process.Start.
    ''' </summary>
    Private Sub cmnuOpenTempFolder_Click(ByVal sender As Object, _
                                         ByVal e As EventArgs) Handles cmnuOpenTempFolder.Click
        Dim strRecentPath As String
        Try
            ' The user temp folder is used only when no database path is set. A database path
            ' whose folder is missing opens nothing.
            If Len(CurrentWorkingOnDatabasePath) > 0 Then
                strRecentPath = IO.Path.GetDirectoryName(CurrentWorkingOnDatabasePath)
                If Directory.Exists(strRecentPath) Then
                    Process.Start(strRecentPath)
                End If      'end if directory exists
            ElseIf Directory.Exists(g_strUserTempFolder) Then
                Process.Start(g_strUserTempFolder)
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Joins every non-empty entry of strAllMsgs and puts the text on the clipboard.
    ''' </summary>
    Private Sub cmnuCopyAllMsgToClipBoard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmnuCopyAllMsgToClipBoard.Click
        Dim i As Integer, strAll As String
        Try
            strAll = ""
            ' Empty messages are skipped, and the text begins with a line break.
            For i = 0 To UBound(strAllMsgs)
                If Len(strAllMsgs(i)) > 0 Then
                    strAll = strAll & vbNewLine & strAllMsgs(i)
                End If
            Next
            ' SetDataObject places the joined text on the clipboard.
            Clipboard.SetDataObject(strAll)
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
