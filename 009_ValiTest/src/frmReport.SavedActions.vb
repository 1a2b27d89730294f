' Loads saved data-checker actions into shared lists, shows them in a group combo and an action
' combo, and runs the chosen action against the current dataset. The actions come from either a
' multi-action .act template or a single-action .xml template. Both loaders refill
' aReadItemsFromACT, aSavedActionsGroupNames and aSavedActionsItemNames, then refill
' cboActionGroup. Picking a group fills cboActionSingle, and picking an action stores its
' statement, source path and stored statement in the detail box, its Tag and cboActionSingle.Tag,
' which btnRunSavedAction_Click reads back. blnDataCheckerSavedFileInitialized makes a tab switch
' load a file only until a load succeeds. Option Compare Text makes every string = and <> here
' case-insensitive, including the extension tests.
Option Compare Text

Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Data.odbc
Imports System.io
Imports System.Text.RegularExpressions
Imports System.Math
Imports Microsoft.VisualBasic
Imports Microsoft.Office.Interop

Imports EltaTix
Imports EltaTix.clsValidValueList
Imports EltaTix.clsEpiphinyDataset
Imports EltaTix.clsEpiphinyField

Partial Public Class frmReport
    Inherits System.Windows.Forms.Form

#Region " My Variables Declarations "

#End Region 'End of variable declaration

#Region " == My Sub == "
    ''' <summary>
    ''' Advances the status strip to the next entry of strAllMsgs, wrapping around. Any exception is
    ''' ignored and the status text stays as it was.
    ''' </summary>
    Private Sub ShowNextMessage()
        Try
            Dim intInternalIndex As Integer
            intInternalIndex = intMsgIndex
            ' Circular step: with UBound 4, an index of 4 wraps to 0, and an index of 2 moves to
            ' 3.
            If intInternalIndex = UBound(strAllMsgs) Then intInternalIndex = 0 Else intInternalIndex = intInternalIndex + 1
            ' intMsgIndex is committed only when the next slot holds a non-empty string. An empty
            ' or Nothing slot leaves the index where it was, so the next call tries the same slot
            ' again rather than skipping past it.
            If IsNothing(strAllMsgs(intInternalIndex)) = False Then
                If Len(strAllMsgs(intInternalIndex)) Then
                    stpMessage.Text = strAllMsgs(intInternalIndex)
                    intMsgIndex = intInternalIndex
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds an item in the same shape as the .act loader's items from one action read out of a
    ''' single-action .xml file. This lets the combo and run handlers treat both file kinds alike.
    ''' objReturnedActItemAsVVL is reset first, so any earlier content is lost. Only the statement
    ''' and description are taken from the given action; the rest is fixed or comes from the path.
    ''' </summary>
    Private Sub ConvertSavedActionToActFomatVVL(ByVal objGivenActionAsVVL As clsValidValueList, _
                                                        ByRef objReturnedActItemAsVVL As clsValidValueList, _
                                                        ByVal strGivenSimpleActionFilePath As String)
        Try
            '   Purpose : - Convert SavedActions full to actFile format
            objReturnedActItemAsVVL.InitializeAll()

            ' This group text must equal the single group that
            ' LoadUpSavedSingleActionTemplateFileAndPopulateUI adds.
            ' cboActionGroup_SelectedIndexChanged lists an action only when its table name matches
            ' the chosen group.
            objReturnedActItemAsVVL.FieldTableName = "Unknown group name"
            objReturnedActItemAsVVL.FieldName = ""
            ' The source file path is carried in FieldCategory.
            ' cboActionSingle_SelectedIndexChanged copies it into txtActionInDetails.Tag, and
            ' btnRunSavedAction_Click reopens that path to find the action.
            objReturnedActItemAsVVL.FieldCategory = strGivenSimpleActionFilePath
            objReturnedActItemAsVVL.FieldDataFormat = "SavedAction"

            ' FieldValidValue holds the statement that is later shown, compared and run;
            ' FieldDescription is the text shown as tooltip and confirmation.
            objReturnedActItemAsVVL.FieldValidValue = objGivenActionAsVVL.FieldValidValue
            objReturnedActItemAsVVL.FieldDescription = objGivenActionAsVVL.FieldDescription

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Loads a single-action .xml template. It returns True once the shared lists and
    ''' cboActionGroup are refilled, and False on a missing path, a read failure or a format error.
    ''' Every item goes under the one fixed group.
    ''' </summary>
    Private Function LoadUpSavedSingleActionTemplateFileAndPopulateUI(ByVal strGivenSimpleVVLFilePath As String) As Boolean
        Dim aReadActions As ArrayList
        Dim blnReadXMLResult As Boolean
        Dim blnReadActSuccessful As Boolean
        Dim blnFoundMatching As Boolean

        Dim intIndex1 As Integer
        Dim intNewIndex As Integer
        Dim strTableName As String
        Dim strFileFormatErrMsg As String
        Dim objTempRec As clsValidValueList

        Try
            'STEP 1. Filter out invalid cases.
            If Len(strGivenSimpleVVLFilePath) = 0 Or File.Exists(strGivenSimpleVVLFilePath) = False Then
                InsertMessage("Default or user defined saved action file is invalid.", True)
                Return False
            End If

            'STEP 2. Read the file.
            aReadActions = New ArrayList
            strFileFormatErrMsg = ""
            blnReadActSuccessful = False
            ' Two outcomes come back. A False call result returns with no message added here. A
            ' False blnReadActSuccessful means the file was read but rejected, and the reason text
            ' is posted to the status log.
            blnReadXMLResult = modPreReadXML.ProofReadingValidValueListAsSimpleActionFile(strGivenSimpleVVLFilePath, blnReadActSuccessful, aReadActions, strFileFormatErrMsg)
            If blnReadXMLResult = False Then Return False
            If blnReadActSuccessful = False Then InsertMessage(strFileFormatErrMsg, True) : Return False 'Failed

            '   STEP 3. Parse each action xml file.
            aReadItemsFromACT.Clear()
            aSavedActionsGroupNames.Clear()
            aSavedActionsItemNames.Clear()
            strTableName = ""
            blnFoundMatching = False

            ' Each action read from the file becomes one converted item. Zero actions leaves
            ' aReadItemsFromACT empty while the group below is still added.
            For intIndex1 = 0 To aReadActions.Count - 1
                objTempRec = New clsValidValueList
                Call ConvertSavedActionToActFomatVVL(aReadActions(intIndex1), objTempRec, strGivenSimpleVVLFilePath)
                ' The file carries no action names, so names are made from the zero-based
                ' position: three actions become "Unknown action 0" to "Unknown action 2". These
                ' are the texts later shown in cboActionSingle.
                objTempRec.FieldName = "Unknown action " & intIndex1.ToString
                aReadItemsFromACT.Add(objTempRec)
                aSavedActionsItemNames.Add(objTempRec.FieldName.ToString)
            Next

            '   STEP 4. Add Group names (always unknown)
            aSavedActionsGroupNames.Add("Unknown group name")

            '   STEP 5. Fill in Action names and Group names to combo boxes
            cboActionGroup.Items.Clear()
            ' Clearing cboActionSingle here forces the user to pick a group again before an action
            ' can be chosen.
            cboActionSingle.Items.Clear()
            intNewIndex = -1                            'Reset index value
            If Not aSavedActionsGroupNames Is Nothing Then
                If aSavedActionsGroupNames.Count > 0 Then
                    For intIndex1 = 0 To aSavedActionsGroupNames.Count - 1
                        cboActionGroup.Items.Add(aSavedActionsGroupNames(intIndex1).ToString)
                        If Len(g_strProjectName) > 0 Then
                            ' The group is preselected only when its lowercased text equals
                            ' g_strProjectName, compared case-insensitively. Here that means only
                            ' a project named exactly like the fixed group text. Otherwise the
                            ' index stays -1 and nothing is selected.
                            If aSavedActionsGroupNames(intIndex1).ToString.ToLower = g_strProjectName Then intNewIndex = intIndex1
                        End If
                    Next
                End If
            End If
            ' A valid index makes the group handler fill cboActionSingle right away. With -1 the
            ' action list stays empty until the user picks a group.
            cboActionGroup.SelectedIndex = intNewIndex

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Loads a multi-action .act template and reports success as a Boolean.
    ''' </summary>
    Private Function LoadUpSavedActionTemplateFileAndPopulateUI(ByVal strGivenActFilePath As String) As Boolean
        '   Purpose : - Read all action names & action group
        '               - Populate action group & action names
        '   Input   : strGivenActFilePath As String, the full path of the act file
        '   Output  : - act.aReadItemsFromACT, array for all items
        '               - act.aSavedActionsGroupNames, array for all group names
        '               - act.aSavedActionsItemNames, array for all action names
        '               - Fill the UI control cboActionSingle & cboActionGroup

        Dim aReadActions As ArrayList
        Dim blnReadActSuccessful As Boolean
        Dim blnReadXMLResult As Boolean
        Dim blnFoundMatching As Boolean

        Dim intIndex1, intIndex2, intNewIndex As Integer
        Dim strTableName As String
        Dim strFileFormatErrMsg As String

        Try
            ' STEP 1. Filter out invalid cases.
            If Len(strGivenActFilePath) = 0 Or File.Exists(strGivenActFilePath) = False Then
                InsertMessage("Default or user defined saved action file is invalid.", True)
                Return False
            End If
            strFileFormatErrMsg = ""

            blnReadActSuccessful = False
            aReadActions = New ArrayList
            ' The trailing empty argument is passed as given to the act-format reader. A False
            ' call result returns without any message here.
            blnReadXMLResult = modPreReadXML.ProofReadingValidValueListAsActFileFormat(strGivenActFilePath, _
                                                                            blnReadActSuccessful, _
                                                                            aReadActions, _
                                                                            strFileFormatErrMsg, _
                                                                            "")
            If blnReadXMLResult = False Then Return False
            ' A rejected format is shown both as a dialog, with the path and the reader's reason,
            ' and in the status log.
            If blnReadActSuccessful = False Then MessageBox.Show("The selected file is invalid: " & vbCrLf & strGivenActFilePath & vbCrLf & strFileFormatErrMsg, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error) : InsertMessage(strFileFormatErrMsg, True) : Return False 'Failed
            ' A file that reads back as one item with both table name and field name empty is
            ' treated as an empty file, and the current lists are left untouched.
            If aReadActions.Count = 1 Then
                If aReadActions(0).FieldTableName.ToString = "" AndAlso aReadActions(0).FieldName.ToString = "" Then
                    InsertMessage("The file (" & strGivenActFilePath & ") is empty.", True)
                    Return False
                End If
            End If

            ' The lists are refilled only after every check above has passed. A failed load
            ' therefore keeps the previously shown actions usable.
            aReadItemsFromACT.Clear()
            For intIndex1 = 0 To aReadActions.Count - 1
                aReadItemsFromACT.Add(aReadActions(intIndex1))
            Next

            'STEP 3. Load up Table/Group names & Action names
            aSavedActionsGroupNames.Clear()
            aSavedActionsItemNames.Clear()
            strTableName = ""
            blnFoundMatching = False

            ' STEP 3-1. Load up group names
            For intIndex1 = 0 To aReadItemsFromACT.Count - 1
                ' Groups are the distinct table names in first-seen order, compared without case.
                ' For table names "Lab", "lab", "Field", the list becomes "Lab", "Field", keeping
                ' the first spelling.
                strTableName = aReadItemsFromACT(intIndex1).FieldTableName.ToString
                blnFoundMatching = False
                ' The backward scan stops at the first equal name. Its order does not change the
                ' result, only how soon a duplicate is found.
                For intIndex2 = aSavedActionsGroupNames.Count - 1 To 0 Step -1
                    If strTableName.ToLower = aSavedActionsGroupNames(intIndex2).ToString.ToLower Then
                        blnFoundMatching = True
                        Exit For
                    End If
                Next
                If blnFoundMatching = False Then aSavedActionsGroupNames.Add(strTableName)
            Next

            'Step 3-2. Load up action names
            For intIndex1 = 0 To aReadItemsFromACT.Count - 1
                ' Action names are de-duplicated across all groups, so a name used in two groups
                ' appears once in aSavedActionsItemNames. cboActionSingle is filled per group
                ' elsewhere and does not use this list.
                strTableName = aReadItemsFromACT(intIndex1).FieldName.ToString
                blnFoundMatching = False
                For intIndex2 = aSavedActionsItemNames.Count - 1 To 0 Step -1
                    If strTableName.ToLower = aSavedActionsItemNames(intIndex2).ToString.ToLower Then
                        blnFoundMatching = True
                        Exit For
                    End If
                Next
                If blnFoundMatching = False Then aSavedActionsItemNames.Add(strTableName)
            Next

            '   STEP 4. Fill in Action names and Group names to combo boxes
            cboActionGroup.Items.Clear()
            cboActionSingle.Items.Clear()
            intNewIndex = -1                            'Reset index value
            If Not aSavedActionsGroupNames Is Nothing Then
                If aSavedActionsGroupNames.Count > 0 Then
                    For intIndex1 = 0 To aSavedActionsGroupNames.Count - 1
                        cboActionGroup.Items.Add(aSavedActionsGroupNames(intIndex1).ToString)
                        If Len(g_strProjectName) > 0 Then
                            If aSavedActionsGroupNames(intIndex1).ToString.ToLower = g_strProjectName Then intNewIndex = intIndex1
                        End If
                    Next
                End If
            End If
            ' Preselecting the project's group triggers cboActionGroup_SelectedIndexChanged, which
            ' fills the action combo. With -1 the user must choose.
            cboActionGroup.SelectedIndex = intNewIndex

            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
            Return False
        End Try
    End Function
#End Region

#Region " UI Event - cboActionGroup_SelectedIndexChanged "
    ''' <summary>
    ''' Lists in cboActionSingle every loaded item whose table name equals the chosen group,
    ''' ignoring case. The detail box is cleared first so an action from the previous group cannot
    ''' remain runnable.
    ''' </summary>
    Private Sub cboActionGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActionGroup.SelectedIndexChanged
        Dim intIndex1 As Integer
        Dim strTableName As String

        Try
            ' blnLoadFinished suppresses this handler until the form finishes loading, and an
            ' empty list or no selection does nothing.
            If blnLoadFinished = False Then Exit Sub
            If cboActionGroup.Items.Count = 0 Then Exit Sub
            If cboActionGroup.SelectedIndex = -1 Then Exit Sub

            '   STEP 1. Clean up the description box & associated tag areas
            Call ResetActionBox()

            '   STEP 2. Take table/group name from UI
            strTableName = cboActionGroup.Items(cboActionGroup.SelectedIndex).ToString

            '   STEP 3. Refill the action names UI (cboActionSingle)
            cboActionSingle.Items.Clear()
            For intIndex1 = 0 To aReadItemsFromACT.Count - 1
                If strTableName.ToLower = aReadItemsFromACT(intIndex1).FieldTableName.ToString.ToLower Then
                    ' Duplicate action names within a group are all added here, since this loop
                    ' does not de-duplicate.
                    cboActionSingle.Items.Add(aReadItemsFromACT(intIndex1).FieldName)
                End If
            Next
            ' No action is preselected, so cboActionSingle_SelectedIndexChanged runs only when the
            ' user picks one.
            cboActionSingle.SelectedIndex = -1

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
#End Region

#Region " UI Event - cboActionSingle_SelectedIndexChanged "
    ''' <summary>
    ''' Clears the three values btnRunSavedAction_Click reads: the source path in
    ''' txtActionInDetails.Tag, the editable statement and the stored statement in
    ''' cboActionSingle.Tag. Tags become empty strings, not Nothing.
    ''' </summary>
    Private Sub ResetActionBox()
        Try
            txtActionInDetails.Tag = ""
            txtActionInDetails.Text = ""
            ToolTip1.SetToolTip(txtActionInDetails, "")
            cboActionSingle.Tag = ""
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub

    ''' <summary>
    ''' Shows the chosen action's details and enables or disables the run button.
    ''' </summary>
    Private Sub cboActionSingle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboActionSingle.SelectedIndexChanged
        Dim strTableName, strItemName As String
        Dim objTemp As clsValidValueList

        Try
            If blnLoadFinished = False Then Exit Sub
            ' The run button is enabled only while an action is selected.
            If cboActionSingle.Items.Count = 0 OrElse cboActionSingle.SelectedIndex = -1 Then btnRunSavedAction.Enabled = False : Exit Sub

            btnRunSavedAction.Enabled = True

            '   STEP 1. Clean the description control
            Call ResetActionBox()

            '   STEP 2. Get the new selected item
            strTableName = cboActionGroup.Items(cboActionGroup.SelectedIndex).ToString
            strItemName = cboActionSingle.Items(cboActionSingle.SelectedIndex).ToString

            objTemp = New clsValidValueList
            '   STEP 3. Search for detail information
            If SearchActionByGroupAndActionName(strTableName, strItemName, aReadItemsFromACT, objTemp) = True Then
                ' txtActionInDetails.Tag keeps the item's FieldCategory, which
                ' btnRunSavedAction_Click uses as the file path to reopen.
                txtActionInDetails.Tag = objTemp.FieldCategory.ToString
                txtActionInDetails.Text = objTemp.FieldValidValue.ToString
                ToolTip1.SetToolTip(txtActionInDetails, objTemp.FieldDescription.ToString)
                ' cboActionSingle.Tag keeps the unedited statement. The run handler compares it
                ' with the box text, which the user may edit, to detect changes.
                cboActionSingle.Tag = objTemp.FieldValidValue.ToString
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
#End Region

#Region " UI Event - TabControl_dataChecker_savedActions_SelectedIndexChanged "
    ''' <summary>
    ''' Loads the saved-action file the first time a tab other than index 0 is shown. The flag is
    ''' set only after a successful load, so a failed load is retried on the next switch.
    ''' </summary>
    Private Sub TabControl_dataChecker_savedActions_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl_dataChecker_savedActions.SelectedIndexChanged
        Dim strSavedFilePath As String

        Try
            '   STEP 1. Check if necessary to start initialization
            If blnLoadFinished = False Then Exit Sub
            ' Saving an operation resets this flag, so the next tab switch reloads the file and
            ' shows the new operation.
            If blnDataCheckerSavedFileInitialized = True Then Exit Sub
            If TabControl_dataChecker_savedActions.SelectedIndex = 0 Then Exit Sub

            '   STEP 2. Default file path
            strSavedFilePath = g_strINIOriginals(6)
            ' The default template path comes from g_strINIOriginals(6). A path left in the tab's
            ' Tag by btnOpenSavedActionTemplate_Click takes its place.
            Dim blnSingleActionFile As Boolean = False
            If Not TabControl_dataChecker_savedActions.Tag Is Nothing Then
                If Len(TabControl_dataChecker_savedActions.Tag.ToString) > 0 Then
                    strSavedFilePath = TabControl_dataChecker_savedActions.Tag.ToString
                    ' A file the user opened is read as btnOpenSavedActionTemplate_Click read it: an .xml
                    ' file as a single-action template.
                    blnSingleActionFile = (Path.GetExtension(strSavedFilePath) = ".xml")
                End If
            End If

            '   STEP 3. Initialize
            If (blnSingleActionFile AndAlso LoadUpSavedSingleActionTemplateFileAndPopulateUI(strSavedFilePath) = True) _
                OrElse (Not blnSingleActionFile AndAlso LoadUpSavedActionTemplateFileAndPopulateUI(strSavedFilePath) = True) Then
                ' Reached only when the loader matching the file kind returned True. Otherwise the
                ' flag stays False.
                blnDataCheckerSavedFileInitialized = True
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
#End Region

#Region " UI Event - Save recent operation "
    ''' <summary>
    ''' Saves the last data-checker operation through frmSaveTemplate. Either it is added to an
    ''' existing template or saved as a new file, as chosen in that form.
    ''' </summary>
    Private Sub lnkSaveOperation_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSaveOperation.LinkClicked
        Dim objSaveOption As DialogResult
        Dim objNewForm As frmSaveTemplate
        Dim strFinalSavedPath As String

        Try
            ' An operation with an empty statement cannot be saved.
            If Len(objOperationAsVVL.FieldValidValue.ToString) = 0 Then MessageBox.Show("Last operation is invalid, please try again.", EPI_ProductName_VT, MessageBoxButtons.OK, MessageBoxIcon.Exclamation) : Exit Sub

            '1. Ask user if he really want to save the current operation
            objSaveOption = MessageBox.Show("Do you want to save the current operation: " & vbCrLf & objOperationAsVVL.FieldDescription, EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If objSaveOption = Windows.Forms.DialogResult.No Then Exit Sub

            '2. Make sure the default template exists
            If File.Exists(g_strINIOriginals(6)) = False Then
                ' When the default template is missing, a copy is made first. If copying fails,
                ' the save stops.
                If MakeCopyFromLatestTemplate_ValiValueList(g_strINIOriginals(6)) = False Then Exit Sub
            End If

            '3. Popup a file selection dialog
            objNewForm = New frmSaveTemplate
            ' The form receives the operation and returns the path it used, a cancel flag and the
            ' chosen option. It is disposed on both the cancel and the completed path.
            objNewForm.UserSelectedOperationAsVVL = objOperationAsVVL
            objNewForm.ShowDialog()
            If objNewForm.UserCanceled = True Then objNewForm.Dispose() : Exit Sub

            strFinalSavedPath = objNewForm.UserFinalFilePath
            ' Option index 0 is reported as an addition to a file, any other index as a save to a
            ' new file.
            If objNewForm.UserSaveOptionIndex = 0 Then
                InsertMessage("Data Checker Operation was added to : " & strFinalSavedPath, False)
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Data Checker Operation was added to : " & strFinalSavedPath
            Else
                InsertMessage("Data Checker Operation was saved as : " & strFinalSavedPath, False)
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Data Checker Operation saved as : " & strFinalSavedPath
            End If
            objNewForm.Dispose()
            lnkSaveOperation.LinkVisited = True
            ' Forces the next tab switch to reload the saved-action file so the new entry appears.
            blnDataCheckerSavedFileInitialized = False
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
#End Region

#Region " UI Event - btnOpenSavedActionTemplate_Click "
    ''' <summary>
    ''' Lets the user open an .act or .xml file and loads it with the matching loader. On success it
    ''' records the path so the tab handler reloads the same file instead of the default.
    ''' </summary>
    Private Sub btnOpenSavedActionTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSavedActionTemplate.Click
        Dim strGetFilePath As String
        Dim blnResult As Boolean

        Try
            '   STEP 1. Initialize the file open form
            With OpenFileDialog1
                ' The dialog starts in the folder from g_objAiFolder, and the .act filter is shown
                ' first.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a saved action template or a action group template file"
                .Filter = "Action Group Template File(*.act)|*.act|Action Template File(*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            '   STEP 2. Open file selection form & get the selected file path
            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
            If File.Exists(OpenFileDialog1.FileName) = False Then MessageBox.Show("Invalid file path: " & vbCrLf & OpenFileDialog1.FileName, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

            '   At this point, user selected a valid file
            '   STEP 3. Populate actions & groups according to file type
            strGetFilePath = OpenFileDialog1.FileName
            ' Runs right after the dialog returns, before the file is read.
            ResetCurrentDirectory_AfterFileReturned(strGetFilePath, False)
            ' With Option Compare Text, ".ACT" and ".XML" match too. Any other extension,
            ' reachable through the All Files filter, is refused.
            If Path.GetExtension(strGetFilePath) = ".act" Then
                blnResult = LoadUpSavedActionTemplateFileAndPopulateUI(strGetFilePath)
            ElseIf Path.GetExtension(strGetFilePath) = ".xml" Then
                blnResult = LoadUpSavedSingleActionTemplateFileAndPopulateUI(strGetFilePath)
            Else
                MessageBox.Show("Invalid file: " & strGetFilePath, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If blnResult = False Then Exit Sub

            '   STEP 4. Remember the user selected file path
            blnDataCheckerSavedFileInitialized = True
            ' Setting the flag first stops the tab handler from loading the default file over this
            ' one. The Tag keeps the path for later reloads.
            TabControl_dataChecker_savedActions.Tag = OpenFileDialog1.FileName

            '   STEP 5. Clear description box & Tag
            Call ResetActionBox()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
#End Region

#Region " UI Event - btnRunSavedAction_Click "
    ''' <summary>
    ''' Runs the selected saved action against the current input table. It reloads the action from
    ''' its source file, offers the edited or stored statement, retargets the table name, adapts the
    ''' statement to the connection type and executes it.
    ''' </summary>
    Private Sub btnRunSavedAction_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRunSavedAction.Click
        Dim blnResult As Boolean
        Dim intIndex1, intIndex2 As Integer
        Dim objMsgBoxReturn As DialogResult
        Dim objQueryToRun As clsValidValueList
        Dim strActionSaved_FilePath, strActionSaved_FullStatement, strActionFinal_FullStatement As String
        Dim strOperationFromList_FieldName, strOperationTemp_FullStatement As String
        Dim aCurrentItemsFromACT As ArrayList

        Try
            '   STEP 1. Get the user selected item
            If cboActionSingle.Items.Count = 0 Then Exit Sub
            If cboActionSingle.SelectedIndex = -1 Then Exit Sub

            '   STEP 2. Retrieve the detailed action & item name information
            strActionSaved_FilePath = txtActionInDetails.Tag.ToString 'The one used to generate the listing
            strActionFinal_FullStatement = txtActionInDetails.Text.ToString 'The one user can edit
            strActionSaved_FullStatement = cboActionSingle.Tag.ToString 'The one stored in the file
            ' The stored statement is the default to run, unless the user later picks the edited
            ' text.
            strOperationTemp_FullStatement = strActionSaved_FullStatement

            'Reload action list and assign to the temp
            aCurrentItemsFromACT = New ArrayList
            ' The source file is read again rather than trusting the loaded list. An action
            ' missing from the current file cannot be run.
            blnResult = OpenValidValueListTemplate(strActionSaved_FilePath, aCurrentItemsFromACT, False)
            If blnResult = False Then InsertMessage("Failed to open detailed saved action file (" & strActionSaved_FilePath & ").", True) : Exit Sub
            If aCurrentItemsFromACT.Count = 0 Then InsertMessage("Detailed saved action file is invalid (" & strActionSaved_FilePath & ").", True) : Exit Sub

            '   Find matching item in the temp file & retrieve the the statement
            intIndex2 = -1
            For intIndex1 = 0 To aCurrentItemsFromACT.Count - 1
                ' The match compares each reloaded item's ToString with the stored statement,
                ' ignoring case, and the first match wins.
                If aCurrentItemsFromACT(intIndex1).ToString.ToLower = strActionSaved_FullStatement.ToLower Then intIndex2 = intIndex1 : Exit For
            Next
            If intIndex2 = -1 Then InsertMessage("Failed to open detailed saved action file (" & strActionSaved_FilePath & ") and find the matching item.", True) : Exit Sub
            objQueryToRun = New clsValidValueList
            ' A separate copy is made, so the reloaded list is not changed by later steps.
            objQueryToRun.CopyFrom(aCurrentItemsFromACT(intIndex2))
            strOperationFromList_FieldName = objQueryToRun.FieldDescription

            '   STEP 3. Check if the operation has been modified
            Dim strTempOriginal, strTempChanged As String
            Dim blnOriginalFound As Boolean

            blnOriginalFound = True
            ' The change test ignores spaces and case. "SELECT * FROM t" and "select *  from t"
            ' both become "select*fromt" and count as unchanged.
            strTempOriginal = strActionSaved_FullStatement.Replace(" ", "").ToLower
            strTempChanged = strActionFinal_FullStatement.Replace(" ", "").ToLower
            If strTempOriginal <> strTempChanged Then
                '   User changed stuff and the new operation was modified
                objMsgBoxReturn = MessageBox.Show("original SQL statement is changed, do you run the updated operation?" & vbCrLf & vbCrLf & "Original: " & strActionSaved_FullStatement & vbCrLf & strOperationFromList_FieldName & vbCrLf & vbCrLf & "User Updated: " & strActionFinal_FullStatement & vbCrLf & vbCrLf & "Click 'Yes' to choose updated one; click on 'No' to choose the original one; click on 'Cancel' to quit.", EPI_ProductName_VT, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                If objMsgBoxReturn = Windows.Forms.DialogResult.Cancel Then Exit Sub
                ' After the three-way prompt the plain confirmation below is skipped, since the
                ' user has already chosen: Yes runs the edited text, No the stored one, Cancel
                ' stops.
                blnOriginalFound = False
                If objMsgBoxReturn = Windows.Forms.DialogResult.Yes Then strOperationTemp_FullStatement = strActionFinal_FullStatement
                If objMsgBoxReturn = Windows.Forms.DialogResult.No Then strOperationTemp_FullStatement = strActionSaved_FullStatement
            End If

            '   STEP 4. Ask user if he really want to execute the operation described
            If blnOriginalFound = True Then
                ' Shown only when the statement is unchanged; the prompt text is the action's
                ' description.
                objMsgBoxReturn = MessageBox.Show(strOperationFromList_FieldName, EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If objMsgBoxReturn = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            '   STEP 5. Replace the table name, do the replacement in final action
            Dim strTable_Final As String
            Dim strActionShortDescription As String

            ' The target is the current input table, wrapped in square brackets.
            strTable_Final = "[" & InputDataTableName & "]"
            strActionShortDescription = objQueryToRun.FieldName

            ' Every occurrence of the saved table name is replaced with the current table,
            ' case-sensitively, since String.Replace is not governed by Option Compare Text. For
            ' example "DELETE FROM tData" becomes "DELETE FROM [Import1]" when the input table is
            ' Import1. An empty saved table name makes Replace throw, which the Catch reports.
            strOperationTemp_FullStatement = strOperationTemp_FullStatement.Replace(objQueryToRun.FieldTableName, strTable_Final)

            '   STEP 6. Run the action
            '1.Remove date&time dilimiters with connection type specified
            modSystem_ValiTest.g_objDbConnString.DateTimeFormatHandler(SelectedDataset.ConnectionTypeIndex, strOperationTemp_FullStatement)

            '2.Replace specific table and field names
            modSystem_ValiTest.g_objDbConnString.TableAndFieldNameHandler(SelectedDataset.ConnectionTypeIndex, strOperationTemp_FullStatement)

            ' The rest runs only when the query reports success. A failed run leaves the tabs
            ' untagged and nothing is logged here.
            If modAction.RunQueryGeneral(strOperationTemp_FullStatement, SelectedDataset.ConnectionString, "") = True Then
                '3.Modify Parameter, Location, & Date flags to mark them as tags to be updated
                If strActionShortDescription = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Parameter) Then tabParameter.Tag = "Need Refresh"
                ' Parameter, Location and SampleDate tabs are marked for refresh only when the
                ' action's name equals that field's reserved or logic name, compared
                ' case-insensitively.
                If strActionShortDescription = strLogicField_Parameter Then tabParameter.Tag = "Need Refresh"

                If strActionShortDescription = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.Location) Then tabLocation.Tag = "Need Refresh"
                If strActionShortDescription = strLogicField_Location Then tabLocation.Tag = "Need Refresh"

                If strActionShortDescription = astrReservedFieldTranslated_tData(enuReportReservedFieldName_tData.SampleDate) Then tabDate.Tag = "Need Refresh"
                If strActionShortDescription = strLogicField_SampleDate Then tabDate.Tag = "Need Refresh"

                '4. Tag the rest of fields as need refreshing
                tabQualifier.Tag = "Need Refresh"
                ' Qualifier, Unit, Result and Data Checker tabs are marked on every successful
                ' run, whichever field was changed.
                tabUnit.Tag = "Need Refresh"
                tabResult.Tag = "Need Refresh"
                tabDataChecker.Tag = "Need Refresh"

                ' Called after all tags are set, so the refresh sees the complete set of tabs to
                ' update.
                ForceRefreshWhenDatabaseChanged()

                ' The description of the action that was run goes to both the visible log and the
                ' status messages.
                rtfLog.Text = rtfLog.Text & vbCrLf & " - Records Modified: " & objQueryToRun.FieldDescription
                InsertMessage(" - Records Modified: " & objQueryToRun.FieldDescription, False)
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            InsertMessage(Err.Description, True)
        End Try
    End Sub
#End Region

End Class
