Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' The jobs of RapidReport, run behind the licence check: each test sets the globals the way
''' frmMain_RR's start does after the check and then drives the forms the wizard would show next.
''' The dataset is an "Access file" (a SQLite file) made here.
''' </summary>
Public Class RapidReportTests
    Private Shared ReadOnly s_strRoot As String = Path.Combine(Path.GetTempPath(), "RapidReportTests_" & Guid.NewGuid().ToString("N"))
    Private Shared ReadOnly s_typModule As Type = GetType(RapidReport.frmMain_RR).Assembly.GetType("RapidReport.modSystem_RapidReport")
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static

#Region "Helpers"
    Private Shared Sub SetGlobal(ByVal strName As String, ByVal objValue As Object)
        s_typModule.GetField(strName, Flags).SetValue(Nothing, objValue)
    End Sub

    Private Shared Function GetGlobal(ByVal strName As String) As Object
        Return s_typModule.GetField(strName, Flags).GetValue(Nothing)
    End Function

    Private Shared Function CallModule(ByVal strName As String, ByVal ParamArray aArgs() As Object) As Object
        Return s_typModule.GetMethod(strName, Flags).Invoke(Nothing, aArgs)
    End Function

    Private Shared Function Ctl(ByVal objForm As Object, ByVal strName As String) As Object
        Return objForm.GetType().GetProperty(strName, Flags).GetValue(objForm, Nothing)
    End Function

    Private Shared Function CallForm(ByVal objForm As Object, ByVal strName As String, ByVal ParamArray aArgs() As Object) As Object
        Return objForm.GetType().GetMethod(strName, Flags).Invoke(objForm, aArgs)
    End Function

    Private Shared Sub Click(ByVal objForm As Object, ByVal strHandler As String)
        CallForm(objForm, strHandler, Nothing, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Closes any modal dialog (message boxes) that the code opens and keeps its text, so no test
    ''' blocks on one.
    ''' </summary>
    Private Class DialogWatcher
        Implements IDisposable
        Public ReadOnly Messages As New List(Of String)
        ''' <summary>Answers the topmost modal form once, as a user would; False ends the answers.</summary>
        Public Act As Func(Of Form, Boolean)
        Private ReadOnly m_aAnswered As New List(Of Form)
        Private WithEvents m_objTimer As New Timer

        Public Sub New()
            m_objTimer.Interval = 200
            m_objTimer.Start()
        End Sub

        Private Sub m_objTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_objTimer.Tick
            For Each objForm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
                WaitForFolderList(objForm)
                If objForm.GetType().Name = "frmOpenELF" Then
                    ' EltaTix's first-run licence file choice, made at module load: the user's
                    ' offered choice of the default trial licence. The licence check itself stays.
                    CType(objForm.GetType().GetProperty("optUseDefault", Flags).GetValue(objForm, Nothing), RadioButton).Checked = True
                    objForm.Close()
                ElseIf objForm.Modal AndAlso Act IsNot Nothing Then
                    If objForm Is Application.OpenForms.Cast(Of Form).Last(Function(f) f.Modal) AndAlso Not m_aAnswered.Contains(objForm) Then
                        m_aAnswered.Add(objForm)
                        ' Answered after this tick ends, so a dialog opened by the answer is seen too.
                        objForm.BeginInvoke(New MethodInvoker(Sub() If Act IsNot Nothing AndAlso Not Act(objForm) Then Act = Nothing : objForm.Close()))
                    End If
                ElseIf objForm.Modal Then
                    Dim strText As String = objForm.Text
                    Dim objTextField As FieldInfo = objForm.GetType().GetField("msgbox_text", Flags)
                    If objTextField IsNot Nothing Then strText &= " | " & CStr(objTextField.GetValue(objForm))
                    For Each objControl As Control In objForm.Controls
                        strText &= " | " & objControl.Text
                    Next
                    Messages.Add(strText)
                    objForm.Close()
                End If
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            m_objTimer.Stop()
            m_objTimer.Dispose()
        End Sub
    End Class

    Private Shared Sub Exec(ByVal strPath As String, ByVal strSQL As String, ByVal ParamArray aValues() As Object)
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)
            cnn.Open()
            Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = strSQL
                For i As Integer = 0 To aValues.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, aValues(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Shared Function Query(ByVal strPath As String, ByVal strSQL As String) As DataTable
        Dim dtb As New DataTable
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strPath)
            cnn.Open()
            Using adp As New Mono.Data.Sqlite.SqliteDataAdapter(strSQL, cnn)
                adp.Fill(dtb)
            End Using
        End Using
        Return dtb
    End Function

    ''' <summary>
    ''' An Access-file dataset: table tSales with Region, Product and Amount.
    ''' </summary>
    Private Shared Function MakeDataset(ByVal strName As String) As String
        Directory.CreateDirectory(s_strRoot)
        Dim strPath As String = Path.Combine(s_strRoot, strName & ".mdb")
        If File.Exists(strPath) Then File.Delete(strPath)
        Exec(strPath, "CREATE TABLE tSales (Region TEXT, Product TEXT, Amount DOUBLE)")
        Dim aRows(,) As Object = {{"North", "Apple", 10.0}, {"North", "Pear", 20.0}, {"South", "Apple", 30.0}, {"South", "Pear", 40.0}, {"East", "Apple", 50.0}}
        For i As Integer = 0 To aRows.GetUpperBound(0)
            Exec(strPath, "INSERT INTO tSales VALUES (@p0, @p1, @p2)", aRows(i, 0), aRows(i, 1), aRows(i, 2))
        Next
        Return strPath
    End Function

    ''' <summary>
    ''' What frmMain_RR's start does once the licence check has passed, then the file choice of
    ''' GoNextStep. Templates are taken from the output folder beside RapidReport.dll.
    ''' </summary>
    Private Shared Function StartBehindLicence(ByVal strName As String, ByVal objWatch As DialogWatcher) As String
        Dim strDb As String = MakeDataset(strName)
        Dim frmMain As New RapidReport.frmMain_RR
        frmMain.SystemInitialize()
        SetGlobal("g_strApplPath", Path.GetDirectoryName(New Uri(GetType(RapidReport.frmMain_RR).Assembly.CodeBase).LocalPath))
        frmMain.InitilizeAllPublicGlobalVariables()
        frmMain.Dispose()
        ' The working files go under this run's folder instead of the home folder, where another
        ' run of 007 on the machine may change them meanwhile.
        SetGlobal("g_strMyDocumentFolder", s_strRoot)
        Dim strWork As String = Path.Combine(s_strRoot, "OBVIRO", "Temp")
        Directory.CreateDirectory(strWork)
        SetGlobal("g_strCurrentWorkingDBPath", Path.Combine(strWork, "DummyTable.mdb"))
        For i As Integer = 0 To 4
            SetGlobal("g_strStep" & i & "Path", Path.Combine(strWork, "Step" & i & ".xml"))
        Next
        Application.DoEvents()
        ' Autopilot off and no step files, as the start leaves them.
        Dim typAutoPilot As Type = GetGlobal("g_RunAutoPilot").GetType()
        SetGlobal("g_RunAutoPilot", Activator.CreateInstance(typAutoPilot))
        For i As Integer = 0 To 4
            SetGlobal("g_Step" & i & "AutoPilot", Activator.CreateInstance(typAutoPilot))
        Next
        SetGlobal("g_strOriginalDbPath", strDb)
        SetGlobal("g_strDbTableNameOriginal", "")
        SetGlobal("g_blnOrioginalFileChange", False)
        ' The start's registry setup reports an error under Mono's registry; the tests begin after it.
        objWatch.Messages.Clear()
        Return strDb
    End Function

    ''' <summary>
    ''' The rows of one sheet of a written workbook below its heading row: cells joined by ";",
    ''' rows ended by "/". Read cell by cell, as a column may mix numbers and text.
    ''' </summary>
    Private Shared Function SheetText(ByVal strXls As String, ByVal strSheet As String) As String
        Dim strText As String = ""
        Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strXls)
            cnn.Open()
            Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                cmd.CommandText = "SELECT * FROM " & strSheet
                Using rdr As Mono.Data.Sqlite.SqliteDataReader = cmd.ExecuteReader()
                    While rdr.Read()
                        For i As Integer = 0 To rdr.FieldCount - 1
                            strText &= If(i > 0, ";", "") & rdr.GetValue(i).ToString
                        Next
                        strText &= "/"
                    End While
                End Using
            End Using
        End Using
        Return strText
    End Function

    Private Shared Sub SelectField(ByVal objList As ListBox, ByVal strField As String)
        For i As Integer = 0 To objList.Items.Count - 1
            If CStr(CallByName(objList.Items(i), "FieldName", CallType.Get)) = strField Then
                objList.SelectedIndex = i
                Return
            End If
        Next
        Throw New Exception("Field not listed: " & strField)
    End Sub

    Private Shared Function FieldsOf(ByVal objList As ListBox) As String
        Dim aNames As New List(Of String)
        For Each objItem As Object In objList.Items
            aNames.Add(CStr(CallByName(objItem, "FieldName", CallType.Get)))
        Next
        Return String.Join(",", aNames.ToArray())
    End Function

    Private Shared Function Step0() As RapidReport.frmOpenTableSelectFields
        Dim frm As New RapidReport.frmOpenTableSelectFields
        frm.InitialIndex = 0
        frm.Show()
        ' The user's click on the preview grid, then on the table list: the focus leaves the grid.
        CType(Ctl(frm, "DataGrid1"), DataGrid).Select()
        CType(Ctl(frm, "lstLinkTables"), ListBox).Select()
        Click(frm, "btnNext_Click")
        Return frm
    End Function

    ''' <summary>
    ''' Steps 1 to 3: Region as row headings, Product as column headings, Amount as pivot data
    ''' (and strOther, when given, as a further data field).
    ''' </summary>
    Private Shared Function Steps1To3(Optional ByVal strOther As String = Nothing) As RapidReport.frmSetupData_Step3
        Dim frm1 As New RapidReport.frmSetupRow_Step1
        frm1.StartAsNew = True
        frm1.Show()
        SelectField(CType(Ctl(frm1, "lstAllFields"), ListBox), "Region")
        Click(frm1, "btnAdd_Click")
        Click(frm1, "btnNext_Click")
        Assert.Equal("Next", frm1.UserNextAction)

        Dim frm2 As New RapidReport.frmSetupColumn_Step2
        frm2.StartAsNew = True
        frm2.Show()
        SelectField(CType(Ctl(frm2, "lstAllFields"), ListBox), "Product")
        Click(frm2, "btnAdd_Click")
        Click(frm2, "btnNext_Click")
        Assert.Equal("Next", frm2.UserNextAction)

        Dim frm3 As New RapidReport.frmSetupData_Step3
        frm3.StartAsNew = True
        frm3.Show()
        SelectField(CType(Ctl(frm3, "lstAllFields"), ListBox), "Amount")
        Click(frm3, "btnAdd_Click")
        If strOther IsNot Nothing Then
            SelectField(CType(Ctl(frm3, "lstAllFields"), ListBox), strOther)
            Click(frm3, "btnAdd_Click")
        End If
        Click(frm3, "btnNext_Click")
        Assert.Equal("Next", frm3.UserNextAction)
        Return frm3
    End Function

    ''' <summary>
    ''' Step 4 (strCondition, when given, as condition 1 on a red background), then the preview,
    ''' as GoNextStep hands the values on.
    ''' </summary>
    Private Shared Function FormattingAndPreview(ByVal frm3 As RapidReport.frmSetupData_Step3, Optional ByVal strCondition As String = Nothing) As RapidReport.frmPreView
        Dim frm4 As New RapidReport.frmFormatting
        frm4.StartAsNew = True
        frm4.TotalOtherPivot = frm3.TotalOtherPivot
        frm4.UsingFirstReturn = frm3.UsingFirstReturn
        frm4.Show()
        If strCondition IsNot Nothing Then
            CType(Ctl(frm4, "txtCondition1"), TextBox).Text = strCondition
            CType(Ctl(frm4, "lblCondition1"), Label).BackColor = Drawing.Color.Red
        End If
        Click(frm4, "btnNext_Click")
        Assert.Equal("Next", frm4.UserNextAction)

        Dim frmPreview As New RapidReport.frmPreView
        frmPreview.TotalOtherPivot = frm4.TotalOtherPivot
        frmPreview.ApplyConditionalFormatting = frm4.ApplyConditionalFormatting
        frmPreview.ConditionField = frm4.ConditionField
        frmPreview.UsingFirstReturn = frm4.UsingFirstReturn
        frmPreview.Show()
        Return frmPreview
    End Function
#End Region

    ''' <summary>
    ''' The welcome window (not opened as a DLL) as its start shows it once the licence check has
    ''' passed: its Load, which holds the check, is left out here.
    ''' </summary>
    <Fact>
    Public Sub WelcomeWindowOpensWithItsButtons()
        Using objWatch As New DialogWatcher
            StartBehindLicence("Welcome", objWatch)
            Dim frmMain As New RapidReport.frmMain_RR
            GetType(Form).GetEvent("Load").RemoveEventHandler(frmMain, [Delegate].CreateDelegate(GetType(EventHandler), frmMain, GetType(RapidReport.frmMain_RR).GetMethod("frmMain_Load", Flags)))
            frmMain.Show()
            Application.DoEvents()
            Assert.True(frmMain.Visible)
            For Each strButton As String In {"btnCancel", "btnOK", "btnAuto", "btnHelp", "btnAbout"}
                Dim btn As Button = CType(Ctl(frmMain, strButton), Button)
                Assert.True(btn.Visible AndAlso btn.Width > 0, strButton)
                btn.DrawToBitmap(New Drawing.Bitmap(btn.Width, btn.Height), btn.ClientRectangle)
            Next
            Assert.NotNull(frmMain.btnHelp.Image)
            Assert.NotNull(CType(Ctl(frmMain, "btnAbout"), Button).Image)
            Assert.Empty(objWatch.Messages)
            frmMain.Close()
        End Using
    End Sub

    ''' <summary>
    ''' First on the file before its table exists: list and preview grid empty, the step stays open
    ''' and Next asks for a table. Then with tSales, which Next copies into the working database.
    ''' </summary>
    <Fact>
    Public Sub Step0CopiesTheChosenTableIntoTheWorkingDatabase()
        Using objWatch As New DialogWatcher
            Dim strDb As String = StartBehindLicence("Step0", objWatch)
            Exec(strDb, "DROP TABLE tSales")
            Dim frmNone As RapidReport.frmOpenTableSelectFields = Step0()
            Assert.True(frmNone.Visible)
            Assert.Contains("Please select a table", Assert.Single(objWatch.Messages))
            frmNone.Close()
            objWatch.Messages.Clear()
            MakeDataset("Step0")
            Dim frm As RapidReport.frmOpenTableSelectFields = Step0()
            Assert.Empty(objWatch.Messages)
            Assert.Equal("Next", frm.UserNextAction)
            Assert.Equal("tSales", CStr(GetGlobal("g_strDbTableNameOriginal")))
            Dim strWorking As String = CStr(GetGlobal("g_strCurrentWorkingDBPath"))
            Assert.Equal(5L, CLng(Query(strWorking.Replace("\", "/"), "SELECT COUNT(*) FROM tSales").Rows(0)(0)))
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The whole wizard as EPIPHINY opens it (GivenDBPath, GivenTableName, OpenedAsDLL), each
    ''' step answered as a user would, down to Finish and its save dialog: the report file is written.
    ''' </summary>
    <Fact>
    Public Sub WizardRunFromTheHostWritesTheReportFile()
        Dim strXls As String = Path.Combine(s_strRoot, "WizardReport.xls")
        If File.Exists(strXls) Then File.Delete(strXls)
        Using objWatch As New DialogWatcher
            Dim strDb As String = StartBehindLicence("Wizard", objWatch)
            Dim aFields As New Dictionary(Of String, String) From {{"frmSetupRow_Step1", "Region"}, {"frmSetupColumn_Step2", "Product"}, {"frmSetupData_Step3", "Amount"}}
            objWatch.Act = Function(frm As Form)
                               Dim strType As String = frm.GetType().Name
                               If aFields.ContainsKey(strType) Then
                                   SelectField(CType(Ctl(frm, "lstAllFields"), ListBox), aFields(strType))
                                   Click(frm, "btnAdd_Click")
                               End If
                               If ChooseFile(frm, strXls) Then
                               ElseIf strType = "frmPreView" AndAlso CType(Ctl(frm, "btnFinish"), Button).Enabled Then
                                   Click(frm, "btnFinish_Click")
                               ElseIf strType.StartsWith("frmSetup") OrElse strType = "frmOpenTableSelectFields" OrElse strType = "frmFormatting" Then
                                   Click(frm, "btnNext_Click")
                               Else
                                   Return False
                               End If
                               Return True
                           End Function
            Dim frmHost As New Form
            frmHost.Show()
            Dim frmMain As New RapidReport.frmMain_RR
            frmMain.GivenDBPath = strDb
            frmMain.GivenTableName = "tSales"
            frmMain.OpenedAsDLL = True
            CallForm(frmMain, "GoNextStepAsDll")
            Assert.Empty(objWatch.Messages)
            ' The step dialogs, ended one after another, leave the other windows answering.
            Assert.True(frmHost.Enabled)
            frmHost.Close()
            Dim strSheet As String = ""
            For Each dr As DataRow In Query(strXls, "SELECT * FROM Sheet1").Rows
                strSheet &= String.Join(";", Array.ConvertAll(dr.ItemArray, Function(o) o.ToString)) & "/"
            Next
            Assert.Contains("East", strSheet)
            Assert.Contains("50", strSheet)
        End Using
    End Sub

    <Fact>
    Public Sub WizardStepsWriteTheirLayouts()
        Using objWatch As New DialogWatcher
            StartBehindLicence("Steps", objWatch)
            Step0()
            Dim frm3 As RapidReport.frmSetupData_Step3 = Steps1To3()
            Assert.Empty(objWatch.Messages)
            Dim ds As New DataSet
            ds.ReadXml(CStr(GetGlobal("g_strStep3Path")).Replace("\", "/"))
            Dim aRoles As New List(Of String)
            For Each dr As DataRow In ds.Tables("FieldsValidValueList").Rows
                aRoles.Add(dr("FieldName").ToString & "=" & dr("FieldDescription").ToString)
            Next
            Assert.Contains("Region=ColumnData", aRoles)
            Assert.Contains("Product=RowData", aRoles)
            Assert.Contains("Amount=PivotData", aRoles)
        End Using
    End Sub

    <Fact>
    Public Sub PreviewPivotsTheDataAndExportWritesTheWorkbook()
        Using objWatch As New DialogWatcher
            StartBehindLicence("Preview", objWatch)
            Step0()
            Dim frmPreview As RapidReport.frmPreView = FormattingAndPreview(Steps1To3())
            Assert.Empty(objWatch.Messages)
            Assert.True(CType(Ctl(frmPreview, "btnFinish"), Button).Enabled)
            Dim dtbShown As DataTable = CType(CType(Ctl(frmPreview, "DataGridShowAll"), DataGrid).DataSource, DataView).Table
            Dim strShown As String = ""
            For Each dr As DataRow In dtbShown.Rows
                strShown &= String.Join(";", Array.ConvertAll(dr.ItemArray, Function(o) o.ToString)) & "/"
            Next
            Assert.Contains("10", strShown)
            Assert.Contains("40", strShown)

            Dim strXls As String = Path.Combine(s_strRoot, "Report.xls")
            If File.Exists(strXls) Then File.Delete(strXls)
            CallModule("InitilizeExcelPosition")
            Assert.True(CBool(CallForm(frmPreview, "ExportToExcel", strXls)))
            Assert.Empty(objWatch.Messages)
            Dim dtbSheet As DataTable = Query(strXls, "SELECT * FROM Sheet1")
            Dim strSheet As String = ""
            For Each dr As DataRow In dtbSheet.Rows
                strSheet &= String.Join(";", Array.ConvertAll(dr.ItemArray, Function(o) o.ToString)) & "/"
            Next
            Assert.Contains("South", strSheet)
            Assert.Contains("50", strSheet)
        End Using
    End Sub

    ''' <summary>
    ''' More than 255 column headings (products) no longer fit one .xls sheet: the export splits
    ''' them over several worksheets.
    ''' </summary>
    <Fact>
    Public Sub WideReportIsSplitOverSeveralWorksheets()
        Using objWatch As New DialogWatcher
            Dim strDb As String = StartBehindLicence("Wide", objWatch)
            Exec(strDb, "WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 300) INSERT INTO tSales SELECT 'West', 'P' || i, i FROM n")
            Step0()
            Dim frmPreview As RapidReport.frmPreView = FormattingAndPreview(Steps1To3())
            ' The preview warns that the result goes to several worksheets (the answer is not No).
            Assert.Contains("multiple", Assert.Single(objWatch.Messages))
            objWatch.Messages.Clear()
            Dim strXls As String = Path.Combine(s_strRoot, "Wide.xls")
            If File.Exists(strXls) Then File.Delete(strXls)
            CallModule("InitilizeExcelPosition")
            frmPreview.MultipleExcelWorksheets = True
            Assert.True(CBool(CallForm(frmPreview, "ExportToExcel", strXls)))
            Assert.Empty(objWatch.Messages)
            Dim dtbSheets As DataTable = Query(strXls, "SELECT name FROM sqlite_master WHERE name LIKE 'Sheet%'")
            Assert.True(dtbSheets.Rows.Count >= 2)
            ' Each amount of the input in its product's column and its region's row, on some sheet.
            Dim aCells As New Dictionary(Of String, String)
            For Each drSheet As DataRow In dtbSheets.Rows
                Using cnn As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & strXls)
                    cnn.Open()
                    Using cmd As Mono.Data.Sqlite.SqliteCommand = cnn.CreateCommand()
                        cmd.CommandText = "SELECT * FROM " & CStr(drSheet(0))
                        Using rdr As Mono.Data.Sqlite.SqliteDataReader = cmd.ExecuteReader()
                            While rdr.Read()
                                For i As Integer = 1 To rdr.FieldCount - 1
                                    If rdr.GetValue(i).ToString <> "" Then aCells.Add(rdr.GetValue(0).ToString & "/" & rdr.GetName(i), rdr.GetValue(i).ToString)
                                Next
                            End While
                        End Using
                    End Using
                End Using
            Next
            Dim aExpected As New Dictionary(Of String, String)
            For Each dr As DataRow In Query(strDb, "SELECT Region, Product, Amount FROM tSales").Rows
                aExpected.Add(dr(0).ToString & "/" & dr(1).ToString, dr(2).ToString)
            Next
            Assert.Equal(aExpected.OrderBy(Function(kv) kv.Key), aCells.OrderBy(Function(kv) kv.Key))
        End Using
    End Sub

    ''' <summary>
    ''' The preview with Qty (Amount / 10) as a second data field beside Amount.
    ''' </summary>
    Private Shared Function TwoFieldPreview(ByVal strName As String, ByVal objWatch As DialogWatcher, Optional ByVal blnWide As Boolean = False) As RapidReport.frmPreView
        Dim strDb As String = StartBehindLicence(strName, objWatch)
        If blnWide Then Exec(strDb, "WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 300) INSERT INTO tSales SELECT 'West', 'P' || i, i FROM n")
        Exec(strDb, "ALTER TABLE tSales ADD COLUMN Qty INTEGER")
        Exec(strDb, "UPDATE tSales SET Qty = Amount / 10")
        Step0()
        Dim frmPreview As RapidReport.frmPreView = FormattingAndPreview(Steps1To3("Qty"))
        Assert.Equal(1, frmPreview.TotalOtherPivot)
        If blnWide Then Assert.Contains("multiple", Assert.Single(objWatch.Messages)) : objWatch.Messages.Clear()
        Assert.Empty(objWatch.Messages)
        CallModule("InitilizeExcelPosition")
        Return frmPreview
    End Function

    ''' <summary>
    ''' "Show additional pivot values in columns" (checked by default): each product heading is
    ''' merged over two columns, Amount in the first and Qty in the second.
    ''' </summary>
    <Fact>
    Public Sub MultiColumnExportPutsEachDataFieldInItsOwnColumn()
        Using objWatch As New DialogWatcher
            Dim frmPreview As RapidReport.frmPreView = TwoFieldPreview("MultiColumn", objWatch)
            Dim strXls As String = Path.Combine(s_strRoot, "MultiColumn.xls")
            Assert.True(CType(Ctl(frmPreview, "chkMutipleColumns"), CheckBox).Checked)
            Assert.True(CBool(CallForm(frmPreview, "ExportToExcel", strXls)))
            Assert.Empty(objWatch.Messages)
            Dim dtbSheet As DataTable = Query(strXls, "SELECT * FROM Sheet1")
            Assert.Equal("Apple", dtbSheet.Columns(1).ColumnName)
            Assert.Equal("Pear", dtbSheet.Columns(3).ColumnName)
            Assert.Contains("North;10;1;20;2/", SheetText(strXls, "Sheet1"))
        End Using
    End Sub

    ''' <summary>
    ''' More products than one sheet holds, in columns and in one cell: the sheets are saved to the
    ''' chosen file.
    ''' </summary>
    <Theory, InlineData(True), InlineData(False)>
    Public Sub WideTwoFieldExportIsSavedToTheChosenFile(ByVal blnColumns As Boolean)
        Using objWatch As New DialogWatcher
            Dim frmPreview As RapidReport.frmPreView = TwoFieldPreview("WideTwoField" & blnColumns, objWatch, True)
            Dim strXls As String = Path.Combine(s_strRoot, "WideTwoField" & blnColumns & ".xls")
            CType(Ctl(frmPreview, "chkMutipleColumns"), CheckBox).Checked = blnColumns
            frmPreview.MultipleExcelWorksheets = True
            Assert.True(CBool(CallForm(frmPreview, "ExportToExcel", strXls)))
            Assert.Empty(objWatch.Messages)
            Assert.True(File.Exists(strXls))
            Assert.Contains(If(blnColumns, "North;10;1;", "North;10" & vbCrLf & "1;"), SheetText(strXls, "Sheet1"))
        End Using
    End Sub

    ''' <summary>
    ''' With the columns option off, Amount and Qty share one cell, one per line.
    ''' </summary>
    <Fact>
    Public Sub SoftReturnExportPutsTheDataFieldsInOneCell()
        Using objWatch As New DialogWatcher
            Dim frmPreview As RapidReport.frmPreView = TwoFieldPreview("SoftReturn", objWatch)
            Dim strXls As String = Path.Combine(s_strRoot, "SoftReturn.xls")
            CType(Ctl(frmPreview, "chkMutipleColumns"), CheckBox).Checked = False
            Assert.True(CBool(CallForm(frmPreview, "ExportToExcel", strXls)))
            Assert.Empty(objWatch.Messages)
            Assert.Contains("North;10" & vbCrLf & "1;20" & vbCrLf & "2/", SheetText(strXls, "Sheet1"))
        End Using
    End Sub

    ''' <summary>
    ''' A wide report with a condition (amounts over 250 on red) takes the multi-sheet export that
    ''' formats the cells; every value still reaches a sheet.
    ''' </summary>
    <Fact>
    Public Sub WideReportWithFormattingIsSplitOverSeveralWorksheets()
        Using objWatch As New DialogWatcher
            Dim strDb As String = StartBehindLicence("WideFormat", objWatch)
            Exec(strDb, "WITH RECURSIVE n(i) AS (SELECT 1 UNION ALL SELECT i + 1 FROM n WHERE i < 300) INSERT INTO tSales SELECT 'West', 'P' || i, i FROM n")
            Exec(strDb, "INSERT INTO tSales VALUES ('West', 'P99', 99)")
            Step0()
            Dim frmPreview As RapidReport.frmPreView = FormattingAndPreview(Steps1To3(), "[Amount] > 250")
            Assert.Contains("multiple", Assert.Single(objWatch.Messages))
            objWatch.Messages.Clear()
            ' West's last product, P99, has two records: the count grid shows 2 in West's row.
            Dim dtbCount As DataTable = CType(CType(Ctl(frmPreview, "DataGridCount"), DataGrid).DataSource, DataView).Table
            Assert.Contains("2", dtbCount.Rows(dtbCount.Rows.Count - 1).ItemArray)
            Assert.True(frmPreview.ApplyConditionalFormatting)
            Dim strXls As String = Path.Combine(s_strRoot, "WideFormat.xls")
            CallModule("InitilizeExcelPosition")
            frmPreview.MultipleExcelWorksheets = True
            Assert.True(CBool(CallForm(frmPreview, "ExportToExcel", strXls)))
            Assert.Empty(objWatch.Messages)
            ' The 300 West amounts, spread over the sheets after the region column.
            Dim aWest As New HashSet(Of String)
            For Each drSheet As DataRow In Query(strXls, "SELECT name FROM sqlite_master WHERE name LIKE 'Sheet%'").Rows
                For Each strRow As String In SheetText(strXls, CStr(drSheet(0))).Split("/"c)
                    If strRow.StartsWith("West;") Then aWest.UnionWith(strRow.Split(";"c).Skip(1).Where(Function(v) v <> ""))
                Next
            Next
            Assert.Equal(300, aWest.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SavedLayoutOpensAgainAndAMismatchIsRefused()
        Using objWatch As New DialogWatcher
            StartBehindLicence("Layout", objWatch)
            Step0()
            Dim frm1 As New RapidReport.frmSetupRow_Step1
            frm1.StartAsNew = True
            frm1.Show()
            SelectField(CType(Ctl(frm1, "lstAllFields"), ListBox), "Product")
            Click(frm1, "btnAdd_Click")
            Dim strLayout As String = Path.Combine(s_strRoot, "RowLayout.xml")
            Assert.True(CBool(CallForm(frm1, "WriteBackXML_Step1", strLayout)))

            Dim frmAgain As New RapidReport.frmSetupRow_Step1
            frmAgain.StartAsNew = True
            frmAgain.Show()
            Assert.True(CBool(CallForm(frmAgain, "OpenSavedSetup", strLayout)))
            Assert.Equal("Product", FieldsOf(CType(Ctl(frmAgain, "lstRowHeadings"), ListBox)))
            Assert.Empty(objWatch.Messages)

            ' A layout that gives Region the row role, checked against one that gives it Product.
            Dim strOther As String = Path.Combine(s_strRoot, "OtherLayout.xml")
            File.WriteAllText(strOther, File.ReadAllText(strLayout).Replace(">Product<", ">Tmp<").Replace(">Region<", ">Product<").Replace(">Tmp<", ">Region<"))
            Assert.False(CBool(CallModule("CompareTwoSavedTemplates", strLayout, strOther, 2)))
            Assert.Single(objWatch.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub AddNewFieldCalculatesAColumnAfterBackingUpTheFile()
        Using objWatch As New DialogWatcher
            Dim strDb As String = StartBehindLicence("AddField", objWatch)
            SetGlobal("g_strDbTableNameOriginal", "tSales")
            Dim frm As New RapidReport.frmAddNewField
            frm.Show()
            CType(Ctl(frm, "txtNewFieldName"), TextBox).Text = "Double Amount"
            CType(Ctl(frm, "txtNewFieldCalculation"), TextBox).Text = "[Amount] * 2"
            Click(frm, "btnOK_Click")
            Assert.Empty(objWatch.Messages)
            Assert.True(frm.AddFieldSuccess)
            Assert.True(CBool(GetGlobal("g_blnOrioginalFileChange")))
            Assert.True(File.Exists(CStr(GetGlobal("g_strDbPathBackup")).Replace("\", "/")))
            ' the backup lies in <app>\Temp, the build output: removed again
            File.Delete(CStr(GetGlobal("g_strDbPathBackup")).Replace("\", "/"))
            Dim dtb As DataTable = Query(strDb, "SELECT Double_Amount FROM tSales WHERE Region = 'East'")
            Assert.Equal(100.0, CDbl(dtb.Rows(0)(0)))
            SetGlobal("g_blnOrioginalFileChange", False)
        End Using
    End Sub

    ''' <summary>
    ''' Finish after a calculated field, several times in a row: the progress window that Finish
    ''' shows on its own thread ends with its dialog, so the question whether to keep the changed
    ''' file is answered and the other windows answer again.
    ''' </summary>
    <Fact>
    Public Sub FinishAfterACalculatedFieldLeavesTheProgramUsable()
        Dim frmHost As New Form
        frmHost.Show()
        For intRun As Integer = 1 To 2
            Using objWatch As New DialogWatcher
                StartBehindLicence("Finish" & intRun, objWatch)
                SetGlobal("g_strDbTableNameOriginal", "tSales")
                Dim frmField As New RapidReport.frmAddNewField
                frmField.Show()
                CType(Ctl(frmField, "txtNewFieldName"), TextBox).Text = "Total"
                CType(Ctl(frmField, "txtNewFieldCalculation"), TextBox).Text = "[Amount] * 2"
                Click(frmField, "btnOK_Click")
                frmField.Close()
                Step0()
                Dim frmPreview As RapidReport.frmPreView = FormattingAndPreview(Steps1To3())
                Dim strXls As String = Path.Combine(s_strRoot, "Finish" & intRun & ".xls")
                objWatch.Act = Function(frm As Form)
                                   If Not ChooseFile(frm, strXls) Then Return False
                                   ' The question that follows is kept and closed (not No: the change stays).
                                   objWatch.Act = Nothing
                                   Return True
                               End Function
                Click(frmPreview, "btnFinish_Click")
                Assert.Contains("South", SheetText(strXls, "Sheet1"))
                Assert.Contains("save the change", Assert.Single(objWatch.Messages))
                Dim frmProgress As Form = CType(GetGlobal("frmMyprogress"), Form)
                Assert.False(frmProgress.Visible OrElse frmProgress.Modal)
                Assert.True(frmHost.Enabled)
            End Using
        Next
        frmHost.Close()
        File.Delete(CStr(GetGlobal("g_strDbPathBackup")).Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub AutoPilotFileSavesAndRestoresTheRun()
        Using objWatch As New DialogWatcher
            Dim strDb As String = StartBehindLicence("AutoPilot", objWatch)
            Step0()
            Dim frmPreview As RapidReport.frmPreView = FormattingAndPreview(Steps1To3())
            Dim strRat As String = Path.Combine(s_strRoot, "Monthly.rat")
            Dim strFolder As String = Path.Combine(s_strRoot, "Monthly")
            Directory.CreateDirectory(strFolder)
            Assert.True(CBool(CallModule("MakeCopyFromLatestTemplate_ValiValueList", strRat)))
            Assert.True(CBool(CallForm(frmPreview, "WriteBackAutopilotAsXML", strRat, strFolder, "Monthly")))
            Assert.True(File.Exists(Path.Combine(strFolder, "Step1.xml")))

            SetGlobal("g_strDbTableNameOriginal", "")
            For i As Integer = 0 To 4
                SetGlobal("g_Step" & i & "AutoPilot", Activator.CreateInstance(GetGlobal("g_RunAutoPilot").GetType()))
            Next
            Assert.True(CBool(CallModule("ApplyAutopilot", strRat)))
            Assert.Empty(objWatch.Messages)
            Assert.Equal("tSales", CStr(GetGlobal("g_strDbTableNameOriginal")))
            Assert.Equal(strDb, CStr(GetGlobal("g_strOriginalDbPath")))
            Dim objStep3 As Object = GetGlobal("g_Step3AutoPilot")
            Assert.True(CBool(objStep3.GetType().GetField("Enabled").GetValue(objStep3)))
            Dim objRun As Object = GetGlobal("g_RunAutoPilot")
            Assert.True(CBool(objRun.GetType().GetField("Enabled").GetValue(objRun)))
            SetGlobal("g_RunAutoPilot", Activator.CreateInstance(objRun.GetType()))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsVersionAndThatTheProductIsNotActivated()
        Using objWatch As New DialogWatcher
            StartBehindLicence("About", objWatch)
            Dim frm As New RapidReport.frmAboutRapidReport
            frm.Show()
            Assert.StartsWith("Version ", CType(Ctl(frm, "lblVersion"), Label).Text)
            Assert.StartsWith("Current status: Not activated", CType(Ctl(frm, "lblMain"), Label).Text)
            Assert.False(CType(Ctl(frm, "btnUpdate"), Button).Enabled)
            frm.Close()
        End Using
    End Sub

    ''' <summary>
    ''' The update check: version 2.0 here is not older than 1.5 on the web.
    ''' </summary>
    <Fact>
    Public Sub UpdateCheckTakesANewerVersionAsNotOlder()
        Dim objLocal As New RapidReport.clsValidValueList_RR("Version", "Program", "2", "", "0", "0", True)
        Dim objWeb As New RapidReport.clsValidValueList_RR("Version", "Program", "1", "", "5", "0", True)
        Assert.False(objLocal.SimplyOldererThan(objWeb))
        Assert.True(objWeb.SimplyOldererThan(objLocal))
    End Sub

    <Fact>
    Public Sub SEEditionRefusesAnExpiredGems()
        Using objWatch As New DialogWatcher
            StartBehindLicence("SE", objWatch)
            Dim strGems As String = Path.Combine(s_strRoot, "GEMSxp_V6.mde")
            If File.Exists(strGems) Then File.Delete(strGems)
            Exec(strGems, "CREATE TABLE [Access Error Codes] (ErrorCode INTEGER, ErrorString TEXT)")
            ' 1 January 2000 as an OLE date, times 4233.
            Exec(strGems, "INSERT INTO [Access Error Codes] VALUES (3194, @p0)", CStr(36526 * 4233))
            Dim frm As New RapidReport.frmSE
            frm.GetType().GetField("strPathInput", Flags).SetValue(frm, strGems)
            Assert.False(CBool(CallForm(frm, "CheckGEMS")))
            Assert.Single(objWatch.Messages)
            Assert.Contains("expired", objWatch.Messages(0))
        End Using
    End Sub
End Class
