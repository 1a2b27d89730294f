Option Strict Off
Option Explicit On
Namespace EPIPHINY
Public Class frmProjectNewStep2
    ''' <summary>
    ''' Get/Set the information of the project to be manuplated
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TemporaryProject() As clsEpiphinyProject
        Get
            ' Must be set by the caller before the form is shown, because Load reads it at once.
            Return m_objProject
        End Get
        Set(ByVal Value As clsEpiphinyProject)
            m_objProject = Value
        End Set
    End Property
    ''' <summary>
    ''' Get/Set the indicator whether to close the parent for such type of dialog box.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CloseParent() As Boolean
        Get
            ' Set True by Cancel and by a completed Finish. Set False on Load and by Back.
            Return m_blnCloseParent
        End Get
        Set(ByVal value As Boolean)
            m_blnCloseParent = value
        End Set
    End Property

    ''' <summary>
    ''' Get/Set indicator telling whether the application has finished step 2 of the project creating process.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CreateNewProjectDone() As Boolean
        Get
            ' True only after Finish has placed all files and written the configuration. Every
            ' other exit path sets or leaves it False.
            Return m_blnComplete
        End Get
        Set(ByVal value As Boolean)
            m_blnComplete = value
        End Set
    End Property

    ''' <summary>
    ''' Since we hve the step 1 form as parent of form step 2, when the form is being closed,
    ''' ask the user if to quit process.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmProjectNewStep2_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Dim responce As Windows.Forms.DialogResult
        ' Only Cancel reaches the prompt, since Back and Load leave CloseParent False and Finish
        ' sets CreateNewProjectDone True. Answering No keeps the form open, but CloseParent stays
        ' True.
        If Not CreateNewProjectDone And CloseParent Then
            responce = MessageBox.Show("Do you want to quit?", _
                                       "Create new project", _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If responce = Windows.Forms.DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub frmProjectNewStep2_Load(ByVal sender As Object, _
                                        ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dtCurrentDateTime As Date
        Try
            'Init
            CloseParent = False

            ' TemporaryProject must be assigned before the form loads. If it is Nothing, this line
            ' throws and the Catch shows the error, so the labels keep their designer text.
            lblSummary.Text = "Project: " & TemporaryProject.ProjectName

            dtCurrentDateTime = Now
            With TemporaryProject
                ' The creator and creation time are stamped before the copy below, so the user
                ' copy carries them too.
                .ProjectCreatedBy = g_objEpiphinyConfig.DefaultUserName
                .ProjectCreatedOn = dtCurrentDateTime
            End With
            'Copy everything from the Project into the user copy. The user copy can be modified
            'by users during the new project building process.
            objUserProject.CopyEverythingFromProject(TemporaryProject)

            'show the project template path
            rtfBasicFacts.Text = TemporaryProject.ProjectTemplatePath

            ' Right after the copy, every path in objUserProject equals the one in
            ' TemporaryProject. The "<>" tests in btnNext_Click stay false, and the default
            ' templates are used, until the user picks a file.
            ShowProjectProperties(objUserProject)
        Catch ex As Exception
            ' Err reflects the caught exception here, so the number and description are those of
            ' ex.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Put the properties of the project into the UI
    ''' </summary>
    ''' <param name="objGivenEpiProject"></param>
    ''' <remarks></remarks>
    Private Sub ShowProjectProperties(ByVal objGivenEpiProject As clsEpiphinyProject)
        'Read all sub object
        'Dataset
        lblDataset.Text = objGivenEpiProject.MetaDatasetTemplate
        ' The database path is shown on the Dataset tab next to the dataset template, because both
        ' are chosen there.
        lblSelectDB.Text = objGivenEpiProject.ProjectCurrentSelectedDB
        'Parameter
        lblParameter.Text = objGivenEpiProject.MetaParameterTemplate
        'Location
        lblLocation.Text = objGivenEpiProject.MetaLocationTemplate
        'SampleDate
        lblDate.Text = objGivenEpiProject.MetaSampleDateTemplate
        'Limits
        lblLimits.Text = objGivenEpiProject.MetaLimitsTemplate
        'UIQuery
        lblUIQuery.Text = objGivenEpiProject.MetaUIQueryTemplate
        'UIChart
        lblUIChart.Text = objGivenEpiProject.MetaUIChartTemplate
        'UIReport
        lblUIReport.Text = objGivenEpiProject.MetaUIReportTemplate
        'UIModule
        lblUIModule.Text = objGivenEpiProject.MetaUIModuleTemplate
    End Sub


    ''' <summary>
    ''' Button "Cancel" was clicked which means close the sequence of newing project
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnCancel.Click
        Try
            'Set indicator true to close the parent
            CloseParent = True
            ' Cancel sets CloseParent True, so the Closing handler asks for confirmation before
            ' the wizard is left.
            CreateNewProjectDone = False
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Go back to last step of project creating sequence
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnBack.Click
        'Set indicator false to keep the parent open
        CloseParent = False
        ' With CloseParent False the Closing handler skips the prompt, and the caller can show
        ' step 1 again.
        CreateNewProjectDone = False
        Me.Close()
    End Sub
    ''' <summary>
    ''' Button "Next" was clicked, duing this event handling, all aspects will be created.
    ''' 1. structure of file system
    ''' 2. Target database, by default a demo database can be used by user
    ''' 3. The XML files will be created in the project's metadata directory, at this point their format's structure
    ''' will be guaranteed to be workable for the program. 
    ''' 4. update config template file
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles btnNext.Click
        Dim strGlobalxml As String
        Dim objMDBDataset As clsDataset

        strGlobalxml = g_strApplPath & "\Templates\EpiphinyProject.xml"

        Try
            'Wait cursor
            Me.Cursor = Cursors.WaitCursor

            'File system creation
            If TemporaryProject.CreatDirectoryStructure() Then
                'copy default templates from GLOBAL_TEMPLATE_PATH to the project template path
                ' Z:\\Template\EPIPHINY_PROJECT.xml    =>    c:\\TEMP\\GIS\\EPIPHINY_PROJECT.xml
                MakeCopyFromLatestTemplate_Project(TemporaryProject.ProjectTemplatePath)
            Else
                ' Exit Sub inside the Try still runs the Finally block, so the cursor is restored
                ' even though nothing else has been created.
                MsgBox("Can't create a project file system.")
                Exit Sub
            End If

            'dataset meta template
            If objUserProject.MetaDatasetTemplate <> TemporaryProject.MetaDatasetTemplate Then
                ' Values differ only when the user picked another file on the Options tab. The
                ' flag holds that pick's copy-or-link answer and stays False (link) if the dialog
                ' was never answered.
                If blnCopyDatasetMeta = True Then
                    'The user opt to create a template based on another
                    IO.File.Copy(objUserProject.MetaDatasetTemplate, TemporaryProject.MetaDatasetTemplate)
                    objUserProject.MetaDatasetTemplate = TemporaryProject.MetaDatasetTemplate
                Else
                    'The user opt to link automatically to another template
                    TemporaryProject.MetaDatasetTemplate = objUserProject.MetaDatasetTemplate
                End If
            Else
                'copy default templates from GLOBAL_TEMPLATE_PATH to the project template directory or datset template path of the new project
                ' Z:\\Template\EPIPHINY_DATASET.xml    =>    c:\\TEMP\\GIS\\EPIPHINY_DATASET.xml
                MakeCopyFromLatestTemplate_DatasetMeta(TemporaryProject.MetaDatasetTemplate)
            End If


            'demo database
            If objUserProject.ProjectCurrentSelectedDB <> TemporaryProject.ProjectCurrentSelectedDB Then
                ' The same copy-or-link rule as the dataset template. IO.File.Copy without
                ' overwrite throws if the target file already exists, and the Catch below then
                ' reports it and stops the remaining steps.
                If blnCopyDatabase = True Then
                    'The user opt to create a template based on another
                    IO.File.Copy(objUserProject.ProjectCurrentSelectedDB, TemporaryProject.ProjectCurrentSelectedDB)
                    objUserProject.ProjectCurrentSelectedDB = TemporaryProject.ProjectCurrentSelectedDB
                Else
                    'The user opt to link automatically to another template
                    TemporaryProject.ProjectCurrentSelectedDB = objUserProject.ProjectCurrentSelectedDB
                End If
            Else
                'copy the default demo database to the database path of the new project
                MakeCopyFromLatestTemplate_DemoMDB(TemporaryProject.ProjectCurrentSelectedDB)
            End If

            'After such default databse is in place, tell clsDataset objects the path of the db and link dataset meta xml file to mda file.
            'Create a dataset instance
            objMDBDataset = New clsDataset(IO.Path.GetFileNameWithoutExtension(TemporaryProject.ProjectCurrentSelectedDB), TemporaryProject.ProjectCurrentSelectedDB)

            'Make sure that dataset table in accdb exists.
            objMDBDataset.SelfCheckAvailable()

            'Set it default
            objMDBDataset.DatasetAsDefault = True
            objMDBDataset.CreatedBy = g_objEpiphinyConfig.DefaultUserName
            objMDBDataset.LastTimeModifiedBy = g_objEpiphinyConfig.DefaultUserName
            ' The dataset meta is written only when the database passes the table format check.
            ' Otherwise the project is still created, but with no dataset entry in the template.
            If CheckEpiphinyTableFormat_Access(TemporaryProject.ProjectCurrentSelectedDB) Then
                InsertAndSaveDatasetMeta(objMDBDataset, TemporaryProject.MetaDatasetTemplate)
            End If

            'parameter group template
            If objUserProject.MetaParameterTemplate <> TemporaryProject.MetaParameterTemplate Then
                If blnCopyParameter = True Then
                    'The user opt to create a template based on another
                    IO.File.Copy(objUserProject.MetaParameterTemplate, TemporaryProject.MetaParameterTemplate)
                    objUserProject.MetaParameterTemplate = TemporaryProject.MetaParameterTemplate
                Else
                    'The user opt to link automatically to another template
                    TemporaryProject.MetaParameterTemplate = objUserProject.MetaParameterTemplate

                End If
            Else

                'copy default templates from GLOBAL_TEMPLATE_PATH to the project template directory or datset template path of the new project
                MakeCopyFromLatestTemplate_ParameterGroupMeta(TemporaryProject.MetaParameterTemplate)
            End If


            'location group template
            If objUserProject.MetaLocationTemplate <> TemporaryProject.MetaLocationTemplate Then
                If blnCopyLocation = True Then
                    'The user opt to create a template based on another
                    IO.File.Copy(objUserProject.MetaLocationTemplate, TemporaryProject.MetaLocationTemplate)
                    objUserProject.MetaLocationTemplate = TemporaryProject.MetaLocationTemplate
                Else
                    'The user opt to link automatically to another template
                    TemporaryProject.MetaLocationTemplate = objUserProject.MetaLocationTemplate

                End If
            Else
                'copy default templates from GLOBAL_TEMPLATE_PATH to the project template directory or datset template path of the new project
                MakeCopyFromLatestTemplate_LocationGroupMeta(TemporaryProject.MetaLocationTemplate)
            End If

            'sample date group template
            If objUserProject.MetaSampleDateTemplate <> TemporaryProject.MetaSampleDateTemplate Then
                If blnCopySampleDate = True Then
                    'The user opt to create a template based on another
                    IO.File.Copy(objUserProject.MetaSampleDateTemplate, TemporaryProject.MetaSampleDateTemplate)
                    objUserProject.MetaSampleDateTemplate = TemporaryProject.MetaSampleDateTemplate
                Else
                    'The user opt to link automatically to another template
                    TemporaryProject.MetaSampleDateTemplate = objUserProject.MetaSampleDateTemplate

                End If
            Else
                'copy default templates from GLOBAL_TEMPLATE_PATH to the project template directory or datset template path of the new project
                MakeCopyFromTemplate_SampleDate(TemporaryProject.MetaSampleDateTemplate)
            End If


            'limits group template
            If objUserProject.MetaLimitsTemplate <> TemporaryProject.MetaLimitsTemplate Then
                If blnCopyLimits = True Then
                    'The user opt to create a template based on another
                    IO.File.Copy(objUserProject.MetaLimitsTemplate, TemporaryProject.MetaLimitsTemplate)
                    objUserProject.MetaLimitsTemplate = TemporaryProject.MetaLimitsTemplate
                Else
                    'The user opt to link automatically to another template
                    TemporaryProject.MetaLimitsTemplate = objUserProject.MetaLimitsTemplate

                End If
            Else
                'copy default templates from GLOBAL_TEMPLATE_PATH to the project template directory or datset template path of the new project
                MakeCopyFromTemplate_LimitsMeta(TemporaryProject.MetaLimitsTemplate)

            End If


            'user interface (query window) template
            If objUserProject.MetaUIQueryTemplate <> TemporaryProject.MetaUIQueryTemplate AndAlso blnCopyUIQuery = True Then
                IO.File.Copy(objUserProject.MetaUIQueryTemplate, TemporaryProject.MetaUIQueryTemplate)
                objUserProject.MetaUIQueryTemplate = TemporaryProject.MetaUIQueryTemplate
            End If

            'user interface (chart window) template
            If objUserProject.MetaUIChartTemplate <> TemporaryProject.MetaUIChartTemplate AndAlso blnCopyUIChart = True Then
                IO.File.Copy(objUserProject.MetaUIChartTemplate, TemporaryProject.MetaUIChartTemplate)
                objUserProject.MetaUIChartTemplate = TemporaryProject.MetaUIChartTemplate
            End If

            'fields selector
            MakeCopyFromTemplate_FieldsSelector(TemporaryProject.MetaUIFieldsSelectorTemplate)

            'valid values list template
            MakeCopyFromLatestTemplate_ValiValueList(TemporaryProject.MetaValidValueListTemplate)

            ' The project is added to the recent list and the configuration is written only after
            ' every template is in place, so an exception above leaves the configuration
            ' untouched.
            g_objEpiphinyConfig.AddNewRecentProject(TemporaryProject.ProjectTemplatePath)
            WriteEpiphinyConfigurationTemplateFile()

            'inform parent to quit
            CloseParent = True
            ' This must be set before Close so the Closing handler does not ask "Do you want to
            ' quit?" after a successful finish.
            CreateNewProjectDone = True

            'Populate the project presentation template(s)
            TemporaryProject.CopyEverythingFromProject(objUserProject)

            ' User choices are copied back into TemporaryProject only after all files are placed
            ' and the configuration is written. The caller reads the result from TemporaryProject.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show("Can't create a project file system." & vbCrLf & _
                            Err.Description, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            'cancel waiting cursor
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Open a file dialog to select another dataset template as the current dataset
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLoadDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadDB.Click
        Dim xmlStreaming As String

        ' OpenFileDialog1 is shared by every picker, so each handler resets title, filter, folder
        ' and file name. FileName is cleared so the previous pick is not pre-filled.
        With OpenFileDialog1

            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open an existing dataset template"
            .Filter = "EPIPHINY Dataset template (*.xml)|*.xml|All Files (*.*)|*.*"

            .FilterIndex = 1
            .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            xmlStreaming = OpenFileDialog1.FileName

            'Simply check! and we are not going to check comprehensively
            If Not ExamMataDataset(xmlStreaming) Then
                MessageBox.Show("The file you selected is not valid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(lblDataset, "Invalid file")
                Exit Sub
            Else
                ErrorProvider1.SetError(lblDataset, "")
            End If
            ' Picking the project's own template skips the dialog, and blnCopyDatasetMeta keeps
            ' its earlier value.
            If xmlStreaming <> TemporaryProject.MetaDatasetTemplate Then
                'If choose to load a dataset from within different dataset group, the new dataset will 
                'overwrite the content in original template. Thus, it is necessary to ask user what to do.
                frmAskCopyTemplate.ShowDialog()
                ' The answer is only stored here. It is acted on when Finish is clicked, so the
                ' user can change picks freely until then.
                blnCopyDatasetMeta = frmAskCopyTemplate.CopyTemplate
            End If
            objUserProject.MetaDatasetTemplate = xmlStreaming
            lblDataset.Text = xmlStreaming
            ''Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        End If
    End Sub

    ''' <summary>
    ''' Open a file dialog to select another database file as the target database which usually in
    ''' Microsoft Access format(*.mdb, *.accdb)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnSelectDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectDB.Click
        Dim strDBFile As String

        With OpenFileDialog1

            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open an existing database"
            .Filter = "EPIPHINY/GEMS Database (*.mdb)|*.mdb|All Files (*.*)|*.*"

            .FilterIndex = 1
            .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            strDBFile = OpenFileDialog1.FileName

            ' The database file is not checked the way the templates are, so any earlier error
            ' mark is simply cleared.
            ErrorProvider1.SetError(lblSelectDB, "")
            ' Choosing the project's own database path skips the copy-or-link question and keeps
            ' the previous flag.
            If strDBFile <> TemporaryProject.ProjectCurrentSelectedDB Then
                'If choose to load a target database from different place, the new database will 
                'overwrite the content in original path. Thus, it is necessary to ask user what to do.
                frmAskCopyTemplate.ShowDialog()
                blnCopyDatabase = frmAskCopyTemplate.CopyTemplate
            End If
            ' The pick is stored even when it equals the project's database. In that case Finish
            ' copies the demo database instead.
            objUserProject.ProjectCurrentSelectedDB = strDBFile
            lblSelectDB.Text = strDBFile
            ''Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        End If

    End Sub

    ''' <summary>
    ''' Open a file dialog to select another parameter template being the parameter to the project
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLoadParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadParameter.Click
        Dim xmlStreaming As String

        With OpenFileDialog1

            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open an existing META Parameter Template"
            .Filter = "EPIPHINY Parameter template (*.xml)|*.xml|All Files (*.*)|*.*"

            .FilterIndex = 1
            .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            xmlStreaming = OpenFileDialog1.FileName
            ' The label shows the picked path before validation. The project value changes only
            ' after the check below passes.
            lblParameter.Text = xmlStreaming

            'Simply check! and we are not going to check comprehensively
            If Not ExamMataParameter(xmlStreaming) Then
                MessageBox.Show("The file you selected is not valid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(lblParameter, "Invalid file")
                Exit Sub
            Else
                ErrorProvider1.SetError(lblParameter, "")
            End If
            objUserProject.MetaParameterTemplate = xmlStreaming
            ' A value assigned just above is compared with the project's default. Only a different
            ' file triggers the copy-or-link question.
            If xmlStreaming <> TemporaryProject.MetaParameterTemplate Then
                'If choose to load a dataset from within different dataset group, the new dataset will 
                'overwrite the content in original template. Thus, it is necessary to ask user what to do.
                frmAskCopyTemplate.ShowDialog()
                blnCopyParameter = frmAskCopyTemplate.CopyTemplate
            End If
            ''Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        End If
    End Sub
    ''' <summary>
    ''' Open a file dialog to select another location template being the location to the project
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLoadLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadLocation.Click
        Dim xmlStreaming As String

        With OpenFileDialog1

            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open an existing META Location Template"
            .Filter = "EPIPHINY Location template (*.xml)|*.xml|All Files (*.*)|*.*"

            .FilterIndex = 1
            .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            xmlStreaming = OpenFileDialog1.FileName
            ' The label shows the picked path before validation. The project value changes only
            ' after the check passes.
            lblLocation.Text = xmlStreaming

            'Simply check! and we are not going to check comprehensively
            If Not ExamMataLocation(xmlStreaming) Then
                MessageBox.Show("The file you selected is not valid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(lblLocation, "Invalid file")
                Exit Sub
            Else
                ErrorProvider1.SetError(lblLocation, "")
            End If
            objUserProject.MetaLocationTemplate = xmlStreaming
            If xmlStreaming <> TemporaryProject.MetaLocationTemplate Then
                'If choose to load a dataset from within different dataset group, the new dataset will 
                'overwrite the content in original template. Thus, it is necessary to ask user what to do.
                frmAskCopyTemplate.ShowDialog()
                blnCopyLocation = frmAskCopyTemplate.CopyTemplate
            End If
            ''Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        End If
    End Sub

    ''' <summary>
    ''' Open a file dialog to select another sample date template being the sample date to the project
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLoadDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadDate.Click
        Dim xmlStreaming As String

        With OpenFileDialog1

            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open an existing META SampleDate Template"
            .Filter = "EPIPHINY SampleDate template (*.xml)|*.xml|All Files (*.*)|*.*"

            .FilterIndex = 1
            .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            xmlStreaming = OpenFileDialog1.FileName
            ' The label is updated before the check. On rejection, objUserProject keeps the
            ' previous sample date template.
            lblDate.Text = xmlStreaming

            'Simply check! and we are not going to check comprehensively
            If Not ExamMataSampleDate(xmlStreaming) Then
                MessageBox.Show("The file you selected is not valid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(lblDate, "Invalid file")
                Exit Sub
            Else
                ErrorProvider1.SetError(lblDate, "")
            End If

            ' Assigning before the comparison keeps objUserProject and the label in step,
            ' whichever answer follows.
            objUserProject.MetaSampleDateTemplate = xmlStreaming
            If xmlStreaming <> TemporaryProject.MetaSampleDateTemplate Then
                'If choose to load a dataset from within different dataset group, the new dataset will 
                'overwrite the content in original template. Thus, it is necessary to ask user what to do.
                frmAskCopyTemplate.ShowDialog()
                blnCopySampleDate = frmAskCopyTemplate.CopyTemplate
            End If
            ''Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        End If
    End Sub

    ''' <summary>
    ''' Open a file dialog to select another limits template being the limits to the project
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLoadLimits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadLimits.Click
        Dim xmlStreaming As String

        With OpenFileDialog1

            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open an existing META Limits Template"
            .Filter = "EPIPHINY Limits template (*.xml)|*.xml|All Files (*.*)|*.*"

            .FilterIndex = 1
            .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            xmlStreaming = OpenFileDialog1.FileName
            ' The label is updated before the check. On rejection, objUserProject keeps the
            ' previous limits template.
            lblLimits.Text = xmlStreaming

            'Simply check! and we are not going to check comprehensively
            If Not ExamMataLimits(xmlStreaming) Then
                MessageBox.Show("The file you selected is not valid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(lblLimits, "Invalid file")
                Exit Sub
            Else
                ErrorProvider1.SetError(lblLimits, "")
            End If

            objUserProject.MetaLimitsTemplate = xmlStreaming
            If xmlStreaming <> TemporaryProject.MetaLimitsTemplate Then
                'If choose to load a dataset from within different dataset group, the new dataset will 
                'overwrite the content in original template. Thus, it is necessary to ask user what to do.
                frmAskCopyTemplate.ShowDialog()
                blnCopyLimits = frmAskCopyTemplate.CopyTemplate
            End If
            ''Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        End If
    End Sub


    ''' <summary>
    ''' Open a file dialog to select an existing user interface template
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLoadUIQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadUIQuery.Click
        Dim xmlStreaming As String

        With OpenFileDialog1

            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open an existing User Interface Template (Query window)"
            .Filter = "EPIPHINY User Interface (Query window) Preferences (*.xml)|*.xml|All Files (*.*)|*.*"

            .FilterIndex = 1
            .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            xmlStreaming = OpenFileDialog1.FileName
            ' The label is updated before the check. On rejection, objUserProject keeps the
            ' previous query template.
            lblUIQuery.Text = xmlStreaming

            'Simply check! and we are not going to check comprehensively
            If Not ExamMataUIQuery(xmlStreaming) Then
                MessageBox.Show("The file you selected is not valid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(lblUIQuery, "Invalid file")
                Exit Sub
            Else
                ErrorProvider1.SetError(lblUIQuery, "")
            End If

            objUserProject.MetaUIQueryTemplate = xmlStreaming
            If xmlStreaming <> TemporaryProject.MetaUIQueryTemplate Then
                'If choose to load a dataset from within different dataset group, the new dataset will 
                'overwrite the content in original template. Thus, it is necessary to ask user what to do.
                frmAskCopyTemplate.ShowDialog()
                blnCopyUIQuery = frmAskCopyTemplate.CopyTemplate
            End If
            ''Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        End If
    End Sub

    ''' <summary>
    ''' Open a file dialog to select an existing user interface template
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnLoadUIChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadUIChart.Click
        Dim xmlStreaming As String

        With OpenFileDialog1

            .InitialDirectory = g_objAiFolder.SelectFolder
            .Title = "Open an existing User Interface Template (Chart window)"
            .Filter = "EPIPHINY User Interface (Chart window) Preferences template (*.xml)|*.xml|All Files (*.*)|*.*"

            .FilterIndex = 1
            .FileName = ""

        End With
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            xmlStreaming = OpenFileDialog1.FileName
            ' The label is updated before the check. On rejection, objUserProject keeps the
            ' previous chart template.
            lblUIChart.Text = xmlStreaming

            'Simply check! and we are not going to check comprehensively
            If Not ExamMataUIChart(xmlStreaming) Then
                MessageBox.Show("The file you selected is not valid.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ErrorProvider1.SetError(lblUIChart, "Invalid file")
                Exit Sub
            Else
                ErrorProvider1.SetError(lblUIChart, "")
            End If

            objUserProject.MetaUIChartTemplate = xmlStreaming
            If xmlStreaming <> TemporaryProject.MetaUIChartTemplate Then
                'If choose to load a dataset from within different dataset group, the new dataset will 
                'overwrite the content in original template. Thus, it is necessary to ask user what to do.
                frmAskCopyTemplate.ShowDialog()
                blnCopyUIChart = frmAskCopyTemplate.CopyTemplate
            End If
            ''Reset current directory
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
        End If
    End Sub

    Private Sub btnLoadUIReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadUIReport.Click
    End Sub

    Private Sub btnLoadUIModule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadUIModule.Click
    End Sub

    ''' <summary>
    ''' Backing field for TemporaryProject. The caller owns this object and reads the finished
    ''' project from it.
    ''' </summary>
    Dim m_objProject As clsEpiphinyProject
    Dim m_blnCloseParent As Boolean
    Dim m_blnComplete As Boolean
    ''' <summary>
    ''' This is the user's working copy, filled from TemporaryProject on Load. Pickers change only
    ''' this copy until Finish.
    ''' </summary>
    Dim objUserProject As New clsEpiphinyProject
    ''' <summary>
    ''' A single dialog instance is reused for every copy-or-link question. CopyTemplate is read
    ''' right after each ShowDialog.
    ''' </summary>
    Dim frmAskCopyTemplate As New frmProjectNewLinkOrCopy
    ''' <summary>
    ''' All copy flags start False, which means link, not copy, unless the user answers otherwise.
    ''' </summary>
    Dim blnCopyDatasetMeta As Boolean
    Dim blnCopyDatabase As Boolean
    Dim blnCopyParameter As Boolean
    Dim blnCopyLocation As Boolean
    Dim blnCopySampleDate As Boolean
    Dim blnCopyLimits As Boolean
    Dim blnCopyUIQuery As Boolean
    Dim blnCopyUIChart As Boolean
    Dim blnCopyUIReport As Boolean
    Dim blnCopyUIModule As Boolean
End Class
End Namespace
