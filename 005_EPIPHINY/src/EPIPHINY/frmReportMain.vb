Imports System.Xml
Imports System.IO
Imports System.Collections.ArrayList
Namespace EPIPHINY
''' <summary>
''' Form that starts the report designer (RapidReport.frmMain_RR) and manages the list of report UI
''' templates shown in cboReportTemplate. That list is persisted in the meta XML file at
''' MyProject.MetaUIReportTemplate, and each combo item is a clsMetaReportUITemplate object whose
''' members are read late-bound elsewhere in this form.
''' </summary>
Public Class frmReportMain
    ''' <summary>
    ''' This form's own window state. The Activated handler reads it, and Closing sets it to
    ''' LoadedandHide when the form is hidden rather than destroyed.
    ''' </summary>
    Dim m_stauts As clsWindowsStatus.WindowsStatus
    ''' <summary>
    ''' Running log of template saves. SaveReportTemplateAs appends one line per successful save.
    ''' </summary>
    Dim m_strMemoToSave As String
    ''' <summary>
    ''' Filled by ReadMetaUI_Report with one clsMetaReportUITemplate per usable row of the meta
    ''' file. LoadupReportUITemplate then copies it into the combo box.
    ''' </summary>
    Public aUIMetaCollection As New ArrayList
    ''' <summary>
    ''' clsValidValueList entries describing a report UI template. It is rebuilt by
    ''' CollectUIInfo_Report or ReadSavedUITemplate_Report, written out by SaveReportTemplateAs and
    ''' adjusted by AppllySavedUITemplate_Report.
    ''' </summary>
    Public aUICollection As New ArrayList

    ''' <summary>
    ''' Exposes the window state so other forms can tell whether this instance is active, hidden or
    ''' not yet loaded.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1806:DoNotIgnoreMethodResults")> _
    Public Property MyStatus() As clsWindowsStatus.WindowsStatus
        Get
            Return m_stauts
        End Get
        Set(ByVal Value As clsWindowsStatus.WindowsStatus)
            m_stauts = Value
        End Set
    End Property
    ''' <summary>
    ''' Lines are separated by CrLf; an empty value means nothing has been saved yet in this
    ''' session.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1806:DoNotIgnoreMethodResults")> _
    Public Property MemoToSaveAndPass() As String
        Get
            Return m_strMemoToSave
        End Get
        Set(ByVal Value As String)
            m_strMemoToSave = Value
        End Set
    End Property
    ''' <summary>
    ''' Keeps the template option consistent with whether a query window exists, because the
    ''' blank-template path in btnStartReport_Click needs a query to work on.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub frmReportMain_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' With no query criteria form loaded, the total template is forced on. Otherwise,
        ' re-activating an already active form flips a checked total template over to the blank
        ' template.
        If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
            optTotalTemplate.Checked = True
        ElseIf Me.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then
            If optTotalTemplate.Checked Then
                optBlankTemplate.Checked = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Refreshes query statistics when a query form exists, then fills the template combo and
    ''' selects its first entry.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub frmReportMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                optTotalTemplate.Checked = True
            Else
                ' Only reached when the query criteria form has been loaded, so its result table
                ' can be read.
                modSystem.frmMyQueryCriteria.CollectStatInfoFromQueryResultTable()

            End If
            ' Must run before the SelectedIndex line, because the combo box is empty until this
            ' call fills it.
            Call LoadupReportUITemplate()
            ' Guarded because setting SelectedIndex to 0 on an empty combo box throws.
            If Me.cboReportTemplate.Items.Count > 0 Then Me.cboReportTemplate.SelectedIndex = 0

        Catch ex As Exception
            ' Reports the failure through VB's Err object, which mirrors the caught exception.
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub
    ''' <summary>
    ''' Cancels the close so the form is only hidden and the same instance can be shown again. The
    ''' status becomes LoadedandHide so other code knows the instance still exists; any error here
    ''' is swallowed.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
   Private Sub frmReportMain_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            e.Cancel = True
            Me.Hide()
            Me.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandHide
            Call SetMainFormBackgroundImage()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Goes through Closing, so the form is hidden, not disposed.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reuses an already active query criteria window when there is one; otherwise asks the main
    ''' window to open a new query.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub lnkNewQuery_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkNewQuery.LinkClicked
        If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.LoadedandActive Then
            frmMyQueryCriteria.Focus()
        Else
            frmMyMainWindow.OpenQueryMain()
        End If
    End Sub
    ''' <summary>
    ''' Starts the report designer in one of two modes. With the total template and the first combo
    ''' entry selected, it opens RapidReport on the project database. With the blank template, it
    ''' copies the current query result into a temporary Access file and opens RapidReport modally
    ''' on that table.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub btnStartReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartReport.Click
        Try
            If Me.optTotalTemplate.Checked Then
                ' Only the first combo entry acts in this branch; any other selection does nothing
                ' here.
                If Me.cboReportTemplate.SelectedIndex = 0 Then
                    Dim frmNewReport As New RapidReport.frmMain_RR
                    ' Close is cancelled by frmReportMain_Closing, so this only hides the form
                    ' before the designer appears.
                    Me.Close()
                    frmNewReport.GivenDBPath = MyProject.ProjectCurrentSelectedDB
                    frmNewReport.OpenedAsDLL = False
                    ' Standalone mode: the designer shows its welcome window and is not flagged as
                    ' opened as a DLL.
                    frmNewReport.SkipTheWelcomeWindow = False
                    frmNewReport.Show()
                End If
            End If
            If Me.optBlankTemplate.Checked Then
                'work on a running query 

                If frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded Then
                    frmMyMainWindow.OpenQueryMain()
                    Exit Sub

                End If
                ' The SELECT INTO [file].[table] form used below is Access/Jet syntax for writing
                ' into another database file, so other database types are refused.
                If MyProject.ProjectCurrentSelectedDBTypeIndex <> meDatabaseType.AccessDB Then
                    MessageBox.Show("This feature is only available on an Access database currently.", g_objPublic.EPI_PRODUCTNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If

                ' Every exit below, including the early Exit Subs, passes through the Finally
                ' block, which restores the cursor.
                Me.Cursor = Cursors.WaitCursor
                ' SeeQueryResult(True) returning False stops the report before any temporary file
                ' is touched.
                If frmMyQueryCriteria.SeeQueryResult(True) = False Then Exit Sub

                Dim cTempdbFilePath As String
                Dim strDBPath As String
                Dim sCreateTableSQL As String

                ' The same path in the default temp folder is used on every run.
                cTempdbFilePath = g_objEpiphinyConfig.DefaultTempFolder + "\Result.mdb"
                ' For current report purpose, we need a copy from the given DB for developing report.
                If MakeCopyFromLatestTemplate_DummyMDB(cTempdbFilePath) = False Then Exit Sub

                ' Wraps the current query's SQL as a derived table and writes its rows into a new
                ' table in the temp file. For example, a temp folder C:\Temp and a query "SELECT *
                ' FROM T" give "SELECT * INTO [C:\Temp\Result.mdb].[CurrentQueryResult] FROM
                ' (SELECT * FROM T)".
                sCreateTableSQL = "SELECT * INTO [" + cTempdbFilePath + "].[" + "CurrentQueryResult" + "]" + " FROM (" + frmMyQueryCriteria.QueryCurrent.SQL_Statement + ")"
                strDBPath = MyProject.ProjectCurrentSelectedDB

                ' Runs against the project database, so the source tables resolve there while the
                ' target is the temp file.
                If RunQueryInAccess(sCreateTableSQL, strDBPath) = False Then Exit Sub

                Dim frmNewReport As New RapidReport.frmMain_RR
                frmNewReport.GivenDBPath = cTempdbFilePath
                frmNewReport.GivenTableName = "CurrentQueryResult"
                ' Embedded mode: the designer opens directly on CurrentQueryResult, skipping its
                ' welcome window.
                frmNewReport.OpenedAsDLL = True
                frmNewReport.SkipTheWelcomeWindow = True
                ' The form is hidden and the cursor reset before ShowDialog, because ShowDialog
                ' blocks until the designer closes.
                Me.Close()
                Me.Cursor = Cursors.Default
                frmNewReport.ShowDialog()

            End If


        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)

        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the template combo box from the meta file. If the path is empty or the file is
    ''' missing, it exits without clearing the combo box.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub LoadupReportUITemplate()
        If Len(MyProject.MetaUIReportTemplate) = 0 Or File.Exists(MyProject.MetaUIReportTemplate) = False Then Exit Sub

        ' From here on, a failed read in ReadMetaUI_Report leaves the combo box empty.
        Me.cboReportTemplate.Items.Clear()

        If ReadMetaUI_Report(MyProject.MetaUIReportTemplate) Then
            If Me.aUIMetaCollection.Count > 0 Then
                Dim i As Integer
                For i = 0 To Me.aUIMetaCollection.Count - 1
                    ' Adds the clsMetaReportUITemplate objects themselves, so later code can read
                    ' UITemplatePath from combo items.
                    Me.cboReportTemplate.Items.Add(Me.aUIMetaCollection(i))
                Next
            End If

        End If


    End Sub
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub btnOpenReportTemplate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenReportTemplate.Click
        Call OpenReportTemplate()
    End Sub
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub btnSaveReportTemplate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveReportTemplate.Click
        Call SaveReportTemplateAs()
    End Sub
    ''' <summary>
    ''' Lets the user pick a saved template XML and loads it into aUICollection. If its path is not
    ''' yet in the combo box, it offers to register it in the meta file, then applies the loaded
    ''' template.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub OpenReportTemplate()
        Try
            With OpenFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Open saved Report UI Template"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = ""
            End With

            If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim newSavedReportUITemplatePath As String

                ' The full path is what gets stored and compared against existing entries.
                newSavedReportUITemplatePath = Path.GetFullPath(OpenFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(OpenFileDialog1.FileName, False)

                ' A file that fails to load stops here, before the list check or any prompt.
                If ReadSavedUITemplate_Report(newSavedReportUITemplatePath) = False Then Exit Sub

                Dim blnUINewFolder As Boolean = True
                Dim cnt As Integer
                For cnt = 0 To Me.cboReportTemplate.Items.Count - 1

                    ' Case-insensitive path comparison through late-bound access to each item's
                    ' UITemplatePath. For example, C:\T\a.xml matches c:\t\A.XML, so it is treated
                    ' as already listed.
                    If Me.cboReportTemplate.Items(cnt).UITemplatePath.ToUpper = (newSavedReportUITemplatePath.ToUpper) Then
                        blnUINewFolder = False
                        Exit For

                    End If
                Next

                If blnUINewFolder = True Then

                    If MessageBox.Show("Do you want to add the new selected template to current Template list? " + vbCrLf + newSavedReportUITemplatePath, "Report templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                        Dim TemplateNameNew As String = ""
                        Dim frm As New frmAskForUserTextInput
                        frm.UserPredefinedTitle = "Add Report Template"
                        frm.UserPredefinedLabel = "Please enter a meaningful name of this Report template."
                        frm.ShowDialog()
                        ' Cancelling the name prompt leaves the file loaded in aUICollection but
                        ' returns before AppllySavedUITemplate_Report runs.
                        If frm.UserCanceled = True Then Exit Sub
                        TemplateNameNew = frm.UserInputText
                        Try
                            If Len(TemplateNameNew) = 0 Then
                                MessageBox.Show("Report Template name can not be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                ' Exit Try skips the registration but still falls through to
                                ' applying the loaded template.
                                Exit Try
                            End If

                            ' An opened file is registered with no linked query template, and as
                            ' neither the default nor a system entry.
                            Dim metaUI As New clsMetaReportUITemplate
                            metaUI.UIType = "ReportWindow"
                            metaUI.UIName = TemplateNameNew
                            metaUI.UITemplatePath = newSavedReportUITemplatePath

                            metaUI.UIQueryTemplateName = ""
                            metaUI.UIQueryTemplatePath = ""
                            metaUI.UsingQueryTemplate = False

                            metaUI.UITemplateAsDefault = False
                            metaUI.UISystemFlag = False
                            ' The combo box only gets the new entry when the meta file update
                            ' reports success.
                            If modGroup.InsertAndSaveMetaReportUICollection(metaUI, MyProject.MetaUIReportTemplate) Then
                                Me.cboReportTemplate.Items.Add(metaUI)
                            End If
                        Catch ex As Exception
                            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)

                        End Try


                    End If
                End If

                ' Applied whether or not the file was added to the list.
                Me.AppllySavedUITemplate_Report()

            End If

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try

    End Sub
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub SaveReportTemplateAs()
        Try
            Dim strTemplateName As String = ""

            Dim frm As New frmAskForUserTextInput
            frm.UserPredefinedTitle = "Save Report Template"
            frm.UserPredefinedLabel = "Please enter a meaningful name of this Report template."
            frm.ShowDialog()
            ' Cancelling or giving an empty name ends the method before any dialog or file work.
            If frm.UserCanceled = True Then Exit Sub
            strTemplateName = frm.UserInputText
            If Len(strTemplateName) = 0 Then
                MessageBox.Show("Report Template name can not be empty.", "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            With Me.SaveFileDialog1
                .InitialDirectory = GetInitialFolderWithPreferred(MyProject.DirectoryOfMetaUI)
                .Title = "Save the user interface As"
                .Filter = "xml file (*.xml)|*.xml|All Files (*.*)|*.*"
                .FilterIndex = 1
                .FileName = strTemplateName + ".xml"
            End With

            If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
                Dim strSelectedTemplatePath As String
                strSelectedTemplatePath = Path.GetFullPath(SaveFileDialog1.FileName)
                ResetCurrentDirectory_AfterFileReturned(SaveFileDialog1.FileName, False)

                ' Rebuilds aUICollection, so the saved file always holds the single marker entry
                ' produced by CollectUIInfo_Report.
                If CollectUIInfo_Report() = False Then Exit Sub
                ' A failed write returns before the memo or the list is touched.
                If modGroup.SaveValidValueListCollection(Me.aUICollection, False, strSelectedTemplatePath) = False Then
                    Exit Sub

                End If
                ' For example, a second save to C:\T\b.xml appends CrLf plus "Report Template was
                ' saved as C:\T\b.xml" to the existing memo.
                If Len(Me.MemoToSaveAndPass) = 0 Then
                    Me.MemoToSaveAndPass = "Report Template was saved as " + strSelectedTemplatePath
                Else
                    Me.MemoToSaveAndPass = Me.MemoToSaveAndPass + ControlChars.CrLf + "Report Template was saved as " + strSelectedTemplatePath

                End If

                Dim blnUINewFolder As Boolean = True
                Dim cnt As Integer
                For cnt = 0 To Me.cboReportTemplate.Items.Count - 1

                    ' Same case-insensitive duplicate check as OpenReportTemplate, keyed on the
                    ' full saved path.
                    If Me.cboReportTemplate.Items(cnt).UITemplatePath.ToUpper = (strSelectedTemplatePath.ToUpper) Then
                        blnUINewFolder = False
                        Exit For

                    End If
                Next

                If blnUINewFolder = True Then
                    If MessageBox.Show("Do you want to add the new selected template to current Template list? " + vbCrLf + strSelectedTemplatePath, "Report templates", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

                        Dim metaUI As New clsMetaReportUITemplate
                        metaUI.UIType = "ReportWindow"
                        metaUI.UIName = strTemplateName
                        metaUI.UITemplatePath = strSelectedTemplatePath

                        ' The query template link is set only when a query window is loaded and
                        ' has a selected, non-empty template. Both other cases store empty names
                        ' and UsingQueryTemplate = False.
                        If (frmMyQueryCriteria.MyStatus = clsWindowsStatus.WindowsStatus.NotLoaded) Then
                            metaUI.UIQueryTemplateName = ""
                            metaUI.UIQueryTemplatePath = ""
                            metaUI.UsingQueryTemplate = False

                        ElseIf frmMyQueryCriteria.cboQueryTemplate.SelectedIndex = -1 Or frmMyQueryCriteria.cboQueryTemplate.Items.Count = 0 Then
                            metaUI.UIQueryTemplateName = ""
                            metaUI.UIQueryTemplatePath = ""
                            metaUI.UsingQueryTemplate = False

                        Else
                            metaUI.UIQueryTemplateName = frmMyQueryCriteria.cboQueryTemplate.SelectedItem.ToString
                            ' Late-bound read of the selected query template item's path.
                            metaUI.UIQueryTemplatePath = frmMyQueryCriteria.cboQueryTemplate.SelectedItem.UITemplatePath
                            metaUI.UsingQueryTemplate = True

                        End If
                        metaUI.UITemplateAsDefault = False
                        metaUI.UISystemFlag = False
                        If modGroup.InsertAndSaveMetaReportUICollection(metaUI, MyProject.MetaUIReportTemplate) Then
                            Me.cboReportTemplate.Items.Add(metaUI)
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub
    ''' <summary>
    ''' Replaces aUICollection with exactly one entry: FieldTableName "ReportWindow" with
    ''' FieldDataFormat "SimpleWindowsControl" and FieldFlag True. AppllySavedUITemplate_Report
    ''' leaves the flag on exactly this pair untouched.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1806:DoNotIgnoreMethodResults")> _
    Public Function CollectUIInfo_Report() As Boolean
        Try
            Me.aUICollection.Clear()
            Dim aVVL As New EltaTix.clsValidValueList
            aVVL.FieldTableName = "ReportWindow"
            aVVL.FieldName = ""
            aVVL.FieldValidValue = ""
            aVVL.FieldDataFormat = "SimpleWindowsControl"
            aVVL.FieldDescription = ""
            aVVL.FieldFlag = True
            Me.aUICollection.Add(aVVL)

            Return True

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Loads the FieldsValidValueList table of a saved template XML into aUICollection. It returns
    ''' False with a message for a bad path, a missing table, zero rows or any exception.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1806:DoNotIgnoreMethodResults")> _
    Public Function ReadSavedUITemplate_Report(ByVal strGivenTemplatePath As String) As Boolean
        Try
            If strGivenTemplatePath Is Nothing Or Len(strGivenTemplatePath) = 0 Then
                MessageBox.Show("Invalid Query UI Template path: " + strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If File.Exists(strGivenTemplatePath) = False Then
                MessageBox.Show("Invalid Query UI Template path: " + strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False

            End If

            Dim aDS As New DataSet
            Dim aDR As DataRow
            Dim aDT As New DataTable
            Dim i As Integer
            Dim reader As XmlTextReader = New XmlTextReader(strGivenTemplatePath)
            ' Clearing the resolver stops the reader from fetching external DTDs or entities
            ' referenced by the file.
            reader.XmlResolver = Nothing

            aDS.Clear()

            ' The inner Finally closes the reader even when ReadXml throws; the outer Catch then
            ' reports the error.
            Try
                aDS.ReadXml(reader)
                ' Tables(name) returns Nothing when the file has no such table, which the next
                ' check reports as a format error.
                aDT = aDS.Tables("FieldsValidValueList")
            Finally
                reader.Close()
            End Try

            If aDT Is Nothing Then
                MessageBox.Show("Format error." + vbCrLf + strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If aDT.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." + vbCrLf + strGivenTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            ' Cleared only after the table passes validation. A column missing mid-loop, however,
            ' throws after the clear, leaving the collection partly filled and the method
            ' returning False.
            Me.aUICollection.Clear()
            For i = 0 To aDT.Rows.Count - 1
                Dim aVVL As New EltaTix.clsValidValueList
                aDR = aDT.Rows(i)

                aVVL.FieldTableName = aDR.Item("FieldTableName").ToString
                aVVL.FieldName = aDR.Item("FieldName").ToString
                aVVL.FieldDataFormat = aDR.Item("FieldDataFormat").ToString
                aVVL.FieldValidValue = aDR.Item("FieldValidValue").ToString
                ' Unlike the string fields, the description and flag take the raw cell values
                ' through implicit conversion. A flag cell that cannot convert to the property's
                ' type throws and fails the whole read.
                aVVL.FieldDescription = aDR.Item("FieldDescription")
                aVVL.FieldFlag = aDR.Item("FieldFlag")

                Me.aUICollection.Add(aVVL)

            Next
            aDT.Dispose()
            aDS.Dispose()

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False

        End Try
        Return True

    End Function
    ''' <summary>
    ''' Turns FieldFlag off on every entry except those whose FieldTableName is "ReportWindow" and
    ''' FieldDataFormat is "SimpleWindowsControl", compared case-insensitively. For example, an
    ''' entry "ReportWindow"/"TextBox" gets FieldFlag False. It returns False if the collection is
    ''' empty.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1806:DoNotIgnoreMethodResults")> _
    Public Function AppllySavedUITemplate_Report() As Boolean
        Try
            Dim FldCnt As Integer

            ' Set before the empty check; the Finally block restores the cursor on the early
            ' return too.
            Me.Cursor = Cursors.WaitCursor

            If Me.aUICollection.Count = 0 Then
                Return False
            End If

            For FldCnt = 0 To Me.aUICollection.Count - 1
                ' The empty Then branch leaves matching entries exactly as loaded.
                If (Me.aUICollection(FldCnt).FieldTableName.ToString.ToUpper = "ReportWindow".ToUpper) And (Me.aUICollection(FldCnt).FieldDataFormat.ToString.ToUpper = "SimpleWindowsControl".ToUpper) Then
                Else
                    Me.aUICollection(FldCnt).FieldFlag = False
                End If
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False

        Finally
            Me.Cursor = Cursors.Default

        End Try

    End Function
    ''' <summary>
    ''' Reads the ReportUITemplateList table of the meta file into aUIMetaCollection. Rows without a
    ''' type or template path, and rows whose template is not available after SelfCheckAvailable,
    ''' are left out.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1806:DoNotIgnoreMethodResults")> _
    Public Function ReadMetaUI_Report(ByVal strGivenMetaTemplatePath As String) As Boolean
        Try
            If strGivenMetaTemplatePath Is Nothing Or Len(strGivenMetaTemplatePath) = 0 Then
                MessageBox.Show("Invalid Report UI Meta Template path: " + strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            If File.Exists(strGivenMetaTemplatePath) = False Then
                MessageBox.Show("Invalid Report UI Meta Template path: " + strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If

            Dim aDS As New DataSet
            Dim aDR As DataRow
            Dim aDT As New DataTable
            Dim i As Integer
            Dim reader As XmlTextReader = New XmlTextReader(strGivenMetaTemplatePath)
            reader.XmlResolver = Nothing

            aDS.Clear()
            Try
                aDS.ReadXml(reader)
                aDT = aDS.Tables("ReportUITemplateList")
            Finally
                reader.Close()
            End Try

            ' A missing table or an empty table returns False before aUIMetaCollection is cleared,
            ' so the previous list survives a bad file.
            If aDT Is Nothing Then
                MessageBox.Show("Format error." + vbCrLf + strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If aDT.Rows.Count = 0 Then
                MessageBox.Show("Format error (the template is empty)." + vbCrLf + strGivenMetaTemplatePath, "ERROR", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Me.aUIMetaCollection.Clear()
            For i = 0 To aDT.Rows.Count - 1
                Dim aReportUITemplate As New clsMetaReportUITemplate
                aDR = aDT.Rows(i)

                aReportUITemplate.UIType = aDR.Item("UIType").ToString
                aReportUITemplate.UIName = aDR.Item("UIName").ToString
                aReportUITemplate.UITemplatePath = aDR.Item("UITemplatePath").ToString

                ' Or evaluates both lengths; an empty UIType or an empty UITemplatePath is enough
                ' to skip the row.
                If (Len(aReportUITemplate.UIType) = 0 Or Len(aReportUITemplate.UITemplatePath) = 0) Then
                    ' Jumps to the label just before Next, so the loop continues with the next
                    ' row.
                    GoTo SkipMeCauseObjectDestruction
                End If
                ' UITemplateAvailable is read right after this call to decide whether the row is
                ' kept.
                Call aReportUITemplate.SelfCheckAvailable()
                If aReportUITemplate.UITemplateAvailable = True Then
                    ' The remaining columns are read only for kept rows, so a missing column in a
                    ' skipped row does no harm. In a kept row it throws and fails the whole read.
                    aReportUITemplate.UIQueryTemplateName = aDR.Item("UIQueryTemplateName").ToString
                    aReportUITemplate.UIQueryTemplatePath = aDR.Item("UIQueryTemplatePath").ToString
                    ' Boolean fields take the raw cell values through implicit conversion.
                    aReportUITemplate.UsingQueryTemplate = aDR.Item("UsingQueryTemplate")

                    aReportUITemplate.UITemplateAsDefault = aDR.Item("UITemplateAsDefault")
                    aReportUITemplate.UISystemFlag = aDR.Item("UISystemFlag")
                    Me.aUIMetaCollection.Add(aReportUITemplate)
                End If

SkipMeCauseObjectDestruction:
            Next
            aDT.Dispose()
            aDS.Dispose()
        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Return False

        End Try
        Return True

    End Function

    ''' <summary>
    ''' Opens the More Options menu where the left mouse button was pressed, with e.X and e.Y taken
    ''' relative to the button.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub btnMoreOptions_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnMoreOptions.MouseDown
        Me.btnMoreOptions.Focus()
        If (e.Button = System.Windows.Forms.MouseButtons.Left) Then
            Me.ctxMoreOptions.Show(Me.btnMoreOptions, New System.Drawing.Point(e.X, e.Y))
        End If
    End Sub
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub cmnuOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuOpen.Click
        Call OpenReportTemplate()
    End Sub
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub cmnuSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSaveAs.Click
        Call Me.SaveReportTemplateAs()
    End Sub
    ''' <summary>
    ''' Drops the selected entry from the combo box and rewrites the meta file from the entries
    ''' left.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub cmnuRemoveFromList_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRemoveFromList.Click
        If Me.cboReportTemplate.Items.Count = 0 Or Me.cboReportTemplate.SelectedIndex = -1 Then Exit Sub

        ' When the only entry is selected, nothing is removed.
        ' MakeCopyFromLatestTemplate_MetaReportUI is called instead, and the combo box is left as
        ' it is.
        If Me.cboReportTemplate.Items.Count = 1 And Me.cboReportTemplate.SelectedIndex = 0 Then
            Call modGroup.MakeCopyFromLatestTemplate_MetaReportUI(MyProject.MetaUIReportTemplate)
            Exit Sub
        End If

        Try
            ' Removed first, so the rebuilt list below already lacks it; the selection is cleared
            ' because the old index is no longer valid.
            Me.cboReportTemplate.Items.RemoveAt(Me.cboReportTemplate.SelectedIndex)
            Me.cboReportTemplate.SelectedIndex = -1

            Dim aMetaApp As New System.Collections.ArrayList
            Dim i As Integer
            Dim addMetaUI As clsMetaReportUITemplate

            aMetaApp.Clear()
            ' The combo order becomes the order written to the meta file.
            For i = 0 To Me.cboReportTemplate.Items.Count - 1

                ' Implicit cast from the combo's Object item to clsMetaReportUITemplate.
                addMetaUI = Me.cboReportTemplate.Items.Item(i)

                aMetaApp.Add(addMetaUI)

            Next
            Call modGroup.SaveMetaReportUICollection(aMetaApp, False, MyProject.MetaUIReportTemplate)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)

        End Try
    End Sub
    ''' <summary>
    ''' Same as removing from the list, but it also deletes the selected template's XML file from
    ''' disk.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub cmnuRemoveFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuRemoveFile.Click
        If Me.cboReportTemplate.Items.Count = 0 Or Me.cboReportTemplate.SelectedIndex = -1 Then Exit Sub

        ' With a single selected entry, neither the file nor the list changes; only
        ' MakeCopyFromLatestTemplate_MetaReportUI runs.
        If Me.cboReportTemplate.Items.Count = 1 And Me.cboReportTemplate.SelectedIndex = 0 Then
            Call modGroup.MakeCopyFromLatestTemplate_MetaReportUI(MyProject.MetaUIReportTemplate)
            Exit Sub
        End If

        Try
            'Delete the file
            Dim strFilePath As String = Me.cboReportTemplate.Items.Item(Me.cboReportTemplate.SelectedIndex).UITemplatePath
            Me.cboReportTemplate.Items.RemoveAt(Me.cboReportTemplate.SelectedIndex)
            Me.cboReportTemplate.SelectedIndex = -1
            ' The file is deleted before the meta file is rewritten; a path that no longer exists
            ' is simply skipped.
            If IO.File.Exists(strFilePath) Then IO.File.Delete(strFilePath)

            'Remove from the xml file (Meta UI)
            Dim aMetaApp As New System.Collections.ArrayList
            Dim i As Integer
            Dim addMetaUI As clsMetaReportUITemplate

            aMetaApp.Clear()
            For i = 0 To Me.cboReportTemplate.Items.Count - 1

                addMetaUI = Me.cboReportTemplate.Items.Item(i)

                aMetaApp.Add(addMetaUI)

            Next
            Call modGroup.SaveMetaReportUICollection(aMetaApp, False, MyProject.MetaUIReportTemplate)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)

        End Try
    End Sub
    ''' <summary>
    ''' Makes the selected entry the only one with UITemplateAsDefault True, then saves the whole
    ''' list to the meta file.
    ''' </summary>
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub cmnuSetAsDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuSetAsDefault.Click
        If Me.cboReportTemplate.Items.Count = 0 Or Me.cboReportTemplate.SelectedIndex = -1 Then Exit Sub

        Try
            Dim aMetaApp As New System.Collections.ArrayList
            Dim i As Integer
            Dim addMetaUI As clsMetaReportUITemplate

            aMetaApp.Clear()
            ' The list holds the same objects as the combo box, so clearing the flag here also
            ' changes the combo items.
            For i = 0 To Me.cboReportTemplate.Items.Count - 1
                addMetaUI = Me.cboReportTemplate.Items.Item(i)
                addMetaUI.UITemplateAsDefault = False
                aMetaApp.Add(addMetaUI)
            Next

            ' The selected index lines up with aMetaApp because items were copied in combo order.
            ' For example, with three items and index 1 selected, only the second entry ends up
            ' True.
            aMetaApp(Me.cboReportTemplate.SelectedIndex).UITemplateAsDefault = True

            Call modGroup.SaveMetaReportUICollection(aMetaApp, False, MyProject.MetaUIReportTemplate)

        Catch ex As Exception
            MessageBox.Show(Err.Description, "Error: " & Err.Number.ToString, MessageBoxButtons.OK, MessageBoxIcon.Hand)

        End Try
    End Sub
    <System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
    Private Sub cmnuEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmnuEdit.Click

    End Sub


End Class
End Namespace
