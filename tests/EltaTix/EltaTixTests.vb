Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' Tests for the EltaTix library, run in three ways. Some call its classes directly on fresh
''' temporary copies of the shipped templates, so the shipped ones stay unchanged. Some show its
''' forms in this process and answer the dialogs they raise with a Windows Forms timer that polls
''' Application.OpenForms. The rest start this test executable again inside a new program folder,
''' and the ELTATIX_DRIVER variable chooses which job Driver.Main runs there. Its return value
''' becomes the exit code: 0 success, 1 failure, 2 unknown job.
''' </summary>
Public Class EltaTixTests
    ''' <summary>The shipped blank templates (EltaTix Templates\, beside the build output).</summary>
    Private Shared ReadOnly strShippedTemplates As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(EltaTixTests).Assembly.Location), "Templates")

    Private Shared Function CopyOfTemplate(ByVal strName As String) As String
        ' The 32-digit GUID prefix ("N" format, no hyphens) gives every call its own file, so
        ' tests never share or overwrite each other's copies. The original name stays at the end,
        ' so the extension is kept too.
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & "_" & strName)
        IO.File.Copy(IO.Path.Combine(strShippedTemplates, strName), strPath)
        Return strPath
    End Function

    ''' <summary>
    ''' Controls.Find with True searches nested containers as well. Taking element (0) throws if no
    ''' control has that name, so a renamed control fails the test here rather than silently doing
    ''' nothing.
    ''' </summary>
    Private Shared Function ClickButton(ByVal frmGiven As Form, ByVal strButtonName As String) As Button
        Dim btnTheButton As Button = CType(frmGiven.Controls.Find(strButtonName, True)(0), Button)
        btnTheButton.PerformClick()
        Return btnTheButton
    End Function

    <Fact>
    Public Sub ConnectionSpellsNamesPerDatabase()
        ' The SQL string is passed to TableAndFieldNameHandler, which changes it in place.
        Dim objConn As New EltaTix.clsConnectionOleDB
        Dim strSQL As String = "SELECT [a] FROM [t]"
        ' Database index 2 turns bracket-quoted names into backtick-quoted ones. For example,
        ' "SELECT [a] FROM [t]" becomes "SELECT `a` FROM `t`", as the assert below checks.
        objConn.TableAndFieldNameHandler(2, strSQL)
        Assert.Equal("SELECT `a` FROM `t`", strSQL)
    End Sub

    <Fact>
    Public Sub MissingTemplateIsDownloadedFromTheDownloadSiteSetting()
        ' frmDownload offers the missing template and saves it in <program>\Templates. The
        ' download site and the internet check are settings, here a server on this machine.
        Using objServer As New LocalWebServer(IO.Path.GetDirectoryName(GetType(EltaTixTests).Assembly.Location))
            ' The new folder holds this test assembly beside EltaTix.dll, so EltaTix sees that
            ' folder as its program folder and saves the download under its Templates subfolder.
            Dim strFolder As String = NewProgramFolder("EltaTix.Tests.exe", "EltaTix.dll")
            ' Both URL variables point at the local server, so the internet check and the download
            ' stay on this machine. ELTATIX_DRIVER picks the Download case in Driver.Main.
            Dim dicEnv As New Dictionary(Of String, String) From {
                {"ELTATIX_DRIVER", "Download"},
                {"EltaTix_WebDownloadUrl", objServer.BaseUrl},
                {"EltaTix_InternetCheckUrl", objServer.BaseUrl}}
            ' Runs the dialog in its own process with its own program folder, so a hung dialog
            ' cannot block the test runner and the download lands in the new folder.
            Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "EltaTix.Tests.exe"), "", dicEnv)
            ' Waits at most 60000 ms (one minute); blnEnded is False if the process is still
            ' running then.
            Dim blnEnded As Boolean = objRun.WaitForExit(60000)
            ' StopProgram runs before any assert, so it is reached even when the asserts below
            ' fail.
            StopProgram(objRun)
            Assert.True(blnEnded, "the download dialog did not finish")
            ' Driver.Main returns 0 only when frmDownload reports SuccessfullyDone.
            Assert.Equal(0, objRun.ExitCode)
            ' The server shares the build output folder, so a correct download is byte-for-byte
            ' the shipped Connection.xml.
            Assert.Equal(IO.File.ReadAllText(IO.Path.Combine(strShippedTemplates, "Connection.xml")),
                         IO.File.ReadAllText(IO.Path.Combine(strFolder, "Templates", "Connection.xml")))
        End Using
    End Sub

    <Fact>
    Public Sub ConnectionProfilesAreSavedAndFoundAgain()
        ' Works on a temporary copy so the shipped Connection.xml is never changed.
        Dim strFile As String = CopyOfTemplate("Connection.xml")
        Dim objConn As New EltaTix.clsConnectionSQL
        objConn.ConnectionTypeIndex = 0
        objConn.ConnectionName = "Lab"
        objConn.ServerName = "SRV1"
        objConn.DatabaseName = "Results"
        objConn.WindowsAuthentication = False
        objConn.UserName = "analyst"
        objConn.Password = "s3cret"
        ' SystemFlag is set because, per the comment below, only system profiles are found again
        ' by server and database.
        objConn.SystemFlag = True
        Dim objActions As New EltaTix.clsTemplateActions
        Assert.True(objActions.SaveCurrentAsTemplate_Connection(New ArrayList From {objConn}, False, strFile))
        ' The password is kept encrypted with the user name as key.
        Assert.DoesNotContain("s3cret", IO.File.ReadAllText(strFile))

        ' A system profile is found again by type, server and database (case ignored), with the
        ' password decrypted.
        Dim strFolder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' The reader takes a folder rather than a file, so the saved profile is copied into a
        ' fresh folder under the name Connection.xml.
        IO.Directory.CreateDirectory(strFolder)
        IO.File.Copy(strFile, IO.Path.Combine(strFolder, "Connection.xml"))
        ' Only the type, server and database are filled in, in a different letter case from the
        ' saved ones. The name, password and authentication asserted below can therefore only come
        ' from the template.
        Dim objWanted As New EltaTix.clsConnectionSQL
        objWanted.ConnectionTypeIndex = 0
        objWanted.ServerName = "srv1"
        objWanted.DatabaseName = "RESULTS"
        ' Slashes become backslashes so the whole folder path uses the separator that EltaTix
        ' appends when it joins paths, as Driver does with "\Templates\Connection.xml".
        Assert.True(objActions.PopulateConnectionByReadTemplate(strFolder.Replace("/", "\"), objWanted))
        Assert.Equal("Lab", objWanted.ConnectionName)
        Assert.Equal("s3cret", objWanted.Password)
        Assert.False(objWanted.WindowsAuthentication)
    End Sub

    <Fact>
    Public Sub ValidValueListsAreSavedMergedAndRemoved()
        ' This copy receives every save, merge and removal in this test.
        Dim strFile As String = CopyOfTemplate("ValidValueListTemplate.xml")
        Dim objOps As New EltaTix.clsGeneralTemplateFileOperation
        Dim aList As New ArrayList From {
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/L", "milligram per litre", True),
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "ug/L", "", False),
            New EltaTix.clsValidValueList("tData", "Medium", "Text", "Water", "", False) With {.FieldCategory = "Matrix"}}
        ' Starting state: Unit has mg/L and ug/L, and Medium has Water in category Matrix.
        Assert.True(objOps.SaveValidValueListCollection(aList, False, strFile))

        ' Merging a list for one field replaces that field's values and keeps the others.
        Assert.True(objOps.MergeValidValueListCollection(New ArrayList From {New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/kg", "", False)}, False, strFile, "tData", "Unit"))
        Dim aRead As New ArrayList
        Assert.True(objOps.OpenGeneralValidValueListCollection(strFile, aRead))
        Dim lstValues As New List(Of String)
        For Each objItem As EltaTix.clsValidValueList In aRead
            lstValues.Add(objItem.FieldName & "=" & objItem.FieldValidValue)
        Next
        ' Sorted before comparing, so the test does not depend on the order in which rows are read
        ' back.
        lstValues.Sort()
        Assert.Equal(New String() {"Medium=Water", "Unit=mg/kg"}, lstValues.ToArray())
        ' The category is read back too, so a list opened and saved again keeps it.
        Assert.Equal("Matrix", aRead.Cast(Of EltaTix.clsValidValueList).First(Function(o) o.FieldName = "Medium").FieldCategory)

        ' Removing a field leaves the other field.
        Assert.True(objOps.RemoveTableAndFieldFromValidValueListTemplateFile(strFile, "tData", "Unit", False))
        ' aRead is filled again by the same call; the count of 1 shows that only Medium's row is
        ' returned.
        Assert.True(objOps.OpenGeneralValidValueListCollection(strFile, aRead))
        Assert.Equal(1, aRead.Count)
        Assert.Equal("Medium", CType(aRead(0), EltaTix.clsValidValueList).FieldName)

        ' An empty list for one field removes that field's values only; removing the last field
        ' leaves the blank list. Both copy the template from the program folder, so they run there.
        Assert.True(objOps.SaveValidValueListCollection(aList, False, strFile))
        ' The driver needs its own program folder because, per the comment above, both operations
        ' copy the template from there.
        Dim strFolder As String = NewProgramFolder("EltaTix.Tests.exe", "EltaTix.dll")
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "Templates"))
        IO.File.Copy(IO.Path.Combine(strShippedTemplates, "ValidValueListTemplate.xml"), IO.Path.Combine(strFolder, "Templates", "ValidValueListTemplate.xml"))
        ' The ValidValueList job receives this test's file through ELTATIX_FILE. It merges an
        ' empty list for Unit, copies the result to strFile.merged, and then removes the last
        ' field, Medium.
        Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "EltaTix.Tests.exe"), "", New Dictionary(Of String, String) From {{"ELTATIX_DRIVER", "ValidValueList"}, {"ELTATIX_FILE", strFile}})
        Dim blnEnded As Boolean = objRun.WaitForExit(60000)
        StopProgram(objRun)
        Assert.True(blnEnded, "the valid value list driver did not finish")
        Assert.Equal(0, objRun.ExitCode)
        Dim dsRead As New DataSet
        ' The .merged copy records the state between the two steps: after the empty merge, only
        ' Water should be left.
        dsRead.ReadXml(strFile & ".merged")
        Assert.Equal(New String() {"Water"}, dsRead.Tables("FieldsValidValueList").Select().Select(Function(r) r("FieldValidValue").ToString).ToArray())
        dsRead = New DataSet
        ' After the last field is removed, the file still has a FieldsValidValueList table, which
        ' shows the blank list took its place rather than the file being left empty or deleted.
        dsRead.ReadXml(strFile)
        Assert.NotNull(dsRead.Tables("FieldsValidValueList"))
    End Sub

    <Fact>
    Public Sub LimitsGroupIsSavedIntoTheLimitsTemplate()
        ' The limits template copy starts with the shipped content.
        Dim strFile As String = CopyOfTemplate("StandardLimits.xml")
        Dim objOps As New EltaTix.clsGeneralTemplateFileOperation
        Dim aLimits As New ArrayList From {
            New EltaTix.clsLimitsItem("MCL", "Benzene", "71-43-2", 5.0, "Water", "ug/L", "<", "Final", "")}
        Assert.True(objOps.SaveLimitsGroupSingle(aLimits, False, strFile))
        Dim dsRead As New DataSet
        dsRead.ReadXml(strFile)
        Dim drLimit As DataRow = dsRead.Tables("LimitsItem").Rows(0)
        Assert.Equal(1, dsRead.Tables("LimitsItem").Rows.Count)
        Assert.Equal("Benzene", drLimit("ParameterName"))
        ' CDbl is needed because values read back from XML without a schema come out as strings.
        Assert.Equal(5.0, CDbl(drLimit("LimitsValue")))
        Assert.Equal("ug/L", drLimit("LimitsUnit"))
    End Sub

    <Fact>
    Public Sub ParameterAndLocationGroupsKeepAliasesAndTheirHeader()
        ' One clsGroupOperation instance serves both the parameter and location round trips and
        ' the group header calls.
        Dim objOps As New EltaTix.clsGroupOperation
        Dim strParameters As String = CopyOfTemplate("Parameter.xml")
        Dim objBenzene As New EltaTix.clsParameter("Benzene", "71-43-2")
        objBenzene.AddAliasParameterName("Benzol")
        objBenzene.AddAliasParameterName("Cyclohexatriene")
        objBenzene.Unit = "ug/L"
        Assert.True(objOps.SaveParameterGroupSingleX(New ArrayList From {objBenzene}, False, strParameters))
        Dim aParameters As New ArrayList
        Assert.True(objOps.ReadParameterGroupAndPopulateArrayList(strParameters, aParameters))
        Dim objRead As EltaTix.clsParameter = CType(aParameters(0), EltaTix.clsParameter)
        Assert.Equal("71-43-2", objRead.CasNum)
        Assert.Equal(New String() {"Benzol", "Cyclohexatriene"}, objRead.AltNames)

        Dim strLocations As String = CopyOfTemplate("Location.xml")
        ' A location with one alias and an east coordinate, saved to and read from its own
        ' template copy.
        Dim objWell As New EltaTix.clsLocation("MW-1")
        objWell.AddAliasLocationName("MW1")
        objWell.LocationEast = 100.5
        Assert.True(objOps.SaveLocationGroupSingleX(New ArrayList From {objWell}, False, strLocations))
        Dim aLocations As New ArrayList
        Assert.True(objOps.ReadLocationGroupAndPopulateArrayList(strLocations, aLocations))
        Assert.Equal("MW-1", CType(aLocations(0), EltaTix.clsLocation).LocationName)
        Assert.Equal(New String() {"MW1"}, CType(aLocations(0), EltaTix.clsLocation).AltNames)

        ' The group header (dataset, description) is written into the group file and read back.
        Dim objGroup As New EltaTix.clsGeneralGroup("Wells", strLocations, "tester")
        objGroup.GroupDescription = "Site wells"
        objGroup.DataSetPath = strParameters
        ' The empty second argument is passed unchanged; the test only checks that the header
        ' values written here are read back.
        Assert.True(objOps.SetAssociatedInfoToAnySingleGroupFile(strLocations, "", objGroup))
        Dim objReadGroup As New EltaTix.clsGeneralGroup
        Assert.True(objOps.ReadAssociatedInfoFromAnySingleGroupFile(strLocations, objReadGroup))
        Assert.Equal("Site wells", objReadGroup.GroupDescription)
        Assert.Equal(strParameters, objReadGroup.DataSetPath)

        ' A location file written without alias elements loads as well.
        Dim tmrAnswer As Timer = AnswerDialogs(New List(Of String))
        ' Overwrites the saved location file with a single location that has only a name and no
        ' alias elements.
        IO.File.WriteAllText(strLocations, "<NewDataSet><Location><LocationName>MW-2</LocationName></Location></NewDataSet>")
        Dim blnRead As Boolean = objOps.ReadLocationGroupAndPopulateArrayList(strLocations, aLocations)
        ' The timer is stopped before the asserts, so it does not keep answering dialogs raised by
        ' later tests.
        tmrAnswer.Stop()
        Assert.True(blnRead)
        Assert.Equal("MW-2", CType(aLocations(0), EltaTix.clsLocation).LocationName)
    End Sub

    <Fact>
    Public Sub LooseParameterMatchIgnoresTrailingBlanksAndKeepsTheNames()
        ' The trailing blank in this name is what the test checks is kept after the comparison.
        Dim objOwn As New EltaTix.clsParameter("Benzene ", "")
        ' The other name differs in case and ends in a tab, yet the loose comparison (second
        ' argument False) still treats them as equal.
        Assert.True(objOwn.ParameterPossibleEqualsTo(New EltaTix.clsParameter("benzene" & vbTab, ""), False))
        Assert.Equal("Benzene ", objOwn.ParameterName)
        Dim objAlias As New EltaTix.clsParameter("Benzol", "")
        ' The alias matches the own name only in a case-insensitive comparison, so the loose match
        ' also checks alias names.
        objAlias.AddAliasParameterName("benzene")
        Assert.True(objOwn.ParameterPossibleEqualsTo(objAlias, False))
    End Sub

    <Fact>
    Public Sub EachOrConditionOfAFieldFilterOpensTheNextGroup()
        ' The attribute filter builds its tree and WHERE text from group numbers 0 to the last,
        ' so a first OR condition and two more must give groups 0, 1 and 2.
        Dim objField As New EltaTix.clsTableFieldWithSqlCondition
        ' Three OR conditions are inserted one after another on the same field.
        For Each strCondition As String In {"=1", "=2", "=3"}
            ' Traced: the first insert gives group 0, and each further insert opens the next
            ' group, giving 1 and 2.
            objField.InsertSimpleaSqlConditionAsOR(strCondition)
        Next
        Assert.Equal(New Integer() {0, 1, 2}, objField.SqlCondition.Select(Function(c) c.ConditionGroupIndex).ToArray())
    End Sub

    <Fact>
    Public Sub DefaultTrialThatEltaTixWritesReadsBackEveryTime()
        ' The default trial is written with random key positions; each one written must read back,
        ' or the program stops at its start with "System Error (Error# H001)".
        Dim objReg As New EltaTix.clsObviroSimpleReg(False)
        ' The reader and writer are non-public instance methods, so they are reached through
        ' reflection with these flags.
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
        Dim strElf As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".elf")
        ' The same MethodInfo is reused for the empty-file check and for every round of the loop.
        Dim miRead As Reflection.MethodInfo = GetType(EltaTix.clsObviroSimpleReg).GetMethod("ReadLicenseFile", flags)
        ' An empty licence file is refused; the reader has then taken the trial's name as its key.
        IO.File.WriteAllText(strElf, "")
        ' Invoke returns Object, so CBool turns the reader's Boolean result back into a value
        ' Assert can use.
        Assert.False(CBool(miRead.Invoke(objReg, {strElf})))
        ' Sixty rounds give the random key positions many chances to hit a layout that would not
        ' read back.
        For i As Integer = 1 To 60
            Assert.True(CBool(GetType(EltaTix.clsObviroSimpleReg).GetMethod("CreateDefaultELF", flags).Invoke(objReg, {strElf})))
            ' The round number is included in the failure message, so a failing layout can be told
            ' apart from the others.
            Assert.True(CBool(miRead.Invoke(objReg, {strElf})), "trial " & i)
        Next
        ' Deleted only after every round has passed; a failure leaves the temporary file behind.
        IO.File.Delete(strElf)
    End Sub

    <Fact>
    Public Sub LicenceDialogsKeepTheChecksInForce()
        ' Without a licence file beside EltaTix the licence class asks for one (frmOpenELF); the
        ' user takes the default trial, which EltaTix writes itself. The activation dialog then
        ' warns that this machine holds no registration and refuses a typed code.
        Dim intWarnings As Integer = 0
        ' Polls every 200 ms. A Windows Forms timer ticks on the UI thread whenever messages are
        ' pumped, including inside a modal dialog's own loop, so it can answer dialogs while their
        ' callers wait.
        Dim tmrAnswer As New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick,
            Sub()
                ' Handles at most one form per tick; a dialog opened by another one is answered on
                ' a later tick.
                For Each frmOpen As Form In Application.OpenForms
                    If TypeOf frmOpen Is EltaTix.frmOpenELF Then
                        ' Chooses the default trial before confirming, which is what makes EltaTix
                        ' write the trial licence itself.
                        CType(frmOpen.Controls.Find("optUseDefault", True)(0), RadioButton).Checked = True
                        ClickButton(frmOpen, "btnOK")
                        Exit For
                    ElseIf frmOpen.GetType().Name.Contains("MessageBox") Then
                        ' Each warning is counted and closed; the test only needs at least one
                        ' warning, not a fixed number.
                        intWarnings += 1
                        frmOpen.Close()
                        Exit For
                    End If
                Next
            End Sub
        ' Started before the form is built, because the asserts right after construction already
        ' expect the default trial to have been chosen.
        tmrAnswer.Start()
        Dim frmEAC As New EltaTix.frmOpenEAC
        ' stdTrial shows that the default trial was taken, and Actived being False shows that this
        ' machine is not registered yet.
        Assert.Equal("stdTrial", frmEAC.MySimpleReg.EPI_ReleasedLicenseName)
        Assert.False(frmEAC.MySimpleReg.Actived)
        ' The trial licence is written beside EltaTix.dll, and the test deletes it at the end so
        ' later runs again find no licence file.
        Dim strElf As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(EltaTix.frmOpenEAC).Assembly.Location), "Obviro.elf")
        Assert.True(IO.File.Exists(strElf))

        frmEAC.Show()
        ' Any code typed here must be refused, since this machine holds no registration.
        frmEAC.Controls.Find("txtActivationCode", True)(0).Text = "867867464517501891"
        ClickButton(frmEAC, "btnOK")
        tmrAnswer.Stop()
        Assert.True(intWarnings > 0)
        ' PassExam stays False after the refused code, and the earlier assert shows at least one
        ' warning was shown.
        Assert.False(frmEAC.PassExam)
        frmEAC.Dispose()
        ' the trial lies in the build output: removed again
        IO.File.Delete(strElf)
    End Sub

    <Fact>
    Public Sub ValidValueListEditorOpensAListFile()
        ' Two values for one field are saved first, so the editor has a field and a list to show.
        Dim strFile As String = CopyOfTemplate("ValidValueListTemplate.xml")
        Dim objOps As New EltaTix.clsGeneralTemplateFileOperation
        Assert.True(objOps.SaveValidValueListCollection(New ArrayList From {
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/L", "", False),
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "ug/L", "", False)}, False, strFile))
        Dim frmVVL As New EltaTix.frmValidValueListManagement
        ' Set before Show, so the editor opens with only the working list, as OpenListEditor does
        ' later.
        frmVVL.UserOpenAsSingle = True
        frmVVL.UserCurrentWorkingOnTemplateFilePath = strFile
        frmVVL.SelectedDialogueTitle = "Valid Value List"
        frmVVL.Show()
        ' DoEvents lets the form finish its load handling before its controls are inspected.
        Application.DoEvents()
        Assert.False(frmVVL.UserCanceled)
        Dim cboFields As ComboBox = CType(frmVVL.Controls.Find("cboSelectedFieldFromDB", True)(0), ComboBox)
        ' Field entries appear as table.field text, for example tData.Unit.
        Assert.Contains("tData.Unit", cboFields.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        Dim lstValues As ListBox = CType(frmVVL.Controls.Find("lstAllValuesWorkingOn", True)(0), ListBox)
        Assert.Equal(2, lstValues.Items.Count)
        frmVVL.Dispose()
    End Sub

    <Fact>
    Public Sub ValidValueListEditorRemovesAValueAndSavesTheList()
        Dim strFile As String = CopyOfTemplate("ValidValueListTemplate.xml")
        Dim objOps As New EltaTix.clsGeneralTemplateFileOperation
        Assert.True(objOps.SaveValidValueListCollection(New ArrayList From {
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/L", "", False),
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "ug/L", "", False)}, False, strFile))
        ' The editor asks before it removes and before it saves: the user answers Yes.
        Dim tmrYes As New Timer With {.Interval = 200}
        AddHandler tmrYes.Tick,
            Sub()
                For Each frmOpen As Form In Application.OpenForms
                    If frmOpen.GetType().Name.Contains("MessageBox") Then
                        frmOpen.DialogResult = DialogResult.Yes
                        Exit For
                    End If
                Next
            End Sub
        tmrYes.Start()
        Dim frmVVL As New EltaTix.frmValidValueListManagement
        frmVVL.UserOpenAsSingle = True
        frmVVL.UserCurrentWorkingOnTemplateFilePath = strFile
        frmVVL.SelectedDialogueTitle = "Valid Value List"
        frmVVL.Show()
        Application.DoEvents()
        Dim lstValues As ListBox = CType(frmVVL.Controls.Find("lstAllValuesWorkingOn", True)(0), ListBox)
        ' FindIndex returns -1 if no entry contains mg/L, and setting SelectedIndex to -1 clears
        ' the selection, so a missing value shows up at the final assert rather than here.
        lstValues.SelectedIndex = lstValues.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString().Contains("mg/L"))
        ClickButton(frmVVL, "btnRemove")
        ' Saving writes the list back to strFile, which is read again after the form is disposed.
        ClickButton(frmVVL, "btnSaveGroupWorkingOn")
        tmrYes.Stop()
        frmVVL.Dispose()

        Dim aRead As New ArrayList
        Assert.True(objOps.OpenGeneralValidValueListCollection(strFile, aRead))
        ' Traced: mg/L is removed from {mg/L, ug/L}, so only ug/L is saved.
        Assert.Equal(New String() {"ug/L"}, aRead.Cast(Of EltaTix.clsValidValueList).Select(Function(o) o.FieldValidValue).ToArray())
    End Sub

    ''' <summary>Answers the dialogs that open while a test runs: message boxes with Yes (their text
    ''' is kept in lstMessages), text inputs with the next of the given answers.</summary>
    Private Shared Function AnswerDialogs(ByVal lstMessages As List(Of String), ByVal ParamArray strAnswers() As String) As Timer
        ' Answers are taken in the order given. A one-input dialog uses one answer and a two-input
        ' dialog uses the next two.
        Dim qAnswers As New Queue(Of String)(strAnswers)
        Dim tmrAnswer As New Timer With {.Interval = 200}
        AddHandler tmrAnswer.Tick,
            Sub()
                For Each frmOpen As Form In Application.OpenForms
                    If frmOpen.GetType().Name.Contains("MessageBox") Then
                        ' The message text is read from a non-public instance field named
                        ' msgbox_text on the message box form, so tests can assert the exact
                        ' messages later.
                        lstMessages.Add(CStr(frmOpen.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmOpen)))
                        frmOpen.DialogResult = DialogResult.Yes
                    ElseIf TypeOf frmOpen Is EltaTix.frmAskForUserTextInput Then
                        frmOpen.Controls.Find("txtUserInput", True)(0).Text = qAnswers.Dequeue()
                        ClickButton(frmOpen, "btnOK")
                    ElseIf TypeOf frmOpen Is EltaTix.frmAskForUserTwoTextInputs Then
                        frmOpen.Controls.Find("txtUserInput1", True)(0).Text = qAnswers.Dequeue()
                        frmOpen.Controls.Find("txtUserInput2", True)(0).Text = qAnswers.Dequeue()
                        ClickButton(frmOpen, "btnOK")
                    Else
                        ' Forms that are not dialogs are skipped without ending the scan.
                        Continue For
                    End If
                    ' One dialog is answered per tick, so nested dialogs get their answers in the
                    ' order they appear.
                    Exit For
                Next
            End Sub
        tmrAnswer.Start()
        ' The caller must stop the returned timer, or it keeps answering dialogs after the test
        ' ends.
        Return tmrAnswer
    End Function

    ''' <summary>The valid-value-list editor on a copy of the template holding the given lists, as one list.</summary>
    Private Shared Function OpenListEditor(ByRef strFile As String, ByVal aLists As ArrayList) As EltaTix.frmValidValueListManagement
        ' strFile is ByRef so the caller gets the path of the new copy and can read the saved
        ' result after the editor closes.
        strFile = CopyOfTemplate("ValidValueListTemplate.xml")
        Assert.True(New EltaTix.clsGeneralTemplateFileOperation().SaveValidValueListCollection(aLists, False, strFile))
        Dim frmVVL As New EltaTix.frmValidValueListManagement
        frmVVL.UserOpenAsSingle = True
        frmVVL.UserCurrentWorkingOnTemplateFilePath = strFile
        frmVVL.SelectedDialogueTitle = "Valid Value List"
        frmVVL.Show()
        Application.DoEvents()
        Return frmVVL
    End Function

    ''' <summary>Clicks a menu item of the form (its menus are Friend fields).</summary>
    Private Shared Sub ClickMenu(ByVal frmGiven As Form, ByVal strName As String)
        ' The menu item is read as a non-public instance property of the form, looked up by name
        ' and called late-bound. An unknown name gives Nothing, and the call then fails.
        Dim objMenu As Object = frmGiven.GetType().GetProperty(strName, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frmGiven)
        objMenu.PerformClick()
        ' Lets the form handle whatever the click started before the caller checks the result.
        Application.DoEvents()
    End Sub

    Private Shared Function ValuesShown(ByVal frmVVL As Form) As String()
        Dim lstValues As ListBox = CType(frmVVL.Controls.Find("lstAllValuesWorkingOn", True)(0), ListBox)
        ' Sorted so asserts compare sets of shown values and do not depend on list order.
        Return lstValues.Items.Cast(Of Object).Select(Function(o) o.ToString()).OrderBy(Function(s) s).ToArray()
    End Function

    Private Shared Sub SelectValue(ByVal frmVVL As Form, ByVal strValue As String)
        Dim lstValues As ListBox = CType(frmVVL.Controls.Find("lstAllValuesWorkingOn", True)(0), ListBox)
        lstValues.SelectedIndex = lstValues.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString() = strValue)
    End Sub

    <Fact>
    Public Sub ValidValueListEditorItemMenusInsertEditAndCopyThroughTheClipboard()
        Dim strFile As String = Nothing
        Dim lstMessages As New List(Of String)
        ' The queued answers feed the Insert prompt (ng/L) and then the Edit prompt (mg/kg).
        Dim tmrAnswer As Timer = AnswerDialogs(lstMessages, "ng/L", "mg/kg")
        Dim frmVVL As EltaTix.frmValidValueListManagement = OpenListEditor(strFile, New ArrayList From {
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/L", "", False),
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "ug/L", "", False)})
        ClickMenu(frmVVL, "cmnuInsert")
        SelectValue(frmVVL, "mg/L")
        ClickMenu(frmVVL, "cmnuEdit")
        ' Traced: {mg/L, ug/L} plus ng/L from Insert, with mg/L edited to mg/kg, gives these three
        ' values once sorted.
        Assert.Equal(New String() {"mg/kg", "ng/L", "ug/L"}, ValuesShown(frmVVL))
        ClickMenu(frmVVL, "cmnuCopyToClipboard")
        ' The copied text holds one value per CRLF-separated line, and it is sorted before
        ' comparing.
        Assert.Equal(New String() {"mg/kg", "ng/L", "ug/L"}, Clipboard.GetText().Split(New String() {vbCrLf}, StringSplitOptions.None).OrderBy(Function(s) s).ToArray())
        ' Pasting adds only the values not in the list yet (case ignored), under the list's names.
        Clipboard.SetText("UG/L" & vbCr & "pg/L" & vbTab & "fg/L")
        ClickMenu(frmVVL, "cmnuCopyFromClipboard")
        tmrAnswer.Stop()
        Assert.Equal(New String() {"fg/L", "mg/kg", "ng/L", "pg/L", "ug/L"}, ValuesShown(frmVVL))
        ' The paste marks the working list as changed, which is the flag that tells the editor
        ' there is something to save.
        Assert.True(frmVVL.WorkingOnGroupHasBeenChanged)
        frmVVL.Dispose()
    End Sub

    <Fact>
    Public Sub ValidValueListEditorRenamesAndDeletesWholeListsInTheFile()
        Dim strFile As String = Nothing
        Dim lstMessages As New List(Of String)
        ' The two answers, tData then UnitCode, give the new table and field names for the list
        ' that is renamed.
        Dim tmrAnswer As Timer = AnswerDialogs(lstMessages, "tData", "UnitCode")
        Dim frmVVL As EltaTix.frmValidValueListManagement = OpenListEditor(strFile, New ArrayList From {
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/L", "", False),
            New EltaTix.clsValidValueList("tData", "Medium", "Text", "Water", "", False)})
        Dim cboFields As ComboBox = CType(frmVVL.Controls.Find("cboSelectedFieldFromDB", True)(0), ComboBox)
        ' The field must be selected before the menu click, because the rename and delete act on
        ' the field chosen in this combo box.
        cboFields.SelectedIndex = cboFields.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString() = "tData.Unit")
        ClickMenu(frmVVL, "ChangeTableNameToToolStripMenuItem")
        cboFields.SelectedIndex = cboFields.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString() = "tData.Medium")
        ' The delete confirmation is answered Yes by the timer, so Medium's whole list is removed
        ' from the file.
        ClickMenu(frmVVL, "cmnuDeleteSingleList")
        tmrAnswer.Stop()
        frmVVL.Dispose()
        Dim aRead As New ArrayList
        Assert.True(New EltaTix.clsGeneralTemplateFileOperation().OpenGeneralValidValueListCollection(strFile, aRead))
        ' Traced: Unit renamed to UnitCode keeps mg/L, and Medium is gone, leaving one row.
        Assert.Equal(New String() {"tData.UnitCode=mg/L"}, aRead.Cast(Of EltaTix.clsValidValueList).Select(Function(o) o.FieldTableName & "." & o.FieldName & "=" & o.FieldValidValue).ToArray())
    End Sub

    <Fact>
    Public Sub ValidValueListEditorShowsNoValuesForAFieldWithoutList()
        ' A field added from the library has no list file yet: choosing it must not show (and
        ' let the user edit and save) the values of the field chosen before.
        Dim strFile As String = Nothing
        Dim frmVVL As EltaTix.frmValidValueListManagement = OpenListEditor(strFile, New ArrayList From {
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/L", "", False)})
        Dim cboFields As ComboBox = CType(frmVVL.Controls.Find("cboSelectedFieldFromDB", True)(0), ComboBox)
        ' Items.Add returns the new item's index, so this adds the field and selects it in one
        ' step, which raises the selection change the test is about.
        cboFields.SelectedIndex = cboFields.Items.Add(New EltaTix.clsTableField("tData", "Medium", ""))
        Application.DoEvents()
        Assert.Empty(ValuesShown(frmVVL))
        frmVVL.Dispose()
    End Sub

    <Fact>
    Public Sub ValidValueListEditorAddsLibraryValuesToAnEmptyListUnderItsField()
        Dim strFile As String = Nothing
        Dim tmrAnswer As Timer = AnswerDialogs(New List(Of String))
        Dim frmVVL As EltaTix.frmValidValueListManagement = OpenListEditor(strFile, New ArrayList From {
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/L", "", False)})
        Dim cboFields As ComboBox = CType(frmVVL.Controls.Find("cboSelectedFieldFromDB", True)(0), ComboBox)
        ' A field with no stored list is added and selected, so its values start out empty.
        cboFields.SelectedIndex = cboFields.Items.Add(New EltaTix.clsTableField("tData", "Medium", ""))
        ' Opens the second, library pane, which holds lstFieldValueFromVVLLib.
        ClickMenu(frmVVL, "cmnuOpenOtherVVL")
        Dim lstLibrary As ListBox = CType(frmVVL.Controls.Find("lstFieldValueFromVVLLib", True)(0), ListBox)
        ' A library value from another table and field (tLib.Matrix) is added and selected.
        lstLibrary.SelectedIndex = lstLibrary.Items.Add(New EltaTix.clsValidValueList("tLib", "Matrix", "Text", "Water", "surface water", False))
        ClickButton(frmVVL, "btnAddItems")
        ' The assert below shows the value is saved under the selected field, tData.Medium, and
        ' keeps its description, rather than under tLib.Matrix.
        ClickButton(frmVVL, "btnSaveGroupWorkingOn")
        tmrAnswer.Stop()
        frmVVL.Dispose()
        Dim aRead As New ArrayList
        Assert.True(New EltaTix.clsGeneralTemplateFileOperation().OpenGeneralValidValueListCollection(strFile, aRead))
        Assert.Contains("tData.Medium=Water (surface water)", aRead.Cast(Of EltaTix.clsValidValueList).Select(Function(o) o.FieldTableName & "." & o.FieldName & "=" & o.FieldValidValue & " (" & o.FieldDescription & ")"))
    End Sub

    <Fact>
    Public Sub ValidValueListEditorSwitchesBetweenOneAndTwoLists()
        Dim strFile As String = Nothing
        Dim frmVVL As EltaTix.frmValidValueListManagement = OpenListEditor(strFile, New ArrayList From {
            New EltaTix.clsValidValueList("tData", "Unit", "Text", "mg/L", "", False)})
        Dim splAll As SplitContainer = CType(frmVVL.Controls.Find("SplitContainer_All", True)(0), SplitContainer)
        ' The single-list width is recorded so it can be compared after switching back and forth.
        Dim intWidth As Integer = frmVVL.Width
        Assert.True(splAll.Panel2Collapsed)
        ClickMenu(frmVVL, "cmnuOpenOtherVVL")
        Assert.False(splAll.Panel2Collapsed)
        Assert.False(frmVVL.UserOpenAsSingle)
        ' Opening the second list collapses no panel, clears UserOpenAsSingle and widens the form.
        Assert.True(frmVVL.Width > intWidth)
        ClickMenu(frmVVL, "cmnuWorkWithOneVVL")
        Assert.True(splAll.Panel2Collapsed)
        Assert.True(frmVVL.UserOpenAsSingle)
        ' Going back to one list restores exactly the recorded width.
        Assert.Equal(intWidth, frmVVL.Width)
        frmVVL.Dispose()
    End Sub

    <Fact>
    Public Sub ConnectionTestOpensOracleAndRefusesEmptyOrUnreachableDatabases()
        ' SQL Server and Oracle profiles reach the OleDb stand-in's SQLite files, MySQL the local
        ' MariaDB (the SQL Server and MySQL successes are in tests/OleDb).
        Dim strServers As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        ' Set in this process before any connection is built, so every connection opened in this
        ' test sees the new folder.
        Environment.SetEnvironmentVariable("OLEDB_STANDIN_DIR", strServers)
        ' the stand-in's databases that exist: Oracle XE on orahost, an empty one on the SQL Server LAB
        IO.Directory.CreateDirectory(IO.Path.Combine(strServers, "oracle", "orahost"))
        ' Zero-byte files are created; the connection opened below builds the table that the
        ' Oracle test then finds.
        IO.File.WriteAllBytes(IO.Path.Combine(strServers, "oracle", "orahost", "xe.sqlite"), New Byte() {})
        IO.Directory.CreateDirectory(IO.Path.Combine(strServers, "sqlserver", "lab"))
        ' This database is never given a table, which is what the empty-database message at
        ' lstMessages(1) refers to.
        IO.File.WriteAllBytes(IO.Path.Combine(strServers, "sqlserver", "lab", "nothing.sqlite"), New Byte() {})
        Dim lstMessages As New List(Of String)
        ' Every message box is answered Yes and its text recorded, so the connection tests can
        ' report their result without blocking.
        Dim tmrAnswer As Timer = AnswerDialogs(lstMessages)
        Dim objActions As New EltaTix.clsTemplateActions
        ' Connection type 3 with port 1521 and no database name.
        Dim objOracle As New EltaTix.clsConnectionSQL With {.ConnectionTypeIndex = 3, .ServerName = "orahost", .PortNumber = 1521, .UserName = "lab", .Password = "pw"}
        ' Creates one table first, so the connection test finds a database that is not empty and
        ' reports success.
        Using cn As New OleDb.OleDbConnection(objOracle.ConnectionString)
            cn.Open()
            Using cmd As New OleDb.OleDbCommand("CREATE TABLE tResult (ID INTEGER PRIMARY KEY)", cn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Assert.True(objActions.TestSqlConnection(objOracle, True))
        ' Connection type 1, given only a server and a database name, with no user.
        Dim objEmpty As New EltaTix.clsConnectionSQL With {.ConnectionTypeIndex = 1, .ServerName = "LAB", .DatabaseName = "Nothing"}
        Assert.False(objActions.TestSqlConnection(objEmpty, False))
        Dim objWrongPassword As New EltaTix.clsConnectionSQL With {.ConnectionTypeIndex = 2, .ServerName = "127.0.0.1", .PortNumber = 3306,
            .DatabaseName = "epitest", .UserName = "epitest", .Password = "wrong", .WindowsAuthentication = False}
        Assert.False(objActions.TestSqlConnection(objWrongPassword, False))
        tmrAnswer.Stop()
        Assert.Equal("SQL Server Connection is valid.", lstMessages(0))
        Assert.Equal("Empty SQL Server Database.", lstMessages(1))
        ' Three calls leave three messages, in call order: success, empty database, and one for
        ' the refused login.
        Assert.Equal(3, lstMessages.Count)
    End Sub

    <Fact>
    Public Sub SmallDialogsOpen()
        ' Each dialog loads its resources (a .resx with blank art) and opens.
        Dim frmAll As Form() = {New EltaTix.frmAskForClick, New EltaTix.frmAskForUserTextInput,
            New EltaTix.frmAskForUserTwoTextInputs, New EltaTix.frmConfirmReplace,
            New EltaTix.frmMessageWithTiming}
        ' Each dialog is shown and disposed before the next one, so no two are open at once.
        For Each frmOne As Form In frmAll
            frmOne.Show()
            Application.DoEvents()
            ' The form's Name is passed as the failure message, so a failure names the dialog that
            ' did not open.
            Assert.True(frmOne.Visible, frmOne.Name)
            frmOne.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub SamsDatabaseTemplateDownloadKeepsTheInternalDatabaseTemplate()
        ' The user picks the SAMS database template in the download dialog; Templates\template.mdb,
        ' the internal database template the parts read, stays as it was.
        Dim strSite As String = NewProgramFolder()
        ' Site folder for the local server, holding a small SAMS archive under Templates.
        IO.Directory.CreateDirectory(IO.Path.Combine(strSite, "Templates"))
        IO.File.WriteAllText(IO.Path.Combine(strSite, "Templates", "template_sams.zip"), "sams")
        Dim strFolder As String = NewProgramFolder("EltaTix.Tests.exe", "EltaTix.dll")
        IO.Directory.CreateDirectory(IO.Path.Combine(strFolder, "Templates"))
        ' A marker text stands in the program's template.mdb, so any overwrite by the download
        ' would be visible.
        IO.File.WriteAllText(IO.Path.Combine(strFolder, "Templates", "template.mdb"), "internal")
        Using objServer As New LocalWebServer(strSite)
            ' The Download-SAMS job selects the SAMS entry in the dialog's source list before
            ' clicking OK.
            Dim objRun As Process = StartMono(IO.Path.Combine(strFolder, "EltaTix.Tests.exe"), "", New Dictionary(Of String, String) From {
                {"ELTATIX_DRIVER", "Download-SAMS"}, {"EltaTix_WebDownloadUrl", objServer.BaseUrl}, {"EltaTix_InternetCheckUrl", objServer.BaseUrl}})
            Dim blnEnded As Boolean = objRun.WaitForExit(60000)
            StopProgram(objRun)
            ' The process must both end in time and exit with 0, meaning the dialog reported
            ' success.
            Assert.True(blnEnded AndAlso objRun.ExitCode = 0, "the SAMS template was not downloaded")
        End Using
        ' After the SAMS template download, template.mdb still holds the marker text, so it was
        ' not overwritten.
        Assert.Equal("internal", IO.File.ReadAllText(IO.Path.Combine(strFolder, "Templates", "template.mdb")))
    End Sub
End Class
