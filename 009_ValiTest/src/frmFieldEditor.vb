' Lets the user edit a table field definition template. The loaded clsTableField objects are
' listed in lstAllValues, the selected one is shown in text boxes, and edits are written back into
' the list when the selection, tab or file changes. Load and btnOpenFile_Click read a template
' into AllFieldArrayList and keep deep copies in aOriginalFieldArrayList. Save, Save As and the
' prompts before closing or opening another file write the list-box contents out, and
' FinalChangeCheck compares the list box with those copies to decide whether to ask. The flags
' blnReactNow and blnUserMadeChanges stop the event handlers from treating controls filled by code
' as user edits. Option Compare Text makes each = and <> between strings in this file
' case-insensitive, so the ToUpper and ToLower calls around comparisons do not change their
' outcome.
Option Compare Text
Imports EltaTix
''' <summary>
''' Edits one table field definition template. lstAllValues holds the clsTableField objects
''' themselves and serves as the working copy. AllFieldArrayList is rebuilt from it only before a
''' save or a logic matching, and aOriginalFieldArrayList is the baseline that FinalChangeCheck compares against.
''' </summary>
Public Class frmFieldEditor
    'Date: July 23, 2005
    'Last changed date: April 20, 2006
    '                   November 7, 2012
    '--File type: template file
    '--Inputs: an array of clsTableField objects to inform proper functions to create such a template file.
    '--Outputs: a normal template file to save field definitions

    'The work flow of this form after launch is 1) check whether given template file exists.
    '2) ask the sub/class/module that lanched it where the front end database tables with field
    'definitions are. 3) populate comobox will hard-coded reserved field name
    '4) check whether users want to save changes when form is about to close if the given table
    'field template file exists.

    Private m_aFieldArrayList As ArrayList = New ArrayList 'these are a group of table fields bind to the forms: digFieldDefinitionEditor
    ''' <summary>
    ''' Load tests this path for existence, proof-reads it when it is missing, and shows it in
    ''' lblDefaultPath. btnOpenFile_Click sets it again after another template loads successfully.
    ''' </summary>
    Private m_strInputFilePath As String 'this is the path of input file, used to distinguish between external caller
    Private m_strMemoToSave As String  'this for outside caller
    ''' <summary>
    ''' The save paths set this to True. Nothing in this form sets it back to False, so a caller can
    ''' read it after the form closes to learn that a save was attempted.
    ''' </summary>
    Private m_blnUpdatedChanges As Boolean  'this is for outside caller
    Private m_strTableType As String  'this is for outside caller
    ''' <summary>
    ''' When True, Load disables btnOpenFile and btnSaveAs. Double-clicking lblDefaultPath clears it
    ''' and enables both buttons again.
    ''' </summary>
    Private m_blnOpenAsReadOnly As Boolean  'this is for outside caller, indicating if the caller just want to read the content of the input template file
    '--Only these two things matter from the outside world.

    'Local variables
    Private blnReactNow As Boolean
    ''' <summary>
    ''' True when the text boxes hold edits not yet copied into a list item. SelectedIndexChanged
    ''' and the tab handler call ReflectTableField only while it is set. List operations clear it
    ''' before they change the selection, so stale box contents are not written into whatever item
    ''' then lands at intLastListIndex.
    ''' </summary>
    Private blnUserMadeChanges As Boolean
    ''' <summary>
    ''' Index of the item whose values EditTableField last put into the text boxes.
    ''' SelectedIndexChanged needs it because, by the time that event fires, SelectedIndex already
    ''' points at the newly selected item.
    ''' </summary>
    Private intLastListIndex As Integer
    ''' <summary>
    ''' Baseline for FinalChangeCheck. It holds copies made with CopyFrom, so in-place edits to list
    ''' items do not alter it. It is rebuilt after each load and after Save or Save As.
    ''' </summary>
    Private aOriginalFieldArrayList As ArrayList = New ArrayList

    'Public Property

    Public Property AllFieldArrayList() As ArrayList
        Get
            ' Returns the list itself, not a copy. PopulateListBox adds these same objects to
            ' lstAllValues, so an in-place edit of a list item also shows here until one of the
            ' two collections is rebuilt.
            Return m_aFieldArrayList
        End Get
        Set(ByVal Value As ArrayList)
            m_aFieldArrayList = Value
        End Set
    End Property
    Public Property WorkingTemplatePath() As String
        Get
            Return m_strInputFilePath
        End Get
        Set(ByVal Value As String)
            m_strInputFilePath = Value
        End Set
    End Property
    Public Property MemoToSave() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    Public Property UpdatedChanges() As Boolean
        Get
            Return m_blnUpdatedChanges
        End Get
        Set(ByVal Value As Boolean)
            m_blnUpdatedChanges = Value
        End Set
    End Property

    Public Property EditingTableType() As String
        Get
            Return m_strTableType
        End Get
        Set(ByVal Value As String)
            m_strTableType = Value
        End Set
    End Property
    Public Property OpenAsReadOnly() As Boolean
        Get
            Return m_blnOpenAsReadOnly
        End Get
        Set(ByVal Value As Boolean)
            m_blnOpenAsReadOnly = Value
        End Set
    End Property

    ''' <summary>
    ''' Runs the start-up sequence: prepare the reserved-name lists, load the template, fill
    ''' lstAllValues, then derive the primary-key, required and recommended lists from the two. The
    ''' order matters because the Refresh methods match list items against the logic lists filled by
    ''' SetupReservedFieldsComboBox.
    ''' </summary>
    Private Sub frmFieldEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Kept False through the whole setup, so no handler fires on the values being loaded.
            blnReactNow = False

            'If specified template does not exist, proof-read the defautl xml file
            If Not IO.File.Exists(WorkingTemplatePath) Then
                ' Used only when the template file does not exist. If
                ' ProofReadingFieldDefinationTemplate returns False, the form closes before
                ' anything else is set up.
                If Not ProofReadingFieldDefinationTemplate(WorkingTemplatePath, EditingTableType, False) Then
                    Me.Close()
                    Exit Sub
                End If
            End If

            '******************************************************************************************
            'Prepare primary key analysis pane
            '******************************************************************************************

            SetupReservedFieldsComboBox()

            '2.
            '------------------------------------------------
            lblDefaultPath.Text = Me.WorkingTemplatePath

            '3.
            '-------------------------------------------------------
            If LoadUpFieldArrayListAndRefreshUserInterface(WorkingTemplatePath) Then
                '4.
                PopulateListBox()
            End If

            If Me.OpenAsReadOnly Then
                btnOpenFile.Enabled = False
                btnSaveAs.Enabled = False
            End If

            ' These run after both lstAllValues and the logic lists are filled. Otherwise they
            ' would have nothing to match.
            RefreshPrimaryKeysFields()
            RefreshRequiredFields()
            RefreshRecommendedFields()

            blnReactNow = True
            ' Loading fired TextChanged events, but those were ignored. Clearing the flag here
            ' means no edit is pending at start.
            blnUserMadeChanges = False

            ' Runs with blnReactNow already True, so SelectedIndexChanged fires and EditTableField
            ' shows the first field. No write-back happens because blnUserMadeChanges is False.
            If lstAllValues.Items.Count > 0 Then lstAllValues.SelectedIndex = 0


        Catch exError As Exception
            ' Err.Description and Err.Number hold the caught exception's message and code. Every
            ' error handler in this form reports them in this same way.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Passes the path unchanged to SystemInitializeFromOutside. It is the entry point for callers
    ''' other than the main menu.
    ''' </summary>
    Public Sub OutSideCallToInitializeAll(ByVal strGivenTemplatePath As String)
        'Distinguished from the process if this form was launched by clicking the main menu

        SystemInitializeFromOutside((strGivenTemplatePath))

    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only closes the form. The unsaved-change check and the save prompt run in
        ' frmFieldEditor_Closing.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when lstAllValues differs from the baseline, so the caller should offer to
    ''' save. Both sides are compared position by position, so reordering fields alone counts as a
    ''' change. Example: 3 baseline items against 4 list items returns True without comparing any
    ''' items.
    ''' </summary>
    Private Function FinalChangeCheck() As Boolean
        'to see if exit or open file without saving change back to the table field formation file
        Try
            If aOriginalFieldArrayList Is Nothing Then Return False
            ' Two empty collections mean there is nothing to save.
            If aOriginalFieldArrayList.Count = 0 And lstAllValues.Items.Count = 0 Then Return False
            If aOriginalFieldArrayList.Count = lstAllValues.Items.Count Then
                For intCounter As Integer = 0 To aOriginalFieldArrayList.Count - 1
                    ' Late-bound call on the baseline copy, with the list-box object as the
                    ' argument. The first pair that differs ends the loop with True.
                    If Not aOriginalFieldArrayList(intCounter).TableFieldSimpleAsSameAs(lstAllValues.Items(intCounter)) Then
                        Return True
                    End If
                Next
            Else
                Return True
            End If

            Return False
        Catch exError As Exception
            'we actually lost no info of the original table field definition file, hence true will be returned
            Return True
        End Try


    End Function

    ''' <summary>
    ''' Before the form goes away, writes any pending box edits into the selected item, then asks
    ''' once whether to save when FinalChangeCheck finds differences. Answering No lets the form
    ''' close with the changes discarded. e.Cancel is never set, so closing always goes ahead.
    ''' </summary>
    Private Sub frmFieldEditor_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        'saving of the buffer data before close
        Dim drResult As DialogResult
        Dim aInputArrayList As ArrayList
        Dim intRecordCounter As Integer
        Dim tblfldTemp As clsTableField

        Try
            ' Without this step, edits typed into the boxes but not yet reflected would be left
            ' out of both the comparison and the save.
            If lstAllValues.SelectedIndex <> -1 Then ReflectTableField(lstAllValues.SelectedIndex)
            If FinalChangeCheck() Then
                drResult = MessageBox.Show("Do you want to save the chages?",
                                            "Table Field Definition Template",
                                            MessageBoxButtons.YesNo,
                                            MessageBoxIcon.Question)
                If drResult = DialogResult.Yes Then
                    aInputArrayList = New ArrayList
                    tblfldTemp = New clsTableField(False)

                    ' Collects the same clsTableField objects shown in the list box, in display
                    ' order, and writes them to the path shown in lblDefaultPath.
                    For intRecordCounter = 0 To lstAllValues.Items.Count - 1
                        tblfldTemp = lstAllValues.Items(intRecordCounter)
                        aInputArrayList.Add(tblfldTemp)
                    Next

                    'here we assume a widnows (tm) path is given already
                    If SaveTableFieldCollection(aInputArrayList, True, lblDefaultPath.Text) Then
                        Call InsertMessage("File saved at: " & lblDefaultPath.Text, False)
                    End If

                    UpdatedChanges = True
                End If

            End If

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Empties the reserved-name combo boxes, the logic lists and the derived lists before they are
    ''' rebuilt. lstAllValues is not touched.
    ''' </summary>
    Private Sub ClearListBoxAndComboBox()
        Try
            cboReservedFields.Items.Clear()
            cboRecommendedFields.Items.Clear()
            lstRequired.Items.Clear()
            lstRequired_logic.Items.Clear()
            lstRecommended_Logic.Items.Clear()
            lstRecommended.Items.Clear()
            lstPKFields.Items.Clear()
            lstPKFields_logic.Items.Clear()


        Catch exError As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the combo boxes and logic lists with the reserved field names for the current
    ''' EditingTableType. Required names go to cboReservedFields and lstRequired_logic, and
    ''' recommended names go to cboRecommendedFields and lstRecommended_Logic. A table type that
    ''' matches no Case leaves all of them empty.
    ''' </summary>
    Private Sub SetupReservedFieldsComboBox()
        'This is a personal table field definition template
        Try
            ClearListBoxAndComboBox()

            ' If EditingTableType is Nothing, ToUpper throws, and the Catch below reports the
            ' error with the lists already cleared.
            Select Case EditingTableType.ToUpper

                ' Four spellings of the data table share one set: five required names and thirteen
                ' recommended names. Each is looked up in astrReservedField_tData by its
                ' enuReportReservedFieldName_tData member.
                Case "tData".ToUpper, "tblData".ToUpper, "tblData_User".ToUpper, "Data".ToUpper
                    cboReservedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.SampleDate))
                    lstRequired_logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.SampleDate))
                    cboReservedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Location))
                    lstRequired_logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Location))
                    cboReservedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Parameter))
                    lstRequired_logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Parameter))
                    cboReservedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.TextResult))
                    lstRequired_logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.TextResult))
                    cboReservedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Medium))
                    lstRequired_logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Medium))

                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Unit))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Unit))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.CAS))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.CAS))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Qualifier))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Qualifier))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.GraphicResult))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.NumericResult))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.NumericResult))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.DetectionLimit))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.DetectionLimit))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.RDL))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.RDL))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.PQL))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.PQL))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Modifier))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Modifier))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Source))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.Source))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.CustomFlag))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.CustomFlag))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.SampBegDepth))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.SampBegDepth))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.SampEndDepth))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.SampEndDepth))
                    cboRecommendedFields.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.ReportDate))
                    lstRecommended_Logic.Items.Add(astrReservedField_tData(frmReport.enuReportReservedFieldName_tData.ReportDate))

                ' This is the only table type that also feeds lstPKFields_logic. Its first
                ' reserved name is both required and a primary-key name, while names 2 and 3 are
                ' recommended.
                Case "tblLocation".ToUpper, "tblLocation_User".ToUpper
                    lstPKFields_logic.Items.Add(astrReservedField_tblLocation(1)) 'linked to primary key collection
                    cboReservedFields.Items.Add(astrReservedField_tblLocation(1)) 'linked to primary key collection
                    lstRequired_logic.Items.Add(astrReservedField_tblLocation(1))
                    cboRecommendedFields.Items.Add(astrReservedField_tblLocation(2))
                    lstRecommended_Logic.Items.Add(astrReservedField_tblLocation(2))
                    cboRecommendedFields.Items.Add(astrReservedField_tblLocation(3))
                    lstRecommended_Logic.Items.Add(astrReservedField_tblLocation(3))

                Case "tblLayer".ToUpper, "tblLayer_User".ToUpper
                    cboReservedFields.Items.Add(astrReservedField_tblLayer(1))
                    lstRequired_logic.Items.Add(astrReservedField_tblLayer(1))
                    cboRecommendedFields.Items.Add(astrReservedField_tblLayer(2))
                    lstRecommended_Logic.Items.Add(astrReservedField_tblLayer(2))
                    cboRecommendedFields.Items.Add(astrReservedField_tblLayer(3))
                    lstRecommended_Logic.Items.Add(astrReservedField_tblLayer(3))

                ' Three spellings share this set: five required names and one recommended name.
                Case "tblLimits".ToUpper, "tblLimit_User".ToUpper, "tblLimits_User".ToUpper
                    cboReservedFields.Items.Add(astrReservedField_tblLimits(1))
                    lstRequired_logic.Items.Add(astrReservedField_tblLimits(1))
                    cboReservedFields.Items.Add(astrReservedField_tblLimits(2))
                    lstRequired_logic.Items.Add(astrReservedField_tblLimits(2))
                    cboReservedFields.Items.Add(astrReservedField_tblLimits(3))
                    lstRequired_logic.Items.Add(astrReservedField_tblLimits(3))
                    cboReservedFields.Items.Add(astrReservedField_tblLimits(4))
                    lstRequired_logic.Items.Add(astrReservedField_tblLimits(4))
                    cboReservedFields.Items.Add(astrReservedField_tblLimits(5))
                    lstRequired_logic.Items.Add(astrReservedField_tblLimits(5))
                    cboRecommendedFields.Items.Add(astrReservedField_tblLimits(6))
                    lstRecommended_Logic.Items.Add(astrReservedField_tblLimits(6))

                ' Four spellings share this set: three required names and one recommended name.
                Case "tblVVL".ToUpper, "tblVVL_User".ToUpper, "tblValidValueList".ToUpper, "tblValidValueList_User".ToUpper
                    cboReservedFields.Items.Add(astrReservedField_tblVVL(1))
                    lstRequired_logic.Items.Add(astrReservedField_tblVVL(1))
                    cboReservedFields.Items.Add(astrReservedField_tblVVL(2))
                    lstRequired_logic.Items.Add(astrReservedField_tblVVL(2))
                    cboReservedFields.Items.Add(astrReservedField_tblVVL(3))
                    lstRequired_logic.Items.Add(astrReservedField_tblVVL(3))
                    cboRecommendedFields.Items.Add(astrReservedField_tblVVL(4))
                    lstRecommended_Logic.Items.Add(astrReservedField_tblVVL(4))

            End Select

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the template into AllFieldArrayList, then rebuilds the baseline. It returns False when
    ''' OpenTableFieldCollection fails, and in that case the baseline and the list box are left as
    ''' they were.
    ''' </summary>
    Private Function LoadUpFieldArrayListAndRefreshUserInterface(ByVal strGivenTemplatePath As String) As Boolean

        Dim intCounter As Integer
        Dim objTableField As clsTableField
        '3.
        'Fill out m_aFieldArrayList with infomation from given template
        Try
            If Not OpenTableFieldCollection(strGivenTemplatePath, AllFieldArrayList) Then Return False
            ' Cleared only after a successful open, so a failed open keeps the previous baseline.
            aOriginalFieldArrayList.Clear()
            For intCounter = 0 To AllFieldArrayList.Count - 1
                objTableField = New clsTableField(False)
                ' CopyFrom makes an independent object, so later edits to the live items cannot
                ' reach the baseline.
                objTableField.CopyFrom(AllFieldArrayList(intCounter))
                aOriginalFieldArrayList.Add(objTableField)
            Next

            Return True
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the list-box contents with AllFieldArrayList and clears the edit boxes. No item is
    ''' selected afterwards, so the boxes stay empty until the user picks one.
    ''' </summary>
    Private Sub PopulateListBox()
        Dim intCounter As Integer
        Try
            blnReactNow = False
            lstAllValues.Items.Clear()
            ' An empty AllFieldArrayList leaves lstAllValues empty.
            If AllFieldArrayList.Count = 0 Then
                CleanAllTextBoxes()
                Exit Sub
            End If
            For intCounter = 0 To AllFieldArrayList.Count - 1
                ' The objects are added by reference. Whatever each object's display text is, that
                ' text is what the list box shows.
                lstAllValues.Items.Add(AllFieldArrayList(intCounter))
            Next

            CleanAllTextBoxes()

            blnReactNow = True

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Makes AllFieldArrayList match the list box before it is saved or passed to the logic
    ''' matching. Pending box edits are written into the selected item first so that they are
    ''' included.
    ''' </summary>
    Private Sub PopulateArrayListBasedOnListBox()
        Dim intCounter As Integer
        Try
            ' With an empty list box, AllFieldArrayList is emptied as well.
            If lstAllValues.Items.Count = 0 Then
                AllFieldArrayList.Clear()
                Exit Sub
            End If
            ' ReflectTableField may replace the selected object when its field name changed.
            ' Calling it before the copy ensures AllFieldArrayList receives the replacement.
            If lstAllValues.SelectedIndex <> -1 Then ReflectTableField(lstAllValues.SelectedIndex)

            blnReactNow = False
            AllFieldArrayList.Clear()
            For intCounter = 0 To lstAllValues.Items.Count - 1
                AllFieldArrayList.Add((lstAllValues.Items(intCounter)))
            Next

            blnReactNow = True

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' After a successful save, makes the baseline equal to the list box, so FinalChangeCheck
    ''' reports no change until the user edits again.
    ''' </summary>
    Private Sub PushBaskToOriginalArryList()
        Dim intCounter As Integer
        Dim objTableField As clsTableField
        Try
            ' After saving an empty list, the baseline is empty as well.
            If lstAllValues.Items.Count = 0 Then
                aOriginalFieldArrayList.Clear()
                Exit Sub
            End If
            blnReactNow = False
            ' After a save, the baseline is set to the saved items so that FinalChangeCheck
            ' reports no change. It holds copies of the list-box objects, not the objects themselves.
            aOriginalFieldArrayList.Clear()
            For intCounter = 0 To lstAllValues.Items.Count - 1
                objTableField = New clsTableField(False)
                objTableField.CopyFrom(lstAllValues.Items(intCounter))
                aOriginalFieldArrayList.Add(objTableField)
            Next

            blnReactNow = True

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the list box to a file chosen by the user. On success, that file becomes the one shown
    ''' in lblDefaultPath, which Save and the closing prompt then write to.
    ''' </summary>
    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        'Bug (low priority): no boundary can stop user from saving a field number

        'changes made: April 20, 2006 
        Try


            'setting the save behavior
            With SaveFileDialog1
                ' The dialog starts in the folder given by g_objAiFolder.SelectFolder. The file
                ' name is reset so the previous choice is not offered again.
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Save a table field definition template"
                .Filter = "Table field definition template file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If SaveFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            'There is no way to indicate if the user is savings something inside ValiTest, hence just leave the folder index as usual
            ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

            If MessageBox.Show("Save the change to " & SaveFileDialog1.FileName, "Save",
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
            ' Rebuilds AllFieldArrayList from the list box, so the saved content includes pending
            ' box edits and the current order.
            PopulateArrayListBasedOnListBox()

            'here we assume a Windows (tm) path is given already
            If SaveTableFieldCollection(AllFieldArrayList, True, SaveFileDialog1.FileName) Then
                ' Only updated when the save succeeds. A failed save keeps the old path and the
                ' old baseline.
                lblDefaultPath.Text = SaveFileDialog1.FileName
                Call InsertMessage("File saved at: " & lblDefaultPath.Text, False)
                PushBaskToOriginalArryList()
                blnUserMadeChanges = False
                UpdatedChanges = True
            End If

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        'changes ends here.

    End Sub

    ''' <summary>
    ''' Writes to the path in lblDefaultPath after a confirmation. It follows the same rebuild, save
    ''' and baseline steps as btnSaveAs_Click.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            If MessageBox.Show("Save the change to " & lblDefaultPath.Text, "Save",
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
            PopulateArrayListBasedOnListBox()
            If SaveTableFieldCollection(AllFieldArrayList, True, lblDefaultPath.Text) Then
                Call InsertMessage("File saved at: " & lblDefaultPath.Text, False)
                PushBaskToOriginalArryList()
                blnUserMadeChanges = False
                UpdatedChanges = True
            End If

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Leaves read-only mode by enabling open and Save As. Nothing in this form turns read-only
    ''' mode back on.
    ''' </summary>
    Private Sub lblDefaultPath_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDefaultPath.DoubleClick

        If OpenAsReadOnly Then
            OpenAsReadOnly = False
            btnOpenFile.Enabled = True
            btnSaveAs.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Offers to save pending changes, then opens another template. An Access database is routed
    ''' through frmOpenDBSelectTable, which supplies the template path to load in its place.
    ''' </summary>
    Private Sub btnOpenFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenFile.Click

        'Changes made: April 20, 2006
        'an error might has been encountered when error increase along with the number of times of clicking the open file button

        Dim strSavePath As String
        Dim drResult As DialogResult
        Dim aInputArrayList As ArrayList
        Dim intRecordCounter As Integer
        Dim tblfldTemp As clsTableField
        Dim dgOpenDatabase As frmOpenDBSelectTable

        Try


            'we have to ask user if want to save the recent changes here
            If lstAllValues.SelectedIndex <> -1 Then ReflectTableField(lstAllValues.SelectedIndex)
            ' Same check as on closing: reflect the pending box edits, then compare with the
            ' baseline.
            If FinalChangeCheck() Then
                drResult = MessageBox.Show("Do you want to save the chages?",
                                            "Table Field Definition Template",
                                            MessageBoxButtons.YesNo,
                                            MessageBoxIcon.Question)
                If drResult = DialogResult.Yes Then
                    aInputArrayList = New ArrayList
                    tblfldTemp = New clsTableField(False)

                    ' Saves to the current lblDefaultPath before a new file replaces it. The
                    ' baseline is not refreshed here because the load below rebuilds it.
                    For intRecordCounter = 0 To lstAllValues.Items.Count - 1
                        tblfldTemp = lstAllValues.Items(intRecordCounter)
                        aInputArrayList.Add(tblfldTemp)
                    Next

                    'here we assume a windows (tm) path is given already
                    If SaveTableFieldCollection(aInputArrayList, True, lblDefaultPath.Text) Then
                        Call InsertMessage("File saved at: " & lblDefaultPath.Text, False)
                        blnUserMadeChanges = False
                        UpdatedChanges = True
                    End If

                End If
            End If


            'ValiTest launches or opens a table field definition template here
            'setting the open behavior
            With OpenFileDialog1
                .InitialDirectory = modSystem_ValiTest.g_objAiFolder.SelectFolder
                .Title = "Open a table field definition template"
                .Filter = "Table field definition template file (*.xml)|*.xml|Access file (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            ' Cancelling the dialog keeps the current template and its pending state unchanged.
            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub

            'There is no way to indicate if the user is savings something inside ValiTest, hence just leave the folder index as usual
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            'Fill out lstAllValues with infomation from given template file
            strSavePath = OpenFileDialog1.FileName
            ' Compares extensions case-insensitively, so "Data.MDB" and "data.mdb" both take the
            ' database route.
            If System.IO.Path.GetExtension(strSavePath).ToUpper = ".mdb".ToUpper _
                OrElse System.IO.Path.GetExtension(strSavePath).ToUpper = ".MDE".ToUpper _
                OrElse System.IO.Path.GetExtension(strSavePath).ToUpper = ".accdb".ToUpper Then

                ' The database dialog is modal. After it closes, its properties say whether the
                ' user cancelled and which table and template path were chosen.
                dgOpenDatabase = New frmOpenDBSelectTable

                dgOpenDatabase.extDatabasePath = strSavePath
                dgOpenDatabase.OpenAsViewOnly = False
                dgOpenDatabase.ShowDialog()

                'situation 1
                If dgOpenDatabase.UserCanceled Then Exit Sub

                'situation 2
                If Len(dgOpenDatabase.SelectedTableName) = 0 Or Len(dgOpenDatabase.TableFieldDefinitionTemplatePath) = 0 Then Exit Sub

                ' From here on, the template path returned by the dialog, not the database path,
                ' is the file that gets loaded.
                strSavePath = dgOpenDatabase.TableFieldDefinitionTemplatePath

            End If

            ' The list box, the edit flag and the paths change only when the load succeeds. A
            ' failed load leaves the previous template on screen.
            If LoadUpFieldArrayListAndRefreshUserInterface(strSavePath) Then
                PopulateListBox()
                blnUserMadeChanges = False
                lblDefaultPath.Text = strSavePath
                ' Keeps WorkingTemplatePath in step with the displayed path for callers that read
                ' it later.
                WorkingTemplatePath = lblDefaultPath.Text
            End If

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Selects on mouse-down instead of waiting for the usual click handling. This is a late-bound
    ''' use of sender, which must be a ListBox.
    ''' </summary>
    Private Sub lstAllValues_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstAllValues.MouseDown
        Try
            sender.Focus()
            ' IndexFromPoint returns -1 when the point is over no item, for example below the last
            ' entry.
            sender.SelectedIndex = sender.IndexFromPoint(New Point(e.X, e.Y))

            If sender.SelectedIndex = -1 AndAlso sender.Items.Count > 0 Then
                ' A click on the empty area under the items selects the last item. Example: with 5
                ' items, it selects index 4.
                sender.SelectedIndex = sender.Items.Count - 1
            End If
        Catch exError As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moves the text boxes to the newly selected item. Pending edits are first written to the
    ''' previous item, which intLastListIndex still names.
    ''' </summary>
    Private Sub lstAllValues_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAllValues.SelectedIndexChanged

        Try

            If lstAllValues.SelectedIndex = -1 OrElse Not blnReactNow Then Exit Sub
            If blnUserMadeChanges Then
                ' Uses intLastListIndex, not SelectedIndex, because the selection has already
                ' moved to the new item.
                ReflectTableField(intLastListIndex)
            End If
            EditTableField()

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Puts the path of a valid value list template into txtFieldValue. When
    ''' ProofReadingValidValueList sets the combined-table flag, the user must also pick a table
    ''' field, and the text becomes that choice, a colon, a space, then the path.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        'picks up the valid value list definition template file by ValiTest and supply to the textbox
        'for ValiTest to read
        Dim blnIsTableCombinnedFound As Boolean
        Dim strInputPath As String
        Dim frmAskCombo As frmAskAboutComboAndListOptions

        Try
            'ValiTest launches or opens a table field definition template here
            'setting the open behavior
            With OpenFileDialog1
                .InitialDirectory = modSystem_ValiTest.g_objAiFolder.SelectFolder
                .Title = "Open a Valid Value List template file"
                .Filter = "Valid Value List template file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then

                strInputPath = OpenFileDialog1.FileName

                blnIsTableCombinnedFound = False
                ' The flag is reset before the call and read after it, so only this call decides
                ' whether the extra selection dialog appears.
                If ProofReadingValidValueList(strInputPath, blnIsTableCombinnedFound, False, Nothing, Nothing) Then
                    If blnIsTableCombinnedFound Then

                        frmAskCombo = New frmAskAboutComboAndListOptions
                        frmAskCombo.UserSelectedFilePath = strInputPath
                        frmAskCombo.UserMessage = "Choose the table field:"
                        frmAskCombo.ShowDialog()
                        If frmAskCombo.UserCanceled Then
                            Exit Sub
                        End If
                        ' Example: choosing "Parameter" for list.xml gives "Parameter: list.xml".
                        ' Setting the text marks the field as edited through User_TextChanged.
                        txtFieldValue.Text = frmAskCombo.UserFinalSelection & ": " & strInputPath
                    Else
                        txtFieldValue.Text = strInputPath
                    End If
                End If

                'There is no way to indicate if the user is savings something inside ValiTest, hence just leave the folder index as usual
                ResetCurrentDirectory_AfterFileReturned(strInputPath, False)

            End If
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Empties the edit boxes and the two combo selections with events suppressed. It always
    ''' finishes with blnReactNow True, whatever the flag was on entry.
    ''' </summary>
    Private Sub CleanAllTextBoxes()

        blnReactNow = False
        txtTableName.Text = ""
        txtFieldName.Text = ""
        txtDisplayName.Text = ""
        lblFieldPosition.Text = ""
        txtFieldValue.Text = ""
        txtFieldDataType.Text = ""
        txtFieldDataFormat.Text = ""
        txtTableDescription.Text = ""
        txtFieldDescription.Text = ""
        txtFieldDescription.Text = ""

        chkPM.Checked = False


        cboRecommendedFields.SelectedIndex = -1
        cboReservedFields.SelectedIndex = -1

        ' Callers that fill the boxes next, such as EditTableField, must set the flag back to
        ' False themselves.
        blnReactNow = True
    End Sub

    ''' <summary>
    ''' Moves the selected field one place up and keeps it selected. Pending box edits are reflected
    ''' first so that they travel with the item.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        'upto get expected result, the flag blnUserMadeChanges is disabled

        If lstAllValues.SelectedIndex = -1 Then Exit Sub
        If lstAllValues.Items.Count = 0 Then Exit Sub
        If lstAllValues.SelectedIndex = 0 Then Exit Sub

        Dim intListBoxCounter As Integer
        Dim tblfldTemp As clsTableField

        Try
            tblfldTemp = New clsTableField

            intListBoxCounter = lstAllValues.SelectedIndex
            ReflectTableField(intListBoxCounter)
            ' Reselects the item, because ReflectTableField can remove and reinsert it, which
            ' drops the selection.
            lstAllValues.SelectedIndex = intListBoxCounter

            tblfldTemp = lstAllValues.SelectedItem


            blnUserMadeChanges = False
            ' Example with the item at index 2: inserting it at 1 shifts the original to 3, and
            ' removing index 3 leaves it only at 1. The top item cannot move up, because of the
            ' index 0 exit above.
            lstAllValues.Items.Insert(intListBoxCounter - 1, tblfldTemp)
            blnUserMadeChanges = False
            lstAllValues.Items.RemoveAt(intListBoxCounter + 1)
            blnUserMadeChanges = False


            lstAllValues.Refresh()
            blnUserMadeChanges = False

            If intListBoxCounter >= 1 Then
                lstAllValues.SelectedIndex = intListBoxCounter - 1
            End If
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Moves the selected field one place down and keeps it selected. The last item cannot move
    ''' further.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        'upto get expected result, the flag blnUserMadeChanges is disabled
        If lstAllValues.SelectedIndex = -1 Then Exit Sub
        If lstAllValues.Items.Count = 0 Then Exit Sub
        If lstAllValues.SelectedIndex = lstAllValues.Items.Count - 1 Then Exit Sub

        Dim intListBoxCounter As Integer
        Dim tblfldTemp As clsTableField

        Try
            tblfldTemp = New clsTableField

            intListBoxCounter = lstAllValues.SelectedIndex
            ReflectTableField(intListBoxCounter)
            lstAllValues.SelectedIndex = intListBoxCounter
            tblfldTemp = lstAllValues.SelectedItem

            blnUserMadeChanges = False
            lstAllValues.Items.RemoveAt(intListBoxCounter)
            blnUserMadeChanges = False
            ' Example with the item at index 2 of 5: removing it leaves 4 items, and inserting at
            ' 3 puts it one place lower.
            lstAllValues.Items.Insert(intListBoxCounter + 1, tblfldTemp)
            blnUserMadeChanges = False

            lstAllValues.Refresh()
            blnUserMadeChanges = False

            lstAllValues.SelectedIndex = intListBoxCounter + 1
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Turning Sorted on sorts the items by their display text. Turning it off straight away lets
    ''' later inserts and moves keep the positions they are given.
    ''' </summary>
    Private Sub btnSort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSort.Click

        lstAllValues.Sorted = True
        lstAllValues.Sorted = False

    End Sub
    ''' <summary>
    ''' Builds a clsTableField from the edit boxes and stores it at intGivenIndex. Nothing is stored
    ''' unless some item is selected and the index is valid.
    ''' </summary>
    Private Sub ReflectTableField(ByVal intGivenIndex As Integer)
        Dim tblfldTemp As clsTableField
        Try
            ' The guard tests the current selection, not intGivenIndex, so a write-back is skipped
            ' whenever the list has no selection.
            If lstAllValues.SelectedIndex <> -1 Then
                If lstAllValues.Items.Count = 0 Then Exit Sub
                If intGivenIndex = -1 Then Exit Sub
            Else
                Exit Sub
            End If

            'Set variables
            'changes made May 14 2005
            tblfldTemp = New clsTableField(False)
            'changes ends here.

            tblfldTemp.TableName = txtTableName.Text
            tblfldTemp.FieldName = txtFieldName.Text
            tblfldTemp.DisplayName = txtDisplayName.Text
            ' The position comes from the label, which EditTableField set to the item's list index
            ' when it was shown. A later move does not change it until the item is shown again.
            tblfldTemp.FieldPosition = lblFieldPosition.Text 'here it is lblFieldPosition
            tblfldTemp.FieldValue = txtFieldValue.Text
            tblfldTemp.FieldDataType = txtFieldDataType.Text
            tblfldTemp.FieldDataFormat = txtFieldDataFormat.Text
            tblfldTemp.TableDescription = txtTableDescription.Text
            tblfldTemp.FieldDescription = txtFieldDescription.Text
            tblfldTemp.FieldCategory = txtFieldCategory.Text
            tblfldTemp.FieldSelected = chkPM.Checked

            ' A changed field name, case ignored, replaces the object itself so the list box
            ' redraws its text. Example: renaming "Loc" to "Site" inserts a new object, while
            ' changing only the description copies the values into the existing one.
            If lstAllValues.Items(intGivenIndex).FieldName.ToString.ToUpper <> txtFieldName.Text.ToUpper Then
                '"String" has overload operator, hence here we use .ToString.ToUpper

                blnUserMadeChanges = False
                lstAllValues.Items.RemoveAt(intGivenIndex)
                blnUserMadeChanges = False
                lstAllValues.Items.Insert(intGivenIndex, tblfldTemp)

                'changes made: 5/28/03
            Else
                ' The copy path keeps the same object, so AllFieldArrayList, which may share it,
                ' sees the change as well.
                lstAllValues.Items(intGivenIndex).CopyFrom(tblfldTemp)
            End If


        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Shows the selected item in the edit boxes and records its index in intLastListIndex for the
    ''' next write-back.
    ''' </summary>
    Private Sub EditTableField()
        Try

            If lstAllValues.SelectedIndex = -1 OrElse lstAllValues.Items.Count = 0 Then Exit Sub

            'clean all textboxes
            CleanAllTextBoxes()

            Dim tblfldTemp As clsTableField = New clsTableField

            'then assign values to user interfaces
            tblfldTemp = lstAllValues.SelectedItem
            ' Later write-backs use this index to know which item the boxes belong to.
            intLastListIndex = lstAllValues.SelectedIndex

            ' CleanAllTextBoxes turned the flag back on, so it is switched off again here.
            ' Otherwise each assignment below would mark the field as edited.
            blnReactNow = False

            txtTableName.Text = tblfldTemp.TableName
            txtFieldName.Text = tblfldTemp.FieldName
            txtDisplayName.Text = tblfldTemp.DisplayName

            'changes made: 5/28/03
            lblFieldPosition.Text = lstAllValues.SelectedIndex
            'changes ends here.
            txtFieldValue.Text = tblfldTemp.FieldValue
            txtFieldDataType.Text = tblfldTemp.FieldDataType
            txtFieldDataFormat.Text = tblfldTemp.FieldDataFormat
            txtTableDescription.Text = tblfldTemp.TableDescription
            txtFieldDescription.Text = tblfldTemp.FieldDescription
            txtFieldCategory.Text = tblfldTemp.FieldCategory
            chkPM.Checked = tblfldTemp.FieldSelected

            blnReactNow = True
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a new field, built from the edit boxes, at the selected position, pushing the selected
    ''' item down one place. The user therefore types a new name over the shown one before clicking.
    ''' </summary>
    Private Sub btnInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInsert.Click
        'insert an item at the position of selected item
        'insertion can only be down one count and insert at the current field position
        Dim blnReadyToProceed As Boolean
        Dim intCounter As Integer
        Dim intInsertSpot As Integer
        Dim tblfldTemp As clsTableField

        Try

            If lstAllValues.SelectedIndex = -1 Then Exit Sub

            blnReadyToProceed = True


            'Check if it is identical as the other table field
            For intCounter = 0 To lstAllValues.Items.Count - 1
                ' Compares each item's display text with the typed name, case ignored. Any match
                ' ends the method silently without inserting.
                If lstAllValues.Items(intCounter).ToString.ToUpper = txtFieldName.Text.ToUpper Then
                    blnReadyToProceed = False
                    Exit Sub
                End If
            Next

            'find where is the insert spot
            intInsertSpot = lstAllValues.SelectedIndex

            If blnReadyToProceed Then

                'changes made: May 14 2005
                tblfldTemp = New clsTableField(False)
                tblfldTemp.TableName = txtTableName.Text
                tblfldTemp.FieldName = txtFieldName.Text
                tblfldTemp.DisplayName = txtDisplayName.Text
                ' Stores the numeric index, where ReflectTableField stores the label text.
                tblfldTemp.FieldPosition = intInsertSpot 'here it is a number 
                tblfldTemp.FieldValue = txtFieldValue.Text
                tblfldTemp.FieldDataType = txtFieldDataType.Text
                tblfldTemp.FieldDataFormat = txtFieldDataFormat.Text
                tblfldTemp.TableDescription = txtTableDescription.Text
                tblfldTemp.FieldDescription = txtFieldDescription.Text
                tblfldTemp.FieldCategory = txtFieldCategory.Text
                'changes ends here.

                lstAllValues.Items.Insert(intInsertSpot, tblfldTemp)
                ' Cleared before the selection moves, so the SelectedIndexChanged handler does not
                ' run ReflectTableField with the typed values when the new item is selected.
                blnUserMadeChanges = False
                lstAllValues.SelectedIndex = intInsertSpot
            End If
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The Delete key does the same as btnRemove after the same confirmation.
    ''' </summary>
    Private Sub lstAllValues_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstAllValues.KeyDown

        If e.KeyCode = Keys.Delete Then
            RemoveItem()
        End If

    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        RemoveItem()
    End Sub

    ''' <summary>
    ''' Removes the selected field after a Yes answer, then selects the item that took its place. If
    ''' the removed item was last, the new last item is selected instead.
    ''' </summary>
    Private Sub RemoveItem()

        Dim intCounter As Integer '# of records within the list box
        Dim intListCounter As Integer
        Dim drResult As DialogResult

        Try
            'changes made: 5/28/03
            'to solve the problem of equal to -1 and such index number non-existed
            If lstAllValues.SelectedIndex = -1 OrElse lstAllValues.Items.Count = 0 Then Exit Sub
            drResult = MessageBox.Show("Do you want to delete the item(s) from target group?",
                                        EPI_ProductName_VT,
                                        MessageBoxButtons.YesNo,
                                        MessageBoxIcon.Question)
            intCounter = lstAllValues.Items.Count - 1
            intListCounter = lstAllValues.SelectedIndex
            If drResult = DialogResult.Yes Then
                lstAllValues.Items.RemoveAt(intListCounter)
                blnUserMadeChanges = False

                ' intCounter is the last index before removal. Example with 5 items: removing
                ' index 4 selects 3, and removing index 2 selects 2, now the former item 3.
                ' Removing the only item sets SelectedIndex to -1.
                If intListCounter = intCounter Then 'give out this, if the selected item is the last one then reduce the index number
                    lstAllValues.SelectedIndex = intCounter - 1
                Else
                    lstAllValues.SelectedIndex = intListCounter
                End If
            End If
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' txtFieldName is in this handler list, so editing only the field name also sets
    ''' blnUserMadeChanges.
    ''' </summary>
    Private Sub User_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles txtTableName.TextChanged, txtFieldName.TextChanged, txtDisplayName.TextChanged,
                    txtFieldValue.TextChanged, txtFieldDataType.TextChanged, txtFieldDataFormat.TextChanged,
                    txtTableDescription.TextChanged,
                    txtFieldCategory.TextChanged,
                    txtFieldDescription.TextChanged

        ' Only user typing counts, because code that fills the boxes turns blnReactNow off first.
        If blnReactNow = False Then Exit Sub
        blnUserMadeChanges = True

    End Sub
    ''' <summary>
    ''' The primary-key check box counts as an edit on the same terms as the text boxes.
    ''' </summary>
    Private Sub chkPM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPM.CheckedChanged
        If blnReactNow = False Then Exit Sub
        blnUserMadeChanges = True
    End Sub


    ''' <summary>
    ''' Example: "SAMPLE_DATE" becomes "sample date". Both steps fire TextChanged and so mark the
    ''' field as edited.
    ''' </summary>
    Private Sub txtFieldDescription_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFieldDescription.DoubleClick
        txtFieldDescription.Text = txtFieldDescription.Text.ToLower
        txtFieldDescription.Text = txtFieldDescription.Text.Replace("_", " ")
    End Sub

    ''' <summary>
    ''' Turns a field-style name into a title-cased display name. Lowercasing and replacing
    ''' underscores always happen. Words are capitalised only when the result contains a space.
    ''' </summary>
    Private Sub txtDisplayName_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisplayName.DoubleClick
        Dim strInterFiled() As String
        Dim intIndex As Integer
        Dim strInput As String
        Dim strTemp As String

        Try
            'first convert them into small letters
            txtDisplayName.Text = txtDisplayName.Text.ToLower
            'second, replace low line "_" with space " "
            txtDisplayName.Text = txtDisplayName.Text.Replace("_", " ")

            strInput = txtDisplayName.Text
            ' A single word stays all lower case. Example: "LOCATION" becomes "location".
            If InStr(strInput, " ") > 0 Then
                'third, convert the first letters into capital
                strInterFiled = strInput.Split(Chr(32))
                For intIndex = 0 To strInterFiled.Length - 1
                    strTemp = strInterFiled(intIndex)

                    ' The word "qc" is kept fully upper case. Every other word has only its first
                    ' letter raised.
                    If strTemp.ToUpper = "qc".ToUpper Then
                        strTemp = "QC"
                    End If
                    ' Only the word at this position is capitalised.
                    strInterFiled(intIndex) = Mid(strTemp, 1, 1).ToUpper & Mid(strTemp, 2)
                Next
                ' Example: "SAMPLE_QC_ID" becomes "sample qc id", then "Sample QC Id". An empty
                ' piece left by a double space stays empty.
                strInput = String.Join(" ", strInterFiled)

                txtDisplayName.Text = strInput
            End If


        Catch exError As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs logic field matching for the current table type on the list-box contents. If
    ''' ConvertDataTableTypeToTypeIndex returns -1, nothing happens.
    ''' </summary>
    Private Sub btnAI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAI.Click
        Try

            Dim intReturnedVal As Integer

            'Changes made: June 9, 2005
            'Logic matching function is performed
            intReturnedVal = ConvertDataTableTypeToTypeIndex(EditingTableType)
            If intReturnedVal = -1 Then Exit Sub

            ' The matching works on AllFieldArrayList, which is first rebuilt from the list box.
            ' PopulateListBox then replaces the list-box entries with it.
            PopulateArrayListBasedOnListBox()
            If LogicFieldMatchingWithAi(AllFieldArrayList, intReturnedVal) Then
                'Changes made: May 21, 2006
                PopulateListBox()
            End If

        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Assigns the chosen required reserved name to the current field's category box, and removes
    ''' it from the combo so it cannot be chosen twice. The field that held the name before loses
    ''' it.
    ''' </summary>
    Private Sub lnkAutoFill1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAutoFill1.LinkClicked
        Try
            ' Or evaluates both sides, and both are safe to read on an empty combo.
            If cboReservedFields.Items.Count = 0 Or cboReservedFields.SelectedIndex = -1 Then Exit Sub

            'fill out the recommended field name
            txtFieldCategory.Text = cboReservedFields.SelectedItem.ToString
            'then remove the item from combo box
            cboReservedFields.Items.RemoveAt(cboReservedFields.SelectedIndex)

            'Changes made: May 21, 2006
            'Reset the corresponding required field according to given logic field name
            ResetRequiredOrRecommendedFields(txtFieldCategory.Text)


        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as lnkAutoFill1_LinkClicked, for the recommended names.
    ''' </summary>
    Private Sub lnkAutoFill2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAutoFill2.LinkClicked

        Try
            If cboRecommendedFields.Items.Count = 0 Or cboRecommendedFields.SelectedIndex = -1 Then Exit Sub

            'fill out the recommended field name
            txtFieldCategory.Text = cboRecommendedFields.SelectedItem.ToString
            'then remove the item from combo box
            cboRecommendedFields.Items.RemoveAt(cboRecommendedFields.SelectedIndex)

            'Changes made: May 21, 2006
            'Reset the corresponding required field according to given logic field name
            ResetRequiredOrRecommendedFields(txtFieldCategory.Text)


        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Copies every item whose FieldSelected is True into lstPKFields. They are copies, so later
    ''' edits to lstAllValues show here only after the next refresh.
    ''' </summary>
    Private Sub RefreshPrimaryKeysFields()
        Dim intIndexCounter As Integer
        Dim aTableField As clsTableField

        Try
            lstPKFields.Items.Clear()
            For intIndexCounter = 0 To lstAllValues.Items.Count - 1
                If lstAllValues.Items(intIndexCounter).FieldSelected Then
                    aTableField = New clsTableField
                    aTableField.CopyFrom(lstAllValues.Items(intIndexCounter))

                    lstPKFields.Items.Add(aTableField)
                End If
            Next
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    ''' <summary>
    ''' Clears the category of the first list item that already carries the given name, case
    ''' ignored, so one stored field holds it. The current field receives the name only when its box
    ''' edits are reflected later.
    ''' </summary>
    Private Sub ResetRequiredOrRecommendedFields(ByVal strGivenLogicFieldName As String)
        Dim intIndexCounter As Integer
        Try
            For intIndexCounter = 0 To lstAllValues.Items.Count - 1
                If lstAllValues.Items(intIndexCounter).FieldCategory.ToString.ToLower = strGivenLogicFieldName.ToLower Then
                    lstAllValues.Items(intIndexCounter).FieldCategory = ""
                    Exit Sub
                End If
            Next
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' For each required name, in lstRequired_logic order, copies the first list item whose
    ''' category matches. Names with no match add nothing, so lstRequired can be shorter than
    ''' lstRequired_logic.
    ''' </summary>
    Private Sub RefreshRequiredFields()
        Dim intIndexCounter As Integer
        Dim intListCounter As Integer
        Dim strTargetFieldName As String
        Dim tblfldTemp As clsTableField

        Try
            lstRequired.Items.Clear()
            For intListCounter = 0 To lstRequired_logic.Items.Count - 1
                strTargetFieldName = lstRequired_logic.Items(intListCounter).ToString
                For intIndexCounter = 0 To lstAllValues.Items.Count - 1
                    If lstAllValues.Items(intIndexCounter).FieldCategory.ToString.ToLower = strTargetFieldName.ToLower Then
                        tblfldTemp = New clsTableField
                        tblfldTemp.CopyFrom(lstAllValues.Items(intIndexCounter))

                        lstRequired.Items.Add(tblfldTemp)
                        Exit For
                    End If
                Next
            Next
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike RefreshRequiredFields, adds one entry for each recommended name. The entry is blank
    ''' when no item matches, so lstRecommended stays aligned index by index with
    ''' lstRecommended_Logic.
    ''' </summary>
    Private Sub RefreshRecommendedFields()
        Dim intIndexCounter As Integer
        Dim intListCounter As Integer
        Dim strTargetFieldName As String
        Dim tblfldTemp As clsTableField

        Try
            lstRecommended.Items.Clear()
            For intListCounter = 0 To lstRecommended_Logic.Items.Count - 1
                strTargetFieldName = lstRecommended_Logic.Items(intListCounter).ToString
                ' A new object for each name. An unmatched name therefore adds an empty field, not
                ' a repeat of the previous match.
                tblfldTemp = New clsTableField
                For intIndexCounter = 0 To lstAllValues.Items.Count - 1
                    If lstAllValues.Items(intIndexCounter).FieldCategory.ToString.ToLower = strTargetFieldName.ToLower Then
                        tblfldTemp.CopyFrom(lstAllValues.Items(intIndexCounter))

                        Exit For
                    End If
                Next
                lstRecommended.Items.Add(tblfldTemp)
            Next
        Catch exError As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds all reserved-name lists from scratch, which restores names removed from the combos
    ''' by the auto-fill links. It also clears the derived lists until the logic tab is entered
    ''' again.
    ''' </summary>
    Private Sub lblRF_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblRF1.DoubleClick, lblRF2.DoubleClick
        SetupReservedFieldsComboBox()
    End Sub

#Region "Error message flow"
    ''' <summary>
    ''' For the owner-drawn message panel, the progress bar is sized to the panel's bounds each time
    ''' the panel is drawn.
    ''' </summary>
    Private Sub StatusBar1_DrawItem(ByVal sender As Object, ByVal sbdevent As System.Windows.Forms.StatusBarDrawItemEventArgs) Handles StatusBar1.DrawItem
        ' Put the ProgressBar into the Panel.
        If sbdevent.Panel Is stpMessage Then
            Dim r As Rectangle = New Rectangle(sbdevent.Bounds.X, _
                sbdevent.Bounds.Y, sbdevent.Bounds.Width, _
                sbdevent.Bounds.Height)
            ProgressBar1.Bounds = r
        End If
    End Sub
    ''' <summary>
    ''' Only the back and next panels react, moving through the stored messages. The other panels
    ''' are matched but do nothing.
    ''' </summary>
    Private Sub StatusBar1_PanelClick(ByVal sender As Object, _
        ByVal e As StatusBarPanelClickEventArgs) Handles StatusBar1.PanelClick

        If e.StatusBarPanel Is Me.stpBack Then
            ShowLastMessage()
        End If
        If e.StatusBarPanel Is Me.stpNext Then
            ShowNextMessage()
        End If
        If e.StatusBarPanel Is Me.stpOptions Then
        End If
        If e.StatusBarPanel Is Me.stpMessage Then
        End If
        If e.StatusBarPanel Is Me.stpFront Then
        End If
    End Sub

    ''' <summary>
    ''' A ring of 40 status messages (indices 0 to 39). intAllMsgCount is the next slot to fill,
    ''' intMsgIndex is the slot on display, and intErrMsgCount numbers error messages over the
    ''' form's lifetime.
    ''' </summary>
    Dim strAllMsgs(39) As String
    Dim intErrMsgCount As Integer
    Dim intAllMsgCount As Integer
    Dim intMsgIndex As Integer
    ''' <summary>
    ''' Stores the message in the next slot, displays it, and makes it the current slot. Error
    ''' messages get a running "Error (n): " prefix.
    ''' </summary>
    Private Sub InsertMessage(ByVal strGivenMessage As String, ByVal blnIsItAError As Boolean)
        If intAllMsgCount > UBound(strAllMsgs) Then
            ' Wraps to the start once all slots are used. Example: after 40 messages, 40 exceeds
            ' 39, and (40 Mod 39) - 1 = 0, so the 41st message overwrites slot 0.
            intAllMsgCount = (intAllMsgCount Mod UBound(strAllMsgs)) - 1
        End If
        If blnIsItAError Then
            intErrMsgCount += 1
            strAllMsgs(intAllMsgCount) = "Error (" & intErrMsgCount & "): " & strGivenMessage
        Else
            strAllMsgs(intAllMsgCount) = strGivenMessage
        End If

        stpMessage.Style = StatusBarPanelStyle.Text
        stpMessage.Text = strAllMsgs(intAllMsgCount)
        intMsgIndex = intAllMsgCount


        intAllMsgCount += 1
    End Sub

    ''' <summary>
    ''' Steps back one slot, wrapping from 0 to 39. Nothing moves when the target slot was never
    ''' filled, so before the ring wraps, stepping back from slot 0 stays put.
    ''' </summary>
    Private Sub ShowLastMessage()
        Dim intTempIndex As Integer

        intTempIndex = intMsgIndex
        If intTempIndex = 0 Then
            intTempIndex = UBound(strAllMsgs)
        Else
            intTempIndex -= 1
        End If
        ' Unfilled slots are Nothing, so an empty slot is treated as the end of the history.
        If strAllMsgs(intTempIndex) IsNot Nothing AndAlso Len(strAllMsgs(intTempIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intTempIndex)

            intMsgIndex = intTempIndex
        End If

    End Sub

    ''' <summary>
    ''' Steps forward one slot, wrapping from 39 to 0, and stops at the first slot that was never
    ''' filled.
    ''' </summary>
    Private Sub ShowNextMessage()
        Dim intTempIndex As Integer

        intTempIndex = intMsgIndex
        If intTempIndex = UBound(strAllMsgs) Then
            intTempIndex = 0
        Else
            intTempIndex += 1
        End If
        If strAllMsgs(intTempIndex) IsNot Nothing AndAlso Len(strAllMsgs(intTempIndex)) <> 0 Then
            stpMessage.Text = strAllMsgs(intTempIndex)

            intMsgIndex = intTempIndex
        End If

    End Sub
#End Region

    ''' <summary>
    ''' On entering the logic tab, writes pending edits, reshows the current field, and rebuilds the
    ''' three derived lists. These lists are refreshed only here and at Load. Errors are swallowed.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged

        Try
            If blnReactNow AndAlso TabControl1.SelectedTab Is tabLogic Then
                If blnUserMadeChanges Then
                    ReflectTableField(intLastListIndex)
                End If
                EditTableField()
                RefreshPrimaryKeysFields()
                RefreshRequiredFields()
                RefreshRecommendedFields()

            End If


        Catch exError As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Opens the folder that holds the current template in the Windows shell. Any failure, such as
    ''' an empty path, is ignored.
    ''' </summary>
    Private Sub OpenFolderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenFolderToolStripMenuItem.Click

        Try
            Process.Start(IO.Path.GetDirectoryName(lblDefaultPath.Text))

        Catch exError As Exception
            'not show error
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Enables "open folder" only when lblDefaultPath names a file that exists, so the click
    ''' handler receives a usable directory.
    ''' </summary>
    Private Sub cmsLabel_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles cmsLabel.Opening

        Try
            If Len(lblDefaultPath.Text) = 0 OrElse Not IO.File.Exists(lblDefaultPath.Text) Then
                OpenFolderToolStripMenuItem.Enabled = False
            Else
                OpenFolderToolStripMenuItem.Enabled = True
            End If

        Catch exError As Exception
            'not show error
        Finally

        End Try

    End Sub
End Class
