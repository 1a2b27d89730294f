' Hosts the chart setup window. The user picks how to open a graph (a saved .pg file, the current
' query result, or a saved template) and edits the chart's title, subtitle, axis and legend text,
' each with an option combo beside it. Chart settings round-trip through aUICollection:
' CollectUIInfo_Chart fills it from the controls before it is written to an XML file, and
' ReadSavedUITemplate_Chart fills it from such a file before AppllySavedUITemplate_Chart pushes it
' back into the controls. A separate meta list records the known templates and which one is the
' default; ReadMetaUI_Chart reads it into aUIMetaCollection, and the list is rewritten from
' cboChartTemplate's items. Closing only hides the form and sets MyStatus, so its fields and
' control values are kept between showings.
Imports EltaTix

Namespace EPIPHINY
''' <summary>
''' The template-list handlers keep cboChartTemplate's items and the meta file at
''' MyProject.MetaUIChartTemplate in the same order, because each change rewrites that file from the
''' combo's current items.
''' </summary>
Public Class frmGraphMain

    ''' <summary>
    ''' Backing store for MyStatus. The constructor sets it to NotLoaded, and the Closing handler
    ''' sets it to LoadedandHide.
    ''' </summary>
    Private m_stauts As clsWindowsStatus.WindowsStatus

    ''' <summary>
    ''' Backing store for MemoToSaveAndPass. SaveChartTemplateAs appends one line per successful
    ''' save, and nothing in this form clears it.
    ''' </summary>
    Private m_strMemoToSave As String
    ''' <summary>
    ''' Dirty flag read by CheckUpdate when the form closes. Load resets it to False, and answering
    ''' Yes to the close prompt clears it.
    ''' </summary>
    Public blnChartSetupChanged As Boolean

    Private strSelectedChartStyle As String

    ''' <summary>
    ''' Template entries read from the meta file by ReadMetaUI_Chart; LoadupChartUITemplate copies
    ''' them into cboChartTemplate in the same order.
    ''' </summary>
    Public aUIMetaCollection As New ArrayList
    ''' <summary>
    ''' Working list of field/value records shared by CollectUIInfo_Chart, ReadSavedUITemplate_Chart
    ''' and AppllySavedUITemplate_Chart. The first two replace its contents, and the third consumes
    ''' the records' flags as it applies them.
    ''' </summary>
    Public aUICollection As New ArrayList

    ''' <summary>
    ''' Text settings filled by WrapupModifiedText from the title, axis and legend controls.
    ''' </summary>
    Public objModifiedTextSetups As New clsGraphText

    ''' <summary>
    ''' The status starts as NotLoaded and changes only when the form is closed and hidden.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Win Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded

    End Sub

    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            Return m_stauts
        End Get
        Set(ByVal Value As clsWindowsStatus.WindowsStatus)
            m_stauts = Value
        End Set
    End Property

    Public Property MemoToSaveAndPass() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property

    ''' <summary>
    ''' Acts on whichever of the three radio options is checked. Exit Sub inside the Try still runs
    ''' the Finally block, so the wait cursor is restored on every path, including after an error
    ''' message.
    ''' </summary>
    Private Sub btnChartView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChartView.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If optOpenSavedPG.Checked Then
                OpenSavedPGInNewGraphWindow()
                Exit Sub
            End If

            If optOpenGraphBasedOnQueryResult.Checked Then
                ' An unloaded query window is opened through frmMyMainWindow.OpenQueryMain. A
                ' loaded one instead saves its result table and shows the graph itself.
                If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                    frmMyMainWindow.OpenQueryMain()
                Else
                    frmMyQueryCriteria.SaveTheResultTableAndViewTheGraph()
                End If
            End If

            If optOpenSavedGraphTemplate.Checked Then
                ' An empty list and a list with no selection both count as no template chosen.
                ' Either ends the click with a warning.
                If cboChartTemplate.Items.Count = 0 OrElse cboChartTemplate.SelectedIndex = -1 Then
                    MessageBox.Show("Please select a valid template to start.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                Else
                    MsgBox("Not ready yet")
                End If
            End If
        Catch ex As Exception
            ' Err is populated from the caught exception, so Description and Number describe ex.
            ' Most handlers in this form report errors the same way.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets objModifiedTextSetups with InitializeAll, then copies the current texts and option
    ''' indices into it. An option combo with no selection is stored as -1.
    ''' </summary>
    Public Sub WrapupModifiedText()
        Try
            objModifiedTextSetups.InitializeAll()

            objModifiedTextSetups.MainTitle = txtMainTitle.Text
            objModifiedTextSetups.MainTitleOptionIndex = cboMainTitleOptions.SelectedIndex
            objModifiedTextSetups.SubTitle = txtSubTitle.Text
            objModifiedTextSetups.SubTitleOptionIndex = cboSubTitleOptions.SelectedIndex
            objModifiedTextSetups.XLabel = txtXAxis.Text
            objModifiedTextSetups.XLabelOptionIndex = cboXAxisOptions.SelectedIndex
            objModifiedTextSetups.YLabel = txtYAxis.Text
            objModifiedTextSetups.YLabelOptionIndex = cboYAxisOptions.SelectedIndex
            objModifiedTextSetups.LegendLabel = txtLegendSubTitle.Text
            objModifiedTextSetups.LegendPosition = cboLengendLocation.SelectedIndex

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks for a .pg file and opens it in a new frmGraphView_Normal window. Each call creates a
    ''' separate window, so several graphs can be open at once. Cancelling the dialog leaves
    ''' everything unchanged.
    ''' </summary>
    Private Sub OpenSavedPGInNewGraphWindow()
        Dim frmNewGraph As frmGraphView_Normal
        Dim strPath As String


        Try

            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a graph"
                .Filter = "Graph File (*.pg)|*.pg|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' Clearing FileName keeps the dialog from pre-filling the file picked on an
                ' earlier call.
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.Cancel Then Exit Sub

            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

            strPath = OpenFileDialog1.FileName

            frmNewGraph = New frmGraphView_Normal()
            ' The path is assigned before Show, so the new window already holds it when it is
            ' displayed.
            frmNewGraph.SelectedPgFilePath = strPath
            frmNewGraph.Show()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub


    ''' <summary>
    ''' Runs on each activation, not only the first. The saved-graph default therefore follows the
    ''' query window's current status rather than its status when this form first loaded.
    ''' </summary>
    Private Sub frmGraphMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Try
            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                optOpenSavedPG.Checked = True
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Without a loaded query window, the saved-graph option is chosen and
    ''' CollectStatInfoFromQueryResultTable is not called. In both cases the dirty flag starts
    ''' False.
    ''' </summary>
    Private Sub frmGraphMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            blnChartSetupChanged = False

            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                optOpenSavedPG.Checked = True
                Exit Sub
            End If

            frmMyQueryCriteria.CollectStatInfoFromQueryResultTable()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether chart settings have changed since the form loaded or since the last Yes at
    ''' the close prompt.
    ''' </summary>
    Private Function CheckUpdate() As Boolean
        If blnChartSetupChanged Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Turns every close into a hide. The save prompt runs first, then e.Cancel stops the close so
    ''' the same instance, with its control values, can be shown again. Answering Yes clears the
    ''' dirty flag and shows a confirmation. Answering No leaves the flag set, so the prompt comes
    ''' back on the next close.
    ''' </summary>
    Private Sub frmGraphMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim blnNeedSave As Boolean
        Dim result As DialogResult

        Try
            blnNeedSave = CheckUpdate()

            If blnNeedSave = True Then
                result = MessageBox.Show("The graph properties has been changed, do you want to save the change?", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If result = DialogResult.Yes Then
                    blnChartSetupChanged = False
                    MessageBox.Show("Setups has been updated.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            e.Cancel = True
            Me.Hide()

            MyStatus = clsWindowsStatus.WindowsStatus.LoadedandHide
            SetMainFormBackgroundImage()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the controls to fixed defaults first, so the form has values even when no meta file
    ''' exists, then fills cboChartTemplate from the meta file. The default is the last entry
    ''' flagged UITemplateAsDefault, because the loop overwrites the index: with entries A, B
    ''' (default) and C (default) it ends at 2. With none flagged it stays -1 and nothing is
    ''' selected. Any other value fires cboChartTemplate_SelectedIndexChanged, which loads and
    ''' applies that template.
    ''' </summary>
    Private Sub LoadupChartUITemplate()
        Dim i, intDefaultTemplate As Integer

        Try

            SetUITemplateToFixed_Chart()

            ' Or evaluates both sides, but File.Exists returns False for an empty path rather than
            ' throwing. An empty setting therefore ends here, with the fixed defaults in place and
            ' the combo untouched.
            If Len(MyProject.MetaUIChartTemplate) = 0 Or _
               IO.File.Exists(MyProject.MetaUIChartTemplate) = False Then Exit Sub


            ' Items are cleared only after the meta file is known to exist. If ReadMetaUI_Chart
            ' then fails, the combo stays empty.
            cboChartTemplate.Items.Clear()

            If ReadMetaUI_Chart(MyProject.MetaUIChartTemplate) = True Then

                intDefaultTemplate = -1

                If aUIMetaCollection.Count > 0 Then
                    For i = 0 To aUIMetaCollection.Count - 1
                        ' Each item is the template entry object itself, so later handlers can
                        ' read UITemplatePath and UITemplateAsDefault straight from
                        ' cboChartTemplate.Items.
                        cboChartTemplate.Items.Add(aUIMetaCollection(i))
                        If aUIMetaCollection(i).UITemplateAsDefault Then intDefaultTemplate = i
                    Next

                    cboChartTemplate.SelectedIndex = intDefaultTemplate
                End If
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Sets the selected template's file path as the combo's tooltip, then reads that file. Only
    ''' when the read succeeds are the option combos reset and the file's values applied. A failed
    ''' read leaves the controls as they were.
    ''' </summary>
    Private Sub cboChartTemplate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboChartTemplate.SelectedIndexChanged
        Dim strUITemplateName As String

        If cboChartTemplate.SelectedIndex = -1 Or cboChartTemplate.Items.Count = 0 Then
            Me.ToolTip1.SetToolTip(cboChartTemplate, "")
            Exit Sub
        End If

        Try

            ' SelectedItem is late-bound here, so the member lookup happens at run time. A failure
            ' is caught and reported below.
            strUITemplateName = cboChartTemplate.SelectedItem.UITemplatePath

            ToolTip1.SetToolTip(cboChartTemplate, strUITemplateName)

            If ReadSavedUITemplate_Chart(strUITemplateName) = True Then
                ' Resetting first means a control the file does not mention keeps the reset value
                ' rather than the previous template's value. The option combos go to index 1, and
                ' the legend goes to its fixed text and position.
                ClearAllTemplate_Chart()
                AppllySavedUITemplate_Chart()
            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub btnOpenChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenChart.Click
        OpenChartTemplate()
    End Sub

    Private Sub btnSaveChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveChart.Click
        SaveChartTemplateAs()
    End Sub

    Private Sub cboLengendLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLengendLocation.SelectedIndexChanged
        ' A manual pick clears the mismatch mark that AppllySavedUITemplate_Chart may have set on
        ' this combo.
        ErrorProvider_Chart.SetError(cboLengendLocation, "")
        Exit Sub
    End Sub

    ''' <summary>
    ''' Loads a user-chosen template file into aUICollection and offers to register it in the
    ''' template list when its full path is not already listed. It then resets and applies the
    ''' template. Registration problems never block applying: an empty name only shows a message,
    ''' and the inner Try swallows other errors. Cancelling either dialog ends the method before
    ''' anything is applied, although after a cancelled name prompt aUICollection already holds the
    ''' new file's values.
    ''' </summary>
    Private Sub OpenChartTemplate()
        Dim i As Integer
        Dim strNewGivenTemplatePath As String
        Dim blnAddNewTemplateFlag As Boolean

        Try

            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Open saved Chart UI Template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                ' GetFullPath normalises the chosen path, so the duplicate check below compares
                ' full paths on both sides.
                strNewGivenTemplatePath = IO.Path.GetFullPath(OpenFileDialog1.FileName())
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName(), False)

                ' A failed read has already shown its own message. Returning here leaves the
                ' controls untouched.
                If ReadSavedUITemplate_Chart(strNewGivenTemplatePath) = False Then Exit Sub

            Else
                Exit Sub
            End If

            blnAddNewTemplateFlag = True

            ' Paths are matched on full path, ignoring case: C:\T\a.xml and c:\t\A.XML count as
            ' the same template, so no second entry is offered.
            For i = 0 To cboChartTemplate.Items.Count - 1
                If cboChartTemplate.Items(i).UITemplatePath.ToUpper = strNewGivenTemplatePath.ToUpper Then
                    blnAddNewTemplateFlag = False
                    Exit For
                End If
            Next

            If blnAddNewTemplateFlag Then
                If MessageBox.Show("Do you want to add the new selected template to current Template list? " & vbNewLine & strNewGivenTemplatePath, "Chart templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim strUserEnteredUITemplateName As String

                    strUserEnteredUITemplateName = ""

                    Dim objFrmGetUserInput As New frmAskForUserTextInput
                    objFrmGetUserInput.UserPredefinedTitle = "Add New Chart Template"
                    objFrmGetUserInput.UserPredefinedLabel = "Please enter a meaningful name of this Chart Template."

                    objFrmGetUserInput.ShowDialog()

                    ' Cancelling the name prompt leaves the method before the template is applied,
                    ' even though the file was already read.
                    If objFrmGetUserInput.UserCanceled Then Exit Sub

                    strUserEnteredUITemplateName = objFrmGetUserInput.UserInputText

                    Try
                        Dim objMetaUITemplate As clsMetaChartUITemplate

                        If Len(strUserEnteredUITemplateName) = 0 Then
                            MessageBox.Show("Chart Template name can not be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            ' Exit Try leaves only this inner block. The template is still applied
                            ' below, just without being registered.
                            Exit Try
                        End If

                        objMetaUITemplate = New clsMetaChartUITemplate()
                        ' A template opened this way is recorded with no linked query template and
                        ' is neither the default nor a system entry.
                        objMetaUITemplate.UIType = "ChartWindow"
                        objMetaUITemplate.UIName = strUserEnteredUITemplateName
                        objMetaUITemplate.UITemplatePath = strNewGivenTemplatePath
                        objMetaUITemplate.UIQueryTemplateName = ""
                        objMetaUITemplate.UIQueryTemplatePath = ""
                        objMetaUITemplate.UsingQueryTemplate = False
                        objMetaUITemplate.UITemplateAsDefault = False
                        objMetaUITemplate.UISystemFlag = False

                        ' The combo gains the entry only if the meta file was updated, which keeps
                        ' the list and the file in step.
                        If InsertAndSaveMetaChartUICollection(objMetaUITemplate, MyProject.MetaUIChartTemplate) Then
                            cboChartTemplate.Items.Add(objMetaUITemplate)
                        End If

                    Catch ex As Exception
                    End Try

                End If
            End If

            ' Runs whether or not the template was registered, including when the user declined or
            ' registration failed.
            ClearAllTemplate_Chart()
            AppllySavedUITemplate_Chart()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a name, then a file location, then snapshots the controls into aUICollection with
    ''' CollectUIInfo_Chart and writes it with SaveValidValueListCollection. A cancelled or empty
    ''' name, a cancelled file dialog, or a failed collect or write each end the method before
    ''' anything else changes. After a successful write the memo gains a line, and if the path is
    ''' new to the list the user may register it.
    ''' </summary>
    Private Sub SaveChartTemplateAs()
        Dim objFrmGetUserInput As frmAskForUserTextInput
        Dim strUserEnteredTemplateName, strQueryTemplate, strSaveUITemplatePath As String
        Dim blnAddNewTemplateFlag As Boolean
        Dim i As Integer

        Try
            If cboChartTemplate.SelectedIndex = -1 Or cboChartTemplate.Items.Count = 0 Then
                strQueryTemplate = "Chart Template"
            Else
                strQueryTemplate = cboChartTemplate.SelectedItem.ToString
            End If

            strUserEnteredTemplateName = ""

            objFrmGetUserInput = New frmAskForUserTextInput()
            objFrmGetUserInput.UserPredefinedTitle = "Save Chart Template"
            objFrmGetUserInput.UserPredefinedLabel = "Please enter a meaningful name of this Chart template."

            objFrmGetUserInput.ShowDialog()

            If objFrmGetUserInput.UserCanceled Then Exit Sub

            strUserEnteredTemplateName = objFrmGetUserInput.UserInputText

            If Len(strUserEnteredTemplateName) = 0 Then Exit Sub


            With SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Save the user interface As"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                ' For a name of Sales, the dialog opens with Sales.xml filled in.
                .FileName = strUserEnteredTemplateName & ".xml"
            End With

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                strSaveUITemplatePath = IO.Path.GetFullPath(SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)


                ' aUICollection is rebuilt from the controls here, replacing whatever template was
                ' last read into it.
                If CollectUIInfo_Chart() = False Then Exit Sub


                If SaveValidValueListCollection(aUICollection, False, strSaveUITemplatePath) = False Then Exit Sub

                ' On the first save the memo becomes "Chart Template was saved as C:\x\a.xml".
                ' Each later save adds a newline and another such line, so the memo lists the
                ' saves in order.
                If Len(MemoToSaveAndPass) = 0 Then
                    MemoToSaveAndPass = "Chart Template was saved as " & strSaveUITemplatePath
                Else
                    MemoToSaveAndPass = MemoToSaveAndPass & vbNewLine & "Chart Template was saved as " & strSaveUITemplatePath
                End If


                blnAddNewTemplateFlag = True

                ' Uses the same case-insensitive full-path check as OpenChartTemplate. Saving over
                ' a file already in the list rewrites that file without adding a second entry.
                For i = 0 To cboChartTemplate.Items.Count - 1
                    If cboChartTemplate.Items(i).UITemplatePath.ToUpper = strSaveUITemplatePath.ToUpper Then
                        blnAddNewTemplateFlag = False
                        Exit For
                    End If
                Next

                If blnAddNewTemplateFlag Then
                    If MessageBox.Show("Do you want to add the new selected template to current Template list? " & vbNewLine & strSaveUITemplatePath, "Chart templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        Dim objMetaUITemplate As clsMetaChartUITemplate

                        objMetaUITemplate = New clsMetaChartUITemplate()
                        objMetaUITemplate.UIType = "ChartWindow"
                        objMetaUITemplate.UIName = strUserEnteredTemplateName
                        objMetaUITemplate.UITemplatePath = strSaveUITemplatePath

                        ' The link to a query template is taken from the query window only when
                        ' that window is loaded and its template combo has a selection. Otherwise
                        ' the entry is stored unlinked.
                        If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                            objMetaUITemplate.UIQueryTemplateName = ""
                            objMetaUITemplate.UIQueryTemplatePath = ""
                            objMetaUITemplate.UsingQueryTemplate = False
                        Else
                            If frmMyQueryCriteria.cboQueryTemplate.SelectedIndex = -1 Or _
                               frmMyQueryCriteria.cboQueryTemplate.Items.Count = 0 Then
                                objMetaUITemplate.UIQueryTemplateName = ""
                                objMetaUITemplate.UIQueryTemplatePath = ""
                                objMetaUITemplate.UsingQueryTemplate = False
                            Else
                                objMetaUITemplate.UIQueryTemplateName = frmMyQueryCriteria.cboQueryTemplate.SelectedItem.ToString
                                ' SelectedItem is late-bound, so UITemplatePath is looked up at
                                ' run time. A failure there is reported by the outer handler and
                                ' no entry is added.
                                objMetaUITemplate.UIQueryTemplatePath = frmMyQueryCriteria.cboQueryTemplate.SelectedItem.UITemplatePath
                                objMetaUITemplate.UsingQueryTemplate = True
                            End If
                        End If

                        objMetaUITemplate.UITemplateAsDefault = False
                        objMetaUITemplate.UISystemFlag = False

                        ' As with opening, the combo shows the new entry only when the meta file
                        ' accepted it.
                        If InsertAndSaveMetaChartUICollection(objMetaUITemplate, MyProject.MetaUIChartTemplate) Then
                            cboChartTemplate.Items.Add(objMetaUITemplate)
                        End If

                        Exit Try

                    End If
                End If


            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds aUICollection from the controls as ten records in a fixed order: five text boxes,
    ''' then the legend position, then the four option combos. Every record is tagged with table
    ''' ChartWindow and format SimpleWindowsControl, the pair AppllySavedUITemplate_Chart requires
    ''' before it uses a record. FieldName holds the control's name, which is how a record is
    ''' matched back to its control. Returns False only when an exception occurs, after showing it.
    ''' </summary>
    Public Function CollectUIInfo_Chart() As Boolean
        Try

            aUICollection.Clear()

            Dim objMainTitleInfo, objSubTitleInfo, objXAxisInfo, objYAxisInfo, objLenSubTitleInfo, objLenPosInfo, objMainTitleOptionInfo, objSubTitleOptionInfo, objXOptionInfo, objYOptionInfo As clsValidValueList

            objMainTitleInfo = New clsValidValueList()
            objMainTitleInfo.FieldTableName = "ChartWindow"
            objMainTitleInfo.FieldName = "txtMainTitle"
            ' A box whose option combo is at index 1 has already had its text moved to Tag and
            ' cleared. Its record therefore stores an empty value, and the text parked in Tag is
            ' not saved.
            If txtMainTitle.Text Is Nothing Or Len(txtMainTitle.Text) = 0 Then
                objMainTitleInfo.FieldValidValue = ""
            Else
                objMainTitleInfo.FieldValidValue = CType(txtMainTitle.Text, String)
            End If
            objMainTitleInfo.FieldDataFormat = "SimpleWindowsControl"
            objMainTitleInfo.FieldDescription = ""
            objMainTitleInfo.FieldFlag = True
            aUICollection.Add(objMainTitleInfo)

            objSubTitleInfo = New clsValidValueList()
            objSubTitleInfo.FieldTableName = "ChartWindow"
            objSubTitleInfo.FieldName = "txtSubTitle"
            If txtSubTitle.Text Is Nothing Or Len(txtSubTitle.Text) = 0 Then
                objSubTitleInfo.FieldValidValue = ""
            Else
                objSubTitleInfo.FieldValidValue = CType(txtSubTitle.Text, String)
            End If
            objSubTitleInfo.FieldDataFormat = "SimpleWindowsControl"
            objSubTitleInfo.FieldDescription = ""
            objSubTitleInfo.FieldFlag = True
            aUICollection.Add(objSubTitleInfo)

            objXAxisInfo = New clsValidValueList()
            objXAxisInfo.FieldTableName = "ChartWindow"
            objXAxisInfo.FieldName = "txtXAxis"
            If txtXAxis.Text Is Nothing Or Len(txtXAxis.Text) = 0 Then
                objXAxisInfo.FieldValidValue = ""
            Else
                objXAxisInfo.FieldValidValue = CType(txtXAxis.Text, String)
            End If
            objXAxisInfo.FieldDataFormat = "SimpleWindowsControl"
            objXAxisInfo.FieldDescription = ""
            objXAxisInfo.FieldFlag = True
            aUICollection.Add(objXAxisInfo)

            objYAxisInfo = New clsValidValueList()
            objYAxisInfo.FieldTableName = "ChartWindow"
            objYAxisInfo.FieldName = "txtYAxis"
            If txtYAxis.Text Is Nothing Or Len(txtYAxis.Text) = 0 Then
                objYAxisInfo.FieldValidValue = ""
            Else
                objYAxisInfo.FieldValidValue = CType(txtYAxis.Text, String)
            End If
            objYAxisInfo.FieldDataFormat = "SimpleWindowsControl"
            objYAxisInfo.FieldDescription = ""
            objYAxisInfo.FieldFlag = True
            aUICollection.Add(objYAxisInfo)

            objLenSubTitleInfo = New clsValidValueList()
            objLenSubTitleInfo.FieldTableName = "ChartWindow"
            objLenSubTitleInfo.FieldName = "txtLegendSubTitle"
            If txtLegendSubTitle.Text Is Nothing Or Len(txtLegendSubTitle.Text) = 0 Then
                objLenSubTitleInfo.FieldValidValue = ""
            Else
                objLenSubTitleInfo.FieldValidValue = CType(txtLegendSubTitle.Text, String)
            End If
            objLenSubTitleInfo.FieldDataFormat = "SimpleWindowsControl"
            objLenSubTitleInfo.FieldDescription = ""
            objLenSubTitleInfo.FieldFlag = True
            aUICollection.Add(objLenSubTitleInfo)

            objLenPosInfo = New clsValidValueList()
            objLenPosInfo.FieldTableName = "ChartWindow"
            objLenPosInfo.FieldName = "cboLengendLocation"
            ' Combos are stored by index as text, with the selected item's text in
            ' FieldDescription. If index 3 is selected and shows X, the record holds "3" and "X".
            ' No selection is stored as "-1" with an empty description.
            objLenPosInfo.FieldValidValue = CType(cboLengendLocation.SelectedIndex.ToString, String)
            If cboLengendLocation.SelectedIndex = -1 Then
                objLenPosInfo.FieldDescription = ""
            Else
                objLenPosInfo.FieldDescription = cboLengendLocation.SelectedItem.ToString
            End If
            objLenPosInfo.FieldDataFormat = "SimpleWindowsControl"
            objLenPosInfo.FieldFlag = True
            aUICollection.Add(objLenPosInfo)

            objMainTitleOptionInfo = New clsValidValueList()
            objMainTitleOptionInfo.FieldTableName = "ChartWindow"
            objMainTitleOptionInfo.FieldName = "cboMainTitleOptions"
            objMainTitleOptionInfo.FieldValidValue = CType(cboMainTitleOptions.SelectedIndex.ToString, String)
            If cboMainTitleOptions.SelectedIndex = -1 Then
                objMainTitleOptionInfo.FieldDescription = ""
            Else
                objMainTitleOptionInfo.FieldDescription = cboMainTitleOptions.SelectedItem.ToString
            End If
            objMainTitleOptionInfo.FieldDataFormat = "SimpleWindowsControl"
            objMainTitleOptionInfo.FieldFlag = True
            aUICollection.Add(objMainTitleOptionInfo)

            objSubTitleOptionInfo = New clsValidValueList()
            objSubTitleOptionInfo.FieldTableName = "ChartWindow"
            objSubTitleOptionInfo.FieldName = "cboSubTitleOptions"
            objSubTitleOptionInfo.FieldValidValue = CType(cboSubTitleOptions.SelectedIndex.ToString, String)
            If cboSubTitleOptions.SelectedIndex = -1 Then
                objSubTitleOptionInfo.FieldDescription = ""
            Else
                objSubTitleOptionInfo.FieldDescription = cboSubTitleOptions.SelectedItem.ToString
            End If
            objSubTitleOptionInfo.FieldDataFormat = "SimpleWindowsControl"
            objSubTitleOptionInfo.FieldFlag = True
            aUICollection.Add(objSubTitleOptionInfo)

            objXOptionInfo = New clsValidValueList()
            objXOptionInfo.FieldTableName = "ChartWindow"
            objXOptionInfo.FieldName = "cboXAxisOptions"
            objXOptionInfo.FieldValidValue = CType(cboXAxisOptions.SelectedIndex.ToString, String)
            If cboXAxisOptions.SelectedIndex = -1 Then
                objXOptionInfo.FieldDescription = ""
            Else
                objXOptionInfo.FieldDescription = cboXAxisOptions.SelectedItem.ToString
            End If
            objXOptionInfo.FieldDataFormat = "SimpleWindowsControl"
            objXOptionInfo.FieldFlag = True
            aUICollection.Add(objXOptionInfo)

            objYOptionInfo = New clsValidValueList()
            objYOptionInfo.FieldTableName = "ChartWindow"
            objYOptionInfo.FieldName = "cboYAxisOptions"
            objYOptionInfo.FieldValidValue = CType(cboYAxisOptions.SelectedIndex.ToString, String)
            If cboYAxisOptions.SelectedIndex = -1 Then
                objYOptionInfo.FieldDescription = ""
            Else
                objYOptionInfo.FieldDescription = cboYAxisOptions.SelectedItem.ToString
            End If
            objYOptionInfo.FieldDataFormat = "SimpleWindowsControl"
            objYOptionInfo.FieldFlag = True
            aUICollection.Add(objYOptionInfo)

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Reads a template file into aUICollection, one record per row of the FieldsValidValueList
    ''' table. A missing or empty path, a missing file, a file without that table, or a table with
    ''' no rows each show a message and return False before aUICollection is cleared, so the last
    ''' loaded or collected values survive. A row that cannot be converted raises an error that is
    ''' reported and returns False, after earlier rows were already added.
    ''' </summary>
    Public Function ReadSavedUITemplate_Chart(ByVal strGivenTemplatePath As String) As Boolean
        Dim objDS As DataSet
        Dim objDR As DataRow
        Dim objDT As DataTable
        Dim i As Integer
        Dim objXmlTxtReader As System.Xml.XmlTextReader = Nothing
        Dim objValidValueList As clsValidValueList

        Try

            If strGivenTemplatePath Is Nothing Or Len(strGivenTemplatePath) = 0 Then
                MessageBox.Show("Invalid Query UI Template path: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If IO.File.Exists(strGivenTemplatePath) = False Then
                MessageBox.Show("Invalid Query UI Template path: " & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            objDS = New DataSet()

            objDT = New DataTable()

            objXmlTxtReader = New System.Xml.XmlTextReader(strGivenTemplatePath)
            ' Clearing XmlResolver stops the reader from fetching external resources, such as a
            ' referenced DTD, while the file is parsed.
            objXmlTxtReader.XmlResolver = Nothing

            objDS.Clear()

            objDS.ReadXml(objXmlTxtReader)

            ' Only the FieldsValidValueList table is used; any other tables in the file are
            ' ignored.
            objDT = objDS.Tables("FieldsValidValueList")

            ' The reader is closed as soon as the data is in the DataSet. The Finally block closes
            ' it when ReadXml throws before this line.
            objXmlTxtReader.Close()

            If objDT Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If objDT.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." & vbNewLine & strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Cleared only now, after the file has passed every format check.
            aUICollection.Clear()

            For i = 0 To objDT.Rows.Count - 1
                objValidValueList = New clsValidValueList()

                objDR = objDT.Rows(i)

                objValidValueList.FieldTableName = objDR("FieldTableName").ToString
                objValidValueList.FieldName = objDR("FieldName").ToString
                objValidValueList.FieldDataFormat = objDR("FieldDataFormat").ToString
                objValidValueList.FieldValidValue = objDR("FieldValidValue").ToString
                ' FieldDescription and FieldFlag are cast directly rather than through ToString,
                ' so an empty cell in either raises an error instead of becoming an empty string.
                objValidValueList.FieldDescription = CType(objDR("FieldDescription"), String)
                objValidValueList.FieldFlag = CType(objDR("FieldFlag"), Boolean)

                aUICollection.Add(objValidValueList)
            Next

            objDT.Dispose()

            objDS.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            If objXmlTxtReader IsNot Nothing Then objXmlTxtReader.Close()
        End Try
    End Function

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ClearAllTemplate_Chart()
    End Sub

    ''' <summary>
    ''' Reset restores the fixed default texts. Clear only resets the option combos and the legend.
    ''' </summary>
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReset.Click
        SetUITemplateToFixed_Chart()
    End Sub

    ''' <summary>
    ''' Puts all four option combos at index 1 and returns the legend to its fixed text and
    ''' position, without writing the title or axis boxes directly. Switching a combo to index 1
    ''' fires its change handler, which parks the box's text in Tag and blanks the box. A combo
    ''' already at 1 raises no change event, so its box is left as it is.
    ''' </summary>
    Private Sub ClearAllTemplate_Chart()


        cboMainTitleOptions.SelectedIndex = 1 'set to "System Assigned"
        cboSubTitleOptions.SelectedIndex = 1 'set to "System Assigned"
        cboXAxisOptions.SelectedIndex = 1
        cboYAxisOptions.SelectedIndex = 1

        txtLegendSubTitle.Text = " Legend "
        txtLegendSubTitle.Tag = " Legend "
        cboLengendLocation.SelectedIndex = 3


    End Sub

    ''' <summary>
    ''' Writes fixed default text into the four title and axis boxes and the legend, keeping Tag
    ''' equal to Text, and sets the option combos. Each text and Tag is written before its combo's
    ''' index, so a handler fired by the change works with the new text. After the last two lines
    ''' the title combos end at 0 and the axis combos at 1. Moving to 1 fires the axis handlers,
    ''' which park the axis texts in Tag and blank the boxes.
    ''' </summary>
    Private Sub SetUITemplateToFixed_Chart()

        txtMainTitle.Text = " Parameter trending "
        txtMainTitle.Tag = " Parameter trending "
        cboMainTitleOptions.SelectedIndex = 0

        txtSubTitle.Text = " Location "
        txtSubTitle.Tag = " Location "
        cboSubTitleOptions.SelectedIndex = 0

        txtXAxis.Text = " SampleDate "
        txtXAxis.Tag = " SampleDate "
        cboXAxisOptions.SelectedIndex = 0

        txtYAxis.Text = " Value "
        txtYAxis.Tag = " Value "
        cboYAxisOptions.SelectedIndex = 0

        txtLegendSubTitle.Text = " Legend "
        txtLegendSubTitle.Tag = " Legend "
        cboLengendLocation.SelectedIndex = 3


        cboXAxisOptions.SelectedIndex = 1
        cboYAxisOptions.SelectedIndex = 1

    End Sub

    ''' <summary>
    ''' Pushes aUICollection back into the controls. First, every record not tagged ChartWindow /
    ''' SimpleWindowsControl is flagged off. Then one pass per control takes the first still-flagged
    ''' record with that control's name, ignoring case, clears its flag and applies it. Because
    ''' flags are consumed, a duplicate name is applied only once, and a second call without
    ''' rereading or recollecting changes nothing. An empty collection returns False at once.
    ''' </summary>
    Public Function AppllySavedUITemplate_Chart() As Boolean
        Dim i As Integer

        Try
            Me.Cursor = Cursors.WaitCursor

            If aUICollection.Count = 0 Then Return False

            For i = 0 To aUICollection.Count - 1
                If Not (aUICollection(i).FieldTableName.ToString.ToUpper = "ChartWindow".ToUpper And aUICollection(i).FieldDataFormat.ToString.ToUpper = "SimpleWindowsControl".ToUpper) Then
                    aUICollection(i).FieldFlag = False
                End If
            Next

            For i = 0 To aUICollection.Count - 1
                ' Text and Tag are both written, so when the matching option combo is set later
                ' its handler either restores this value (any index but 1) or parks it (index 1).
                ' This is why the text boxes are applied before the combos.
                If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "txtMainTitle".ToUpper Then
                    aUICollection(i).FieldFlag = False
                    txtMainTitle.Text = aUICollection(i).FieldValidValue
                    txtMainTitle.Tag = aUICollection(i).FieldValidValue
                    Exit For
                End If
            Next

            For i = 0 To aUICollection.Count - 1
                If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "txtSubTitle".ToUpper Then
                    aUICollection(i).FieldFlag = False
                    txtSubTitle.Text = aUICollection(i).FieldValidValue
                    txtSubTitle.Tag = aUICollection(i).FieldValidValue
                    Exit For
                End If
            Next

            For i = 0 To aUICollection.Count - 1
                If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "txtXAxis".ToUpper Then
                    aUICollection(i).FieldFlag = False
                    txtXAxis.Text = aUICollection(i).FieldValidValue
                    txtXAxis.Tag = aUICollection(i).FieldValidValue
                    Exit For
                End If
            Next

            For i = 0 To aUICollection.Count - 1
                If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "txtYAxis".ToUpper Then
                    aUICollection(i).FieldFlag = False
                    txtYAxis.Text = aUICollection(i).FieldValidValue
                    txtYAxis.Tag = aUICollection(i).FieldValidValue
                    Exit For
                End If
            Next

            For i = 0 To aUICollection.Count - 1
                If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "txtLegendSubTitle".ToUpper Then
                    ' Only Text is set for the legend box. No handler in this form reads its Tag.
                    aUICollection(i).FieldFlag = False
                    txtLegendSubTitle.Text = aUICollection(i).FieldValidValue
                    Exit For
                End If
            Next


            ' Each combo is applied in its own Try, so a bad value marks only that combo with the
            ' error provider and the rest still load. Traces with four items: "2" passes 2 <= 3
            ' and selects item 2; "5" fails the check and marks the combo; "abc" makes CInt throw
            ' and the catch marks it; "-2" passes the check, but the SelectedIndex assignment
            ' throws and is caught the same way.
            Try
                For i = 0 To aUICollection.Count - 1
                    If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "cboLengendLocation".ToUpper Then
                        ErrorProvider_Chart.SetError(cboLengendLocation, "")
                        aUICollection(i).FieldFlag = False

                        ' The string value is converted implicitly when assigned to SelectedIndex.
                        ' A saved "-1" passes the check and clears the selection.
                        If CInt(aUICollection(i).FieldValidValue) <= cboLengendLocation.Items.Count - 1 Then
                            cboLengendLocation.SelectedIndex = aUICollection(i).FieldValidValue

                            ' Exit Try leaves only this inner block. With no selection the
                            ' description check is skipped, and the next combo is still processed.
                            If cboLengendLocation.SelectedIndex = -1 Then Exit Try
                            ' When the item now at the saved index has text different from the
                            ' saved description, ignoring case, the combo keeps that index but is
                            ' marked.
                            If cboLengendLocation.SelectedItem.ToString.ToUpper <> aUICollection(i).FieldDescription.ToString.ToUpper Then
                                ErrorProvider_Chart.SetError(cboLengendLocation, "May have errors here.")
                            End If
                        Else
                            ErrorProvider_Chart.SetError(cboLengendLocation, "May have errors here.")
                        End If

                        Exit For
                    End If
                Next


            Catch ex As Exception
                ErrorProvider_Chart.SetError(cboLengendLocation, "May have errors here.")
            End Try


            ' Same pattern as the legend block. Selecting the saved index here also fires
            ' cboMainTitleOptions_SelectedIndexChanged, which enables the box and restores the
            ' text just set from Tag, or parks and blanks it when the index is 1.
            Try
                For i = 0 To aUICollection.Count - 1
                    If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "cboMainTitleOptions".ToUpper Then
                        ErrorProvider_Chart.SetError(cboMainTitleOptions, "")
                        aUICollection(i).FieldFlag = False

                        If CInt(aUICollection(i).FieldValidValue) <= cboMainTitleOptions.Items.Count - 1 Then
                            cboMainTitleOptions.SelectedIndex = aUICollection(i).FieldValidValue

                            If cboMainTitleOptions.SelectedIndex = -1 Then Exit Try
                            If cboMainTitleOptions.SelectedItem.ToString.ToUpper <> aUICollection(i).FieldDescription.ToString.ToUpper Then
                                ErrorProvider_Chart.SetError(cboMainTitleOptions, "May have errors here.")
                            End If
                        Else
                            ErrorProvider_Chart.SetError(cboMainTitleOptions, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next


            Catch ex As Exception
                ErrorProvider_Chart.SetError(cboMainTitleOptions, "May have errors here.")
            End Try


            Try
                For i = 0 To aUICollection.Count - 1
                    If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "cboSubTitleOptions".ToUpper Then
                        ErrorProvider_Chart.SetError(cboSubTitleOptions, "")
                        aUICollection(i).FieldFlag = False

                        If CInt(aUICollection(i).FieldValidValue) <= cboSubTitleOptions.Items.Count - 1 Then
                            cboSubTitleOptions.SelectedIndex = aUICollection(i).FieldValidValue

                            If cboSubTitleOptions.SelectedIndex = -1 Then Exit Try
                            If cboSubTitleOptions.SelectedItem.ToString.ToUpper <> aUICollection(i).FieldDescription.ToString.ToUpper Then
                                ErrorProvider_Chart.SetError(cboSubTitleOptions, "May have errors here.")
                            End If
                        Else
                            ErrorProvider_Chart.SetError(cboSubTitleOptions, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next


            Catch ex As Exception
                ErrorProvider_Chart.SetError(cboSubTitleOptions, "May have errors here.")
            End Try


            Try
                For i = 0 To aUICollection.Count - 1
                    If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "cboXAxisOptions".ToUpper Then
                        ErrorProvider_Chart.SetError(cboXAxisOptions, "")
                        aUICollection(i).FieldFlag = False

                        If CInt(aUICollection(i).FieldValidValue) <= cboXAxisOptions.Items.Count - 1 Then
                            cboXAxisOptions.SelectedIndex = aUICollection(i).FieldValidValue

                            If cboXAxisOptions.SelectedIndex = -1 Then Exit Try
                            If cboXAxisOptions.SelectedItem.ToString.ToUpper <> aUICollection(i).FieldDescription.ToString.ToUpper Then
                                ErrorProvider_Chart.SetError(cboXAxisOptions, "May have errors here.")
                            End If
                        Else
                            ErrorProvider_Chart.SetError(cboXAxisOptions, "May have errors here.")
                        End If
                        Exit For
                    End If
                Next


            Catch ex As Exception
                ErrorProvider_Chart.SetError(cboXAxisOptions, "May have errors here.")
            End Try


            Try
                For i = 0 To aUICollection.Count - 1
                    If aUICollection(i).FieldFlag = True AndAlso aUICollection(i).FieldName.ToString.ToUpper = "cboYAxisOptions".ToUpper Then
                        ErrorProvider_Chart.SetError(cboYAxisOptions, "")
                        aUICollection(i).FieldFlag = False

                        If CInt(aUICollection(i).FieldValidValue) <= cboYAxisOptions.Items.Count - 1 Then
                            cboYAxisOptions.SelectedIndex = aUICollection(i).FieldValidValue

                            If cboYAxisOptions.SelectedIndex = -1 Then Exit Try
                            If cboYAxisOptions.SelectedItem.ToString.ToUpper <> aUICollection(i).FieldDescription.ToString.ToUpper Then
                                ErrorProvider_Chart.SetError(cboYAxisOptions, "May have errors here.")
                            End If
                        Else
                            ErrorProvider_Chart.SetError(cboYAxisOptions, "May have errors here.")
                        End If

                        Exit For
                    End If
                Next
            Catch ex As Exception
                ErrorProvider_Chart.SetError(cboYAxisOptions, "May have errors here.")
            End Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally restores the cursor on every exit, including the early Return for an empty
            ' collection.
            Me.Cursor = Cursors.Default
        End Try

    End Function

    ''' <summary>
    ''' Reads the template list from the ChartUITemplateList table of the meta file into
    ''' aUIMetaCollection. The same path, existence, table and row checks as
    ''' ReadSavedUITemplate_Chart return False before the collection is cleared. Rows with an empty
    ''' UIType or UITemplatePath are skipped, and entries whose UITemplateAvailable is False after
    ''' SelfCheckAvailable are dropped. Positions in the collection can therefore differ from row
    ''' positions, and True is returned even when every row is dropped.
    ''' </summary>
    Public Function ReadMetaUI_Chart(ByVal strGivenMetaTemplatePath As String) As Boolean
        Dim objDS As DataSet
        Dim objDR As DataRow
        Dim objDT As DataTable
        Dim i As Integer
        Dim objXmlTxtReader As System.Xml.XmlTextReader = Nothing
        Dim objMetaUITemplate As clsMetaChartUITemplate

        Try

            If strGivenMetaTemplatePath Is Nothing Or Len(strGivenMetaTemplatePath) = 0 Then
                MessageBox.Show("Invalid Chart UI Meta Template path: " & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            If IO.File.Exists(strGivenMetaTemplatePath) = False Then
                MessageBox.Show("Invalid Chart UI Meta Template path: " & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            objDS = New DataSet()

            objDT = New DataTable()

            objXmlTxtReader = New System.Xml.XmlTextReader(strGivenMetaTemplatePath)
            objXmlTxtReader.XmlResolver = Nothing

            objDS.Clear()

            objDS.ReadXml(objXmlTxtReader)

            objDT = objDS.Tables("ChartUITemplateList")

            objXmlTxtReader.Close()

            If objDT Is Nothing Then
                MessageBox.Show("Format error." & vbNewLine & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If objDT.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." & vbNewLine & strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            aUIMetaCollection.Clear()

            For i = 0 To objDT.Rows.Count - 1
                objMetaUITemplate = New clsMetaChartUITemplate()

                objDR = objDT.Rows(i)

                objMetaUITemplate.UIType = objDR("UIType").ToString
                objMetaUITemplate.UIName = objDR("UIName").ToString
                objMetaUITemplate.UITemplatePath = objDR("UITemplatePath").ToString

                ' Skipped rows never reach the casts below, so empty Boolean cells in those rows
                ' cause no error.
                If Len(objMetaUITemplate.UIType) = 0 Or Len(objMetaUITemplate.UITemplatePath) = 0 Then Continue For

                ' Availability is decided before the remaining columns are read. Entries found
                ' unavailable never reach the list.
                objMetaUITemplate.SelfCheckAvailable()

                If objMetaUITemplate.UITemplateAvailable = True Then
                    objMetaUITemplate.UIQueryTemplateName = objDR("UIQueryTemplateName").ToString
                    objMetaUITemplate.UIQueryTemplatePath = objDR("UIQueryTemplatePath").ToString
                    objMetaUITemplate.UsingQueryTemplate = CType(objDR("UsingQueryTemplate"), Boolean)
                    objMetaUITemplate.UITemplateAsDefault = CType(objDR("UITemplateAsDefault"), Boolean)
                    objMetaUITemplate.UISystemFlag = CType(objDR("UISystemFlag"), Boolean)

                    aUIMetaCollection.Add(objMetaUITemplate)
                End If
            Next

            objDT.Dispose()

            objDS.Dispose()

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        Finally
            If objXmlTxtReader IsNot Nothing Then objXmlTxtReader.Close()
        End Try
    End Function


    ''' <summary>
    ''' The context-menu entries reuse the same open and save routines as the buttons.
    ''' </summary>
    Private Sub cmnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpen.Click
        OpenChartTemplate()
    End Sub

    Private Sub cmnuSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSaveAs.Click
        SaveChartTemplateAs()
    End Sub

    Private Sub cmnuRemoveFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList.Click
        'remove from the array list which stores the available templates

        If cboChartTemplate.Items.Count = 0 Or cboChartTemplate.SelectedIndex = -1 Then Exit Sub

        ' When the selected entry is the only one, it is not removed. Instead
        ' MakeCopyFromLatestTemplate_MetaChartUI is called on the meta path, the selection is
        ' cleared, and the option combos and legend are reset.
        If cboChartTemplate.Items.Count = 1 And cboChartTemplate.SelectedIndex = 0 Then
            MakeCopyFromLatestTemplate_MetaChartUI(MyProject.MetaUIChartTemplate)
            cboChartTemplate.SelectedIndex = -1
            ClearAllTemplate_Chart()
            Exit Sub
        End If

        Try
            Dim i As Integer
            Dim objMetaUICollection As ArrayList
            Dim objMetaUITemplate As clsMetaChartUITemplate

            ' The entry is removed from the combo first. The meta file is then rewritten from the
            ' remaining items in combo order, so the file lists exactly the entries left in the
            ' combo.
            cboChartTemplate.Items.RemoveAt(cboChartTemplate.SelectedIndex)
            ' If this changes the selection, the change handler takes its early exit and only
            ' blanks the tooltip.
            cboChartTemplate.SelectedIndex = -1

            objMetaUICollection = New ArrayList()
            objMetaUICollection.Clear()

            For i = 0 To cboChartTemplate.Items.Count - 1

                objMetaUITemplate = cboChartTemplate.Items(i)
                objMetaUICollection.Add(objMetaUITemplate)
            Next

            ' The template file itself stays on disk; only its entry leaves the list.
            SaveMetaChartUICollection(objMetaUICollection, False, MyProject.MetaUIChartTemplate)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Like removing from the list, but also deletes the template file. The path is read before
    ''' RemoveAt because the selected item is gone afterwards. A file that no longer exists is not
    ''' deleted, and the list is still rewritten.
    ''' </summary>
    Private Sub cmnuRemoveFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFile.Click
        If cboChartTemplate.Items.Count = 0 Or cboChartTemplate.SelectedIndex = -1 Then Exit Sub

        ' As in cmnuRemoveFromList_Click, a sole selected entry stays in the list and no file is
        ' deleted.
        If cboChartTemplate.Items.Count = 1 And cboChartTemplate.SelectedIndex = 0 Then
            MakeCopyFromLatestTemplate_MetaChartUI(MyProject.MetaUIChartTemplate)
            cboChartTemplate.SelectedIndex = -1
            ClearAllTemplate_Chart()
            Exit Sub
        End If

        Try
            Dim strMetaChartUITemplatePath As String
            Dim i As Integer
            Dim objMetaUITemplate As clsMetaChartUITemplate
            Dim objMetaUICollection As ArrayList

            strMetaChartUITemplatePath = cboChartTemplate.Items(cboChartTemplate.SelectedIndex).UITemplatePath

            cboChartTemplate.Items.RemoveAt(cboChartTemplate.SelectedIndex)
            cboChartTemplate.SelectedIndex = -1

            If IO.File.Exists(strMetaChartUITemplatePath) Then
                IO.File.Delete(strMetaChartUITemplatePath)
            End If

            objMetaUICollection = New ArrayList()
            objMetaUICollection.Clear()

            For i = 0 To cboChartTemplate.Items.Count - 1
                objMetaUITemplate = cboChartTemplate.Items(i)
                objMetaUICollection.Add(objMetaUITemplate)
            Next

            SaveMetaChartUICollection(objMetaUICollection, False, MyProject.MetaUIChartTemplate)
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears UITemplateAsDefault on every entry, sets it on the selected one, and rewrites the
    ''' meta file. The collection is built in combo order, so the selected index addresses the same
    ''' entry in both. Selecting the third of three entries writes False, False, True, and
    ''' LoadupChartUITemplate will then preselect that entry.
    ''' </summary>
    Private Sub cmnuSetAsDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuSetAsDefault.Click
        If cboChartTemplate.Items.Count = 0 Or cboChartTemplate.SelectedIndex = -1 Then Exit Sub

        Try

            Dim i As Integer
            Dim objMetaUICollection As ArrayList
            Dim objMetaUITemplate As clsMetaChartUITemplate

            objMetaUICollection = New ArrayList()
            objMetaUICollection.Clear()

            For i = 0 To cboChartTemplate.Items.Count - 1
                objMetaUITemplate = cboChartTemplate.Items(i)
                objMetaUITemplate.UITemplateAsDefault = False

                objMetaUICollection.Add(objMetaUITemplate)
            Next

            objMetaUICollection(cboChartTemplate.SelectedIndex).UITemplateAsDefault = True

            SaveMetaChartUICollection(objMetaUICollection, False, MyProject.MetaUIChartTemplate)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click
        Try

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Index 1 disables the title box and parks its text in Tag; any other index re-enables the box
    ''' and restores its text from Tag. Trace: with text Sales, picking 1 gives Tag Sales and empty
    ''' text, then picking 0 brings Sales back. Moving between two indices other than 1 copies Tag
    ''' back over whatever was typed.
    ''' </summary>
    Private Sub cboMainTitleOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMainTitleOptions.SelectedIndexChanged
        If cboMainTitleOptions.SelectedIndex = 1 Then
            txtMainTitle.Tag = CType(txtMainTitle.Text, String)
            txtMainTitle.Text = ""
            txtMainTitle.Enabled = False
        Else
            txtMainTitle.Enabled = True
            txtMainTitle.Text = txtMainTitle.Tag.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same park-and-restore rule as the main-title handler, applied to the subtitle box.
    ''' </summary>
    Private Sub cboSubTitleOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSubTitleOptions.SelectedIndexChanged
        If cboSubTitleOptions.SelectedIndex = 1 Then
            txtSubTitle.Tag = CType(txtSubTitle.Text, String)
            txtSubTitle.Text = ""
            txtSubTitle.Enabled = False
        Else
            txtSubTitle.Enabled = True
            txtSubTitle.Text = txtSubTitle.Tag.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same park-and-restore rule as the main-title handler, applied to the X-axis box.
    ''' </summary>
    Private Sub cboXAxisOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboXAxisOptions.SelectedIndexChanged
        If cboXAxisOptions.SelectedIndex = 1 Then
            txtXAxis.Tag = CType(txtXAxis.Text, String)
            txtXAxis.Text = ""
            txtXAxis.Enabled = False
        Else
            txtXAxis.Enabled = True
            txtXAxis.Text = txtXAxis.Tag.ToString
        End If
    End Sub

    ''' <summary>
    ''' Same park-and-restore rule as the main-title handler, applied to the Y-axis box.
    ''' </summary>
    Private Sub cboYAxisOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboYAxisOptions.SelectedIndexChanged
        If cboYAxisOptions.SelectedIndex = 1 Then
            txtYAxis.Tag = CType(txtYAxis.Text, String)
            txtYAxis.Text = ""
            txtYAxis.Enabled = False
        Else
            txtYAxis.Enabled = True
            txtYAxis.Text = txtYAxis.Tag.ToString
        End If
    End Sub

End Class
End Namespace
