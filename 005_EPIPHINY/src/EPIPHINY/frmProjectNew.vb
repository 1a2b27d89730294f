Namespace EPIPHINY
''' <summary>
''' Step 1 of the new-project wizard. Callers read CreateNewProjectSuccessfully after it closes; it
''' is True only when step 2 reports the project was created.
''' </summary>
Public Class frmProjectNew
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private m_blnClosedSuccessfully As Boolean

    Public Property CreateNewProjectSuccessfully() As Boolean
        Get
            Return m_blnClosedSuccessfully
        End Get
        Set(ByVal Value As Boolean)
            m_blnClosedSuccessfully = Value
        End Set
    End Property

    Private Sub frmProjectNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Reset first so that closing by Cancel, or after an exception caught below, reports
            ' no project created.
            CreateNewProjectSuccessfully = False
            If Len(MyProject.ProjectName) > 0 Then
                Dim answer As DialogResult = MessageBox.Show("Project " & MyProject.ProjectName & " is still open, do you want to close it now?" & vbCrLf & _
                    "Click YES to close and save the current project, Click NO to quit without saving, Click Cancel to withdraw this action.", _
                    "New Project", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                ' Cancel withdraws the whole wizard; Yes and No both leave step 1 open for a new
                ' name.
                If answer = DialogResult.Cancel Then
                    Me.Close()
                    Exit Sub
                ElseIf answer = DialogResult.Yes Then
                    If MyProject.SaveEpiphinyProjectTemplate() Then MessageBox.Show("Project " & MyProject.ProjectName & " is saved.")
                End If
            End If

            Exit Sub
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        'create a temporary project, pass on up new project name 
        'and default root directory 

        Dim tmpProject As New clsEpiphinyProject

        If Len(Me.txtProjectName.Text) = 0 Then
            MessageBox.Show("Please input a valid new project name first", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        tmpProject.ProjectName = Me.txtProjectName.Text

        ' Probe the name by creating and then deleting a folder of that name under the default
        ' working folder; a name that is invalid as a folder name throws here. If that folder
        ' already exists the probe is skipped.
        Dim strTmp As String = g_objEpiphinyConfig.DefaultWorkingOnFolder & "\" & tmpProject.ProjectName
        If Not IO.Directory.Exists(strTmp) Then
            Try
                IO.Directory.CreateDirectory(strTmp)
                IO.Directory.Delete(strTmp)
            Catch ex As Exception
                MessageBox.Show("Please input a valid new project name first" & vbCrLf & Err.Description, _
                    "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If

        Try
            With FolderBrowserDialog_NewProject
                .SelectedPath = g_objAiFolder.SelectFolder
                .Description = "Choose the root directory where you want to create your new project"
            End With
            ' Cancelling the folder browser leaves step 1 open with nothing created.
            If FolderBrowserDialog_NewProject.ShowDialog = DialogResult.OK Then
                'set project name and project root directory 
                tmpProject.DirectoryOfProjectRoot = FolderBrowserDialog_NewProject.SelectedPath

                'and intilized the default directories its project templates
                tmpProject.InitilizeDefaultDirectoryAndTemplateNames()

                ' Only an existing project template file counts as a clash; an existing folder
                ' without one is accepted.
                If IO.File.Exists(tmpProject.ProjectTemplatePath) Then
                    MessageBox.Show("Same name project directory exists", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            'to create a new project here by passing this tmpProject to step 2 - frmNewProjectStep2
            Dim frmStep2 As New frmProjectNewStep2
            'tmpProject is not just an empty project, it has the project name and its root directory
            frmStep2.TemporaryProject = tmpProject
            ' Cleared before step 2 is shown so the flags read afterwards come only from how step
            ' 2 closed.
            frmStep2.CloseParent = False
            frmStep2.CreateNewProjectDone = False
            ' Step 1 stays hidden while modal step 2 runs and is shown again once it returns.
            Me.Visible = False
            frmStep2.ShowDialog()
            Me.Show()

            'get results from step 2 (the form is modal, so this does not run
            'before frmStep2 is closed)
            If frmStep2.CloseParent Then
                'this comes from Cancel or the Last(forth) step has been done.
                'distinguish the reason and also needs to be saved as a file 
                If frmStep2.CreateNewProjectDone Then
                    'Create New Successfully, save a copy of the project in template directory 
                    'for future new project workspace
                    Me.CreateNewProjectSuccessfully = True
                    'this link transfers all the info about the newly created project 
                    'to the global myproject
                    MyProject.CopyEverythingFromProject(frmStep2.TemporaryProject)

                    'save  the template
                    MyProject.SaveEpiphinyProjectTemplate()
                Else
                    'Cancel by click cancel buttons
                    Me.CreateNewProjectSuccessfully = False
                End If
                'return to frmNewProject to close it if the new project
                'is done successfully,  or cancel it, or through exceptions
                Me.Close()
            Else
                'return to frmNewProject and continue to next step 
                Me.Visible = True
            End If
        Catch ex As Exception
            ' Err holds the exception caught here, so its number and text describe this failure.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, _
                MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
End Namespace
