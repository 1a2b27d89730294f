Option Compare Text
Imports EltaTix
Imports System.IO
Partial Public Class frmMain_RR

#Region "Public Variables and Properties"
    ' These variables can be read or reset when somebody is calling this RapidReport DLL application
    Private blnOverAll As Boolean = False
    ''' <summary>
    ''' Read by a host after showing the form. It is False until the registration check passes, and
    ''' it is reset to False on any startup exception.
    ''' </summary>
    Public Property OpenSuccessfully() As Boolean
        Get
            Return blnOverAll
        End Get
        Set(ByVal Value As Boolean)
            blnOverAll = Value
        End Set
    End Property
    Private m_blnOpenedAsDll As Boolean
    ''' <summary>
    ''' Must be set before the form loads. It decides the product name, hides About and Help, and
    ''' makes Run use GivenDBPath and close the form afterwards.
    ''' </summary>
    Public Property OpenedAsDLL() As Boolean
        Get
            Return m_blnOpenedAsDll
        End Get
        Set(ByVal Value As Boolean)
            m_blnOpenedAsDll = Value
        End Set
    End Property
    Private m_blnSkipTheWelcomeWindow As Boolean
    ''' <summary>
    ''' Only honored when OpenedAsDLL is True.
    ''' </summary>
    Public Property SkipTheWelcomeWindow() As Boolean
        Get
            Return m_blnSkipTheWelcomeWindow
        End Get
        Set(ByVal Value As Boolean)
            m_blnSkipTheWelcomeWindow = Value
        End Set
    End Property
    Private strGivenProjectDB As String
    ''' <summary>
    ''' At load it is used only if the file exists. In DLL mode GoNextStepAsDll also requires an
    ''' existing file.
    ''' </summary>
    Public Property GivenDBPath() As String
        Get
            Return strGivenProjectDB
        End Get
        Set(ByVal Value As String)
            strGivenProjectDB = Value
        End Set
    End Property
    Private strGivenTableName As String
    Public Property GivenTableName() As String
        Get
            Return strGivenTableName
        End Get
        Set(ByVal Value As String)
            strGivenTableName = Value
        End Set
    End Property
    Private m_strPreSelectedRATPath As String = ""
    ''' <summary>
    ''' Read only in DLL mode, and only when the host process was started with at least one
    ''' argument.
    ''' </summary>
    Public Property PreSelectedRATPath() As String
        Get
            Return m_strPreSelectedRATPath
        End Get
        Set(ByVal Value As String)
            m_strPreSelectedRATPath = Value
        End Set
    End Property
#End Region
#Region "Fixed Variables in this Form"
    Private Const C_strWorkingPath As String = "C:\GEMSHome"
#End Region
#Region "Private Variables in this Form"
    Private strDefaultPath As String = ""
#End Region

    ''' <summary>
    ''' Runs on every close, including one from a failed load. Exceptions are swallowed so closing
    ''' is never blocked.
    ''' </summary>
    Private Sub frmMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            Call FinalClean()
            GC.Collect()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Display beginning of system tips and tricks
            lblTips.Text = "Tips and Tricks: " & vbNewLine & vbNewLine & _
                "- Only works with Single table, please prepare your data properly before running this report generator. " & vbNewLine & vbNewLine & _
                "- If your Access table won't allow you to add any new fields, please try 'Compact and Repair Database...' provided under 'Tools -> Database Utilities'"

            ' Copied to the global first, so code running later in Load and in the step forms sees
            ' DLL mode.
            g_blnOpenAsDLL = OpenedAsDLL
            If g_blnOpenAsDLL Then
                btnAbout.Visible = False
                btnHelp.Visible = False
                EPI_ProductName = "OBVIRO Report Generator"
            Else
                EPI_ProductName = "RapidReport"
            End If

            ' A path to a missing file is ignored, leaving g_strOriginalDbPath as it was.
            If Len(GivenDBPath) > 0 Then
                If File.Exists(GivenDBPath) Then
                    g_strOriginalDbPath = GivenDBPath
                End If
            End If
            ' Display version infomation and initialize useful info.
            Call SystemInitialize()
            Me.Text = EPI_ProductName

            ' The registration object reads the company and product names set in SystemInitialize,
            ' so that call must come first. On failure the form closes with OpenSuccessfully still
            ' False.
            If g_MySimpleReg.SimpleSystemRegistrationSetupAndCheckout() = False Then
                MessageBox.Show(EPI_ProductName & " has a user error (#HACKER001) and must quit now.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Exit Sub
            End If
            ' Set True only once the registration check has passed. A host can read it after the
            ' form returns to tell whether startup got that far.
            OpenSuccessfully = True
            ' Initilize all public variables
            Call InitilizeAllPublicGlobalVariables()
            ' Autopilot is cleared before the arguments are read, so the button text changes only
            ' if ApplyAutopilot leaves it enabled.
            g_RunAutoPilot.AutoPilotName = ""
            g_RunAutoPilot.AutoPilotPath = ""
            g_RunAutoPilot.Enabled = False
            Dim my_arg As String() = Nothing
            my_arg = System.Environment.GetCommandLineArgs()
            ' GetCommandLineArgs always puts the executable path at index 0, so a length other
            ' than 1 means at least one real argument, and my_arg(1) is the first one. When hosted
            ' as a DLL these are the host process's arguments, which only gate whether
            ' PreSelectedRATPath is read.
            If my_arg.Length <> 1 Then
                ' Once user put an autopilot XML file as the first argument
                ' and program exe file path as the 2nd argument, a recommond would be used
                ' in the future, this recommond would be retrieved from 3rd argument

                Dim strCommandArgument As String
                ' In DLL mode the command-line argument itself is ignored and the host-supplied
                ' template path is used instead.
                If OpenedAsDLL Then
                    strCommandArgument = PreSelectedRATPath
                    ' An empty path is skipped silently. A path that does not exist shows an
                    ' error, but loading continues.
                    If Len(strCommandArgument) <> 0 Then
                        ' sure it is a open as DLL process to help create rxa file by using Access Macro'
                        If System.IO.File.Exists(strCommandArgument) = False Then
                            MessageBox.Show("The RapidReport Autopilot Template file path is invalid. " & vbNewLine & strCommandArgument, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            Call ApplyAutopilot(strCommandArgument)
                            If g_RunAutoPilot.Enabled Then
                                btnAuto.Text = "Turn Autopilot off"
                            End If
                        End If
                    End If
                Else
                    ' Just normal running'

                    strCommandArgument = my_arg(1).ToString
                    If Len(strCommandArgument) <> 0 Then
                        ' This argument should be a right path for RAP file
                        ' sure it is a running process 
                        ' first_argument is the program arg for command line
                        If System.IO.File.Exists(strCommandArgument) = False Then
                            MessageBox.Show("The RapidReport Autopilot Template file path is invalid. " & vbNewLine & strCommandArgument, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            Call ApplyAutopilot(strCommandArgument)
                            If g_RunAutoPilot.Enabled Then
                                btnAuto.Text = "Turn Autopilot off"
                            End If
                        End If
                    End If
                End If
                ' first_argument is the program arg for command line
                ' The first argument will get parsed as the sample file
            End If

            ' With SkipTheWelcomeWindow, the whole wizard runs from inside Load and the form
            ' closes as soon as it returns.
            If OpenedAsDLL Then
                If Me.SkipTheWelcomeWindow Then
                    Call GoNextStepAsDll()
                    Me.Close()
                End If
            End If

        Catch ex As Exception
            ' Any startup exception marks the form as not opened and closes it. Err.Description
            ' reflects the caught exception.
            MessageBox.Show("System failed to start up, please contact tech-support for help." & vbNewLine & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            OpenSuccessfully = False
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Application.ExecutablePath is the path of the process's executable. When hosted, templates
    ''' and help are therefore looked up beside the host's executable. Errors here are shown but not
    ''' rethrown, so Load goes on to the registration check.
    ''' </summary>
    Public Sub SystemInitialize()
        Try
            g_strApplPath = Path.GetDirectoryName(Application.ExecutablePath)

            ' Falls back to "Debugger" when the domain name is empty.
            If Len(Environment.UserDomainName) <> 0 Then
                g_strSystemUserName = Environment.UserDomainName
            Else
                g_strSystemUserName = "Debugger"
            End If

            g_MySimpleReg.CompanyName = "OBVIRO"
            g_MySimpleReg.ProductName = "RapidReport"

            g_MySimpleReg.SecrectRegName = "ERR"
            g_MySimpleReg.SetRegGeneral()

            g_objAiFolder.InitializeAllInfo()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' If the Personal folder cannot be found after a second try, "C:" is used. The working folder
    ''' then becomes "C:\OBVIRO\Temp".
    ''' </summary>
    Public Sub InitilizeAllPublicGlobalVariables()
        Try
            g_strMyDocumentFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
            If Directory.Exists(g_strMyDocumentFolder) = False Then
                ' sure it is invalid path
                g_strMyDocumentFolder = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
                If Directory.Exists(g_strMyDocumentFolder) = False Then
                    ' This maybe notebook user doesn't have full (administrator rights)
                    MsgBox("Environment.SpecialFolder.Personal Folder Error: " & Environment.GetFolderPath(Environment.SpecialFolder.Personal) & vbNewLine & _
                    "Environment.SpecialFolder.MyDocuments Folder Error: " & Environment.GetFolderPath(Environment.SpecialFolder.Personal))
                    g_strMyDocumentFolder = "C:"
                End If
            End If
            ' Initilize the working path
            Dim strWorkingPath As String = g_strMyDocumentFolder & "\OBVIRO\Temp"
            ' CreateDirectory also creates any missing parent folders.
            If IO.Directory.Exists(strWorkingPath) = False Then
                ' Develoer haven't made a temp folder under c:\ path
                ' Lets help system to do it
                IO.Directory.CreateDirectory(strWorkingPath)
            End If
            ' Initilize the work database and relative (Templete) table under temp path
            g_strCurrentWorkingDBPath = strWorkingPath & "\DummyTable.mdb"
            ' Templates are read from the Templates folder under the application path.
            g_strDummyTableTemplatePath = g_strApplPath & "\Templates\DummyTable.xml"
            g_strValidValueTemplatePath = g_strApplPath & "\Templates\ValidValueListTemplate.xml"
            g_strStep1Path = strWorkingPath & "\Step1.xml"
            g_strStep2Path = strWorkingPath & "\Step2.xml"
            g_strStep3Path = strWorkingPath & "\Step3.xml"
            g_strStep0Path = strWorkingPath & "\Step0.xml"
            g_strStep4Path = strWorkingPath & "\Step4.xml"
            ' All nine slots, 0 to 8, are cleared on each start.
            g_strInstantFieldName(0) = ""
            g_strInstantFieldName(1) = ""
            g_strInstantFieldName(2) = ""
            g_strInstantFieldName(3) = ""
            g_strInstantFieldName(4) = ""
            g_strInstantFieldName(5) = ""
            g_strInstantFieldName(6) = ""
            g_strInstantFieldName(7) = ""
            g_strInstantFieldName(8) = ""
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' In DLL mode the form closes after one wizard run, whatever its outcome. Standalone, it stays
    ''' open for another run.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            If OpenedAsDLL Then
                Call GoNextStepAsDll()
                GC.Collect()
                Me.Close()
            Else
                Call GoNextStep()
                GC.Collect()
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Runs the wizard as nested loops, one per step. Each step form is created once and reused, so
    ''' a Back keeps what the user entered. On Back, StartAsNew = False tells the earlier form to
    ''' keep its state. On Next, StartAsNew = True resets every later form. Any UserNextAction other
    ''' than "Next" or "Back" ends the wizard. Option Compare Text makes these comparisons
    ''' case-insensitive.
    ''' </summary>
    Private Sub GoNextStep()

        Try

            With OpenFileDialog1
                .FileName = ""
                ' If the remembered file no longer exists, neither FileName nor InitialDirectory
                ' is set, and the dialog falls back to its own default.
                If Len(g_strOriginalDbPath) > 0 Then
                    If File.Exists(g_strOriginalDbPath) Then
                        .FileName = IO.Path.GetFileName(g_strOriginalDbPath)
                        .InitialDirectory = IO.Path.GetDirectoryName(g_strOriginalDbPath)
                    End If
                Else
                    .InitialDirectory = strDefaultPath
                End If
                .Title = "Open Access database"
                .Filter = "Access dataset (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb|All Files (*.*)|*.*"
                .FilterIndex = 1
            End With

            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then Exit Sub
            Call ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            If File.Exists(OpenFileDialog1.FileName) Then
                g_strOriginalDbPath = OpenFileDialog1.FileName
                g_strDbDirectory = IO.Path.GetDirectoryName(g_strOriginalDbPath)
                g_strDbFileName = IO.Path.GetFileNameWithoutExtension(g_strOriginalDbPath)
            Else
                ' File doesn't exist.
                ' Error with current directory
                MessageBox.Show("The file selected is not valid." & vbNewLine & Err.Description, "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim objfrmSelectFields As New frmOpenTableSelectFields
            Dim objfrmLeftCol As New frmSetupRow_Step1
            Dim objfrmTopRow As New frmSetupColumn_Step2
            Dim objfrmData As New frmSetupData_Step3
            Dim objfrmFormatting As New frmFormatting
            Dim objfrmPreview As frmPreView
            objfrmLeftCol.StartAsNew = True
            objfrmTopRow.StartAsNew = True
            objfrmData.StartAsNew = True
            objfrmFormatting.StartAsNew = True
            objfrmSelectFields.InitialIndex = 0
            ' Reset at the start of each wizard run.
            g_blnOrioginalFileChange = False

NextStep0:
            Do
                objfrmSelectFields.ShowDialog()
                ' The wizard ends here if no table was chosen or the table is missing from the
                ' working database.
                If Len(g_strDbTableNameOriginal) = 0 Then
                    Exit Sub
                ElseIf TableExists(g_strCurrentWorkingDBPath, g_strDbTableNameOriginal) = False Then
                    Exit Sub
                Else
                    If objfrmSelectFields.UserNextAction = "Next" Then
                        objfrmLeftCol.StartAsNew = True
                        objfrmTopRow.StartAsNew = True
                        objfrmData.StartAsNew = True
                        objfrmFormatting.StartAsNew = True
                    Else
                        ' go with next step
                        Exit Sub
                    End If
                End If
NextStep1:
                Do
                    'Step1 Define column(s)
                    objfrmLeftCol.ShowDialog()

                    If objfrmLeftCol.UserNextAction = "Next" Then
                        objfrmTopRow.StartAsNew = True
                        objfrmData.StartAsNew = True
                        objfrmFormatting.StartAsNew = True
                    ElseIf objfrmLeftCol.UserNextAction = "Back" Then
                        GoTo NextStep0
                    ElseIf objfrmLeftCol.UserNextAction = "CloseAll" Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
NextStep2:
                    Do
                        'Step2 Define rows
                        objfrmTopRow.ShowDialog()
                        ' check the length of drop box
                        If objfrmTopRow.UserNextAction = "Next" Then
                            objfrmData.StartAsNew = True
                            objfrmFormatting.StartAsNew = True
                        ElseIf objfrmTopRow.UserNextAction = "Back" Then
                            ' showing the last page (previous page)
                            objfrmLeftCol.StartAsNew = False
                            GoTo NextStep1
                        ElseIf objfrmTopRow.UserNextAction = "CloseAll" Then
                            Exit Sub
                        Else
                            Exit Sub
                        End If
NextStep3:
                        Do
                            'Step3 Define the contents for the crosstab table
                            objfrmData.ShowDialog()
                            If objfrmData.UserNextAction = "Next" Then
                                objfrmFormatting.StartAsNew = True
                            ElseIf objfrmData.UserNextAction = "Back" Then
                                ' showing the last page (previous page)
                                objfrmTopRow.StartAsNew = False
                                GoTo NextStep2
                            ElseIf objfrmData.UserNextAction = "CloseAll" Then
                                Exit Sub
                            Else
                                Exit Sub
                            End If
NextStep4:
                            ' TotalOtherPivot and UsingFirstReturn are copied from step 3 on every
                            ' pass, so changes made after a Back to step 3 reach the formatting
                            ' form.
                            Do
                                'Step4 Define conditional formatting, total and other information
                                objfrmFormatting.TotalOtherPivot = objfrmData.TotalOtherPivot
                                ' ask for other total, I might create a big function here just for ask and set.
                                objfrmFormatting.UsingFirstReturn = objfrmData.UsingFirstReturn
                                objfrmFormatting.ShowDialog()
                                ' An empty Next branch is intended: it falls through to the
                                ' preview below.
                                If objfrmFormatting.UserNextAction = "Next" Then
                                ElseIf objfrmFormatting.UserNextAction = "Back" Then
                                    ' showing the last page (previous page)
                                    objfrmData.StartAsNew = False
                                    GoTo NextStep3
                                ElseIf objfrmFormatting.UserNextAction = "CloseAll" Then
                                    Exit Sub
                                Else
                                    Exit Sub
                                End If

NextStep6:
                                ' The preview form is created fresh on each pass, unlike the step
                                ' forms, so it carries no state from an earlier preview.
                                objfrmPreview = New frmPreView
                                objfrmPreview.TotalOtherPivot = objfrmFormatting.TotalOtherPivot
                                objfrmPreview.ApplyConditionalFormatting = objfrmFormatting.ApplyConditionalFormatting
                                objfrmPreview.ConditionField = objfrmFormatting.ConditionField
                                objfrmPreview.UsingFirstReturn = objfrmFormatting.UsingFirstReturn

                                'Step1.Save as defined()
                                'Step2.Format and create Pivot Info()
                                'Step3.Preview the Pivot Table()
                                ' showing the last page (previous page)
                                objfrmPreview.ShowDialog()
                                ' Back from the preview returns to formatting with its state kept.
                                ' Any other result leaves all loops.
                                If objfrmPreview.UserNextAction = "Back" Then
                                    objfrmPreview.Dispose()
                                    objfrmFormatting.StartAsNew = False
                                Else
                                    objfrmPreview.Dispose()
                                    ' this is the only way to terminated the loop
                                    ' and all loops ("do loop")
                                    Exit Do
                                End If
                            Loop
                            ' this the only way to terminate all above loops
                            ' ("do loop")
                            ' because I use a check flag.
                            Exit Do
                        Loop
                        ' Every inner loop is followed by Exit Do, so when the preview loop ends,
                        ' all enclosing loops end with it. The only way to re-enter an outer loop
                        ' is a GoTo to a step label.
                        Exit Do
                    Loop
                    Exit Do
                Loop
                Exit Do
            Loop
            ' Only a normal finish reaches these calls. The Exit Sub paths above return without
            ' closing the step forms; the preview form is disposed after each pass.
            objfrmSelectFields.Close()
            objfrmLeftCol.Close()
            objfrmTopRow.Close()
            objfrmData.Close()
            objfrmFormatting.Close()

        Catch ex As Exception
            MessageBox.Show("Open file failed." & vbNewLine & Err.Description, "System Error" & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GC.Collect()
        End Try


    End Sub
    ''' <summary>
    ''' Same wizard as GoNextStep, except that the database comes from GivenDBPath with no file
    ''' dialog. The table is preset from GivenTableName before the first step is shown.
    ''' </summary>
    Private Sub GoNextStepAsDll()


        ' Request for pre-setting path
        ' if above procedure can't find the results or there was a error running 
        ' the system has to give a default location for user to look for
        ' default path was the path selected before
        Try
            ' File.Exists is False for a null or empty path, so an unset GivenDBPath shows the
            ' message and ends the wizard.
            If System.IO.File.Exists(GivenDBPath) Then
                g_strOriginalDbPath = GivenDBPath
                g_strDbDirectory = IO.Path.GetDirectoryName(g_strOriginalDbPath)
                g_strDbFileName = IO.Path.GetFileNameWithoutExtension(g_strOriginalDbPath)
            Else
                ' File doesn't exist.
                ' Error with current directory
                MessageBox.Show("The file input is not valid." & vbNewLine & Err.Description, "System Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim objfrmSelectFields As New frmOpenTableSelectFields
            Dim objfrmLeftCol As New frmSetupRow_Step1
            Dim objfrmTopRow As New frmSetupColumn_Step2
            Dim objfrmData As New frmSetupData_Step3
            Dim objfrmFormatting As New frmFormatting
            Dim objfrmPreview As frmPreView
            objfrmLeftCol.StartAsNew = True
            objfrmTopRow.StartAsNew = True
            objfrmData.StartAsNew = True
            objfrmFormatting.StartAsNew = True
            objfrmSelectFields.InitialIndex = 0
            objfrmSelectFields.lstLinkTables.Enabled = True
            g_blnOrioginalFileChange = False
            ' Must be set before the first ShowDialog so the select-fields step opens on the
            ' host's table.
            g_strDbTableNameOriginal = GivenTableName
NextStep0:
            Do
                objfrmSelectFields.ShowDialog()
                ' VB Or does not short-circuit, so TableExists is still called when the table name
                ' is empty.
                If Len(g_strDbTableNameOriginal) = 0 Or TableExists(g_strCurrentWorkingDBPath, g_strDbTableNameOriginal) = False Then
                    Exit Sub
                Else
                    If objfrmSelectFields.UserNextAction = "Next" Then
                        objfrmLeftCol.StartAsNew = True
                        objfrmTopRow.StartAsNew = True
                        objfrmData.StartAsNew = True
                        objfrmFormatting.StartAsNew = True
                    Else
                        ' go with next step
                        Exit Sub
                    End If
                End If
NextStep1:
                Do
                    'Step1 Define column(s)
                    objfrmLeftCol.ShowDialog()

                    If objfrmLeftCol.UserNextAction = "Next" Then
                        objfrmTopRow.StartAsNew = True
                        objfrmData.StartAsNew = True
                        objfrmFormatting.StartAsNew = True
                    ElseIf objfrmLeftCol.UserNextAction = "Back" Then
                        GoTo NextStep0
                    ElseIf objfrmLeftCol.UserNextAction = "CloseAll" Then
                        Exit Sub
                    Else
                        Exit Sub
                    End If
NextStep2:
                    Do
                        'Step2 Define rows
                        objfrmTopRow.ShowDialog()
                        ' check the length of drop box
                        If objfrmTopRow.UserNextAction = "Next" Then
                            objfrmData.StartAsNew = True
                            objfrmFormatting.StartAsNew = True
                        ElseIf objfrmTopRow.UserNextAction = "Back" Then
                            ' showing the last page (previous page)
                            objfrmLeftCol.StartAsNew = False
                            GoTo NextStep1
                        ElseIf objfrmTopRow.UserNextAction = "CloseAll" Then
                            Exit Sub
                        Else
                            Exit Sub
                        End If
NextStep3:
                        Do
                            'Step3 Define the contents for the crosstab table
                            objfrmData.ShowDialog()
                            If objfrmData.UserNextAction = "Next" Then
                                objfrmFormatting.StartAsNew = True
                            ElseIf objfrmData.UserNextAction = "Back" Then
                                ' showing the last page (previous page)
                                objfrmTopRow.StartAsNew = False
                                GoTo NextStep2
                            ElseIf objfrmData.UserNextAction = "CloseAll" Then
                                Exit Sub
                            Else
                                Exit Sub
                            End If
NextStep4:
                            Do
                                'Step4 Define conditional formatting, total and other information
                                objfrmFormatting.TotalOtherPivot = objfrmData.TotalOtherPivot
                                ' ask for other total, I might create a big function here just for ask and set.
                                objfrmFormatting.UsingFirstReturn = objfrmData.UsingFirstReturn
                                objfrmFormatting.ShowDialog()
                                If objfrmFormatting.UserNextAction = "Next" Then
                                ElseIf objfrmFormatting.UserNextAction = "Back" Then
                                    ' showing the last page (previous page)
                                    objfrmData.StartAsNew = False
                                    GoTo NextStep3
                                ElseIf objfrmFormatting.UserNextAction = "CloseAll" Then
                                    Exit Sub
                                Else
                                    Exit Sub
                                End If

NextStep6:
                                objfrmPreview = New frmPreView
                                objfrmPreview.TotalOtherPivot = objfrmFormatting.TotalOtherPivot
                                objfrmPreview.ApplyConditionalFormatting = objfrmFormatting.ApplyConditionalFormatting
                                objfrmPreview.ConditionField = objfrmFormatting.ConditionField
                                objfrmPreview.UsingFirstReturn = objfrmFormatting.UsingFirstReturn

                                'Step1.Save as defined()
                                'Step2.Format and create Pivot Info()
                                'Step3.Preview the Pivot Table()
                                ' showing the last page (previous page)
                                objfrmPreview.ShowDialog()
                                If objfrmPreview.UserNextAction = "Back" Then
                                    objfrmPreview.Dispose()
                                    objfrmFormatting.StartAsNew = False
                                Else
                                    objfrmPreview.Dispose()
                                    ' this is the only way to terminated the loop
                                    ' and all loops ("do loop")
                                    Exit Do
                                End If
                            Loop
                            ' this the only way to terminate all above loops
                            ' ("do loop")
                            ' because I use a check flag.
                            Exit Do
                        Loop
                        Exit Do
                    Loop
                    Exit Do
                Loop
                Exit Do
            Loop
            objfrmSelectFields.Close()
            objfrmLeftCol.Close()
            objfrmTopRow.Close()
            objfrmData.Close()
            objfrmFormatting.Close()

        Catch ex As Exception
            MessageBox.Show("Open file failed." & vbNewLine & Err.Description, "System Error" & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            GC.Collect()
        End Try


    End Sub

    ''' <summary>
    ''' Turning autopilot on starts the wizard at once. If TurnAutopilotOn returns False, nothing
    ''' changes. Turning it off only clears the flag and resets the text.
    ''' </summary>
    Private Sub btnAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto.Click
        Try
            If g_RunAutoPilot.Enabled = False Then


                ' Load the template for autopilot only
                ' chose your autopilot xdocument
                ' now link to the next step
                ' in this next step, we should make true for these  definations.
                ' but for now , assume one by one by status

                If TurnAutopilotOn() = False Then Exit Sub
                If g_RunAutoPilot.Enabled Then
                    btnAuto.Text = "Turn Autopilot off"
                End If
                Call GoNextStep()
                GC.Collect()

            Else
                btnAuto.Text = "Turn Autopilot on"
                g_RunAutoPilot.Enabled = False
            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Try

            ' added for general application
            ' make it mobile for all system, not only in this singlepage.htm codes
            Dim strHelpFile As String = g_strApplPath & "\help\help.chm"
            ' Opens the .chm through its shell file association, from the help folder under the
            ' application path.
            System.Diagnostics.Process.Start(strHelpFile)

        Catch ex As Exception
            MessageBox.Show("Unable to open the help file." & vbNewLine & _
            Err.Description)
        End Try
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Try
            Dim objfrmAbout As New frmAboutRapidReport
            objfrmAbout.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
