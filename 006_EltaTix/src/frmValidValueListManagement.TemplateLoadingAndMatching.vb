' Loads valid value lists from XML templates into two ArrayLists, one for the working-on side and
' one for the library side. It flags the entries whose values appear on both sides, then shows
' each side in a list box filtered by its All, Matched or Unmatched option. The two open-file
' handlers and the library field combo use the same order: fill a list with
' PopulateVVLArrayListFromTemplateFile, call MarkMatchedFieldValue to set FieldFlag on both lists,
' then call ShowVVLsFromLib and ShowVVLsFromDB to render those flags. The shared blnStartReact
' flag is cleared while controls are changed from code, so the display and selection handlers
' return at once instead of reloading mid-update. Option Compare Text makes the = comparisons and
' default InStr calls here case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Xml

Partial Public Class frmValidValueListManagement
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns True and leaves one clsValidValueList in aReturnArrayList for each kept row of the
    ''' FieldsValidValueList table; otherwise it reports the problem to the user and returns False.
    ''' When bonGivenTemplateAsTFD is set, a row is kept if no [table].[field] prefix was parsed or
    ''' if the row matches that prefix. When the flag is clear, a row is kept only if it matches
    ''' strGivenTableName and strGivenFieldName. The early False returns come before the list is
    ''' cleared, and every caller clears it itself on False.
    ''' </summary>
    Private Function PopulateVVLArrayListFromTemplateFile(ByVal bonGivenTemplateAsTFD As Boolean, ByVal strTemplatePath As String, ByVal strGivenTableName As String, ByVal strGivenFieldName As String, ByRef aReturnArrayList As ArrayList) As Boolean
        '******************************************************************************************
        'Purpose: This function is used to populate values from a selected valid value file template
        '         into an arraylist
        '******************************************************************************************
        Dim blnGivenTemplateIsTFD As Boolean = False

        ' Holds the tables that ReadXml infers from the file; only the FieldsValidValueList table
        ' is read.
        Dim dsTemplate As DataSet
        Dim drvTemplate As DataRow
        Dim dtbFieldsValidValueList As DataTable

        Dim i As Integer
        Dim objVVL As clsValidValueList
        Dim blnKeepValue As Boolean
        'local variables
        Dim strTargetFieldTableName As String
        Dim strTargetFieldFieldName As String
        Dim strTargetFieldValueString As String = ""
        ' strValue and strValue2 receive the table and field names parsed from a '[table].[field]:
        ' path' string, and they are compared only when that parse succeeded.
        Dim strValue2 As String = ""
        Dim strValue As String = ""

        'first, let's check the congruency of given data
        If Len(strTemplatePath) = 0 Or Not File.Exists(strTemplatePath) = True Then
            'give a file path is the path define by the template as in form of [tablename].[fieldname]: filepath

            If Len(strTemplatePath) > 0 Then
                ' A path that is empty or names no existing file is then tried in the prefixed
                ' form. For '[Orders].[Status]: vvl.xml', '].[' is at 8 and ']: ' is at 17. Mid
                ' from 2 for 8-2=6 chars gives 'Orders', Mid from 11 for 17-8-3=6 chars gives
                ' 'Status', and the path becomes the text from 20, which is 'vvl.xml'.
                If InStr(strTemplatePath, "]: ", CompareMethod.Text) > 0 Then
                    strValue = Mid(strTemplatePath, 2, InStr(strTemplatePath, "].[", CompareMethod.Text) - 2)
                    strValue2 = Mid(strTemplatePath, InStr(strTemplatePath, "].[", CompareMethod.Text) + 3, InStr(strTemplatePath, "]: ", CompareMethod.Text) - InStr(strTemplatePath, "].[", CompareMethod.Text) - 3)
                    strTemplatePath = Mid(strTemplatePath, InStr(strTemplatePath, "]: ", CompareMethod.Text) + 3)
                    blnGivenTemplateIsTFD = True
                End If
            End If

            ' Reached when the path was empty, or missing with no ']: ' marker.
            If blnGivenTemplateIsTFD = False Then
                InsertMessage("VVL file template path for [" & strGivenFieldName & "] is empty or invalid", True)
                Return False
            End If

        End If

        ' The call is rejected only when both names are empty, so one non-empty name is enough to
        ' go on. In TFD mode the names do not filter rows, but they still must not both be empty.
        If Len(strGivenTableName) = 0 And Len(strGivenFieldName) = 0 Then
            InsertMessage("Please select valid Table/Field in the VVL file template " & strTemplatePath, True)
            Return False
        End If

        ' With XmlResolver set to Nothing, external resources that the file refers to are not
        ' resolved.
        Dim oReader As New XmlTextReader(strTemplatePath)
        oReader.XmlResolver = Nothing
        dsTemplate = New DataSet
        dtbFieldsValidValueList = New DataTable

        Try
            dsTemplate.Clear()
            ' The caller's list is cleared first, so rows from an earlier load are not mixed with
            ' this one.
            aReturnArrayList.Clear()

            ' ReadXml infers the schema from the file, so the FieldsValidValueList table exists
            ' only if the XML has elements of that name. Tables(name) returns Nothing otherwise,
            ' and the next check reports that as a format error.
            dsTemplate.ReadXml(CType(oReader, XmlReader))
            dtbFieldsValidValueList = dsTemplate.Tables("FieldsValidValueList")
            oReader.Close()

            ' A missing table and an empty table each show a message box and return False; the
            ' reader has already been closed at this point.
            If dtbFieldsValidValueList Is Nothing Then
                MessageBox.Show("Invalid file format" & vbCrLf & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If dtbFieldsValidValueList.Rows.Count < 1 Then
                MessageBox.Show("File is empty" & vbCrLf & strTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            'fields source
            For i = 0 To dtbFieldsValidValueList.Rows.Count - 1
                drvTemplate = dtbFieldsValidValueList.Rows(i)

                'in case that a fieldname is given, we shall base on it
                If Not drvTemplate.Item("FieldTableName") Is DBNull.Value Then
                    ' A row without a table name or a field name is skipped without a message.
                    ' GoTo jumps to the label just before Next, so it acts as a continue.
                    If drvTemplate.Item("FieldName") Is DBNull.Value Then GoTo continueVVLReading
                    strTargetFieldTableName = drvTemplate.Item("FieldTableName").ToString
                    strTargetFieldFieldName = drvTemplate.Item("FieldName").ToString

                    If bonGivenTemplateAsTFD Then
                        blnKeepValue = True
                        If blnGivenTemplateIsTFD Then
                            ' In TFD mode, rows are filtered only when the path carried a
                            ' [table].[field] prefix. A template given as a plain existing file
                            ' keeps every row of every field.
                            If Not strTargetFieldTableName.ToUpper = strValue.ToUpper OrElse Not strTargetFieldFieldName.ToUpper = strValue2.ToUpper Then
                                blnKeepValue = False
                            End If
                        End If
                    Else
                        ' In non-TFD mode, a row is kept only when both its table and its field
                        ' equal the given names, ignoring case.
                        If strTargetFieldTableName.ToUpper = strGivenTableName.ToUpper And strTargetFieldFieldName.ToUpper = strGivenFieldName.ToUpper Then
                            blnKeepValue = True
                        Else
                            blnKeepValue = False
                        End If

                    End If

                    ' Rows with no FieldValidValue are dropped even when they match. The object is
                    ' built before blnKeepValue is tested, so rows that fail the filter are built
                    ' and then discarded.
                    If Not drvTemplate.Item("FieldValidValue") Is DBNull.Value Then
                        strTargetFieldValueString = drvTemplate.Item("FieldValidValue").ToString

                        objVVL = New clsValidValueList(strTargetFieldTableName, strTargetFieldFieldName, strTargetFieldValueString)
                        ' A null cell gives an empty string through ToString. If the column is
                        ' missing altogether, Item throws and the Catch returns False.
                        objVVL.FieldDataFormat = drvTemplate.Item("FieldDataFormat").ToString
                        objVVL.FieldDescription = drvTemplate.Item("FieldDescription").ToString

                        If blnKeepValue Then
                            aReturnArrayList.Add(objVVL)
                        End If
                    End If
                End If
continueVVLReading:
            Next

            dsTemplate.Dispose()

            ' True is also returned when no row passed the filter, which leaves an empty list.
            Return True
        Catch ex As Exception
            ' Err.Description and Err.Number reflect the caught exception. The reader is closed
            ' here as well, because the Close inside the Try is skipped when ReadXml throws.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            oReader.Close()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' For each working-on entry in order, finds the first library entry that has the same value
    ''' (ignoring case) and is not yet flagged, and sets FieldFlag on both. Matching is one-to-one:
    ''' a flagged library entry is skipped, and the inner loop stops at the first hit. Example:
    ''' working-on values A, A, B against library values a, C give flags True, False, False and
    ''' True, False, because the second A finds no free a.
    ''' </summary>
    Private Sub MarkMatchedFieldValue()
        '******************************************************************************************
        'Purpose: This function is used to compare two input array of list and flag all the matched
        '         list and all the unmatched list
        '******************************************************************************************

        Dim j As Integer, i As Integer
        Dim objVVL_DB As clsValidValueList
        Dim objVVL_VVLLib As clsValidValueList

        Dim strFieldDB As String
        Dim strFieldVVL As String

        ' If either list is empty, the flags of both lists are reset and nothing is marked. Because
        ' this exit comes before the Try, the progress bar and the status message are skipped too.
        If aFieldValueVVLFromDB.Count = 0 Or aFieldValueVVLFromLib.Count = 0 Then
            For Each objVVL_DB In aFieldValueVVLFromDB
                objVVL_DB.FieldFlag = False
            Next
            For Each objVVL_VVLLib In aFieldValueVVLFromLib
                objVVL_VVLLib.FieldFlag = False
            Next
            Exit Sub
        End If

        ' These are the last valid indexes, not counts; both lists are non-empty at this point, so
        ' each is at least 0.
        Dim intTotalFieldDB As Integer = aFieldValueVVLFromDB.Count - 1
        Dim intTotalFieldVVL As Integer = aFieldValueVVLFromLib.Count - 1


        Try
            objVVL_VVLLib = New clsValidValueList
            objVVL_DB = New clsValidValueList
            objVVL_VVLLib.FieldFlag = False
            objVVL_DB.FieldFlag = False

            'reset all flag
            GetProgressBarReady(intTotalFieldDB, 4, 1)
            ' All library flags are cleared first, because the inner loop treats a set flag as
            ' already matched, and flags left from an earlier run would block new matches.
            For j = 0 To intTotalFieldVVL
                aFieldValueVVLFromLib(j).FieldFlag = False
            Next

            'For each value field in validvaluefrom db
            For i = 0 To intTotalFieldDB
                strFieldDB = aFieldValueVVLFromDB(i).FieldValidValue

                ' Each working-on flag is cleared when its entry is reached, and set again only if
                ' a free library value equals it.
                aFieldValueVVLFromDB(i).FieldFlag = False
                objVVL_DB.CopyFrom(aFieldValueVVLFromDB(i))
                ProgressBar1.Value = i + 2  'i+2 instead of i+1 to refresh this control immediately
                ProgressBar1.PerformStep()

                For j = 0 To intTotalFieldVVL
                    If aFieldValueVVLFromLib(j).FieldFlag = False Then  'this flag indicated if that value has been marked as a matched value (true) or an unmatched (false)
                        strFieldVVL = aFieldValueVVLFromLib(j).FieldValidValue

                        objVVL_VVLLib.CopyFrom(aFieldValueVVLFromLib(j))

                        If strFieldDB.ToUpper = strFieldVVL.ToUpper Then
                            'both db and vvl library has the same value
                            aFieldValueVVLFromDB(i).FieldFlag = True
                            aFieldValueVVLFromLib(j).FieldFlag = True
                            Exit For
                        End If
                    End If
                Next

            Next

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Finally runs after a normal pass and after an error, so once the Try is entered the
            ' progress bar is turned off. When a library field is selected, the status line also
            ' reports the library count, intTotalFieldVVL + 1.
            TurnOffProgressbar()
            If cboFieldNameFromLib.SelectedIndex <> -1 Then
                InsertMessage("Showing Valid Value List (" & intTotalFieldVVL + 1 & ") of field [" & cboFieldNameFromLib.SelectedItem.ToString & "] from VVL template.", False)
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Fills the working list box by the chosen filter. The matched count covers all entries in
    ''' every mode, so all three captions show full totals. On an empty list the box is cleared and
    ''' the captions show zero.
    ''' </summary>
    Private Sub ShowVVLsFromDB()
        '******************************************************************************************
        'Purpose: This function is used to show VVL from db to user
        '******************************************************************************************
        If blnStartReact = False Then Exit Sub
        Dim i As Integer
        Dim intMatchedEntry As Integer
        Dim intTotalEntries As Integer

        Try
            intTotalEntries = aFieldValueVVLFromDB.Count
            lstAllValuesWorkingOn.Items.Clear()

            intMatchedEntry = 0

            ' Only one option branch runs. If none of the three is checked, the box stays empty
            ' and Matched shows 0.
            If optShowAll_DB.Checked Then
                'show everything
                lstAllValuesWorkingOn.ForeColor = Color.Black

                For i = 0 To intTotalEntries - 1
                    If aFieldValueVVLFromDB(i).FieldFlag = True Then
                        'this is a matched value
                        intMatchedEntry = intMatchedEntry + 1
                    End If
                    lstAllValuesWorkingOn.Items.Add(aFieldValueVVLFromDB(i))
                Next

            ElseIf optShowM_DB.Checked Then
                'show all matched
                lstAllValuesWorkingOn.ForeColor = Color.Blue

                For i = 0 To intTotalEntries - 1
                    If aFieldValueVVLFromDB(i).FieldFlag = True Then
                        'this is a matched value
                        intMatchedEntry = intMatchedEntry + 1
                        lstAllValuesWorkingOn.Items.Add(aFieldValueVVLFromDB(i))
                    End If
                Next
            ElseIf optShowUM_DB.Checked Then
                'show all unmatched
                lstAllValuesWorkingOn.ForeColor = Color.Red

                For i = 0 To intTotalEntries - 1
                    If aFieldValueVVLFromDB(i).FieldFlag = True Then
                        intMatchedEntry = intMatchedEntry + 1
                    Else
                        lstAllValuesWorkingOn.Items.Add(aFieldValueVVLFromDB(i))
                    End If
                Next
            End If

            ' The captions are rebuilt on every call; for example, 5 entries with 2 flagged read
            ' All (5), Matched (2) and Unmatched (3).
            optShowAll_DB.Text = " All (" & intTotalEntries & ")"
            optShowM_DB.Text = " Matched (" & intMatchedEntry & ")"
            optShowUM_DB.Text = " Unmatched (" & intTotalEntries - intMatchedEntry & ")"


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Does for the library list what ShowVVLsFromDB does for the working-on list. It fills
    ''' lstFieldValueFromVVLLib by the _VVL options (black for All, blue for Matched, red for
    ''' Unmatched), counts the flagged entries over the whole list in each branch, and writes the
    ''' three caption totals. It returns at once while blnStartReact is False.
    ''' </summary>
    Private Sub ShowVVLsFromLib()
        '******************************************************************************************
        'Purpose: This function is used to show VVL from my library to user
        '******************************************************************************************
        If blnStartReact = False Then Exit Sub
        Dim i As Integer
        Dim intMatchedEntry As Integer
        Dim intTotalEntries As Integer

        Try
            intTotalEntries = aFieldValueVVLFromLib.Count
            lstFieldValueFromVVLLib.Items.Clear()

            intMatchedEntry = 0

            If optShowAll_VVL.Checked Then
                'show everything
                lstFieldValueFromVVLLib.ForeColor = Color.Black

                For i = 0 To intTotalEntries - 1
                    If aFieldValueVVLFromLib(i).FieldFlag = True Then
                        'this is a matched value
                        intMatchedEntry = intMatchedEntry + 1
                    End If
                    lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(i))
                Next

            ElseIf optShowM_VVL.Checked Then
                'show all matched
                lstFieldValueFromVVLLib.ForeColor = Color.Blue

                For i = 0 To intTotalEntries - 1
                    If aFieldValueVVLFromLib(i).FieldFlag = True Then
                        'this is a matched value
                        intMatchedEntry = intMatchedEntry + 1
                        lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(i))
                    End If
                Next
            ElseIf optShowUM_VVL.Checked Then
                'show all unmatched
                lstFieldValueFromVVLLib.ForeColor = Color.Red

                For i = 0 To intTotalEntries - 1
                    If aFieldValueVVLFromLib(i).FieldFlag = True Then
                        intMatchedEntry = intMatchedEntry + 1
                    Else
                        lstFieldValueFromVVLLib.Items.Add(aFieldValueVVLFromLib(i))
                    End If
                Next
            End If

            optShowAll_VVL.Text = " All (" & intTotalEntries & ")"
            optShowM_VVL.Text = " Matched (" & intMatchedEntry & ")"
            optShowUM_VVL.Text = " Unmatched (" & intTotalEntries - intMatchedEntry & ")"
            ' The library box has its selection cleared after each refill; ShowVVLsFromDB does not
            ' do this for the working-on box.
            lstFieldValueFromVVLLib.SelectedIndex = -1


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error number: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the working-on template. It offers to save pending changes, lets the user pick an
    ''' XML file, and passes the file to PreScanVVLTemplate together with aFieldValueVVLFromDB and
    ''' cboSelectedFieldFromDB. It then selects the first field, loads its values, matches them
    ''' against the library and refreshes both boxes. It stops early when the save fails, the dialog
    ''' is cancelled, the file is missing, the same file is already open or the prescan fails.
    ''' </summary>
    Private Sub btnOpenVVLTemplateFileAsWorkingOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenVVLTemplateFileAsWorkingOn.Click
        Dim strFieldName As String
        Dim strTableName As String
        Dim strGivenValueName As String

        Try

            ' If AskUserToSaveChanges returns False, loading goes on without saving; only a failed
            ' save stops it.
            If WorkingOnGroupHasBeenChanged Then
                If AskUserToSaveChanges() Then
                    'save it
                    If Not SaveWorkingOnGroup(False) Then
                        Exit Sub
                    End If
                End If
            End If

            With OpenFileDialog1
                .InitialDirectory = SelectedLocalAiFolder.SelectFolder
                .Title = "Open a Meta Valid Value List template or a Valid Value List template"
                .Filter = "VVL Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If Not (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
                Exit Sub
            End If

            If Not File.Exists(OpenFileDialog1.FileName) Then
                MessageBox.Show("Invalid file path: " & vbCrLf & OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' The paths are compared upper-cased, so picking the open file again in any letter
            ' case does nothing.
            If UserCurrentWorkingOnTemplateFilePath.ToUpper = OpenFileDialog1.FileName.ToUpper Then
                'the is no need to do anything here
                Exit Sub
            End If

            'reset everything and re-populate valid value list items
            SelectedLocalAiFolder.ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            WorkingOnGroupHasBeenChanged = False

            ' blnStartReact is False during the prescan, so handlers that check it return without
            ' reloading while controls change. It is set back to True on both the failure path and
            ' the success path.
            blnStartReact = False
            If Not PreScanVVLTemplate(OpenFileDialog1.FileName, blnWorkingOnTemplateFileAsTFD, aFieldValueVVLFromDB, Me.cboSelectedFieldFromDB) Then
                blnStartReact = True
                Exit Sub
            End If
            blnStartReact = True

            ' The path is recorded only after a successful prescan, so the same-file check above
            ' keeps comparing against the last file that loaded.
            UserCurrentWorkingOnTemplateFilePath = OpenFileDialog1.FileName
            txtValidValueListAsCurrentWorkingOn.Text = Path.GetFileName(UserCurrentWorkingOnTemplateFilePath)
            txtValidValueListAsCurrentWorkingOn.Tag = UserCurrentWorkingOnTemplateFilePath
            InsertMessage("Current working on Valid Value List File Path: " & UserCurrentWorkingOnTemplateFilePath, False)
            ToolTip1.SetToolTip(txtValidValueListAsCurrentWorkingOn, "Double click to open file: " & txtValidValueListAsCurrentWorkingOn.Tag.ToString)


            'Now check the fields in the dropdown listbox
            If cboSelectedFieldFromDB.Items.Count = 0 Then
                'empty file
                InsertMessage("Selected VVL template file " & OpenFileDialog1.FileName & " has no values", True)
                ' With no fields there is nothing to load, so the handler stops before the
                ' matching and the refresh.
                lstAllValuesWorkingOn.Items.Clear()
                Exit Sub
            End If


            ' Setting SelectedIndex from code raises SelectedIndexChanged. The flag is cleared
            ' around it so that handlers checking it return, and the load below runs once.
            blnStartReact = False
            cboSelectedFieldFromDB.SelectedIndex = 0
            lstAllValuesWorkingOn.Items.Clear()
            blnStartReact = True

            'let's view all selected field values from this template file
            strTableName = cboSelectedFieldFromDB.Items(0).TableName.ToString
            ' Items are accessed late-bound, so each combo item must expose TableName, FieldName
            ' and FieldValue at run time; if not, the Catch reports the error.
            strFieldName = cboSelectedFieldFromDB.Items(0).FieldName.ToString

            ' In TFD mode, the item's FieldValue is passed as the template path, either as a plain
            ' path or in the '[table].[field]: path' form. Otherwise the opened file itself is
            ' read and filtered by table and field name.
            If blnWorkingOnTemplateFileAsTFD Then
                strGivenValueName = cboSelectedFieldFromDB.Items(0).FieldValue.ToString
            Else
                strGivenValueName = OpenFileDialog1.FileName
            End If

            ' On failure the list is emptied, so the matching and display below show no stale
            ' values. The order matters: the Show methods only read the FieldFlag values that
            ' MarkMatchedFieldValue sets.
            If Not PopulateVVLArrayListFromTemplateFile(blnWorkingOnTemplateFileAsTFD, strGivenValueName, strTableName, strFieldName, aFieldValueVVLFromDB) Then
                'cannot populate value list from template
                aFieldValueVVLFromDB.Clear()
            End If
            MarkMatchedFieldValue()
            ShowVVLsFromLib()
            ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same sequence as the working-on handler on the library side, using
    ''' aFieldValueVVLFromLib, cboFieldNameFromLib and lstFieldValueFromVVLLib. Unlike that handler,
    ''' it passes True to SaveWorkingOnGroup and compares against the path held in
    ''' txtValidValueListAsLibraryPath.Tag. It also leaves WorkingOnGroupHasBeenChanged and
    ''' blnStartReact unchanged around the prescan.
    ''' </summary>
    Private Sub btnOpenVVLTemplateFileAsLibrary_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenVVLTemplateFileAsLibrary.Click
        Dim StrFieldName As String
        Dim strTableName As String
        Dim strGivenValueName As String
        Try

            If WorkingOnGroupHasBeenChanged Then
                If AskUserToSaveChanges() Then
                    'save it
                    If Not SaveWorkingOnGroup(True) Then
                        Exit Sub
                    End If
                End If
            End If

            With OpenFileDialog1
                .InitialDirectory = SelectedLocalAiFolder.SelectFolder
                .Title = "Open a Meta Valid Value List template or a Valid Value List template"
                .Filter = "VVL Template (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With
            If Not (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
                Exit Sub
            End If

            If Not File.Exists(OpenFileDialog1.FileName) Then
                MessageBox.Show("Invalid file path: " & vbCrLf & OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' Tag holds the full path of the open library file, while Text holds only its file
            ' name.
            If txtValidValueListAsLibraryPath.Tag.ToString.ToUpper = OpenFileDialog1.FileName.ToUpper Then
                'the is no need to do anything here
                Exit Sub
            End If

            SelectedLocalAiFolder.ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            If Not PreScanVVLTemplate(OpenFileDialog1.FileName, blnLibraryTemplateFileAsTFD, aFieldValueVVLFromLib, Me.cboFieldNameFromLib) Then
                Exit Sub
            End If

            txtValidValueListAsLibraryPath.Text = Path.GetFileName(OpenFileDialog1.FileName)
            txtValidValueListAsLibraryPath.Tag = OpenFileDialog1.FileName
            InsertMessage("Open file: " & txtValidValueListAsLibraryPath.Tag.ToString, False)
            ToolTip1.SetToolTip(txtValidValueListAsLibraryPath, "Double click to open file: " & txtValidValueListAsLibraryPath.Tag.ToString)

            If cboFieldNameFromLib.Items.Count = 0 Then
                'empty file
                InsertMessage("Selected VVL template file " & OpenFileDialog1.FileName & " has no values", True)
                lstFieldValueFromVVLLib.Items.Clear()
                Exit Sub
            End If

            ' Reactions are suppressed so that selecting index 0 from code does not run
            ' cboFieldNameFromLib_SelectedIndexChanged, which would load the same field a second
            ' time.
            blnStartReact = False
            cboFieldNameFromLib.SelectedIndex = 0
            blnStartReact = True

            'let's view all selected field values from this template file
            strTableName = cboFieldNameFromLib.Items(0).TableName.ToString
            StrFieldName = cboFieldNameFromLib.Items(0).FieldName.ToString

            If blnLibraryTemplateFileAsTFD Then
                strGivenValueName = cboFieldNameFromLib.Items(0).FieldValue.ToString
            Else
                strGivenValueName = OpenFileDialog1.FileName
            End If

            If Not PopulateVVLArrayListFromTemplateFile(blnLibraryTemplateFileAsTFD, strGivenValueName, strTableName, StrFieldName, aFieldValueVVLFromLib) Then
                'cannot populate value list from template
                aFieldValueVVLFromLib.Clear()
            End If
            ' Matching is run again because new library values change which working-on entries are
            ' flagged.
            MarkMatchedFieldValue()
            ShowVVLsFromLib()
            ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Unlike the open handlers, this one always passes the selected item's FieldValue as the
    ''' template path, in either mode, together with the item's table and field names.
    ''' </summary>
    Private Sub cboFieldNameFromLib_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFieldNameFromLib.SelectedIndexChanged
        '******************************************************************************************
        'Purpose: This function is used to check if both listboxs contains the same value. If yes
        '         then the value is marked as matched.
        '******************************************************************************************
        Dim strTableName As String
        Dim strFieldName As String
        Dim strGivenValueName As String

        Try
            If blnStartReact = False Then Exit Sub

            ' With no selection, the library list and box are emptied and the handler returns
            ' before matching, so the working-on box is not refreshed here.
            If cboFieldNameFromLib.SelectedIndex = -1 Then
                aFieldValueVVLFromLib.Clear()
                lstFieldValueFromVVLLib.Items.Clear()
                Exit Sub
            End If


            strTableName = cboFieldNameFromLib.SelectedItem.TableName.ToString
            strFieldName = cboFieldNameFromLib.SelectedItem.FieldName.ToString
            strGivenValueName = cboFieldNameFromLib.SelectedItem.FieldValue.ToString

            ' The tooltip shows the template value for the field, or says it is empty when
            ' FieldValue has no text.
            If Len(strGivenValueName) > 0 Then
                ToolTip1.SetToolTip(cboFieldNameFromLib, "Valid value list template for field [" & strFieldName & "]: " & strGivenValueName)
            Else
                ToolTip1.SetToolTip(cboFieldNameFromLib, "Valid value list template for field [" & strFieldName & "] is empty")
            End If

            If Not PopulateVVLArrayListFromTemplateFile(blnLibraryTemplateFileAsTFD, strGivenValueName, strTableName, strFieldName, aFieldValueVVLFromLib) Then
                'cannot populate value list from template
                aFieldValueVVLFromLib.Clear()
            End If
            ' Both boxes are refreshed because the flags on both lists may have changed.
            MarkMatchedFieldValue()
            ShowVVLsFromLib()
            ShowVVLsFromDB()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
