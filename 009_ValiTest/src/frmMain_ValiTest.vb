' Collects a list of data files that must share one file type (Excel, text, CSV, Access, XML or
' DBF) and then runs a chain of modal dialogs that import the first listed file as the sample.
' lstFiles always keeps a label at index 0, so every file index starts at 1. Load prepares the
' session either standalone or hosted inside another form (g_blnOpenAsDll): it may apply an
' Autopilot template (.vat), reads the INI file and offers to empty an oversized temp folder.
' RunValiTest may first convert CSV, DBF or XML to .xls through Excel, then fills g_aAllFiles and
' shows frmPreOpen. From there it branches to a cross-tab range, cross-tab or field matching
' dialog, and some of these can send control back to frmPreOpen. Autopilot state is kept in shared
' globals: ApplyAutopilot sets g_RunAutoPilot and the per-stage Range, Header, Field and
' Calculation objects, and the later dialogs can read them.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Xml

''' <summary>
''' Main import form. It works standalone or hosted by a parent form, and in hosted mode it reports
''' back to that parent when it closes.
''' </summary>
Public Class frmMain_ValiTest
    ''' <summary>
    ''' Host form passed to the second constructor; FormClosing writes a status line into one of its
    ''' controls. It stays Nothing when the parameterless constructor is used.
    ''' </summary>
    Private frmValiTestParentForm As Form
    ''' <summary>
    ''' Pairs a file name with a selection flag.
    ''' </summary>
    Public Structure InputItem
        Dim ItemName As String
        Dim ItemSelected As Boolean
    End Structure
    ''' <summary>
    ''' Backing field for PreSelectedVATPath.
    ''' </summary>
    Private m_strVATPatg As String = ""
    Private m_struFileItems() As InputItem
    ''' <summary>
    ''' Remembers the filter the user last picked in the open dialog, so the next AddFileToList
    ''' opens with it; 1 is the "All supported file types" entry.
    ''' </summary>
    Dim intFilterIndex As Integer = 1

#Region " Public Property"
    ''' <summary>
    ''' Template path set by a host before the form loads; Load reads it only in hosted mode, where
    ''' it replaces the command-line argument.
    ''' </summary>
    Public Property PreSelectedVATPath() As String
        Get
            PreSelectedVATPath = m_strVATPatg
        End Get
        Set(ByVal Value As String)
            m_strVATPatg = Value
        End Set
    End Property
#End Region

#Region " Methods and Functions"
    ''' <summary>
    ''' Standalone constructor; no parent form is stored.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Hosted constructor; keeps the host form so the closing handler can update its txtTodo
    ''' control.
    ''' </summary>
    Public Sub New(ByRef objFrom As Form)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        Me.frmValiTestParentForm = objFrom

    End Sub

    ''' <summary>
    ''' In hosted mode, writes a timestamped finish message into the host's control named txtTodo.
    ''' The wording depends on whether g_blnUserImport_RequiresRefresh says the host data must be
    ''' refreshed. Errors here are ignored so closing is never blocked.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If g_blnOpenAsDll Then
                Dim i As Integer
                For i = 0 To frmValiTestParentForm.Controls.Count - 1
                    ' Option Compare Text makes this name match ignore case, so "TXTTODO" would
                    ' also be found.
                    If frmValiTestParentForm.Controls.Item(i).Name = "txtTodo" Then
                        If g_blnUserImport_RequiresRefresh Then
                            frmValiTestParentForm.Controls.Item(i).Text = "(" & (System.DateTime.Now).ToString() & ") - ValiTest Import procedure is finished. Database is about to be refreshed. "
                        Else
                            frmValiTestParentForm.Controls.Item(i).Text = "(" & (System.DateTime.Now).ToString() & ") - ValiTest Import procedure is ended. "
                        End If
                        Exit For
                    End If
                Next i
            End If
        Catch exp As Exception
        Finally
            System.GC.Collect()
        End Try
    End Sub

    ''' <summary>
    ''' Startup order matters: the product name and system initialization come first because later
    ''' messages and paths use them, then the registration check, the template from the host or the
    ''' command line, the INI file, and last the temp folder size check.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strCMDArray() As String = Nothing
        Dim strINIPath As String
        Dim strMessage As String
        Dim strGivenLongPath As String
        Try
            ' Hosted mode hides the About and Help buttons, renames the product and initializes
            ' from the host's configuration template instead of the standalone setup.
            If g_blnOpenAsDll Then
                btnAbout.Visible = False
                btnHelp.Visible = False
                EPI_ProductName_VT = "OBVIRO Import Tool"
                Me.Text = "Import OBVIRO Data"
                'if call is outside the DLL, then we need to set key variant first, especially
                'TEMP folder, EPI_ProductName
                SystemInitializeFromOutside(g_strOutsideCallConfugyrationTemplate)
            Else
                EPI_ProductName_VT = "ValiTest"
                SystemInitialize()
            End If
            'check the acutal registration
            If Not g_MySimpleReg.SimpleSystemRegistrationSetupAndCheckout Then
                ' A failed registration check shows this message and asks the form to close.
                MessageBox.Show(EPI_ProductName_VT & " has a user error (#HACKER001) and must quit now.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Me.Close()
            End If
            ' Reset here; RunValiTest clears the file list after a run only when something sets
            ' this flag back to True.
            g_blnStartNew = False
            strCMDArray = System.Environment.GetCommandLineArgs()
            ' Autopilot starts off, so it is on only if ApplyAutopilot later succeeds.
            g_RunAutoPilot.Enabled = False
            ' Element 0 is the executable path, so any length other than 1 means arguments
            ' were given; in DLL mode the host's template is read with or without them.
            If strCMDArray.Length <> 1 OrElse g_blnOpenAsDll Then
                'user give a command line to state what autopilot template to be used
                If g_blnOpenAsDll Then
                    ' In DLL mode the template comes from PreSelectedVATPath set by the host,
                    ' not from the arguments.
                    If Len(PreSelectedVATPath) Then
                        If Not IO.File.Exists(PreSelectedVATPath) Then
                            MessageBox.Show("The " & modSystem_ValiTest.EPI_ProductName_VT & " Autopilot Template (.vat) file path is invalid. " & vbCrLf & PreSelectedVATPath, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            ApplyAutopilot(PreSelectedVATPath)
                            If g_RunAutoPilot.Enabled Then
                                btnAuto.Text = "Turn Autopilot off"
                            End If
                        End If
                    End If
                Else
                    ' Only the first argument is used as the template path; any further arguments
                    ' are ignored.
                    strGivenLongPath = strCMDArray(1).ToString
                    ' Len used as a condition is True for any non-empty string.
                    If Len(strGivenLongPath) Then
                        If Not IO.File.Exists(strGivenLongPath) Then
                            MessageBox.Show("The " & modSystem_ValiTest.EPI_ProductName_VT & " Autopilot Template (.vat) file path is invalid. " & vbCrLf & strGivenLongPath, "User Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            ApplyAutopilot(strGivenLongPath)
                            If g_RunAutoPilot.Enabled Then
                                btnAuto.Text = "Turn Autopilot off"
                            End If
                        End If
                    End If
                End If
            End If

            'any way, read the system.ini
            strINIPath = g_strMyDocumentFolder & "\OBVIRO\System\" & "ValiTest.ini"
            ' ReadAndFillSystemINI reports problems through strMessage; an empty message means the
            ' INI was read without complaint.
            strMessage = ""

            ReadAndFillSystemINI(strINIPath, False, strMessage, g_blnOpenAsDll)
            If Len(strMessage) = 0 Then
                ' The error icon on the Setup button shows the INI problem, and clearing it
                ' removes a stale icon.
                ErrorProvider1.SetError(Me.btnSetup, "")
            Else
                ErrorProvider1.SetError(Me.btnSetup, strMessage)
            End If

            ' The size check runs only when the temp folder is ready and INI entry 4 holds a
            ' number.
            If GetTempDirectoryReady() Then
                'we need to see if it is over size
                If Len(g_strINIOriginals(4)) Then
                    If IsNumeric(g_strINIOriginals(4)) Then
                        ' INI entry 4 is a limit in megabytes turned into bytes with Long
                        ' arithmetic; for example 500 gives 500 * 1024 * 1024 = 524,288,000 bytes.
                        Dim lng4ThsofHardDrivenSize As Long = CLng(g_strINIOriginals(4)) * 1024 * 1024
                        Dim diTemp As New DirectoryInfo(g_strUserTempFolder)
                        ' Only files directly in the temp folder are counted; subfolders are not
                        ' included in the total.
                        Dim fiArray() As FileInfo = diTemp.GetFiles("*.*")
                        Dim fiFromArray As FileInfo
                        Dim dblTempFolderSize As Long = 0
                        Dim blnOverSize As Boolean
                        ' Adds up file sizes and stops as soon as the running total passes the
                        ' limit, so a large folder is not scanned to its end.
                        For Each fiFromArray In fiArray
                            dblTempFolderSize = fiFromArray.Length + dblTempFolderSize
                            If dblTempFolderSize > lng4ThsofHardDrivenSize Then
                                blnOverSize = True
                                Exit For
                            End If
                        Next
                        If blnOverSize Then
                            Dim DialogGUResult As DialogResult
                            DialogGUResult = MessageBox.Show("The temporary folder exceeds the maximum size setup, do you want to clean all the files under " & vbCrLf & g_strUserTempFolder & vbCrLf & "Do you want to proceed?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If DialogGUResult = DialogResult.Yes Then
                                ' Files are deleted only when the user answers Yes.
                                CleanTempDirectory()
                            End If
                        End If
                    End If
                End If
            End If
        Catch exp As Exception
            ' Any startup failure is reported with the VB error number and text, and the form
            ' stays open.
            MessageBox.Show(EPI_ProductName_VT & " can't start. Please contact tech-support for help." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' OK starts the whole import chain for the files currently in the list.
        RunValiTest()
    End Sub
    ''' <summary>
    ''' Opens every listed file in Excel as text, names the active sheet FromCSV and saves it as
    ''' .xls next to the source. It then replaces the list entry with the new path so the rest of
    ''' RunValiTest works on the workbook. It returns False if Excel is older than version 9 or any
    ''' step fails.
    ''' </summary>
    Private Function ConvertToExcel() As Boolean
        Dim i As Integer
        Dim ExcelsV3 As Excel.Application = New Excel.ApplicationClass
        Dim ExcelBooks As Excel.Workbooks = ExcelsV3.Workbooks
        Dim strGivenLongPath As String
        Dim strNewPath As String
        Dim intNewFileIndex As Integer
        ' Excel reports Version as a string, which Option Strict Off lets VB compare as a number.
        If ExcelsV3.Version < 9 Then
            MessageBox.Show("Excel.Version = " & ExcelsV3.Version, "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            NAR(ExcelBooks)
            ExcelsV3.Quit()
            NAR(ExcelsV3)
            Return (False)
        End If

        Try
            ' Starts at 1 to skip the label item.
            For i = 1 To lstFiles.Items.Count - 1
                strGivenLongPath = lstFiles.Items(i)
                ' Drops the last four characters, that is a dot and a three-letter extension, so
                ' C:\in\data.csv becomes C:\in\data.xls.
                strNewPath = Mid(strGivenLongPath, 1, Len(strGivenLongPath) - 4) & ".xls"

                Me.Cursor = Cursors.WaitCursor
                ExcelBooks.OpenText(Filename:=strGivenLongPath)
                ' Never overwrites an existing workbook. The counter starts at 1 but is raised
                ' before use, so the names tried are data_2.xls, then data_3.xls, and so on.
                If File.Exists(strNewPath) Then
                    intNewFileIndex = 1
                    While File.Exists(strNewPath)
                        intNewFileIndex = intNewFileIndex + 1
                        strNewPath = Mid(strGivenLongPath, 1, Len(strGivenLongPath) - 4) & "_" & intNewFileIndex & ".xls"
                    End While
                End If
                ExcelBooks.Application.ActiveSheet.name = ("FromCSV")
                ' Excel versions before 12 save in the xlExcel9795 format; later versions save in
                ' xlExcel8, passed as an Integer.
                If ExcelsV3.Version < 12 Then
                    ExcelBooks.Application.ActiveSheet.SaveAs(strNewPath, Excel.XlFileFormat.xlExcel9795)
                Else
                    ExcelBooks.Application.ActiveSheet.SaveAs(strNewPath, CInt(Excel.XlFileFormat.xlExcel8))
                End If
                ' Later steps read lstFiles, so they now pick up the converted workbook instead of
                ' the source file.
                lstFiles.Items.Item(i) = strNewPath
                Thread.Sleep(1000)
            Next i
            Return (True)
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        Finally
            NAR(ExcelBooks)
            ExcelsV3.Quit()
            NAR(ExcelsV3)
            System.GC.Collect()
            System.GC.WaitForPendingFinalizers()
            Me.Cursor = Cursors.Default
        End Try
    End Function
    ''' <summary>
    ''' Releases one COM reference and ignores any error. Setting o to Nothing clears only this
    ''' ByVal copy, not the caller's variable.
    ''' </summary>
    Private Sub NAR(ByVal o As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
        Catch
        Finally
            o = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Opens the setup dialog with the folder preference stored in btnSetup.Tag. It then writes the
    ''' new preference into g_objAiFolder, which later open dialogs use as their starting folder.
    ''' </summary>
    Private Sub btnSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetup.Click
        Dim objSystemSetup As frmSystemSetup_VT
        Try
            ' Set up system default
            objSystemSetup = New frmSystemSetup_VT
            objSystemSetup.PreferredFolder = btnSetup.Tag.ToString()
            objSystemSetup.ShowDialog()
            ' Clears any INI error icon set during Load once the user has been through setup.
            ErrorProvider1.SetError(btnSetup, "")
            ' The literal choice "Windows last opened folder" (any case) selects folder mode 0.
            ' Any other value is taken as a fixed folder path and selects mode 2.
            If objSystemSetup.PreferredFolder.ToLower = "Windows last opened folder".ToLower Then
                g_objAiFolder.SelectIndex = 0
                btnSetup.Tag = objSystemSetup.PreferredFolder
            Else
                g_objAiFolder.SelectIndex = 2
                g_objAiFolder.FixedFolder = objSystemSetup.PreferredFolder
                btnSetup.Tag = objSystemSetup.PreferredFolder
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Main import flow. It makes sure at least one file is listed, and may convert the files to
    ''' .xls. It then builds g_aAllFiles and drives the pre-open dialog and its follow-up dialog. A
    ''' follow-up dialog can loop back to the pre-open step through the Error_Prefile label.
    ''' </summary>
    Private Sub RunValiTest()
        Dim clsInputFile As clsValiTestInput
        Dim strTestPath As String
        Dim intPathLoop As Integer
        Dim frmPreOpenSheet As frmPreOpen
        Dim frmCrossTabRange As frmActionCrossTabRange
        Dim frmCrossTab As frmActionCrossTab
        Dim frmFieldMatch As frmFieldMatching
        ' A count of 1 means only the label is present, so the user is asked for files first, and
        ' a cancelled dialog ends the run.
        If lstFiles.Items.Count = 1 Then
            If Not AddFileToList() Then Exit Sub
        End If
        g_blnUserRevisitedPreOpenWindow = False
        Try
            ' Only the first file's extension decides whether conversion is needed; this works
            ' because the add routines let only one file type into the list.
            strTestPath = lstFiles.Items(1)
            If IO.Path.GetExtension(strTestPath).ToUpper = ".CSV" Then
                ' CSV conversion is optional and the original CSV is used if the user declines.
                ' DBF and XML must be converted, so declining for them ends the run.
                If MessageBox.Show(EPI_ProductName_VT & " can save the CSV file as an Excel file which may give you more options in the following procedures. " & vbCrLf & "Do you want to proceed?" & vbCrLf & vbCrLf & "Please make sure your csv file does not contain any empty spaces like ' ' between two commas when the empty spaces doesn't mean a true value.", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    If Not ConvertToExcel() Then Exit Sub
                End If
            End If
            If IO.Path.GetExtension(strTestPath).ToUpper = ".DBF" Then
                If MessageBox.Show(EPI_ProductName_VT & " must convert your DBF file to an Excel file which gives you more options in the following procedures. " & vbCrLf & "Do you want to proceed?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    If Not ConvertToExcel() Then Exit Sub
                Else
                    Exit Sub
                End If
            End If
            If IO.Path.GetExtension(strTestPath).ToUpper = ".XML" Then
                If MessageBox.Show(EPI_ProductName_VT & " must convert your XML file to an Excel file which gives you more options in the following procedures. " & vbCrLf & "Do you want to proceed?", EPI_ProductName_VT, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    If Not ConvertToExcel() Then Exit Sub
                Else
                    Exit Sub
                End If
            End If
            ' g_aAllFiles is rebuilt on every run.
            g_aAllFiles.Clear()
            'To skip the "Selected Section label", start the lstFiles index at 1
            For intPathLoop = 0 To lstFiles.Items.Count - 2
                clsInputFile = New clsValiTestInput
                clsInputFile.InputFilePath = lstFiles.Items.Item(intPathLoop + 1)
                If clsInputFile.PopulateAllItemInfo() Then g_aAllFiles.Add(clsInputFile)
            Next intPathLoop
            If g_aAllFiles.Count = 0 Then Exit Sub
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        Try
            frmPreOpenSheet = New frmPreOpen
            ' This is the main table/cross-tab/cross-range decision loop
            With frmPreOpenSheet
' Loop-back point. Each pass resets the pre-open dialog to the first listed file with no data name
' and no success flag, so a return trip starts fresh.
Error_Prefile: 'if the field matching class(clsFieldMatching) specifies an restart main table/cross-tab/cross-range action then we go here.
                .OpenSuccessful = False
                .SelectedFilePath = lstFiles.Items(1)
                .SelectedFileType = IO.Path.GetExtension(lstFiles.Items(1))
                .SelectedDataName = ""
                .ShowDialog()
                .Hide()

                ' The user's choice in the pre-open dialog picks the next step: cross-tab data
                ' with a range goes to frmActionCrossTabRange, cross-tab data without one goes to
                ' frmActionCrossTab, and anything else goes to frmFieldMatching.
                If Not .OpenSuccessful Then Exit Sub
                If .OpenAsCrossTabData Then
                    If .OpenWithRange Then
                        frmCrossTabRange = New frmActionCrossTabRange
                        frmCrossTabRange.SelectedExampleFilePath = .SelectedFilePath
                        frmCrossTabRange.SelectedDataName = .SelectedDataName
                        frmCrossTabRange.SelectedFileType = IO.Path.GetExtension(.SelectedFilePath)
                        frmCrossTabRange.SelectedRange = .SelectedRange
                        frmCrossTabRange.SelectedRangeRow = .SelectedRangeRow
                        frmCrossTabRange.SelectedRangeColumn = .SelectedRangeColumn
                        frmCrossTabRange.SelectedRangeData = .SelectedRangeData
                        frmCrossTabRange.OpenSuccessful = False
                        frmCrossTabRange.ShowDialog()
                        ' CloseAndBack means the user asked to return to the pre-open dialog, so
                        ' this dialog is disposed and the loop restarts.
                        If frmCrossTabRange.CloseAndBack Then
                            frmCrossTabRange.Dispose()
                            GoTo Error_Prefile
                        End If
                        If Not frmCrossTabRange.OpenSuccessful Then
                            frmCrossTabRange.Dispose()
                            Exit Sub
                        End If
                    Else
                        frmCrossTab = New frmActionCrossTab
                        frmCrossTab.SelectedExampleFilePath = .SelectedFilePath
                        frmCrossTab.SelectedDataName = .SelectedDataName
                        frmCrossTab.SelectedFileType = IO.Path.GetExtension(.SelectedFilePath)
                        frmCrossTab.SelectedRange = .SelectedRange
                        frmCrossTab.OpenSuccessful = False
                        frmCrossTab.ShowDialog()
                        ' This cross-tab dialog has no back path here; anything short of success
                        ' ends the run.
                        If frmCrossTab.OpenSuccessful = False Then
                            frmCrossTab.Dispose()
                            Exit Sub
                        End If
                    End If
                Else
                    frmFieldMatch = New frmFieldMatching
                    With frmFieldMatch
                        .SelectedExampleFilePath = frmPreOpenSheet.SelectedFilePath
                        .SelectedExampleDataName = frmPreOpenSheet.SelectedDataName
                        .SelectedFileType = IO.Path.GetExtension(frmPreOpenSheet.SelectedFilePath)
                        .SelectedRange = frmPreOpenSheet.SelectedRange
                        .ExtConnectionProperty = frmPreOpenSheet.ExtConnectionProperty
                        .AttributeTemplatePath = frmPreOpenSheet.AttributeTemplatePath
                        .OutputTableType = frmPreOpenSheet.OutputTableType
                        .OpenSuccessful = False
                        .ShowDialog()
                        ' Field matching can also send the user back to the pre-open step, the
                        ' same way the range dialog does.
                        If .CloseAndBack = True Then
                            .Dispose()
                            GoTo Error_Prefile
                        End If
                        If .OpenSuccessful = False Then
                            .Dispose()
                            Exit Sub
                        End If
                    End With
                End If
            End With
            ' After a completed run, the list is reset to just the label if g_blnStartNew is set.
            If g_blnStartNew Then
                If lstFiles.Items.Count > 1 Then
                    lstFiles.Items.Clear()
                    lstFiles.Items.Add("Selected files: ")
                End If
            End If
        Catch exp As Exception
            MessageBox.Show(modSystem_ValiTest.EPI_ProductName_VT & " can't start. Please contact tech-support for help." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Disposes every dialog that was created, whichever path ended the run, then forces a
            ' garbage collection.
            If frmPreOpenSheet IsNot Nothing Then frmPreOpenSheet.Dispose()
            If frmCrossTabRange IsNot Nothing Then frmCrossTabRange.Dispose()
            If frmCrossTab IsNot Nothing Then frmCrossTab.Dispose()
            If frmFieldMatch IsNot Nothing Then frmFieldMatch.Dispose()
            System.GC.Collect()
        End Try
    End Sub
    Private Sub btnAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFiles.Click
        AddFileToList()
    End Sub
    ''' <summary>
    ''' Shows the open dialog and appends each chosen file that passes the type and duplicate
    ''' checks. It returns False only when the dialog is cancelled or an error occurs; it returns
    ''' True even if every chosen file was rejected.
    ''' </summary>
    Private Function AddFileToList() As Boolean
        Dim intFileLoop As Integer
        Dim blnOKToAdd As Boolean = True
        Dim intFileName As Integer
        Dim strGivenLongPath As String
        Dim strExtention As String
        Dim strTestPath As String
        Try
            ResetCurrentDirectory_AfterFileReturned(g_strValiTestFixedWorkingPath, True)
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open file"
                ' The first filter lists every extension the Select Case below accepts; the "All
                ' Files" filter lets other files be chosen, but those are then rejected with a
                ' message.
                .Filter = "All supported file types|*.xls;*.xlsx;*.txt;*.csv;*.mdb;*.mde;*.accdb;*.xml;*.dbf|Excel File (*.xls;*.xlsx)|*.xls;*.xlsx|Text File (*.txt)|*.txt|CSV File (*.csv)|*.csv|Access Files (*.mdb;*.mde;*.accdb)|*.mdb;*.mde;*.accdb|XML Files (*.xml)|*.xml|DBF Files (*.dbf)|*.dbf|All Files (*.*)|*.*"
                .FilterIndex = intFilterIndex
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog <> DialogResult.OK Then
                Return False
            End If
            ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
            ' Saved so the next call opens with the same filter.
            intFilterIndex = OpenFileDialog1.FilterIndex
            'Check to see if the file name is already in the File list
            'To skip the "Selected Section label", start the lstFiles index at 1
            For intFileName = 0 To OpenFileDialog1.FileNames.Length - 1
                strGivenLongPath = OpenFileDialog1.FileNames(intFileName)
                strExtention = System.IO.Path.GetExtension(strGivenLongPath).ToLower
                blnOKToAdd = True
                ' The first accepted file fixes the list's type. A later file must have the same
                ' extension as item 1, and .xls and .xlsx count as different types.
                Select Case strExtention
                    Case ".xls", ".xlsx", ".mdb", ".mde", ".accdb", ".csv", ".txt", ".dbf", ".xml"
                        ' Each added file is in the list before the next one is checked, so
                        ' picking the same path twice in one dialog is caught as a duplicate.
                        ' Paths are compared without regard to case.
                        If lstFiles.Items.Count > 1 Then
                            'Check to see if the new file has the same file type as the ones alreay in the list
                            If strExtention = System.IO.Path.GetExtension(lstFiles.Items(1)).ToLower Then
                                'Loop the list to check if the file has already exsited
                                For intFileLoop = 1 To lstFiles.Items.Count - 1
                                    strTestPath = lstFiles.Items(intFileLoop).ToString
                                    If strTestPath.ToLower = strGivenLongPath.ToLower Then
                                        blnOKToAdd = False
                                        MessageBox.Show("The file: " & vbCrLf & strGivenLongPath & vbCrLf & "is already in the list.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Exit For
                                    End If
                                Next intFileLoop
                            Else
                                ' this may cause more user errors than convenient in a real world situation
                                blnOKToAdd = False
                                MessageBox.Show("The file you just selected does not have the same file type (" & strExtention & ") as the others, please make sure all files have the same type.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                        End If
                        ' Leaves the Select for a rejected file, so it is not added, and the loop
                        ' goes on with the next chosen file.
                        If Not blnOKToAdd Then Exit Select

                        lstFiles.Items.Add(strGivenLongPath)

                    Case Else
                        MessageBox.Show("Unknown file format." & vbCrLf & _
                            "Please try to open it with Excel and save it as an Excel xls file which will improve its compatibility greatly.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Select
            Next intFileName


            Return (True)
        Catch exp As Exception
            MessageBox.Show("Unable to open file." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return (False)
        End Try
    End Function
    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        Dim frmAbout As New frmAboutValiTest()

        frmAbout.ShowDialog()
    End Sub
    ''' <summary>
    ''' Opens help\help.chm under the application folder. If the file is missing it first offers a
    ''' download, and opens the file only when the download reports success.
    ''' </summary>
    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHelp.Click
        Dim strHelp As String
        Try
            strHelp = g_strApplPath & "\help\help.chm"
            If Not File.Exists(strHelp) Then
                MessageBox.Show("The help file is missing, " & vbCrLf & strHelp & vbCrLf & "will download it.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Dim frmdL As New EltaTix.frmDownload
                Dim clsNewContentObject As New EltaTix.clsDownloadItem
                clsNewContentObject.SetValuesByLocalPath(strHelp, "ValiTestHelp")
                frmdL.UserSelectedDownloadItem = clsNewContentObject
                frmdL.StatusMessage = "Help file is missing, please download it from our web site."
                frmdL.UserURL = gValiTestConst.WebUrl_ObviroWebSite
                frmdL.ShowDialog()
                If Not frmdL.SuccessfullyDone Then
                    MessageBox.Show("The critical component is still missing, please contact customer service for trouble shooting.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ' Exit Try skips Process.Start, so help is not opened after a failed download.
                    Exit Try
                End If
            End If
            Process.Start(strHelp)
        Catch exp As Exception
            MessageBox.Show("Unable to open the help file." & vbCrLf & Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Double-clicking a file moves it to position 1, which is the sample file RunValiTest uses,
    ''' and then starts the import. For example, with [label, a, b, c] and a double-click on c,
    ''' Insert gives [label, c, a, b, c] and RemoveAt(4) leaves [label, c, a, b].
    ''' </summary>
    Private Sub lstFiles_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstFiles.DoubleClick
        'If there is nothing selected, selected index = -1
        'If the first line has been selected, selected index = 0
        'Call RunValitest if file(s) has been added to the list
        Dim intSelectedFileIndex As Integer
        Dim strNewFileDraggedOn As String
        ' A list holding only the label, a click on the label, or no selection does nothing.
        If lstFiles.Items.Count = 1 Then Exit Sub
        If lstFiles.SelectedIndex < 1 Then Exit Sub

        If lstFiles.Items.Count > 2 Then
            intSelectedFileIndex = lstFiles.SelectedIndex
            strNewFileDraggedOn = lstFiles.Items.Item(lstFiles.SelectedIndex)
            lstFiles.Items.Insert(1, strNewFileDraggedOn)
            lstFiles.Items.RemoveAt(intSelectedFileIndex + 1)
        End If

        RunValiTest()
    End Sub

    ''' <summary>
    ''' Delete removes the selected file but never the label, then keeps a selection. With one file
    ''' left it selects that file. If the last item was removed it selects the new last item,
    ''' otherwise it selects the item that moved into the freed index. For example, deleting c at
    ''' index 3 of [label, a, b, c] selects b at index 2.
    ''' </summary>
    Private Sub lstFiles_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstFiles.KeyDown
        Dim intItemDeleted As Integer
        If lstFiles.SelectedIndex <> -1 Then
            If lstFiles.SelectedIndex = 0 Then Exit Sub
            If e.KeyCode = Keys.Delete Then
                intItemDeleted = lstFiles.SelectedIndex
                lstFiles.Items.RemoveAt(lstFiles.SelectedIndex)
                If lstFiles.Items.Count > 1 Then
                    If lstFiles.Items.Count = 2 Then
                        lstFiles.SelectedIndex = 1

                    Else
                        If intItemDeleted = lstFiles.Items.Count Then
                            lstFiles.SelectedIndex = intItemDeleted - 1
                        Else
                            lstFiles.SelectedIndex = intItemDeleted
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the Copy cursor only for dragged files; anything else gets None.
    ''' </summary>
    Private Sub lstFiles_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFiles.DragOver

        ' Check to see if the data is a file or files (one can select several to drag and drop
        If e.Data.GetDataPresent("FileDrop") Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Dropped files go through the same checks as AddNewFile. Each file that passes is appended
    ''' and becomes the reference for the current-directory reset.
    ''' </summary>
    Private Sub lstFiles_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFiles.DragDrop
        Dim strDroppedFiles() As String
        Dim strDroppedInString As String
        Try
            ' FileDrop data arrives as an array of full paths.
            strDroppedFiles = e.Data.GetData("FileDrop", True)
            For Each strDroppedInString In strDroppedFiles
                If AddNewFile(strDroppedInString) Then
                    lstFiles.Items.Add(strDroppedInString)
                    ResetCurrentDirectory_AfterFileReturned(strDroppedInString, False)
                End If
            Next
        Catch exp As Exception

            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking the label empties the list but puts the label item back at index 0, which
    ''' every index-1 loop depends on.
    ''' </summary>
    Private Sub Label1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.DoubleClick
        lstFiles.Items.Clear()
        lstFiles.Items.Add("Selected files:")
    End Sub
    ''' <summary>
    ''' Checks a dropped path without adding it. The file must exist, have a supported extension,
    ''' match the type of item 1 and not already be listed (case-insensitive). It returns True only
    ''' when all checks pass, and the caller then adds the file.
    ''' </summary>
    Private Function AddNewFile(ByVal strGivenPath As String) As Boolean
        Dim intTestItem As Integer
        Dim strExtendName As String
        Dim strTestPath As String
        Try
            If IO.File.Exists(strGivenPath) Then
                strExtendName = IO.Path.GetExtension(strGivenPath).ToLower
                Select Case strExtendName
                    Case ".xls", ".xlsx", ".mdb", ".accdb", ".mde", ".csv", ".txt", ".dbf", ".xml"
                    Case Else
                        MessageBox.Show("Unknown file format." & vbCrLf & strGivenPath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return (False)
                End Select

                ' With only the label present there is nothing to match, so any supported type is
                ' accepted.
                If lstFiles.Items.Count > 1 Then
                    If strExtendName.ToLower <> IO.Path.GetExtension(lstFiles.Items(1)).ToLower Then
                        MessageBox.Show("The file you just selected does not have the same file type (" & strExtendName & ") as the others, please make sure all files have the same type.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Return False
                    End If
                End If
                For intTestItem = 1 To lstFiles.Items.Count - 1
                    strTestPath = lstFiles.Items(intTestItem).ToString
                    If strTestPath.ToLower = strGivenPath.ToLower Then
                        MessageBox.Show("The file: " & vbCrLf & strGivenPath & vbCrLf & "is already in the list.", "User Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Return False
                    End If
                Next intTestItem
            Else
                MessageBox.Show("Unable to find file." & vbCrLf & strGivenPath, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return (True)
        Catch exp As Exception
            MessageBox.Show("Unable to open file." & vbCrLf & Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return (False)
        End Try
    End Function
    ''' <summary>
    ''' Opens the selected file with the program the system associates with its type; failures are
    ''' ignored and the label row is skipped.
    ''' </summary>
    Private Sub cmnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuPreview.Click

        If lstFiles.SelectedIndex <> -1 Then
            If lstFiles.SelectedIndex = 0 Then Exit Sub
            Try
                System.Diagnostics.Process.Start(lstFiles.Items(lstFiles.SelectedIndex))
            Catch exp As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected file from the list; the label row cannot be removed.
    ''' </summary>
    Private Sub cmnuRemoveFromList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList.Click

        If lstFiles.SelectedIndex <> -1 Then
            If lstFiles.SelectedIndex = 0 Then Exit Sub
            lstFiles.Items.RemoveAt(lstFiles.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' Toggles Autopilot. Turning it on asks for a template, and the caption changes only if the
    ''' template applied. Turning it off clears only g_RunAutoPilot.Enabled; the per-stage objects
    ''' keep whatever ApplyAutopilot set.
    ''' </summary>
    Private Sub btnAuto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAuto.Click
        If Not g_RunAutoPilot.Enabled Then
            TurnAutopilotOn()
            If g_RunAutoPilot.Enabled Then btnAuto.Text = "Turn Autopilot off"
        Else
            btnAuto.Text = "Turn Autopilot on"
            g_RunAutoPilot.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Lets the user pick a .vat template and applies it. A cancelled dialog, a missing file or any
    ''' error leaves Autopilot disabled.
    ''' </summary>
    Private Sub TurnAutopilotOn()
        Dim strLongAutoPilotPath As String
        Try
            ResetCurrentDirectory_AfterFileReturned(g_strUserTempFolder, True)
            With OpenFileDialog1
                .InitialDirectory = g_objAiFolder.SelectFolder
                .Title = "Open a " & EPI_ProductName_VT & " Autopilot Template"
                .Filter = EPI_ProductName_VT & " Autopilot Template File (*.vat)|*.vat|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                ' GetFullPath turns the chosen name into an absolute path, which ApplyAutopilot
                ' later uses to find the template's folder.
                strLongAutoPilotPath = IO.Path.GetFullPath(OpenFileDialog1.FileName)
                If Not IO.File.Exists(strLongAutoPilotPath) Then
                    g_RunAutoPilot.Enabled = False
                    Exit Sub
                End If
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)
                ApplyAutopilot(strLongAutoPilotPath)
                Exit Sub
            Else
                'DialogResult is not ok, clicked "cancel" or quit
                g_RunAutoPilot.Enabled = False
                Exit Sub
            End If
        Catch exp As Exception
            g_RunAutoPilot.Enabled = False
        End Try
    End Sub
    ''' <summary>
    ''' Reads a .vat file as an XML DataSet and uses its FieldsValidValueList table. The first pass
    ''' finds Autopilot rows and decides whether the template's own folder serves as a master
    ''' folder. The second pass enables the Range, Header, Field and Calculation stage objects.
    ''' Stages not named in the template are not reset here, so they keep earlier values.
    ''' </summary>
    Private Sub ApplyAutopilot(ByVal strGivenAutopilotPath As String)
        Dim ds As DataSet
        Dim row As DataRow
        Dim table As DataTable
        Dim i As Integer
        Dim blnTemplateInMasterFolder As Boolean
        Dim strMasterFolderPath As String
        Dim aReader As XmlTextReader

        Try

            ds = New DataSet
            table = New DataTable

            aReader = New XmlTextReader(strGivenAutopilotPath)
            ' With no resolver, the reader does not fetch external resources referenced by the
            ' XML.
            aReader.XmlResolver = Nothing
            ds.Clear()
            ds.ReadXml(aReader)
            table = ds.Tables("FieldsValidValueList")
            aReader.Close()

            ' A template with no rows disables Autopilot. A template with no FieldsValidValueList
            ' table throws here and ends up in the Catch, which also disables it.
            If table.Rows.Count = 0 Then
                MessageBox.Show("Your Autopilot Template is empty", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Information)
                g_RunAutoPilot.Enabled = False
                Exit Sub
            End If
            blnTemplateInMasterFolder = False
            strMasterFolderPath = ""
            ' First pass: every Autopilot row with a non-empty format sets the run name from
            ' FieldName, so the last such row wins. A MasterFolder row with a true flag makes the
            ' template's folder the master folder, as long as that folder exists.
            For i = 0 To table.Rows.Count - 1
                row = table.Rows(i)
                If Not row("FieldTableName") Is System.DBNull.Value Then
                    ' at version 1.x. the Autopilot path is the same as template path
                    If Len(row("FieldTableName")) Then
                        If row("FieldTableName").ToUpper = "Autopilot".ToUpper Then
                            If Len(row("FieldDataFormat")) Then
                                g_RunAutoPilot.AutoPilotName = row("FieldName")

                                If row("FieldDataFormat").ToUpper = "MasterFolder".ToUpper Then
                                    If row("FieldFlag") Then
                                        blnTemplateInMasterFolder = True
                                        strMasterFolderPath = System.IO.Path.GetDirectoryName(strGivenAutopilotPath)
                                        If Not System.IO.Directory.Exists(strMasterFolderPath) Then
                                            strMasterFolderPath = ""
                                            blnTemplateInMasterFolder = False
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next i
            ' Second pass: only Autopilot rows with a non-empty format and a true flag configure a
            ' stage. Name comes from FieldDescription and path from FieldValidValue.
            For i = 0 To table.Rows.Count - 1
                row = table.Rows(i)
                If Not row("FieldTableName") Is System.DBNull.Value Then
                    If Len(row("FieldTableName")) Then
                        If row("FieldTableName").ToUpper = "Autopilot".ToUpper Then
                            If Not Len(row("FieldDataFormat")) = 0 And CBool(row("FieldFlag")) Then
                                'examine each kind of autopilot line
                                ''Range = FromRow
                                If row("FieldDataFormat").ToUpper = "Range".ToUpper Then
                                    g_RangeAutoPilot.AutoPilotName = row("FieldDescription")
                                    ' When the master folder is on and a file with the same name
                                    ' exists beside the template, that copy wins. For example,
                                    ' with D:\tpl\job.vat and a row value of C:\old\r.vat,
                                    ' D:\tpl\r.vat is used if present, otherwise C:\old\r.vat.
                                    If blnTemplateInMasterFolder And System.IO.File.Exists(strMasterFolderPath & "\" & System.IO.Path.GetFileName(CStr(row("FieldValidValue")))) Then
                                        g_RangeAutoPilot.AutoPilotPath = strMasterFolderPath & "\" & System.IO.Path.GetFileName(CStr(row("FieldValidValue")))
                                    Else
                                        g_RangeAutoPilot.AutoPilotPath = row("FieldValidValue")
                                    End If

                                    g_RangeAutoPilot.Enabled = True
                                End If
                                ''Header = FromColMul
                                If row("FieldDataFormat").ToUpper = "Header".ToUpper Then
                                    g_HeaderAutoPilot.AutoPilotName = row("FieldDescription")
                                    If blnTemplateInMasterFolder And System.IO.File.Exists(strMasterFolderPath & "\" & System.IO.Path.GetFileName(CStr(row("FieldValidValue")))) Then
                                        g_HeaderAutoPilot.AutoPilotPath = strMasterFolderPath & "\" & System.IO.Path.GetFileName(CStr(row("FieldValidValue")))
                                    Else
                                        g_HeaderAutoPilot.AutoPilotPath = row("FieldValidValue")
                                    End If
                                    g_HeaderAutoPilot.Enabled = True
                                End If

                                ''Field = FromColSin
                                If row("FieldDataFormat").ToUpper = "Field".ToUpper Then
                                    g_FieldAutoPilot.AutoPilotName = row("FieldDescription")
                                    If blnTemplateInMasterFolder And System.IO.File.Exists(strMasterFolderPath & "\" & System.IO.Path.GetFileName(CStr(row("FieldValidValue")))) Then
                                        g_FieldAutoPilot.AutoPilotPath = strMasterFolderPath & "\" & System.IO.Path.GetFileName(CStr(row("FieldValidValue")))
                                    Else
                                        g_FieldAutoPilot.AutoPilotPath = row("FieldValidValue")
                                    End If
                                    g_FieldAutoPilot.Enabled = True
                                End If
                                'FileItemType=Calculation
                                If row("FieldDataFormat").ToUpper = "Calculation".ToUpper Then
                                    g_CalculationAutoPilot.AutoPilotName = row("FieldDescription")
                                    If blnTemplateInMasterFolder And System.IO.File.Exists(strMasterFolderPath & "\" & System.IO.Path.GetFileName(CStr(row("FieldValidValue")))) Then
                                        g_CalculationAutoPilot.AutoPilotPath = strMasterFolderPath & "\" & System.IO.Path.GetFileName(CStr(row("FieldValidValue")))
                                    Else
                                        g_CalculationAutoPilot.AutoPilotPath = row("FieldValidValue")
                                    End If
                                    g_CalculationAutoPilot.Enabled = True
                                End If
                            End If
                        End If
                    End If
                End If
            Next i
            ' Reached only when both passes finish without an error; the template path is stored
            ' for later use.
            g_RunAutoPilot.Enabled = True

            ' record the opened path for further reference

            g_RunAutoPilot.AutoPilotPath = strGivenAutopilotPath
        Catch exp As Exception
            ' The reader is closed on the error path too, so the file is not left open.
            If aReader IsNot Nothing Then aReader.Close()
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
            g_RunAutoPilot.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Selects the item under the pointer for any mouse button, so the context menu acts on the row
    ''' clicked. Clicking empty space (index -1) falls back to the first file if there is one.
    ''' </summary>
    Private Sub lstFiles_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFiles.MouseDown
        Try
            lstFiles.Focus()
            lstFiles.SelectedIndex = lstFiles.IndexFromPoint(New Point(e.X, e.Y))
            If lstFiles.SelectedIndex = -1 And lstFiles.Items.Count > 1 Then
                lstFiles.SelectedIndex = 1
            End If
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ctxMain_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxMain.Popup
        Try
            ' With nothing selected, the last item is selected before the menu opens. With only
            ' the label present that is index 0, which the menu handlers ignore.
            If lstFiles.SelectedIndex = -1 Then lstFiles.SelectedIndex = lstFiles.Items.Count - 1
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub cmnuAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuAdd.Click
        AddFileToList()
    End Sub

    ''' <summary>
    ''' Opens the folder holding the selected file through the shell; the label row or no selection
    ''' does nothing.
    ''' </summary>
    Private Sub cmnuOpenFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmnuOpenFolder.Click

        Dim strGivenLongPath As String
        Dim strNewPath As String
        Try
            If lstFiles.SelectedIndex <= 0 Then Exit Sub
            strGivenLongPath = lstFiles.Items(lstFiles.SelectedIndex).ToString
            strNewPath = IO.Path.GetDirectoryName(strGivenLongPath)
            Process.Start(strNewPath)
        Catch exp As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
