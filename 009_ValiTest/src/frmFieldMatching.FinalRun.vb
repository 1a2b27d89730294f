' Turns the user's field matching into an import into the internal Access database, then opens the
' validation report. GeneralCheckComplete first checks that the required reserved fields for the
' output table type are matched. FinalRun then optionally adds "_Ex" text columns for the
' unmatched input fields. For each file to import it builds an INSERT INTO ... SELECT query
' through MakeUpAppendQuery and hands it to the importer for the selected file type.
' OpenNextReportWindow or OpenNextReportWindow2 then save the matching as XML and show the report
' dialog, which either returns to this form or ends it. With Option Compare Text, every "=",
' Select Case and InStr string comparison in this file ignores case.
Option Compare Text

Imports System.Data.OleDb
Imports System.Threading
Imports System.IO

Partial Public Class frmFieldMatching
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region

#Region "UserDefinedFunctions"
    ''' <summary>
    ''' Chooses the reserved-field arrays and the required index range for the output table type;
    ''' "tblOther" needs no check, and an unknown type returns False.
    ''' </summary>
    Private Function GeneralCheckComplete() As Boolean

        Try
            ' The ToUpper calls are redundant under Option Compare Text, since the comparison
            ' already ignores case.
            Select Case OutputTableType.ToUpper

                Case "tData".ToUpper, "tblData".ToUpper, "tblData_User".ToUpper, "Data".ToUpper
                    ' For data tables, indexes 1 to 5 of the reserved arrays are required and any
                    ' later index is optional.
                    Return CheckUserInputIsComplete(1, 5, astrReservedField_tData, astrReservedFieldTranslated_tData)

                Case "tblLocation_User".ToUpper, "tblLocation".ToUpper, "Location".ToUpper
                    Return CheckUserInputIsComplete(1, 1, astrReservedField_tblLocation, astrReservedFieldTranslated_tblLocation)

                Case "tblLayer_User".ToUpper, "tblLayer".ToUpper, "tBoringLog".ToUpper, "Layer".ToUpper
                    Return CheckUserInputIsComplete(1, 1, astrReservedField_tblLayer, astrReservedFieldTranslated_tblLayer)

                Case "tblLimits_User".ToUpper, "tblLimits".ToUpper, "tLimits".ToUpper, "Limits".ToUpper
                    Return CheckUserInputIsComplete(1, 5, astrReservedField_tblLimits, astrReservedFieldTranslated_tblLimits)

                Case "tblValidValueList_User".ToUpper, "tblValidValueList".ToUpper, "ValidValueList".ToUpper
                    Return CheckUserInputIsComplete(1, 3, astrReservedField_tblVVL, astrReservedFieldTranslated_tblVVL)

                Case "tblOther".ToUpper, "Other".ToUpper
                    Return True

                Case Else
                    Return False

            End Select

        Catch ex As Exception
            ' Any exception counts as incomplete, so the caller never proceeds after a failed
            ' check.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try

    End Function

    ''' <summary>
    ''' Walks the reserved fields from the start index to the end of the array, not just to
    ''' intGivenEndIndex. Each field that fails CheckReservedField adds the name reported through
    ''' its last argument to the message. A failure at an index up to intGivenEndIndex stops with
    ''' False. A failure past it is only a warning, and the result stays True. Both arrays are
    ''' indexed with the same i, so the translated array must be at least as long as the field
    ''' array.
    ''' </summary>
    Private Function CheckUserInputIsComplete(ByVal intGivenStartIndex As Integer, _
                                                    ByVal intGivenEndIndex As Integer, _
                                                    ByRef strGivenFieldsName() As String, _
                                                    ByRef strGivenTransGEMSFieldName() As String) As Boolean

        Dim i As Integer
        Dim strCurrentReservedFieldName As String = ""
        Dim strReturnMessage As String = ""

        Try
            ' Index 0 is never checked, because every caller passes a start index of 1.
            For i = intGivenStartIndex To strGivenFieldsName.Length - 1

                If Not CheckReservedField(strGivenFieldsName(i), strGivenTransGEMSFieldName(i), Me.pnlText, Me.pnlLabel, strCurrentReservedFieldName) Then

                    ' The name is appended before the required test, so a required failure reports
                    ' its own name. For example, with a range of 1 to 5 and field 3 unmatched, the
                    ' result is False and the message is "Required field:" followed by a new line
                    ' and the field name.
                    strReturnMessage = strReturnMessage & vbCrLf & strCurrentReservedFieldName
                    ' Because indexes rise from the start, all required fields are checked before
                    ' any optional ones. An optional failure can therefore never be followed by a
                    ' required one in the message.
                    If i <= intGivenEndIndex Then

                        strReturnMessage = "Required field:  " & strReturnMessage
                        Return False

                    End If

                End If

            Next

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        Finally

            ' Runs on every exit path, so the required error and the optional warnings all appear
            ' in this one warning box.
            If Len(strReturnMessage) > 0 Then
                MessageBox.Show(strReturnMessage, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

        End Try

    End Function

    ''' <summary>
    ''' Appends every file in g_aAllToDoFiles to strGivenTableName and stops at the first file that
    ''' fails. Returns True only when every file imports.
    ''' </summary>
    Private Function FinalRun(ByVal strGivenTableName As String) As Boolean

        Dim intNoOfFiles As Integer
        Dim i As Integer
        Dim j As Integer
        Dim strInsertField As String
        Dim strSourceField As String
        Dim strFieldsFromSourceFileName As String
        Dim strAppendQuery As String
        Dim strFullSourceFileName As String

        InternalDatabasePath = strFinalInternalDBPath
        ' Derives the log next to the database; for example, C:\w\proj.mdb gives
        ' C:\w\proj_error.log.
        ErrorLogPath = Path.GetDirectoryName(InternalDatabasePath) & "\" & Path.GetFileNameWithoutExtension(InternalDatabasePath) & "_error.log"
        intNoOfFiles = g_aAllToDoFiles.Count

        Me.Cursor = Cursors.WaitCursor
        Me.stpMessage.Style = StatusBarPanelStyle.OwnerDraw
        Me.ProgressBar1.Visible = True
        ' The bar advances once before the loop, once per file and once at the end. With 2 files
        ' the maximum is 5 and the values go 2, 3, 4, 5.
        Me.ProgressBar1.Maximum = intNoOfFiles + 3
        Me.ProgressBar1.Step = 1

        g_objDbConnString.ConnectionFilePath = InternalDatabasePath
        Dim strConnectionString As String = g_objDbConnString.ConnectionString

        Dim cn As New OleDbConnection(strConnectionString)
        Dim cmd As New OleDbCommand
        Dim strTempAppendQueryAllBack As String = ""
        strInsertField = ""
        strAppendQuery = ""
        strSourceField = ""
        strFullSourceFileName = ""

        strTempAppendQueryAllBack = ""
        strFieldsFromSourceFileName = ""
        Dim blnImportSuccess As Boolean = False

        Try

            Me.ProgressBar1.Value = 1
            Me.ProgressBar1.PerformStep()

            ' The "_Ex" columns are added once, before any file is imported, so each file's query
            ' can insert into them.
            If chkKeepTheRest.Checked Then
                If Me.lstFieldsFromInput.Items.Count > 0 Then

                    KeeptDataExtraFields = True

                    Dim strTempName As String

                    strInsertField = ""

                    For i = 0 To Me.lstFieldsFromInput.Items.Count - 1
                        ' This naming must give the same column names that MakeUpAppendQuery puts
                        ' in the insert list. For example, "Sample Date" becomes [Sample_Date_Ex];
                        ' only spaces are replaced.
                        strTempName = Me.lstFieldsFromInput.Items.Item(i).FieldName.ToString & "_Ex"
                        If InStr(strTempName, " ") <> 0 Then
                            strTempName = strTempName.Replace(" ", "_")
                        End If

                        If i = 0 Then
                            strInsertField = strInsertField & "[" & strTempName & "] TEXT(255)"
                        Else
                            strInsertField = strInsertField & ", " & "[" & strTempName & "] TEXT(255)"
                        End If
                    Next

                    ' Every extra column is added in a single ALTER TABLE statement, with each
                    ' column typed TEXT(255).
                    strInsertField = "ALTER TABLE [" & strGivenTableName & "] ADD COLUMN " & strInsertField

                    cn.Open()

                    cmd.Connection = cn
                    cmd.CommandText = strInsertField
                    cmd.ExecuteNonQuery()
                    cn.Close()
                End If
            End If

            strFullSourceFileName = ""

            For j = 0 To intNoOfFiles - 1
                Me.ProgressBar1.Value = j + 2
                Me.ProgressBar1.PerformStep()

                ' The source name is the file name without its folder. For Access and Excel, the
                ' table or sheet name is appended, as in "data.xls.Sheet1".
                strFullSourceFileName = Path.GetFileName(g_aAllToDoFiles.Item(j).InputFilePath)
                If SelectedFileType = "Access" OrElse SelectedFileType = "Excel" Then
                    strFullSourceFileName = strFullSourceFileName & "." & g_aAllToDoFiles.Item(j).InputItemName
                End If

                ' The source name is later placed inside double quotes as a literal for
                ' $SourceFileName, so a quote in it would end that literal early.
                If InStr(strFullSourceFileName, Chr(34)) > 0 Then

                    MessageBox.Show("Invalid source file name: " & strFullSourceFileName & vbCrLf & _
                                    "Can't have double quotes inside.", _
                                    "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return False

                End If

                'At Field Matching has its own way to generate Append Query for some fields

                If Not MakeUpAppendQuery(strGivenTableName, _
                                              strInsertField, _
                                              strFieldsFromSourceFileName, _
                                              g_aAllToDoFiles.Item(j).InputFilePath, strTempAppendQueryAllBack, strFullSourceFileName) Then MessageBox.Show(strTempAppendQueryAllBack, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error) : Return False

                ' strInsertField and strFieldsFromSourceFileName come back ByRef from
                ' MakeUpAppendQuery, which overwrites the ALTER TABLE text held earlier. The query
                ' ends with " FROM " and does not name a source.
                strAppendQuery = strInsertField & " " & strFieldsFromSourceFileName & " FROM "

                ' Select Case uses the text comparison, so the file type matches regardless of
                ' case.
                Select Case SelectedFileType

                    Case "Access"
                        blnImportSuccess = ImportAccessFileAndAppendData(g_aAllToDoFiles.Item(j).InputFilePath, g_aAllToDoFiles.Item(j).InputItemName, strAppendQuery, j)

                    Case "Excel"
                        blnImportSuccess = ImportExcelFileAndAppendData(g_aAllToDoFiles.Item(j).InputFilePath, g_aAllToDoFiles.Item(j).InputItemName, strAppendQuery, j)

                    Case "Text", "CSV"
                        blnImportSuccess = ImportTextFileAndAppendData(g_aAllToDoFiles.Item(j).InputFilePath, strAppendQuery, j)

                    Case Else
                        ' An unrecognised file type shows an error and makes the check below
                        ' return False for this file.
                        MessageBox.Show("Wrong Data file format." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        blnImportSuccess = False

                End Select


                If Not blnImportSuccess Then Return False

            Next

            Me.ProgressBar1.Value = intNoOfFiles + 2
            Me.ProgressBar1.PerformStep()

            Return True

        Catch ex As Exception
            MessageBox.Show("Unable to append data to the internal database." & vbCrLf & _
                             Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        Finally
            ' Restores the cursor and hides the progress bar on success, failure and exception
            ' alike.
            Me.Cursor = Cursors.Default
            Me.ProgressBar1.Visible = False
            System.GC.Collect()
        End Try

    End Function

    ''' <summary>
    ''' Runs on the thread started by OpenNextReportWindow. ShowDialog blocks that thread until the
    ''' progress window closes. Exceptions are swallowed so that the thread ends without an error.
    ''' </summary>
    Private Sub OpenTheProgressWindow()

        Try

            Dim frmProcessingDialog As New frmProcessing
            frmProcessingDialog.ShowDialog()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Saves the field matching and the related XML files, then shows frmReport. Its CloseAndBack
    ''' flag decides whether this form comes back or closes with OpenSuccessful set to True.
    ''' </summary>
    Private Sub OpenNextReportWindow(ByVal strGivenTableName As String)

        Me.Visible = False
        ' The progress window runs modally on its own thread while the report form is built and
        ' loaded. The thread object is handed to frmReport. Under Mono, text drawn by two threads at
        ' once corrupts the memory of its text library, so there the window opens on this thread.
        Dim thread1 As System.Threading.Thread = New System.Threading.Thread(AddressOf Me.OpenTheProgressWindow)
        If Type.GetType("Mono.Runtime") Is Nothing Then
            thread1.Start()
        Else
            Dim frmProcessingDialog As New frmProcessing
            frmProcessingDialog.Show()
            frmProcessingDialog.Refresh()
        End If

        Dim strTemp As String = ""
        ' frmReport receives thread1 on both paths. Under Mono that thread has not been started.
        Dim frmReportDialog As New frmReport(thread1)
        frmReportDialog.CurrentWorkingOnDatabasePath = strFinalInternalDBPath
        frmReportDialog.OriginalDataSourcePath = SelectedExampleDataName & " of " & SelectedExampleFilePath
        frmReportDialog.KeeptDataExtraFields = KeeptDataExtraFields
        frmReportDialog.InputDataTableName = strGivenTableName


        Dim strFieldMatchingPath As String
        Dim strRangePath As String
        Dim strOldRangePath As String

        Try

            ' strTemp names the stage in progress, so the error box in the Catch says which step
            ' failed.
            strTemp = "Unable to save the configuration file."

            If MakeFieldList() Then
                ' The last four characters are cut from the database path, assuming a three-letter
                ' extension. For example, C:\w\proj.mdb gives C:\w\proj_Fields.xml.
                strFieldMatchingPath = Mid(strFinalInternalDBPath, 1, Len(strFinalInternalDBPath) - 4) & "_Fields.xml"

                If SaveValidValueListCollection(aFleldsNamesAsUserEntered, True, strFieldMatchingPath) Then
                    ' The save notice is added to any earlier memo on a new line, so earlier notes
                    ' are kept.
                    If Len(MemoToSaveAndPass) = 0 Then
                        MemoToSaveAndPass = "Field matching file was automatically saved as " & strFieldMatchingPath
                    Else
                        MemoToSaveAndPass &= vbCrLf & "Field matching file was automatically saved as " & strFieldMatchingPath
                    End If
                    frmReportDialog.MemoToSave = MemoToSaveAndPass
                End If

                If Len(SelectedRange) > 0 Then
                    ' A shared _Range.xml in the database folder is copied, overwriting any
                    ' existing copy, to a file named after the database, such as proj_Range.xml.
                    strOldRangePath = Path.GetDirectoryName(strFinalInternalDBPath) & "\_Range.xml"
                    strRangePath = Mid(strFinalInternalDBPath, 1, Len(strFinalInternalDBPath) - 4) & "_Range.xml"

                    If File.Exists(strOldRangePath) Then
                        File.Copy(strOldRangePath, strRangePath, True)
                    End If
                End If
            End If

            Dim strTempFileName As String

            Dim strFileName As String

            strFileName = g_strINIOriginals(3)

            ' The dictionary file comes from g_strINIOriginals(3). It is only updated when more
            ' than one field name was read from the input. If the file exists it is saved;
            ' otherwise the dictionary is initialised.
            If aFieldsNameReadFromInputFile.Count > 1 Then

                If File.Exists(strFileName) Then

                    SaveValidValueListCollectionAsDictionary(aFleldsNamesAsUserEntered, aFieldsNameReadFromInputFile, False, strFileName)

                Else

                    InitializeDictionary(aFleldsNamesAsUserEntered, aFieldsNameReadFromInputFile)

                End If

            End If


            If g_RunAutoPilot.Enabled AndAlso g_FieldAutoPilot.Enabled Then

                ' The auto-pilot copy is saved as _Fields.xml in the database folder with no
                ' database prefix. The backup pilot is enabled only if this save succeeds.
                strTempFileName = Path.GetDirectoryName(strFinalInternalDBPath) & "\_Fields.xml"
                Try

                    If SaveValidValueListCollection(aFleldsNamesAsUserEntered, True, strTempFileName) Then
                        g_BackupPilot.Enabled = True
                    Else
                        g_BackupPilot.Enabled = False
                    End If

                Catch ex As Exception
                    g_BackupPilot.Enabled = False

                End Try

            End If

            strTemp = "Unable to open the Report Window."
            frmReportDialog.ShowDialog()
            Me.Visible = False

            ' When the report asks to return, this form reappears and the AI dictionary is marked
            ' for reload. The Return still runs the Finally block.
            If frmReportDialog.CloseAndBack Then

                frmReportDialog.Dispose()
                blnAiDictionaryLoaded = False
                Me.Visible = True
                Me.Refresh()

                Me.InsertMessage("Back from Validation Report window at: " & Now.ToString, False)

                Return
            Else
                OpenSuccessful = True
                Me.Close()
            End If

        Catch ex As Exception
            OpenSuccessful = False
            ' The report window, whose loading ends the progress window, did not open: the
            ' progress window is closed here, on its own thread, and that thread left to end.
            For Each frmOpen As Form In Application.OpenForms
                If TypeOf frmOpen Is frmProcessing Then
                    frmOpen.Invoke(New MethodInvoker(AddressOf frmOpen.Close))
                    Exit For
                End If
            Next
            ' Under Mono thread1 was never started, so IsAlive is False and neither Join nor Abort
            ' runs. Otherwise the thread gets up to 5000 ms to finish before it is aborted.
            If thread1.IsAlive AndAlso Not thread1.Join(5000) Then thread1.Abort()
            Me.Visible = True

            MessageBox.Show(strTemp & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
            System.GC.Collect()

        End Try

    End Sub

    ''' <summary>
    ''' Same save-and-report sequence as OpenNextReportWindow, but for the general report form and
    ''' with no progress thread. Every file name carries strGivenName.
    ''' </summary>
    Private Sub OpenNextReportWindow2(ByVal strGivenTableName As String, _
                                            ByVal strGivenName As String)


        Me.Visible = False
        Me.Refresh()

        ' Blocks the UI thread for one second after the form is hidden and redrawn.
        Thread.Sleep(1000)


        Dim strTemp As String = ""
        Dim frmReportDialog As New frmReport_General

        ' Maps strGivenName to a report type index, ignoring case: LOC or Layer gives 0, Limits 1,
        ' VVL 2, Other 3, and any other value gives -1.
        Select Case strGivenName

            Case "LOC", "Layer"
                frmReportDialog.ReportTypeIndex = 0

            Case "Limits"
                frmReportDialog.ReportTypeIndex = 1

            Case "VVL"
                frmReportDialog.ReportTypeIndex = 2

            Case "Other"
                frmReportDialog.ReportTypeIndex = 3

            Case Else
                frmReportDialog.ReportTypeIndex = -1

        End Select

        ' This uses InternalDatabasePath, whereas the saved files use strFinalInternalDBPath.
        ' FinalRun sets the first to the second, so the two agree once it has run.
        frmReportDialog.CurrentWorkingOnDatabasePath = InternalDatabasePath
        frmReportDialog.OriginalDataSourcePath = SelectedExampleDataName & " of " & SelectedExampleFilePath
        frmReportDialog.InputDataTableName = strGivenTableName
        frmReportDialog.FieldAsPrimaryKey = strSinglePrimaryKeyField

        Dim strFieldMatchingPath As String
        Dim strRangePath As String
        Dim strOldRangePath As String

        Try

            strTemp = "Unable to save the configuration file."

            If MakeFieldList() Then
                ' The file name includes strGivenName; for example, with "VVL" the path
                ' C:\w\proj.mdb gives C:\w\proj_Fields_VVL.xml.
                strFieldMatchingPath = Mid(strFinalInternalDBPath, 1, Len(strFinalInternalDBPath) - 4) & "_Fields_" & strGivenName & ".xml"
                If SaveValidValueListCollection(aFleldsNamesAsUserEntered, True, strFieldMatchingPath) Then
                    If Len(MemoToSaveAndPass) = 0 Then
                        MemoToSaveAndPass = "Column conversion file was automatically saved as " & strFieldMatchingPath
                    Else
                        MemoToSaveAndPass &= vbCrLf & "Column conversion file was automatically saved as " & strFieldMatchingPath
                    End If
                    frmReportDialog.MemoToSave = MemoToSaveAndPass
                    ' The report receives the template path only when the save succeeded.
                    frmReportDialog.SystemSavedFieldMatchingTemplatePath = strFieldMatchingPath
                End If

                If Len(SelectedRange) > 0 Then
                    strOldRangePath = Path.GetDirectoryName(strFinalInternalDBPath) & "\_Range.xml"
                    strRangePath = Mid(strFinalInternalDBPath, 1, Len(strFinalInternalDBPath) - 4) & "_Range.xml"

                    If File.Exists(strOldRangePath) Then
                        File.Copy(strOldRangePath, strRangePath, True)
                    End If
                End If
            End If

            Dim strTempFileName As String

            Dim strFileName As String

            strFileName = g_strINIOriginals(3)

            If aFieldsNameReadFromInputFile.Count > 1 Then

                If File.Exists(strFileName) Then

                    SaveValidValueListCollectionAsDictionary(aFleldsNamesAsUserEntered, aFieldsNameReadFromInputFile, False, strFileName)

                Else

                    InitializeDictionary(aFleldsNamesAsUserEntered, aFieldsNameReadFromInputFile)

                End If

            End If


            If g_RunAutoPilot.Enabled AndAlso g_FieldAutoPilot.Enabled Then

                ' The auto-pilot copy is named by report type, such as _Fields_VVL.xml in the
                ' database folder.
                strTempFileName = Path.GetDirectoryName(strFinalInternalDBPath) & "\_Fields_" & strGivenName & ".xml"
                Try

                    If SaveValidValueListCollection(aFleldsNamesAsUserEntered, True, strTempFileName) Then
                        g_BackupPilot.Enabled = True
                    Else
                        g_BackupPilot.Enabled = False
                    End If

                Catch ex As Exception
                    g_BackupPilot.Enabled = False

                End Try

            End If


            strTemp = "Unable to open the Report Window."
            frmReportDialog.ShowDialog()

            If frmReportDialog.CloseAndBack Then

                frmReportDialog.Dispose()
                Me.Visible = True
                blnAiDictionaryLoaded = False
                Me.Refresh()
                Me.InsertMessage("Back from Validation Report window at: " & Now.ToString, False)

                Return
            Else
                OpenSuccessful = True
                Me.Close()
            End If

        Catch ex As Exception
            ' No progress window was opened here, so unlike OpenNextReportWindow there is nothing
            ' to close before showing this form again.
            OpenSuccessful = False
            Me.Visible = True

            MessageBox.Show(strTemp & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            Me.ProgressBar1.Visible = False
            Me.Cursor = Cursors.Default
            System.GC.Collect()

        End Try


    End Sub

    ''' <summary>
    ''' Builds the two halves of an append query by pairing pnlText.Controls(i), the source
    ''' expression, with pnlLabel.Controls(i).Tag, the target column. It then adds the "_Ex" extras.
    ''' Both string parameters are ByRef outputs. On failure, strReturnMsg carries the reason to
    ''' FinalRun.
    ''' </summary>
    Private Function MakeUpAppendQuery(ByVal strGivenInsertTableName As String, _
                                               ByRef strInsert As String, _
                                               ByRef strSelect As String, _
                                               ByVal strGivenPath As String, _
                                               ByRef strReturnMsg As String, _
                                               ByVal strGivenSourceName As String) As Boolean

        Dim i As Integer
        Dim intNoOfFieldsToDo As Integer
        Dim intTotalNoOfFields As Integer
        Dim strTemp As String
        Dim strImportedFieldName As String
        Dim strFieldMatchingExpression As String

        Try

            strInsert = "INSERT INTO [" & strGivenInsertTableName & "] ("
            strSelect = "SELECT "

            intTotalNoOfFields = Me.pnlText.Controls.Count

            intNoOfFieldsToDo = 0

            For i = 0 To intTotalNoOfFields - 1

                ' A blank box or the word "Null", in any case, leaves that target column out of
                ' the query.
                If pnlText.Controls.Item(i).Text.ToUpper <> "Null".ToUpper AndAlso Len(pnlText.Controls.Item(i).Text) > 0 Then
                    strImportedFieldName = "[" & pnlLabel.Controls.Item(i).Tag.ToString & "]"
                    strFieldMatchingExpression = pnlText.Controls.Item(i).Text

                    'At Field Matching could generate whatever specializing in MS Access
                    If InStr(strFieldMatchingExpression, "[") = 0 Then
                        ' $SourceFileName, in any case, becomes a quoted literal of the source
                        ' name, such as "data.csv". This lets each row record which file it came
                        ' from.
                        If strFieldMatchingExpression.ToLower = "$SourceFileName".ToLower Then
                            strFieldMatchingExpression = Chr(34) & strGivenSourceName & Chr(34)
                        End If

                        If Not QuoteAndAllEmptyChecking(strFieldMatchingExpression) Then

                        Else
                            ' When QuoteAndAllEmptyChecking returns True, the text box takes the
                            ' expression's current value.
                            pnlText.Controls.Item(i).Text = strFieldMatchingExpression
                        End If
                        ' Expressions without a bracket are aliased Expr followed by the panel
                        ' index, such as Expr2. Bracketed expressions are left without an alias.
                        strFieldMatchingExpression = strFieldMatchingExpression & " AS Expr" & i
                    Else
                        'At Field Matching could generate whatever specializing in MS Access

                        If WildCardInFunctionChecking(strFieldMatchingExpression) Then
                            pnlText.Controls.Item(i).Text = strFieldMatchingExpression
                        End If
                    End If

                    strInsert &= strImportedFieldName & ", "
                    strSelect &= strFieldMatchingExpression & ", "
                    intNoOfFieldsToDo = intNoOfFieldsToDo + 1

                End If

            Next

            If Me.chkKeepTheRest.Checked Then
                If Me.lstFieldsFromInput.Items.Count <> 0 Then
                    intTotalNoOfFields = pnlText.Controls.Count

                    For i = 0 To Me.lstFieldsFromInput.Items.Count - 1

                        'At Application of Advancement started from Field Matching
                        'the import to internal tData table will not run the Field Matching procedure for ProperSpacing
                        'so the header import won't be done propely. Header missing
                        'Also column mismatch issue is fixed.

                        strImportedFieldName = Me.lstFieldsFromInput.Items.Item(i).FieldName.ToString

                        If InStr(strImportedFieldName, " ") <> 0 Then
                            strTemp = "[" & strImportedFieldName.Replace(" ", "_") & "_Ex]"
                        Else
                            strTemp = "[" & strImportedFieldName & "_Ex]"
                        End If

                        ' The extras are read by their original names, with spaces kept, and
                        ' aliased from the panel count upward. With 4 panel controls, extra 0
                        ' becomes Expr4, so it cannot clash with a panel alias.
                        strImportedFieldName = "[" & strImportedFieldName & "] AS Expr" & i + intTotalNoOfFields

                        strInsert &= strTemp & ", "
                        strSelect &= strImportedFieldName & ", "

                        intNoOfFieldsToDo += 1

                    Next

                End If
            End If

            ' With nothing selected, the query would have an empty column list, so the build fails
            ' instead.
            If intNoOfFieldsToDo = 0 Then
                strReturnMsg = "Wrong Append Query Syntax."
                Return False
            End If

            ' Removes the trailing ", " from each list. For example, "INSERT INTO [T] ([A], [B], "
            ' becomes "INSERT INTO [T] ([A], [B]) " and "SELECT x AS Expr0, [c], " becomes "SELECT
            ' x AS Expr0, [c]".
            strInsert = Mid(strInsert, 1, Len(strInsert) - 2) & ") "
            strSelect = Mid(strSelect, 1, Len(strSelect) - 2)

            Return True

        Catch ex As Exception

            ' The error text goes back through strReturnMsg, and FinalRun shows it in its error
            ' box.
            strReturnMsg = Err.Description
            Return False

        End Try

    End Function

#End Region


End Class
