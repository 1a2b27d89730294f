Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Partial Public Class ValiTestTests

    ' The report's Finalize tab, answered as a user would: the append dialog (keeping the extra
    ' fields or not), the processing notice and the Finalize questions.
    Private Shared Sub AnswerFinalize(ByVal blnKeepExtra As Boolean)
        ' The handler answers three kinds of form. For frmAskBeforeAdd it sets the keep-extra
        ' check box and runs; frmAskForClick is closed; a message box whose caption starts with
        ' Fin gets Yes. Any other form returns False.
        actOnForm = Function(f As Form)
                        If TypeOf f Is ValiTest.frmAskBeforeAdd AndAlso f.Visible Then
                            Find(Of CheckBox)(f, "chkKeepExtraFields").Checked = blnKeepExtra
                            CallPrivate(f, "btnRun_Click", Nothing, EventArgs.Empty)
                        ElseIf TypeOf f Is EltaTix.frmAskForClick AndAlso f.Visible Then
                            f.Close()
                        ElseIf f.GetType().Name.Contains("MessageBox") AndAlso f.Text.StartsWith("Fin") Then
                            ' Setting DialogResult closes the modal message box with that answer.
                            f.DialogResult = DialogResult.Yes
                        Else
                            Return False
                        End If
                        Return True
                    End Function
    End Sub

    ''' <summary>
    ''' Append to Access: the records go into the target table of the last final database; with
    ''' "keep extra fields" the target first gets the fields it lacks.
    ''' </summary>
    <Theory>
    <InlineData(False)>
    <InlineData(True)>
    Public Sub ReportAppendsTheResultToTheFinalDatabase(ByVal blnKeepExtra As Boolean)
        Dim strDB As String = NewDataset("Result")
        Dim strTarget As String = NewDataset("Final")
        ' tData in the Final copy is rebuilt from tOld with only six columns, so it lacks Depth
        ' and any other extra column of the result.
        Scalar(strTarget, "CREATE TABLE tOld AS SELECT * FROM tData; DROP TABLE tData; CREATE TABLE tData AS SELECT ID, SampleDate, SampleLocation, Parameter, TextResult, Units FROM tOld")
        SetUpAsEpiphiny(strDB)
        ' The global fixed-field list is swapped for the six target columns; the Finally block
        ' restores the old array even if the report throws.
        Dim astrFixed() As String = CType(GetGlobal("astrFixedFieldName"), String())
        SetGlobal("astrFixedFieldName", New String() {"ID", "SampleDate", "SampleLocation", "Parameter", "TextResult", "Units"})
        Try
            Dim frm As New ValiTest.frmReport(New Form)
            frm.CurrentWorkingOnDatabasePath = strDB
            frm.InputDataTableName = "tData"
            ' The theory's flag goes both to the report and, through AnswerFinalize, to the append
            ' dialog's check box.
            frm.KeeptDataExtraFields = blnKeepExtra
            frm.OutSideCallToInitializeAll("")
            frm.Show()
            Application.DoEvents()
            ' The global array is changed in place, and its element 5 becomes the target database
            ' the append writes to.
            CType(GetGlobal("g_strINIOriginals"), String())(5) = strTarget
            AnswerFinalize(blnKeepExtra)
            CallPrivate(frm, "btnAppendDB_Click", Nothing, EventArgs.Empty)
            actOnForm = Nothing
            frm.Dispose()
        Finally
            SetGlobal("astrFixedFieldName", astrFixed)
        End Try

        ' Both datasets hold three rows, so six rows means the result's three were added. The
        ' messages are joined into the failure text.
        Assert.True(6L = CLng(Scalar(strTarget, "SELECT COUNT(*) FROM tData")), String.Join(" | ", lstMessages))
        ' Toluene is expected twice, once from the target's own rows and once from the appended
        ' ones.
        Assert.Equal(2L, Scalar(strTarget, "SELECT COUNT(*) FROM tData WHERE Parameter = 'Toluene'"))
        Assert.Equal(blnKeepExtra, CLng(Scalar(strTarget, "SELECT COUNT(*) FROM pragma_table_info('tData') WHERE name = 'Depth'")) = 1)
        Assert.Equal(1, lstMessages.Count)
        Assert.Contains("Result database was appended to", lstMessages(0))
    End Sub

    ''' <summary>Data checker: rename a value of a field, remove line feeds from its values, assign a value to a field.</summary>
    <Fact>
    Public Sub DataCheckerRenamesCleansAndAssignsValues()
        Dim strDB As String = NewDataset("Checker")
        ' Row 1 gets a line feed, char(10), between MW and -3, for the hidden-character cleanup
        ' below.
        Scalar(strDB, "UPDATE tData SET SampleLocation = 'MW' || char(10) || '-3' WHERE ID = 1")
        SetUpAsEpiphiny(strDB)
        Dim frm As ValiTest.frmReport = ShowReport(strDB, "tData")
        Find(Of TabControl)(frm, "TabControl1").SelectedTab = Find(Of TabPage)(frm, "tabDataChecker")
        Dim cbo As ComboBox = Find(Of ComboBox)(frm, "cboSelectedFieldFromDB")
        ' The field is found by its text; FindIndex gives -1 when it is absent, which clears the
        ' selection.
        cbo.SelectedIndex = cbo.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = "SampleLocation")
        SelectOnly(Find(Of ListBox)(frm, "lstAllValuesFromDB"), "MW-2")
        Find(Of TextBox)(frm, "txtSelectedValueTo").Text = "MW-02"
        ' The rename confirmation is answered Yes by its caption, the product name held in the
        ' global EPI_ProductName_VT.
        AnswerYes(CStr(GetGlobal("EPI_ProductName_VT")))
        CallPrivate(frm, "btnRenameFieldValue_Click", Nothing, EventArgs.Empty)
        ' Both rows that held MW-2 now read MW-02.
        Assert.Equal(2L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE SampleLocation = 'MW-02'"))

        CallPrivate(frm, "cmnuRemoveHiddenChars_Click", Nothing, EventArgs.Empty)
        ' Removing hidden characters drops the line feed, so MW, line feed, -3 becomes MW-3.
        Assert.Equal("MW-3", Scalar(strDB, "SELECT SampleLocation FROM tData WHERE ID = 1"))

        Dim cbo2 As ComboBox = Find(Of ComboBox)(frm, "cboSelectedFieldFromDB2")
        ' The second field picker, set to Medium, is the one that drives Assign.
        cbo2.SelectedIndex = cbo2.Items.Cast(Of Object).ToList().FindIndex(Function(o) o.ToString = "Medium")
        Find(Of TextBox)(frm, "txtAssignValue").Text = "Groundwater"
        CallPrivate(frm, "btnAssignFieldValue_Click", Nothing, EventArgs.Empty)
        actOnForm = Nothing
        ' Assign writes Groundwater to all three rows.
        Assert.Equal(3L, Scalar(strDB, "SELECT COUNT(*) FROM tData WHERE Medium = 'Groundwater'"))
        Assert.Empty(lstMessages)
        frm.Dispose()
    End Sub

End Class
